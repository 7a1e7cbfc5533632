/*
 * Declares an integer value variant that overrides how it is encoded as resource XML.
 */
namespace quameVik.Android
{	
	public class ResColorValue : ResIntValue
	{		
		protected override string encodeAsResXml()
		{
			return null;
		}
	}
}
