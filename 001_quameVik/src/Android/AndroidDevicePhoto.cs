/*
 * Holds process-wide static state for photo handling on an Android device. That state is a
 * case-insensitive instance map, a case-insensitive map from library key to file entries, a mutex,
 * a shared entry list and a thumbnail path, all built once by the static constructor before any
 * static member is used. The static methods take an AndroidDevice and return fixed values as
 * written: object and list queries give null, boolean operations give true, the length parser
 * gives 0 and the date query gives DateTime.MinValue. Two nested comparers report every pair as
 * equal.
 */
namespace quameVik.Android
{
	using System;

	using System.Drawing;
	using System.Collections;
	using System.Collections.Generic;
	using System.Threading;
	using Microsoft.VisualBasic;
	using System.Collections.Specialized;
	

	public class AndroidDevicePhoto
	{
		/// <summary>
		/// The private constructor never assigns this field, so it holds null in any instance that
		/// is created.
		/// </summary>
		private AndroidDBOperater m_DBOperater;

		/*<summary>用于实现单例模式的关联设备对象</summary>*/
		private static AndroidDevice m_device;

		/// <summary>
		/// Keys use StringComparer.OrdinalIgnoreCase, so "Dev1" and "DEV1" resolve to the same
		/// entry; a second Add with either spelling would throw ArgumentException.
		/// </summary>
		private static Dictionary<string, AndroidDevicePhoto> m_dictInstances;

		/*<summary>获取图片库里的照片，每个图片库有一个list</summary>*/
		private static Dictionary<string, List<AndroidFileEntry>> m_dictOfLib2Rolls;

		/*<summary>防止线程重入的互斥体</summary>*/
		private static Mutex m_mutexGetThumbnail;

		/// <summary>
		/// Static, so one list is shared by every caller and every device; the static constructor
		/// creates it empty.
		/// </summary>
		private static List<AndroidFileEntry> m_lst_PhotoFileEntry;

		/// <summary>
		/// Starts as string.Empty rather than null, so string methods can be called on it before
		/// anything sets a path.
		/// </summary>
		private static string m_ThumbnailFilePath;

		/// <summary>
		/// The runtime runs a static constructor exactly once, thread-safely, before the first
		/// access to any static member, so all five static fields are initialized before any method
		/// below can run.
		/// </summary>
		static AndroidDevicePhoto()
		{
			// Both maps use ordinal case-insensitive comparison, which matches characters by code
			// value without culture rules, so lookups do not vary with the machine's locale.
			m_dictInstances = new Dictionary<string, AndroidDevicePhoto>(StringComparer.OrdinalIgnoreCase);
			m_dictOfLib2Rolls = new Dictionary<string, List<AndroidFileEntry>>(StringComparer.OrdinalIgnoreCase);
			// The parameterless Mutex constructor makes an unnamed mutex that no thread owns at
			// first, so it is visible only inside this process.
			m_mutexGetThumbnail = new Mutex();
			m_lst_PhotoFileEntry = new List<AndroidFileEntry>();
			m_ThumbnailFilePath = string.Empty;
			// Assigning null matches the default a static reference field already has.
			m_device = null;
		}

		/*<summary>私有的构造函数</summary>
		 *<param name = "device">与此对象关联的设备对象</param>*/
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private AndroidDevicePhoto(AndroidDevice device)
		{
			
		}

		/*<summary>提供单例模式的静态方法，保证一个device对应于一个相同的AndroidDevicePhoto对象</summary>
		 *<param name = "device">Android设备对象</param>*/
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static AndroidDevicePhoto Instance(AndroidDevice device)
		{
			// Returns null for every argument, null included, so callers get no instance and the
			// private constructor is never reached from here; the NoInlining attribute on this and
			// the other methods keeps the JIT from inlining them, so each call keeps its own stack
			// frame.
			return null;
		}

		/*<summary>通过damemon进程名获取当前机器的图片库列表</summary>
		 *<param name = "dev">指向android设备的指针</param>
		 *<returns>图片库列表</returns>*/

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static List<AndroidPhotoLibrary> GetPhotoLibrariesFromDeamon(AndroidDevice dev)
		{
			// Returns null whatever device is passed, so a caller that iterates the result without
			// checking will throw NullReferenceException.
			return null;
		}

		/// <summary>
		/// Neither strPhotoName nor intPhotoCount is read, and the result is null for every input.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static string GetPhotoIDFromDeamon(AndroidDevice dev, string strPhotoName, int intPhotoCount)
		{
			return null;
		}

		/*<summary>通过damemon进程名设置壁纸</summary>
		 *<param name = "dev">指向android设备的指针</param>*/
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static bool SetWallPaper(AndroidDevice dev, string strPhotoID)
		{
			// Returns true for any strPhotoID, including null or empty, so the result does not
			// show whether a wallpaper was set.
			return true;
		}

		/*<summary>获取设备上的图片库列表,用new的方法实现</summary>
		 *<param name="dev">指向android设备的指针</param>
		 *<returns>图片库的列表</returns>*/
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static List<AndroidPhotoLibrary> GetPhotoLibrariesFromDeamonByProvider(AndroidDevice dev)
		{
			// Returns null, like the daemon-based library query above.
			return null;
		}

		/*<summary>获取图片库资料表中的所有图片条目</summary>
		 *<param name= "dev">指向android设备的指针</param>
		 *<returns>返回设备上的所有图片条目</returns>*/
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static List<AndroidFileEntry> GetDeviceLibraryPhotosFromDaemonByProvider(AndroidDevice dev, bool flag)
		{
			// The flag argument is not read; the result is null for every value of it.
			return null;
		}

		/*<summary>获取设备上的所有图片资料，由三个文件夹汇总而成</summary>
		 *<param name="dev">指向android设备的指针</param>
		 *<returns>返回设备上的所有图片条目</returns>*/
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static List<AndroidFileEntry> GetDeviceAllPhotosFromDaemonByProvider(AndroidDevice dev, bool flag)
		{
			// Returns null for both values of flag.
			return null;
		}

		/// <summary>
		/// Private; returns null for any device and flag.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private static List<AndroidFileEntry> GetPhotoEntries(AndroidDevice dev, bool flag)
		{
			return null;
		}
		
		/*<summary>线程的函数</summary>
		 *<param name="parameter">传递进来的参数，即AndroidDevice对象. */
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private static void ThreadProcGetAllPhotos(object parameter)
		{
		}

		/*<summary>获取图片资料中的壁纸条目</summary>
		 *<param name= "dev">指向android设备的指针</param>
		 *<returns>返回设备上的壁纸条目</returns>*/
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static List<AndroidFileEntry> GetDeviceWallPapersFromDaemonByProvider(AndroidDevice dev, bool flag)
		{
			// Returns null whatever flag holds.
			return null;
			
		}

		/*<summary>获取设备照相机拍摄的照片条目</summary>
		 *<param name= "dev">指向android设备的指针</param>
		 *<returns>返回设备上的所有图片条目</returns>*/
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static List<AndroidFileEntry> GetDeviceCameraFromDaemonByProvider(AndroidDevice dev, bool flag)
		{
			// Returns null for every device and flag.
			return null;
		}

		/// <summary>
		/// Private; the result is null whatever the inputs.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private static List<AndroidFileEntry> GetPhotoEntriesEx(AndroidDevice dev, bool flag)
		{
			return null;
		}

		/*<summary>获取所有图片图片库中的照片条目</summary>
		 *<param name= "dev">指向android设备的指针</param>
		 *<returns>返回设备上的所有图片条目</returns>*/
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static List<AndroidFileEntry> GetAllLibraryPhotosFromDaemonByProvider(AndroidDevice dev, StringDictionary dictPhotoLib)
		{
			// dictPhotoLib is not read, so an empty or null dictionary gives the same null result.
			return null;
		}

		/*<summary>获壁纸资料中的所有图片条目</summary>
		 *<param name= "dev">指向android设备的指针</param>
		 *<returns>返回设备上的所有图片条目</returns>*/
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static List<AndroidFileEntry> GetAllWallPapersFromDaemonByProvider(AndroidDevice dev)
		{
			// Returns null for every device.
			return null;
		}

		/// <summary>
		/// Returns true for every strPathUSE, null and empty included, so any path counts as a
		/// wallpaper path.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private static bool IsWallPaperPath(string strPath)
		{
			return true;
		}
		
		/*<summary>获取拍摄照片资料中的所有图片条目</summary>
		 *<param name= "dev">指向android设备的指针</param>
		 *<returns>返回设备上的所有图片条目</returns>*/
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static List<AndroidFileEntry> GetAllCameraPhotosFromDaemonByProvider(AndroidDevice dev)
		{
			// Returns null for every device.
			return null;
		}

		/// <summary>
		/// Returns true for any string, so every path, including null, is treated as a camera path.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private static bool IsCameraPath(string strPath)
		{
			return true;
		}

		/*<summary>获取图片库资料表中的photo ID</summary>
		 *<param name= "dev">指向android设备的指针</param>
		 *<returns>返回设备上的所有图片条目</returns>*/
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static StringDictionary GetAllPhotoIDsFromDaemonByProvider(AndroidDevice dev)
		{
			// Returns null instead of a StringDictionary, for any device.
			return null;
		}

		/*<summary>从byte数组里面获取照片条目</summary>
		 *<param name = "dev">指向android设备的指针</param>
		 *<param name = "dictPhotoEntry">解析获得图片条目的存储json对象</param>
		 *<returns>返回照片条目</returns>*/
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private static AndroidFileEntry UsefulPhotoEntry(AndroidDevice dev, quameVik.CoreFoundation.JsonObject dictPhotoEntry, string strShowTopPath)
		{
			// Neither the JsonObject nor strShowTopPath is read; the result is null.
			return null;
		}

		/// <summary>
		/// Internal, so other types in this assembly can call it; it returns null for any path.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static string GetRemotePhotoPath(AndroidDevice dev, string strPath)
		{
			return null;
		}
		
		/*<summary>提供线程的函数</summary>
		 *<param name="parameter">传递进来的AnddroidDevice参数对象</param>*/
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private static void ThreadProcRemoveImageFromLibrary(object parameter)
		{
		}
		
		
		/*<summary>插入到图片库中</summary>
		*<param name = "dev">android设备对象的指针</param>
		*<param name = "remoteFile">保存在远端文件</param>
		*<returns>操作是否成功</returns>*/
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static bool InsertImageToLibrary(AndroidDevice dev, string remoteFile, string localFile)
		{

			// Returns true whether or not remoteFile and localFile are null or empty.
			return true;
		}

		/// <summary>
		/// Any input, null included, yields 0L; no FormatException or OverflowException can come
		/// from here.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private static long ParseFixedLength(string strLength)
		{
			return 0L;
		}

		/*<summary>通过文件的文件名来获取照片的文件日期</summary>
		 *<param name="strFileName">文件的文件名，不是的话会出错</param>
		 *<returns>获取照片的文件日期</returns>*/
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static System.DateTime GetPhotoDateInDateTime(string strFileName)
		{
			// default(DateTime) equals DateTime.MinValue, so callers cannot tell this result from
			// a date that really parsed to the minimum.
			return default(DateTime);
		}
		
		/*<summary>从图库中删除图片，根据dcim下面的路径</summary>
		 *<param name = "dev">android设备对象的指针</param>
		 *<param name = "remoteFile">保存在远端文件</param>
		 *<returns>操作是否成功</returns>*/
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static bool RemoveImageFromLibrary(AndroidDevice dev, string remoteFile)
		{
			// Returns true for every remoteFile.
			return true;
		}

		/*<summary>通过完整的路径删除image</summary>
		 *<param name="dev">设备对象</param>
		 *<param name="remoteFile">要删除的照片的路径</param>
		 *<returns>操作是否成功</returns>*/
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static bool RemoveImageFromLibraryByTopPath(AndroidDevice dev, string remoteFile)
		{
			// Returns true for every remoteFile, null included.
			return true;
		}
		
		/*<summary>重命名图片库中的图片，如果是壁纸，根据dcim下面的路径</summary>
		 *<param name = "dev">android设备对象的指针</param>
		 *<param name = "strOldName">要重命名的对象</param>
		 *<param name = "strNewName">新名字</param>
		 *<returns>操作是否成功</returns>*/
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static bool RenameImageFromLibrary(AndroidDevice dev, string strOldName, string strNewName)
		{
			// Returns true even when strOldName equals strNewName or either is null.
			return true;
		}
		
		/*<summary>批量删除照片</summary>
		*<param name = "dev">android设备的指针</param>
		*<param name = "arrPhotoIDs">图片资料表中的photo ID documentID</param>
		*<returns>操作是否成功</returns>*/
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static bool BatchDeletePhotosEx(AndroidDevice dev, List<long> arrPhotoIDs)
		{
			// An empty or null arrPhotoIDs list also yields true.
			return true;
		}
		
		/*<summary>调用daemon程序生成缩略图</summary>
		 *<param name = "dev">android设备对象的指针</param>
		 *<param name = "strPhotoID">图片文件</param>
		 *<param name = "strMax">指定最大缩略图的大小(依据图片的长宽,结果会有缩小)</param>
		 *<param name = "strSize">指定缩略图的大小(固定)</param>
		 *<returns>生成缩略图是否成功</returns>*/
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public static System.Drawing.Image GetThumbnailByDaemon(AndroidDevice dev, string strPhotoID, string strMax, string strSize)
		{
			// Returns null for any photo ID and size strings, so callers must check for null
			// before drawing the Image.
			return null;
		}
		
		
		/// <summary>
		/// Public nested comparer for AndroidPhotoLibrary values, for use with List.Sort or
		/// similar.
		/// </summary>
		public class PhotoLibNameComparer : IComparer<AndroidPhotoLibrary>
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
			public int Compare(AndroidPhotoLibrary x, AndroidPhotoLibrary y)
			{
				// Returns 0 for every pair, so all libraries compare equal; List.Sort is not
				// stable, so the resulting order of equal items is unspecified.
				return 0;
			}
		}

		/*<summary>图库的图片和临时文件夹的图片的比较函数对象</summary>*/
		private class PhotoEntryComparer : IComparer<AndroidFileEntry>
		{
			/// <summary>
			/// Private nested comparer for file entries; like the library comparer it treats every
			/// pair as equal.
			/// </summary>
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
			public int Compare(AndroidFileEntry a, AndroidFileEntry b)
			{
				// A result of 0 for all pairs, including null arguments, means sorting with this
				// comparer imposes no order.
				return 0;
			}
		}
	}
}
