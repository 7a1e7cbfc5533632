namespace quameVik.CoreFoundation
{
    /// <summary>The base of the concrete JSON node kinds (JsonObject, JsonArray, JsonString, JsonNumber, JsonBoolean, JsonNull).</summary>
    public abstract class JsonValue : JsonContainer
    {
        /// <summary>Wraps a .NET value as a node (see JsonParser.FromObject).</summary>
        public static JsonValue From(object value)
        {
            return JsonParser.FromObject(value);
        }

        public static implicit operator JsonValue(string value)
        {
            return JsonParser.FromObject(value);
        }

        public static implicit operator JsonValue(int value)
        {
            return new JsonNumber(value);
        }

        public static implicit operator JsonValue(long value)
        {
            return new JsonNumber(value);
        }

        public static implicit operator JsonValue(double value)
        {
            return new JsonNumber(value);
        }

        public static implicit operator JsonValue(bool value)
        {
            return new JsonBoolean(value);
        }

        public static implicit operator int(JsonValue node)
        {
            return node == null ? 0 : node.AsInt32;
        }
    }
}
