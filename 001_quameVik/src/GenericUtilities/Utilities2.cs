/*
 * Declares List<T> and string extension methods marked NoInlining; as written, each returns null
 * without using its arguments.
 */
using System.Collections.Generic;
using System.Runtime.CompilerServices;

namespace GenericUtilities;

internal static class Utilities2
{
	[MethodImpl(MethodImplOptions.NoInlining)]
	public static List<T> AppendItems<T>(this List<T> list, int index, int count, params T[] objects)
	{
		return null;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	public static string Substring(this string value, int index, int length)
	{
		return null;
	}
}
