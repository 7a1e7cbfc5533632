namespace quameVik.Android
{
    /// <summary>
    /// One text message as the phone reports it (AirSMSMessageResult): the phone's fields as text,
    /// type and status as the numbers of SMSType and SMSStatus.
    /// </summary>
    public class SMSMessage
    {
        public string SmsId { get; set; }
        public string SmsAddress { get; set; }
        public string SmsBody { get; set; }
        public string SmsDate { get; set; }
        public int SmsType { get; set; }
        public string SmsSubjectRead { get; set; }
        public int SmsStatus { get; set; }
        public string SmsThreadId { get; set; }
        public string SmsIsRead { get; set; }
        public string SmsReadableDate { get; set; }
        public string SmsPerson { get; set; }
        public string SmsProtocolId { get; set; }
        public string SmsServiceCenter { get; set; }
    }
}
