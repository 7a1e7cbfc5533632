using System;
using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// JSON text to and from .NET values through the project's node tree (JsonParser). Objects
    /// read without a target type come back as Dictionary&lt;object, object&gt;, arrays as List&lt;object&gt;.
    /// </summary>
    public static class MyJson
    {
        /// <param name="ignoreNull">leave out fields, properties and dictionary entries that are null</param>
        /// <param name="useInWebKit">escape the characters that may not stand in a web page's script</param>
        public static string SerializeToJsonString(object value, bool ignoreNull = false, bool useInWebKit = false)
        {
            return JsonParser.SaveString(JsonParser.FromObject(value, ignoreNull), false, useInWebKit);
        }

        /// <summary>Indented text, one member or item per line.</summary>
        public static string SerializeToJsonStringAsFormat(object value, StringEscapeType escapeType, bool ignoreNull = false)
        {
            return JsonParser.SaveString(JsonParser.FromObject(value, ignoreNull), true, false);
        }

        public static string ConvertToJsonString(object value, bool ignoreNull = false)
        {
            return SerializeToJsonString(value, ignoreNull);
        }

        /// <summary>The value the text holds; defaultValue when the text is empty or not JSON of that shape.</summary>
        public static T DeserializeFromJsonString<T>(string json, T defaultValue = default(T), bool ignoreCase = true)
        {
            try
            {
                JsonContainer node = JsonParser.ParseJson(json);
                if (node == null)
                    return defaultValue;
                return (T)JsonParser.ToObject(node, typeof(T), ignoreCase);
            }
            catch (Exception)
            {
                return defaultValue;
            }
        }

        /// <summary>Converts a node, dictionary or other .NET value to T; default(T) when it does not fit.</summary>
        public static T DeserializeFromObject<T>(object value)
        {
            try
            {
                return (T)JsonParser.ToObject(JsonParser.FromObject(value), typeof(T));
            }
            catch (Exception)
            {
                return default(T);
            }
        }

        /// <summary>Dictionary&lt;object, object&gt;, List&lt;object&gt;, string, number, bool, or null (also for text that is not JSON).</summary>
        public static object ConvertFromJsonString(string json)
        {
            JsonContainer node = JsonParser.ParseJson(json);
            return node == null ? null : node.ToObject();
        }

        /// <summary>The object the text holds; null when it is not a JSON object.</summary>
        public static Dictionary<object, object> ConvertFromJsonStringAsDictionary(string json)
        {
            return ConvertFromJsonString(json) as Dictionary<object, object>;
        }

        /// <summary>The value's public fields and properties (or entries) as a dictionary.</summary>
        public static Dictionary<object, object> SerializeToDictionary(object value)
        {
            return JsonParser.FromObject(value).ToObject() as Dictionary<object, object>;
        }
    }
}
