/*
 * Declares a value that points to a file by path, with accessors for the full path and a stripped
 * form.
 */
namespace quameVik.Android
{	
	public class ResFileValue : ResValue
	{
		private string mPath;
		
		public ResFileValue(string path)
		{
		}
		
		public string getPath()
		{
			return null;
		}
		
		public string getStrippedPath()
		{
			return null;
		}

		public override string ToString()
		{
			return null;
		}
	}
}
