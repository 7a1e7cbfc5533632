/*
 * Models one tab of a tbTabPanel as a plain object rather than a control. It holds the caption,
 * key, close flag, an optional icon, a progress value and an optional hosted control, and the
 * hosted control's visibility stands for the page's own. Layout rectangles are kept here for the
 * owning panel to read, and only Bounds can be set from outside. Text and progress changes reach
 * the panel through the TextChanged and PageInvalidate events, so it can redraw without polling.
 * Close removes the page through the owner's collection, and that removal disposes the page along
 * with its hosted control.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;

namespace quameVik.Components
{
    [ToolboxItem(false)]
    [DefaultMember("Text")]
    public class tbTabPanelPage : IDisposable
    {
        public delegate void TextChangedEventHandler(object sender, EventArgs e);

        public delegate void PageInvalidateEventHandler();

        /// <summary>
        /// Back-reference to the panel that holds this page; while it is null, Close has no effect.
        /// </summary>
        internal tbTabPanel owner;

        private string text;

        private bool canclose;

        /// <summary>
        /// The hosted control is disposed with the page and is what the Visible property reads and
        /// writes.
        /// </summary>
        private Control pagefrom;

        private bool selected;

        /// <summary>
        /// Starts at 0; the ProgressValue setter keeps it between -1 and 100.
        /// </summary>
        private int progressvalue;

        private int _CircleRadius;

        private Color _CircleColorSelect;

        private Color _CircleColor;

        /// <summary>
        /// Of these layout rectangles only bounds has a setter; the others are exposed read-only to
        /// the owning panel.
        /// </summary>
        private Rectangle textBounds;

        private Rectangle iconBounds;

        private Rectangle closeBounds;

        private Rectangle bounds;

        private bool isMouseOver;

        private int textWidth;

        private int progressFrame;

        private Image _IconImage;

        private Image closeImage;

        private Image progressImage;

        private ImageState closeState;

        private string name;

        /// <summary>
        /// The Text setter raises this only when the value actually changes.
        /// </summary>
        public event TextChangedEventHandler TextChanged;

        /// <summary>
        /// Raised when the progress value changes or an animation frame advances, so the panel
        /// knows to repaint.
        /// </summary>
        public event PageInvalidateEventHandler PageInvalidate;

        /// <summary>
        /// Alias of Name: both read and write the same field.
        /// </summary>
        public string PageName
        {
            get
            {
                return Name;
            }
            set
            {
                Name = value;
            }
        }

        /// <summary>
        /// Defaults to false. The constructors that take a caption or control set it to true unless
        /// a canClose argument is given.
        /// </summary>
        public bool CanClose
        {
            get
            {
                return canclose;
            }
            set
            {
                canclose = value;
            }
        }

        public Control PageFrom
        {
            get
            {
                return pagefrom;
            }
            set
            {
                pagefrom = value;
            }
        }

        [Description("显示进度百分比，数值为 0 - 100，设为 -1 的时候隐藏进度图片")]
        public int ProgressValue
        {
            get
            {
                return progressvalue;
            }
            // Out-of-range values are clamped rather than rejected, so 150 becomes 100 and -5
            // becomes -1. An unchanged value raises no event, so setting the same number again
            // causes no repaint.
            set
            {
                if (value < -1)
                {
                    value = -1;
                }
                if (value > 100)
                {
                    value = 100;
                }
                if (value != progressvalue)
                {
                    progressvalue = value;
                    // The handler list is copied to a local before the null check, so an
                    // unsubscribe between the check and the call cannot leave it null.
                    PageInvalidateEventHandler pageInvalidateEvent = PageInvalidate;
                    if (pageInvalidateEvent != null)
                    {
                        pageInvalidateEvent();
                    }
                }
            }
        }

        public int CircleRadius
        {
            get
            {
                return _CircleRadius;
            }
            set
            {
                _CircleRadius = value;
            }
        }

        public Color CircleColorSelect
        {
            get
            {
                return _CircleColorSelect;
            }
            set
            {
                _CircleColorSelect = value;
            }
        }

        public Color CircleColor
        {
            get
            {
                return _CircleColor;
            }
            set
            {
                _CircleColor = value;
            }
        }

        public Image IconImage
        {
            get
            {
                return _IconImage;
            }
            set
            {
                _IconImage = value;
            }
        }

        internal Image CloseImage
        {
            get
            {
                return closeImage;
            }
        }

        internal ImageState CloseState
        {
            get
            {
                return closeState;
            }
        }

        internal bool Selected
        {
            get
            {
                return selected;
            }
            set
            {
                selected = value;
            }
        }

        internal Rectangle Bounds
        {
            get
            {
                return bounds;
            }
            set
            {
                bounds = value;
            }
        }

        internal Rectangle IconBounds
        {
            get
            {
                return iconBounds;
            }
        }

        internal Rectangle CloseBounds
        {
            get
            {
                return closeBounds;
            }
        }

        internal Rectangle TextBounds
        {
            get
            {
                return textBounds;
            }
        }

        internal int TextWidth
        {
            get
            {
                return textWidth;
            }
        }

        /// <summary>
        /// Disposes the hosted control and drops the reference. A second Dispose then leaves it
        /// alone, and Visible reports false from then on.
        /// </summary>
        private void ReleaseResources()
        {
            if (pagefrom != null)
            {
                pagefrom.Dispose();
                pagefrom = null;
            }
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Its signature matches EventHandler so it can be attached to a frame-change source; it
        /// only forwards the notice as PageInvalidate.
        /// </summary>
        private void OnAnimationFrameChanged(object sender, EventArgs e)
        {
            PageInvalidateEventHandler pageInvalidateEvent = PageInvalidate;
            if (pageInvalidateEvent != null)
            {
                pageInvalidateEvent();
            }
        }

        public void Dispose()
        {
            ReleaseResources();
        }

        /// <summary>
        /// Text is assigned before any handler can be attached, so construction never raises
        /// TextChanged.
        /// </summary>
        public tbTabPanelPage(string key, string text)
        {
            Text = text;
            Name = key;
            CanClose = true;
        }

        /// <summary>
        /// Only the key is set here: Text stays null and CanClose stays false.
        /// </summary>
        public tbTabPanelPage(string key)
        {
            Name = key;
        }

        public tbTabPanelPage(string key, string text, Image icon)
        {
            Text = text;
            Name = key;
            CanClose = true;
            IconImage = icon;
        }

        /// <summary>
        /// A null control makes the constructor return at once with Name still null. The
        /// collection's AddPage then rejects the page because its key is blank.
        /// </summary>
        public tbTabPanelPage(string key, Control targetControl)
        {
            if (targetControl == null)
                return;
            // The caption is copied once from the control, and later changes to the control's Text
            // are not followed.
            Text = targetControl.Text;
            Name = key;
            CanClose = true;
            PageFrom = targetControl;
        }

        public tbTabPanelPage(string key, string text, Control targetControl)
        {
            if (targetControl == null)
                return;
            Text = text;
            Name = key;
            CanClose = true;
            PageFrom = targetControl;
        }

        public tbTabPanelPage(string key, string text, Control targetControl, Image icon)
        {
            if (targetControl == null)
                return;
            Text = text;
            Name = key;
            CanClose = true;
            IconImage = icon;
            PageFrom = targetControl;
        }

        public tbTabPanelPage(string key, string text, Control targetControl, bool canClose)
        {
            if (targetControl == null)
                return;
            Text = text;
            Name = key;
            CanClose = canClose;
            PageFrom = targetControl;
        }

        public tbTabPanelPage(string key, string text, Control targetControl, bool canClose, Image icon)
        {
            if (targetControl == null)
                return;
            Text = text;
            Name = key;
            CanClose = canClose;
            IconImage = icon;
            PageFrom = targetControl;
        }

        /// <summary>
        /// Removal goes by Name, so the first page in the owner with this key is the one removed.
        /// </summary>
        public void Close()
        {
            if (owner != null)
            {
                owner.TabPages.Remove(this);
            }
        }

        /// <summary>
        /// Without a hosted control the page reports itself hidden and ignores attempts to show it.
        /// </summary>
        public bool Visible
        {
            get
            {
                return pagefrom != null && pagefrom.Visible;
            }
            set
            {
                if (pagefrom != null)
                {
                    pagefrom.Visible = value;
                }
            }
        }

        public string Text
        {
            get
            {
                return text;
            }
            set
            {
                // Strings are compared by value, so assigning an equal string raises nothing. The
                // field is updated before handlers run, so they see the new text.
                string oldText = text;
                text = value;
                if (oldText != value)
                {
                    TextChangedEventHandler textChangedEvent = TextChanged;
                    if (textChangedEvent != null)
                    {
                        textChangedEvent(this, EventArgs.Empty);
                    }
                }
            }
        }

        /// <summary>
        /// Serves as the page's key: the collection finds and removes pages by this value and
        /// refuses duplicates of it.
        /// </summary>
        public string Name
        {
            get
            {
                return name;
            }
            set
            {
                name = value;
            }
        }
    }
}
