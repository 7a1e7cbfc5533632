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
    }
}
