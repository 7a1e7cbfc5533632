/*
 * Persists remote-support access codes as a JSON list in the user data folder, each with remarks,
 * key data and a use count; the list is read back whole and rewritten whole.
 */
using System.Collections.Generic;
using System.IO;
using System.Web.Script.Serialization;

namespace quameVik.Android
{
    public class AirRemoteSupportHistory
    {
            public string Code;
            public string Remark;
            public string RemarkEx;
            public AirRemoteSupportHistory(string strCode, string strRemark, string strRemarkEx)
            {
                Code = strCode;
                Remark = strRemark;
                RemarkEx = strRemarkEx;
            }
            public AirRemoteSupportHistory() { }
            // The settings code reads the code and its remark under these names.
            [ScriptIgnore] public string SCode { get { return Code; } set { Code = value; } }
            /// <summary>
            /// Like SCode above, ScriptIgnore keeps this alias out of the JSON, so each value is
            /// stored once, under Code or Remark.
            /// </summary>
            [ScriptIgnore] public string CustomCodeName { get { return Remark; } set { Remark = value; } }
            public bool HasPubKey;
            public int HasUseCount;
            public string PubKey;
            public int RemarkType;

            private static string HistoryFile
            {
                // Rebuilt on each access from the current user data folder.
                get { return Path.Combine(AirSetting.GetUserDataFolder(), @"RemoteSupportHistory.json"); }
            }

            /// <summary>
            /// The saved access codes in stored order; an empty list when nothing is saved yet.
            /// </summary>
            public static List<AirRemoteSupportHistory> GetRemoteSupportHistory()
            {
                try
                {
                    // A missing file, a JSON null, or any read or parse exception all fall through
                    // to an empty list.
                    if (File.Exists(HistoryFile))
                        return new JavaScriptSerializer().Deserialize<List<AirRemoteSupportHistory>>(File.ReadAllText(HistoryFile)) ?? new List<AirRemoteSupportHistory>();
                }
                catch (System.Exception) { }
                return new List<AirRemoteSupportHistory>();
            }

            public static void SaveSuportHistory(List<AirRemoteSupportHistory> list)
            {
                // Overwrites the whole file with the given list; I/O and serializer exceptions
                // reach the caller.
                File.WriteAllText(HistoryFile, new JavaScriptSerializer().Serialize(list));
            }
    }

}
