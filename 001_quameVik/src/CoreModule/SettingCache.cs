/*
 * Holds application settings as static fields shared across the process, and turns WinForms key
 * events into hotkey text. The static constructor runs once, before the class is first used. It
 * fills every field with a default, replaces IsNeedVIP with the value read from the program ini
 * file, and then calls Load, so Load runs with the defaults already in place. GetKeyString builds
 * a modifier prefix and appends the key name that GetKeyName produces.
 */
using quameVik.CoreFoundation;
using System;
using System.Collections.Generic;
using System.Windows.Forms;
namespace quameVik.CoreModule
{
    public partial class SettingCache
    {
        public static bool RememberPwd;
        public static int AndroidBitRate;
        public static int AndroidFrameRate;
        public static int AndroidResolution;
        public static bool NormalMouseDirection;
        public static bool MouseModeClick;
        public static bool PortraitLock;
        public static int MouseSensity;
        public static int MouseWheelSensity;
        public static int MouseMoveInterval;
        public static int MouseMoveLimitMin;
        public static int MouseMoveLimitMax;
        public static string HotKeyUnlockMouse;
        public static string HotKeyBack;
        public static string HotKeyHome;
        public static string HotKeyTask;
        public static string HotKeyControlCenter;
        public static string HotKeyNoticeCenter;
        public static string HotKeyUpArrow;
        public static string HotKeyDownArrow;
        public static string ScriptDir;
        public static string TaskDir;
        public static string MappingDir;
        public static string Language;
        /// <summary>
        /// Starts as an empty list rather than null.
        /// </summary>
        public static List<string> ListHotKey;
        public static bool IsNeedVIP;
        static SettingCache()
        {
            RememberPwd = false;
            AndroidBitRate = 0;
            AndroidFrameRate = 0;
            AndroidResolution = 0;
            NormalMouseDirection = true;
            MouseModeClick = false;
            PortraitLock = true;
            MouseSensity = 50;
            MouseWheelSensity = 30;
            MouseMoveInterval = 15;
            MouseMoveLimitMin = 1;
            MouseMoveLimitMax = 1;
            // The hotkey, directory and language strings start as empty strings, not null.
            HotKeyUnlockMouse = string.Empty;
            HotKeyBack = string.Empty;
            HotKeyHome = string.Empty;
            HotKeyTask = string.Empty;
            HotKeyControlCenter = string.Empty;
            HotKeyNoticeCenter = string.Empty;
            HotKeyUpArrow = string.Empty;
            HotKeyDownArrow = string.Empty;
            ScriptDir = string.Empty;
            TaskDir = string.Empty;
            MappingDir = string.Empty;
            Language = string.Empty;
            ListHotKey = new List<string>();
            IsNeedVIP = false;
            // This overwrites the false assigned on the line above. The call reads the IsNeedVIP
            // key under the Setting section of the program ini file and passes false as its
            // default argument.
            IsNeedVIP = SettingMgr.GetValue(KeySession.Setting, SettingKey.IsNeedVIP, false, SettingMgr.ProgramIniFile);
            Load();
        }

        public static void Load()
        {
        }

        public static void Reset()
        {
        }

        /// <summary>
        /// Modifiers are written in the fixed order CTRL, ALT, SHIFT, each followed by '+', with
        /// the key name last. For example, Ctrl+Shift+A gives "CTRL+SHIFT+A" and a plain A gives
        /// "A". KeyCode carries no modifier flags, so pressing Ctrl on its own yields
        /// "CTRL+CONTROLKEY".
        /// </summary>
        public static string GetKeyString(KeyEventArgs e)
        {
            string result;
            if (e.Control)
            {
                if (e.Alt)
                {
                    if (e.Shift)
                    {
                        result = "CTRL+ALT+SHIFT" + "+" + SettingCache.GetKeyName(e.KeyCode);
                    }
                    else
                    {
                        result = "CTRL+ALT" + "+" + SettingCache.GetKeyName(e.KeyCode);
                    }
                }
                else
                {
                    if (e.Shift)
                    {
                        result = "CTRL+SHIFT" + "+" + SettingCache.GetKeyName(e.KeyCode);
                    }
                    else
                    {
                        result = "CTRL" + "+" + SettingCache.GetKeyName(e.KeyCode);
                    }
                }
            }
            else
            {
                if (e.Alt)
                {
                    if (e.Shift)
                    {
                        result = "ALT+SHIFT" + "+" + SettingCache.GetKeyName(e.KeyCode);
                    }
                    else
                    {
                        result = "ALT" + "+" + SettingCache.GetKeyName(e.KeyCode);
                    }
                }
                else
                {
                    if (e.Shift)
                    {
                        result = "SHIFT" + "+" + SettingCache.GetKeyName(e.KeyCode);
                    }
                    else
                    {
                        // With no modifier held, the result is the bare key name and contains no
                        // '+'.
                        result = SettingCache.GetKeyName(e.KeyCode);
                    }
                }
            }
            return result;
        }

        /// <summary>
        /// Escape is special-cased to "ESC"; every other key uses the name of its Keys enum value.
        /// </summary>
        private static string GetKeyName(Keys key)
        {
            string result;
            if (key == Keys.Escape)
            {
                result = "ESC";
            }
            else
            {
                // Concatenating with an empty string calls the enum's ToString. Names longer than
                // one character are uppercased, so Keys.Space becomes "SPACE" and Keys.F5 stays
                // "F5". One-character names such as "A" are returned unchanged.
                result = ((key + "").Length > 1) ? (key + "").ToUpper() : (key + "");
            }
            return result;
        }
    }
}
