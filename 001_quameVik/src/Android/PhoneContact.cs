namespace quameVik.Android
{
    /// <summary>A contact of the phone that matches a call.</summary>
    public class PhoneContact
    {
    }
}
