// Plain stand-in for a class of the obfuscator that hid the program's own strings. It decodes
// nothing: each call returns an opaque token built from its argument ("S" + number) or member name.
namespace ResourceKeys
{
    public static class StringDecoder
    {
        public static string vyXGK203wmd(int id)
        {
            return "S" + id;
        }

        public static string Decode(int id)
        {
            return "S" + id;
        }
    }
}
