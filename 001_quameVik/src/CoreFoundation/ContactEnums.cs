namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Order in which a device's contacts are returned (IDeviceContact.SortMode).
    /// </summary>
    public enum SortMode
    {
    }

    /// <summary>
    /// Which record a sync conflict keeps (SyncConflictEventArgs.SelectType).
    /// </summary>
    public enum SelectType
    {
    }

    /// <summary>
    /// Raised when a contact sync meets two conflicting records.
    /// </summary>
    public delegate void SyncConflictEventHandler(object sender, SyncConflictEventArgs e);

    /// <summary>
    /// Label of a vCard item (vItem.Type).
    /// </summary>
    public enum vLabelType
    {
        OTHER
    }

    /// <summary>
    /// Messenger service of a vCard IM item; vIM matches the names against the item's text.
    /// </summary>
    public enum vIMType
    {
        MSN,
        OTHERS
    }
}
