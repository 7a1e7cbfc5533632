/*
 * Event data that carries a ClickType. The constructor sets it, and EventFrom can read or replace
 * it afterwards.
 */
using System;

namespace quameVik.Components
{
    public class ClickEventArgs : EventArgs
    {
        private ClickType clickFrom;
        public ClickType EventFrom
        {
            get { return clickFrom; }
            set { clickFrom = value; }
        }

        public ClickEventArgs(ClickType from)
        {
            clickFrom = from;
        }
    }
}
