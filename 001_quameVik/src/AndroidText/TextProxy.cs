/*
 * Offers text lookups keyed by an integer id, grouped by area: core, IM, photo, video, device and
 * status, plus Air-device variants. It also has a three-string formatter and object-typed combine
 * helpers. Each method that returns a value returns null here, so callers get no text and must
 * check before using the result. The readiness checks return true, and Release does nothing.
 */
namespace AndroidText
{
    using System.Runtime.CompilerServices;

internal class TextProxy
{
    /// <summary>
    /// Returns null for any id, including zero and negative ids. The WithArgument variant also
    /// ignores its extra string.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string GetCoreText(int a)
    {
        return null;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string GetCoreTextWithArgument(int a,string b)
    {
        return null;
    }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public TextProxy()
        {
        }

    /// <summary>
    /// Accepts four strings and an AirDevice but reads none of them, and returns null.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string GetAirIMText(string a,string b,string c,string e, quameVik.Android.AirDevice device)
    {
        return null;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string GetAirVideoText(int a)
    {
        return null;
    }

    /// <summary>
    /// The argument is never inserted into any text; for any id and argument the result is null.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string GetAirVideoTextWithArgument(int a,string argument)
    {
        return null;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string GetAirPhotoText(int a)
    {
        return null;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string GetIMText(int a)
    {
        return null;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string GetIMRootText(int a)
    {
        return null;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string GetPhotoText(int a)
    {
        return null;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string GetVideoText(int a)
    {
        return null;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string GetDeviceText(int a)
    {
        return null;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string GetDeviceTextWithArgument(int a,string argument)
    {
        return null;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string GetStatusText(int a)
    {
        return null;
    }

    /// <summary>
    /// Returns null for any three strings, so FormatText("a", "b", "c") does not give back a
    /// combined string.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string FormatText(string a,string b,string c)
    {
        return null;
    }

    /// <summary>
    /// Combine and Concat both return null rather than joining their operands.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static object Combine(object first, object second)
    {
        return null;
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
    /// Returns null for any value, so unwrapping never yields the wrapped object.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static object Unwrap(object value)
    {
        return null;
    }

    /// <summary>
    /// Takes an object-typed format and three arguments, ignores them all, and returns null.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static object Format(object format, object first, object second, object third)
    {
        return null;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static object Concat(object first, object second)
    {
        return null;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static object GetText(int id)
    {
        return null;
    }

    /// <summary>
    /// Does nothing, so calling it on any value, or more than once, has no effect.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static void Release(object value)
    {
    }

/// <summary>
/// Runs once before TextProxy is first used and calls the external initializer.
/// </summary>
static TextProxy()
{
pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.QXJOI6OCEbN();}

}
}
