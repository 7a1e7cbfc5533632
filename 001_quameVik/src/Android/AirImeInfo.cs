/*
 * Holds input-method state for one AirDevice: the device, two flags, a text value and the current
 * app name. Each is exposed as a plain get/set property backed by a private field. The constructor
 * sets only the device, so the flags start false and the strings start null until a caller assigns
 * them.
 */
using System;

namespace quameVik.Android
{
    public class AirImeInfo
    {
        #region Private

        private AirDevice _Device;
        private bool _UserAirIme;
        private bool _CanInput;
        private String _CopeText;
        private String _CurrentApp;

        #endregion

        #region Public properties     

        public AirDevice Device
        {
            get { return _Device; }
            set { _Device = value; }
        }      

        public Boolean UserAirIme
        {
            get { return _UserAirIme; }
            set { _UserAirIme = value; }
        }

        public Boolean CanInput
        {
            get { return _CanInput; }
            set { _CanInput = value; }
        }

        public string CopeText
        {
            get { return _CopeText; }
            set { _CopeText = value; }
        }

        public string CurrentApp
        {
            get { return _CurrentApp; }
            set { _CurrentApp = value; }
        }

        #endregion

        #region Public events

        public event EventHandler CanInputChange;
        public event EventHandler UserAirImeChange;
        public event EventHandler CopeTextEvent;
        public event EventHandler CurrentAppChange;
        
        #endregion

        #region Constructed

        /// <summary>
        /// Stores the given device through the Device setter, which accepts null without any check.
        /// </summary>
        public AirImeInfo(AirDevice dev)
        {
            Device = dev;
        }        

        #endregion
    }
}
