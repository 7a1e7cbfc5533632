/*
 * Holds the packages, flag offsets and table parsed from a resource table, so callers can fetch
 * them later; it only keeps the references it is given.
 */
namespace quameVik.Android
{
	public class ARSCData
	{
		private ResPackage[] packages;
		private ResTable resTable;
		private FlagsOffset[] flagsOffsets;

		public ARSCData(ResPackage[] packages, FlagsOffset[] flagsOffsets, ResTable resTable)
		{
			this.packages = packages;
			this.resTable = resTable;
			this.flagsOffsets = flagsOffsets;
		}

		public FlagsOffset[] getFlagsOffsets()
		{
			return flagsOffsets;
		}

		public ResPackage[] getPackages()
		{
			return packages;
		}

		public ResPackage getOnePackage()
		{
			// An empty array throws here, because nothing checks the length first.
			return packages[0];
		}

		public ResTable getResTable()
		{
			return resTable;
		}
	}
}
