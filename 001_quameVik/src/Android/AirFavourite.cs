/*
 * Models favourite folders on Android devices. An item carries a path string and an integer type.
 * The collection keeps items in a two-level string-keyed dictionary and records a last-update
 * time. Two static tables, one of default items and one of deletable items, are shared across
 * every instance. Add and Revmove each come as a single-path overload, a path-list overload and an
 * overload with a save flag, and Convert builds a collection from a JSON array.
 */
using System;
using System.Collections.Generic;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>
    /// 收藏目录
    /// </summary>
    public class AirFavouriteItem
    {
        public string Path;
        /// <summary>
        /// 类型
        /// </summary>
        public int Type;
        public AirFavouriteItem()
        {
        }

    }
    /// <summary>
    /// Android上的收藏状态
    /// </summary>
    public class AirFavourite
    {
        /// <summary>
        /// Neither the field nor the constructor initialises this, so it is null on a new instance
        /// until it is assigned.
        /// </summary>
        public Dictionary<string, Dictionary<string, AirFavouriteItem>> Items;
        /// <summary>
        /// Starts at 0 until it is set.
        /// </summary>
        public long LastUpdateTime;
        /// <summary>
        /// Because the field is static, one dictionary is shared by every AirFavourite instance,
        /// and a change made through one instance is seen by all of them.
        /// </summary>
        public static Dictionary<string, AirFavouriteItem> DefaultItems = new Dictionary<string, AirFavouriteItem>();
        public static Dictionary<string, AirFavouriteItem> AllowedDeleteItems = new Dictionary<string, AirFavouriteItem>();
        public static AirFavourite Convert(JsonArray arrDevices)
        {
            return null;
        }
        public bool Add(string strDeviceID, List<string> arrPath)
        {
            return true;
        }
        public bool CanDelete(string strPath)
        {
            return true;
        }
        public void AddDeviceID(string strDeviceID)
        {
        }
        public bool Add(string strDeviceID, string strPath)
        {
            return true;
        }

        public bool Add(string strDeviceID, string strPath, bool blnSave)
        {
            return true;
        }


        public bool Revmove(string strDeviceID, List<string> arrPath)
        {
            return true;
        }

        public bool Revmove(string strDeviceID, string strPath)
        {
            return true;
        }

        public bool Revmove(string strDeviceID, string strPath, bool blnSave)
        {
            return true;
        }



        public Dictionary<string, bool> Get_FavoritePath(string strDeviceID)
        {
            return null;
        }

        private void InitDefaultItem()
        {
        }

        public IJsonType ToJson()
        {
            return null;
        }

        public override string ToString()
        {
            return null;
        }

        public AirFavourite()
        {
        }
    }
}
