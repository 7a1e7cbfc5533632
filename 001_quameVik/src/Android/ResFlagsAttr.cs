/*
 * Declares an attribute whose values are flags. Each flag is described by a reference, an integer
 * and a name, and the descriptions are kept in three separate arrays.
 */
using System.Xml.Serialization;

namespace quameVik.Android
{
	public class ResFlagsAttr : ResAttr
	{
		
		private ItemDescr[] mValues;
		private ItemDescr[] mValuesByMask;
		private ItemDescr[] mValuesCanBeZero;
		
		/// <summary>
		/// The class is nested and private, so only this attribute class creates or reads flag
		/// descriptions.
		/// </summary>
		private class ItemDescr
		{
			public ResReferenceValue refValue;
			public int value;
			public string name;
			
			public ItemDescr(ResReferenceValue refValue, int value)
			{
			}
			
			/// <summary>
			/// It is named toString and does not override ToString, so string conversion and
			/// interpolation do not call it.
			/// </summary>
			public string toString()
			{
				return null;
			}
		}
		
		public string convertToResXmlFormat(ResScalarValue value)
		{
			return null;
		}
		
		protected void serializeBody(XmlSerializer serializer, ResResource res)
		{
		}
		
		private bool haveItem(int value, int[] values)
		{
			return true;
		}
		
		private string itemStrings(ItemDescr[] items)
		{
			return null;
		}
		
		private void generateComplexByORing()
		{
		}
	}
}
