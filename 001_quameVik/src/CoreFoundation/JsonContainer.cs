using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// A node of the project's JSON tree: object, array, string, number, boolean or null. Reading a
    /// member or item that is absent gives null; the As* accessors convert the node's value.
    /// </summary>
    public abstract class JsonContainer : IJsonType, IEnumerable<JsonContainer>
    {
        public abstract JsonTypeCode JsonTypeCode { get; }

        public JsonTypeCode ValueType { get { return JsonTypeCode; } }

        public abstract void Write(IJsonWriter writer);

        /// <summary>Parses JSON text; throws FormatException on text that is not JSON.</summary>
        public static JsonContainer Parse(string json)
        {
            return JsonParser.Parse(json);
        }

        public JsonContainer this[string key]
        {
            get { return GetMember(key); }
            set { SetMember(key, value); }
        }

        /// <summary>The object's member; null on other kinds of nodes.</summary>
        protected virtual JsonContainer GetMember(string key)
        {
            return null;
        }

        protected virtual void SetMember(string key, JsonContainer value)
        {
            throw new InvalidOperationException("Not a JSON object");
        }

        public virtual JsonContainer this[int index]
        {
            get { return null; }
            set { throw new InvalidOperationException("Not a JSON array"); }
        }

        public virtual int Count { get { return 0; } }

        public virtual string AsString { get { return ToString(); } }

        public virtual double AsDouble
        {
            get
            {
                double d;
                return double.TryParse(AsString, NumberStyles.Float, CultureInfo.InvariantCulture, out d) ? d : 0;
            }
        }

        public virtual int AsInt32 { get { return (int)AsInt64; } }

        public int AsInt { get { return AsInt32; } }

        public long AsLong { get { return AsInt64; } }

        public int IntegerValue { get { return AsInt32; } }

        public string StringValue { get { return AsString; } }

        /// <summary>The node as an object; null when it is another kind.</summary>
        public JsonObject AsObject { get { return this as JsonObject; } }

        /// <summary>The node as an array; null when it is another kind.</summary>
        public JsonArray AsArray { get { return this as JsonArray; } }

        public virtual long AsInt64
        {
            get
            {
                long n;
                return long.TryParse(AsString, NumberStyles.Integer, CultureInfo.InvariantCulture, out n) ? n : (long)AsDouble;
            }
        }

        public virtual bool AsBoolean
        {
            get
            {
                bool b;
                return bool.TryParse(AsString, out b) ? b : AsDouble != 0;
            }
        }

        /// <summary>The node as .NET values: Dictionary&lt;object, object&gt;, List&lt;object&gt;, string, double/long, bool or null.</summary>
        public abstract object ToObject();

        /// <summary>Strings give their text; the other kinds give their JSON text.</summary>
        public override string ToString()
        {
            return JsonParser.SaveString(this);
        }

        public static implicit operator JsonContainer(string value)
        {
            return JsonParser.FromObject(value);
        }

        public static implicit operator JsonContainer(int value)
        {
            return new JsonNumber(value);
        }

        public static implicit operator JsonContainer(long value)
        {
            return new JsonNumber(value);
        }

        public static implicit operator JsonContainer(double value)
        {
            return new JsonNumber(value);
        }

        public static implicit operator JsonContainer(bool value)
        {
            return new JsonBoolean(value);
        }

        public static implicit operator string(JsonContainer node)
        {
            return node == null ? null : node.AsString;
        }

        public virtual IEnumerator<JsonContainer> GetEnumerator()
        {
            yield break;
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }
}
