/*
 * Exposes one static method that takes a list of strings and an IP string and returns a byte
 * array.
 */
using ProtoBuf;
using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    public class ActionCollectProtobuf
    {
        public static byte[] ConvertJsonToProtobuf(List<string> lstJson, string strIP)
        {
            return null;
        }
    }
}
