namespace quameVik.CoreFoundation
{
    /// <summary>Keys of the phone's replies about messages (counts, threads, paging).</summary>
    public static class AirResKey
    {
        public const string Code = "code";
        public const string all = "all";
        public const string count = "count";
        public const string draft = "draft";
        public const string error = "error";
        public const string min_timestamp = "min_timestamp";
        public const string thread_count = "thread_count";
        public const string thread_draft_count = "thread_draft_count";
        public const string thread_fail_count = "thread_fail_count";
        public const string thread_unread_count = "thread_unread_count";
        public const string total = "total";
        public const string unread = "unread";
    }
}
