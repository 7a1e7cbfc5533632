using System;
using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// A JSON object: members in the order they were added. Values set from .NET objects are
    /// wrapped as nodes (JsonParser.FromObject); a missing member reads as null.
    /// </summary>
    public class JsonObject : JsonValue
    {
        private readonly List<string> _keys = new List<string>();
        private readonly Dictionary<string, JsonContainer> _members = new Dictionary<string, JsonContainer>();

        public JsonObject()
        {
        }

        /// <summary>Parses the text, which must hold a JSON object.</summary>
        public JsonObject(string json)
        {
            JsonObject parsed = Parse(json);
            if (parsed != null)
            {
                foreach (string key in parsed._keys)
                    set(key, parsed._members[key]);
            }
        }

        /// <summary>Parses the text; null when it holds another kind of JSON value. Throws FormatException on text that is not JSON.</summary>
        public static new JsonObject Parse(string json)
        {
            return JsonParser.Parse(json) as JsonObject;
        }

        /// <summary>Converts a node or .NET value to T (enums from their number or name).</summary>
        public static T Convert<T>(object value)
        {
            return (T)JsonParser.ToObject(value is JsonContainer ? (JsonContainer)value : JsonParser.FromObject(value), typeof(T));
        }

        public override JsonTypeCode JsonTypeCode { get { return JsonTypeCode.Object; } }

        public override int Count { get { return _keys.Count; } }

        public ICollection<string> Keys { get { return _keys.AsReadOnly(); } }

        public ICollection<JsonContainer> Values
        {
            get
            {
                List<JsonContainer> values = new List<JsonContainer>();
                foreach (string key in _keys)
                    values.Add(_members[key]);
                return values;
            }
        }

        /// <summary>The member (every node is a JsonValue); null when absent.</summary>
        public new JsonValue this[string key]
        {
            get { return (JsonValue)Get(key); }
            set { set(key, value); }
        }

        protected override JsonContainer GetMember(string key)
        {
            return Get(key);
        }

        protected override void SetMember(string key, JsonContainer value)
        {
            set(key, value);
        }

        public bool ContainsKey(string key)
        {
            return key != null && _members.ContainsKey(key);
        }

        /// <summary>When set, JsonParser.Parse(json, target) reads the fractional numbers of this object's text with it.</summary>
        public Func<string, decimal> NumberParser { get; set; }

        /// <summary>The member; null when absent.</summary>
        public JsonContainer GetEntry(string key)
        {
            return Get(key);
        }

        /// <summary>Writes the object's JSON text to the file.</summary>
        public void Save(string path)
        {
            System.IO.File.WriteAllText(path, ToString(), System.Text.Encoding.UTF8);
        }

        /// <summary>Writes the object's indented JSON text to the console.</summary>
        public void print()
        {
            Console.WriteLine(JsonParser.SaveString(this, true, false));
        }

        public JsonContainer Get(string key)
        {
            JsonContainer value;
            return key != null && _members.TryGetValue(key, out value) ? value : null;
        }

        /// <summary>The member's text (see JsonContainer.ToString); null when absent.</summary>
        public string get(string key)
        {
            JsonContainer value = Get(key);
            return value == null || value is JsonNull ? null : value.ToString();
        }

        /// <summary>The member converted to T; default(T) when absent or not convertible.</summary>
        public T get<T>(string key)
        {
            return GetValue<T>(key, default(T));
        }

        /// <summary>The member; null when absent.</summary>
        public JsonContainer GetValue(string key)
        {
            return Get(key);
        }

        public T GetValue<T>(string key, T defaultValue = default(T))
        {
            JsonContainer value = Get(key);
            if (value == null)
                return defaultValue;
            try
            {
                return (T)JsonParser.ToObject(value, typeof(T));
            }
            catch (Exception)
            {
                return defaultValue;
            }
        }

        public string getString(string key)
        {
            return get(key);
        }

        public int getInt(string key)
        {
            JsonContainer value = Get(key);
            return value == null ? 0 : value.AsInt32;
        }

        public long getLong(string key)
        {
            JsonContainer value = Get(key);
            return value == null ? 0 : value.AsInt64;
        }

        public bool getBool(string key)
        {
            JsonContainer value = Get(key);
            return value != null && value.AsBoolean;
        }

        /// <summary>Sets the member; a .NET value is wrapped as a node, null as JSON null.</summary>
        public void set(string key, object value)
        {
            if (key == null)
                throw new ArgumentNullException("key");
            if (!_members.ContainsKey(key))
                _keys.Add(key);
            _members[key] = JsonParser.FromObject(value);
        }

        public void Add(string key, object value)
        {
            if (ContainsKey(key))
                throw new ArgumentException("Duplicate member " + key);
            set(key, value);
        }

        public void Put(string key, object value)
        {
            set(key, value);
        }

        public void SetValue(string key, object value)
        {
            set(key, value);
        }

        public bool Remove(string key)
        {
            if (!ContainsKey(key))
                return false;
            _keys.Remove(key);
            _members.Remove(key);
            return true;
        }

        public void Clear()
        {
            _keys.Clear();
            _members.Clear();
        }

        public bool TryGetValue(string key, out JsonContainer value)
        {
            value = Get(key);
            return value != null;
        }

        /// <summary>A new T with its public fields and properties filled from the members of the same name (case ignored).</summary>
        public T Load<T>()
        {
            return (T)JsonParser.ToObject(this, typeof(T));
        }

        public override void Write(IJsonWriter writer)
        {
            writer.WriteStartObject();
            foreach (string key in _keys)
            {
                writer.WriteMember(key);
                _members[key].Write(writer);
            }
            writer.WriteEndObject();
        }

        public override object ToObject()
        {
            Dictionary<object, object> dict = new Dictionary<object, object>();
            foreach (string key in _keys)
                dict[key] = _members[key].ToObject();
            return dict;
        }

        /// <summary>The member values, in order.</summary>
        public override IEnumerator<JsonContainer> GetEnumerator()
        {
            foreach (string key in _keys.ToArray())
                yield return _members[key];
        }
    }
}
