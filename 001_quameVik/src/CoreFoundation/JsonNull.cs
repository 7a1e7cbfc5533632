namespace quameVik.CoreFoundation
{
    /// <summary>The JSON null literal.</summary>
    public class JsonNull : JsonValue
    {
        public static readonly JsonNull Instance = new JsonNull();

        public override JsonTypeCode JsonTypeCode { get { return JsonTypeCode.Null; } }

        public override string AsString { get { return null; } }

        public override long AsInt64 { get { return 0; } }

        public override double AsDouble { get { return 0; } }

        public override bool AsBoolean { get { return false; } }

        public override void Write(IJsonWriter writer)
        {
            writer.WriteNull();
        }

        public override object ToObject()
        {
            return null;
        }

        public override string ToString()
        {
            return "null";
        }
    }
}
