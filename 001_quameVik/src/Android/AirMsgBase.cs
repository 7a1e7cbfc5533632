/*
 * Common fields for a message tied to an AirDevice: tag, account, content, sender, PType, a date,
 * a numeric PID, and a flag saying whether to insert the message into the database. All of these
 * are plain storage with no checks. The constructor takes a device but does not store it, so
 * Device is filled only through its property.
 */
using System;
using quameVik.CoreFoundation;
namespace quameVik.Android
{
    public class AirMsgBase
    {
        string _Tag;
        string _AccountID;
        string _Content;
        string _From;
        AirDevice _Device;
        string _PType;

        /// <summary>
        /// Starts false, so a new message is not marked for database insertion until a caller sets
        /// it.
        /// </summary>
        bool _NeedInsertToDb;

        /// <summary>
        /// Stays at the default DateTime value unless a caller assigns it.
        /// </summary>
        public DateTime Date;
        public int PID;
        public AirMsgBase(AirDevice dev)
        {
           
        }
        public string Tag
        {
            get { return _Tag; }
            set { _Tag = value; ; }
        }
        public string AccountID
        {
            get { return _AccountID; }
            set { _AccountID = value; ; }
        }
        public string Content
        {
            get { return _Content; }
            set { _Content = value; ; }
        }
        public string From
        {
            get { return _From; }
            set { _From = value; ; }
        }
        public AirDevice Device
        {
            get { return _Device; }
            set { _Device = value; ; }
        }
        public string PType
        {
            get { return _PType; }
            set { _PType = value; ; }
        }
        public bool NeedInsertToDb
        {
            get { return _NeedInsertToDb; }
            set { _NeedInsertToDb = value; }
        }
    }
}
