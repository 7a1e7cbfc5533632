// Stand-in for ObjectListView's model filters (namespace BrightIdeasSoftware), which no registry
// serves here: a filter decides, object by object, which of the list's objects are shown.
using System;

namespace BrightIdeasSoftware
{
    public interface IModelFilter
    {
        /// <summary>Whether the object is shown.</summary>
        bool Filter(object modelObject);
    }

    /// <summary>Shows the objects its predicate accepts.</summary>
    public class ModelFilter : IModelFilter
    {
        public ModelFilter(Predicate<object> predicate)
        {
            Predicate = predicate;
        }

        public Predicate<object> Predicate { get; set; }

        public virtual bool Filter(object modelObject)
        {
            return Predicate == null || Predicate(modelObject);
        }
    }
}
