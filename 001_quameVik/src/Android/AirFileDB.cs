/*
 * Keeps the list of trusted devices in a local SQLite file under the user's app-data "DB" folder,
 * through one shared instance. The connection opens lazily on first use and creates the Trust
 * table if it is absent. InsertTrust and DeleteTrustByDevice both run through ChangeTrust, which
 * writes the row, rebuilds the cached ID list behind TrustDevice and raises TrustChenged. GetTrust
 * reads full rows back in rowid order. One static lock object serialises creation of the instance
 * and all database access. Several members return a fixed value without touching the database.
 */
using System;
using System.Data.SQLite;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>
    /// Only GetInstance can construct it, because the constructor is private, so all callers share
    /// one connection and one trusted-ID cache.
    /// </summary>
    public class AirFileDB : IDisposable
    {
        private readonly string sqliteOperator;

        private SQLiteConnection airfile_conn;

        private Version dbVersion;

        private readonly string _sqlDBPath;

        private static AirFileDB _Instance;

        private static readonly object _SyncObj = new object();

        /// <summary>
        /// Cached device IDs from the Trust table. It stays null until TrustDevice is first read.
        /// After every change it is replaced with a new list rather than edited in place.
        /// </summary>
        private List<string> _TrustDevice;
        /// <summary>
        /// Backing delegate for the TrustChenged event, invoked by ChangeTrust after each insert or
        /// delete.
        /// </summary>
        private EventHandler<EventArgs> _TrustChenged;
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static AirFileDB GetInstance()
        {
            // The lock makes the null check and the assignment one step, so two threads calling at
            // once still get the same instance.
            lock (_SyncObj)
            {
                if (_Instance == null)
                    _Instance = new AirFileDB();
                return _Instance;
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private AirFileDB()
        {
            // Only builds the path. No file is opened until ConnectSQL runs on the first trust
            // read or write.
            _sqlDBPath = System.IO.Path.Combine(Folder.UserAppDataEx, "DB", "AirFile.db");
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void Dispose()
        {
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private void ConnectSQL()
        {
            // Opens the connection once and keeps it for the life of the instance. Callers hold
            // _SyncObj first, so two threads cannot both see null and open two connections.
            if (airfile_conn != null)
                return;
            airfile_conn = SQLiteClass.CreateConnectionFromFile(_sqlDBPath);
            // The Trust table must exist before any SELECT or INSERT runs, so it is created right
            // after the connection opens.
            Create_Table_Trust(airfile_conn);
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public bool Reload()
        {
            return true;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private bool Create_Table_Setting(SQLiteConnection airfile)
        {
            return true;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private bool Create_Table_Android(SQLiteConnection airfile)
        {
            return true;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private bool Create_Table_Airdevice(string strsqliteDBName)
        {
            return true;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private bool Create_Table_Trust(SQLiteConnection airfile)
        {
            if (SQLiteClass.CheckTableExist(airfile, "Trust"))
                return true;
            // DeviceID is the primary key, so a device ID appears at most once and InsertTrust's
            // INSERT OR REPLACE overwrites an existing entry. Any non-negative result counts as
            // success, so a CREATE that changes no rows still passes.
            return SQLiteClass.ExecuteNoneQuery("CREATE TABLE Trust (DeviceID TEXT PRIMARY KEY, DeviceName TEXT, IP TEXT)", airfile) >= 0;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private string Switch_Apns(string switchstr)
        {
            return null;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private bool InitDataBase()
        {
            return true;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private Version GetSQLiteVersion()
        {
            return default(Version);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public string Get_DBInfo(DBInfoKey key)
        {
            return null;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private bool Info_UpdateToLastVersion(Version dbVersion, SQLiteConnection airfile)
        {
            return true;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public bool Insert_DBInfo(DBInfoKey key, string value)
        {
            return true;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private bool Insert_DBInfo(DBInfoKey key, string value, SQLiteConnection airfile)
        {
            return true;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private bool Reset_Apns(Version version)
        {
            return true;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private bool Update_DBInfo(DBInfoKey key, string value)
        {
            return true;
        }

        public List<string> TrustDevice
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
            get
            {
                // The lock in .NET is reentrant, so this getter can hold _SyncObj and still call
                // UpdateTrustDevice, which calls GetTrust and locks again, without deadlock.
                lock (_SyncObj)
                {
                    if (_TrustDevice == null)
                        UpdateTrustDevice();
                    // Returns the cached list object itself. A later change swaps in a new list,
                    // so a caller that kept this reference goes on seeing the older contents.
                    return _TrustDevice;
                }
            }
        }

        public event EventHandler<EventArgs> TrustChenged
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
            add
            {
                _TrustChenged += value;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
            remove
            {
                _TrustChenged -= value;
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private void UpdateTrustDevice()
        {
            // ConvertAll builds a new list of IDs only, in the same rowid order GetTrust returns.
            _TrustDevice = GetTrust().ConvertAll(dev => dev.DeviceID);
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public bool InsertTrust(AirDevice dev)
        {
            // A null device or empty ID returns false before the lock is taken, so nothing is
            // written and TrustChenged is not raised.
            if (dev == null || string.IsNullOrEmpty(dev.DeviceID))
                return false;
            // SQLite's REPLACE deletes the old row and inserts a new one with a new rowid. If A, B
            // and C are stored and A is inserted again, GetTrust then returns B, C, A. A null name
            // or IP is stored as an empty string.
            return ChangeTrust("INSERT OR REPLACE INTO Trust (DeviceID, DeviceName, IP) VALUES (@DeviceID, @DeviceName, @IP)",
                new SQLiteParameter("@DeviceID", dev.DeviceID), new SQLiteParameter("@DeviceName", dev.DeviceName ?? ""), new SQLiteParameter("@IP", dev.ip ?? ""));
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public bool DeleteTrustByDevice(string strDeviceId)
        {
            // A null ID becomes an empty string. InsertTrust never stores an empty ID, so this
            // deletes nothing and returns false, but TrustChenged still fires.
            return ChangeTrust("DELETE FROM Trust WHERE DeviceID = @DeviceID", new SQLiteParameter("@DeviceID", strDeviceId ?? ""));
        }

        /// <summary>Runs a change of the trust table, then refreshes TrustDevice and raises TrustChenged.</summary>
        private bool ChangeTrust(string sql, params SQLiteParameter[] paras)
        {
            // Filled by reference with the error text from ExecuteNoneQuery and logged after the
            // lock is released.
            string err = string.Empty;
            int count;
            lock (_SyncObj)
            {
                ConnectSQL();
                count = SQLiteClass.ExecuteNoneQuery(sql, airfile_conn, paras, null, ref err);
                // Refreshed inside the same lock as the write, so a reader of TrustDevice never
                // sees the table and the cache disagree.
                UpdateTrustDevice();
            }
            if (!string.IsNullOrEmpty(err))
                Common.LogException(err, "AirFileDB.ChangeTrust");
            // Raised after the lock is released, whether or not any row changed and even when err
            // holds an error. Handlers can therefore read TrustDevice or GetTrust straight away.
            _TrustChenged?.Invoke(this, EventArgs.Empty);
            // True only if at least one row was affected. Deleting an unknown ID gives false.
            return count > 0;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public List<AirDevice> GetTrust()
        {
            // A fresh list on each call, so callers may change it freely. If the query returns no
            // table, the result is empty rather than null.
            List<AirDevice> list = new List<AirDevice>();
            lock (_SyncObj)
            {
                ConnectSQL();
                DataTable dt = SQLiteClass.ExecuteSQL("SELECT DeviceID, DeviceName, IP FROM Trust ORDER BY rowid", airfile_conn);
                if (dt != null)
                    foreach (DataRow dr in dt.Rows)
                        list.Add(GetAirDeviceFrom(dr));
            }
            return list;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private AirDevice GetAirDeviceFrom(DataRow dr)
        {
            // Convert.ToString turns a DBNull column into an empty string, so a row with a missing
            // name or IP still yields a device.
            return new AirDevice(Convert.ToString(dr["DeviceID"])) { DeviceName = Convert.ToString(dr["DeviceName"]), ip = Convert.ToString(dr["IP"]) };
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private long ConvertDatetoInt(DateTime date)
        {
            // Gives 0 for every date, and the next method gives DateTime.MinValue for every
            // number.
            return 0L;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private DateTime ConvertInttoDate(long intdate)
        {
            return default(DateTime);
        }
    }
}
