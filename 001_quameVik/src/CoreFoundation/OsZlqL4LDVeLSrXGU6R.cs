// Plain stand-in for a class of the obfuscator that hid the program's own strings. It decodes
// nothing: each call returns an opaque token built from its argument ("S" + number) or member name.
// QXJOI6OCEbN was its start-up hook (does nothing); the other members are the obfuscator's
// proxies of plain string operations and do just those operations.
namespace pfHZ494iXyyIhhZmSlP
{
    public static class OsZlqL4LDVeLSrXGU6R
    {
        public static string TF6OIHeboFd(int id)
        {
            return "S" + id;
        }

        public static void QXJOI6OCEbN()
        {
        }

        public static bool nz3OI8E3rTi(string a, string b)
        {
            return a == b;
        }

        public static string tirOIwsn3MC(char c)
        {
            return c.ToString();
        }

        public static string kirOIvZcbP9(string value, string oldValue, string newValue)
        {
            return value.Replace(oldValue, newValue);
        }

        public static string ZPXOIJW4l0Z(string value, int length)
        {
            return value.Substring(0, System.Math.Min(length, value.Length));
        }

        public static string aJtOIKTo302(string value, int startIndex)
        {
            return value.Substring(startIndex);
        }

        public static string JwcOIRGYpxt(string a, string b)
        {
            return a + b;
        }

        public static string uZ2OIGM9fvL(string a, string b)
        {
            return a + b;
        }
    }
}
