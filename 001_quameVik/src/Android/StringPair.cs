/*
 * Holds two mutable strings behind get/set methods.
 */
namespace quameVik.Android
{
    /// <summary>
    /// Both values start as null until their setters run.
    /// </summary>
    internal class StringPair
    {
        private string first;

        private string second;

        public string GetFirst()
        {
            return this.first;
        }

        public void SetFirst(string a)
        {
            this.first = a;
        }

        public string GetSecond()
        {
            return this.second;
        }

        public void SetSecond(string a)
        {
            this.second = a;
        }

        public StringPair()
        {
        }
    }
}
