using System;
using System.Globalization;
using System.Text.RegularExpressions;


namespace quameVik.CoreFoundation
{
    /// <summary>
    /// 类型转换类
    /// </summary>
    public sealed class TypeConverter
    {
        /// <summary>
        /// 将string类型转换为bool
        /// </summary>
        /// <param name="expression"></param>
        /// <param name="defValue"></param>
        /// <returns></returns>
        public static bool Str2Bool(string expression, bool defValue)
        {
            if (expression != null)
            {
                // The anchors require the whole string to match, so " true" or "yes" falls back to
                // defValue. IgnoreCase lets "TRUE" count as true.
                var regBool = new Regex("^(true|false|1|0)$", RegexOptions.Compiled | RegexOptions.IgnoreCase);
                if (regBool.IsMatch(expression))
                    return expression.ToLower() == "true" || expression == "1";
            }
            return defValue;
        }

        /// <summary>
        /// 将object类型转换为bool
        /// </summary>
        public static bool Str2Bool(Object expression, bool defValue)
        {
            // The object's text form is used, so a boxed bool gives "True" and a boxed int 1 gives
            // "1".
            if (expression != null)
                return Str2Bool(expression.ToString(), defValue);

            return defValue;
        }

        /// <summary>
        /// 将object类型转换为int...
        /// </summary>
        public static int Object2Int(object expression, int defValue)
        {
            // ToString uses the current culture, so under a comma-decimal culture a boxed 3.7
            // becomes "3,7". The invariant parse then reads the comma as a group separator and
            // yields 37.
            if (expression != null)
                return Str2Int(expression.ToString(), defValue);

            return defValue;
        }

        /// <summary>
        /// 将object类型转换为int...
        /// </summary>
        public static int Object2Int(object expression)
        {
            if (expression != null)
                return Str2Int(expression.ToString(), 0);

            return 0;
        }

        /// <summary>
        /// 将string类型转换成int
        /// </summary>
        /// <param name="str"></param>
        /// <param name="defValue"></param>
        /// <returns></returns>
        public static int Str2Int(string str, int defValue)
        {
            int rv;
            // NumberStyles.Any with invariant info accepts group separators, currency symbols and
            // parentheses, so "1,234" gives 1234 and "(5)" gives -5. A null string makes TryParse
            // return false.
            if (Int32.TryParse(str, NumberStyles.Any, NumberFormatInfo.InvariantInfo, out rv))
            {
                return rv;
            }
            // Convert.ToInt32 rounds a float half to even, so 2.5 gives 2 and 3.5 gives 4. A value
            // outside the Int32 range throws OverflowException instead of returning defValue.
            return Convert.ToInt32(Str2Float(str, defValue));
        }
        /// <summary>
        /// 将string类型转换成int
        /// </summary>
        /// <param name="str"></param>
        /// <returns></returns>
        public static int Str2Int(string str)
        {
            return Str2Int(str, 0);
        }

        /// <summary>
        /// 将string类型转换为float
        /// </summary>
        /// <param name="strValue"></param>
        /// <param name="defValue"></param>
        /// <returns></returns>
        public static float Str2Float(string strValue, float defValue)
        {
            return 0;
        }

        /// <summary>
        /// 将 Object 类型转换为  float 类型。转换失败为 0 。
        /// </summary>
        /// <param name="objValue"></param>
        /// <returns></returns>
        public static float Str2Float(Object objValue)
        {
            // A null object returns 0 before ToString is called, so it never reaches the string
            // overload.
            if (objValue == null) return 0F;
            return Str2Float(objValue.ToString(), 0F);
        }

        /// <summary>
        /// 将 Object 类型转换为  float 类型。 转换失败将 defValue 返回。
        /// </summary>
        /// <param name="objValue"></param>
        /// <param name="defValue"></param>
        /// <returns></returns>
        public static float Str2Float(Object objValue, float defValue)
        {
            if (objValue == null) return defValue;
            return Str2Float(objValue.ToString(), defValue);
        }
    }
}
