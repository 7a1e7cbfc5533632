using System;
using System.IO.Ports;
using System.Management;
using quameVik.Android;

namespace quameVik.Android
{
    /// <summary>
    /// TouchFactory.
    /// </summary>
    public class TouchFactory
    {
        /// <summary>
        /// return a value of cu.
        /// </summary>
        public static Touch GetTouch(TouchType ttType, int inValue)
        {
            // Length stays 0, so a Key packet built from this carries a zero length unless Length
            // is set afterward.
            Touch t = new Touch { Type = ttType, Value = inValue };
            return t;
        }
    }
}
