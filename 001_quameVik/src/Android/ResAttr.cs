/*
 * Declares an attribute bag value that carries a type mask, integer bounds and a localization
 * flag. A static factory builds one from a parent reference, key/scalar pairs, a value factory and
 * a package.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace quameVik.Android
{
	public class ResAttr : ResBagValue, ResValuesXmlSerializable
	{
		
		private int mTypes;
		private int mMinInt;
		private int mMaxInt;
		private bool mIsLocalized;
		
		public const int BAG_KEY_ATTR_TYPE = 0x01000000;
		
		public string convertToResXmlFormat(ResScalarValue value)
		{
			return null;
		}
		
		public void serializeToResValuesXml(XmlSerializer serializer, ResResource res)
		{
		}
		
		public static ResAttr factory(ResReferenceValue parent, KeyValuePair<int, ResScalarValue>[] items, ResValueFactory factory, ResPackage pkg)
		{
			return null;
		}
		
		/// <summary>
		/// This method is not virtual, so the same-named methods in the subclasses hide it, and
		/// which one runs depends on the static type of the reference.
		/// </summary>
		protected void serializeBody(XmlSerializer serializer, ResResource res)
		{
		}
		
		protected string getTypeAsString()
		{
			return null;
		}
		
	}
}
