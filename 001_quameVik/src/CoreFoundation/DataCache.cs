namespace quameVik.CoreFoundation
{
    /// <summary>Facts about the signed-in user kept for the forms (the e-mail a feedback is answered to).</summary>
    public class DataCache
    {
        public static readonly DataCache Current = new DataCache();

        public string Email { get; set; }
    }
}
