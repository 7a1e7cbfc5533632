namespace quameVik.CoreFoundation
{
    /// <summary>Fills a JsonObject from JSON text.</summary>
    public static class DynamicJsonConverter
    {
        /// <summary>Adds the members of the object the text holds to target; throws FormatException when the text is not a JSON object.</summary>
        public static void BuildJsonObject(string json, JsonObject target)
        {
            JsonParser.Parse(json, target);
        }
    }
}
