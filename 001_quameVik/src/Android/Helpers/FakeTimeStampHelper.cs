/*
 * Implements ITimeStampHelper with fixed values. The timestamp is always 0 and the GUID is null,
 * not a freshly generated one, so repeated calls match and no clock is read.
 */
using System.Runtime.CompilerServices;

namespace quameVik.Android.Helpers
{
    internal class FakeTimeStampHelper : quameVik.Android.ITimeStampHelper
    {
        [MethodImpl(MethodImplOptions.NoInlining)]
        public long GetNowTimeStamp()
        {
            return 0L;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public string GetGUID()
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public string GetUserID()
        {
            // A fixed empty id, like the other fixed values here.
            return string.Empty;
        }
    }
}
