namespace quameVik.Android
{
    /// <summary>A single value (a number, a boolean, a colour, a reference) with its raw text.</summary>
    public class ResScalarValue : ResValue
    {
        protected string mType;
        protected string mRawValue;

        public string getRawValue() { return mRawValue; }

        public string encodeAsResXmlValue() { return mRawValue ?? encodeAsResXml(); }

        protected virtual string encodeAsResXml() { return mRawValue; }
    }
}
