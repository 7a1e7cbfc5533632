/*
 * Compares two version strings of the form "dotted-version_tag" and returns "1", "-1" or "0" as
 * text. CompareVersion splits each input on '_'. For each input, a RegularString turns the parts
 * into three numbers through VersionFormation.FormatVersion, stores them in a VersionNumber array
 * and keeps the tag in _iTagVer. The two arrays are compared position by position, and the first
 * difference decides the result. Only when all positions are equal do the tags decide.
 */
using System;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// 比较两个版本号的大小，1表示N1>N2；-1表示N1 《 N2，0表示N1 == N2
    /// </summary>
    public partial class VersionCompare
    {
        private partial class RegularString
        {
            /// <summary>
            /// Holds only the digit and '.' characters kept by setVersion. It starts empty and is
            /// rebuilt on each setVersion call.
            /// </summary>
            private char[] rgVersion;

            /// <summary>
            /// The tag after the '_' parsed as an int, which is 0 when the input has no '_'.
            /// </summary>
            internal int _iTagVer;

            /// <summary>
            /// Cursor into rgVersion for the private tokenize overload. It persists between calls,
            /// so each call resumes after the separator where the previous call stopped.
            /// </summary>
            private int _index;

            internal void setVersion(string strVersion)
            {
                // Clears earlier content so that a reused instance does not append to the previous
                // version.
                Array.Resize(ref rgVersion, 0);

                for (int i = 0; i < strVersion.Length; i++)
                {
                    char ch = strVersion[i];
                    // Any other character is dropped, so "v1.2a" keeps "1.2".
                    if (char.IsDigit(ch) || ch == '.')
                    {
                        Array.Resize<char>(ref rgVersion, rgVersion.Length + 1);
                        rgVersion.SetValue(ch, rgVersion.Length - 1);
                    }
                }
            }

            internal void tokenize(ref string[] tokens, ref VersionNumber[] versionNumbers)
            {
                this.setVersion(VersionFormation.FormatVersion(tokens[0]) + "." + VersionFormation.FormatVersion(tokens[2]) + ".0.0");
                string str = "";
                for (int i = 0; i < this.rgVersion.Length; i++)
                {
                    char ch = this.rgVersion[i];
                    if (ch != '.')
                    {
                        str = str + ch;
                    }
                    else
                    {
                        long lvalue = long.Parse(str);
                        VersionNumber versionNumber = new VersionNumber(lvalue);
                        Array.Resize(ref versionNumbers, versionNumbers.Length + 1);
                        versionNumbers[versionNumbers.Length - 1] = versionNumber;
                        str = "";
                    }
                }
                // int.Parse throws on a tag that is not a plain integer, such as "beta".
                this._iTagVer = int.Parse(tokens[1]);
            }

            private bool tokenize(ref string token, ref VersionNumber versionNumber)
            {
                string str = "";
                while (this._index < this.rgVersion.Length)
                {
                    char ch = this.rgVersion[this._index];
                    if (!char.IsDigit(ch))
                    {
                        break;
                    }
                    str = str + ch;
                    this._index++;
                }
                token = str;
                // Steps past the character that stopped the scan, so each call consumes one
                // separator.
                this._index++;
                // An empty token, at the end of the data or between two separators in a row,
                // returns false and leaves versionNumber unchanged.
                if (token == "")
                {
                    return false;
                }
                else
                {
                    versionNumber.setVersion(long.Parse(token));
                    return true;
                }
            }

            public RegularString()
            {
                this.rgVersion = new char[0];
            }
        }

        public VersionCompare()
        {
        }

        /// <summary>
        /// 比较两个版本号的大小，1表示N1》N2；-1表示N1 《 N2，0表示N1 == N2
        /// </summary>
        public static string CompareVersion(string ver1, string ver2)
        {
            RegularString regularString = new RegularString();
            RegularString otherString = new RegularString();

            RegularString.VersionNumber[] versionNumbers = new RegularString.VersionNumber[] { };
            RegularString.VersionNumber[] otherNumbers = new RegularString.VersionNumber[] { };

            string[] tokens1 = new string[3];
            string[] tokens2 = new string[3];
            // Only the first two parts count, and anything after a second '_' is ignored.
            string[] parts1 = ver1.Split(new char[] { '_' });
            string[] parts2 = ver2.Split(new char[] { '_' });
            tokens1[0] = parts1[0];
            tokens1[1] = parts1.Length > 1 ? parts1[1] : "0";
            // The third token is always "0", so the second and third numbers are always 0. In
            // effect the dotted version before the "_" (one number by FormatVersion) and then the
            // tag after it (0 when there is none) decide the result.
            tokens1[2] = "0";
            tokens2[0] = parts2[0];
            tokens2[1] = parts2.Length > 1 ? parts2[1] : "0";
            tokens2[2] = "0";
            regularString.tokenize(ref tokens1, ref versionNumbers);
            otherString.tokenize(ref tokens2, ref otherNumbers);
            int result = 0;
            int index = 0;
            // Each position is tested for less-than first and then for greater-than. The first
            // position where either holds sets the result and breaks out, while equal positions
            // leave it at 0.
            do
            {
                if (!RegularString.VersionNumber.lessThan(ref versionNumbers[index], ref otherNumbers[index]))
                {
                    if (!RegularString.VersionNumber.greaterThan(ref versionNumbers[index], ref otherNumbers[index]))
                    {
                        result = 0;
                    }
                    else
                    {
                        result = 1;
                        break;
                    }
                }
                else
                {
                    result = -1;
                    break;
                }
            }
            while (++index < 3);
            if (result == 0)
            {
                // Example: "1.2_3" against "1.2_4" gives 102, 0, 0 on both sides, so the tags
                // decide and 3 < 4 yields "-1".
                result = regularString._iTagVer < otherString._iTagVer ? -1 : (regularString._iTagVer > otherString._iTagVer ? 1 : 0);
            }
            return result.ToString();
        }
    }
}
