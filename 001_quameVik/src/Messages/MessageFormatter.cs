/*
 * Builds text by passing the arguments to string.Format, in parameter order as items 0, 1 and 2,
 * with one format string per method taken from ResourceKeys.StringDecoder.
 */
using System.Runtime.CompilerServices;

namespace Messages
{
    static partial class MessageFormatter
    {
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static string FormatPrivateMessage(int code, string message)
        {
            return string.Format(ResourceKeys.StringDecoder.vyXGK203wmd(167826), code, message);
        }

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static string FormatMessage(int code, string message)
        {
            return string.Format(ResourceKeys.StringDecoder.vyXGK203wmd(167918), code, message);
        }

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static string FormatCode(int code)
        {
            return string.Format(ResourceKeys.StringDecoder.vyXGK203wmd(168070), code);
        }
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static string FormatDetailedMessage(int id, string name, string app)
        {
            return string.Format(ResourceKeys.StringDecoder.vyXGK203wmd(168148), id, name, app);
        }
    }
}
