using System;


namespace quameVik.CoreFoundation
{
    /// <summary>
    /// 版本号格式化
    /// </summary>
    public class VersionFormation
    {
        public VersionFormation()
        {
        }


        /// <summary>
        /// 版本号格式化
        /// </summary>
        /// <param name="strVersion">原版本号</param>
        /// <returns>转换后的数字</returns>
        public static long FormatVersion(string strVersion)
        {
            string[] strArr = strVersion.Split(new char[] { '.' });

            string result = "";

            for (int i = 0; i < strArr.Length; i++)
            {                
                string str1 = strArr[i];
                // An empty group (from ".." or a leading or trailing dot) adds nothing.
                if (str1.Length < 3)
                {
                    if (str1.Length == 1)
                    {
                        str1 = '0' + str1;
                    }
                    result = result + str1;

                }
                else
                {
                    if (str1.Length > 3)
                    {
                        str1 = ShrinkSegment(str1);
                    }                    
                    result = result + str1;
                }
            }
            // A result longer than 19 digits overflows long.Parse, and an empty result throws
            // FormatException.
            return long.Parse(result);
        }

        private static string ShrinkSegment(string segment)
        {
            // Finds how many extra trailing zeros the value has beyond three, then divides each
            // full three-digit block by 10 to that power and rounds it back to three digits.
            // Leftover digits after the last full block are kept unchanged.
            int num = 0;
            
            double a1 = Math.Pow(10, 3);
            double num1 = Convert.ToDouble(segment);
            // A value with fewer than three trailing zeros never reaches a remainder of 0 here,
            // so the loop stops once the divisor exceeds the value; such a value then keeps its
            // digits unchanged, so "2019" stays below "2020".
            while (num1 % a1 != 0 && a1 <= num1)
            {
                num = num + 1;
                a1 = Math.Pow(10, num + 3);
            }
            if (num1 % a1 != 0)
            {
                num = 0;
            }            
            for (int i = 0; i < (segment.Length) / 3; i++)
            {
                string strTemp = (segment.Substring(3 * i, 3));
                double temp = Convert.ToDouble(strTemp);
                temp = temp / (Math.Pow(10, num));
                strTemp = Convert.ToString(Math.Round(temp));
                segment = segment.Substring(0, (3 * i)) + strTemp.PadLeft(3, '0') + segment.Substring(3 * (i + 1), (segment.Length - 3 * (i + 1)));
            }
            return segment;
        }
    }
}
