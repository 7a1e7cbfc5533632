namespace quameVik.Android
{
    /// <summary>Who a socket's link is with: the key that identifies it among the open links.</summary>
    public class AirClientInfo
    {
        public string Identification;
    }
}
