using System;
using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    /// <summary>A JSON array. Items added from .NET values are wrapped as nodes (JsonParser.FromObject).</summary>
    public class JsonArray : JsonValue, IJsonArray
    {
        private readonly List<JsonContainer> _items = new List<JsonContainer>();

        public JsonArray()
        {
        }

        public JsonArray(IEnumerable<object> items)
        {
            if (items != null)
            {
                foreach (object item in items)
                    Add(item);
            }
        }

        /// <summary>An array of the given values.</summary>
        public static JsonArray CreateFromObject(params object[] values)
        {
            return new JsonArray(values);
        }

        public override JsonTypeCode JsonTypeCode { get { return JsonTypeCode.Array; } }

        public override int Count { get { return _items.Count; } }

        public int Length { get { return _items.Count; } }

        public override JsonContainer this[int index]
        {
            get { return index >= 0 && index < _items.Count ? _items[index] : null; }
            set { _items[index] = value ?? (JsonContainer)JsonNull.Instance; }
        }

        public void Add(object value)
        {
            _items.Add(JsonParser.FromObject(value));
        }

        public void Insert(int index, object value)
        {
            _items.Insert(index, JsonParser.FromObject(value));
        }

        public void RemoveAt(int index)
        {
            _items.RemoveAt(index);
        }

        public void Clear()
        {
            _items.Clear();
        }

        public override void Write(IJsonWriter writer)
        {
            writer.WriteStartArray();
            foreach (JsonContainer item in _items)
                item.Write(writer);
            writer.WriteEndArray();
        }

        public override object ToObject()
        {
            List<object> list = new List<object>();
            foreach (JsonContainer item in _items)
                list.Add(item.ToObject());
            return list;
        }

        public override IEnumerator<JsonContainer> GetEnumerator()
        {
            return _items.GetEnumerator();
        }
    }
}
