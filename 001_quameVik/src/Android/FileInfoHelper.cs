/*
 * Static helpers for file-system checks and image loading. IsDirectory(FileSystemInfo) tests the
 * directory attribute bit, IsFile(FileSystemInfo) is its negation, and GetImageFromFile decodes a
 * file into an in-memory Bitmap whose file is closed on return. The string-path overloads and the
 * remaining helpers return fixed values.
 */
using System.Drawing;
using System.IO;
using System.Runtime.CompilerServices;

namespace quameVik.Android
{
	public class FileInfoHelper
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void DelayBreak(object parLock)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void TraceMessage(string message)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool IsDirectory(string path)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool IsDirectory(FileSystemInfo fsi)
		{
			FileAttributes fileAttributes = fsi.Attributes;
			// Masking the Directory flag also matches directories that carry other attributes, for
			// example Directory|Hidden. The equality test before it is already covered by the mask
			// check. A null fsi raises NullReferenceException.
			return fileAttributes == FileAttributes.Directory || (fileAttributes & FileAttributes.Directory) == FileAttributes.Directory;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool IsFile(string path)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool IsFile(FileSystemInfo fsi)
		{
			// Any entry without the Directory bit counts as a file.
			return !FileInfoHelper.IsDirectory(fsi);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static FileSystemInfo GetFileSystemInfo(string path)
		{
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Image GetImageFromFile(string fName)
		{
			// A missing path yields null rather than an exception. A path that exists but does not
			// hold a decodable image still throws from Image.FromStream.
			if (!File.Exists(fName))
			{
				return null;
			}
			Image result;
			using (FileStream fileStream = new FileStream(fName, FileMode.Open, FileAccess.Read))
			{
				using (Image image = Image.FromStream(fileStream))
				{
					// Copying into a new Bitmap detaches the result from the stream. GDI+ needs
					// the stream of a stream-loaded Image to stay open, so returning that image
					// directly would break once the using blocks dispose the stream. The caller
					// owns the returned Bitmap and should dispose it.
					result = new Bitmap(image);
				}
			}
			return result;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool HasExistFiles(string filePath, string parMatch)
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public FileInfoHelper()
		{
		}
	}
}
