/*
 * Loads the tb_latestAccount table from a SQLite file in the resource folder into memory and
 * answers account lookups through one shared instance. The constructor ends the process when the
 * file is missing; otherwise it opens a connection, fills dt_LatestAccount and binds a command
 * builder to its adapter. GetStoreInfo reads single rows directly from the database and records
 * loaded ids in listId. AddStoreInfo, GetTheLatestAccoutList and DeleteLatest_Account work on the
 * in-memory table.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SQLite;
using System.IO;
using System.Windows.Forms;

namespace quameVik.CoreFoundation
{
	public partial class AppleAccountDB
	{
		private string dbPath;

		private DataTable dt_LatestAccount;

		private DataTable dt_StoreInfo;

		private DataSet ds_StoreInfo;

		private List<string> listId;

		private static AppleAccountDB instance = null;

		private static readonly object syn_obj = new object();

		public static AppleAccountDB GetInstance()
		{
			if (AppleAccountDB.instance == null)
			{
				lock (AppleAccountDB.syn_obj)
				{
					if (AppleAccountDB.instance == null)
					{
						AppleAccountDB.instance = new AppleAccountDB();
					}
				}
			}
			return AppleAccountDB.instance;
		}

		/// <summary>
		/// If the database file is missing, a localized message is shown and Environment.Exit(0)
		/// ends the process instead of returning an instance.
		/// </summary>
		private AppleAccountDB()
		{
			this.dbPath = string.Format("{0}\\quameVik.db", ConstantValue.ResourceFolder);
			bool notExists = !File.Exists(this.dbPath);
			if (notExists)
			{
				MessageBox.Show(LanguageUtility.GetCultureInfo().quameVik_Info_No_Resource);
				Environment.Exit(0);
			}
			else
			{
				this.conn = new SQLiteConnection("Data Source=" + this.dbPath);
				this.conn.Open();
				this.dt_LatestAccount = new DataTable("LatestAccountTable");
				string selectCommandText = "SELECT * FROM tb_latestAccount;";
				this.da_AccountInfo = new SQLiteDataAdapter(selectCommandText, this.conn);
				// SQLiteCommandBuilder derives INSERT, UPDATE and DELETE commands for
				// da_AccountInfo from its SELECT, which is possible because the query reads a
				// single table.
				this.builder = new SQLiteCommandBuilder(this.da_AccountInfo);
				this.da_AccountInfo.Fill(this.dt_LatestAccount);
				this.ds_StoreInfo = new DataSet();
				this.listId = new List<string>();
			}
		}

		/// <summary>
		/// Inserts the new row at index 0, so GetTheLatestAccoutList returns it before the rows
		/// loaded at startup. The row is added to dt_LatestAccount only; this method does not touch
		/// the database.
		/// </summary>
		public void AddStoreInfo(AppleAccountInfo info)
		{
			DataRow dataRow = this.dt_LatestAccount.NewRow();
			dataRow["Id"] = info.Id;
			dataRow["Name"] = info.Name;
			dataRow["Email"] = info.Email;
			dataRow["Password"] = info.Password;
			dataRow["Region_Code"] = info.RegionCode;
			dataRow["Region_Name"] = info.RegionName;
			this.dt_LatestAccount.Rows.InsertAt(dataRow, 0);
		}

		/// <summary>
		/// listId remembers ids that have already been filled once; for such an id the method
		/// returns true at once and leaves info unchanged. Otherwise it queries the database table
		/// rather than dt_LatestAccount, fills info from the first matching row and records the id.
		/// Returns false when no row matches or the query fails.
		/// </summary>
		public bool GetStoreInfo(AppleAccountInfo info)
		{
			bool loaded = this.listId.IndexOf(info.Id) >= 0;
			bool result;
			if (loaded)
			{
				result = true;
			}
			else
			{
				DataRow dataRow = this.SearchLatestAccountRow(info.Id);
				bool notFound = dataRow == null;
				if (notFound)
				{
					result = false;
				}
				else
				{
					info.Name = this.ConvertNull(dataRow["Name"]);
					info.Email = this.ConvertNull(dataRow["Email"]);
					info.Password = this.ConvertNull(dataRow["Password"]);
					info.RegionCode = this.ConvertNull(dataRow["Region_Code"]);
					info.RegionName = this.ConvertNull(dataRow["Region_Name"]);
					info.IsCNVerified = false;
					this.listId.Add(info.Id);
					result = true;
				}
			}
			return result;
		}

		private DataRow SearchLatestAccountRow(string id)
		{
			try
			{
				SQLiteCommand command = this.conn.CreateCommand();
				command.CommandText = "SELECT * FROM tb_latestAccount WHERE (Id=?)";
				command.Parameters.Add(new SQLiteParameter
				{
					Value = id,
					DbType = DbType.String
				});
				SQLiteDataReader reader = command.ExecuteReader();
				DataTable dataTable = new DataTable();
				dataTable.Load(reader);
				reader.Close();
				bool isEmpty = dataTable.Rows.Count == 0;
				DataRow result;
				if (isEmpty)
				{
					result = null;
				}
				else
				{
					result = dataTable.Rows[0];
				}
				return result;
			}
			catch (SQLiteException)
			{
			}
			return null;
		}

		public List<string> GetTheLatestAccoutList()
		{
			List<string> list = new List<string>();
			foreach (DataRow dataRow in this.dt_LatestAccount.Rows)
			{
				string item = this.ConvertNull(dataRow["Id"]);
				list.Add(item);
			}
			return list;
		}

		/// <summary>
		/// Rows already marked Deleted are skipped because reading a field of a Deleted row throws.
		/// Only the first match is deleted. The break also ends the foreach after Delete, which
		/// removes a newly added row from the collection outright. Any exception is swallowed.
		/// </summary>
		private void DeleteLatest_Account(string id)
		{
			try
			{
				foreach (DataRow dataRow in this.dt_LatestAccount.Rows)
				{
					if (dataRow.RowState != DataRowState.Deleted && this.ConvertNull(dataRow["Id"]) == id)
					{
						dataRow.Delete();
						break;
					}
				}
			}
			catch (Exception)
			{
			}
		}
	}
}
