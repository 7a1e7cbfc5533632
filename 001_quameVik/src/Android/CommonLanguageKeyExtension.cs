// Plain stand-in for the language texts that CommonLanguageKey names (not in this tree): it decodes
// nothing; LG returns an opaque token made of the key's name.
namespace quameVik.Android
{
    public static class CommonLanguageKeyExtension
    {
        /// <summary>
        /// The text of a key in the current language. The texts are not in this tree, so this
        /// stand-in gives an opaque token made of the key's name.
        /// </summary>
        public static string LG(this CommonLanguageKey key)
        {
            return "L_" + key.ToString();
        }
    }
}
