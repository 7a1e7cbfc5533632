namespace quameVik.CoreFoundation
{
    /// <summary>
    /// The caller's own data of a download task: its kind and source, and an extra record kept as
    /// JSON text (JsonInfo) and, once read, as an object (OtherInformation, a MultiThreadDownloadInfo).
    /// </summary>
    public class SelfDefineInfomation
    {
        public ResourceClass EnumResourceClass { get; set; }

        public ResourceType EnumResourceType { get; set; }

        public TaskSource EnumTaskSource { get; set; }

        public string JsonInfo { get; set; }

        public object OtherInformation { get; set; }

        public SelfDefineInfomation Clone()
        {
            return (SelfDefineInfomation)MemberwiseClone();
        }
    }
}
