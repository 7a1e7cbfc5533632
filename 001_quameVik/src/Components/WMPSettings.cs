/*
 * Wraps a Windows Media Player settings COM object, forwarding each property and method to it.
 * Most members cast to IWMPSettings. enableErrorDialogs, getMode and setMode cast to IWMPSettings2
 * instead, so they throw InvalidCastException when the wrapped object implements only the first
 * interface, while the other members still work. No value is cached or range-checked here; every
 * read and write goes straight to the COM object.
 */
using System.Runtime.CompilerServices;
using WMPLib;

namespace quameVik.Components
{
    public class WMPSettings
    {
        /// <summary>
        /// Set once by the internal constructor, so instances can only be created by code in this
        /// assembly that already holds the COM settings object.
        /// </summary>
        private object objSettings;

        internal WMPSettings(object objSettings)
        {
            this.objSettings = objSettings;
        }

        /// <summary>
        /// Exposed to other .NET languages as isAvailable instead of Item. It asks the COM object
        /// whether the named setting item is available.
        /// </summary>
        [IndexerName("isAvailable")]
        public bool this[string bstrItem]
        {
            get
            {
				return ((IWMPSettings)objSettings).get_isAvailable(bstrItem);
			}
        }

        public bool autoStart
        {
            get
            {
				return ((IWMPSettings)objSettings).autoStart;
			}
            set
            {
                ((IWMPSettings)objSettings).autoStart = value;
            }
        }

        public string baseURL
        {
            get
            {
				return ((IWMPSettings)objSettings).baseURL;
			}
            set
            {
                ((IWMPSettings)objSettings).baseURL = value;
            }
        }

        public string defaultFrame
        {
            get
            {
				return ((IWMPSettings)objSettings).defaultFrame;
			}
            set
            {
                ((IWMPSettings)objSettings).defaultFrame = value;
            }
        }

        public bool invokeURLs
        {
            get
            {
				return ((IWMPSettings)objSettings).invokeURLs;
			}
            set
            {
                ((IWMPSettings)objSettings).invokeURLs = value;
            }
        }

        public bool mute
        {
            get
            {
				return ((IWMPSettings)objSettings).mute;
			}
            set
            {
                ((IWMPSettings)objSettings).mute = value;
            }
        }

        public int playCount
        {
            get
            {
				return ((IWMPSettings)objSettings).playCount;
			}
            set
            {
                ((IWMPSettings)objSettings).playCount = value;
            }
        }

        public double rate
        {
            get
            {
				return ((IWMPSettings)objSettings).rate;
			}
            set
            {
                ((IWMPSettings)objSettings).rate = value;
            }
        }

        public int balance
        {
            get
            {
				return ((IWMPSettings)objSettings).balance;
			}
            set
            {
                ((IWMPSettings)objSettings).balance = value;
            }
        }

        public int volume
        {
            get
            {
				return ((IWMPSettings)objSettings).volume;
			}
            set
            {
                ((IWMPSettings)objSettings).volume = value;
            }
        }

        public bool enableErrorDialogs
        {
            get
            {
				return ((IWMPSettings2)objSettings).enableErrorDialogs;
			}
            set
            {
                ((IWMPSettings2)objSettings).enableErrorDialogs = value;
            }
        }

        /// <summary>
        /// The mode goes to COM as the string from ToString, so the text that WMPPlayMode produces
        /// must be a mode name the COM object accepts.
        /// </summary>
        public bool getMode(WMPPlayMode mode)
        {
			return ((IWMPSettings2)objSettings).getMode(mode.ToString());
		}

        /// <summary>
        /// Converts the mode with the same ToString call as getMode, so both methods name a given
        /// mode with identical text.
        /// </summary>
        public void setMode(WMPPlayMode mode, bool varfMode)
        {
            ((IWMPSettings2)objSettings).setMode(mode.ToString(), varfMode);
        }
    }
}
