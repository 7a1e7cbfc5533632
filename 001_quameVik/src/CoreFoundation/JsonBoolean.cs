namespace quameVik.CoreFoundation
{
    public class JsonBoolean : JsonValue, IJsonBoolean
    {
        public JsonBoolean(bool value)
        {
            Value = value;
        }

        public bool Value { get; private set; }

        public override JsonTypeCode JsonTypeCode { get { return JsonTypeCode.Boolean; } }

        public override bool AsBoolean { get { return Value; } }

        public override long AsInt64 { get { return Value ? 1 : 0; } }

        public override double AsDouble { get { return Value ? 1 : 0; } }

        public override void Write(IJsonWriter writer)
        {
            writer.WriteBoolean(Value);
        }

        public override object ToObject()
        {
            return Value;
        }

        public bool Equals(IJsonBoolean other)
        {
            return other != null && other.Value == Value;
        }

        public bool Equals(bool other)
        {
            return other == Value;
        }

        public override bool Equals(object obj)
        {
            return obj is IJsonBoolean && Equals((IJsonBoolean)obj);
        }

        public override int GetHashCode()
        {
            return Value.GetHashCode();
        }
    }
}
