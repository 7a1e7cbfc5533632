namespace quameVik.Android
{
    /// <summary>The answer of a device command.</summary>
    public class AirCmdResult
    {
        public bool Upgrade;
    }
}
