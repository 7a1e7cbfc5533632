/*
 * Turns multimedia API result codes into exceptions. Try throws an MmException holding the result
 * and function name for any code other than MmResult.NoError, and Result exposes that stored code.
 */
using System;
using System.Runtime.CompilerServices;

namespace NAudio
{
	public partial class MmException : Exception
	{
		private MmResult result;

		private string function;

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static string ErrorMessage(MmResult result, string function)
		{
			return string.Format(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(574350), result, function);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void Try(MmResult result, string function)
		{
			if (result != MmResult.NoError)
			{
				throw new MmException(result, function);
			}
		}

		public MmResult Result
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.result;
			}
		}
	}
}
