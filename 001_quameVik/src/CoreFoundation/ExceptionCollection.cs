using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// The problems gathered while a tag file is read, in the order they were met.
    /// </summary>
    public class ExceptionCollection : List<ExceptionInfo>
    {
    }
}
