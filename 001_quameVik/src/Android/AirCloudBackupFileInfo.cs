/*
 * Maps a backup file record between a JSON object and plain fields, and tests that mapping with
 * NUnit. Convert reads seven keys from a JsonObject into a new instance, and ToString writes the
 * same seven keys back out as JSON text, so parsing ToString's output with Convert gives back
 * equal field values. The nested fixture builds its cases from an embedded XML string: each Info
 * element's attributes hold the expected values and its inner text holds the JSON to parse. One
 * test checks Convert against those values; the other checks the ToString round trip.
 */
using System;
using System.Collections.Generic;
using System.Xml;
using quameVik.CoreFoundation;
using NUnit.Framework;

namespace quameVik.Android
{
    public class AirCloudBackupFileInfo
    {
        public string Path;
        public string PCMD5;
        public long PCModifyTime;
        public long PCRecvSize;
        public long PhoneModifyTime;
        public long PhoneTotalSize;
        public string PhoneMD5;

        /// <summary>
        /// Returns null for a null object; otherwise it copies each key into its field, so these
        /// key names must stay in step with ToString and with the test JSON.
        /// </summary>
        public static AirCloudBackupFileInfo Convert(JsonObject dictInfo)
        {
            if (null == dictInfo)
                return null;
            var info = new AirCloudBackupFileInfo();
            string path = dictInfo["path"];
            string pcMD5 = dictInfo["pc_md5"];
            string phoneMD5 = dictInfo["phone_md5"];
            // The JSON keys do not match the field names: phone_file_size fills PhoneTotalSize and
            // phone_file_modif_time fills PhoneModifyTime, so in the test data 23423423 ends up in
            // PhoneTotalSize.
            long phoneTotalSize = dictInfo["phone_file_size"];
            long phoneModifyTime = dictInfo["phone_file_modif_time"];
            long pcModifyTime = dictInfo["pc_modif_time"];
            long pcRecvSize = dictInfo["pc_recv_size"];
            info.Path = path;
            info.PCMD5 = pcMD5;
            info.PhoneMD5 = phoneMD5;
            info.PhoneTotalSize = phoneTotalSize;
            info.PhoneModifyTime = phoneModifyTime;
            info.PCModifyTime = pcModifyTime;
            info.PCRecvSize = pcRecvSize;
            return info;
        }

        /// <summary>
        /// Produces JSON text rather than a readable summary, using the same seven keys Convert
        /// reads, which is what lets the round trip in ToStringTest succeed.
        /// </summary>
        public override string ToString()
        {
            var jo = new JsonObject();
            jo["path"] = Path;
            jo["pc_md5"] = PCMD5;
            jo["phone_md5"] = PhoneMD5;
            jo["phone_file_size"] = PhoneTotalSize;
            jo["phone_file_modif_time"] = PhoneModifyTime;
            jo["pc_modif_time"] = PCModifyTime;
            jo["pc_recv_size"] = PCRecvSize;
            return jo.ToString();
        }

        [TestFixture]
        private class BackupFileInfoTests
        {
            /// <summary>
            /// Each Info element is one case: its attributes give the expected field values and its
            /// inner text is the JSON input, whose values must equal the attributes for ConvertTest
            /// to pass.
            /// </summary>
            private const string TestData =
                "<BackupInfos>" +
                "<Info path=\"/sdcard/DCIM/Camera/IMG_0001.jpg\" pcMD5=\"0123456789abcdef0123456789abcdef\" phoneMD5=\"fedcba9876543210fedcba9876543210\"" +
                " pcModifyTime=\"1510830812412\" pcRecvSize=\"34345\" phoneModifyTime=\"1510830800000\" phoneTotalSize=\"23423423\">" +
                "{\"path\":\"/sdcard/DCIM/Camera/IMG_0001.jpg\",\"pc_md5\":\"0123456789abcdef0123456789abcdef\",\"phone_md5\":\"fedcba9876543210fedcba9876543210\"," +
                "\"phone_file_size\":23423423,\"phone_file_modif_time\":1510830800000,\"pc_modif_time\":1510830812412,\"pc_recv_size\":34345}" +
                "</Info>" +
                "</BackupInfos>";

            private static object[] BackupInfos
            {
                get
                {
                    var doc = new XmlDocument();
                    // With no resolver set, the document loads no external resources while parsing
                    // the embedded string.
                    doc.XmlResolver = null;
                    doc.LoadXml(TestData);
                    var cases = new List<object[]>();
                    foreach (XmlElement element in doc.DocumentElement.SelectNodes("Info"))
                        cases.Add(ParseCase(element));
                    return cases.ToArray();
                }
            }

            /// <summary>
            /// NUnit finds the case source by the property name given as a string, so renaming
            /// BackupInfos breaks this link without a compile error.
            /// </summary>
            [TestCaseSource("BackupInfos")]
            [Test]
            public void ConvertTest(string path, string pcMD5, string phoneMD5, string json, long pcModifyTime, long pcRecvSize, long phoneModifyTime, long phoneTotalSize)
            {
                var info = AirCloudBackupFileInfo.Convert(JsonObject.Parse(json));
                Assert.AreEqual(path, info.Path);
                Assert.AreEqual(pcMD5, info.PCMD5);
                Assert.AreEqual(phoneMD5, info.PhoneMD5);
                Assert.AreEqual(pcModifyTime, info.PCModifyTime);
                Assert.AreEqual(pcRecvSize, info.PCRecvSize);
                Assert.AreEqual(phoneModifyTime, info.PhoneModifyTime);
                Assert.AreEqual(phoneTotalSize, info.PhoneTotalSize);
            }

            [TestCaseSource("BackupInfos")]
            [Test]
            public void ToStringTest(string path, string pcMD5, string phoneMD5, string json, long pcModifyTime, long pcRecvSize, long phoneModifyTime, long phoneTotalSize)
            {
                var info = new AirCloudBackupFileInfo();
                info.Path = path;
                info.PCMD5 = pcMD5;
                info.PhoneMD5 = phoneMD5;
                info.PCModifyTime = pcModifyTime;
                info.PCRecvSize = pcRecvSize;
                info.PhoneModifyTime = phoneModifyTime;
                info.PhoneTotalSize = phoneTotalSize;

                // Serializes the fields and then parses them back, so this fails if ToString and
                // Convert disagree on any key or value type.
                var parsed = AirCloudBackupFileInfo.Convert(JsonObject.Parse(info.ToString()));
                Assert.AreEqual(path, parsed.Path);
                Assert.AreEqual(pcMD5, parsed.PCMD5);
                Assert.AreEqual(phoneMD5, parsed.PhoneMD5);
                Assert.AreEqual(pcModifyTime, parsed.PCModifyTime);
                Assert.AreEqual(pcRecvSize, parsed.PCRecvSize);
                Assert.AreEqual(phoneModifyTime, parsed.PhoneModifyTime);
                Assert.AreEqual(phoneTotalSize, parsed.PhoneTotalSize);
            }

            /// <summary>
            /// The element order must match the test method parameters exactly: the three strings,
            /// then the JSON, then the four longs. A missing numeric attribute comes back as an
            /// empty string, which makes long.Parse throw.
            /// </summary>
            private static object[] ParseCase(XmlElement element)
            {
                return new object[]
                {
                    element.GetAttribute("path"),
                    element.GetAttribute("pcMD5"),
                    element.GetAttribute("phoneMD5"),
                    element.InnerText,
                    long.Parse(element.GetAttribute("pcModifyTime")),
                    long.Parse(element.GetAttribute("pcRecvSize")),
                    long.Parse(element.GetAttribute("phoneModifyTime")),
                    long.Parse(element.GetAttribute("phoneTotalSize"))
                };
            }
        }
    }
}
