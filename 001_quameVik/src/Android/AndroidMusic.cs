/*
 * Groups the music-query entry points for an Android device with static helpers that read, write,
 * concatenate and test untyped objects. Each method body here returns a fixed value or does
 * nothing. Queries return null or true, readers return null, zero, true or a default, and writers
 * leave their target untouched. As a result, no state passes from one call to the next. The static
 * constructor calls one external initializer before any member is first used.
 */
namespace quameVik.Android
{
using System;
    using System.Runtime.CompilerServices;

    public sealed class AndroidMusic
    {
        /// <summary>
        /// Returns null for any device, field name and value, so every caller must handle a missing
        /// track.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static Track QueryOneMusic(AndroidDevice dev, string fieldName, string fieldValue)
        {
            return null;
        }

        /// <summary>
        /// Reports success with true but never writes to the passed track, so a caller that reads
        /// the track afterwards sees it exactly as it passed it in.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool TryQueryMusic(AndroidDevice dev, string fieldName, string fieldValue, Track track)
        {
            return true;
        }

        /// <summary>
        /// Behaves the same as TryQueryMusic: it returns true and leaves the track untouched,
        /// whatever the arguments.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool TryQueryMusicFallback(AndroidDevice dev, string fieldName, string fieldValue, Track track)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public AndroidMusic()
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsReady()
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsEnabled()
        {
            return true;
        }

        /// <summary>
        /// ReadObject, ReadText, GetText, ToText, GetPath, GetFileName, GetName and GetKey all
        /// return null for any input, including a null source.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ReadObject(object source)
        {
            return null;
        }

        /// <summary>
        /// Returns 0 for any source. ReadInt, GetLength and ReadCount also return 0, so a length or
        /// count read through these helpers is always zero.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static double ReadDouble(object source)
        {
            return 0;
        }

        /// <summary>
        /// WriteDouble, WriteInt, WriteObject, SetPath, WriteFlag and WriteSecondFlag discard their
        /// value, so a later read never reflects an earlier write.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void WriteDouble(object target, double value)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void WriteInt(object target, int value)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ReadText(object source)
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void WriteObject(object target, object value)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetText(int id)
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int ReadInt(object source)
        {
            return 0;
        }

        /// <summary>
        /// Both concatenation helpers return null rather than joining their operands, for example
        /// ConcatTwo("a", "b") gives null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ConcatThree(object first, object second, object third)
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ConcatTwo(object first, object second)
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ToText(object value)
        {
            return null;
        }

        /// <summary>
        /// Returns default(DateTime), which is DateTime.MinValue, not the clock time, so any
        /// timestamp built from it sits at the minimum date.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static DateTime GetNow()
        {
            return default(DateTime);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetPath(object source)
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetFileName(object source)
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int GetLength(object source)
        {
            return 0;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetName(object source)
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetKey(object source)
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetPath(object target, object value)
        {
        }

        /// <summary>
        /// ReadFlag and ReadSecondFlag return true for any source, including one never passed to a
        /// flag writer.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool ReadFlag(object source)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void WriteFlag(object target, bool value)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool ReadSecondFlag(object source)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void WriteSecondFlag(object target, bool value)
        {
        }

        /// <summary>
        /// Returns true for any input. HasValue also returns true, so both tests agree for the same
        /// value and neither can be used to choose a branch.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsEmpty(object value)
        {
            return true;
        }

        /// <summary>
        /// default(AndroidMediaTypes) is the enum's zero value, returned whatever the source holds.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static AndroidMediaTypes ReadMediaType(object source)
        {
            return default(AndroidMediaTypes);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int ReadCount(object source)
        {
            return 0;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool HasValue(object value)
        {
            return true;
        }

        /// <summary>
        /// Does nothing with the value, so releasing an object twice or releasing null has no
        /// effect here.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void Release(object value)
        {
        }

/// <summary>
/// Runs once before the first use of the type and calls the same external initializer as the other
/// classes in this namespace.
/// </summary>
static AndroidMusic()
{
pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.QXJOI6OCEbN();}

}
}
