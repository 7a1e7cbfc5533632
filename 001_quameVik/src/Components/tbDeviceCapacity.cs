/*
 * Holds the data for a capacity bar control. tbDeviceCapacity is a Panel that keeps one
 * CapacityItem per storage category, plus display options. CapacityItem bundles an icon, a bar
 * image, a type, a byte count and a label, along with two handlers passed in at construction.
 * Callers set the items between BeginUpdate and EndUpdate, so the panel repaints only once.
 */
namespace quameVik.Components
{
    using quameVik;
    using quameVik.CoreFoundation;
    using quameVik.Properties;
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Windows.Forms;

    /// <summary>
    /// None of the setters below validate or repaint. A new value shows up only after EndUpdate or
    /// some other invalidation of the panel.
    /// </summary>
    public class tbDeviceCapacity : Panel
    {
        /// <summary>
        /// Set by BeginUpdate and cleared by EndUpdate. Nothing else in this class changes it.
        /// </summary>
        private bool mUpdating;
        private int mBarHeight;
        /// <summary>
        /// Both display flags start as true. BarHeight starts at 0 until a caller sets it.
        /// </summary>
        private bool mShowTotalAndAvailable = true;
        private bool mShowSizeOnTip = true;
        /// <summary>
        /// Each category slot is null until assigned. Any code that reads these slots must allow
        /// for a null item.
        /// </summary>
        private CapacityItem mTotalCapacity;
        private CapacityItem mAudioCapacity;
        private CapacityItem mVedioCapacity;
        private CapacityItem mCameraCapacity;
        private CapacityItem mAppCapacity;
        private CapacityItem mEBookCapacity;
        private CapacityItem mOtherCapacity;
        private CapacityItem mAvailableCapacity;
        private string mBackgroundSplit;
        private string mColon;
        private MobileShow mShowType;

        /// <summary>
        /// Browsable(false) hides this property from the designer's property grid. It can still be
        /// set in code.
        /// </summary>
        [Browsable(false)]
        public CapacityItem TotalCapacity
        {
            get { return mTotalCapacity; }
            set { mTotalCapacity = value; }
        }

        [Browsable(false)]
        public CapacityItem AudioCapacity
        {
            get { return mAudioCapacity; }
            set { mAudioCapacity = value; }
        }

        [Browsable(false)]
        public CapacityItem VedioCapacity
        {
            get { return mVedioCapacity; }
            set { mVedioCapacity = value; }
        }

        [Browsable(false)]
        public CapacityItem CameraCapacity
        {
            get { return mCameraCapacity; }
            set { mCameraCapacity = value; }
        }

        [Browsable(false)]
        public CapacityItem AppCapacity
        {
            get { return mAppCapacity; }
            set { mAppCapacity = value; }
        }

        [Browsable(false)]
        public CapacityItem EBookCapacity
        {
            get { return mEBookCapacity; }
            set { mEBookCapacity = value; }
        }

        [Browsable(false)]
        public CapacityItem OtherCapacity
        {
            get { return mOtherCapacity; }
            set { mOtherCapacity = value; }
        }

        [Browsable(false)]
        public CapacityItem AvailableCapacity
        {
            get { return mAvailableCapacity; }
            set { mAvailableCapacity = value; }
        }

        public string BackgroundSplit
        {
            get { return mBackgroundSplit; }
            set { mBackgroundSplit = value; }
        }

        public string Colon
        {
            get { return mColon; }
            set { mColon = value; }
        }

        public int BarHeight
        {
            get { return mBarHeight; }
            set { mBarHeight = value; }
        }

        public bool ShowTotalAndAvailable
        {
            get { return mShowTotalAndAvailable; }
            set { mShowTotalAndAvailable = value; }
        }

        public bool ShowSizeOnTip
        {
            get { return mShowSizeOnTip; }
            set { mShowSizeOnTip = value; }
        }

        public MobileShow ShowType
        {
            get { return mShowType; }
            set { mShowType = value; }
        }

        public void BeginUpdate()
        {
            mUpdating = true;
        }

        /// <summary>
        /// The flag is cleared before Invalidate, so the repaint that follows sees the control as
        /// no longer updating.
        /// </summary>
        public void EndUpdate()
        {
            mUpdating = false;
            Invalidate();
        }

        /// <summary>
        /// Because None is the first member, it has the value 0. That makes it the value mShowType
        /// holds until ShowType is set.
        /// </summary>
        public enum MobileShow
        {
            None,
            System,
            SDCard
        }
    }

    /// <summary>
    /// A plain holder with mutable properties. Changing a property does not notify the owning
    /// panel.
    /// </summary>
    public class CapacityItem
    {
        private Image mIcon;
        private Image mBarImage;
        private DeviceCapacityType mType;
        private long mCapacity;
        private string mText;
        private bool mShowOneLine;
        /// <summary>
        /// Both handlers are internal fields with no public property. Only code in the same
        /// assembly can read or replace them after construction.
        /// </summary>
        internal EventHandler mRefreshUI;
        internal EventHandler mCalcCapacity;

        /// <summary>
        /// The constructor is internal, so only this assembly can create items. The arguments are
        /// stored as given, with no null checks, and showOneLine defaults to false.
        /// </summary>
        internal CapacityItem(Image imgIcon, Image imgBar, DeviceCapacityType t, long lngCapacity, string strText, EventHandler refreshUI, EventHandler calcCapacity, bool showOneLine = false)
        {
            mIcon = imgIcon;
            mBarImage = imgBar;
            mType = t;
            mCapacity = lngCapacity;
            mText = strText;
            mRefreshUI = refreshUI;
            mCalcCapacity = calcCapacity;
            mShowOneLine = showOneLine;
        }

        public Image Icon
        {
            get { return mIcon; }
            set { mIcon = value; }
        }

        public Image BarImage
        {
            get { return mBarImage; }
            set { mBarImage = value; }
        }

        public DeviceCapacityType Type
        {
            get { return mType; }
            set { mType = value; }
        }

        public string Text
        {
            get { return mText; }
            set { mText = value; }
        }

        /// <summary>
        /// Stored as a long with no range check. A negative or zero value is kept as is.
        /// </summary>
        public long Capacity
        {
            get { return mCapacity; }
            set { mCapacity = value; }
        }

        public bool ShowOneLine
        {
            get { return mShowOneLine; }
            set { mShowOneLine = value; }
        }
    }
}
