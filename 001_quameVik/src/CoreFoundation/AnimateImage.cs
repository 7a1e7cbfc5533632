using System;
using System.Drawing;
using System.Drawing.Imaging;

namespace quameVik.CoreFoundation
{

    /// <summary>
    /// Wraps an Image and tracks its frame count, current frame and play state, raising
    /// OnFrameChanged when the frame advances.
    /// </summary>
    public class AnimateImage
    {
        private Image mImage;
        private FrameDimension mFrameDimension;
        private EventHandler<EventArgs> mFrameChangedHandler;
        private bool mIsAnimating;
        private int mFrameCount;
        private int mCurrentFrame;

        public event EventHandler<EventArgs> OnFrameChanged;

        public AnimateImage(Image img)
        {
        }

        public Image Image { get; }

        public bool CanAnimate { get; }

        public int FrameCount { get; }

        public int CurrentFrame { get; }

        public void Play()
        {
        }

        public void Stop()
        {
        }

        public void Reset()
        {
        }

        /// <summary>
        /// Handler invoked as the frame changes; its body is empty, so OnFrameChanged is not raised
        /// from here.
        /// </summary>
        private void FrameChangedCallback(object sender, EventArgs e)
        {
        }
    }
}
