/*
 * Carries the header of a task socket message: sender identity, command, transfer direction,
 * network endpoint, file details and a list of per-file task arguments. Convert builds one from a
 * parsed JsonObject, reading each field by its key and turning enum fields from text with
 * Enum.Parse. ParseDevice builds the nested Device the same way. A nested NUnit fixture feeds
 * XML-defined cases into a test that sets header fields and reads them back.
 */
using quameVik.CoreFoundation;
using NUnit.Framework;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml;

namespace quameVik.Android
{
    public class TaskSocketHeader
    {
        public string DeviceId;
        public string ChannelId;
        public string UserID;
        public string UserName;
        public string DeviceModel;
        public AirDeviceType DeviceType;

        public int CommandType;
        public AirTransferFrom From;
        public JsonArray FileList;
        public AirNetOption NetInfo;
        public AirTargetType TaskType;
        public string Msg;

        public string FileName;
        public long FileLength;
        public long TotalLength;
        public AirDevice Device;
        public bool IsDir;
        public long Bid;
        public int Ver;
        public bool IsValid;
        public AirTransferVerifyState VerifyStatus;
        public int TaskCount;
        public List<AirFileArgs> Tasks;
        public string EventString;
        /// <summary>
        /// Reads the nested Device object; DeviceStatus is set to Connected rather than read from
        /// the JSON, and DeviceType goes through Enum.Parse, which throws ArgumentException for
        /// text that is neither a member name nor a number.
        /// </summary>
        static AirDevice ParseDevice(JsonObject json)
        {
            return new AirDevice()
            {
                DeviceID = json["DeviceID"].ToString(),
                ChannelId = json["ChannelId"].ToString(),
                DeviceStatus = AirDeviceStatus.Connected,
                DeviceType = (AirDeviceType)Enum.Parse(typeof(AirDeviceType), json["DeviceType"].ToString()),
                Model = json["Model"].ToString(),
                Name = json["Name"].AsString,
                UserId = json["UserId"].AsString,
                UserName = json["UserName"].AsString.Replace(@"/n", ""),
            };
        }

        /// <summary>
        /// Every listed key is read with no presence check, including the nested NetInfo object
        /// with Ip, Port and Type and the Tasks array. The two-argument Enum.Parse calls here are
        /// case-sensitive, so an enum name with different casing throws instead of parsing.
        /// </summary>
        public static TaskSocketHeader Convert(JsonObject json)
        {
            TaskSocketHeader header = new TaskSocketHeader()
            {
                DeviceId = json["DeviceId"].AsString,
                ChannelId = json["ChannelId"].AsString,
                UserID = json["UserID"].AsString,
                UserName = json["UserName"].AsString,
                DeviceModel = json["DeviceModel"],
                DeviceType = (AirDeviceType)Enum.Parse(typeof(AirDeviceType), json["DeviceType"].ToString()),
                CommandType = json["CommandType"],
                From = (AirTransferFrom)Enum.Parse(typeof(AirTransferFrom), json["From"].AsString),
                FileName = json["FileName"].AsString,
                Device = ParseDevice(json["Device"].AsObject),
                IsDir = json["IsDir"].AsBoolean,
                IsValid = json["IsValid"].AsBoolean,
                Bid = json["Bid"].AsLong,
                Ver = json["Ver"].AsInt,
                FileLength = json["FileLength"].AsLong,
                VerifyStatus = (AirTransferVerifyState)Enum.Parse(typeof(AirTransferVerifyState), json["VerifyStatus"].AsString),
                FileList = json["FileList"].AsArray,
                NetInfo = new AirNetOption()
                {
                    IPAddress = json["NetInfo"]["Ip"].AsString,
                    Port = json["NetInfo"]["Port"].AsInt,
                    Type = (AirNetType)Enum.Parse(typeof(AirNetType), json["NetInfo"]["Type"].AsString)
                },
                TaskType = (AirTargetType)Enum.Parse(typeof(AirTargetType), json["TaskType"].AsString),
                Msg = json["Msg"].AsString,
                Tasks = (from o in json["Tasks"].AsArray
                         select new AirFileArgs()
                         {
                             // Each Tasks entry becomes one AirFileArgs in array order;
                             // ElapsedTime holds a tick count, so 10000000 becomes a one-second
                             // TimeSpan.
                             FileLength = o["FileLength"].AsLong,
                             FileName = o["FileName"].AsString,
                             FileMode = o["FileMode"].AsString,
                             LastWriteTimeSeconds = o["LastWriteTimeSeconds"].AsLong,
                             UniqueId = o["UniqueId"].AsLong,
                             ProgressMax = o["ProgressMax"].AsInt,
                             ProgressValue = o["ProgressValue"].AsInt,
                             ElapsedTime = new TimeSpan(o["ElapsedTime"].AsLong),
                             IsDoneTransfer = o["IsDoneTransfer"].AsBoolean,
                             TaskId = o["TaskId"].AsLong,
                             GoingTransfer = o["GoingTransfer"].AsBoolean,
                             Error = o["Error"].AsString,
                         }).ToList()
            };

            return header;
        }
        [TestFixture]
        private class TaskSocketHeaderTests
        {
            /// <summary>
            /// Each header element is one test case: x, c and a hold the device id, channel id and
            /// message, while b, d, e and z give From, TaskType, DeviceType and the AppCommand that
            /// becomes CommandType. A numeric text such as "0" parses to the enum value 0.
            /// </summary>
            private const string TestCasesXml = "<headers><header x=\"device-1\" c=\"channel-1\" a=\"message\" b=\"0\" d=\"0\" e=\"0\" z=\"0\" /></headers>";

            /// <summary>
            /// TestCaseSource finds the TaskSocketHeaders property by its name, so renaming that
            /// property leaves this test without cases.
            /// </summary>
            [Test]
            [TestCaseSource("TaskSocketHeaders")]
            public void HeaderFieldsTest(string deviceId, string channelId, string msg, AirTransferFrom from, AirTargetType taskType, AirDeviceType deviceType, int commandType)
            {
                // The header is built by an object initializer rather than Convert, so the
                // assertions only confirm that the fields hold what was assigned.
                TaskSocketHeader header = new TaskSocketHeader()
                {
                    DeviceId = deviceId,
                    ChannelId = channelId,
                    Msg = msg,
                    From = from,
                    TaskType = taskType,
                    DeviceType = deviceType,
                    CommandType = commandType
                };

                Assert.AreEqual(deviceId, header.DeviceId);
                Assert.AreEqual(channelId, header.ChannelId);
                Assert.AreEqual(msg, header.Msg);
                Assert.AreEqual(from, header.From);
                Assert.AreEqual(taskType, header.TaskType);
                Assert.AreEqual(deviceType, header.DeviceType);
                Assert.AreEqual(commandType, header.CommandType);
            }

            /// <summary>
            /// The XML is parsed again on every read of this property.
            /// </summary>
            private static object[] TaskSocketHeaders
            {
                get
                {
                    XmlDocument document = new XmlDocument();
                    document.LoadXml(TestCasesXml);
                    return ReadTestCases(document.DocumentElement);
                }
            }

            /// <summary>
            /// A null element yields no cases. Each child element becomes a seven-value array whose
            /// order must match HeaderFieldsTest's parameters. The enums parse case-insensitively
            /// here, and the AppCommand value is cast to int because CommandType is an int.
            /// </summary>
            private static object[] ReadTestCases(XmlElement element)
            {
                if (element == null)
                    return new object[0];

                return (from o in element.ChildNodes.OfType<XmlElement>()
                        select new object[7]
                        {
                        o.GetAttribute("x"),
                        o.GetAttribute("c"),
                        o.GetAttribute("a"),
                        Enum.Parse(typeof(AirTransferFrom), o.GetAttribute("b"), true),
                        Enum.Parse(typeof(AirTargetType), o.GetAttribute("d"), true),
                        Enum.Parse(typeof(AirDeviceType), o.GetAttribute("e"), true),
                        (int)Enum.Parse(typeof(AppCommand), o.GetAttribute("z"), true)
                        }).ToArray();
            }
        }
    }
}
