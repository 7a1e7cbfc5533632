/*
 * Stores version and usage records in an in-memory table with one row per string key, reached
 * through a single shared instance from GetInstanse. Two key fields name special records:
 * UPLOADTIMEKEY holds an upload time in startTime, and SOFTUSESTATEKEY holds a run count plus a
 * function mapping. Every write goes through AddCacheData, which deletes the existing row for the
 * key before adding the new one. Every read goes through Datas, which converts all rows to fresh
 * tbVersionInfo objects.
 */
using System;
using System.Data;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace quameVik.CoreFoundation
{
    public class tbVersionInfoCache
    {
        private DataTable dt;
        private string filePath;
        private static tbVersionInfoCache instanse = null;
        private static readonly object locker = new object();

        public string UPLOADTIMEKEY;
        public string SOFTUSESTATEKEY;

        public List<tbVersionInfo> Datas
        {
            get { return this.ConvertToList(this.dt); }
        }

        public static tbVersionInfoCache GetInstanse()
        {
            if (instanse == null)
                instanse = new tbVersionInfoCache("NULL");
            return instanse;
        }

        private tbVersionInfoCache(string fileLog)
        {
            this.CreateTable();
        }

        private void CreateTable()
        {
            this.dt = new DataTable("tbVersionInfo");
            DataColumn column;

            // Create new DataColumn, set DataType, ColumnName and add to DataTable.
            column = new DataColumn("Key");
            column.DataType = System.Type.GetType("System.String");
            column.ColumnName = "Key";
            this.dt.Columns.Add(column);

            // These are typed columns without a primary key, so duplicate keys are prevented only
            // by AddCacheData removing first, and RemoveCacheData must scan the rows.
            this.dt.Columns.Add("startTime", typeof(DateTime));
            this.dt.Columns.Add("runTimes", typeof(int));
            this.dt.Columns.Add("FunctionMapping", typeof(string));
        }

        private void DeleteCacheFile()
        {
            if (File.Exists(filePath))
            {
                File.Delete(filePath);
            }
        }

        public void AddUploadTime(DateTime time)
        {
            tbVersionInfo info = new tbVersionInfo();
            info.Key = UPLOADTIMEKEY;
            info.startTime = time;
            this.AddCacheData(info);
        }

        public DateTime GetUploadTime()
        {
            return this.Datas.FirstOrDefault(a => a.Key == UPLOADTIMEKEY)?.startTime ?? DateTime.MinValue;
        }

        /// <summary>
        /// Only runTimes is set, so the stored row has startTime at DateTime.MinValue and
        /// FunctionMapping as DBNull; a later GetLastSoftUseState then returns a null mapping.
        /// </summary>
        public void AddLastSoftUseState(int runTime)
        {
            tbVersionInfo info = new tbVersionInfo();
            info.Key = SOFTUSESTATEKEY;
            info.runTimes = runTime;
            this.AddCacheData(info);

        }

        /// <summary>
        /// Both ref arguments are always overwritten: with the stored values when a row for
        /// SOFTUSESTATEKEY exists, otherwise with 0 and null.
        /// </summary>
        public void GetLastSoftUseState(ref int runTime, ref string functionMapping)
        {
            tbVersionInfo info = this.Datas.Find((tbVersionInfo a) => a.Key == SOFTUSESTATEKEY);
            if (info != null)
            {
                runTime = info.runTimes;
                functionMapping = info.FunctionMapping;
            }
            else
            {
                runTime = 0;
                functionMapping = null;
            }
        }

        public void AddCacheData(tbVersionInfo info)
        {
            this.RemoveCacheData(info.Key);
            var row = this.dt.NewRow();
            row["Key"] = info.Key;
            row["startTime"] = info.startTime;
            row["runTimes"] = info.runTimes;
            // A null mapping is written as DBNull, and the as-cast in ConvertToList turns it back
            // into null, so null round-trips.
            row["FunctionMapping"] = (object)info.FunctionMapping ?? DBNull.Value;
            this.dt.Rows.Add(row);
        }

        public bool RemoveCacheData(string key)
        {
            // Scans from the end and stops at the first match, removing at most one row; since
            // AddCacheData keeps one row per key, that is the only one.
            for (int i = this.dt.Rows.Count - 1; i >= 0; i--)
            {
                if (this.dt.Rows[i]["Key"] as string == key)
                {
                    this.dt.Rows.RemoveAt(i);
                    return true;
                }
            }
            return false;
        }

        public void Save()
        {
        }

        public void Clear()
        {
        }

        private List<tbVersionInfo> ConvertToList(DataTable a)
        {
            List<tbVersionInfo> list = new List<tbVersionInfo>();
            for (int i = 0; i < a.Rows.Count; i++)
            {
                tbVersionInfo tb = new tbVersionInfo();
                DataRow row = a.Rows[i];
                tb.Key = row["Key"] as string;
                // These direct casts need non-null values; AddCacheData always writes both because
                // they are value-type fields.
                tb.startTime = (DateTime)row["startTime"];
                tb.runTimes = (int)row["runTimes"];
                tb.FunctionMapping = row["FunctionMapping"] as string;
                list.Add(tb);
            }
            return list;
        }
    }

    public class tbVersionInfo
    {
        public string Key { get; set; }

        public int softId { get; set; }

        public string mac { get; set; }

        public string Version { get; set; }

        public string osType { get; set; }

        public int uid { get; set; }

        public DateTime startTime { get; set; }

        public int runTimes { get; set; }

        public int Soft91Status { get; set; }

        public string FunctionMapping { get; set; }

        /// <summary>
        /// Returns true without doing anything else.
        /// </summary>
        public bool SendZhushouData()
        {
            return true;
        }
    }
}
