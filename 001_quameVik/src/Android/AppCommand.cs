namespace quameVik.Android
{
    /// <summary>Command of a transfer header (TaskSocketHeader.CommandType holds its number).</summary>
    public enum AppCommand
    {
        None = 0
    }
}
