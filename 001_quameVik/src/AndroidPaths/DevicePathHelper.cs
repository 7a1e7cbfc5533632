/*
 * Exposes BuildPath, which returns null for any number and string. It sits alongside readiness
 * checks that return true and a Reset that does nothing. Callers must handle the null path.
 */
namespace AndroidPaths
{
    using System.Runtime.CompilerServices;

internal class DevicePathHelper
{
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string BuildPath(int a,string b)
    {
        return null;
    }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public DevicePathHelper()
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

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static void Reset()
    {
    }

/// <summary>
/// Runs once before first use and calls the external initializer.
/// </summary>
static DevicePathHelper()
{
pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.QXJOI6OCEbN();}

}
}
