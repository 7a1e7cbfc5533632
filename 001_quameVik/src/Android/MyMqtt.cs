/*
 * Keeps a process-wide cache of MQTTnet clients, keyed by an MD5 hex of their connection settings
 * and built by one static factory whose logger sends each library log message to a log file.
 * CreateMqtt and GetMqtt share that cache under a lock on the dictionary, and RemoveMqtt drops an
 * entry by instance. The class also maps device and feature enums to remote-device kinds. It holds
 * a one-shot table from pid to command: AddPid stores an entry, GetCmd reads and removes it, and
 * RemovePid discards it.
 */
using MQTTnet;
using MQTTnet.Client;
using MQTTnet.Diagnostics;
using System;
using System.Collections.Generic;
using System.Linq;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    public class MyMqtt
    {
        static MqttNetEventLogger logger;
        static MqttFactory factory;
        public static MqttFactory Factory
        {
            get { return factory; }
        }

        static object rtcCLock = new object();
        static Dictionary<string, MqttRTCClient> dictRtcClients = new Dictionary<string, MqttRTCClient>();

        //保存mqtt实例
        static object mqttLock = new object();
        static Dictionary<string, MqttClient> dictMqtts = new Dictionary<string, MqttClient>();

        //var pid str
        static Dictionary<string, string> dictS2S = new Dictionary<string, string>();

        /// <summary>
        /// The logger is hooked up before the factory is built, so the factory is created with a
        /// logger that already forwards its messages to WriteLog.
        /// </summary>
        static MyMqtt()
        {
            logger = new MqttNetEventLogger();
            logger.LogMessagePublished += (a, b) => { MyMqtt.WriteLog("", b.LogMessage.Message); };
            factory = new MqttFactory(logger);
        }

        /// <summary>
        /// Appends the message through MyLog.LogFile, using a fixed path template with a {0}
        /// placeholder.
        /// </summary>
        static void WriteLog(string fromClientID, string content,bool newLine=true)
        {
            MyLog.LogFile(content, "d:\\z17\\mqtt_localhost_2345_{0}.txt", true);
        }

        /// <summary>
        /// Lookup only: returns the cached client for these settings, or null when none has been
        /// created yet.
        /// </summary>
        public static MqttClient GetMqtt(string mqttUrl, int mqttPort, string mqttClientID, string mqttUserName, string mqttPwd)
        {
            return CreateMqtt(mqttUrl, mqttPort, mqttClientID, mqttUserName, mqttPwd, false);
        }

        public static MqttClient CreateMqtt(string mqttUrl, int mqttPort, string mqttClientID, string mqttUserName, string mqttPwd, bool autoCreate = true)
        {
            MqttClient mqtt = null;
            lock(dictMqtts)
            {
                // All five settings go into the key, so "host", 1883, "c1", "u", "p" hashes
                // "host_1883_c1_u_p". Calls with identical values share one client, and changing
                // any field, even the password, yields a separate client.
                var key = Common.GetMd5Hex(string.Format("{0}_{1}_{2}_{3}_{4}", mqttUrl, mqttPort, mqttClientID, mqttUserName, mqttPwd));
                if (dictMqtts.ContainsKey(key))
                {
                    mqtt = dictMqtts[key];
                }
                else
                {
                    // With autoCreate false a cache miss leaves mqtt null, which is how GetMqtt
                    // reports "not found".
                    if (autoCreate)
                    {
                        mqtt = (MqttClient)factory.CreateMqttClient();
                        dictMqtts[key] = mqtt;
                    }
                }
            }
            return mqtt;
        }

        /// <summary>
        /// Matches by reference, not by settings; a null argument or a client that is not cached
        /// changes nothing.
        /// </summary>
        public static void RemoveMqtt(MqttClient mqtt)
        {
            if(mqtt==null)
                return;

            foreach (var pair in dictMqtts)
            {
                if(pair.Value == mqtt)
                {
                    dictMqtts.Remove(pair.Key);
                    // Leaving the loop right after Remove is required, because a Dictionary throws
                    // on the next step of an enumeration once it has been modified.
                    break;
                }
            }
        }

        /// <summary>
        /// Lowercases the enum name and tests substrings in a fixed order, so the first match wins;
        /// a value named IPhone would become "iphone" and hit the "phone" branch. Phone, pad and
        /// tablet/tv pick their Camera variant only for MqttFeatureType.Camera. Laptop maps to
        /// WebCast whatever the feature, and any other name stays Unknown.
        /// </summary>
        public static RTCRemoteDeviceType GetRemoteDeviceType(MqttDeviceType deviceType, MqttFeatureType featureType)
        {
            var remoteDeviceType = RTCRemoteDeviceType.Unknown;
            var ss = deviceType.ToString().ToLower();
            if (ss.Contains("phone"))
            {
                remoteDeviceType = featureType == MqttFeatureType.Camera ? RTCRemoteDeviceType.MobilePhoneCamera : RTCRemoteDeviceType.MobilePhone;
            }
            else if (ss.Contains("ipad"))
            {
                remoteDeviceType = featureType == MqttFeatureType.Camera ? RTCRemoteDeviceType.MobilePadCamera : RTCRemoteDeviceType.MobilePad;
            }
            else if (ss.Contains("tablet") || ss.Contains("tv"))
            {
                remoteDeviceType = featureType == MqttFeatureType.Camera ? RTCRemoteDeviceType.MobileTabletCamera : RTCRemoteDeviceType.MobileTablet;
            }
            else if (ss.Contains("laptop"))
            {
                remoteDeviceType = RTCRemoteDeviceType.WebCast;
            }

            return remoteDeviceType;
        }

        /// <summary>
        /// Returns Auto for every device type.
        /// </summary>
        public static RTCRemoteVideoRotateMode GetRemoteVideoRotateMode(RTCRemoteDeviceType deviceType)
        {
            return RTCRemoteVideoRotateMode.Auto;

        }

        /// <summary>
        /// A null or empty pid is ignored, and a repeated pid overwrites the earlier command.
        /// </summary>
        public static void AddPid(string pid, string cmd)
        {
            try
            {
                if (string.IsNullOrEmpty(pid)) return;

                dictS2S[pid] = cmd;
            }
            catch (Exception e)
            {
                Console.WriteLine(e.ToString());
                return;
            }
        }

        /// <summary>
        /// A null pid makes ContainsKey throw; the exception is caught, printed to the console, and
        /// nothing is removed.
        /// </summary>
        public static void RemovePid(string pid)
        {
            try
            {
                if (dictS2S.ContainsKey(pid))
                {
                    dictS2S.Remove(pid);
                }
            }
            catch (Exception e)
            {
                Console.WriteLine(e.ToString());
                return;
            }
        }

        /// <summary>
        /// One-shot read: the first call for a pid returns its command and deletes it, and a second
        /// call returns an empty string. A null pid throws inside the try and also yields an empty
        /// string.
        /// </summary>
        public static string GetCmd(string pid)
        {
            string cmd = string.Empty;
            try
            {
                if (dictS2S.ContainsKey(pid))
                {
                    cmd = dictS2S[pid];
                    dictS2S.Remove(pid);
                }
            }
            catch (Exception e)
            {
                Console.WriteLine(e.ToString());
                return cmd;
            }
            return cmd;
        }
    }
}
