/*
 * Wraps a System.Drawing image so its frames can be played through ImageAnimator, keeping its own
 * frame count plus two flags for reaching the last frame and wrapping back to the first. The image
 * constructor reads the frame count from the image's first frame dimension. Play registers a
 * private callback with ImageAnimator, which then runs FrameChangedCallback to advance the count,
 * refresh the image's active frame and raise both events. Stop unregisters the callback, and Reset
 * also rewinds the count, the flags and the image to frame 0.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;

namespace quameVik.CoreFoundation
{

    public class AnimateImage : IDisposable
    {
        private Image mImage;
        private FrameDimension mFrameDimension;
        /// <summary>
        /// Made once in the image constructor, so Play and Stop hand ImageAnimator delegates over
        /// the same target and method. It stays null after the parameterless constructor, where
        /// Play stops at CanAnimate because the image is null.
        /// </summary>
        private EventHandler<EventArgs> mFrameChangedHandler;
        private bool mIsAnimating;
        private int mFrameCount;
        private int mCurrentFrame;

        public event EventHandler<EventArgs> OnFrameChanged;

        public event EventHandler FrameChanged;

        public AnimateImage()
        {
        }

        public AnimateImage(Image img)
        {
            mImage = img;
            // With a null image or no frame dimensions the count stays 0, so the callback skips
            // counting and Reset skips selecting a frame.
            if (img != null && img.FrameDimensionsList.Length > 0)
            {
                mFrameDimension = new FrameDimension(img.FrameDimensionsList[0]);
                mFrameCount = img.GetFrameCount(mFrameDimension);
            }
            mFrameChangedHandler = FrameChangedCallback;
        }

        public AnimateImage(Image img, Point location, Size size, EventHandler<EventArgs> frameChanged)
            : this(img)
        {
            Bounds = new Rectangle(location, size);
            if (frameChanged != null)
                OnFrameChanged += frameChanged;
        }

        public Image Image
        {
            get { return mImage; }
        }

        /// <summary>The image showing its current frame.</summary>
        public Image CurrentImage
        {
            get { return mImage; }
        }

        public bool CanAnimate
        {
            get { return mImage != null && ImageAnimator.CanAnimate(mImage); }
        }

        public int FrameCount
        {
            get { return mFrameCount; }
        }

        public int CurrentFrame
        {
            get { return mCurrentFrame; }
        }

        /// <summary>Set once the last frame has been shown.</summary>
        public bool CompletedOnToEnd { get; private set; }

        /// <summary>Set once the frames have come round to the first again.</summary>
        public bool CompletedOnToStart { get; private set; }

        public Rectangle Bounds { get; set; }

        public int Width
        {
            get { return Bounds.Width; }
        }

        public int Height
        {
            get { return Bounds.Height; }
        }

        public void Play()
        {
            // The flag keeps repeated calls from registering the callback twice.
            if (!mIsAnimating && CanAnimate)
            {
                ImageAnimator.Animate(mImage, mFrameChangedHandler.Invoke);
                mIsAnimating = true;
            }
        }

        public void Active()
        {
            Play();
        }

        public void Stop()
        {
            if (mIsAnimating)
            {
                ImageAnimator.StopAnimate(mImage, mFrameChangedHandler.Invoke);
                mIsAnimating = false;
            }
        }

        public void Reset()
        {
            Stop();
            mCurrentFrame = 0;
            CompletedOnToEnd = false;
            CompletedOnToStart = false;
            if (mFrameCount > 0)
                mImage.SelectActiveFrame(mFrameDimension, 0);
        }

        public void Dispose()
        {
            // Only stops animation; the wrapped image is not disposed here.
            Stop();
        }

        public static explicit operator Image(AnimateImage animate)
        {
            return animate == null ? null : animate.CurrentImage;
        }

        public static explicit operator AnimateImage(Image image)
        {
            return new AnimateImage(image);
        }

        /// <summary>
        /// Handler invoked as the frame changes: moves to the next frame and raises OnFrameChanged.
        /// </summary>
        private void FrameChangedCallback(object sender, EventArgs e)
        {
            if (mFrameCount > 0)
            {
                // With three frames the count goes 0 to 1, then 1 to 2, which sets
                // CompletedOnToEnd, then 2 to 0, which sets CompletedOnToStart. With one frame the
                // count stays 0, which is also the last index, so only CompletedOnToEnd is ever
                // set.
                mCurrentFrame = (mCurrentFrame + 1) % mFrameCount;
                if (mCurrentFrame == mFrameCount - 1)
                    CompletedOnToEnd = true;
                else if (mCurrentFrame == 0)
                    CompletedOnToStart = true;
                ImageAnimator.UpdateFrames(mImage);
            }
            OnFrameChanged?.Invoke(this, e);
            FrameChanged?.Invoke(this, e);
        }
    }
}
