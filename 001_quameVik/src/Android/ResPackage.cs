using System.Collections.Generic;

namespace quameVik.Android
{
    /// <summary>One package of a resource table: its id, name and resources by id.</summary>
    public class ResPackage
    {
        private readonly ResTable mResTable;
        private readonly int mId;
        private readonly string mName;
        private readonly Dictionary<int, ResResSpec> mResSpecs = new Dictionary<int, ResResSpec>();

        public ResPackage(ResTable resTable, int id, string name)
        {
            mResTable = resTable;
            mId = id;
            mName = name;
        }

        public ResTable getResTable() { return mResTable; }
        public int getId() { return mId; }
        public string getName() { return mName; }

        public void addResSpec(ResResSpec spec) { mResSpecs[spec.getId().id] = spec; }

        public ResResSpec getResSpec(ResID resID)
        {
            ResResSpec spec;
            return mResSpecs.TryGetValue(resID.id, out spec) ? spec : null;
        }

        public List<ResResSpec> listResSpecs() { return new List<ResResSpec>(mResSpecs.Values); }
    }
}
