/*
 * Manages scripts tied to Bluetooth devices and keeps them in two static registries, one keyed by
 * device and one keyed by script file path. All state is static and is set up once by the static
 * constructor. That constructor runs module setup, gives every field a non-null empty value,
 * derives the config folder and default script path only when configuration is ready, and calls
 * StartInit last. The public surface covers loading, saving, deleting and reloading scripts,
 * starting, stopping and running them per device, and a script loop thread. It also exposes
 * AddAction and AddScript events typed on scActionItem and scActionInfo.
 */
using System;
using System.Collections.Generic;
using System.Threading;
using System.IO;
using System.Runtime.CompilerServices;
using quameVik.CoreFoundation;
namespace quameVik.CoreModule
{
    /// <summary>
    /// Every member is static, so all callers in the process share one pair of registries, one
    /// default path and one loop thread reference.
    /// </summary>
    public class MyScript : Object
    {
        /// <summary>
        /// Delegate field of the same type as the AddAction event, taking handlers that receive an
        /// scActionItem.
        /// </summary>
        private static EventHandler<scActionItem> addActionHandler;
        /// <summary>
        /// Delegate field of the same type as the AddScript event, taking handlers that receive an
        /// scActionInfo.
        /// </summary>
        private static EventHandler<scActionInfo> addScriptHandler;
        /// <summary>
        /// Public and writable, so any caller can overwrite it; it stays string.Empty when
        /// IsConfigReady returns false in the static constructor.
        /// </summary>
        public static string mDefaultScriptPath;
        /// <summary>
        /// Keyed by BluetoothDevice with the default comparer, so two device objects map to the
        /// same script only if that type's Equals and GetHashCode treat them as equal.
        /// </summary>
        private static Dictionary<BluetoothDevice, scActionInfo> dictDeviceScript;
        /// <summary>
        /// Uses the default ordinal string comparer, so paths that differ only in letter case or
        /// separator style are stored as separate keys.
        /// </summary>
        private static Dictionary<string, scActionInfo> dictPathScript;
        /// <summary>
        /// Remains string.Empty unless configuration was ready when the type was first used.
        /// </summary>
        private static string configFolder;
        /// <summary>
        /// A single Thread reference, so at most one script loop thread is tracked at a time.
        /// </summary>
        private static Thread scriptLoopThread;

        /// <summary>
        /// Runs once, before the first access to any static member. InitializeModule is called
        /// before any field is assigned, so at that moment both dictionaries are still null. The
        /// fields are then set to empty values so that they are never null afterwards, even when
        /// configuration is not ready.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        static MyScript()
        {
            InitializeModule();
            mDefaultScriptPath = string.Empty;
            dictDeviceScript = new Dictionary<BluetoothDevice, scActionInfo>();
            dictPathScript = new Dictionary<string, scActionInfo>();
            configFolder = string.Empty;
            // Read from GetAlwaysOutputLog during setup; the value is kept only in this local.
            var blnAlwaysOutputLog = GetAlwaysOutputLog();
            // When this check is false, both configFolder and mDefaultScriptPath keep the empty
            // strings assigned above.
            if (IsConfigReady())
            {
                // The text lookup and ConcatPath both return object. The casts throw
                // InvalidCastException if they get a non-string, while a null result passes
                // through as null.
                configFolder = (string)ConcatPath(Folder.DocumentFolder, GetText(476684));
                // Path.Combine throws ArgumentNullException if either part is null. If the second
                // part is a rooted path, the result is that part alone and SettingCache.ScriptDir
                // is dropped.
                mDefaultScriptPath = Path.Combine(SettingCache.ScriptDir, (string)GetText(476708));
            }
            // Called last, after every static field has its initial value.
            StartInit();
        }
        public static event EventHandler<scActionItem> AddAction
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add
            {
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove
            {
            }
        }
        public static event EventHandler<scActionInfo> AddScript
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add
            {
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove
            {
            }
        }
        public static List<scActionInfo> ListScript
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return default;
            }
        }
        public static Dictionary<string, scActionInfo> DictPathScript
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return default;
            }
        }
        /// <summary>
        /// Read-only counterpart of the public mDefaultScriptPath field.
        /// </summary>
        public static string DefaultScriptPath
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return default;
            }
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void StopThreadScriptLoop()
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void ThreadScriptLoop(BluetoothDevice dev, scActionInfo info, EventHandler<scActionItem> callback)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        static void ScriptLoopWorker(object a)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void Init()
        {
        }
        // 启动脚本
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool Start(BluetoothDevice dev, scActionInfo info)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool Stop(BluetoothDevice dev)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        static void OnAddAction(object a, scActionItem b)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        static void OnAddScript(object a, scActionInfo b)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        static void OnActionCallback(object a, ActionArgs b)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool Run(BluetoothDevice dev, scActionInfo info, EventHandler<scActionItem> callback)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static scActionInfo Load(string scriptPath)
        {
            return default;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void Reload()
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool Save(scActionInfo info)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void SaveConfig(string scriptPath)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool Delete(string scriptPath)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void InitializeModule()
        {
        }

        /// <summary>
        /// Takes an integer id and returns object; the static constructor casts its result to
        /// string for both derived paths.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetText(int a)
        {
            return null;
        }

        /// <summary>
        /// Returns object; in the static constructor its first argument is Folder.DocumentFolder
        /// and its result is cast to string.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ConcatPath(object a, object b)
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void StartInit()
        {
        }

        /// <summary>
        /// Called once from the static constructor to decide whether the folder and default script
        /// path are derived.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsConfigReady()
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool GetAlwaysOutputLog()
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetOutputLog(object a, bool blnAlwaysOutputLog)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void WriteLog(object a, object b)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static DateTime GetNow()
        {
            return default;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetDeviceScript(object a, object b)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void StartThread(object a)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object LoadScriptFile(object a)
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AbortThread(object a)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool RunScript(object a, object b, object c, object e)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsThreadAlive(object a)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AddPathScript(object a, object b)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void RemovePathScript(object a)
        {
        }
    }
}
