/*
 * Plain holder for the Code, Msg and URL/port fields of an LBS reply, each starting as an empty
 * string rather than null.
 */
using System;
using quameVik.CoreFoundation;
namespace quameVik.Android
{
    public class AirLBSBitData
    {
        public string Code = "";
        public string Msg = "";
        public string DsUrl = "";
        public string DsPort = "";
        public string BdsUrl = "";
        public string WebUrl = "";

        public static AirLBSBitData Convert(JsonObject dict)
        {

            return null;
        }
    }
}
