namespace quameVik.Android
{
    /// <summary>A contact of the phone that matches a call.</summary>
    public class PhoneContact
    {
        public string Name { get; set; }
        public string PhoneNumber { get; set; }
    }
}
