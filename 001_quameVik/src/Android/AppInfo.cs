/*
 * Holds an app's name, date, size and version, with Size and Ver kept as text, not numbers.
 */
using System;
using quameVik.CoreFoundation;
using System.Drawing;
namespace quameVik.Android
{
    public class AppInfo
    {
        public string Name = "";
        public DateTime Date = new DateTime();
        public string Size = "";
        public string Ver = "";


        public override string ToString()
        {
            return "";
        }
    }
}
