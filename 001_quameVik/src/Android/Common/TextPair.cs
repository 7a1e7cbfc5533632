/*
 * Holds two independent, settable strings as a simple pair.
 */
namespace quameVik.Android
{
    class TextPair
    {
        private string _first;
        private string _second;

        public string First
        {
            get { return _first; }
            set { _first = value; }
        }

        public string Second
        {
            get { return _second; }
            set { _second = value; }
        }

        /// <summary>
        /// Both strings start empty rather than null, so callers can use string methods on a fresh
        /// pair without a null check.
        /// </summary>
        public TextPair()
        {
            _first = string.Empty;
            _second = string.Empty;
        }
    }
}
