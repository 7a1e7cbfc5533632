namespace quameVik.Components
{
    /// <summary>
    /// Implicit values in the order loading happens; BackupOver comes last.
    /// </summary>
    public enum IntelligenceBackupStatus
    {
        /// <summary>
        /// 加载IPA
        /// </summary>
        LoadIPA,
        /// <summary>
        /// 加载PXL
        /// </summary>
        LoadPXL,
        /// <summary>
        /// 加载PXL失败的安装中软件
        /// </summary>
        LoadInstallSoftUnSucceed,
        /// <summary>
        /// 加载本地软件
        /// </summary>
        LoadLocalSoft,
        /// <summary>
        /// 数据读取完毕，开始
        /// </summary>
        Read2Backup,
        /// <summary>
        /// 备份结束
        /// </summary>
        BackupOver
    }
}
