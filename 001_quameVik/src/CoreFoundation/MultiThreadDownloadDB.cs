using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SQLite;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// The SQLite table of download tasks (one row per ItemID and FileGuid), written through
    /// SQLiteClass with parameters. Queries read the table and filter the records in memory.
    /// </summary>
    public class MultiThreadDownloadDB
    {
        private const string Table = "DownloadTask";
        private readonly object _lock = new object();
        private readonly string _dbFile;
        private SQLiteConnection _conn;

        public MultiThreadDownloadDB(string dbFile)
        {
            _dbFile = dbFile;
        }

        private SQLiteConnection Connection
        {
            get
            {
                if (_conn == null)
                {
                    _conn = SQLiteClass.CreateConnectionFromFile(_dbFile);
                    if (!SQLiteClass.CheckTableExist(_conn, Table))
                    {
                        SQLiteClass.ExecuteNoneQuery("CREATE TABLE " + Table + " (ItemID TEXT NOT NULL, FileGuid TEXT NOT NULL, ItemName TEXT, ImageUri TEXT, Categoryname TEXT, Sort INTEGER, State INTEGER, Url TEXT, DirectoryName TEXT, FileName TEXT, ExtentGuess TEXT, ResourceSize INTEGER, ReceiveSize INTEGER, Sender TEXT, ExceptionMessage TEXT, CreateTime TEXT, ResourceClass INTEGER, ResourceType INTEGER, TaskSource INTEGER, JsonInfo TEXT, CheckUri TEXT, CheckVersion INTEGER, PRIMARY KEY (ItemID, FileGuid))", _conn);
                    }
                }
                return _conn;
            }
        }

        private static SQLiteParameter P(string name, object value)
        {
            return new SQLiteParameter(name, value ?? DBNull.Value);
        }

        private static SQLiteParameter[] KeyParameters(MultiThreadDownloadItemInfo info)
        {
            return new[] { P("@ItemID", info.ItemID ?? ""), P("@FileGuid", info.FileGuid ?? "") };
        }

        /// <summary>Adds or replaces the task's row.</summary>
        public void insertOrUpdateItem(MultiThreadDownloadItem item)
        {
            MultiThreadDownloadItemInfo info = item.ItemInfo;
            SelfDefineInfomation self = info.SelfDefineInfomation ?? new SelfDefineInfomation();
            MultiThreadDownloadInfo other = self.OtherInformation as MultiThreadDownloadInfo;
            if (other != null)
                self.JsonInfo = other.ToJson();
            else if (string.IsNullOrEmpty(self.JsonInfo) == false)
                other = MultiThreadDownloadInfo.Parse(self.JsonInfo);
            if (info.CreateTime == DateTime.MinValue)
                info.CreateTime = DateTime.Now;
            string err = string.Empty;
            lock (_lock)
            {
                SQLiteClass.ExecuteNoneQuery("INSERT OR REPLACE INTO " + Table + " (ItemID, FileGuid, ItemName, ImageUri, Categoryname, Sort, State, Url, DirectoryName, FileName, ExtentGuess, ResourceSize, ReceiveSize, Sender, ExceptionMessage, CreateTime, ResourceClass, ResourceType, TaskSource, JsonInfo, CheckUri, CheckVersion) VALUES (@ItemID, @FileGuid, @ItemName, @ImageUri, @Categoryname, @Sort, @State, @Url, @DirectoryName, @FileName, @ExtentGuess, @ResourceSize, @ReceiveSize, @Sender, @ExceptionMessage, @CreateTime, @ResourceClass, @ResourceType, @TaskSource, @JsonInfo, @CheckUri, @CheckVersion)",
                    Connection, new[] {
                        P("@ItemID", info.ItemID ?? ""), P("@FileGuid", info.FileGuid ?? ""), P("@ItemName", info.ItemName), P("@ImageUri", info.ImageUri),
                        P("@Categoryname", info.Categoryname), P("@Sort", info.Sort), P("@State", (int)info.State), P("@Url", info.Url), P("@DirectoryName", info.DirectoryName), P("@FileName", info.FileName), P("@ExtentGuess", info.ExtentGuess),
                        P("@ResourceSize", info.ResourceSize), P("@ReceiveSize", info.ReceiveSize), P("@Sender", info.Sender), P("@ExceptionMessage", info.ExceptionMessage),
                        P("@CreateTime", info.CreateTime.ToString("o")), P("@ResourceClass", (int)self.EnumResourceClass), P("@ResourceType", (int)self.EnumResourceType),
                        P("@TaskSource", (int)self.EnumTaskSource), P("@JsonInfo", self.JsonInfo), P("@CheckUri", other == null ? null : other.UriForCheckFileExist),
                        P("@CheckVersion", other == null ? 0 : other.UriForCheckFileVersionNum) }, null, ref err);
            }
            if (!string.IsNullOrEmpty(err))
                Common.LogException(err, "MultiThreadDownloadDB.insertOrUpdateItem");
        }

        public void deleteItem(MultiThreadDownloadItem item)
        {
            string err = string.Empty;
            lock (_lock)
            {
                SQLiteClass.ExecuteNoneQuery("DELETE FROM " + Table + " WHERE ItemID = @ItemID AND FileGuid = @FileGuid", Connection, KeyParameters(item.ItemInfo), null, ref err);
            }
        }

        /// <summary>Stores the progress and state of a running task.</summary>
        public void UpdateItemProgress(MultiThreadDownloadItemInfo info)
        {
            string err = string.Empty;
            lock (_lock)
            {
                SQLiteClass.ExecuteNoneQuery("UPDATE " + Table + " SET State = @State, ResourceSize = @ResourceSize, ReceiveSize = @ReceiveSize WHERE ItemID = @ItemID AND FileGuid = @FileGuid",
                    Connection, new[] { P("@State", (int)info.State), P("@ResourceSize", info.ResourceSize), P("@ReceiveSize", info.ReceiveSize), P("@ItemID", info.ItemID ?? ""), P("@FileGuid", info.FileGuid ?? "") }, null, ref err);
            }
        }

        /// <summary>Records that the whole file is there: the received size becomes the file's size.</summary>
        public void setDownloadSuccessfulProgress(MultiThreadDownloadItem item)
        {
            if (item.ResourceSize > 0)
                item.ReceiveSize = item.ResourceSize;
            UpdateItemProgress(item.ItemInfo);
        }

        private List<MultiThreadDownloadItemInfo> ReadAll()
        {
            List<MultiThreadDownloadItemInfo> list = new List<MultiThreadDownloadItemInfo>();
            DataTable dt;
            lock (_lock)
            {
                dt = SQLiteClass.ExecuteSQL("SELECT * FROM " + Table + " ORDER BY Sort, CreateTime", Connection);
            }
            if (dt == null)
                return list;
            foreach (DataRow row in dt.Rows)
            {
                MultiThreadDownloadItemInfo info = new MultiThreadDownloadItemInfo();
                info.ItemID = Text(row, "ItemID");
                info.FileGuid = Text(row, "FileGuid");
                info.ItemName = Text(row, "ItemName");
                info.ImageUri = Text(row, "ImageUri");
                info.Categoryname = Text(row, "Categoryname");
                info.Sort = (int)Number(row, "Sort");
                info.State = (TaskState)Number(row, "State");
                info.Url = Text(row, "Url");
                info.DirectoryName = Text(row, "DirectoryName");
                info.FileName = Text(row, "FileName");
                info.ExtentGuess = Text(row, "ExtentGuess");
                info.ResourceSize = Number(row, "ResourceSize");
                info.ReceiveSize = Number(row, "ReceiveSize");
                info.Sender = Text(row, "Sender");
                info.ExceptionMessage = Text(row, "ExceptionMessage");
                DateTime created;
                if (DateTime.TryParse(Text(row, "CreateTime"), null, System.Globalization.DateTimeStyles.RoundtripKind, out created))
                    info.CreateTime = created;
                info.SelfDefineInfomation.EnumResourceClass = (ResourceClass)Number(row, "ResourceClass");
                info.SelfDefineInfomation.EnumResourceType = (ResourceType)Number(row, "ResourceType");
                info.SelfDefineInfomation.EnumTaskSource = (TaskSource)Number(row, "TaskSource");
                info.SelfDefineInfomation.JsonInfo = Text(row, "JsonInfo");
                if (!string.IsNullOrEmpty(info.SelfDefineInfomation.JsonInfo))
                    info.SelfDefineInfomation.OtherInformation = MultiThreadDownloadInfo.Parse(info.SelfDefineInfomation.JsonInfo);
                list.Add(info);
            }
            return list;
        }

        private static string Text(DataRow row, string column)
        {
            return row[column] == DBNull.Value ? null : row[column].ToString();
        }

        private static long Number(DataRow row, string column)
        {
            return row[column] == DBNull.Value ? 0 : Convert.ToInt64(row[column]);
        }

        /// <summary>The stored tasks whose record matches, as new items.</summary>
        public List<MultiThreadDownloadItem> selectItems(Predicate<MultiThreadDownloadItemInfo> match)
        {
            List<MultiThreadDownloadItem> items = new List<MultiThreadDownloadItem>();
            foreach (MultiThreadDownloadItemInfo info in ReadAll())
            {
                if (match == null || match(info))
                    items.Add(new MultiThreadDownloadItem(info) { IsNew = false });
            }
            return items;
        }

        public List<MultiThreadDownloadItem> getTasks()
        {
            return selectItems(null);
        }

        public List<MultiThreadDownloadItem> getItems(ResourceClass resClass, ResourceType resType, TaskState state)
        {
            return selectItems(x => x.SelfDefineInfomation.EnumResourceClass == resClass && x.SelfDefineInfomation.EnumResourceType == resType && x.State == state);
        }

        public List<MultiThreadDownloadItem> getItems(ResourceClass resClass, ResourceType resType, TaskState state, string category)
        {
            return selectItems(x => x.SelfDefineInfomation.EnumResourceClass == resClass && x.SelfDefineInfomation.EnumResourceType == resType && x.State == state && x.Categoryname == category);
        }

        public List<MultiThreadDownloadItem> getItems(ResourceClass resClass, ResourceType resType, TaskState state, TaskSource source)
        {
            return selectItems(x => x.SelfDefineInfomation.EnumResourceClass == resClass && x.SelfDefineInfomation.EnumResourceType == resType && x.State == state && x.SelfDefineInfomation.EnumTaskSource == source);
        }

        private MultiThreadDownloadItemInfo FindFinished(string checkUri, ResourceClass resClass, ResourceType resType)
        {
            foreach (MultiThreadDownloadItemInfo info in ReadAll())
            {
                MultiThreadDownloadInfo other = info.SelfDefineInfomation.OtherInformation as MultiThreadDownloadInfo;
                if (info.State == TaskState.DownloadSucceed && other != null && other.UriForCheckFileExist == checkUri
                    && info.SelfDefineInfomation.EnumResourceClass == resClass && info.SelfDefineInfomation.EnumResourceType == resType)
                    return info;
            }
            return null;
        }

        /// <summary>The version of the finished download of that file; -1 when there is none.</summary>
        public int SearchSoftFileInfos(string checkUri, ResourceClass resClass, ResourceType resType)
        {
            MultiThreadDownloadItemInfo info = FindFinished(checkUri, resClass, resType);
            return info == null ? -1 : ((MultiThreadDownloadInfo)info.SelfDefineInfomation.OtherInformation).UriForCheckFileVersionNum;
        }

        /// <summary>The record of the finished download of that file; an empty record (ItemID "") when there is none.</summary>
        public MultiThreadDownloadItemInfo SearchSoftFileDownloadInfos(string checkUri, ResourceClass resClass, ResourceType resType)
        {
            return FindFinished(checkUri, resClass, resType) ?? new MultiThreadDownloadItemInfo();
        }
    }
}
