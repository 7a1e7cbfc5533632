/*
 * Defines event-argument types that carry data to event handlers. Two generic forms wrap one or
 * two typed values given to the constructor. The non-generic form carries a message kind, an
 * untyped message object, a device, an error text, a device count and a notification flag. Every
 * property is a plain read-write wrapper over its private field, so a handler can change any value
 * after construction.
 */
using System;
using quameVik.Device;
using quameVik.Android;

namespace quameVik.Android
{
    /// <summary>
    /// Both values are set by the constructor and can still be changed afterwards.
    /// </summary>
    public class AirEventArgs<T, U>: EventArgs
    {
        private T info1;
        private U info2;

        public T Value1
        {
            set { info1 = value; }
            get { return info1; }
        }

        public U Value2
        {
            set { info2 = value; }
            get { return info2; }
        }

        public AirEventArgs(T t, U u) 
        {
            Value1 = t;
            Value2 = u;
        }
    }

    public class AirEventArgs<T>: EventArgs
    {
        private T info;

        public T Value
        {
            set { info = value; }
            get { return info; }
        }

        public AirEventArgs(T t)
        {
            Value = t;
        }
    }

    /// <summary>
    /// Each constructor fills only the fields it takes. No constructor sets DeviceCount or
    /// CanShowNotification, so they start at 0 and false.
    /// </summary>
    public class AirEventArgs : EventArgs
    {
        private string error;
        private object msg;
        private AirDevice device;
        private AirMsgType type;
        private int count;
        private bool showNotify;

        public string Error
        {
            set { error = value; }
            get { return error; }
        }

        public object Msg
        {
            set { msg = value; }
            get { return msg; }
        }

        public AirDevice Device 
        {
            set { device = value; }
            get { return device; }
        }

        public AirMsgType Type 
        {
            set { type = value; }
            get { return type; }
        }

        public int DeviceCount 
        {
            set { count = value; }
            get { return count; }
        }

        public bool CanShowNotification
        {
            set { showNotify = value; }
            get { return showNotify; }
        }

        public AirEventArgs()
        {
            type = AirMsgType.None;
        }

        public AirEventArgs(AirMsgType t)
        {
            type = t;
        }

        /// <summary>An event about a device, such as a device that joins the list.</summary>
        public AirEventArgs(AirDevice dev)
        {
            // Type is set to None, so a device-only event carries no message kind, while Msg and
            // Error stay null.
            type = AirMsgType.None;
            device = dev;
        }

        public AirEventArgs(AirMsgType t, object msg)
        {
            type = t;
            this.msg = msg;
        }

        public AirEventArgs(AirMsgType t, object msg, AirDevice dev) 
        {
            type = t;
            device = dev;
            this.msg = msg;
        }

        /// <summary>
        /// This is the only constructor that fills Error; every other one leaves it null.
        /// </summary>
        public AirEventArgs(AirMsgType t, object msg , AirDevice dev, string errMsg)
        {
            type = t;
            device = dev;
            this.msg = msg;
            error = errMsg;
        }
    }
}
