using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    /// <summary>A JSON array seen as its items.</summary>
    public interface IJsonArray : IJsonType, IEnumerable<JsonContainer>
    {
        JsonContainer this[int index] { get; }

        int Count { get; }
    }
}
