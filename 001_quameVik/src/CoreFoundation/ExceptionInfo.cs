namespace quameVik.CoreFoundation
{
    /// <summary>
    /// One problem met while reading a tag file: its text, how grave it is, and the tag object it
    /// concerns (empty for the file as a whole).
    /// </summary>
    public class ExceptionInfo
    {
        private readonly string mMessage;
        private readonly ExceptionLevels mLevel;
        private readonly string mObjectName;
        private readonly bool mIsObjectException;

        public ExceptionInfo(string message, ExceptionLevels level, string objectName, bool isObjectException)
        {
            this.mMessage = message;
            this.mLevel = level;
            this.mObjectName = objectName;
            this.mIsObjectException = isObjectException;
        }

        public string Message { get { return this.mMessage; } }

        public ExceptionLevels Level { get { return this.mLevel; } }

        public string ObjectName { get { return this.mObjectName; } }

        public bool IsObjectException { get { return this.mIsObjectException; } }
    }
}
