/*
 * Declares a device cache class that only its own members can create, with private helpers and
 * fields around a DataSet and device rows. As written, no method reads or changes any field.
 * GetInstanse and GetLastDeviceInfo return null, the bool methods return false, GetSoftName and
 * GetDeviceInfoKey return an empty string, GetInstalledDataTime returns the current UTC time, and
 * the void methods and constructor do nothing.
 */
using System;
using System.Collections.Generic;
using System.Data;

namespace quameVik.CoreFoundation
{
	/// <summary>
	/// 缓存数据库类（支持多线程访问）
	/// </summary>
	public class tbDeviceCache
	{
		private DataSet _dsCache;
		private string _dbPath = string.Empty;
		private static tbDeviceCache _instance = null;
		private static readonly object _lockObj = new object();
		private static readonly object _syncRoot = new object();
		private string _text1;
		private string _text2;
		private string _text3;
		private string _text4;
		private string _text5;
		private string _text6;
		private string _text7;
		private string _text8;

		public static tbDeviceCache GetInstanse()
		{
            return null;
		}

		private tbDeviceCache()
		{
			
		}

		private void CreateTable()
		{
			
		}

		private bool LoadFromDataBase(string where, params object[] parmList)
		{
return false;		}

		private void InitCM()
		{
			
		}

		private DateTime GetInstalledDataTime()
		{
            // Reads the clock at each call rather than returning a stored value, so two calls can
            // give different results.
            return DateTime.UtcNow;
		}

		private bool IfSubroutineEqual(DateTime cacheInstallDate)
		{
return false;		}

		private bool UpdateCacheData(List<string> needInfoInRegedit, DataTable dbtMain, DataTable dbtVer)
		{
return false;		}

		private bool AddUpdate(Dictionary<string, FileSharingPackageInfo> dicInstalledSoft, string strName, string  strProductVersion)
		{
return false;		}

		private void AddNewColumn(tbDeviceInfo info)
		{
			
		}

		private void UpdateDeviceInfo(tbDeviceInfo info)
		{
			
		}

		private string GetSoftName(string path)
		{
            return "";
		}

		private bool GetCopyRight(string fileName, string strName)
		{
return false;		}

		/// <summary>
		/// 读取已安装软件列表并发送到PC
		/// </summary>
		public void SendInstalledSoft()
		{
			
		}



		/// <summary>
		/// 向 缓存 软件表 保存一组应用
		/// </summary>
		/// <param name="dicInstalledSoft">此前已经安装的所有软件</param>
		/// <param name="serial">序列号</param>
		public bool AddSoft(Dictionary<string, FileSharingPackageInfo> dicInstalledSoft, string serial)
		{
            // Returns false for any dictionary and serial, including null, and nothing is written
            // to _dsCache.
            return false;
		}

		/// <summary>
		/// 向缓存添加最后连接的设备信息
		/// </summary>
		public bool AddLastDeviceInfo(tbDeviceInfo info)
		{
            return false;
		}

		/// <summary>
		/// 获取指定设备最后链接信息
		/// </summary>
		public tbDeviceInfo GetLastDeviceInfo(string strDeviceSerial)
		{
            // Callers get null for every serial, including null or empty ones, so they must check
            // the result before using it.
            return null;
		}

		/// <summary>
		/// 获取对应设备的最后连接信息的key
		/// </summary>
		public string GetDeviceInfoKey(string strDeviceSerial)
		{
            // Gives the same empty key for every serial.
            return "";
		}

	}
}
