// Stand-in for an obfuscated helper of the program whose body is not in the tree: it is applied to
// the identifiers of a usage-statistics record before they are packed (MountPoint). Nothing tells
// what it did, so the stand-in hands the value on unchanged.
namespace quameVik.Android
{
    internal static class QeTzwHaxfb4hbigc52JE
    {
        public static string O0xqIjaRgWL(string value)
        {
            return value;
        }
    }
}
