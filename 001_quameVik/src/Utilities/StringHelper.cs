namespace Utilities
{
    internal class StringHelper
    {
        public StringHelper()
        {
        }

        /// <summary>
        /// Null counts as empty, so null and an empty string compare equal.
        /// </summary>
        public static bool EqualsText(string first, string second, bool ignoreCase)
        {
            return string.Compare(first ?? string.Empty, second ?? string.Empty, ignoreCase) == 0;
        }
    }
}
