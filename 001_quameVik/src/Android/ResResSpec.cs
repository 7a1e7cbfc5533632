namespace quameVik.Android
{
    /// <summary>The name and id of one resource of a package; its value per configuration is a ResResource.</summary>
    public class ResResSpec
    {
        private readonly ResID mId;
        private readonly string mName;
        private readonly ResPackage mPackage;
        private ResResource mDefaultResource;

        public ResResSpec(ResID id, string name, ResPackage pkg)
        {
            mId = id;
            mName = name;
            mPackage = pkg;
        }

        public ResID getId() { return mId; }
        public string getName() { return mName; }
        public ResPackage getPackage() { return mPackage; }
        public ResResource getDefaultResource() { return mDefaultResource; }
        public void setDefaultResource(ResResource res) { mDefaultResource = res; }
    }
}
