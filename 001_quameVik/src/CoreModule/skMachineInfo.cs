namespace quameVik.CoreModule
{
	/// <summary>
	/// What is known about this machine and program: hardware and system identifiers, names,
	/// versions, bitness, channel, time zone, country and language. MySystem fills one at start.
	/// </summary>
	public class skMachineInfo
	{
		public string CPUID;

		public string SoundDeviceID;

		public string MachineGuid;

		public string Os;

		public string DefaultUserAgent;

		public string InnerIp;

		public string ComputerName;

		public string UserName;

		public string OSName;

		public string OSVersion;

		public string OSInnerVersion;

		/// <summary>"BIT_64" or "BIT_32" for the operating system.</summary>
		public string OSBit;

		public string Version;

		public int VersionNumber;

		/// <summary>"BIT_64" or "BIT_32" for this process.</summary>
		public string AppBit;

		public string Channel;

		/// <summary>Whole hours from UTC.</summary>
		public int TimeZone;

		public string Country;

		public string Language;
	}
}
