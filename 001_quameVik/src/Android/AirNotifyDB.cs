/*
 * Holds notification, blacklist, trust and settings operations for a local SQLite store, laid out
 * like AirFileDB with a static lock object and a private constructor. None of the shown methods
 * opens a connection or runs SQL. Methods returning bool give true, and those returning a string,
 * list, dictionary, Version or instance give null. Callers therefore must handle null from the
 * getters and cannot rely on a true result to show that anything was stored.
 */
using System;
using System.Data.SQLite;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using quameVik.CoreFoundation;
namespace quameVik.Android
{
	public class AirNotifyDB : IDisposable
	{
		private readonly string sqliteOperator;

		private SQLiteConnection airfile_conn;

		private Version dbVersion;

		private readonly string _sqlDBPath;

		private static AirNotifyDB _Instance;

		private static readonly object _SyncObj = new object();
		/// <summary>
		/// _Instance is never assigned and the method returns null, so every caller needs a null
		/// check before calling anything on the result.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static AirNotifyDB GetInstance()
		{
			return null;
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private AirNotifyDB()
		{
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public void Dispose()
		{
		}
		/// <summary>
		/// Leaves airfile_conn unset, so the connection field stays null for the whole life of an
		/// instance.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private void ConnectSQL()
		{
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public bool Reload()
		{
			return true;
		}
		/// <summary>
		/// Each table-creation method below returns true without reading the connection or path it
		/// is given, including when that argument is null.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private bool Create_Table_Android(SQLiteConnection airfile)
		{
			return true;
		}

		/// <summary>
		/// 创建推送表
		/// </summary>
		/// <param name="airfile"></param>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private bool Create_Table_Notify(SQLiteConnection airfile)
		{
			return true;
		}

		/// <summary>
		/// 创建黑名单表
		/// </summary>
		/// <param name="airfile"></param>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private bool Create_Blacklist(SQLiteConnection airfile)
		{
			return true;
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private bool Create_Table_Airdevice(string strsqliteDBName)
		{
			return true;
		}

		/// <summary>
		/// 创建信任设备表
		/// </summary>
		/// <param name="airfile"></param>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private bool Create_Table_Trust(SQLiteConnection airfile)
		{
			return true;
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private bool Create_Table_Setting(SQLiteConnection airfile)
		{
			return true;
		}
		/// <summary>
		/// Gives null for every input string, so callers must not pass the result on without
		/// checking it.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private string Switch_Notify(string switchstr)
		{
			return null;
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private bool InitDataBase()
		{
			return true;
		}
		/// <summary>
		/// Returns null rather than a Version object, so comparing the result against a version
		/// without a null check would throw.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private Version GetSQLiteVersion()
		{
			return null;
		}
		/// <summary>
		/// Gives null for every key, so there is no stored value to tell apart from a missing one.
		/// </summary>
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
		/// <summary>
		/// Both overloads report success for any key and value, including null. Nothing is kept, so
		/// a later Get_DBInfo still returns null.
		/// </summary>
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
		private bool Reset_Notify(Version version)
		{
			return true;
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private bool Update_DBInfo(DBInfoKey key, string value)
		{
			return true;
		}

		
		/// <summary>
		/// Returns true even for a null info, so a true result does not show that a notification
		/// was saved.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public bool InsertNotify(AirNotify info)
		{
			return true;
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private string MakeInsertSQLForAirNotify(string strTable, string strInfo)
		{
			return null;
		}
		/// <summary>
		/// Reports true for any ID, including null or one that was never inserted.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public bool DeleteNotify(string strId)
		{
			return true;
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public bool DeleteNotifyByDevice(string strDeviceID)
		{
			return true;
		}
		/// <summary>
		/// Gives null, not an empty list, so a foreach over the result throws unless the caller
		/// checks for null first.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public List<AirNotify> GetNotify(string deviceid)
		{
			return null;
		}
		/// <summary>
		/// Same as GetNotify: null across all devices, not an empty collection.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public List<AirNotify> GetAllDeviceNotify()
		{
			return null;
		}
		/// <summary>
		/// Maps no row, so it gives null for any DataRow.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private AirNotify GetNotifyFrom(DataRow dr)
		{
			return null;
		}
		/// <summary>
		/// Gives 0 for every date, and the next method gives DateTime.MinValue for every number.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private long ConvertDatetoInt(DateTime date)
		{
			return 0L;
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private DateTime ConvertInttoDate(long intdate)
		{
			return default(DateTime);
		}

		/// <summary>
		/// 从本地读取黑名单列表
		/// </summary>
		/// <param name="accID"></param>
		/// <returns></returns>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public Dictionary<string, AirNotify> GetBlacklistFromLocal(string accID)
		{
			return null;
		}
		/// <summary>
		/// The blacklist update, insert and delete methods below report true for any list and
		/// account ID, including null or empty ones.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public bool UpdateBlacklist(List<AirNotify> list, string accid)
		{
			return true;
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public bool InsertBlacklist(List<AirNotify> list, string accID)
		{
			return true;
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public bool DeleteBlacklist(List<AirNotify> listTask, string accid)
		{
			return true;
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public bool DeleteBlacklistByDevice(string accID)
		{
			return true;
		}
	}
}
