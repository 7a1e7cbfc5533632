/*
 * Compares Weibo parameters for sorting; every pair compares equal, so sorting applies no
 * ordering.
 */
using System.Collections.Generic;
using quameVik.CoreFoundation;

namespace WeiboParameterSorting
{
	internal class WeiboParameterComparer : IComparer<WeiboParameter>
	{
		public int Compare(quameVik.CoreFoundation.WeiboParameter a, quameVik.CoreFoundation.WeiboParameter b)
		{
			return 0;
		}
	}
}
