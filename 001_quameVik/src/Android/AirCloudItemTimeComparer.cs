/*
 * Orders AirCloudItem values by their name field in ascending order, using the invariant culture
 * and ignoring case; for example "A" sorts before "b".
 */
using System;
using System.Collections.Generic;

namespace quameVik.Android
{
    /// <summary>
    /// 时间倒序
    /// </summary>
    public class AirCloudItemTimeComparer : IComparer<AirCloudItem>
    {
        #region IComparer<AirCloudItem> Members

        public int Compare(AirCloudItem x, AirCloudItem y)
        {
            return StringComparer.InvariantCultureIgnoreCase.Compare(x.name, y.name);
        }

        #endregion 
    }
}
