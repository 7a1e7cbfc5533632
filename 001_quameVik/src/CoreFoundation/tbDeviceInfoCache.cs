/*
 * Keeps device records in an in-memory table with one row per string key, reached through a single
 * shared instance from GetInstanse. Writes go through AddDeviceCacheData, which drops any row with
 * the same key before inserting. Reads go through Datas, which rebuilds a fresh list on every
 * access but copies back only Key and uploadTime. The upload-time helpers store and read one
 * record under the key held in UPLOADTIMEKEY.
 */
using System;
using System.Data;
using System.Collections.Generic;
using System.Windows.Forms;
using System.IO;
using System.Linq;
using quameVik.Android;
using System.Security.Cryptography;

namespace quameVik.CoreFoundation
{
    public class tbDeviceInfoCache
    {
        private DataTable dt;
        private string filePath;
        private static tbDeviceInfoCache instanse = null;
        private static readonly object locker = new object();

        /// <summary>
        /// Each get converts the whole table into new objects, so edits to the returned list never
        /// reach the table.
        /// </summary>
        public List<tbDeviceInfo> Datas
        {
            get { return this.ConvertToList(this.dt); }
        }

        /// <summary>
        /// Builds the instance on the first call and returns that same object afterwards.
        /// </summary>
        public static tbDeviceInfoCache GetInstanse()
        {
            if (instanse == null)
                instanse = new tbDeviceInfoCache();
            return instanse;
        }

        private tbDeviceInfoCache()
        {
            this.CreateTable();
        }

        private void DeleteCacheFile()
        {
            if (File.Exists(filePath))
            {
                File.Delete(filePath);
            }
        }

        /// <summary>
        /// Only Key and uploadTime are set; any earlier row under the same key is replaced.
        /// </summary>
        public void AddDeviceUploadTime(DateTime time)
        {
            tbDeviceInfo info = new tbDeviceInfo();
            info.Key = UPLOADTIMEKEY;
            info.uploadTime = time;
            this.AddDeviceCacheData(info);
        }

        public DateTime GetUploadTime()
        {
            // With no matching record the null-conditional chain falls through to
            // DateTime.MinValue.
            return this.Datas.FirstOrDefault(a => a.Key == UPLOADTIMEKEY)?.uploadTime ?? DateTime.MinValue;
        }

        public void AddDeviceCacheData(tbDeviceInfo info)
        {
            // Removing first keeps the primary key unique; otherwise adding a row with an existing
            // key would make Rows.Add throw.
            this.RemoveCacheData(info.Key);

            var row = this.dt.NewRow();
            row["Key"] = info.Key;
            row["StockName"] = info.StockName;
            row["DeviceName"] = info.DeviceName;
            row["Version"] = info.Version;
            row["DeviceType"] = info.DeviceType;
            row["DeviceMeid"] = info.DeviceMeid;
            row["OtherFlag"] = info.OtherFlag;
            row["Width"] = info.Width;
            row["Height"] = info.Height;
            row["Images"] = info.Images;
            row["CpuName"] = info.CpuName;
            row["RomSize"] = info.RomSize;
            row["RamSize"] = info.RamSize;
            row["RearCamera"] = info.RearCamera;
            row["FrontCamera"] = info.FrontCamera;
            row["WIFIMac"] = info.WIFIMac;
            row["BluetoothMac"] = info.BluetoothMac;
            row["CapacityInforStr"] = info.CapacityInforStr;
            row["ReleaseTime"] = info.ReleaseTime;
            row["uploadTime"] = info.uploadTime;
            row["uid"] = info.uid;
            row["Status"] = info.Status;
            row["Type"] = info.Type;
            row["Resolution"] = info.Resolution;
            row["AndroidSystem"] = info.AndroidSystem;
            this.dt.Rows.Add(row);
        }

        public bool RemoveCacheData(string key)
        {
            try
            {
                // When no row has the key, Find returns null and Remove throws, so a missing key
                // comes back as false instead of as an exception.
                this.dt.Rows.Remove(this.dt.Rows.Find(key));
                return true;
            }
            catch
            {
                return false;
            }
        }

        public void Save()
        {
        }

        public void Clear()
        {
        }

        private void CreateTable()
        {
            this.dt = new DataTable("tbDeviceInfo");
            DataColumn column;

            // Create new DataColumn, set DataType, ColumnName and add to DataTable.
            column = new DataColumn("Key");
            column.DataType = System.Type.GetType("System.String");
            column.ColumnName = "Key";
            this.dt.Columns.Add(column);

            // These columns are typed object, so values are stored as given without conversion.
            string[] columnNames = { "StockName", "DeviceName", "Version", "DeviceType", "DeviceMeid", "OtherFlag", "Width", "Height", "Images", "CpuName", "RomSize", "RamSize", "RearCamera", "FrontCamera", "WIFIMac", "BluetoothMac", "CapacityInforStr", "ReleaseTime", "uploadTime", "uid", "Status", "Type", "Resolution", "AndroidSystem" };
            foreach (string name in columnNames)
                this.dt.Columns.Add(name, typeof(object));

            // Make the Key column the primary key column.
            DataColumn[] PrimaryKeyColumns = new DataColumn[1];
            PrimaryKeyColumns[0] = dt.Columns["Key"];
            // The primary key lets Rows.Find look up rows by Key and rejects a second row with the
            // same Key.
            dt.PrimaryKey = PrimaryKeyColumns;
        }

        private List<tbDeviceInfo> ConvertToList(DataTable a)
        {
            List<tbDeviceInfo> list = new List<tbDeviceInfo>();
            for (int i = 0; i < a.Rows.Count; i++)
            {
                tbDeviceInfo tb = new tbDeviceInfo();
                DataRow row = a.Rows[i];
                tb.Key = (string)row["Key"];
                // Only a stored DateTime is copied; any other value, such as DBNull, leaves
                // uploadTime at its default.
                if (row["uploadTime"] is DateTime)
                    tb.uploadTime = (DateTime)row["uploadTime"];
                list.Add(tb);
            }
            return list;
        }

        #region

        public string UPLOADTIMEKEY;
        #endregion

    }
}
