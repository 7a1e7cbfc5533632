namespace quameVik.Android
{
    /// <summary>A reference to another resource (@type/name), held as its id.</summary>
    public class ResReferenceValue : ResIntValue
    {
        private ResPackage mPackage;

        public ResReferenceValue(ResPackage package_, int value)
        {
            mPackage = package_;
            mValue = value;
        }

        public ResResSpec getReferent()
        {
            return mPackage != null ? mPackage.getResSpec(new ResID(mValue)) : null;
        }

        public bool isNull() { return mValue == 0; }
    }
}
