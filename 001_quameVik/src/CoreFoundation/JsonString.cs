using System;

namespace quameVik.CoreFoundation
{
    public class JsonString : JsonValue, IJsonString
    {
        public JsonString(string value)
        {
            Value = value ?? string.Empty;
        }

        public string Value { get; private set; }

        public override JsonTypeCode JsonTypeCode { get { return JsonTypeCode.String; } }

        public override string AsString { get { return Value; } }

        public override void Write(IJsonWriter writer)
        {
            writer.WriteString(Value);
        }

        public override object ToObject()
        {
            return Value;
        }

        public override string ToString()
        {
            return Value;
        }

        public bool Equals(IJsonString other)
        {
            return other != null && string.Equals(Value, other.Value);
        }

        public bool Equals(string other)
        {
            return string.Equals(Value, other);
        }

        public int CompareTo(IJsonString other)
        {
            return other == null ? 1 : string.CompareOrdinal(Value, other.Value);
        }

        public int CompareTo(string other)
        {
            return string.CompareOrdinal(Value, other);
        }

        public override bool Equals(object obj)
        {
            return obj is IJsonString ? Equals((IJsonString)obj) : obj is string && Equals((string)obj);
        }

        public override int GetHashCode()
        {
            return Value.GetHashCode();
        }
    }
}
