namespace quameVik.Android
{
    /// <summary>An integer value.</summary>
    public class ResIntValue : ResScalarValue
    {
        protected int mValue;

        public int getValue() { return mValue; }

        protected override string encodeAsResXml() { return mValue.ToString(); }
    }
}
