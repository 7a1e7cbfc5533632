/*
 * Orders skItemInfo ascending by IndexStart via subtraction; for example, 3 and 7 give -4, so 3
 * sorts first.
 */
using System.Collections.Generic;
using System.Runtime.CompilerServices;

namespace quameVik.CoreModule
{
	public class skItemInfoCompare : IComparer<skItemInfo>
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		int IComparer<skItemInfo>.Compare(skItemInfo x, skItemInfo y)
		{
			return x.IndexStart - y.IndexStart;
		}
	}
}
