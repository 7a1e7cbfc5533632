/*
 * A plugin contract for checking local packages for updates. Results travel as a map from each
 * package to its list of update parameters and are raised through HasUpdateLocalSoftUpdate. A
 * separate event carries the update count.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using System.ComponentModel.Design;
using quameVik.CoreFoundation;

namespace quameVik.Components
{
    public partial interface IPluginCheckLocalSoftUpdate : IPlugin
    {
        void CheckLocalSoftUpdate();

        delegate void HasUpdateLocalSoftUpdateEventHandler(object sender, Dictionary<FileSharingPackageInfo, List<SoftUpdatePara>> dictUpdateSoft);
        delegate void UpdateLoalSoftUpdateCountEventHandler(object sender, int count);
        event HasUpdateLocalSoftUpdateEventHandler HasUpdateLocalSoftUpdate;

        event UpdateLoalSoftUpdateCountEventHandler UpdateLoalSoftUpdateCount;

        /// <summary>
        /// Takes the same map shape that the update event carries.
        /// </summary>
        void HasLocalSoftUpdate(Dictionary<FileSharingPackageInfo, List<SoftUpdatePara>> dictUpdateSoft);

        void LoadUpdateSoft(Dictionary<FileSharingPackageInfo,List<SoftUpdatePara>> dictUpdateSoft);
    }
}
