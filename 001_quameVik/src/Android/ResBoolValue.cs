/*
 * Declares a scalar that holds a boolean, with its own resource XML encoding and string form.
 */
namespace quameVik.Android
{	
	public class ResBoolValue : ResScalarValue
	{
		private bool mValue;
		
		public bool getValue()
		{
			return true;
		}
		
		protected override string encodeAsResXml()
		{
			return null;
		}
		
		public override string ToString()
		{
			return null;
		}
	}
}
