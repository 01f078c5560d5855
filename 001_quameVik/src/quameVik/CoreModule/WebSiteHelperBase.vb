Imports quameVik.CoreFoundation
Imports quameVik.Device

Namespace quameVik.CoreModule

    ''' <summary>
    ''' Where a download of the download centre was started from.
    ''' </summary>
    Public Enum DownloadCenterSource
        None
    End Enum

    ''' <summary>
    ''' The state that a page of the web store shows for one of its items.
    ''' </summary>
    Public Enum WebPluginStatus
        None
    End Enum

    ''' <summary>
    ''' One site of the web store as the browser tabs show it.
    ''' </summary>
    Public Class WebSiteObject
    End Class

    ''' <summary>
    ''' What the browser tabs of the web store ask of the program, and the one helper that answers:
    ''' a WebSiteHelper, made when it is first asked for.
    ''' </summary>
    Public MustInherit Class WebSiteHelperBase

        Private Shared mInstance As WebSiteHelperBase

        Public Shared Function Instance() As WebSiteHelperBase
            If mInstance Is Nothing Then mInstance = New WebSiteHelper()
            Return mInstance
        End Function

        Public MustOverride Sub DownloadAppByIDEx(ByVal application As IApplication, ByVal device As iPhoneDevice, ByVal strID As String, ByVal strIdentifier As String, ByVal strName As String, Optional ByVal source As DownloadCenterSource = 0)

        Public MustOverride Sub DownloadFromStore(ByVal info As PackageInfo, ByVal strUrl As String)

        Public MustOverride Function ShowLoginForm(ByVal dev As iPhoneDevice) As String

        Public MustOverride Function CheckLogin(ByVal strAccount As String) As Boolean

        Public MustOverride Sub WebBrowserNavigating(ByVal application As IApplication, ByVal device As IDevice, ByVal sender As Object, ByVal e As WebBrowserNavigatingEventArgs, Optional ByVal type As String = "")

    End Class

End Namespace
