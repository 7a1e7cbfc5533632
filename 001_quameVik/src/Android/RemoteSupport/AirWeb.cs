namespace quameVik.Android.RemoteSupport
{
    /// <summary>One address handed out by a server's get_url action.</summary>
    public class AirWeb
    {
        public string Url;
    }
}
