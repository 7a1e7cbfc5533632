using System;

namespace quameVik.CoreFoundation
{
    public static class IMUtils
    {
        /// <summary>The IMType number of the service's name (case ignored); Custom's number for other names.</summary>
        public static int RetrieveCodeFor(string service)
        {
            IMType type;
            if (!string.IsNullOrEmpty(service) && Enum.TryParse(service, true, out type))
                return (int)type;
            return (int)IMType.Custom;
        }
    }
}
