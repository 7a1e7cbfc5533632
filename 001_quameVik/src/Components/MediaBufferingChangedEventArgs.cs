/*
 * Event data that pairs the previous buffering time with the new one, so a handler can compare
 * them.
 */
using System;
using quameVik.CoreFoundation;

namespace quameVik.Components
{
    public class MediaBufferingChangedEventArgs : EventArgs
    {
        private int _OldBufferingTime;

        private int _NewBufferingTime;

        public int OldBufferingTime
        {
            get { return _OldBufferingTime; }
            set { _OldBufferingTime = value; }
        }

        public int NewBufferingTime
        {
            get { return _NewBufferingTime; }
            set { _NewBufferingTime = value; }
        }

        /// <summary>
        /// With this constructor both times stay 0 until the setters are used.
        /// </summary>
        public MediaBufferingChangedEventArgs() { }

        public MediaBufferingChangedEventArgs(int oldBufferingTime, int newBufferingTime)
        {
            _OldBufferingTime = oldBufferingTime;
            _NewBufferingTime = newBufferingTime;
        }
    }
}
