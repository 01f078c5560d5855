Imports quameVik.CoreFoundation

Namespace quameVik

    ''' <summary>
    ''' 备份操作状态
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum BackupState
        ''' <summary>
        ''' The numbers in these trailing comments follow declaration order. Reordering members
        ''' makes them stale.
        ''' </summary>
        Normal '0:正常
        Waiting    '1:等待备份
        Archiving '2:正在打包
        Downloading  '3:正在下载
        BackupSucceed '4:备份成功
        BackupUnSucceed  '5:备份不成功
        DiskNotEnough   '6:磁盘空间不足
        Cancel   '7:用户取消下载
    End Enum


End Namespace
