using System;
using System.Globalization;

namespace quameVik.CoreFoundation
{
    /// <summary>A JSON number; whole numbers keep all 64 bits in ValueLong.</summary>
    public class JsonNumber : JsonValue, IJsonNumber
    {
        private readonly bool _isInteger;
        private readonly long _long;
        private readonly double _double;

        public JsonNumber(long value)
        {
            _isInteger = true;
            _long = value;
            _double = value;
        }

        public JsonNumber(double value)
        {
            _double = value;
            _long = (long)value;
        }

        public double Value { get { return _double; } }

        public long ValueLong { get { return _isInteger ? _long : (long)_double; } }

        public override JsonTypeCode JsonTypeCode { get { return JsonTypeCode.Number; } }

        public override double AsDouble { get { return _double; } }

        public override long AsInt64 { get { return ValueLong; } }

        public override bool AsBoolean { get { return _double != 0; } }

        public override string AsString { get { return ToString(); } }

        public override void Write(IJsonWriter writer)
        {
            if (_isInteger)
                writer.WriteNumber(_long);
            else
                writer.WriteNumber(_double);
        }

        public override object ToObject()
        {
            if (_isInteger)
                return _long >= int.MinValue && _long <= int.MaxValue ? (object)(int)_long : _long;
            return _double;
        }

        public override string ToString()
        {
            return _isInteger ? _long.ToString(CultureInfo.InvariantCulture) : _double.ToString("R", CultureInfo.InvariantCulture);
        }

        public string ToString(string format, IFormatProvider formatProvider)
        {
            return _double.ToString(format, formatProvider);
        }

        public bool Equals(IJsonNumber other)
        {
            return other != null && other.Value == _double;
        }

        public bool Equals(double other)
        {
            return other == _double;
        }

        public int CompareTo(IJsonNumber other)
        {
            return other == null ? 1 : _double.CompareTo(other.Value);
        }

        public int CompareTo(double other)
        {
            return _double.CompareTo(other);
        }

        public override bool Equals(object obj)
        {
            return obj is IJsonNumber && Equals((IJsonNumber)obj);
        }

        public override int GetHashCode()
        {
            return _double.GetHashCode();
        }
    }
}
