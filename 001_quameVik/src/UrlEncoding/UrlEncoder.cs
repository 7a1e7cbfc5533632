/*
 * Turns a NameValueCollection into query-string text, either percent-encoded or raw, and
 * optionally into ASCII bytes. Encoding runs from string to UTF-8 bytes, to escaped bytes, to an
 * ASCII string. Letters, digits and !()*-._' pass through unchanged. A space becomes '+', and
 * every other byte becomes '%' followed by two lowercase hex digits. The key/value and pair
 * separators come from ResourceKeys.StringDecoder.
 */
using System.Collections.Specialized;
using System.Text;

using System.Runtime.CompilerServices;

namespace UrlEncoding
{
    class UrlEncoder
    {
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static byte[] ToQueryBytes(NameValueCollection cookie)
        {
            string text = ToEncodedQueryString(cookie);
            return Encoding.ASCII.GetBytes(text);
        }
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static string ToEncodedQueryString(NameValueCollection cookie)
        {
            string separator = string.Empty;
            StringBuilder stringBuilder = new StringBuilder();
            string[] allKeys = cookie.AllKeys;
            for (int i = 0; i < allKeys.Length; i++)
            {
                string key = allKeys[i];
                stringBuilder.Append(separator);
                stringBuilder.Append(UrlEncode(key));
                stringBuilder.Append(ResourceKeys.StringDecoder.vyXGK203wmd(13258));
                stringBuilder.Append(UrlEncode(cookie[key]));
                separator = ResourceKeys.StringDecoder.vyXGK203wmd(12954);
            }
            return stringBuilder.ToString();
        }
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static string ToRawQueryString(NameValueCollection cookie)
        {
            string separator = string.Empty;
            StringBuilder stringBuilder = new StringBuilder();
            string[] allKeys = cookie.AllKeys;
            for (int i = 0; i < allKeys.Length; i++)
            {
                string key = allKeys[i];
                stringBuilder.Append(separator);
                stringBuilder.Append(key);
                stringBuilder.Append(ResourceKeys.StringDecoder.vyXGK203wmd(13258));
                stringBuilder.Append(cookie[key]);
                separator = ResourceKeys.StringDecoder.vyXGK203wmd(12954);
            }
            return stringBuilder.ToString();
        }
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private static byte[] UrlEncodeBytes(byte[] bytes, int offset, int count, bool alwaysCreateNewReturnValue)
        {
            int spaceCount = 0;
            int unsafeCount = 0;
            int index = 0;
            while (index < count)
            {
                char c = (char)bytes[offset + index];
                if (c == ' ')
                {
                    spaceCount++;
                }
                else if (!IsUrlSafeChar(c))
                {
                    unsafeCount++;
                }
                index++;
            }
            // With nothing to escape and no copy required, the input array itself is returned.
            if (!alwaysCreateNewReturnValue && spaceCount == 0 && unsafeCount == 0)
            {
                return bytes;
            }
            byte[] array = new byte[count + unsafeCount * 2];
            int position = 0;
            for (int j = 0; j < count; j++)
            {
                byte b2 = bytes[offset + j];
                char c = (char)b2;
                if (IsUrlSafeChar(c))
                {
                    array[position++] = b2;
                }
                else if (c == ' ')
                {
                    array[position++] = 43;
                }
                else
                {
                    array[position++] = 37;
                    // High nibble, then low nibble: 0x2F gives 2 and 15, written as '2' and 'f'.
                    array[position++] = (byte)IntToHex(b2 >> 4 & 15);
                    array[position++] = (byte)IntToHex(b2 & 15);
                }
            }
            return array;
        }

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private static byte[] UrlEncodeToBytes(string s, Encoding e)
        {
            if (s == null)
            {
                return null;
            }
            byte[] bytes = e.GetBytes(s);
            return UrlEncodeBytes(bytes, 0, bytes.Length, false);
        }
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private static string UrlEncode(string str)
        {
            if (str == null)
            {
                return null;
            }
            return UrlEncode(str, Encoding.UTF8);
        }
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private static string UrlEncode(string s, Encoding e)
        {
            if (s == null)
            {
                return null;
            }
            return Encoding.ASCII.GetString(UrlEncodeToBytes(s, e));
        }
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private static char IntToHex(int n)
        {
            // n is 0–15. 48 is '0', so 0–9 map to digits, and 97 is 'a', so 10–15 map to lowercase
            // a–f.
            if (n <= 9)
            {
                return (char)(n + 48);
            }
            return (char)(n - 10 + 97);
        }
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private static bool IsUrlSafeChar(char ch)
        {
            if (ch >= 'a' && ch <= 'z')
            {
                return true;
            }
            if (ch >= 'A' && ch <= 'Z')
            {
                return true;
            }
            if (ch >= '0' && ch <= '9')
            {
                return true;
            }
            if (ch == '!' || ch == '(' || ch == ')' || ch == '*' || ch == '-' || ch == '.' || ch == '_' || ch == '\'')
            {
                return true;
            }
            return false;
        }
    }
}
