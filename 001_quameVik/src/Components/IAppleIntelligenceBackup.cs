/*
 * A backup contract: check what to back up, back up a given package list, report status through an
 * event, and expose a backing-up flag.
 */
using System.Collections.Generic;
using quameVik.CoreFoundation;

namespace quameVik.Components
{
    public partial interface IAppleIntelligenceBackup
    {
        void CheckSoft2Backup();

        delegate void UpdateStatusEventHandler(object sender, IntelligenceBackupEventArgs e);
        event UpdateStatusEventHandler UpdateStatusEvent;

        void IntelligenceBackup(List<FileSharingPackageInfo> lstBackup);

        bool IsBackuping { get; set; }
    }
}
