' Declares the enumerations for login modes, package sources, uninstall progress, backup direction
' and status, warranty, data migration steps and backup or restore errors.
Namespace quameVik
Public Enum LoginMode
	None
	UnBinding
	Binding
	DownShareApp
	AppUpdate

End Enum

Public Enum PackageSource
	''' <summary>
	''' Starting at 1 makes Others equal 2, so an unassigned PackageSource holds 0, which names no
	''' member.
	''' </summary>
	iTunes = 1
	Others
End Enum

Public Enum UninstallState
	Normal
	Waiting
	UnInstalling
	UnInstallSucceed
	UnInstallUnSucceed
	CancelUnInstall
	UnInstallCompleted
End Enum

Public Enum BackupRestore
	Backup
	Restore
End Enum

Public Enum WarrantyType
	Active
	Expire
	Unknow
End Enum

Public Enum BackupStatus
	None
	BackupOrRestore
	Succeed
	Failure
End Enum

Public Enum DataMigrationStatus
	None
	Start
	Convert
	Modify
	Restore
	Succeed
	Failure
End Enum

Public Enum BackupRestoreErrorType
	None
	CloseBackupPwd
	CloseFindMyiPhone
	PwdError
	FileError
	DiskSpaceNotEnough
	DeviceSpaceNotEnough
	Other
	ConvertBackup

End Enum

End Namespace
