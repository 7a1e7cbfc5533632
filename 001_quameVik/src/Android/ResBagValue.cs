/*
 * Declares the base for bag values, which keep a parent reference and serialize to values XML.
 */
using System.Xml.Serialization;

namespace quameVik.Android
{
	public class ResBagValue : ResValue, ResValuesXmlSerializable
	{
		protected ResReferenceValue mParent;
		
		/// <summary>
		/// The subclasses declare no constructors, so their default constructors call this
		/// protected one.
		/// </summary>
		protected ResBagValue()
		{
		}
		
		public ResBagValue(ResReferenceValue parent)
		{
		}
		
		public void serializeToResValuesXml(XmlSerializer serializer, ResResource res)
		{
		}
		
		public ResReferenceValue getParent()
		{
			return null;
		}
	}
}
