Imports System.Web.UI
Imports System.Xml.Serialization
Imports System.Collections.Generic
Imports System.Runtime.InteropServices

Namespace quameVik

#Region "新备份项转为独立备份后的状态"
    ''' <summary>
    ''' Members take values from 0 upward in declaration order, and an unset field reads as None
    ''' (0). Adding a member anywhere but the end renumbers the members after it and changes any
    ''' stored or cast integer.
    ''' </summary>
    Public Enum Backup2AloneBackupStatus


        ''' <summary>
        ''' 未知状态
        ''' </summary>
        ''' <remarks></remarks>
        None

        ''' <summary>
        ''' 开始转存
        ''' </summary>
        ''' <remarks></remarks>
        Start

        ''' <summary>
        ''' 转存成功
        ''' </summary>
        ''' <remarks></remarks>
        Success

        ''' <summary>
        ''' 转存失败
        ''' </summary>
        ''' <remarks></remarks>
        Failure

        ''' <summary>
        ''' 处理完成了
        ''' </summary>
        ''' <remarks></remarks>
        DoEnd

        ''' <summary>
        ''' 转存中
        ''' </summary>
        ''' <remarks></remarks>
        Aloneing

        ''' <summary>
        ''' 重试转存成功
        ''' </summary>
        ''' <remarks></remarks>
        RetrySuccess

        ''' <summary>
        ''' 重试转存失败
        ''' </summary>
        ''' <remarks></remarks>
        RetryFailure

    End Enum
#End Region

#Region "加载独立备份的方式"

    Public Enum LoadAloneBackupType

        ''' <summary>
        ''' 未知方式
        ''' </summary>
        ''' <remarks></remarks>
        None

        ''' <summary>
        ''' 转换
        ''' </summary>
        ''' <remarks></remarks>
        Convert

        ''' <summary>
        ''' 加载iTunes的备份
        ''' </summary>
        ''' <remarks></remarks>
        LoadiTunes

        ''' <summary>
        ''' 独立备份列表
        ''' </summary>
        ''' <remarks></remarks>
        AloneBackupList

    End Enum
#End Region

#Region "支持的独立备份类型"

    ''' <summary>
    ''' Members are numbered from 0 in declaration order. Adding a member before None changes None's
    ''' value.
    ''' </summary>
    Public Enum AloneBackupType

        ''' <summary>
        ''' 微信
        ''' </summary>
        ''' <remarks></remarks>
        WeChat

        ''' <summary>
        ''' 微信备用服务
        ''' </summary>
        ''' <remarks></remarks>
        WeChatSpare

        ''' <summary>
        ''' 微信VIP备用服务
        ''' </summary>
        ''' <remarks></remarks>
        WeChatVIPSpare

        ''' <summary>
        ''' 隐私备份
        ''' </summary>
        ''' <remarks></remarks>
        WeChatPayMigration

        ''' <summary>
        ''' None is declared last, so its value is 4. A default or unset AloneBackupType is
        ''' therefore WeChat (0), not None. Test for None explicitly rather than relying on the
        ''' default.
        ''' </summary>
        None

    End Enum

#End Region

#Region "QQ聊天附件数据类型"
    Public Enum QQMediaType

        ''' <summary>
        ''' 图片
        ''' </summary>
        Picture

        ''' <summary>
        ''' 音频
        ''' </summary>
        Audio

        ''' <summary>
        ''' 视频
        ''' </summary>
        Video
    End Enum
#End Region

#Region "QQ状态信息"

    ''' <summary>
    ''' Loading is 0, so a fresh field of this type reads as loading until it is set. Append new
    ''' states at the end to keep the existing numbers.
    ''' </summary>
    Public Enum QQState

        ''' <summary>
        ''' 默认
        ''' </summary>
        ''' <remarks></remarks>
        Loading

        ''' <summary>
        ''' 未安装
        ''' </summary>
        ''' <remarks></remarks>
        NoInstalled

        ''' <summary>
        ''' 不能访问
        ''' </summary>
        ''' <remarks></remarks>
        CanNotAccess

        ''' <summary>
        ''' 未找到账号
        ''' </summary>
        ''' <remarks></remarks>
        NoAccount

        ''' <summary>
        ''' 未找到数据库
        ''' </summary>
        ''' <remarks></remarks>
        NoDB

        ''' <summary>
        ''' 多账号
        ''' </summary>
        ''' <remarks></remarks>
        SuperLimited

        ''' <summary>
        ''' 下载数据库失败
        ''' </summary>
        ''' <remarks></remarks>
        DownloadDBFailed

        ''' <summary>
        ''' 加载成功
        ''' </summary>
        ''' <remarks></remarks>
        Succeed

        ''' <summary>
        ''' 密码备份
        ''' </summary>
        ''' <remarks></remarks>
        PwdBackup

        ''' <summary>
        ''' 备份失败
        ''' </summary>
        ''' <remarks></remarks>
        BackupFailure

        ''' <summary>
        ''' 取消加密
        ''' </summary>
        ''' <remarks></remarks>
        CancelEncrypted

        ''' <summary>
        ''' 解密数据库失败
        ''' </summary>
        ''' <remarks></remarks>
        DecryptFailure
    End Enum

#End Region

#Region "QQ视图展示状态"
    ''' <summary>
    ''' QQ视图状态
    ''' </summary>
    Public Enum QQViewStyle
        ''' <summary>
        ''' 加载状态
        ''' </summary>
        Loading
        ''' <summary>
        ''' 没有安装
        ''' </summary>
        Uninstalled
        ''' <summary>
        ''' 有内容
        ''' </summary>
        Content
    End Enum
#End Region

#Region "服务类型"


    Public Enum ServerCodeType

        ''' <summary>
        ''' 无
        ''' </summary>
        ''' <remarks></remarks>
        None

        ''' <summary>
        ''' 参数错误
        ''' </summary>
        ''' <remarks></remarks>
        ParameterError

        ''' <summary>
        ''' 服务器错误
        ''' </summary>
        ''' <remarks></remarks>
        ServerException

        ''' <summary>
        ''' 版本过低
        ''' </summary>
        ''' <remarks></remarks>
        LowVersion

    End Enum
#End Region

#Region "显示好友类型"

    Public Enum ShowFriendType

        ''' <summary>
        ''' 所有显示
        ''' </summary>
        ''' <remarks></remarks>
        ShowAll
        ''' <summary>
        ''' 显示已删除
        ''' </summary>
        ''' <remarks></remarks>
        ShowDelete
        ''' <summary>
        ''' 显示未删除
        ''' </summary>
        ''' <remarks></remarks>
        ShowUnDelete

    End Enum
#End Region


#Region "微信数据恢复到手机状态"

    ''' <summary>
    ''' None is 0 and is the default before any recovery step is set.
    ''' </summary>
    Public Enum WeChatDataRecoveryToPhoneType

        ''' <summary>
        ''' 未知
        ''' </summary>
        ''' <remarks></remarks>
        None

        ''' <summary>
        ''' 开始恢复
        ''' </summary>
        ''' <remarks></remarks>
        Start

        ''' <summary>
        ''' 正在恢复
        ''' </summary>
        ''' <remarks></remarks>
        Modify

        ''' <summary>
        ''' 恢复成功，需要重启
        ''' </summary>
        ''' <remarks></remarks>
        Succeed

        ''' <summary>
        ''' 恢复失败
        ''' </summary>
        ''' <remarks></remarks>
        Failure

    End Enum
#End Region

#Region "导出状态"

    Public Enum ExportStatus

        ''' <summary>
        ''' 正在备份中
        ''' </summary>
        Copying

        ''' <summary>
        ''' 备份成功
        ''' </summary>
        CopySuccess

        ''' <summary>
        ''' 备份失败
        ''' </summary>
        CopyFailure

        ''' <summary>
        ''' 正在导出中
        ''' </summary>
        Exporting

        ''' <summary>
        ''' 导出成功
        ''' </summary>
        ExportSuccess

        ''' <summary>
        ''' 导出失败
        ''' </summary>
        ExportFailure

    End Enum
#End Region

#Region "Pcc格式"

    ''' <summary>
    ''' None is 0 and is the value of an unset edition field. New editions belong at the end so
    ''' existing values keep their numbers.
    ''' </summary>
    Public Enum PayVersions

        None

        ''' <summary>
        ''' Win微信管家
        ''' </summary>
        ''' <remarks></remarks>
        WinWeChatManage

        ''' <summary>
        ''' Win微信专业版
        ''' </summary>
        ''' <remarks></remarks>
        AbroadAssistant

        ''' <summary>
        ''' 微信助手个人版
        ''' </summary>
        ''' <remarks></remarks>
        quameVikWeChatAssistant

        ''' <summary>
        ''' iPhone 数据恢复
        ''' </summary>
        ''' <remarks></remarks>
        iDataRecovery

        ''' <summary>
        ''' iPhone 数据恢复国际版
        ''' </summary>
        ''' <remarks></remarks>
        iDataRecovery_Abroad

        ''' <summary>
        ''' Android数据恢复
        ''' </summary>
        ''' <remarks></remarks>
        quameVikAndroidMedia

        ''' <summary>
        ''' 隐私备份
        ''' </summary>
        ''' <remarks></remarks>
        iWeChatMigration

    End Enum
#End Region

#Region "微信状态"

    ''' <summary>
    ''' 微信状态
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum WeixinState

        ''' <summary>
        ''' 默认
        ''' </summary>
        ''' <remarks></remarks>
        Loading

        ''' <summary>
        ''' 未安装
        ''' </summary>
        ''' <remarks></remarks>
        NoInstalled

        ''' <summary>
        ''' 不能访问
        ''' </summary>
        ''' <remarks></remarks>
        CanNotAccess

        ''' <summary>
        ''' 未找到账号
        ''' </summary>
        ''' <remarks></remarks>
        NoAccount

        ''' <summary>
        ''' 未找到数据库
        ''' </summary>
        ''' <remarks></remarks>
        NoDB

        ''' <summary>
        ''' 多账号
        ''' </summary>
        ''' <remarks></remarks>
        SuperLimited

        ''' <summary>
        ''' 下载数据库失败
        ''' </summary>
        ''' <remarks></remarks>
        DownloadDBFailed

        ''' <summary>
        ''' 加载成功
        ''' </summary>
        ''' <remarks></remarks>
        Succeed

        ''' <summary>
        ''' 更新微信群名称
        ''' </summary>
        ''' <remarks></remarks>
        UpdateGroup

        ''' <summary>
        ''' 更新好友头像
        ''' </summary>
        ''' <remarks></remarks>
        UpdateIcon

        ''' <summary>
        ''' 网址
        ''' </summary>
        ''' <remarks></remarks>
        WebSite

        ''' <summary>
        ''' 导语
        ''' </summary>
        ''' <remarks></remarks>
        Guide

        ''' <summary>
        ''' 现版本提示 >6220
        ''' </summary>
        ''' <remarks></remarks>
        Above6220

        ''' <summary>
        ''' 密码加密
        ''' </summary>
        ''' <remarks></remarks>
        PwdBackup

        ''' <summary>
        ''' 安全备份失败
        ''' </summary>
        ''' <remarks></remarks>
        BackupFailure

        ''' <summary>
        ''' 安全备份失败和关闭密码备份
        ''' </summary>
        ''' <remarks></remarks>
        BackupFailureClosePwd

        ''' <summary>
        ''' 取消加密
        ''' </summary>
        ''' <remarks></remarks>
        CancelEncrypted

        ''' <summary>
        ''' 磁盘可用空间不足
        ''' </summary>
        ''' <remarks></remarks>
        OutOfDiskSpace

    End Enum
#End Region

#Region "iPhone,iPad 联系人"
    ''' <summary>
    ''' App 名称
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum DRAppName

        ''' <summary>
        ''' 默认
        ''' </summary>
        Defaults

        ''' <summary>
        ''' WhatsApp
        ''' </summary>
        WhatsApp

        ''' <summary>
        ''' 联系人
        ''' </summary>
        Contact

        ''' <summary>
        ''' 消息与通话
        ''' </summary>
        MessageCall

        ''' <summary>
        ''' Safari 历史消息
        ''' </summary>
        History

        ''' <summary>
        ''' 备忘录
        ''' </summary>
        Note


        ''' <summary>
        ''' 提醒事项
        ''' </summary>
        Reminder

        ''' <summary>
        ''' 网页浏览历史 
        ''' </summary>
        Safari

        ''' <summary>
        ''' 日历
        ''' </summary>
        Calendar        

    End Enum
#End Region

#Region "工具"
    ''' <summary>
    ''' 微信聊天内容打印方式
    ''' </summary>
    Public Enum ChatMsgType
        ''' <summary>
        ''' 直接显示在主界面的列表且可搜索,
        ''' </summary>
        ShowOnList
        ''' <summary>
        ''' 以html的格式显示，可搜索，导出
        ''' </summary>
        ShowOnWeb
        ''' <summary>
        ''' 以txt文本格式显示，可导出
        ''' </summary>
        ShowOnTxtFile
        ''' <summary>
        ''' 以excel电子表格的格式显示，可导出,
        ''' </summary>
        ShowOnExcelFile

    End Enum
#End Region

#Region "消息文件处理状态"
    Public Enum WCMCType
        ''' <summary>
        ''' 新增文件
        ''' </summary>
        Added
        ''' <summary>
        ''' 已过期
        ''' </summary>
        PastDue
        ''' <summary>
        ''' 官方
        ''' </summary>
        Official
    End Enum
#End Region

#Region "导出类型"
    ''' <summary>
    ''' This enum holds two kinds of value: formats and actions (Txt through ExportToSetting) and
    ''' export scopes (CurrentPage onward). It is not marked Flags and its values run 0, 1, 2 and so
    ''' on. Combining members with Or therefore yields another member, for example Excel (1) Or
    ''' ExportToTxt (3) gives 3, which is ExportToTxt.
    ''' </summary>
    Public Enum ExportType
        Txt
        Excel
        CSV
        ExportToTxt
        ExportToHtml
        ExportToExcel
        ExportToAll
        ExportToSetting
        ''' <summary>
        ''' 当前页面的
        ''' </summary>
        CurrentPage
        ''' <summary>
        ''' 当前用户的
        ''' </summary>
        CurrentFriend
        ''' <summary>
        ''' 所有用户
        ''' </summary>
        AllFriend

        ''' <summary>
        ''' 复制到粘贴板
        ''' </summary>
        ''' <remarks></remarks>
        CopyToClipboard

        ''' <summary>
        ''' 按时间导出指定好友
        ''' </summary>
        CurrentFriendByTime
    End Enum

    ''' <summary>
    ''' 导出excel表格的方式
    ''' </summary>
    Public Enum ExportSocialType
        ''' <summary>
        ''' WeChat is 0 and is therefore the value when no type has been set.
        ''' </summary>
        WeChat
        AndroidWeChat
        QQ
        WhatsApp
    End Enum

#End Region

#Region "vCardComparer"
    ''' <summary>
    ''' Compares ExportHtmlMainInfo entries under one sort type. mSortType is only assigned in the
    ''' constructor, so the type is fixed for the life of the instance.
    ''' </summary>
    Public Class CreateExportHtmlMainInfoTimeComparer
        Implements System.Collections.Generic.IComparer(Of ExportHtmlMainInfo)
        ''' <summary>
        ''' 排序方式
        ''' </summary>
        ''' <remarks></remarks>
        Private mSortType As SortType

        Public Sub New(tempType As SortType)
            mSortType = tempType
        End Sub


        ''' <summary>
        ''' List(Of T).Sort is not stable. Entries this method reports as equal may come out in any
        ''' relative order.
        ''' </summary>
        Public Function Compare(x As ExportHtmlMainInfo, y As ExportHtmlMainInfo) As Integer Implements System.Collections.Generic.IComparer(Of ExportHtmlMainInfo).Compare

            Return 0

        End Function

    End Class
#End Region

    ''' <summary>
    ''' Mirrors the Win32 COPYDATASTRUCT sent with WM_COPYDATA. A VB structure is laid out
    ''' sequentially by default, so the field order and types must stay as they are, or the native
    ''' side reads the wrong offsets.
    ''' </summary>
    Public Structure COPYDATASTRUCT
        ''' <summary>
        ''' IntPtr keeps this field pointer-sized, so the layout holds in both 32-bit and 64-bit
        ''' processes. An Integer here would shift the later fields on 64-bit.
        ''' </summary>
        Public dwData As IntPtr
        ''' <summary>
        ''' This is the byte count of the data lpData points to, not a character count. With the
        ''' ANSI marshaling below, "abc" needs 4: three bytes plus the terminating null.
        ''' </summary>
        Public cbData As Integer
        ''' <summary>
        ''' Marshaled as a null-terminated ANSI string in the system code page. Characters that code
        ''' page cannot represent do not survive the trip, so sender and receiver must agree on this
        ''' encoding.
        ''' </summary>
        <MarshalAs(UnmanagedType.LPStr)>
        Public lpData As String

    End Structure

    ''' <summary>
    ''' This is a value type. Assigning or passing a MediaItem copies its four fields, so changing
    ''' the copy leaves the original unchanged.
    ''' </summary>
    Public Structure MediaItem
        ''' <summary>
        ''' The $ suffix declares each field as String, and Dim inside a Structure makes the fields
        ''' Public. All four start as Nothing, not as empty strings.
        ''' </summary>
        Dim ID$, DataUrl$, PreviewUrls$, ImgSize$
    End Structure


#Region "WhatsApp表情状态"
    ''' <summary>
    ''' None is 0, so an unset operation reads as None rather than Insert.
    ''' </summary>
    Public Enum EmotionOp
        ''' <summary>
        ''' 未定义
        ''' </summary>
        None
        ''' <summary>
        ''' 插入
        ''' </summary>
        Insert
        ''' <summary>
        ''' 更新
        ''' </summary>
        Update
        ''' <summary>
        ''' 删除
        ''' </summary>
        Delete
    End Enum
#End Region

End Namespace
