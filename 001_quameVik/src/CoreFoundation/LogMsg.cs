// Plain stand-in for a class of the obfuscator that hid the program's own strings. It decodes
// nothing: each call returns an opaque token built from its argument ("S" + number) or member name
// (a header line's name ends in the colon that HTTP needs before its value).
public static class NLogRef
{
    public const string Log3ff0922d0e20 = "Log3ff0922d0e20";

    public static class LoggerAirWarning
    {
        public const string Info5t0d = "Info5t0d";
    }

    public static class LogMsg
    {
        public const string AIRSHARE_GETDEVICE_BYSHARECODEScodeStrCode = "AIRSHARE_GETDEVICE_BYSHARECODEScodeStrCode";
        public const string AIRSHARE_GETDEVICE_BYSHARECODEScodedevidstrDeviceIDd1 = "AIRSHARE_GETDEVICE_BYSHARECODEScodedevidstrDeviceIDd1";
        public const string AIRSHARE_GETDEVICE_BYSHARECODEScoderegiondsdsAIRPh = "AIRSHARE_GETDEVICE_BYSHARECODEScoderegiondsdsAIRPh";
        public const string AccountID = "AccountID";
        public const string Agentids = "Agentids";
        public const string AirSpPostCxbInfoAccountID = "AirSpPostCxbInfoAccountID";
        public const string AirSpPostCxbInfoLanguage = "AirSpPostCxbInfoLanguage";
        public const string AirSpPostCxbInfoParam = "AirSpPostCxbInfoParam";
        public const string AirSpPostCxbInfoSign = "AirSpPostCxbInfoSign";
        public const string AirSpPostCxbInfosource = "AirSpPostCxbInfosource";
        public const string ApicodeCodelangStrLangD = "ApicodeCodelangStrLangD";
        public const string ApplicationXWwwFormUrlencoded = "ApplicationXWwwFormUrlencoded";
        public const string As1 = "As1";
        public const string ChannelN = "ChannelN";
        public const string ContentEncoding = "ContentEncoding";
        public const string D1 = "D1";
        public const string DAs = "DAs";
        public const string Deviced = "Deviced";
        public const string DevidstrUserIDs1D1sAIR = "DevidstrUserIDs1D1sAIR";
        public const string Downloadd = "Downloadd";
        public const string Downloadsss = "Downloadsss";
        public const string ErrorSTR = "ErrorSTR";
        public const string FormatdUrlSharecodeVerifypwdv1d0 = "FormatdUrlSharecodeVerifypwdv1d0";
        public const string GetDeviceBySharecode = "GetDeviceBySharecode";
        public const string GetUrlGetDeviceByShareCode = "GetUrlGetDeviceByShareCode";
        public const string GzipLsd = "GzipLsd";
        public const string Idd1 = "Idd1";
        public const string Idss = "Idss";
        public const string Langstrlang = "Langstrlang";
        public const string Languagelsd = "Languagelsd:";
        public const string Languages = "Languages";
        public const string Ld = "Ld";
        public const string Ldd1 = "Ldd1";
        public const string PagedtZd = "PagedtZd";
        public const string Paramsd = "Paramsd:";
        public const string Parentsdsdpressd1 = "Parentsdsdpressd1";
        public const string PasswordkEncode64StrData = "PasswordkEncode64StrData";
        public const string Planid1 = "Planid1";
        public const string Post = "Post";
        public const string Regionssdsd = "Regionssdsd";
        public const string RegionstrCountrys1D1 = "RegionstrCountrys1D1";
        public const string S2651c8562dc98473983c3520e3df6b1f5 = "S2651c8562dc98473983c3520e3df6b1f5";
        public const string S9dEd = "S9dEd";
        public const string SAqs = "SAqs";
        public const string SRuAd1 = "SRuAd1";
        public const string SSAF = "SSAF";
        public const string S_AndroidPasswordS1d0ec613b3 = "S_AndroidPasswordS1d0ec613b3";
        public const string SharecodeVerifypwd = "SharecodeVerifypwd";
        public const string Sharecodedssd = "Sharecodedssd";
        public const string Signlsd = "Signlsd:";
        public const string Sourcelsd = "Sourcelsd:";
        public const string SpOqs3D = "SpOqs3D";
        public const string StatusSdZd = "StatusSdZd";
        public const string TagSTR = "TagSTR";
        public const string TagsdssB = "TagsdssB";
        public const string ThreadLoginRemoteSupport = "ThreadLoginRemoteSupport";
        public const string URLIMGET_PASSWORDT3d0ec = "URLIMGET_PASSWORDT3d0ec";
        public const string UrlSharecodeVerifypwd = "UrlSharecodeVerifypwd";
        public const string UserId = "UserId";
        public const string Userlsd = "Userlsd";
        public const string VersiondAirgetVersionD = "VersiondAirgetVersionD";
        public const string Workersss0d = "Workersss0d";
        public const string Workersss1 = "Workersss1";
        public const string Workerssstimung = "Workerssstimung";
    }
}
