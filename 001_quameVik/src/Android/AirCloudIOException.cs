/*
 * Exception subclass with one constructor taking a string; its body is empty.
 */
using System;

namespace quameVik.Android
{
	public class AirCloudIOException : System.Exception
	{
		public AirCloudIOException(string strInfo)
		{
		}
	}
}
