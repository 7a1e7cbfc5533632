namespace quameVik.Android
{
    /// <summary>Options of the SYS_CMD_SETSSL command.</summary>
    public enum AirSSLOption
    {
        OP_STARTTLS
    }
}
