/*
 * Declares the empty base class that file and bag values derive from.
 */
namespace quameVik.Android
{
	public class ResValue
	{	
	}
}
