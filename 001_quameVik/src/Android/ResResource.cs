namespace quameVik.Android
{
    /// <summary>A resource with its value.</summary>
    public class ResResource
    {
        private readonly ResResSpec mResSpec;
        private readonly ResValue mValue;

        public ResResource(ResResSpec spec, ResValue value)
        {
            mResSpec = spec;
            mValue = value;
        }

        public ResResSpec getResSpec() { return mResSpec; }
        public ResValue getValue() { return mValue; }
    }
}
