/*
 * Keeps messages and key/value settings in one local SQLite file, shared through a single lazily
 * created instance. GetInstance builds the instance under a lock, and the constructor calls
 * Reload. Reload archives any backup copy, uses the file's version to decide how to prepare the
 * local file, then opens a connection and makes sure both tables and a version row exist. Every
 * query method afterwards runs on the shared _conn. Each method logs its own exceptions and
 * returns false, an empty string, null or an empty list instead of throwing.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SQLite;
using System.IO;
using Microsoft.VisualBasic;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
	public class AirMsgDB : IDisposable
	{
		private readonly string _strDBTableNameMsg = "Android_Message_2018";

		private SQLiteConnection _conn;

		/// <summary>
		/// Schema version of this code, compared in Reload with the version read from the file and
		/// written into the settings table as the Version row.
		/// </summary>
		private System.Version _curDbVersion = new System.Version(1, 2, 0, 0);

		private readonly string _strDBTableNameSETTINGS = "Android_Settings";

		/// <summary>
		/// Shared instance handed out by GetInstance; it is replaced whenever its connection has
		/// been dropped.
		/// </summary>
		private static AirMsgDB _msgdb;

		private static readonly object _lockobj = new object();

		/// <summary>
		/// Returns the existing instance unless there is none or its _conn is null after Dispose,
		/// in which case a new one is built; construction can throw, and that exception reaches the
		/// caller.
		/// </summary>
		public static AirMsgDB GetInstance()
		{
			AirMsgDB result;
			lock (AirMsgDB._lockobj)
			{
				if (AirMsgDB._msgdb == null || AirMsgDB._msgdb._conn == null)
				{
					lock (AirMsgDB._lockobj)
					{
						AirMsgDB._msgdb = new AirMsgDB();
					}
				}
				result = AirMsgDB._msgdb;
			}
			return result;
		}

		/// <summary>
		/// Throws when Reload reports failure, so no half-loaded instance is ever stored by
		/// GetInstance.
		/// </summary>
		private AirMsgDB()
		{
			if (this.Reload())
			{
				return;
			}
			throw new Exception("unable to load db");
		}

		/// <summary>
		/// _conn is cleared in finally so that, even if Close throws, the instance counts as
		/// unloaded and GetInstance will rebuild it.
		/// </summary>
		public void Dispose()
		{
			try
			{
				if (this._conn != null)
				{
					this._conn.Close();
				}
			}
			finally
			{
				this._conn = null;
			}
		}

		/// <summary>
		/// Closes the connection first so the file is not held open, then moves the backup copy
		/// aside under a name prefixed with the current time string; copy or delete failures are
		/// only logged.
		/// </summary>
		private void ClearDB()
		{
			this.Dispose();
			string backuplocalFileName = this.GetBackuplocalFileName(AppSetting.AndroidMsgBackupFilePath, "Assets/Android", "AndroidMsg.db");
			if (File.Exists(backuplocalFileName))
			{
				try
				{
					string destFileName = AppSetting.AndroidMsgBackupFilePath + "\\" + AppDataStorage.GetTimeString(AppDataStorage.GetCurrentTime()) + "_AndroidMsg.db";
					if (!Directory.Exists(AppDataStorage.GetTempPath()))
					{
						Directory.CreateDirectory(AppDataStorage.GetTempPath());
					}
					// Copy-then-delete with overwrite; the source is removed only if the copy
					// succeeded.
					File.Copy(backuplocalFileName, destFileName, true);
					File.Delete(backuplocalFileName);
				}
				catch (Exception ex)
				{
					AppDataStorage.GetCommonLogger().Error<Exception>("Fatal error", ex);
				}
			}
		}

		/// <summary>
		/// Runs under the same lock as GetInstance, so only one Reload or instance creation
		/// prepares the file at a time.
		/// </summary>
		public bool Reload()
		{
			bool result;
			lock (AirMsgDB._lockobj)
			{
				this.ClearDB();
				string localFileName = this.GetLocalFileName(null, "Assets/Android", "AndroidMsg.db");
				System.Version versionFromFiler = this.GetVersionFromFiler(localFileName);
				// A missing version, or IsNewerVersion(current, fileVersion) being true, marks the
				// local file for replacement.
				bool flag2 = versionFromFiler == null || CommonSoftDataForPhone.IsNewerVersion(this._curDbVersion, versionFromFiler);
				if (flag2)
				{
					// If the file exists it is deleted here; otherwise the bundled template
					// database from the resources folder is copied into place.
					if (File.Exists(localFileName))
					{
						try
						{
							File.Delete(localFileName);
						}
						catch (Exception ex)
						{
							AppDataStorage.GetCommonLogger().Error<Exception>("Fatal error", ex);
						}
					}
					else
					{
						File.Copy(AppWinUI.GetDataPath("Resources/", "Assets/Android") + "AndroidMsg.db", localFileName, true);
					}
				}
				// Pooling keeps the underlying SQLite handle reusable across connections with this
				// same connection string.
				SQLiteConnection sQLiteConnection = new SQLiteConnection("Data Source=" + localFileName + ";Cache Size=500;Pooling = True");
				bool flag = false;
				try
				{
					sQLiteConnection.Open();
					// Because of ||, each later step runs only while flag is still false; the two
					// table helpers return false, so the chain continues, but a true result would
					// skip the remaining steps.
					flag = flag || this.CreateMsgTable(sQLiteConnection);
					flag = (flag || this.CreateSettingsTable(sQLiteConnection));
					flag = (flag || this.CreateOrUpdateDBInfoVersion(sQLiteConnection));
					// Releases any connection still held before the new one becomes the shared
					// _conn.
					this.Dispose();
					this._conn = sQLiteConnection;
				}
				catch (Exception ex2)
				{
					LogHelper.ErrorLog("", ex2);
					this.Dispose();
					try
					{
						if (File.Exists(localFileName))
						{
							File.Delete(localFileName);
						}
						Directory.CreateDirectory(Path.GetDirectoryName(localFileName));
						File.Copy(AppWinUI.GetDataPath("Resources/", "Assets/Android") + "AndroidMsg.db", localFileName, true);
						sQLiteConnection = new SQLiteConnection("Data Source=" + localFileName + ";Cache Size=500;Pooling = True");
						sQLiteConnection.Open();
						flag = flag || this.CreateMsgTable(sQLiteConnection);
						flag = (flag || this.CreateSettingsTable(sQLiteConnection));
						flag = (flag || this.CreateOrUpdateDBInfoVersion(sQLiteConnection));
						this.Dispose();
						this._conn = sQLiteConnection;
						// The retry succeeded, so Reload reports success with the fresh connection
						// in place.
						result = true;
						return result;
					}
					catch (Exception ex3)
					{
						// Second failure: the connection is dropped and the failure is logged.
						this.Dispose();
						LogHelper.ErrorLog("", ex3);
					}
				}
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Looks the table up in sqlite_master and creates it only when missing, so existing
		/// messages survive a reload. MsgId is the primary key, so a second message with the same
		/// id is rejected by SQLite.
		/// </summary>
		private bool CreateMsgTable(SQLiteConnection conn)
		{
			bool result;
			try
			{
				SQLiteCommand sQLiteCommand = new SQLiteCommand("select * from sqlite_master where type ='table' and name = @name", conn);
				sQLiteCommand.Parameters.Add(new SQLiteParameter("@name", this._strDBTableNameMsg));
				SQLiteDataReader sQLiteDataReader = sQLiteCommand.ExecuteReader();
				bool hasTable = sQLiteDataReader.HasRows;
				sQLiteDataReader.Close();
				if (!hasTable)
				{
					string cmdText = string.Concat(new string[]
					{
						"CREATE TABLE ",
						this._strDBTableNameMsg,
						"(                                [MsgId][varchar](64) PRIMARY KEY NOT NULL UNIQUE,                                [MsgTime] [UnsignedBigInt] NULL,                                [MsgInterActionType] [int] NULL,                                [AccountId] [varchar](64) NULL,                                [Text] [varchar](1024) NULL)"
					});
					new SQLiteCommand(cmdText, conn).ExecuteNonQuery();
				}
				// Returns false whether or not the table was created, which keeps the || chain in
				// Reload going.
				result = false;
			}
			catch (Exception ex)
			{
				AppDataStorage.GetCommonLogger().Error<Exception>("Fatal error", ex);
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Same check-then-create pattern as CreateMsgTable; ItemKey is the primary key, so each
		/// settings key holds at most one row.
		/// </summary>
		private bool CreateSettingsTable(SQLiteConnection conn)
		{
			bool result;
			try
			{
				SQLiteCommand sQLiteCommand = new SQLiteCommand("select * from sqlite_master where type ='table' and name = @name", conn);
				sQLiteCommand.Parameters.Add(new SQLiteParameter("@name", this._strDBTableNameSETTINGS));
				SQLiteDataReader sQLiteDataReader = sQLiteCommand.ExecuteReader();
				bool hasTable = sQLiteDataReader.HasRows;
				sQLiteDataReader.Close();
				if (!hasTable)
				{
					string cmdText = string.Concat(new string[]
					{
						"CREATE TABLE ",
						this._strDBTableNameSETTINGS,
						"([ItemKey] [varchar](64) NOT NULL PRIMARY KEY,                                [ItemValue] [varchar](1024) NULL)"
					});
					new SQLiteCommand(cmdText, conn).ExecuteNonQuery();
				}
				result = false;
			}
			catch (Exception ex)
			{
				AppDataStorage.GetCommonLogger().Error<Exception>("Fatal error", ex);
				result = false;
			}
			return result;
		}

		/// <summary>
		/// No stored version leads to an insert of _curDbVersion on conn. A stored version for
		/// which IsNewerVersion(stored, current) is true leads to an update. The stored version is
		/// read through GetDBInfoVersion, which queries _conn rather than conn. Returns false only
		/// when an exception escapes; the helpers catch their own.
		/// </summary>
		private bool CreateOrUpdateDBInfoVersion(SQLiteConnection conn)
		{
			try
			{
				System.Version dBInfoVersion = this.GetDBInfoVersion();
				bool flag = dBInfoVersion == null;
				if (flag)
				{
					this.InsertDBInfoVersion(this._curDbVersion, conn);
				}
				else
				{
					bool flag2 = CommonSoftDataForPhone.IsNewerVersion(dBInfoVersion, this._curDbVersion);
					if (flag2)
					{
						this.UpdateDBInfoVersion(this._curDbVersion);
					}
				}
			}
			catch (Exception ex)
			{
				AppDataStorage.GetCommonLogger().Error<Exception>("Fatal error", ex);
				return false;
			}
			return true;
		}

		/// <summary>
		/// Returns false both when no connection is held and when the lookup throws, so callers
		/// cannot tell a missing table from an error.
		/// </summary>
		private bool IsTableExist(string tablename)
		{
			bool result;
			try
			{
				bool flag = this._conn == null;
				if (flag)
				{
					result = false;
				}
				else
				{
					string cmdText = "select * from sqlite_master where type ='table' and name = @name";
					SQLiteCommand sQLiteCommand = new SQLiteCommand(cmdText, this._conn);
					sQLiteCommand.Parameters.Add(new SQLiteParameter("@name", tablename));
					SQLiteDataReader r = sQLiteCommand.ExecuteReader();
					result = r.HasRows;
					r.Close();
				}
			}
			catch (Exception ex)
			{
				AppDataStorage.GetCommonLogger().Error<Exception>("Fatal error", ex);
				result = false;
			}
			return result;
		}

		private bool SettingsTableExist()
		{
			return this.IsTableExist(this._strDBTableNameSETTINGS);
		}

		private System.Version GetDBInfoVersion()
		{
			System.Version result;
			try
			{
				if (!this.SettingsTableExist())
				{
					result = null;
				}
				else
				{
					string text = this.Get_DBInfo(DBInfoKey.Version);
					if (string.IsNullOrEmpty(text))
					{
						result = null;
					}
					else
					{
						// The Version constructor throws on malformed text, and the catch below
						// turns that into null.
						result = new System.Version(text);
					}
				}
			}
			catch (Exception ex)
			{
				AppDataStorage.GetCommonLogger().Error<Exception>("Fatal error", ex);
				result = null;
			}
			return result;
		}

		/// <summary>
		/// Keys are stored by enum name, so DBInfoKey.Version is looked up as "Version". Returns
		/// the first row's ItemValue, or "" when there is no row, the value is not a string, or the
		/// query fails.
		/// </summary>
		public string Get_DBInfo(DBInfoKey key)
		{
			string result;
			try
			{
				SQLiteCommand sQLiteCommand = new SQLiteCommand("select  * from " + this._strDBTableNameSETTINGS + " where ItemKey = @ItemKey");
				sQLiteCommand.Parameters.AddWithValue("@ItemKey", key.ToString());
				sQLiteCommand.Connection = this._conn;
				DataSet dataSet = new DataSet();
				SQLiteDataAdapter sQLiteDataAdapter = new SQLiteDataAdapter(sQLiteCommand);
				sQLiteDataAdapter.Fill(dataSet);
				bool flag = dataSet.Tables[0].Rows.Count == 0;
				if (flag)
				{
					result = "";
				}
				else
				{
					string text = dataSet.Tables[0].Rows[0]["ItemValue"] as string;
					bool flag2 = text == null;
					if (flag2)
					{
						result = "";
					}
					else
					{
						result = text;
					}
				}
			}
			catch (Exception ex)
			{
				AppDataStorage.GetCommonLogger().Error<Exception>("Fatal error", ex);
				result = "";
			}
			return result;
		}

		/// <summary>
		/// ItemKey is the primary key, so if a Version row already exists, the insert throws a
		/// constraint error and this returns false.
		/// </summary>
		private bool InsertDBInfoVersion(System.Version version, SQLiteConnection conn)
		{
			bool result;
			try
			{
				string cmdText = "INSERT INTO " + this._strDBTableNameSETTINGS + "(ItemKey,ItemValue) VALUES (@ItemKey,@ItemValue)";
				SQLiteCommand sQLiteCommand = new SQLiteCommand(cmdText, conn);
				sQLiteCommand.Parameters.Clear();
				sQLiteCommand.Parameters.Add(new SQLiteParameter("@ItemKey", DBInfoKey.Version.ToString()));
				sQLiteCommand.Parameters.Add(new SQLiteParameter("@ItemValue", version.ToString()));
				sQLiteCommand.Parameters[1].Value = version.ToString();
				// A successful insert affects one row; zero rows counts as failure.
				bool flag = sQLiteCommand.ExecuteNonQuery() <= 0;
				if (flag)
				{
					result = false;
				}
				else
				{
					result = true;
				}
			}
			catch (Exception ex)
			{
				AppDataStorage.GetCommonLogger().Error<Exception>("Fatal error", ex);
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Public entry point that writes on the shared connection; like the private overload, it
		/// fails rather than overwriting an existing key.
		/// </summary>
		public bool Insert_DBInfo(DBInfoKey key, string value)
		{
			return this.Insert_DBInfo(key, value, this._conn);
		}

		private bool Insert_DBInfo(DBInfoKey key, string value, SQLiteConnection conn)
		{
			bool result;
			try
			{
				string cmdText = "INSERT INTO " + this._strDBTableNameSETTINGS + "(ItemKey,ItemValue) VALUES (@ItemKey,@ItemValue)";
				SQLiteCommand sQLiteCommand = new SQLiteCommand(cmdText, conn);
				sQLiteCommand.Parameters.Clear();
				sQLiteCommand.Parameters.Add(new SQLiteParameter("@ItemKey", key.ToString()));
				sQLiteCommand.Parameters.Add(new SQLiteParameter("@ItemValue", value));
				bool flag = sQLiteCommand.ExecuteNonQuery() <= 0;
				if (flag)
				{
					result = false;
				}
				else
				{
					result = true;
				}
			}
			catch (Exception ex)
			{
				AppDataStorage.GetCommonLogger().Error<Exception>("Fatal error", ex);
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Returns true only when a Version row already existed; with no matching row, zero rows
		/// change and the result is false.
		/// </summary>
		private bool UpdateDBInfoVersion(System.Version version)
		{
			bool result;
			try
			{
				string cmdText = "UPDATE " + this._strDBTableNameSETTINGS + " set ItemValue=@ItemValue where ItemKey=@ItemKey";
				SQLiteCommand sQLiteCommand = new SQLiteCommand(cmdText);
				sQLiteCommand.Parameters.Clear();
				sQLiteCommand.Parameters.Add(new SQLiteParameter("@ItemKey", DBInfoKey.Version.ToString()));
				sQLiteCommand.Parameters.Add(new SQLiteParameter("@ItemValue", version.ToString()));
				sQLiteCommand.Connection = this._conn;
				bool flag = sQLiteCommand.ExecuteNonQuery() <= 0;
				if (flag)
				{
					result = false;
				}
				else
				{
					result = true;
				}
			}
			catch (Exception ex)
			{
				AppDataStorage.GetCommonLogger().Error<Exception>("Fatal error", ex);
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Same as UpdateDBInfoVersion but for any key; a key that was never inserted yields false.
		/// </summary>
		private bool Update_DBInfo(DBInfoKey key, string value)
		{
			bool result;
			try
			{
				string cmdText = "UPDATE " + this._strDBTableNameSETTINGS + " set ItemValue=@ItemValue where ItemKey=@ItemKey";
				SQLiteCommand sQLiteCommand = new SQLiteCommand(cmdText);
				sQLiteCommand.Parameters.Clear();
				sQLiteCommand.Parameters.Add(new SQLiteParameter("@ItemKey", key.ToString()));
				sQLiteCommand.Parameters.Add(new SQLiteParameter("@ItemValue", value));
				sQLiteCommand.Connection = this._conn;
				bool flag = sQLiteCommand.ExecuteNonQuery() <= 0;
				if (flag)
				{
					result = false;
				}
				else
				{
					result = true;
				}
			}
			catch (Exception ex)
			{
				AppDataStorage.GetCommonLogger().Error<Exception>("Fatal error", ex);
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Returns true when one row was added; a duplicate MsgId breaks the primary key, and the
		/// exception is logged and reported as false.
		/// </summary>
		public bool InsertMsg(AirMsgBase info)
		{
			bool result;
			try
			{
				// SQLite column names are case-insensitive, so msgTime here addresses the MsgTime
				// column.
				string cmdText = "INSERT INTO " + this._strDBTableNameMsg + "(MsgId, msgTime, MsgInterActionType, AccountId,Text) VALUES (@MsgId, @msgTime, @MsgInterActionType, @AccountId, @Text)";
				SQLiteCommand sQLiteCommand = new SQLiteCommand(cmdText, this._conn);
				sQLiteCommand.Parameters.Clear();
				sQLiteCommand.Parameters.Add(new SQLiteParameter("@MsgId", info.MsgId));
				sQLiteCommand.Parameters.Add(new SQLiteParameter("@msgTime", info.msgTime));
				sQLiteCommand.Parameters.Add(new SQLiteParameter("@MsgInterActionType", info.MsgInterActionType));
				sQLiteCommand.Parameters.Add(new SQLiteParameter("@AccountId", info.AccountId));
				sQLiteCommand.Parameters.Add(new SQLiteParameter("@Text", info.txt));
				int num = sQLiteCommand.ExecuteNonQuery();
				bool flag = num <= 0;
				if (flag)
				{
					result = false;
				}
				else
				{
					result = true;
				}
			}
			catch (Exception ex)
			{
				AppDataStorage.GetCommonLogger().Error<Exception>("Fatal error", ex);
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Returns false when no message has that id as well as on error.
		/// </summary>
		public bool DeleteMsg(string strId)
		{
			bool result;
			try
			{
				string cmdText = "DELETE FROM " + this._strDBTableNameMsg + " WHERE MsgId=@strId";
				SQLiteCommand sQLiteCommand = new SQLiteCommand(cmdText, this._conn);
				sQLiteCommand.Parameters.Clear();
				sQLiteCommand.Parameters.Add(new SQLiteParameter("@strId", strId));
				int num = sQLiteCommand.ExecuteNonQuery();
				bool flag = num <= 0;
				if (flag)
				{
					result = false;
				}
				else
				{
					result = true;
				}
			}
			catch (Exception ex)
			{
				AppDataStorage.GetCommonLogger().Error<Exception>("Fatal error", ex);
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Returns the account's messages newest first by msgTime. An empty list covers both "no
		/// messages" and any failure, including a row that ConvertToMsg cannot convert.
		/// </summary>
		public List<AirMsgBase> GetAllMsg(string accountId)
		{
			List<AirMsgBase> list = new List<AirMsgBase>();
			List<AirMsgBase> result;
			try
			{
				string cmdText = "select * from " + this._strDBTableNameMsg + " WHERE AccountId = @AccountId order by msgTime DESC";
				SQLiteCommand sQLiteCommand = new SQLiteCommand(cmdText);
				sQLiteCommand.Parameters.AddWithValue("@AccountId", accountId);
				sQLiteCommand.Connection = this._conn;
				DataSet dataSet = new DataSet();
				SQLiteDataAdapter sQLiteDataAdapter = new SQLiteDataAdapter(sQLiteCommand);
				sQLiteDataAdapter.Fill(dataSet);
				bool flag = dataSet.Tables[0].Rows.Count == 0;
				if (flag)
				{
					result = list;
				}
				else
				{
					checked
					{
						// Upper bound is Count - 1 with <=, so every row is visited; for 3 rows, i
						// runs 0, 1 and 2.
						int num = dataSet.Tables[0].Rows.Count - 1;
						for (int i = 0; i <= num; i++)
						{
							DataRow dr = dataSet.Tables[0].Rows[i];
							AirMsgBase item = this.ConvertToMsg(dr);
							list.Add(item);
						}
						result = list;
					}
				}
			}
			catch (Exception ex)
			{
				AppDataStorage.GetCommonLogger().Error<Exception>("get all msg failed.", ex);
				result = list;
			}
			return result;
		}

		/// <summary>
		/// Deletes every message of one account; false means nothing was deleted or the command
		/// failed.
		/// </summary>
		public bool RemoveAll(string accountId)
		{
			bool result;
			try
			{
				string cmdText = "DELETE FROM " + this._strDBTableNameMsg + " WHERE AccountId=@accountId";
				SQLiteCommand sQLiteCommand = new SQLiteCommand(cmdText, this._conn);
				sQLiteCommand.Parameters.Clear();
				sQLiteCommand.Parameters.Add(new SQLiteParameter("@accountId", accountId));
				int num = sQLiteCommand.ExecuteNonQuery();
				bool flag = num <= 0;
				if (flag)
				{
					result = false;
				}
				else
				{
					result = true;
				}
			}
			catch (Exception ex)
			{
				AppDataStorage.GetCommonLogger().Error<Exception>("Fatal error", ex);
				result = false;
			}
			return result;
		}

		/// <summary>
		/// accountOrChatId gets the display form of the account from GetMsgWithPhone, while
		/// AccountId keeps the raw stored value.
		/// </summary>
		private AirMsgBase ConvertToMsg(DataRow dr)
		{
			AirMsgBase airMsgBase = new AirMsgBase();
			airMsgBase.accountOrChatId = AppDataStorage.GetMsgWithPhone().GetDisplayAccountFromPhone(dr["AccountId"] as string);
			airMsgBase.AccountId = dr["AccountId"] as string;
			airMsgBase.txt = (dr["Text"] as string);
			// The stored time is read back as text and parsed, so a non-text value makes the cast
			// yield null and Parse throw, which GetAllMsg catches.
			airMsgBase.msgTime = DateTime.Parse(dr["msgTime"] as string);
			airMsgBase.MsgId = (dr["MsgId"] as string);
			// Val reads the leading number from the value, Round takes it to a whole number, and
			// the checked cast throws OverflowException outside the int range; for example, "2"
			// gives 2.0 and then 2.
			airMsgBase.MsgInterActionType = checked((int)Math.Round(Conversion.Val(dr["MsgInterActionType"])));
			return airMsgBase;
		}

		/// <summary>
		/// Whole seconds since 1970-01-01, since one second is 10,000,000 ticks; 1970-01-02 gives
		/// 864,000,000,000 ticks and so 86,400. Integer division truncates toward zero.
		/// </summary>
		private long ConvertToTimeStamp(DateTime time)
		{
			return (time - new DateTime(1970, 1, 1)).Ticks / 10000000L;
		}

		/// <summary>
		/// Reverse of ConvertToTimeStamp: 86,400 gives 1970-01-02. The checked multiplication
		/// throws OverflowException once seconds exceeds about 922 billion.
		/// </summary>
		private DateTime ConvertFromTimeStamp(long seconds)
		{
			DateTime t = new DateTime(1970, 1, 1);
			return t + new TimeSpan(checked(10000000L * seconds));
		}
	}
}
