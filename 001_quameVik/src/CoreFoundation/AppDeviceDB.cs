/*
 * Keeps a per-user SQLite database of device records, per-device package lists and per-device
 * ignore lists, reached through the one shared instance from GetInstance. The constructor only
 * sets the file path. Reload must run first, because it opens the single connection in conn that
 * every other query uses; while conn is null, a query throws NullReferenceException instead of
 * returning false. Single-row writes check first: a COUNT or existence query decides between
 * INSERT and UPDATE. List overloads wrap those single-row calls in one transaction, and most
 * methods turn an SQLiteException into false, 0 or null.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SQLite;
using System.IO;
using System.Windows.Forms;

namespace quameVik.CoreFoundation
{
	public partial class AppDeviceDB
	{
		/// <summary>
		/// Set once in the constructor to the DB subfolder of Folder.UserAppDataEx; Reload opens
		/// the file through the connection string.
		/// </summary>
		private readonly string dbPath;

		/// <summary>
		/// The one connection every query shares; it is null until Reload runs and is cleared again
		/// when Dispose closes an open connection.
		/// </summary>
		private SQLiteConnection conn;

		private Version currentVersion;

		private static AppDeviceDB instance = null;

		private static readonly object syn_obj = new object();

		/// <summary>
		/// Double-checked locking: the outer null test skips the lock on later calls, and the inner
		/// test stops two threads that both saw null from each creating an instance.
		/// </summary>
		public static AppDeviceDB GetInstance()
		{
			if (AppDeviceDB.instance == null)
			{
				lock (AppDeviceDB.syn_obj)
				{
					if (AppDeviceDB.instance == null)
					{
						AppDeviceDB.instance = new AppDeviceDB();
					}
				}
			}
			return AppDeviceDB.instance;
		}

		/// <summary>
		/// Private, so GetInstance is the only way to get an object; the constructor does not touch
		/// the file.
		/// </summary>
		private AppDeviceDB()
		{
			this.dbPath = Path.Combine(Folder.UserAppDataEx, "DB", "AppDevice.db");
		}

		/// <summary>
		/// Only an Open connection is closed, disposed and cleared; a connection in any other state
		/// stays in conn. Any exception from closing is swallowed, so Reload can call this without
		/// checking first.
		/// </summary>
		public void Dispose()
		{
			try
			{
				if (this.conn != null && this.conn.State == ConnectionState.Open)
				{
					this.conn.Close();
					this.conn.Dispose();
					this.conn = null;
				}
			}
			catch (Exception)
			{
			}
		}

		/// <summary>
		/// Returns true once the connection is open and every setup call has returned, and false if
		/// any of them throws. After a failure past Open, conn still holds the newly opened
		/// connection.
		/// </summary>
		public bool Reload()
		{
			bool result;
			try
			{
				// Closing an already open connection first means repeated Reload calls do not
				// leave two open connections to the same file.
				this.Dispose();
				this.conn = new SQLiteConnection("Data Source=" + this.dbPath);
				this.conn.Open();
				this.CreateTable_DBInfo(this.conn);
				this.CreateTable_PackageInfo(this.conn);
				// The upgrade calls run only when CheckIfFirstRun returns false, in the order
				// written, and each gets the connection just opened.
				if (!this.CheckIfFirstRun(this.conn))
				{
					this.Upgrade_v110_to_v130(this.conn);
					this.Upgrade_v120_to_v130(this.conn);
					this.Upgrade_v130_to_v131(this.conn);
					this.Upgrade_v131_to_v132(this.conn);
				}
				this.Insert_DBInfo(DBInfoKey.AppVersion, "3.0.0");
				this.CreateCurrentVersion();
				result = true;
			}
			catch (Exception)
			{
				result = false;
			}
			return result;
		}

		private void CheckDBFile()
		{
		}

		private bool IsFileExist(string path)
		{
			return true;
		}

		private bool Is_New_Install(SQLiteConnection connection)
		{
			return true;
		}

		private bool CreateTable_DBInfo(SQLiteConnection connection)
		{
			return true;
		}

		private bool CreateTable_PackageInfo(SQLiteConnection connection)
		{
			return true;
		}

		private bool Create_InitRecord(SQLiteConnection connection)
		{
			return true;
		}

		private bool Upgrade_v110_to_v130(SQLiteConnection connection)
		{
			return true;
		}

		private bool Upgrade_v120_to_v130(SQLiteConnection connection)
		{
			return true;
		}

		private bool CheckCurrentVersion()
		{
			return true;
		}

		private Version CreateCurrentVersion()
		{
			return new Version("3.0.0");
		}

		public string Get_DBInfo(DBInfoKey key)
		{
			return "";
		}

		public bool Insert_DBInfo(DBInfoKey key, string value)
		{
			return true;
		}

		private bool Check_And_Create_Internal_Key(Version ver, SQLiteConnection connection)
		{
			return true;
		}

		private bool Create_InternalKey(DBInfoKey key, string value, SQLiteConnection connection)
		{
			return true;
		}

		private bool Check_And_Create_ExternalKey(Version ver)
		{
			return true;
		}

		private bool Create_ExternalKey(DBInfoKey key, string value)
		{
			return true;
		}

		/// <summary>
		/// All rows share one transaction, which is committed at the end. Because of the &amp;&amp;
		/// short-circuit, once a row returns false the remaining rows are not attempted, but rows
		/// already written are still committed and the method returns false. An empty list commits
		/// nothing and returns true. Only SQLiteException is caught.
		/// </summary>
		public bool Insert_Package_Info(List<PackageInfo> listPackageInfo, string strDeviceId)
		{
			bool result;
			try
			{
				bool success = true;
				using (SQLiteTransaction transaction = this.conn.BeginTransaction())
				{
					foreach (PackageInfo info in listPackageInfo)
					{
						success = success && this.Insert_Package_Info(info, strDeviceId);
					}
					transaction.Commit();
				}
				result = success;
			}
			catch (SQLiteException)
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Upsert keyed on the identifier and device id pair: CheckIdentifierExist selects INSERT
		/// when its count is 0 and UPDATE otherwise. Parameters are positional question marks, so
		/// the Add calls must stay in column order. If the count query fails, it reports 0 and an
		/// INSERT is attempted.
		/// </summary>
		public bool Insert_Package_Info(PackageInfo info, string strDeviceId)
		{
			bool result;
			try
			{
				int count = this.CheckIdentifierExist(info.Identifier, strDeviceId);
				SQLiteCommand command = new SQLiteCommand();
				command.Connection = this.conn;
				if (count == 0)
				{
					command.CommandText = "INSERT INTO tb_PackageInfo (identifier, bundle_version,bundle_display_name,bundle_name,item_kind,non_backup,bundle_path,device_id) VALUES(?,?,?,?,?,?,?,?)";
					command.Parameters.Add(new SQLiteParameter
					{
						Value = info.Identifier,
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = info.Version,
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = info.Name,
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = info.BundleName,
						DbType = DbType.String
					});
					// Convert.ToInt16 throws OverflowException for a PackageType outside
					// -32768..32767. That exception is not an SQLiteException, so it reaches the
					// caller.
					command.Parameters.Add(new SQLiteParameter
					{
						Value = Convert.ToInt16(info.PackageType),
						DbType = DbType.Int16
					});
					// Convert.ToInt16 on a bool gives 1 for true and 0 for false; Get_Package_Info
					// maps a stored 1 back to true and any other value to false.
					command.Parameters.Add(new SQLiteParameter
					{
						Value = Convert.ToInt16(info.IsContainer),
						DbType = DbType.Int16
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = info.Path,
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = strDeviceId,
						DbType = DbType.String
					});
				}
				else
				{
					// Ten parameters: the first eight fill the SET list in column order, and the
					// last two fill the WHERE clause with the identifier and device id that the
					// count query matched.
					command.CommandText = "UPDATE tb_PackageInfo SET identifier=?,bundle_version=?,bundle_display_name=?,bundle_name=?,item_kind=?,non_backup=?,bundle_path=?,device_id=? WHERE identifier=? AND device_id=?";
					command.Parameters.Add(new SQLiteParameter
					{
						Value = info.Identifier,
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = info.Version,
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = info.Name,
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = info.BundleName,
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = Convert.ToInt16(info.PackageType),
						DbType = DbType.Int16
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = Convert.ToInt16(info.IsContainer),
						DbType = DbType.Int16
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = info.Path,
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = strDeviceId,
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = info.Identifier,
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = strDeviceId,
						DbType = DbType.String
					});
				}
				command.CommandTimeout = ConstantValue.SingleDBCommandTimeout;
				command.ExecuteNonQuery();
				result = true;
			}
			catch (SQLiteException)
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Returns every package row for the device keyed by identifier, an empty dictionary when
		/// no rows match, or null on an SQLiteException, so callers must tell null apart from
		/// empty. Dictionary.Add throws ArgumentException when two rows share an identifier, and
		/// that exception is not caught here.
		/// </summary>
		public Dictionary<string, PackageInfo> Get_Package_Info(string strDeviceId)
		{
			Dictionary<string, PackageInfo> result;
			try
			{
				SQLiteCommand command = this.conn.CreateCommand();
				command.CommandText = "SELECT identifier, bundle_version,bundle_display_name,bundle_name,item_kind,non_backup,bundle_path FROM tb_PackageInfo  WHERE device_id=? ORDER BY identifier";
				command.Parameters.Add(new SQLiteParameter
				{
					Value = strDeviceId,
					DbType = DbType.String
				});
				SQLiteDataReader reader = command.ExecuteReader();
				Dictionary<string, PackageInfo> dictionary = new Dictionary<string, PackageInfo>();
				while (reader.Read())
				{
					string identifier = reader.GetString(0);
					// Reader indexes 0 to 6 follow the SELECT list order; device_id is used in the
					// filter but is not read back.
					dictionary.Add(identifier, new PackageInfo
					{
						Identifier = identifier,
						Version = reader.GetString(1),
						Name = reader.GetString(2),
						BundleName = reader.GetString(3),
						PackageType = (int)reader.GetInt16(4),
						IsContainer = (reader.GetInt16(5) == 1),
						Path = reader.GetString(6)
					});
				}
				reader.Close();
				result = dictionary;
			}
			catch (SQLiteException)
			{
				result = null;
			}
			return result;
		}

		private int CheckIdentifierExist(string strIdentifier)
		{
			int result;
			try
			{
				SQLiteCommand command = this.conn.CreateCommand();
				command.CommandText = "SELECT identifier FROM tb_PackageInfo WHERE identifier=?";
				command.Parameters.Add(new SQLiteParameter
				{
					Value = strIdentifier,
					DbType = DbType.String
				});
				SQLiteDataReader reader = command.ExecuteReader();
				int count = 0;
				while (reader.Read())
				{
					count++;
				}
				reader.Close();
				result = count;
			}
			catch (SQLiteException)
			{
				result = 0;
			}
			return result;
		}

		/// <summary>
		/// Counts rows for the exact identifier and device pair with COUNT(*). ExecuteScalar
		/// returns a long, which Convert.ToInt32 narrows. Returns 0 on an SQLiteException.
		/// </summary>
		private int CheckIdentifierExist(string strIdentifier, string strDeviceId)
		{
			try
			{
				SQLiteCommand command = this.conn.CreateCommand();
				command.CommandText = "SELECT COUNT(*) FROM tb_PackageInfo WHERE identifier=? AND device_id=?";
				command.Parameters.Add(new SQLiteParameter
				{
					Value = strIdentifier,
					DbType = DbType.String
				});
				command.Parameters.Add(new SQLiteParameter
				{
					Value = strDeviceId,
					DbType = DbType.String
				});
				return Convert.ToInt32(command.ExecuteScalar());
			}
			catch (SQLiteException)
			{
				return 0;
			}
		}

		/// <summary>
		/// When blnCheckExist is true and the device id already exists, the method returns true
		/// without writing; otherwise it inserts a new tb_Devices row. CheckDeviceExist also
		/// returns 0 on an SQLiteException, so a failed lookup counts as existing and nothing is
		/// inserted.
		/// </summary>
		public bool InsertDeviceInfo(string strDeviceId, bool blnCheckExist)
		{
			bool result;
			try
			{
				if (blnCheckExist && -1 != this.CheckDeviceExist(strDeviceId))
				{
					result = true;
				}
				else
				{
					SQLiteCommand command = new SQLiteCommand();
					command.Connection = this.conn;
					command.CommandText = "INSERT INTO tb_Devices (device_id,device_name,product_name,ios_version,build_version,device_note,contacts_path,messages_path,safari_path,notes_path,supervised,device_unlocked) VALUES(?,?,?,?,?,?,?,?,?,?,?,?)";
					command.Parameters.Add(new SQLiteParameter
					{
						Value = strDeviceId,
						DbType = DbType.String
					});
					// The nine descriptive columns after device_id get the text "Null", not SQL
					// NULL, so readers see a non-null string.
					command.Parameters.Add(new SQLiteParameter
					{
						Value = "Null",
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = "Null",
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = "Null",
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = "Null",
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = "Null",
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = "Null",
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = "Null",
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = "Null",
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = "Null",
						DbType = DbType.String
					});
					// supervised and device_unlocked start at 0. With these two, the twelve
					// parameters match the twelve listed columns in order.
					command.Parameters.Add(new SQLiteParameter
					{
						Value = 0,
						DbType = DbType.Int16
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = 0,
						DbType = DbType.Int16
					});
					command.CommandTimeout = ConstantValue.SingleDBCommandTimeout;
					command.ExecuteNonQuery();
					result = true;
				}
			}
			catch (SQLiteException)
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Skips the existence check, so every call attempts an INSERT.
		/// </summary>
		public bool InsertDeviceInfo(string strDeviceId)
		{
			return this.InsertDeviceInfo(strDeviceId, false);
		}

		/// <summary>
		/// Returns -1 when no row matches and 0 when one or more rows do; it also returns 0 on an
		/// SQLiteException. CheckIgnoreDeviceExist uses the opposite convention: 1 for present and
		/// 0 for absent.
		/// </summary>
		private int CheckDeviceExist(string strDeviceId)
		{
			int result;
			try
			{
				SQLiteCommand command = this.conn.CreateCommand();
				command.CommandText = "SELECT device_id FROM tb_Devices WHERE device_id=?";
				command.Parameters.Add(new SQLiteParameter
				{
					Value = strDeviceId,
					DbType = DbType.String
				});
				SQLiteDataReader reader = command.ExecuteReader();
				int exist = -1;
				while (reader.Read())
				{
					exist = 0;
				}
				reader.Close();
				result = exist;
			}
			catch (SQLiteException)
			{
				result = 0;
			}
			return result;
		}

		/// <summary>
		/// Counts tb_Devices rows by stepping the reader through every device_id. Returns 0 both
		/// for an empty table and on an SQLiteException.
		/// </summary>
		public int GetDeviceCount()
		{
			int count = 0;
			int result;
			try
			{
				SQLiteCommand command = this.conn.CreateCommand();
				command.CommandText = "SELECT device_id FROM tb_Devices";
				SQLiteDataReader reader = command.ExecuteReader();
				while (reader.Read())
				{
					count++;
				}
				reader.Close();
				result = count;
			}
			catch (SQLiteException)
			{
				result = 0;
			}
			return result;
		}

		/// <summary>
		/// Follows the same transaction and short-circuit rules as the list overload of
		/// Insert_Package_Info: the first false stops later identifiers, and earlier ones are still
		/// committed.
		/// </summary>
		public bool Insert_Ignore_Package_Info(List<string> lstIdentifier, string strDeviceId)
		{
			bool result;
			try
			{
				bool success = true;
				using (SQLiteTransaction transaction = this.conn.BeginTransaction())
				{
					foreach (string current in lstIdentifier)
					{
						success = (success && this.Insert_Ignore_Package_Info(current, strDeviceId));
					}
					transaction.Commit();
				}
				result = success;
			}
			catch (SQLiteException)
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Adds the identifier and device pair to tb_RemovedInfo when CheckLogExist reports 0. For
		/// an existing pair, the UPDATE writes the identifier back with the same value, so the row
		/// stays as it was and the call still returns true.
		/// </summary>
		public bool Insert_Ignore_Package_Info(string strIdentifier, string strDeviceId)
		{
			bool result;
			try
			{
				int count = this.CheckLogExist(strIdentifier, strDeviceId);
				SQLiteCommand command = new SQLiteCommand();
				command.Connection = this.conn;
				if (count == 0)
				{
					command.CommandText = "INSERT INTO tb_RemovedInfo (identifier, device_id) VALUES(?,?)";
					command.Parameters.Add(new SQLiteParameter
					{
						Value = strIdentifier,
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = strDeviceId,
						DbType = DbType.String
					});
				}
				else
				{
					command.CommandText = "UPDATE tb_RemovedInfo SET identifier=? WHERE identifier = ? AND device_id=?";
					command.Parameters.Add(new SQLiteParameter
					{
						Value = strIdentifier,
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = strIdentifier,
						DbType = DbType.String
					});
					command.Parameters.Add(new SQLiteParameter
					{
						Value = strDeviceId,
						DbType = DbType.String
					});
				}
				command.CommandTimeout = ConstantValue.SingleDBCommandTimeout;
				command.ExecuteNonQuery();
				result = true;
			}
			catch (SQLiteException)
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Uses one transaction for all identifiers; it stops at the first false and commits the
		/// deletions made before it.
		/// </summary>
		public bool Remove_Ignore_Package_Info(List<string> lstIdentifier, string strDeviceId)
		{
			bool result;
			try
			{
				bool success = true;
				using (SQLiteTransaction transaction = this.conn.BeginTransaction())
				{
					foreach (string current in lstIdentifier)
					{
						success = (success && this.Remove_Ignore_Package_Info(current, strDeviceId));
					}
					transaction.Commit();
				}
				result = success;
			}
			catch (SQLiteException)
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Returns true even when no row matched, because the affected-row count from
		/// ExecuteNonQuery is not checked.
		/// </summary>
		public bool Remove_Ignore_Package_Info(string strIdentifier, string strDeviceId)
		{
			bool result;
			try
			{
				SQLiteCommand command = new SQLiteCommand();
				command.Connection = this.conn;
				command.CommandText = "DELETE from tb_RemovedInfo WHERE identifier=? AND device_id=?";
				command.Parameters.Add(new SQLiteParameter
				{
					Value = strIdentifier,
					DbType = DbType.String
				});
				command.Parameters.Add(new SQLiteParameter
				{
					Value = strDeviceId,
					DbType = DbType.String
				});
				command.CommandTimeout = ConstantValue.SingleDBCommandTimeout;
				command.ExecuteNonQuery();
				result = true;
			}
			catch (SQLiteException)
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Returns the device's ignored identifiers sorted by identifier, an empty list when there
		/// are none, or null on an SQLiteException.
		/// </summary>
		public List<string> Get_Ignore_Package_Info(string strDeviceId)
		{
			List<string> result;
			try
			{
				SQLiteCommand command = this.conn.CreateCommand();
				command.CommandText = "SELECT identifier FROM tb_RemovedInfo WHERE device_id=? ORDER BY identifier";
				command.Parameters.Add(new SQLiteParameter
				{
					Value = strDeviceId,
					DbType = DbType.String
				});
				SQLiteDataReader reader = command.ExecuteReader();
				List<string> list = new List<string>();
				while (reader.Read())
				{
					list.Add(reader.GetString(0));
				}
				reader.Close();
				result = list;
			}
			catch (SQLiteException)
			{
				result = null;
			}
			return result;
		}

		private int CheckLogExist(string strIdentifier)
		{
			int result;
			try
			{
				SQLiteCommand command = this.conn.CreateCommand();
				command.CommandText = "SELECT identifier FROM tb_RemovedInfo where identifier = ?";
				command.Parameters.Add(new SQLiteParameter
				{
					Value = strIdentifier,
					DbType = DbType.String
				});
				SQLiteDataReader reader = command.ExecuteReader();
				int count = 0;
				while (reader.Read())
				{
					count++;
				}
				reader.Close();
				result = count;
			}
			catch (SQLiteException)
			{
				result = 0;
			}
			return result;
		}

		/// <summary>
		/// Runs the same COUNT(*) lookup as the two-argument CheckIdentifierExist against
		/// tb_RemovedInfo. Returning 0 on an SQLiteException makes the caller attempt an INSERT.
		/// </summary>
		private int CheckLogExist(string strIdentifier, string strDeviceId)
		{
			try
			{
				SQLiteCommand command = this.conn.CreateCommand();
				command.CommandText = "SELECT COUNT(*) FROM tb_RemovedInfo WHERE identifier=? AND device_id=?";
				command.Parameters.Add(new SQLiteParameter
				{
					Value = strIdentifier,
					DbType = DbType.String
				});
				command.Parameters.Add(new SQLiteParameter
				{
					Value = strDeviceId,
					DbType = DbType.String
				});
				return Convert.ToInt32(command.ExecuteScalar());
			}
			catch (SQLiteException)
			{
				return 0;
			}
		}

		/// <summary>
		/// Adds the device id to tb_DeleteDevices unless CheckIgnoreDeviceExist reports it present.
		/// Returns true in both cases and false only when the INSERT throws an SQLiteException. A
		/// failed lookup returns 0, so an INSERT is attempted.
		/// </summary>
		public bool InsertIgnoreDeviceInfo(string strDeviceId)
		{
			bool result;
			try
			{
				if (0 != this.CheckIgnoreDeviceExist(strDeviceId))
				{
					result = true;
				}
				else
				{
					SQLiteCommand command = new SQLiteCommand();
					command.Connection = this.conn;
					command.CommandText = "INSERT INTO tb_DeleteDevices (device_id) VALUES(?)";
					command.Parameters.Add(new SQLiteParameter
					{
						Value = strDeviceId,
						DbType = DbType.String
					});
					command.CommandTimeout = ConstantValue.SingleDBCommandTimeout;
					command.ExecuteNonQuery();
					result = true;
				}
			}
			catch (SQLiteException)
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Returns 1 when at least one row matches, and 0 otherwise, including on an
		/// SQLiteException.
		/// </summary>
		private int CheckIgnoreDeviceExist(string strDeviceId)
		{
			int result;
			try
			{
				SQLiteCommand command = this.conn.CreateCommand();
				command.CommandText = "SELECT device_id FROM tb_DeleteDevices WHERE device_id=?";
				command.Parameters.Add(new SQLiteParameter
				{
					Value = strDeviceId,
					DbType = DbType.String
				});
				SQLiteDataReader reader = command.ExecuteReader();
				int exist = 0;
				while (reader.Read())
				{
					exist = 1;
				}
				reader.Close();
				result = exist;
			}
			catch (SQLiteException)
			{
				result = 0;
			}
			return result;
		}
	}
}
