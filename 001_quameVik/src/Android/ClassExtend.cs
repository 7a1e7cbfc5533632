/*
 * Extension methods that convert between strings, byte arrays, booleans, numbers, dates, arrays
 * and JSON values. Most conversions do not throw on bad input and instead return a fallback: null,
 * an empty string, zero, the current UTC time or a default the caller passes in. Base64 failures
 * are logged through Common.LogException. Format strings, separators and markers come from
 * StringEncipher.DecryptByCLOUD on each call. Numeric parsing is handed to Common and JSON work to
 * MyJson, ToStr sends arrays to Join, and ToValue picks a typed value out of a JsonObject by
 * switching on the requested type.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Runtime.CompilerServices;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    public static class ClassExtend
    {
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string GetAbsoluteUrl(this string urlSource)
        {
            // Finds the first occurrence of a decrypted marker and keeps only the text before it.
            // For example, if the marker starts at index 3 of a seven-character string, the first
            // three characters are returned.
            int n = urlSource.IndexOf(StringEncipher.DecryptByCLOUD("satest=B6F48F4933D6A20905A0EAE86EB53B13"));
            // The test n <= 0 covers two cases: the marker is absent (-1), or it sits at index 0,
            // where cutting would leave an empty string. In both cases the input comes back
            // unchanged.
            if (n <= 0)
            {
                return urlSource;
            }
            return urlSource.Substring(0, n);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static byte[] FromBase64String(this string strContent)
        {
            // Stays null when decoding fails, so callers must check for null rather than catch an
            // exception. A null input also ends up here, because Convert throws
            // ArgumentNullException, which is caught.
            byte[] data = null;
            try
            {
                data = Convert.FromBase64String(strContent);
            }
            catch (Exception er)
            {
                Common.LogException(er.ToString(), StringEncipher.DecryptByCLOUD("satest=9E8C487A07C192D5ECC0A1366646A33F"));
            }
            return data;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string ToBase64String(this byte[] arrData)
        {
            // Falls back to an empty string if Convert throws, for example on a null array, so the
            // result is never null.
            string strValue = string.Empty;
            try
            {
                strValue = Convert.ToBase64String(arrData);
            }
            catch (Exception er)
            {
                Common.LogException(er.ToString(), StringEncipher.DecryptByCLOUD("satest=B0FEE7F9C341553C2C8EC2D8A2F82933"));
            }
            return strValue;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static int ToInt(this bool blnValue)
        {
            if (!blnValue)
            {
                return 0;
            }
            return 1;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string ToIntString(this bool blnValue)
        {
            // Gives "1" for true and "0" for false.
            int n = blnValue.ToInt();
            return n.ToString();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string ToCNString(this DateTime dt)
        {
            // Each of the four formatters passes a different format string from DecryptByCLOUD to
            // DateTime.ToString, so the output shape depends entirely on that decrypted value.
            return dt.ToString(StringEncipher.DecryptByCLOUD("satest=972C571223EFB7949A9B77EE9AAB0685"));
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string ToCNStringLessSecond(this DateTime dt)
        {
            return dt.ToString(StringEncipher.DecryptByCLOUD("satest=A8FE229F621B36F5E0E37A2F56BA21C5"));
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string ToCNDateString(this DateTime dt)
        {
            return dt.ToString(StringEncipher.DecryptByCLOUD("satest=E043F12FC9EE1A42CD6959568F73E15A"));
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string ToPathString(this DateTime dt)
        {
            return dt.ToString(StringEncipher.DecryptByCLOUD("satest=A194007D24F3EE3E70C5FA4D9C66D57A"));
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string SerializeToJsonString(this object objValue, bool useInWebKit = false)
        {
            return MyJson.SerializeToJsonString(objValue, true, useInWebKit);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static T DeserializeFromJsonString<T>(this string strJson, T defaultValue, bool ignoreCase = true)
        {
            return MyJson.DeserializeFromJsonString(strJson, defaultValue, ignoreCase);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool ToBool(this string strValue)
        {
            // The comparison ignores case and uses the same decrypted constant as the string
            // branch of ToBool(object). A null string is not equal to it, so null gives false.
            return string.Compare(strValue, StringEncipher.DecryptByCLOUD("satest=C4400E4037C6F0490B94243AF6782756"), true) == 0;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool ToBool(this object objValue)
        {
            if (objValue == null)
            {
                return false;
            }
            if (objValue is string)
            {
                return string.Compare(objValue.ToString(), StringEncipher.DecryptByCLOUD("satest=C4400E4037C6F0490B94243AF6782756"), true) == 0;
            }
            // Values that are not strings are turned into text and parsed by Common.GetInteger,
            // and any non-zero result counts as true.
            return Common.GetInteger(objValue.ToString()) != 0;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static int ToInt(this string strValue)
        {
            return Common.GetInteger(strValue);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static long ToLong(this string strValue)
        {
            return Common.GetLong(strValue);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static double ToDouble(this string strValue)
        {
            return Common.GetDigit(strValue);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string Join(this Array arrValue, bool nubmerToAssci = false)
        {
            string strValue = string.Empty;
            // In byte mode, each element is parsed as a long and only its low 8 bits are kept. For
            // example, 321 & 0xFF = 65. The bytes are then decoded as ASCII, and trailing NUL
            // characters are trimmed so zero-padded buffers read as plain text.
            if (nubmerToAssci)
            {
                List<byte> dataBytes = new List<byte>();
                foreach (var item in arrValue)
                {
                    long n = Common.GetLong(item.ToString());
                    dataBytes.Add((byte)(n & 0xFF));
                }
                strValue = Encoding.ASCII.GetString(dataBytes.ToArray()).TrimEnd('\0');
            }
            else
            {
                // In text mode, elements are joined with a decrypted separator, and the joined
                // text is then placed into a decrypted format string. Every element must be
                // non-null, because each one is turned into text with ToString.
                StringBuilder sb = new StringBuilder();
                foreach (object objItem in arrValue)
                {
                    if (sb.Length > 0)
                    {
                        sb.Append(StringEncipher.DecryptByCLOUD("satest=E809419C2683A4EA55DD3F0FB313A08E"));
                    }
                    sb.Append(objItem.ToString());
                }
                strValue = string.Format(StringEncipher.DecryptByCLOUD("satest=BDF17CD7F5D9DCBC35E21DAC1E51B153"), sb.ToString());
            }
            return strValue;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static DateTime ToDate(this string strValue)
        {
            DateTime dt = DateTime.MinValue;
            // If parsing fails, the method returns the current UTC time, not DateTime.MinValue.
            // Callers therefore cannot tell bad input apart from a real timestamp.
            if (!DateTime.TryParse(strValue, out dt))
            {
                dt = DateTime.UtcNow;
            }
            return dt;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static DateTime ToLocalDate(this DateTime dt)
        {
            DateTime now = DateTime.Now;
            // The current local-minus-UTC offset is added to the value, for example +8 hours. The
            // offset is the one in effect now, not the one at the instant dt refers to.
            TimeSpan ts = now.Subtract(DateTime.UtcNow);
            return dt.AddHours(ts.TotalHours);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string ToStr(this object objValue, bool nubmerToAssci = false)
        {
            if (objValue == null)
            {
                return string.Empty;
            }
            // Arrays go to Join so they come out as their joined contents rather than the array's
            // type name.
            if (objValue is Array)
            {
                return ((Array)objValue).Join(nubmerToAssci);
            }
            return objValue.ToString();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static object GetValue(this Dictionary<string, object> dict, string strKey)
        {
            // Returns null both when the key is missing and when it is stored with a null value,
            // so callers cannot tell those two cases apart.
            if (dict.ContainsKey(strKey))
            {
                return dict[strKey];
            }
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string ReplaceCommas(this string strText)
        {
            if (string.IsNullOrEmpty(strText))
            {
                return string.Empty;
            }
            // Each comma becomes the HTML numeric entity &#44;, so "a,b" becomes "a&#44;b". Null
            // and empty input both give an empty string.
            return strText.Replace(@",", @"&#44;");
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static T ToValue<T>(this JsonObject joJson, string strKey, T defaultValue)
        {
            T tResult = defaultValue;
            // Starts as defaultValue, so a present key whose JSON type matches no branch below
            // keeps defaultValue.
            object objValue = defaultValue;
            Type tName = typeof(T);
            // A missing key or a null JSON item skips everything below and returns defaultValue.
            if (joJson != null && joJson.ContainsKey(strKey))
            {
                IJsonType joItem = joJson[strKey];
                if (joItem != null)
                {
                    if (tName == typeof(string))
                    {
                        if (joItem.JsonTypeCode == JsonTypeCode.String)
                        {
                            objValue = ((JsonString)joItem).Value;
                        }
                        else if (joItem.JsonTypeCode == JsonTypeCode.Number)
                        {
                            double tmp = ((JsonNumber)joItem).Value;
                            // A JSON number requested as a string is formatted with a decrypted
                            // numeric format.
                            objValue = tmp.ToString(StringEncipher.DecryptByCLOUD("satest=B110A83C9445492BB53932AFD442FC65"));
                        }
                    }
                    else if (tName == typeof(DateTime))
                    {
                        if (joItem.JsonTypeCode == JsonTypeCode.String)
                        {
                            var tmpValue = ((JsonString)joItem);
                            DateTime dt = DateTime.MinValue;
                            if (DateTime.TryParse(tmpValue.Value, out dt))
                            {
                                objValue = dt;
                            }
                        }
                        else if (joItem.JsonTypeCode == JsonTypeCode.Number)
                        {
                            // A JSON number requested as a DateTime is taken as a count of seconds
                            // and added to a base date parsed from a decrypted string, the same
                            // way the ToDate(Int32) and ToDate(Int64) overloads work.
                            long second = ((JsonNumber)joItem).ValueLong;
                            DateTime dt = DateTime.Parse(StringEncipher.DecryptByCLOUD("satest=8A9C570B4822B90B4D86B8F79183FA1E"));
                            objValue = dt.AddSeconds(second);
                        }
                    }
                    else if (tName == typeof(long) || (tName.IsEnum && tName.IsSubclassOf(typeof(long))))
                    {
                        if (joItem.JsonTypeCode == JsonTypeCode.Number)
                        {
                            // Casting the double to long drops the fractional part, so 3.9 becomes
                            // 3. In this branch, a string that fails to parse gives 0, not
                            // defaultValue.
                            objValue = (long)((JsonNumber)joItem).Value;
                        }
                        else if (joItem.JsonTypeCode == JsonTypeCode.String)
                        {
                            var tmpValue = ((JsonString)joItem);
                            long n = 0;
                            long.TryParse(tmpValue.Value, out n);
                            objValue = n;
                        }
                    }
                    else if (tName == typeof(int) || tName.IsEnum)
                    {
                        if (joItem.JsonTypeCode == JsonTypeCode.Number)
                        {
                            // Enums also land in this branch, and the boxed int is unboxed
                            // straight into an int-based enum by the cast further down. Any JSON
                            // item other than a number or string, such as a boolean, gives 0 here
                            // instead of defaultValue.
                            objValue = (int)((JsonNumber)joItem).Value;
                        }
                        else
                        {
                            var tmpValue = joItem as JsonString;
                            int n = 0;
                            if (tmpValue != null && tmpValue.Value != null)
                            {
                                int.TryParse(tmpValue.Value, out n);
                            }
                            objValue = n;
                        }
                    }
                    else if (tName == typeof(double))
                    {
                        if (joItem.JsonTypeCode == JsonTypeCode.Number)
                        {
                            // Only JSON numbers are accepted. A numeric string keeps defaultValue.
                            objValue = ((JsonNumber)joItem).Value;
                        }
                    }
                    else if (tName == typeof(bool))
                    {
                        if (joItem.JsonTypeCode == JsonTypeCode.Boolean)
                        {
                            objValue = ((JsonBoolean)joItem).Value;
                        }
                    }
                    else if (tName == typeof(JsonObject))
                    {
                        if (joItem.JsonTypeCode == JsonTypeCode.Object)
                        {
                            objValue = joItem as JsonObject;
                        }
                    }
                    else if (tName == typeof(JsonArray))
                    {
                        if (joItem.JsonTypeCode == JsonTypeCode.Array)
                        {
                            objValue = joItem as JsonArray;
                        }
                    }
                    try
                    {
                        // The direct cast only works when the boxed type matches T exactly, or for
                        // an enum, its underlying type. Otherwise Convert.ChangeType is tried. If
                        // both fail, the key and the exception are written to the console and
                        // tResult keeps defaultValue.
                        tResult = (T)objValue;
                    }
                    catch (Exception)
                    {
                        try
                        {
                            tResult = (T)Convert.ChangeType(objValue, tName);
                        }
                        catch (Exception er)
                        {
                            Console.WriteLine($"{strKey}{StringEncipher.DecryptByCLOUD("satest=AE169C9DC4760742BA88671DAFF8341D")}{er}");
                        }
                    }
                }
            }
            return tResult;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static DateTime ToDate(this Int32 second, int timezone = 0)
        {
            // The result is the base date from the decrypted string, plus second seconds, plus
            // timezone hours. For example, second 3600 with timezone 8 lands 9 hours after the
            // base.
            DateTime dt = DateTime.Parse(StringEncipher.DecryptByCLOUD("satest=8A9C570B4822B90B4D86B8F79183FA1E"));
            dt = dt.AddSeconds(second);
            return dt.AddHours(timezone);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static DateTime ToDate(this Int64 second, int timezone = 0)
        {
            // Same calculation as the Int32 overload, but it takes a long, so second counts beyond
            // Int32.MaxValue are accepted.
            DateTime dt = DateTime.Parse(StringEncipher.DecryptByCLOUD("satest=8A9C570B4822B90B4D86B8F79183FA1E"));
            dt = dt.AddSeconds(second);
            return dt.AddHours(timezone);
        }
    }
}
