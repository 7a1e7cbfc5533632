/*
 * Declares an array bag value that holds scalar items, with a bag-key constant and hooks for
 * values-XML serialization and type.
 */
using System.Xml.Serialization;

namespace quameVik.Android
{	
	public class ResArrayValue : ResBagValue, ResValuesXmlSerializable
	{
		private ResScalarValue[] mValues;
		
		public static int BAG_KEY_ARRAY_START = 0x02000000;
		
		public void serializeToResValuesXml(XmlSerializer serializer, ResResource res)
		{
		}
		
		public string getType()
		{
			return null;
		}
	}
}
