using System;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>Reads the replies of the account server.</summary>
    public static class AirJsonUtil
    {
        public static object DeserializeJsonToObject(string strJson)
        {
            return JsonParser.ParseString(strJson);
        }

        /// <summary>The field strKey of the reply as T; default(T) when it is absent or does not convert.</summary>
        public static T DeserializeGetObjectField<T>(string strJson, string strKey)
        {
            try
            {
                JsonObject dict = JsonParser.ParseString(strJson);
                string value = JsonGetValue.GetJsonString(dict, strKey);
                return string.IsNullOrEmpty(value) ? default(T) : (T)Convert.ChangeType(value, typeof(T));
            }
            catch (Exception)
            {
                return default(T);
            }
        }

        /// <summary>The error message of a reply ("msg"); its "error_code", when there is one, replaces intErrCode.</summary>
        public static string GetServerApiErrMsg(string strJson, ref int intErrCode)
        {
            try
            {
                JsonObject dict = JsonParser.ParseString(strJson);
                int code;
                if (int.TryParse(JsonGetValue.GetJsonString(dict, "error_code"), out code))
                    intErrCode = code;
                return JsonGetValue.GetJsonString(dict, "msg");
            }
            catch (Exception)
            {
                return string.Empty;
            }
        }
    }
}
