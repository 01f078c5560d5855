using System;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Stage of one package install. The device raises it and the install window reads it.
    /// </summary>
    public enum InstallProgress
    {
        CheckCPUArchitecture,
        CopyApp,
        VerifyApp,
        InstallSuccessed,
        InstallFailed
    }

    /// <summary>
    /// The device code's names for the stages of <see cref="InstallProgress"/>.
    /// </summary>
    public static class InstallapplicationProgress
    {
        public const InstallProgress OnUnzip = InstallProgress.CheckCPUArchitecture;
        public const InstallProgress OnTransfer = InstallProgress.CopyApp;
        public const InstallProgress OnInstall = InstallProgress.VerifyApp;
        public const InstallProgress Completed = InstallProgress.InstallSuccessed;
        public const InstallProgress InstallFailed = InstallProgress.InstallFailed;
    }

    public delegate void InstallApplicationEventHandler(object sender, InstallApplicationEventArgs e);

    public class InstallApplicationEventArgs : EventArgs
    {
        public string PackagePath = string.Empty;
        public InstallProgress InstallProgress;
        public long ErrorCode;
        public string ErrorMsg = string.Empty;

        public InstallApplicationEventArgs(string packagePath, InstallProgress progress)
        {
            PackagePath = packagePath;
            InstallProgress = progress;
        }

        public InstallApplicationEventArgs(string packagePath, InstallProgress progress, long errorCode, string errorMsg)
            : this(packagePath, progress)
        {
            ErrorCode = errorCode;
            ErrorMsg = errorMsg;
        }

        public InstallApplicationEventArgs(InstallProgress progress, long errorCode, string errorMsg)
            : this(string.Empty, progress, errorCode, errorMsg)
        {
        }
    }

    /// <summary>
    /// Status that the device's installer reports; the names are the device's status texts.
    /// </summary>
    public enum kApplicationStatus
    {
        None,
        Complete,
        Error
    }

    public delegate void TalkingStatusEventHandler(TalkingStatusEventArgs e);

    public class TalkingStatusEventArgs : EventArgs
    {
        public kApplicationStatus Status;
        public int Percent;
        public string Message;
        public bool Cancel;

        public TalkingStatusEventArgs(kApplicationStatus status, int percent, string message)
        {
            Status = status;
            Percent = percent;
            Message = message;
        }
    }

    public enum BackupType
    {
        Backup,
        Restore,
        Unback
    }

    public delegate void BackupRestoreHandler(object sender, BackupRestoreEventArgs e);

    /// <summary>
    /// Progress of a backup or restore. Sizes are in bytes, Progress in percent.
    /// </summary>
    public class BackupRestoreEventArgs : EventArgs
    {
        public string BackupType = string.Empty;
        public double Progress;
        public double DeviceProgress;
        public double EstimatedProgress;
        public string ErrorMsg = string.Empty;
        public bool Completed;
        private long totalSize;
        private long transferredSize;
        private long completedSize;

        public void SetBackupType(string type) { BackupType = type; }
        public void SetTotalSize(long size) { totalSize = size; }
        public double GetDeviceProgress() { return DeviceProgress; }
        public long GetTotalSize() { return totalSize; }
        public void SetTransferredSize(long size) { transferredSize = size; }
        public long GetTransferredSize() { return transferredSize; }
        public void SetCompletedSize(long size) { completedSize = size; }
        public long GetCompletedSize() { return completedSize; }
    }

    /// <summary>Data class of an asset sent through the sync connection.</summary>
    public enum AssetType
    {
        Application
    }

    /// <summary>Which part of an app's sandbox the file-sharing service opens.</summary>
    public enum HouseArrestType
    {
        Documents,
        Internal
    }

    /// <summary>Keys of the values a device reports.</summary>
    public enum DeviceInfoKey
    {
        DeviceName,
        UniqueDeviceID,
        SerialNumber,
        ProductType,
        ProductVersion,
        ProductName,
        BuildVersion,
        InternationalMobileEquipmentIdentity,
        IntegratedCircuitCardIdentity,
        PhoneNumber
    }
}
