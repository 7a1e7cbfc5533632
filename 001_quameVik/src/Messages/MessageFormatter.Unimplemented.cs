/*
 * One part of the partial MessageFormatter class. Each static method takes an int code and returns
 * a string, and the methods differ in the extra text, name, id, path or size arguments they
 * accept.
 */
namespace Messages
{
    static partial class MessageFormatter
    {
        public static string FormatErrorCode(int code) { return default; }
        /// <summary>
        /// This is the only internal method here; all the others are public.
        /// </summary>
        internal static string FormatPathMessage(int code, string first, string second) { return default; }
        public static string FormatSizeMessage(int code, string text, long size) { return default; }
        public static string FormatNameMessage(int code, string name) { return default; }
        public static string FormatIdMessage(int code, string id) { return default; }
        public static string FormatPairMessage(int code, string first, string second) { return default; }
        public static string FormatTitledMessage(int code, string title, string text) { return default; }
        public static string FormatTripleMessage(int code, string first, string second, string third) { return default; }
        public static string FormatCodeOnly(int code) { return default; }

    }
}
