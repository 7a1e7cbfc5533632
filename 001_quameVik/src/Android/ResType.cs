using System.Collections.Generic;

namespace quameVik.Android
{	
	public class ResType
	{
		private string mName;
		/// <summary>
		/// Specs are keyed by resource name, so adding a second spec with the same name meets an
		/// existing key.
		/// </summary>
		private Dictionary<string, ResResSpec> mResSpecs;
		private ResTable mResTable;
		private ResPackage mPackage;
		
		/// <summary>
		/// A type keeps a reference to both its table and its owning package so that a spec can
		/// resolve references across packages.
		/// </summary>
		public ResType(string name, ResTable resTable, ResPackage package_)
		{
		}
		
		/// <returns>The name part of the type string.</returns>
		public string getName()
		{
			return null;
		}
		
		/// <returns>All resources of this type.</returns>
		public List<ResResSpec> listResSpecs()
		{
			return null;
		}
		
		/// <summary>Finds a resource spec by name.</summary>
		public ResResSpec getResSpec(string name)
		{
			return null;
		}
		
		/// <summary>Associates a resource spec with this type.</summary>
		public void addResSpec(ResResSpec spec)
		{
		}
		
		public string toString()
		{
			return null;
		}
	}
}
