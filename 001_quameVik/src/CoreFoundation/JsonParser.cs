using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Reflection;
using System.Text;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Reads JSON text into the node tree (JsonObject, JsonArray ...), writes nodes back as text,
    /// and converts between nodes and .NET values.
    /// </summary>
    public static class JsonParser
    {
        #region text to nodes
        [ThreadStatic]
        private static Func<string, decimal> _numberParser;

        /// <summary>Parses text holding a JSON object into target's members, reading fractional numbers with target.NumberParser when it is set.</summary>
        public static void Parse(string json, JsonObject target)
        {
            _numberParser = target.NumberParser;
            try
            {
                JsonObject parsed = Parse(json) as JsonObject;
                if (parsed == null)
                    throw new FormatException("Not a JSON object");
                foreach (string key in parsed.Keys)
                    target.set(key, parsed[key]);
            }
            finally
            {
                _numberParser = null;
            }
        }

        /// <summary>Parses JSON text; throws FormatException on text that is not JSON.</summary>
        public static JsonContainer Parse(string json)
        {
            if (json == null)
                throw new ArgumentNullException("json");
            int pos = 0;
            JsonContainer value = ReadValue(json, ref pos);
            SkipSpace(json, ref pos);
            if (pos != json.Length)
                throw Error(json, pos);
            return value;
        }

        /// <summary>Parses text holding a JSON object; null when it is empty, not JSON, or another kind of value.</summary>
        public static JsonObject ParseString(string json)
        {
            return ParseJson(json) as JsonObject;
        }

        /// <summary>Parses JSON text; null when it is empty or not JSON.</summary>
        public static JsonContainer ParseJson(string json)
        {
            if (string.IsNullOrEmpty(json))
                return null;
            try
            {
                return Parse(json);
            }
            catch (FormatException)
            {
                return null;
            }
        }

        private static FormatException Error(string s, int pos)
        {
            return new FormatException("Invalid JSON at position " + pos);
        }

        private static void SkipSpace(string s, ref int pos)
        {
            while (pos < s.Length && char.IsWhiteSpace(s[pos]))
                pos++;
        }

        private static JsonContainer ReadValue(string s, ref int pos)
        {
            SkipSpace(s, ref pos);
            if (pos >= s.Length)
                throw Error(s, pos);
            char c = s[pos];
            switch (c)
            {
                case '{':
                    return ReadObject(s, ref pos);
                case '[':
                    return ReadArray(s, ref pos);
                case '"':
                    return new JsonString(ReadString(s, ref pos));
                case 't':
                    Expect(s, ref pos, "true");
                    return new JsonBoolean(true);
                case 'f':
                    Expect(s, ref pos, "false");
                    return new JsonBoolean(false);
                case 'n':
                    Expect(s, ref pos, "null");
                    return JsonNull.Instance;
                default:
                    if (c == '-' || (c >= '0' && c <= '9'))
                        return ReadNumber(s, ref pos);
                    throw Error(s, pos);
            }
        }

        private static void Expect(string s, ref int pos, string word)
        {
            if (string.CompareOrdinal(s, pos, word, 0, word.Length) != 0)
                throw Error(s, pos);
            pos += word.Length;
        }

        private static JsonObject ReadObject(string s, ref int pos)
        {
            JsonObject obj = new JsonObject();
            pos++;
            SkipSpace(s, ref pos);
            if (pos < s.Length && s[pos] == '}')
            {
                pos++;
                return obj;
            }
            while (true)
            {
                SkipSpace(s, ref pos);
                if (pos >= s.Length || s[pos] != '"')
                    throw Error(s, pos);
                string key = ReadString(s, ref pos);
                SkipSpace(s, ref pos);
                if (pos >= s.Length || s[pos] != ':')
                    throw Error(s, pos);
                pos++;
                obj.set(key, ReadValue(s, ref pos));
                SkipSpace(s, ref pos);
                if (pos >= s.Length)
                    throw Error(s, pos);
                if (s[pos] == ',')
                {
                    pos++;
                    continue;
                }
                if (s[pos] == '}')
                {
                    pos++;
                    return obj;
                }
                throw Error(s, pos);
            }
        }

        private static JsonArray ReadArray(string s, ref int pos)
        {
            JsonArray array = new JsonArray();
            pos++;
            SkipSpace(s, ref pos);
            if (pos < s.Length && s[pos] == ']')
            {
                pos++;
                return array;
            }
            while (true)
            {
                array.Add(ReadValue(s, ref pos));
                SkipSpace(s, ref pos);
                if (pos >= s.Length)
                    throw Error(s, pos);
                if (s[pos] == ',')
                {
                    pos++;
                    continue;
                }
                if (s[pos] == ']')
                {
                    pos++;
                    return array;
                }
                throw Error(s, pos);
            }
        }

        private static string ReadString(string s, ref int pos)
        {
            StringBuilder sb = new StringBuilder();
            pos++;
            while (pos < s.Length)
            {
                char c = s[pos++];
                if (c == '"')
                    return sb.ToString();
                if (c != '\\')
                {
                    sb.Append(c);
                    continue;
                }
                if (pos >= s.Length)
                    break;
                char e = s[pos++];
                switch (e)
                {
                    case '"': sb.Append('"'); break;
                    case '\\': sb.Append('\\'); break;
                    case '/': sb.Append('/'); break;
                    case 'b': sb.Append('\b'); break;
                    case 'f': sb.Append('\f'); break;
                    case 'n': sb.Append('\n'); break;
                    case 'r': sb.Append('\r'); break;
                    case 't': sb.Append('\t'); break;
                    case 'u':
                        if (pos + 4 > s.Length)
                            throw Error(s, pos);
                        sb.Append((char)int.Parse(s.Substring(pos, 4), NumberStyles.HexNumber, CultureInfo.InvariantCulture));
                        pos += 4;
                        break;
                    default:
                        throw Error(s, pos - 1);
                }
            }
            throw Error(s, pos);
        }

        private static JsonNumber ReadNumber(string s, ref int pos)
        {
            int start = pos;
            bool isInteger = true;
            if (s[pos] == '-')
                pos++;
            while (pos < s.Length)
            {
                char c = s[pos];
                if (c >= '0' && c <= '9')
                    pos++;
                else if (c == '.' || c == 'e' || c == 'E' || c == '+' || c == '-')
                {
                    isInteger = false;
                    pos++;
                }
                else
                    break;
            }
            string text = s.Substring(start, pos - start);
            long n;
            if (isInteger && long.TryParse(text, NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture, out n))
                return new JsonNumber(n);
            if (_numberParser != null)
                return new JsonNumber((double)_numberParser(text));
            double d;
            if (double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, out d))
                return new JsonNumber(d);
            throw Error(s, start);
        }
        #endregion

        #region nodes to text
        /// <summary>JSON text of a node or a .NET value (compact).</summary>
        public static string SaveString(object value)
        {
            return SaveString(value, false, false);
        }

        public static string SaveString(object value, bool indent, bool forWebKit)
        {
            JsonTextWriter writer = new JsonTextWriter(indent, forWebKit);
            IJsonType node = value as IJsonType ?? FromObject(value);
            node.Write(writer);
            return writer.ToString();
        }
        #endregion

        #region .NET values to nodes
        /// <summary>
        /// Wraps a .NET value: null, strings, numbers, booleans, enums (as numbers), dates (as
        /// "yyyy-MM-dd HH:mm:ss" text), dictionaries (objects), other sequences (arrays), and other
        /// objects as objects of their public fields and properties. Nodes are kept as they are.
        /// </summary>
        public static JsonValue FromObject(object value)
        {
            return FromObject(value, false);
        }

        /// <param name="ignoreNull">leave out fields and properties that are null</param>
        public static JsonValue FromObject(object value, bool ignoreNull)
        {
            if (value == null)
                return JsonNull.Instance;
            JsonValue node = value as JsonValue;
            if (node != null)
                return node;
            if (value is string)
                return new JsonString((string)value);
            if (value is char || value is Guid || value is Uri)
                return new JsonString(value.ToString());
            if (value is bool)
                return new JsonBoolean((bool)value);
            if (value is Enum)
                return new JsonNumber(System.Convert.ToInt64(value, CultureInfo.InvariantCulture));
            if (value is DateTime)
                return new JsonString(((DateTime)value).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture));
            if (value is float || value is double || value is decimal)
                return new JsonNumber(System.Convert.ToDouble(value, CultureInfo.InvariantCulture));
            if (value is ulong)
                return (ulong)value > long.MaxValue ? new JsonNumber((double)(ulong)value) : new JsonNumber((long)(ulong)value);
            if (value is IConvertible && value.GetType().IsPrimitive)
                return new JsonNumber(System.Convert.ToInt64(value, CultureInfo.InvariantCulture));
            IDictionary dict = value as IDictionary;
            if (dict != null)
            {
                JsonObject obj = new JsonObject();
                foreach (DictionaryEntry entry in dict)
                {
                    if (ignoreNull && entry.Value == null)
                        continue;
                    obj.set(System.Convert.ToString(entry.Key, CultureInfo.InvariantCulture), FromObject(entry.Value, ignoreNull));
                }
                return obj;
            }
            IEnumerable list = value as IEnumerable;
            if (list != null)
            {
                JsonArray array = new JsonArray();
                foreach (object item in list)
                    array.Add(FromObject(item, ignoreNull));
                return array;
            }
            JsonObject result = new JsonObject();
            foreach (MemberInfo member in value.GetType().GetMembers(BindingFlags.Public | BindingFlags.Instance))
            {
                object memberValue;
                if (member is FieldInfo)
                    memberValue = ((FieldInfo)member).GetValue(value);
                else if (member is PropertyInfo && ((PropertyInfo)member).CanRead && ((PropertyInfo)member).GetIndexParameters().Length == 0)
                    memberValue = ((PropertyInfo)member).GetValue(value, null);
                else
                    continue;
                if (ignoreNull && memberValue == null)
                    continue;
                result.set(member.Name, FromObject(memberValue, ignoreNull));
            }
            return result;
        }
        #endregion

        #region nodes to .NET values
        /// <summary>Converts a node to the type (see JsonObject.Load); member names are matched ignoring case.</summary>
        public static object ToObject(JsonContainer node, Type type)
        {
            return ToObject(node, type, true);
        }

        public static object ToObject(JsonContainer node, Type type, bool ignoreCase)
        {
            if (type == null || type == typeof(object))
                return node == null ? null : node.ToObject();
            if (node == null || node is JsonNull)
                return type.IsValueType ? Activator.CreateInstance(type) : null;
            if (type.IsInstanceOfType(node))
                return node;
            Type underlying = Nullable.GetUnderlyingType(type);
            if (underlying != null)
                return ToObject(node, underlying, ignoreCase);
            if (type == typeof(string))
                return node.AsString;
            if (type.IsEnum)
            {
                if (node is JsonString)
                {
                    long n;
                    if (long.TryParse(node.AsString, out n))
                        return Enum.ToObject(type, n);
                    return Enum.Parse(type, node.AsString, true);
                }
                return Enum.ToObject(type, node.AsInt64);
            }
            if (type == typeof(bool))
                return node.AsBoolean;
            if (type == typeof(DateTime))
                return DateTime.Parse(node.AsString, CultureInfo.InvariantCulture);
            if (type == typeof(Guid))
                return new Guid(node.AsString);
            if (type == typeof(double) || type == typeof(float) || type == typeof(decimal))
                return System.Convert.ChangeType(node.AsDouble, type, CultureInfo.InvariantCulture);
            if (type.IsPrimitive)
                return System.Convert.ChangeType(node.AsInt64, type, CultureInfo.InvariantCulture);
            if (type.IsArray)
            {
                Type elementType = type.GetElementType();
                List<object> items = new List<object>();
                foreach (JsonContainer item in node)
                    items.Add(ToObject(item, elementType, ignoreCase));
                Array array = Array.CreateInstance(elementType, items.Count);
                for (int i = 0; i < items.Count; i++)
                    array.SetValue(items[i], i);
                return array;
            }
            if (typeof(IDictionary).IsAssignableFrom(type))
            {
                IDictionary dict = (IDictionary)Activator.CreateInstance(type);
                Type[] args = type.IsGenericType ? type.GetGenericArguments() : new[] { typeof(object), typeof(object) };
                JsonObject obj = node as JsonObject;
                if (obj != null)
                {
                    foreach (string key in obj.Keys)
                        dict[args[0] == typeof(object) || args[0] == typeof(string) ? key : System.Convert.ChangeType(key, args[0], CultureInfo.InvariantCulture)] = ToObject(obj[key], args[1], ignoreCase);
                }
                return dict;
            }
            if (typeof(IList).IsAssignableFrom(type))
            {
                IList list = (IList)Activator.CreateInstance(type);
                Type elementType = type.IsGenericType ? type.GetGenericArguments()[0] : typeof(object);
                foreach (JsonContainer item in node)
                    list.Add(ToObject(item, elementType, ignoreCase));
                return list;
            }
            JsonObject source = node as JsonObject;
            if (source == null)
                return System.Convert.ChangeType(node.ToObject(), type, CultureInfo.InvariantCulture);
            object result = Activator.CreateInstance(type, true);
            foreach (string key in source.Keys)
            {
                BindingFlags flags = BindingFlags.Public | BindingFlags.Instance | (ignoreCase ? BindingFlags.IgnoreCase : 0);
                PropertyInfo property = type.GetProperty(key, flags);
                if (property != null && property.CanWrite && property.GetIndexParameters().Length == 0)
                {
                    property.SetValue(result, ToObject(source[key], property.PropertyType, ignoreCase), null);
                    continue;
                }
                FieldInfo field = type.GetField(key, flags);
                if (field != null && !field.IsInitOnly)
                    field.SetValue(result, ToObject(source[key], field.FieldType, ignoreCase));
            }
            return result;
        }
        #endregion
    }
}
