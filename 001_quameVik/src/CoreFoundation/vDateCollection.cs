/*
 * Collection of date items, using the typed collection's list, lookups and removal.
 */
using System;

namespace quameVik.CoreFoundation
{
    public partial class vDateCollection:vCustomItemCollection<vDate>
    {
        public void Add(DateTime value)
        {
        }

        public void Add(DateTime value, vLabelType type, string label)
        {
        }
    }
}
