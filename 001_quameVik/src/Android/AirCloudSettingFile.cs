/*
 * Reads the settings JSON for an AirCloud device and returns its lts section as an AirCloudLTS.
 * When the settings file has no lts object, the values come from the top-level UUID, PhonePassword
 * and BackupSocketPort keys. Those values are written into a separate LTS JSON file, which is
 * created hidden if it is absent, and that file's lts section is then loaded.
 */
using System;
using System.Text;
using quameVik.CoreFoundation;
using System.IO;
using NLog;
using MobileDevice;
using System.Security.Cryptography;
 
using Microsoft.VisualBasic;
 
using System.Windows.Forms;
 
using System.Web;
using System.Xml.Serialization;
using System.Runtime.Serialization.Formatters.Binary;
using System.Management;
using System.ServiceProcess;
using NAudio.Wave;
using System.Data.SQLite;
 
using MobileDevice.MobileSync;
using System.Security.Cryptography.X509Certificates;
using System.Net.NetworkInformation;
using System.Net.Sockets;
using System.Runtime.CompilerServices;
using quameVik.CoreTag;
using MobileDevice.iPhoneService;
using System.Security.Principal;
using System.Security.AccessControl;
using System.Security;
using MobileDevice.Usbmuxd;
using Microsoft.Win32;
using quameVik.JALTAVEX2_0;

namespace quameVik.Android
{
    public class AirCloudSettingFile : quameVik.Android.IAirCloudSettingFile
    {
        string lts;
        /// <summary>
        /// joContents is set to the parsed settings before anything else, so callers get null for
        /// it only when the settings file is missing, which is also the only case where the result
        /// is null.
        /// </summary>
        public AirCloudLTS GetLTS(out JsonObject joContents, string settingsFile)
        {
            joContents = null;
            if (File.Exists(settingsFile) == false)
                return null;
            var contents4LTS = File.ReadAllText(settingsFile);
            joContents = JsonObject.Parse(contents4LTS);
            var lts = joContents["lts"] as JsonObject;
            if (null == lts)//当旧的aircloud时
            {
                string udid = joContents["UUID"];
                string password = joContents["PhonePassword"];
                int port = joContents["BackupSocketPort"];
                // An LtsPath value in the settings overrides the default LTS.Setting.json in the
                // settings file's folder.
                string ltsPath = joContents["LtsPath"] ?? Path.Combine(Path.GetDirectoryName(settingsFile), "LTS.Setting.json");
                var joContents4Lts = File.Exists(ltsPath) ? JsonObject.Parse(File.ReadAllText(ltsPath)) : null;
                // A missing LTS file is created from scratch. An existing one keeps its other
                // keys, and only these three lts entries are overwritten before it is saved again.
                if (null == joContents4Lts)
                {
                    joContents4Lts = new JsonObject();
                    joContents4Lts["lts"] = lts = new JsonObject();
                    lts["udid"] = udid;
                    lts["password"] = password;
                    lts["soldeLiaPort"] = port;
                    joContents4Lts.Save(ltsPath);
                    // SetAttributes replaces the file's attributes with Hidden alone, and it runs
                    // only when the file is first created.
                    File.SetAttributes(ltsPath, FileAttributes.Hidden);
                }
                else
                {
                    joContents4Lts["lts"]["udid"] = udid;
                    joContents4Lts["lts"]["password"] = password;
                    joContents4Lts["lts"]["soldeLiaPort"] = port;
                    joContents4Lts.Save(ltsPath);
                    lts = joContents4Lts["lts"] as JsonObject;
                }
            }
            return lts.Load<AirCloudLTS>();
        }

        public AirCloudBackupFileInfo GetLastFileInfo(string settingsFile)
        {
            return null;
        }

        public String GetAirCloudBackupPath(AirDevice dev)
        {
            return null;
        }
    }
}
