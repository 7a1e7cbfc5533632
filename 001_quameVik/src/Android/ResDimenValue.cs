/*
 * Declares an integer value variant that overrides how it is encoded as resource XML.
 */
namespace quameVik.Android
{	
	public class ResDimenValue : ResIntValue
	{
		protected override string encodeAsResXml()
		{
			return null;
		}
	}
}
