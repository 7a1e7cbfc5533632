/*
 * Fills a static map from file names to folder paths when the type is first used. It reads each
 * file in a folder under the roaming application data and takes a location string from its text.
 * That location is kept if it is an existing directory; otherwise, if it splits on a colon into
 * two parts, the second part is read as a Guid and the matching known folder's path is kept. The
 * class also declares user32, shell32 and ole32 imports for window lookup, known-folder paths and
 * OLE drag and drop.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;

namespace quameVik.CoreFoundation
{
    public class DragDropHelper
    {
        private static Dictionary<string, string> mLibraryPaths;
        private static object mShell;

        [DllImport("user32.dll")]
        public static extern IntPtr GetParent(IntPtr hWndParent);

        [DllImport("user32.dll")]
        public static extern IntPtr GetForegroundWindow();

        [DllImport("user32.dll")]
        public static extern IntPtr FindWindow(string className, string windowText);

        [DllImport("user32.dll")]
        public static extern IntPtr FindWindowEx(IntPtr hWndParent, IntPtr hWndChild, string className, string windowText);

        [DllImport("user32.dll")]
        public static extern IntPtr EnumWindows(IntPtr hCallBack, IntPtr hParam);

        [DllImport("user32.dll")]
        public static extern IntPtr EnumChildWindows(IntPtr hWndParent, IntPtr hCallBack, IntPtr hParam);

        /// <summary>
        /// With VBByRefStr the string is passed as a writable buffer, so the caller supplies a
        /// string at least nSize characters long and reads the result back from it.
        /// </summary>
        [DllImport("user32.dll")]
        public static extern int GetClassName(IntPtr hWnd, [MarshalAs(UnmanagedType.VBByRefStr)] ref string lpReturnedString, int nSize);

        [DllImport("user32.dll")]
        public static extern int GetWindowText(IntPtr hWnd, [MarshalAs(UnmanagedType.VBByRefStr)] ref string lpReturnedString, int nSize);

        /// <summary>
        /// Returns 0 on success and hands back a string in COM task memory, which the caller frees
        /// with Marshal.FreeCoTaskMem.
        /// </summary>
        [DllImport("shell32.dll")]
        public static extern int SHGetKnownFolderPath([MarshalAs(UnmanagedType.LPStruct)] Guid hGuid, uint dwFlags, IntPtr hToken, ref IntPtr hPath);

        /// <summary>
        /// OLE must be initialized on the calling thread before a window can be registered as a
        /// drop target.
        /// </summary>
        [DllImport("ole32.dll", CharSet = CharSet.Auto, ExactSpelling = true)]
        public static extern int RegisterDragDrop(HandleRef hwnd, IOleDropTarget target);

        [DllImport("ole32.dll", ExactSpelling = true, SetLastError = true)]
        private static extern int OleInitialize(int p0);

        [DllImport("ole32.dll", CharSet = CharSet.Auto, ExactSpelling = true, SetLastError = true)]
        public static extern int OleUninitialize();

        static DragDropHelper()
        {
            mLibraryPaths = new Dictionary<string, string>();
            // Any failure in here, including creating the COM object, ends the scan and leaves the
            // map with whatever entries were added so far.
            try
            {
                mShell = Activator.CreateInstance(Type.GetTypeFromCLSID(new Guid("")));
                string libraryFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "");
                if (!Directory.Exists(libraryFolder))
                {
                    // Without the folder the map stays empty.
                    return;
                }

                string[] libraryFiles = Directory.GetFiles(libraryFolder, "");
                foreach (string libraryFile in libraryFiles)
                {
                    string location = SearchXml(File.ReadAllText(libraryFile, Encoding.UTF8));
                    if (Directory.Exists(location))
                    {
                        string name = Path.GetFileName(libraryFile);
                        // Names come from one directory listing, so each key is added at most
                        // once.
                        mLibraryPaths.Add(name, location);
                    }
                    else
                    {
                        string[] parts = location.Split(new char[] { ':' });
                        if (parts.Length == 2)
                        {
                            // A drive path such as D:\Music also splits into two parts, but the
                            // Guid constructor throws on \Music; this catch skips just that file
                            // so the loop goes on.
                            try
                            {
                                string folderId = parts[1];
                                IntPtr pathPtr = IntPtr.Zero;
                                if (SHGetKnownFolderPath(new Guid(folderId), 0u, IntPtr.Zero, ref pathPtr) == 0)
                                {
                                    string name = Path.GetFileName(libraryFile);
                                    mLibraryPaths.Add(name, Marshal.PtrToStringUni(pathPtr));
                                    // Freed only after PtrToStringUni has copied the string out.
                                    Marshal.FreeCoTaskMem(pathPtr);
                                }
                            }
                            catch (Exception)
                            {
                            }
                        }
                    }
                }
            }
            catch (Exception)
            {
            }
        }

        public DragDropHelper()
        {
        }

        public static string SearchXml(string strPlist)
        {
            return null;
        }

        private static void CheckWindow(IntPtr hWnd, IntPtr lParam)
        {
        }

        public static string GetCurrentWindowsExplorerPath()
        {
            return null;
        }
    }
}
