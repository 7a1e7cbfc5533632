namespace quameVik.Android
{
    /// <summary>The kinds of account a nick name can come from ("NN_name", NN = kind + 11).</summary>
    public enum AirModelName
    {
        Account,
        Facebook,
        Twitter,
        Google,
    }
}
