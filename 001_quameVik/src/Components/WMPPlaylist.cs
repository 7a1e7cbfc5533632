/*
 * Wraps a Windows Media Player playlist COM object, which is held as a plain object and cast to
 * IWMPPlaylist on every call, forwarding properties and methods unchanged. Media items cross the
 * boundary as WMPMedia wrappers: they are unwrapped through ObjectMedia on the way in and rebuilt
 * by WMPMedia.FromObject on the way out. Only appendItem raises PlaylistChange, so the other calls
 * that change the playlist do so without notice.
 */
using System;
using System.Runtime.CompilerServices;
using WMPLib;

namespace quameVik.Components
{
    public class WMPPlaylist
    {
        /// <summary>
        /// Every member casts this object, so an object that does not implement IWMPPlaylist fails
        /// with InvalidCastException at its first use, not at construction.
        /// </summary>
        private object objPlaylist;

        internal event EventHandler PlaylistChange;

        internal WMPPlaylist(object objPlaylist)
        {
            this.objPlaylist = objPlaylist;
        }

        public object ObjectPlayList
        {
            get
            {
                return objPlaylist;
            }
        }

        public int attributeCount
        {
            get
            {
				return ((IWMPPlaylist)objPlaylist).attributeCount;
			}
        }

        /// <summary>
        /// IndexerName makes this indexer appear to other .NET languages as attributeName instead
        /// of Item.
        /// </summary>
        [IndexerName("attributeName")]
        public string this[int Index]
        {
            get
            {
				return ((IWMPPlaylist)objPlaylist).get_attributeName(Index);
			}
        }

        public int count
        {
            get
            {
				return ((IWMPPlaylist)objPlaylist).count;
			}
        }

        public bool get_isIdentical(WMPPlaylist playlist)
        {
			return ((IWMPPlaylist)objPlaylist).get_isIdentical((IWMPPlaylist)playlist.objPlaylist);
        }

        public WMPMedia get_Item(int Index)
        {
			return WMPMedia.FromObject(((IWMPPlaylist)objPlaylist).get_Item(Index));
        }

        public string name
        {
            get
            {
				return ((IWMPPlaylist)objPlaylist).name;
			}
            set
            {
                ((IWMPPlaylist)objPlaylist).name = value;
            }
        }

        public string getItemInfo(string bstrName)
        {
            return ((IWMPPlaylist)objPlaylist).getItemInfo(bstrName);
        }

        /// <summary>
        /// The media's wrapped object must implement IWMPMedia2, or the cast throws
        /// InvalidCastException before anything is appended or announced.
        /// </summary>
        public void appendItem(WMPMedia media)
        {
            ((IWMPPlaylist)objPlaylist).appendItem((IWMPMedia2)media.ObjectMedia);
            // The event is raised with a null sender, so handlers cannot learn from the sender
            // which playlist changed.
            if (this.PlaylistChange != null)
            {
                this.PlaylistChange(null, EventArgs.Empty);
            }
        }

        public void clear()
        {
            ((IWMPPlaylist)objPlaylist).clear();
        }

        public void insertItem(int Index, WMPMedia media)
        {
            ((IWMPPlaylist)objPlaylist).insertItem(Index, (IWMPMedia2)media.ObjectMedia);
        }

        public void moveItem(int IndexOld, int IndexNew)
        {
            ((IWMPPlaylist)objPlaylist).moveItem(IndexOld, IndexNew);
        }

        public void removeItem(WMPMedia media)
        {
            ((IWMPPlaylist)objPlaylist).removeItem((IWMPMedia2)media.ObjectMedia);
        }

        public void setItemInfo(string bstrName, string bstrValue)
        {
            ((IWMPPlaylist)objPlaylist).setItemInfo(bstrName, bstrValue);
        }
    }
}
