namespace quameVik.Android
{
    /// <summary>Database access of the phone's media (AndroidDevicePhoto).</summary>
    public class AndroidDBOperater
    {
    }
}
