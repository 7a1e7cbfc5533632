/*
 * Val pulls the leading number out of loose text: it skips leading whitespace, then copies
 * characters into a buffer until one cannot continue the number. The buffer is then parsed as a
 * hex long or as an invariant-culture double. Unparsable text yields 0. ValInt and ValLong round
 * Val's result to an integer type.
 */
using System;
using System.Text;
using System.Globalization;

namespace quameVik.CoreFoundation
{
	public class Conversion
	{
		public Conversion()
		{
			lGywYxKQGIPpgsdU6Ox.O32WucKGp8qd3YH590g.Kqf2q9DzWLJwL();
		}

		public static double Val(string InputStr)
		{
			double result = 0.0;
			StringBuilder sb = new StringBuilder();
			int from = -1;
			int dotIndex = -1;
			bool isHex = false;
			bool isExponent = false;
			bool isPercent = false;
			bool hasCurrency = false;
			bool stop = false;
			// The loop ends as soon as stop is set, and the character that set it is never copied.
			// A null InputStr throws here, outside the try block.
			for (int i = 0; i < InputStr.Length && !stop; i++)
			{
				char ch = InputStr[i];
				switch (ch)
				{
				case '\t':
				case '\n':
				case '\r':
				case ' ':
				case '\u3000':
					if (from >= 0)
					{
						stop = true;
					}
					continue;
				}
				if (from < 0)
				{
					from = i;
				}
				if (ch >= '0' && ch <= '9')
				{
					sb.Append(ch.ToString());
					continue;
				}
				switch (ch)
				{
				case '$':
				case '￥':
					if (from == i)
					{
						hasCurrency = true;
					}
					else
					{
						stop = true;
					}
					break;
				case '%':
					isPercent = true;
					stop = true;
					break;
				case '&':
					if (i == from && i + 2 < InputStr.Length && (InputStr[i + 1] == 'H' || InputStr[i + 1] == 'h') && ((InputStr[i + 2] >= '0' && InputStr[i + 2] <= '9') || (InputStr[i + 2] >= 'a' && InputStr[i + 2] <= 'f') || (InputStr[i + 2] >= 'A' && InputStr[i + 2] <= 'F')))
					{
						isHex = true;
						sb.Append(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(237848));
						i++;
					}
					else
					{
						stop = true;
					}
					break;
				// Commas are never copied. After a leading currency sign they are skipped, so
				// "$1,234" gives 1234. Otherwise they end the scan, so "1,234" gives 1.
				case ',':
					if (!hasCurrency)
					{
						stop = true;
					}
					break;
				case '+':
					if (from != i)
					{
						stop = true;
					}
					break;
				case '-':
					if (from == i)
					{
						sb.Append(ch.ToString());
					}
					else
					{
						stop = true;
					}
					break;
				case '.':
					if (dotIndex < 0)
					{
						dotIndex = i;
						sb.Append(ch.ToString());
					}
					else
					{
						stop = true;
					}
					break;
				// The leading '0' is already buffered, so "0x1F" builds "0x1f". The hex branch
				// drops the first two characters and parses "1f" as 31.
				case 'X':
				case 'x':
					if (i - 1 == from && i - 1 >= 0 && i + 1 < InputStr.Length && InputStr[i - 1] == '0' && ((InputStr[i + 1] >= '0' && InputStr[i + 1] <= '9') || (InputStr[i + 1] >= 'a' && InputStr[i + 1] <= 'f') || (InputStr[i + 1] >= 'A' && InputStr[i + 1] <= 'F')))
					{
						isHex = true;
						sb.Append(ch.ToString().ToLower());
					}
					else
					{
						stop = true;
					}
					break;
				case 'A':
				case 'B':
				case 'C':
				case 'D':
				case 'F':
				case 'a':
				case 'b':
				case 'c':
				case 'd':
				case 'f':
					if (isHex)
					{
						sb.Append(ch.ToString().ToLower());
					}
					else
					{
						stop = true;
					}
					break;
				// An exponent is taken only once, only after a decimal point, and only when a sign
				// and a digit follow. So "1.5e+3" continues, but "3e+5" stops at the e and gives
				// 3. The sign is consumed together with the e.
				case 'E':
				case 'e':
					if (isHex)
					{
						sb.Append(ch.ToString().ToLower());
					}
					else if (!isExponent && dotIndex >= 0 && i + 2 < InputStr.Length && (InputStr[i + 1] == '+' || InputStr[i + 1] == '-') && InputStr[i + 2] >= '0' && InputStr[i + 2] <= '9')
					{
						isExponent = true;
						if (InputStr[i + 1] == '+')
						{
							sb.Append(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(333064));
						}
						else
						{
							sb.Append(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(333072));
						}
						i++;
					}
					else
					{
						stop = true;
					}
					break;
				default:
					stop = true;
					break;
				}
			}
			try
			{
				string s = sb.ToString();
				double parsed = 0.0;
				if (isHex)
				{
					// HexNumber parsing is two's complement, so 16 digits with the top bit set
					// come out negative. Values too large for 64 bits fail and leave 0.
					if (long.TryParse(s.Substring(2), NumberStyles.HexNumber, null, out long hexValue))
					{
						result = hexValue;
					}
				}
				else if (double.TryParse(s, NumberStyles.Float | NumberStyles.AllowThousands, CultureInfo.InvariantCulture, out parsed))
				{
					result = parsed;
				}
				if (isPercent)
				{
					result /= 100.0;
				}
			}
			catch (Exception ex)
			{
				Utility.LogException(ex.ToString(), qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(333080));
			}
			return result;
		}

		public static int ValInt(string InputStr)
		{
			// Convert.ToInt32(double) rounds ties to even, so "2.5" gives 2 and "3.5" gives 4.
			// Results outside the Int32 range throw OverflowException.
			return Convert.ToInt32(Val(InputStr));
		}

		public static long ValLong(string InputStr)
		{
			return Convert.ToInt64(Val(InputStr));
		}
	}
}
