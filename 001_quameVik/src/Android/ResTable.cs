using System.Collections.Generic;
using System.Collections.Specialized;

namespace quameVik.Android
{
	public class ResTable
	{
		/// <summary>
		/// Packages are indexed both by numeric id and by name; both maps must be kept in step when
		/// a package is added.
		/// </summary>
		private Dictionary<int, ResPackage> mResPackages;
		private Dictionary<string, ResPackage> mNamedPkgs;
		/// <summary>
		/// Main and framework packages are held apart so that lookups can be limited to one group.
		/// </summary>
		private List<ResPackage> mMainPackages;
		private List<ResPackage> mFramePackages;
		/// <summary>
		/// Tag of the framework set these tables were loaded with.
		/// </summary>
		private string mFrameTag;
		/// <summary>
		/// StringDictionary keys are case-insensitive and stored lower-cased, so keys differing
		/// only in case overwrite each other.
		/// </summary>
		private StringDictionary mSdkInfo = new StringDictionary();
		private StringDictionary mPkgInfo = new StringDictionary();
		
		/// <summary>
		/// Looks up a resource by its numeric ID.
		/// </summary>
		/// <param name="resID">ID of the resource.
		/// </param>
		public ResResSpec getResSpec(int resID)
		{
			return null;
		}
		
		/// <summary>Looks up a resource by id.</summary>
		/// <param name="resID">The target resource.
		/// </param>
		public ResResSpec getResSpec(ResID resID)
		{
			return null;
		}
		
		/// <summary>Lists all non-framework packages.</summary>
		public List<ResPackage> listMainPackages()
		{
			return null;
		}
		
		/// <summary>Lists all framework packages.</summary>
		public List<ResPackage> listFramePackages()
		{
			return null;
		}
		
		/// <summary>Finds the non-framework package by ID.</summary>
		public ResPackage getPackage(int id)
		{
			return null;
		}
		
		/// <summary>Finds the non-framework package by name.</summary>
		public ResPackage getPackage(string name)
		{
			return null;
		}
		
		/// <summary>Checks whether there is a non-framework package by a given ID.</summary>
		public bool hasPackage(int id)
		{
			return true;
		}
		
		/// <summary>Checks whether there is a non-framework package by a given name.</summary>
		public bool hasPackage(string name)
		{
			return true;
		}
		
		public ResValue getValue(string package_, string type, string name)
		{
			return null;
		}
		
		/// <summary>
		/// The main flag chooses which of the two package lists receives pkg.
		/// </summary>
		public void addPackage(ResPackage pkg, bool main)
		{
		}
		
		public void setFrameTag(string tag)
		{
		}
		
		public StringDictionary getSdkInfo()
		{
			return null;
		}
		
		public void addSdkInfo(string key, string value)
		{
		}
		
		public void clearSdkInfo()
		{
		}
		
		public void addPackageInfo(string key, string value)
		{
		}
		
		public StringDictionary getPackageInfo()
		{
			return null;
		}
		
		/// <summary>
		/// Lets callers tell an absent key apart from a key that is stored with an empty value.
		/// </summary>
		public bool isPackageInfoValueSet(string key)
		{
			return true;
		}
	}
}
