/*
 * Generic extension methods on Dictionary, List and string, declared in a static class so they can
 * be called as instance methods on those types. The dictionary helpers cover copying, looking up a
 * key with a null check, removing a key, and reaching the key and value collections. The string
 * helpers cover emptiness tests, case-insensitive trimming, prefix, containment and equality
 * tests, and an md5 conversion. None of the methods keeps state or calls another, so they can be
 * used in any order.
 */
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using System.Net.NetworkInformation;

namespace quameVik.Android
{
    /// <summary>
    /// The class is static and every member is static, which C# requires for the methods below that
    /// take a this parameter to be extension methods.
    /// </summary>
    public static class PrimitiveExtension
    {
        /// <summary>
        /// 获取字典的单一的浅拷贝
        /// </summary>
        /// <typeparam name="TKey">键类型</typeparam>
        /// <typeparam name="TValue">值类型</typeparam>
        /// <param name="source">源字典</param>
        //////////////////////////////////////////////////////////////////////////////////////////////////////////////
        public static Dictionary<TKey, TValue> Cloneable<TKey, TValue>(this Dictionary<TKey, TValue> source) { return default; }

        /// <summary>
        /// 字典一个指定的键是否存在并不为空
        /// </summary>
        /// <typeparam name="TKey">键类型</typeparam>
        /// <typeparam name="TValue">值类型</typeparam>
        /// <param name="source">源字典</param>
        /// <param name="key">要查找的键</param>
        //////////////////////////////////////////////////////////////////////////////////////////////////////////////
        public static bool ContainsKeyAndNotNull<TKey, TValue>(this Dictionary<TKey, TValue> source, TKey key) { return true; }

        /// <summary>
        /// 字典移除元素
        /// </summary>
        /// <typeparam name="TKey">键类型</typeparam>
        /// <typeparam name="TValue">值类型</typeparam>
        /// <param name="source">源字典</param>
        /// <param name="key">要查询的键</param>
        //////////////////////////////////////////////////////////////////////////////////////////////////////////////
        public static void RemoveKey<TKey, TValue>(this Dictionary<TKey, TValue> source, TKey key) { }

        ////////////////////////////////////////////////////////////////////////////////////////////
        public static Dictionary<TKey, TValue>.KeyCollection GetKeys<TKey, TValue>(this Dictionary<TKey, TValue> source) { return default; }

        /// <summary>
        /// 获取字典的值的集合
        /// </summary>
        /// <typeparam name="TKey">键类型</typeparam>
        /// <typeparam name="TValue">值类型</typeparam>
        /// <param name="source">源字典</param>
        ////////////////////////////////////////////////////////////////////////////////////////////
        public static Dictionary<TKey, TValue>.ValueCollection GetValues<TKey, TValue>(this Dictionary<TKey, TValue> source) { return default; }

        /// <summary>
        /// Unlike the dictionary helpers, it takes a single type parameter, the element type of the
        /// list.
        /// </summary>
        public static List<TValue> Clone<TValue>(this List<TValue> source) { return default; }

        /// <summary>
        /// 检查是否为空
        /// </summary>
        /// <param name="value">字符串</param>
        //////////////////////////////////////////////////////////////////////////////////////////////////////////////
        public static bool IsEmpty(this string value) { return true; }

        /// <summary>
        /// Like every string helper here, it is declared with this on a string parameter, so a call
        /// reads s.TrimLowerCaseIgnore().
        /// </summary>
        public static string TrimLowerCaseIgnore(this string s) { return default; }
        public static string TrimUpperCaseIgnore(this string s) { return default; }
        /// <summary>
        /// The second string, value, is the prefix tested against s.
        /// </summary>
        public static bool StartsWithCaseIgnore(this string s, string value) { return true; }
        /// <summary>
        /// s is the string searched, and value is the text looked for inside it.
        /// </summary>
        public static bool ContainIgnoreCase(this string s, string value){
            return true;
        }
        /// <summary>
        /// other is the string that s is compared with.
        /// </summary>
        public static bool EqualsCaseIgnore(this string s, string other)
        {
            return true;
        }
        /// <summary>
        /// The name is lower-case md5, so callers write s.md5(). It takes no argument besides the
        /// extended string.
        /// </summary>
        public static string md5(this string s)
        {
            return default;
        }
    }
}
