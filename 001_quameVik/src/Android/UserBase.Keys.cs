namespace quameVik.Android
{
    /// <summary>
    /// The parameter names of the token calls. Their text is hidden in this tree; each stand-in is
    /// an opaque token made of its own name, which the server stand-in speaks as well.
    /// </summary>
    public partial class UserBase
    {
        /// <summary>The run type of the cloud build: its requests use the push-side key.</summary>
        public const string AirDroidCloud = "AirDroidCloud";
        /// <summary>The parameter that carries the encrypted token query (CreateJQ).</summary>
        public const string __WTE = "__WTE";
        public const string Q5 = "Q5";
        /// <summary>The parameter that carries the refresh token.</summary>
        public const string PX = "PX";

        /// <summary>Part of the remote-support server's host name, which takes the remote-support token.</summary>
        public static string RS_Host
        {
            get { return AirSetting.GetServerSetting("rs.", "rs_host"); }
        }
    }
}
