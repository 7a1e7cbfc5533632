/*
 * Event data for reporting backup progress: a text message, a numeric progress value and an
 * IntelligenceBackupStatus, all set by the constructor and writable afterwards. An optional list
 * of FileSharingPackageInfo can be attached through BackupList. Dispose only drops that list
 * reference.
 */
using System;
using System.Collections.Generic;
using quameVik.CoreFoundation;

namespace quameVik.Components
{
    public class IntelligenceBackupEventArgs : EventArgs, IDisposable
    {
        private string progressText;
        private double progress;
        private IntelligenceBackupStatus progressStatus;
        private List<FileSharingPackageInfo> backupList;
        private bool disposed;

        public string ProgressText
        {
            get { return progressText; }
            set { progressText = value; }
        }
        public double Progress
        {
            get { return progress; }
            set { progress = value; }
        }
        public IntelligenceBackupStatus ProgressStatus
        {
            get { return progressStatus; }
            set { progressStatus = value; }
        }
        public List<FileSharingPackageInfo> BackupList
        {
            get { return backupList; }
            set { backupList = value; }
        }

        #region  构造函数和析构函数

        /// <summary>
        /// BackupList is not set here and stays null until a caller assigns it.
        /// </summary>
        public IntelligenceBackupEventArgs(string progressText, double progress, IntelligenceBackupStatus status)
        {
            this.progressText = progressText;
            this.progress = progress;
            this.progressStatus = status;
        }

        /// <summary>
        /// The disposed flag makes every call after the first do nothing. Only the field is set to
        /// null; the list object itself is not cleared, so other holders of the same list still see
        /// its items.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (disposed)
                return;
            if (disposing)
                backupList = null;
            disposed = true;
        }

        public void Dispose()
        {
            // Passing true runs the branch that releases the list reference.
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        #endregion
    }

}
