/*
 * Wraps a Windows Media Player playlist collection COM object, casting it to
 * IWMPPlaylistCollection on every call. Playlists that come back from COM are put in new
 * WMPPlaylist wrappers, and playlists passed in are unwrapped through ObjectPlayList, so this
 * class and WMPPlaylist hand the raw COM objects to each other. Null results from COM are passed
 * on as null, not as empty lists or wrappers.
 */
using WMPLib;
using System.Collections.Generic;

namespace quameVik.Components
{
    public class WMPPlaylistCollection
    {
        private object objPlaylistCollection;
 
        internal WMPPlaylistCollection(object objPlaylistCollection)
        {
            this.objPlaylistCollection = objPlaylistCollection;
        }

        public WMPPlaylist newPlaylist(string bstrName)
        {
            IWMPPlaylist playlist = ((IWMPPlaylistCollection)objPlaylistCollection).newPlaylist(bstrName);
            if (playlist != null)
            {
                return new WMPPlaylist(playlist);
            }
            return null;
        }

        /// <summary>
        /// Copies the COM array into a new List by index from 0 to count - 1. An array with no
        /// items gives an empty list, and a null array gives null. Each call builds new wrappers,
        /// so compare playlists with get_isIdentical rather than by reference.
        /// </summary>
        public List<WMPPlaylist> getAll()
        {
            IWMPPlaylistArray array = ((IWMPPlaylistCollection)objPlaylistCollection).getAll();
            if (array != null)
            {
                List<WMPPlaylist> list = new List<WMPPlaylist>();
                for (int i = 0; i < array.count; i++)
                {
                    list.Add(new WMPPlaylist(array.get_Item(i)));
                }
                return list;
            }
            return null;
        }

        /// <summary>
        /// Does the same copy as getAll, over just the playlists the COM collection returns for the
        /// given name.
        /// </summary>
        public List<WMPPlaylist> getByName(string bstrName)
        {
            IWMPPlaylistArray array = ((IWMPPlaylistCollection)objPlaylistCollection).getByName(bstrName);
            if (array != null)
            {
                List<WMPPlaylist> list = new List<WMPPlaylist>();
                for (int i = 0; i < array.count; i++)
                {
                    list.Add(new WMPPlaylist(array.get_Item(i)));
                }
                return list;
            }
            return null;
        }

        public void remove(WMPPlaylist pItem)
        {
            ((IWMPPlaylistCollection)objPlaylistCollection).remove((IWMPPlaylist)pItem.ObjectPlayList);
        }

        public void setDeleted(WMPPlaylist pItem, bool varfIsDeleted)
        {
            ((IWMPPlaylistCollection)objPlaylistCollection).setDeleted((IWMPPlaylist)pItem.ObjectPlayList, varfIsDeleted);
        }

        public bool isDeleted(WMPPlaylist pItem)
        {
            return ((IWMPPlaylistCollection)objPlaylistCollection).isDeleted((IWMPPlaylist)pItem.ObjectPlayList);
        }

        /// <summary>
        /// Returns a new wrapper around whatever playlist COM gives back, or null, and leaves the
        /// pItem wrapper as it is.
        /// </summary>
        public WMPPlaylist importPlaylist(WMPPlaylist pItem)
        {
            IWMPPlaylist playlist = ((IWMPPlaylistCollection)objPlaylistCollection).importPlaylist((IWMPPlaylist)pItem.ObjectPlayList);
            if (playlist != null)
            {
                return new WMPPlaylist(playlist);
            }
            return null;
        }
    }
}
