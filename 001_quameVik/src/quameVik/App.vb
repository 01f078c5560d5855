' Declares shared enums and two interfaces, and runs no code itself. IApp is only a contract. Its
' node members address tree nodes through CoreFoundation.FunctionKey to set counts, sync flags,
' info messages and selection. Its package and file members take CoreFoundation.PackageInfo and
' DeviceType values. Enums without explicit values number from zero in declared order, so any
' stored or compared integer depends on member order.
Namespace quameVik

    ''' <summary>
    ''' Device is pinned to 0 and every later member counts up by one, so LocalPhoto ends at 23.
    ''' </summary>
    Public Enum TreeNodeType
        Device = 0
        FileSearch
        MyFavorite
        iPod
        UDisk
        Ringtones
        iBooks
        VoiceMemo
        Cydia
        PxlInstall
        Installous
        SystemApp
        UserApp
        Media
        Root
        Other
        FileSharing
        Document
        Video
        Common
        FileSystem
        FileSharingApp
        PhotoLibrary
        LocalPhoto
        '微信数据
        AndroidWechatImage
        ''' <summary>
        ''' The unnumbered member above this one follows LocalPhoto as 24, so this member is 25 and
        ''' the last is 28; inserting a member earlier shifts all of these values.
        ''' </summary>
        AndroidWechatVideo
        AndroidWechatVoice
        AndroidWechatFiles
        AndroidWechatMy
    End Enum

    ''' <summary>
    ''' Every members except IsNodeChecked and the file checks returns nothing, so the implementer
    ''' applies node updates in place.
    ''' </summary>
    Public Interface IApp
        Property IsOldAppNeedReload() As Boolean
        Property IsFavouriteNeedReload() As Boolean
        Sub UpdateNodeNumber(ByVal key As CoreFoundation.FunctionKey, ByVal number As Integer)
        Sub UpdateNodeInSync(ByVal key As CoreFoundation.FunctionKey, ByVal value As Boolean)
        Sub ShowInfoMsg(ByVal key As CoreFoundation.FunctionKey, ByVal strInfo As String)
        Sub ChangeFavouriteStateByInfo(ByVal info As CoreFoundation.PackageInfo, ByVal value As Boolean)
        Sub SwitchSelectedNode(ByVal key As CoreFoundation.FunctionKey)
        Sub AddLocalAPKs(ByVal lstFiles As List(Of String))
        ''' <summary>
        ''' With no As clause, the declared return type is Object.
        ''' </summary>
        Function IsNodeChecked(ByVal key As CoreFoundation.FunctionKey)
        Function GetFriendlyErrorText(ByVal strErrorCode As String) As String
        Function CheckFileLegal(ByVal files As String(), ByVal devType As CoreFoundation.DeviceType) As List(Of String)
        Sub CheckLocalUpdate(ByVal apps As List(Of CoreFoundation.PackageInfo), ByVal devType As CoreFoundation.DeviceType)
    End Interface

    Public Enum WaitState
        None = 0
        PremiumFeature
        FullBackupList
    End Enum

    Public Enum OperationStatus
        None = 0
        ImportMusic
        ExportMusic
        EditMusic
        DeleteMusic
        SetRingtone
    End Enum

    Public Enum TextAlign
        Left
        Right
        Center
        Separation
    End Enum

    Public Enum ViewAlign
        Horizontal
        Vertical
    End Enum

    ''' <summary>
    ''' All three values are explicit, so reordering the members keeps 0, 1 and 2 tied to the same
    ''' names.
    ''' </summary>
    Public Enum CloseAction
        Close = 0
        Minize = 1
        Cancel = 2
    End Enum

#Region "WeixinEmoticon"

    Public Enum WeixinEmoticonLoadType
        EmoticonPack
        EmoticonPic
    End Enum

    Public Enum WeixinEmoWebType
        News
        Hot
        Selected
    End Enum

    Public Enum EmoticonStatus
        None
        Process
        Succeed
        Failure
    End Enum
#End Region

    Public Interface IGroupName
        Property GroupName() As String
    End Interface

    ''' <summary>
    ''' Unkonwn is 0 and is therefore the value of an unassigned variable of this type.
    ''' </summary>
    Public Enum ActionType
        Unkonwn = 0
        ImportPrepare
        Importing
        Imported
        ExportPrepare
        Exporting
        Exported
    End Enum

    Public Enum BatteryState
        Unknown = 0
        QuickCharge
        ContinueCharge
        TrickleCharge
        ChargeComplete
    End Enum

    Public Enum ButtonSelect
        None = 0
        Camera
        Screenshot
        Video
        Wallpaper
        PhotoLib
    End Enum

    Public Enum CallInOut
        CallIn = 0
        CallOut
    End Enum

    Public Enum DataMoveItemType
        None = 0
        Photo
        Contact
        App
        Media
        Video
        SMS
    End Enum

    Public Enum DeleteStatus
        WaitDelete = 0
        Deleteing
        Success
        Failure
        DeleteFinish
    End Enum

    ''' <summary>
    ''' Twenty-one members numbered 0 to 20, with Others as the default zero value.
    ''' </summary>
    Public Enum DownloadStatus
        Others = 0
        Waiting
        Downloading
        DownloadCancel
        DownloadSucceed
        DownloadFailed
        DownloadDeleted
        DownloadCombining
        CheckFamilyUnPass
        Installing
        Transfering
        InstallSucceed
        InstallUnSucceed
        FileNotExist
        Nomal
        ComputeUrl
        UrlError
        JudgeExistBefore
        JudgeExisted
        JudgeNotExist
        HashError
    End Enum

    Public Enum FileFormType
        FileSystem = 0
        UDisk
        Document
        FileSharing
        Video
        EBook
        FileSharingApp
        Photo
        AndroidWechatMedia
    End Enum

    ''' <summary>
    ''' Values jump from 1 to 3, so 2 is not a member and integer conversions cannot assume a
    ''' contiguous range.
    ''' </summary>
    Public Enum FileOperate
        None = 0
        CopyAndReplace = 1
        CopyNew = 3
        Skip = 4
        Cancel = 5
    End Enum

    ''' <summary>
    ''' New and Mod are Visual Basic keywords, so the brackets are needed to use them as member
    ''' names.
    ''' </summary>
    Public Enum LabelOperate
        [New] = 0
        [Mod]
        Del
        Load
    End Enum

    Public Enum PlayStatus
        Ready = 0
        Play
    End Enum

    Public Enum TBGuideType
        Linkman = 0
        Memorial
        Msg
        QQ
        WeChat
    End Enum

End Namespace
