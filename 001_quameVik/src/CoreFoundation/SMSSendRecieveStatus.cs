namespace quameVik.CoreFoundation
{
    /// <summary>The state of a sent or received message. No member is named by the code yet.</summary>
    public enum SMSSendRecieveStatus
    {
    }
}
