/*
 * Keeps a list of frame ID strings that callers can add, remove, test for and copy out as an
 * array.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace quameVik.CoreFoundation
{
    public class FilterCollection
    {
        private ArrayList _FrameList;

        public FilterCollection()
        {
            this._FrameList = new ArrayList();
        }

        public void Add(string FrameID)
        {
            // Duplicates are kept. Remove then takes out only the first match, so an ID added
            // twice still passes IsExists after one Remove.
            this._FrameList.Add(FrameID);
        }

        public void Remove(string FrameID)
        {
            this._FrameList.Remove(FrameID);
        }

        public string[] Frames
        {
            get
            {
                return (string[])this._FrameList.ToArray(typeof(string));
            }
        }

        public void Clear()
        {
            this._FrameList.Clear();
        }

        public bool IsExists(string FrameID)
        {
            return this._FrameList.IndexOf(FrameID) != -1;
        }
    }
}
