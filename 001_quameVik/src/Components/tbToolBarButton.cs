/*
 * Holds the settings of one toolbar button that is not a control of its own: its position and
 * size, per-state background and icon images, text, tooltip, flags and a Click event. The hosting
 * tbToolBarPanel reads Location, ClientRectangle, Visible, Enabled and the image properties to
 * hit-test and paint the button. The panel calls MouseDown when a press and a release land on the
 * same button, and MouseDown raises Click. Setting Enabled, ReadOnly or tbSplit resets the stored
 * mouse state to None. Nothing in this class draws or handles input itself.
 */
namespace quameVik.Components
{
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Windows.Forms;

    /// <summary>
    /// ClientRectangle is always at the origin, so callers add Location to get panel coordinates,
    /// as tbToolBarPanel.GetButtonBounds does.
    /// </summary>
    [Serializable]
    public class tbToolBarButton
    {
        // Events
        public event EventHandler Click;

        // Methods
        public tbToolBarButton()
        {
            // Fields not set in InitializeDefaults keep their language defaults: images, text,
            // tooltip, fonts and the tag start as null, Location at (0, 0), and
            // tbShowToolTipOnButton and ReadOnly as false.
            this.InitializeDefaults();
        }

        /// <summary>
        /// Raises Click with this button as sender. tbToolBarPanel calls it from OnMouseUp, after a
        /// press and a release on the same enabled button. The handler is copied to a local first,
        /// so an unsubscribe between the null check and the call cannot leave a null delegate to
        /// invoke.
        /// </summary>
        public void MouseDown()
        {
            EventHandler handler = this.Click;
            if (handler != null)
            {
                handler(this, EventArgs.Empty);
            }
        }

        private void InitializeDefaults()
        {
            // A new button is enabled and visible, so it is hit-tested and painted as soon as it
            // is added to a panel's ToolButtons list.
            this.m_Enabled = true;
            this.m_Visible = true;
            this.m_MouseState = MouseStates.None;
            this.m_Anchor = AnchorStyles.None;
            // Color.Empty has IsEmpty set and is not equal to any real colour, including
            // transparent black, so it marks the tooltip and text colours as not chosen.
            this.m_ToolTipColor = Color.Empty;
            this.m_IconImageAlign = ContentAlignment.MiddleLeft;
            this.m_TextAlign = ContentAlignment.TopRight;
            this.m_TextColor = Color.Empty;
            // 0x18 is 24, so a new button is 24 by 24 pixels until Size, Width or Height is
            // changed.
            this.m_Size = new Size(0x18, 0x18);
        }

        // Properties
        public tbSplitStructure tbSplit
        {
            get
            {
                return this.m_Split;
            }
            set
            {
                this.m_Split = value;
                // Changing the slicing drops any remembered mouse state back to None, as changing
                // Enabled or ReadOnly also does.
                this.m_MouseState = MouseStates.None;
            }
        }

        /// <summary>
        /// The per-state images keep the reference they are given, and this class neither copies
        /// nor disposes them. Null means that no image was set.
        /// </summary>
        public Image tbImageMouseLeave
        {
            get
            {
                return this.m_ImageMouseLeave;
            }
            set
            {
                this.m_ImageMouseLeave = value;
            }
        }

        public Image tbImageMouseHover
        {
            get
            {
                return this.m_ImageMouseHover;
            }
            set
            {
                this.m_ImageMouseHover = value;
            }
        }

        public Image tbImageMouseDown
        {
            get
            {
                return this.m_ImageMouseDown;
            }
            set
            {
                this.m_ImageMouseDown = value;
            }
        }

        public Image tbImageDisabled
        {
            get
            {
                return this.m_ImageDisabled;
            }
            set
            {
                this.m_ImageDisabled = value;
            }
        }

        public string Name
        {
            get
            {
                return this.m_Name;
            }
            set
            {
                this.m_Name = value;
            }
        }

        public bool ReadOnly
        {
            get
            {
                return this.m_ReadOnly;
            }
            set
            {
                this.m_ReadOnly = value;
                this.m_MouseState = MouseStates.None;
            }
        }

        public bool Enabled
        {
            get
            {
                return this.m_Enabled;
            }
            set
            {
                this.m_Enabled = value;
                // The panel acts on this flag at once. A disabled button cannot start a press and
                // never raises Click, and it is painted with the disabled frame or image.
                this.m_MouseState = MouseStates.None;
            }
        }

        public bool Visible
        {
            get
            {
                return this.m_Visible;
            }
            set
            {
                // Every hit-test and paint loop in tbToolBarPanel skips invisible buttons, so they
                // neither draw nor take clicks.
                this.m_Visible = value;
            }
        }

        public Color ForeColor
        {
            get
            {
                return this.m_ForeColor;
            }
            set
            {
                this.m_ForeColor = value;
            }
        }

        /// <summary>
        /// Reads and writes the same field as tbToolTipFont. This property returns null when no
        /// font was set, while tbToolTipFont falls back to Control.DefaultFont.
        /// </summary>
        public Font Font
        {
            get
            {
                return this.m_ToolTipFont;
            }
            set
            {
                this.m_ToolTipFont = value;
            }
        }

        public Size Size
        {
            get
            {
                return this.m_Size;
            }
            set
            {
                this.m_Size = value;
            }
        }

        /// <summary>
        /// The top-left corner in the hosting panel's client coordinates, which are the coordinates
        /// the panel's mouse events report.
        /// </summary>
        public Point Location
        {
            get
            {
                return this.m_Location;
            }
            set
            {
                this.m_Location = value;
            }
        }

        public int Width
        {
            get
            {
                return this.m_Size.Width;
            }
            set
            {
                // Assigns through the m_Size field, so the Size struct is changed in place.
                // Assigning Size.Width through the Size property would change only a returned
                // copy. Height works the same way.
                this.m_Size.Width = value;
            }
        }

        public int Height
        {
            get
            {
                return this.m_Size.Height;
            }
            set
            {
                this.m_Size.Height = value;
            }
        }

        public Rectangle ClientRectangle
        {
            get
            {
                // Always anchored at (0, 0). A 24 by 24 button at Location (10, 5) reports (0, 0,
                // 24, 24) here, and the panel shifts it to (10, 5, 24, 24).
                return new Rectangle(0, 0, this.Width, this.Height);
            }
        }

        /// <summary>
        /// The panel casts this value to int and treats it as the number of state frames stacked in
        /// tbBackgroundImage. Any value below 1 counts as a single frame.
        /// </summary>
        public ImageState tbBackgroundImageState
        {
            get
            {
                return this.m_BackgroundImageState;
            }
            set
            {
                this.m_BackgroundImageState = value;
            }
        }

        /// <summary>
        /// The panel paints a background only when this image is not null. A button without one
        /// shows just its icon.
        /// </summary>
        public Image tbBackgroundImage
        {
            get
            {
                return this.m_BackgroundImage;
            }
            set
            {
                this.m_BackgroundImage = value;
            }
        }

        public string tbText
        {
            get
            {
                return this.m_Text;
            }
            set
            {
                this.m_Text = value;
            }
        }

        [Browsable(true)]
        public Font tbTextFont
        {
            get
            {
                Font font = this.m_TextFont;
                // A null font falls back to Control.DefaultFont on every read, so this getter does
                // not return null even after null is assigned.
                if (font == null)
                {
                    font = Control.DefaultFont;
                }
                return font;
            }
            set
            {
                this.m_TextFont = value;
            }
        }

        public Color tbTextColor
        {
            get
            {
                return this.m_TextColor;
            }
            set
            {
                this.m_TextColor = value;
            }
        }

        public ContentAlignment tbTextAlign
        {
            get
            {
                return this.m_TextAlign;
            }
            set
            {
                this.m_TextAlign = value;
            }
        }

        public Image tbIconImage
        {
            get
            {
                return this.m_IconImage;
            }
            set
            {
                this.m_IconImage = value;
            }
        }

        public Image tbIconMouseLeave
        {
            get
            {
                return this.m_IconMouseLeave;
            }
            set
            {
                this.m_IconMouseLeave = value;
            }
        }

        public Image tbIconMouseHover
        {
            get
            {
                return this.m_IconMouseHover;
            }
            set
            {
                this.m_IconMouseHover = value;
            }
        }

        public Image tbIconMouseDown
        {
            get
            {
                return this.m_IconMouseDown;
            }
            set
            {
                this.m_IconMouseDown = value;
            }
        }

        public ImageState tbIconImageState
        {
            get
            {
                return this.m_IconImageState;
            }
            set
            {
                this.m_IconImageState = value;
            }
        }

        public ContentAlignment tbIconImageAlign
        {
            get
            {
                return this.m_IconImageAlign;
            }
            set
            {
                this.m_IconImageAlign = value;
            }
        }

        public AnchorStyles Anchor
        {
            get
            {
                return this.m_Anchor;
            }
            set
            {
                this.m_Anchor = value;
            }
        }

        public string tbToolTip
        {
            get
            {
                return this.m_ToolTip;
            }
            set
            {
                this.m_ToolTip = value;
            }
        }

        [Description("显示在按钮上的提示文字字体，仅在允许在按钮上显示提示文本的时候有效")]
        [Browsable(true)]
        public Font tbToolTipFont
        {
            get
            {
                Font font = this.m_ToolTipFont;
                if (font == null)
                {
                    font = Control.DefaultFont;
                }
                return font;
            }
            set
            {
                this.m_ToolTipFont = value;
            }
        }

        [Description("显示在按钮上的提示文字颜色，仅在允许在按钮上显示提示文本的时候有效")]
        public Color tbToolTipColor
        {
            get
            {
                return this.m_ToolTipColor;
            }
            set
            {
                this.m_ToolTipColor = value;
            }
        }

        /// <summary>
        /// When this is true, the panel does not put tbToolTip into its pop-up ToolTip for this
        /// button.
        /// </summary>
        public bool tbShowToolTipOnButton
        {
            get
            {
                return this.m_ShowToolTipOnButton;
            }
            set
            {
                this.m_ShowToolTipOnButton = value;
            }
        }

        public object tbTag
        {
            get
            {
                return this.m_Tag;
            }
            set
            {
                this.m_Tag = value;
            }
        }

        // Fields
        private string m_Name;
        private bool m_Enabled;
        private bool m_ReadOnly;
        private bool m_Visible;
        private Point m_Location;
        private Size m_Size;
        private Font m_ToolTipFont;
        private Color m_ForeColor;
        private AnchorStyles m_Anchor;
        private Image m_ImageMouseLeave;
        private Image m_ImageMouseHover;
        private Image m_ImageMouseDown;
        private Image m_ImageDisabled;
        private MouseStates m_MouseState;
        private string m_Text;
        private Color m_ToolTipColor;
        private ContentAlignment m_IconImageAlign;
        private Image m_IconImage;
        private ImageState m_IconImageState;
        private Image m_IconMouseHover;
        private Image m_IconMouseDown;
        private Image m_IconMouseLeave;
        private ContentAlignment m_TextAlign;
        private string m_ToolTip;
        private Color m_TextColor;
        private Font m_TextFont;
        private bool m_ShowToolTipOnButton;
        private Image m_BackgroundImage;
        private ImageState m_BackgroundImageState;
        private object m_Tag;
        private tbSplitStructure m_Split;
    }
}
