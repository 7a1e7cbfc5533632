/*
 * Declares an attribute whose allowed values are named integers, kept as reference/value pairs and
 * as a map from integer to name.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace quameVik.Android
{
	public class ResEnumAttr : ResAttr
	{
		private KeyValuePair<ResReferenceValue, ResIntValue>[] mValues;
		private Dictionary<int, string> mValueToName;
		
		public string convertToResXmlFormat(ResScalarValue value)
		{
			return null;
		}
		
		protected void serializeBody(XmlSerializer serializer, ResResource res)
		{
		}
		
		private string getRef(int value)
		{
			return null;
		}
	}
}
