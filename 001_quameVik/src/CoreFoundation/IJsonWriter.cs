namespace quameVik.CoreFoundation
{
    /// <summary>What IJsonType.Write writes a node to.</summary>
    public interface IJsonWriter
    {
        void WriteStartObject();
        void WriteEndObject();
        void WriteStartArray();
        void WriteEndArray();
        void WriteMember(string name);
        void WriteString(string value);
        void WriteNumber(long value);
        void WriteNumber(double value);
        void WriteBoolean(bool value);
        void WriteNull();
    }
}
