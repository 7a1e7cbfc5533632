// Plain stand-in for the class that hid the program's own strings ("satest=" + cipher text). It
// decrypts nothing: each call returns an opaque token built from its argument ("S" + the cipher text).
namespace quameVik.CoreFoundation
{
    public static class StringEncipher
    {
        public static string DecryptByCLOUD(string cipher)
        {
            string text = cipher ?? string.Empty;
            int eq = text.IndexOf('=');
            return "S" + (eq >= 0 ? text.Substring(eq + 1) : text);
        }
    }
}
