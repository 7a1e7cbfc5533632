namespace quameVik.Android
{
    /// <summary>Addresses of the screen-sharing web pages, from the settings file.</summary>
    public static class AirMirrorConfig
    {
        /// <summary>The web page that a shared screen opens in when it is watched in a browser.</summary>
        public static string RS_PCCast_UrlMissed
        {
            get { return AirSetting.GetServerSetting(AirSetting.UrlWebCastWebSite, "url_rs_pccast"); }
        }
    }
}
