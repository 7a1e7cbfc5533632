// Plain stand-in for a class of the obfuscator that hid the program's own strings. It decodes
// nothing: each call returns an opaque token built from its argument ("S" + number).
namespace CoreTag
{
    public static class TagCloud
    {
        public static string GetString(int id)
        {
            return "S" + id;
        }
    }
}
