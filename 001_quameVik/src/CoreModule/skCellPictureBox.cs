/*
 * Draws an image inside a bordered cell, placed by a PictureBox-style size mode, and animates
 * multi-frame images through ImageAnimator. Setting Image stops animation on the old image,
 * disposes it, stores a clone of the new one, then restarts animation and repaints. Frame-change
 * callbacks can arrive off the UI thread, so they are re-posted with BeginInvoke before the cell
 * is invalidated and the frame advanced. OnPaint draws the base border first, then the image in
 * the rectangle that GetImageRectangle computes.
 */
using System;
using System.Drawing;
using quameVik.CoreFoundation;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
    public class skCellPictureBox : skCellBorder
    {
        private object mSyncRoot = null;
        private System.Drawing.Image mImage = null;
        private System.Windows.Forms.PictureBoxSizeMode mSizeMode = PictureBoxSizeMode.CenterImage;
        /// <summary>
        /// Created once and reused, because StopAnimate only detaches a handler equal to the one
        /// passed to Animate.
        /// </summary>
        protected System.EventHandler mFrameChanged = null;

        public System.Drawing.Image Image {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return mImage;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                // Animation is stopped before the old image is disposed, so the animator no longer
                // holds that image when it is disposed.
                SetAnimation(false);
                if (mImage != null) {
                    mImage.Dispose();
                }
                if (value != null)
                {
                    // A clone is stored, so the caller keeps its own image and this cell disposes
                    // only its copy.
                    mImage = (System.Drawing.Image)value.Clone();
                }
                else
                {
                    mImage = null;
                }
                SetAnimation(true);
                Invalidate();
            }
        }

        public override bool Visible {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return mVisible;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                // The base setter updates mVisible, which is read next to decide whether animation
                // runs.
                base.Visible = value;
                if (mVisible) {
                    SetAnimation(true);
                } else {
                    SetAnimation(false);
                }
            }
        }

        public System.Windows.Forms.PictureBoxSizeMode SizeMode {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get {
                return mSizeMode;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set {
                mSizeMode = value;
                Invalidate();
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void SetAnimation(bool animate) {
            // With no image there is nothing to animate, so both starting and stopping are
            // skipped.
            if (mImage == null) {
                return;
            }
            if (mFrameChanged == null) {
                mFrameChanged = new System.EventHandler(OnFrameChanged);
            }
            if (animate) {
                System.Drawing.ImageAnimator.Animate(mImage, mFrameChanged);
            }
            else {
                System.Drawing.ImageAnimator.StopAnimate(mImage, mFrameChanged);
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnFrameChanged(object sender, System.EventArgs e) {
            UpdateFrame(sender, e);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void UpdateFrame(object sender, System.EventArgs e) {
            try {
                // On a call from another thread, the same method is queued on the UI thread and
                // this call returns without touching the cell.
                if (InvokeRequired) {
                    BeginInvoke(new System.EventHandler(UpdateFrame), new object[]{sender, e});
                    return;
                }
                Invalidate();
                // The repaint is only queued, so the frame is advanced before the paint runs on
                // this thread.
                System.Drawing.ImageAnimator.UpdateFrames(mImage);
            } catch (Exception ex) {
                Common.LogException(ex, nameof(UpdateFrame));
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private Rectangle GetImageRectangle(System.Windows.Forms.PictureBoxSizeMode mode) {
            // Starts as the full content area: the cell's position and size, shrunk by padding on
            // each side.
            System.Drawing.Rectangle result = new System.Drawing.Rectangle(Left + base.Padding.Left, Top + base.Padding.Top, Width - Padding.Horizontal, Height - base.Padding.Vertical);
            if (mImage != null) {
                switch (mode)
                {
                    case System.Windows.Forms.PictureBoxSizeMode.Normal:
                    case System.Windows.Forms.PictureBoxSizeMode.AutoSize:
                        // The image keeps its natural size at the top-left corner and may spill
                        // past the content area.
                        result.Size = mImage.Size;
                        break;
                    case System.Windows.Forms.PictureBoxSizeMode.StretchImage:
                        break;
                    case System.Windows.Forms.PictureBoxSizeMode.CenterImage:
                        // Example: content width 100 and image width 40 give X += 30; a wider
                        // image gives a negative offset, so its overflow is split evenly.
                        result.X += (result.Width - mImage.Width) / 2;
                        result.Y += (result.Height - mImage.Height) / 2;
                        result.Size = mImage.Size;
                        break;
                    case System.Windows.Forms.PictureBoxSizeMode.Zoom:
                        System.Drawing.Size size = mImage.Size;
                        // The smaller scale keeps the aspect ratio. Example: box 200x100 and image
                        // 400x100 give d = 0.5, so 200x50, centred with Y += 25.
                        double d = Math.Min((double)result.Width / (double)size.Width, (double)result.Height / (double)size.Height);
                        int num = Convert.ToInt32((double)size.Width * d);
                        int num2 = Convert.ToInt32((double)size.Height * d);
                        result.X += (result.Width - num) / 2;
                        result.Y += (result.Height - num2) / 2;
                        result.Width = num;
                        result.Height = num2;
                        break;
                }
            }
            return result;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public override void OnPaint(System.Drawing.Graphics g) {
            try {
                // Exceptions are logged rather than rethrown, so a failed draw does not propagate
                // out of painting.
                base.OnPaint(g);
                if (mImage != null) {
                    g.DrawImage(mImage, GetImageRectangle(mSizeMode));
                }
            } catch (Exception ex) {
                Common.LogException(ex, nameof(OnPaint));
            }
        }

        /// <summary>
        /// Both init methods are empty; calling them has no effect.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void BeginInit() {}

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void EndInit() {}

        [MethodImpl(MethodImplOptions.NoInlining)]
        public override void Dispose(bool disposing) {
            base.Dispose(disposing);
            try {
                // Runs after base disposal and is logged if it fails, so cleanup errors do not
                // escape Dispose.
                SetAnimation(false);
                if (mImage != null) {
                    mImage.Dispose();
                }
            } catch (Exception ex) {
                Common.LogException(ex, nameof(Dispose));
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public skCellPictureBox() {
            mSyncRoot = new object();
        }
    }
}
