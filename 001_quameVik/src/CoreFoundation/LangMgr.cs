using System.Globalization;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>Texts by number: the current language's text of the key that is the number in decimal.</summary>
    public static class LangMgr
    {
        public static string GetStr(int id)
        {
            return LanguageInterface.Instance().GetString(id.ToString(CultureInfo.InvariantCulture));
        }
    }
}
