/*
 * A contract for a package source. Load fills it from a source, and AddPackage and RemovePackage
 * change it. Events report removal, addition, load progress, reload completion and schedule
 * stages. Callers read the result through the indexer and DictPackages, and check HadLoad and
 * IsLoadCompleted.
 */
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using quameVik.CoreFoundation;

namespace quameVik.Components
{
    public partial interface IPackageReader
    {
        void Load(string source, bool isReload);

        void AddPackage(string strPath);

        void AddPackage(List<string> lstPath);

        bool RemovePackage(List<PackageInfo> lstPackages, Action act);

        /// <summary>
        /// IndexerName exposes this indexer as Packages to languages without indexers; the optional
        /// flag defaults to false.
        /// </summary>
        [IndexerName("Packages")]
        List<PackageInfo> this[bool isiTunesExcept = false] { get; }

        bool HadLoad { get; }

        bool IsLoadCompleted { get; }

        Dictionary<string, List<PackageInfo>> DictPackages { get; }

        delegate void PackageRemovedEventHandler(object sender, List<PackageInfo> lstPackages);
        delegate void PackageAddEventHandler(object sender, List<PackageInfo> lstPackages);
        delegate void LoadProgressEventHandler(object sender, int progress);
        delegate void PackageReloadCompletedEventHandler(object sender, System.EventArgs e);
        delegate void PackageLoadScheduleEventHandler(object sender, ApplePackageReaderSchedule schedule);

        event PackageRemovedEventHandler PackageRemoved;

        event PackageAddEventHandler PackageAdd;

        event LoadProgressEventHandler LoadProgress;

        event PackageReloadCompletedEventHandler PackageReloadCompleted;

        event PackageLoadScheduleEventHandler PackageLoadSchedule;

        /// <summary>
        /// This nested enum is the Action type taken by RemovePackage, not System.Action.
        /// </summary>
        public enum Action
        {
            AddFiles = 0,
            Reload = 1,
            Remove = 2,
            Delete = 3
        }
    }
}
