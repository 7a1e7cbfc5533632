namespace quameVik.CoreFoundation
{
    /// <summary>Who started a download task: the program itself (emu) or a phone.</summary>
    public enum TaskSource
    {
        emu,
        AirDroid,
    }
}
