/*
 * Rewrites URLs through a replacement table held in a static dictionary. ReloadMap rebuilds that
 * table from an object map and then calls AirSetting.LoadUrl(true). IsChanged compares a candidate
 * map against the table by count and keys only. A null or empty URL becomes string.Empty, and an
 * empty table leaves URLs unchanged.
 */
using System.Collections.Generic;

namespace quameVik.Android
{
    public static class StringExtention
    {
        public static string ReplaceUrl(this string url, bool isLoopReplace = false)
        {
            if (string.IsNullOrEmpty(url))
            {
                return string.Empty;
            }
            if (StringExtention.replacedUrl.Count > 0)
            {
                if (isLoopReplace)
                {
                    // Loop mode applies every pair in turn, so a later key can also match text
                    // produced by an earlier replacement.
                    foreach (var item in StringExtention.replacedUrl)
                    {
                        url = url.Replace(item.Key, item.Value);
                    }
                    return url;
                }
                // The default mode replaces every occurrence of only the first key found in the
                // URL, in dictionary enumeration order.
                foreach (var item in StringExtention.replacedUrl)
                {
                    if (url.Contains(item.Key))
                    {
                        url = url.Replace(item.Key,item.Value);
                        break;
                    }
                }
                return url;
            }
            return url;
        }
        #region Native
        internal static string oldMapping;
        internal static string newMapping;
        internal static string language;
        internal static bool isDone;
        private static Dictionary<string, string> replacedUrl = new Dictionary<string, string>();

        internal static void ReloadMap(Dictionary<object, object> newMap)
        {
            if (newMap == null)
            {
                return;
            }
            // The old table is cleared before copying. Keys and values are stored in their
            // ToString form, so a null value throws after the table has already been emptied.
            replacedUrl.Clear();
            foreach (var item in newMap)
            {
                replacedUrl[item.Key.ToString()] = item.Value.ToString();
            }
            AirSetting.LoadUrl(true);
        }

        internal static bool IsChanged(Dictionary<object, object> newMap)
        {
            bool isChanged = false;
            if (newMap != null)
            {
                if (newMap.Count != replacedUrl.Count)
                {
                    isChanged = true;
                }
                else
                {
                    // Only keys are compared: a map with the same keys but different values counts
                    // as unchanged, and a null map also gives false.
                    foreach (var item in newMap)
                    {
                        if (!replacedUrl.ContainsKey(item.Key.ToString()))
                        {
                            isChanged = true;
                            break;
                        }
                    }
                }
            }
            return isChanged;
        }
        #endregion
    }
}
