// Plain stand-in for a table of the obfuscator that hid the program's own strings (vendor marks
// looked for in USB hardware ids). It decodes nothing: each member returns an opaque token built
// from its member name.
namespace DeviceDetection
{
    internal static class AndroidDeviceVendors
    {
        public const string Meitu0001 = "AndroidDeviceVendors.Meitu0001";

        public static string FMxCGVd0VFN() { return "AndroidDeviceVendors.FMxCGVd0VFN"; }

        public static string BxxCGNKUBeC() { return "AndroidDeviceVendors.BxxCGNKUBeC"; }

        public static string iPhCGjVQYLi() { return "AndroidDeviceVendors.iPhCGjVQYLi"; }

        public static string In7CGHQL3GT() { return "AndroidDeviceVendors.In7CGHQL3GT"; }
    }
}
