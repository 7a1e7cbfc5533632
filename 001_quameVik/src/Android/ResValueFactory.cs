namespace quameVik.Android
{
    /// <summary>Makes the values of one package.</summary>
    public class ResValueFactory
    {
        private readonly ResPackage mPackage;

        public ResValueFactory(ResPackage package_)
        {
            mPackage = package_;
        }

        public ResReferenceValue newReference(int resID)
        {
            return new ResReferenceValue(mPackage, resID);
        }
    }
}
