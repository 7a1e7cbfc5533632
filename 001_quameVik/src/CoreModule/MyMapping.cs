/*
 * Holds static state for key maps made of skKeyInfo values: a current map, a string-keyed
 * dictionary of maps, a config file path, a reload flag and a current key. It also offers static
 * entry points to create, load, reload, save, delete and run maps against a BluetoothDevice. As
 * the bodies stand, every setter drops its value and the list and lookup members return null. Run,
 * Save, Delete and the OpenMapping getter return true, and the void members do nothing, so callers
 * get the same answer whatever they pass.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using quameVik.CoreFoundation;
using quameVik.Device;
using NAudio.Wave;

namespace quameVik.CoreModule
{
    public class MyMapping
    {
        public static event EventHandler<skKeyInfo> AddMap;

        private static skKeyInfo _CurrentMap;
        public static skKeyInfo CurrentMap
        {
            get
            {
                return _CurrentMap;
            }
            set
            {
            }
        }

        private static Dictionary<string, skKeyInfo> _OpenMapping = new Dictionary<string, skKeyInfo>();
        public static bool OpenMapping
        {
            get
            {


                return true;
            }
            set
            {
            }
        }

        public static List<skKeyInfo> ListMap
        {
            get
            {
                return null;
            }
        }

        public static List<string> CurrentListMapKey
        {
            get
            {
                return null;
            }
        }

        /// <summary>
        /// Built once, when the type is first used, as config/config.sk under
        /// Folder.DocumentFolder. Path.Combine joins the parts with the platform's directory
        /// separator.
        /// </summary>
        private static string _ConfigPath = Path.Combine(Folder.DocumentFolder, Path.Combine("config", "config.sk"));
        private static bool NoMappingReload = false;
        private static string _CurrentKey = string.Empty;




        public static void Init(string defaultName)
        {
        }
        private static void UpdateData()
        {
        }
        public static string GetMapName()
        {
            return null;
        }
        public static skKeyInfo NewMap()
        {
            return null;
        }
        private static void Val_EventData(object sender, skKeyInfo info)
        {
        }
        /// <summary>
        /// The key comes either as a Windows Forms Keys value or as a string code. Only this
        /// overload lets info be left out, and it then defaults to null.
        /// </summary>
        public static bool Run(BluetoothDevice dev, Keys keyData, skKeyInfo info = null)
        {
            return true;
        }
        public static bool Run(BluetoothDevice dev, string keyCode, skKeyInfo info)
        {
            return true;
        }
        public static skKeyInfo Load(string mapPath, skKeyInfo infoDefault = null)
        {
            return null;
        }
        public static void Reload()
        {
        }
        public static void SaveCurrentMap(skKeyInfo info)
        {
        }
        public static bool Save(skKeyInfo info)
        {
            return true;
        }
        public static void SaveConfig(string mapPath)
        {
        }
        public static bool Delete(string mapPath)
        {
            return true;
        }
    }
}
