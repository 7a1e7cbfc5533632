using System.Windows.Forms;
using quameVik.CoreFoundation;

namespace quameVik.Components
{
    /// <summary>
    /// 界面翻译：控件文字是语言表里的键时，换成当前语言的文字。
    /// </summary>
    public static class Localisation
    {
        /// <summary>
        /// Replaces the text of the control and of all its children by the current language's
        /// string wherever the text is a key of the language table.
        /// </summary>
        public static void Translate(Control owner)
        {
            if (owner == null)
                return;
            LanguageInterface language = LanguageInterface.Instance();
            if (language == null)
                return;
            TranslateControl(language, owner);
        }

        private static void TranslateControl(LanguageInterface language, Control ctrl)
        {
            if (!string.IsNullOrEmpty(ctrl.Text) && language.Contains(ctrl.Text))
                ctrl.Text = language.GetString(ctrl.Text);
            foreach (Control child in ctrl.Controls)
                TranslateControl(language, child);
        }
    }
}
