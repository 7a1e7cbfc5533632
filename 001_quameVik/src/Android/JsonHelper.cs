/*
 * Pulls one value out of a CoreFoundation JsonObject by scanning the text of each entry instead of
 * looking up a key. All four GetJsonValue overloads follow the same steps. Each finds the first
 * entry whose text contains keyPara and parses, splits that text on _JsonKey, and reads the second
 * piece as a string, whole number or boolean. The result is written only through the ref
 * parameter.
 */
using System;

namespace quameVik.Android
{
    public static class JsonHelper
    {
        /// <summary>
        /// Separator that every overload splits an entry's text on; only the piece after its first
        /// occurrence is parsed.
        /// </summary>
        private static string _JsonKey = "";
        #region
        /// <summary>
        /// Takes the text between the first and second double quote after the separator; for
        /// example, a second piece of : "abc"} yields abc.
        /// </summary>
        public static bool GetJsonValue(quameVik.CoreFoundation.JsonObject item, string keyPara, ref string valuePara)
        {
            // Matching is a plain substring test, so a key that is part of a longer name also
            // matches. An entry that matches but fails the later checks is skipped, and the scan
            // goes on.
            foreach (var jsonItem in item) {
                if (jsonItem.ToString().Contains(keyPara)) {
                    var para = jsonItem.ToString();
                    var split = para.Split(new string[] { _JsonKey }, StringSplitOptions.None);
                    if (split != null && split.Length > 1) {
                        if (split[1].Split('\"').Length > 1) {
                            valuePara = split[1].Split('\"')[1];
                            break;
                        }

                    }
                }
            }
            // Returns true even when nothing matched; valuePara then keeps the value the caller
            // passed in.
            return true;
        }

        public static bool GetJsonValue(quameVik.CoreFoundation.JsonObject item, string keyPara, ref int valuePara)
        {
            foreach (var jsonItem in item) {
                if (jsonItem.ToString().Contains(keyPara)) {
                    var para = jsonItem.ToString();
                    var split = para.Split(new string[] { _JsonKey }, StringSplitOptions.None);
                    if (split != null && split.Length > 1) {
                        if (split[1].Split(',').Length > 1) {
                            // Parses the text before the first comma as a double and truncates it,
                            // so 12.9 becomes 12. A value with no comma after it is not read, and
                            // non-numeric text makes double.Parse throw.
                            valuePara = (int)double.Parse(split[1].Split(',')[0]);
                            break;
                        }

                    }
                }
            }

            return true;
        }

        public static bool GetJsonValue(quameVik.CoreFoundation.JsonObject item, string keyPara, ref long valuePara)
        {
            foreach (var jsonItem in item) {
                if (jsonItem.ToString().Contains(keyPara)) {
                    var para = jsonItem.ToString();
                    var split = para.Split(new string[] { _JsonKey }, StringSplitOptions.None);
                    if (split != null && split.Length > 1) {
                        if (split[1].Split(',').Length > 1) {
                            // Same as the int overload, but truncated to long so whole numbers
                            // beyond the int range survive.
                            valuePara = (long)double.Parse(split[1].Split(',')[0]);
                            break;
                        }

                    }
                }
            }

            return true;
        }

        public static bool GetJsonValue(quameVik.CoreFoundation.JsonObject item, string keyPara, ref bool valuePara)
        {
            foreach (var jsonItem in item) {
                if (jsonItem.ToString().Contains(keyPara)) {
                    var para = jsonItem.ToString();
                    var split = para.Split(new string[] { _JsonKey }, StringSplitOptions.None);
                    if (split != null && split.Length > 1) {
                        if (split[1].Split(',').Length > 1) {
                            // Exact, case-sensitive comparison; any other text before the comma,
                            // including true with a leading space, sets false.
                            if (split[1].Split(',')[0] == "true") {
                                valuePara = true;
                            } else {
                                valuePara = false;
                            }
                            break;
                        }

                    }
                }
            }

            return true;
        }
        #endregion

    }
}
