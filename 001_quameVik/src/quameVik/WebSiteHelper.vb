' WebSiteHelper derives from WebSiteHelperBase and fills in its store-download, login and
' browser-event overrides, plus helpers for IPA and APK downloads, web commands, scripts, tab
' pages and page status. In the code here, every sub returns without acting on its arguments, and
' every function returns a fixed value: True for the check methods, and Nothing for the string,
' image and tab-page lookups. No fields are declared, so no state is shared between calls. The
' only cross-method path is Instance, which hands out the object held by the base class.
Imports System.Web
Imports quameVik.Components
Imports quameVik.Device
Imports quameVik.Core
Imports System.Drawing
Imports quameVik.CoreFoundation
Imports quameVik.Android
Imports quameVik.CoreModule
Imports System.Web.Script.Serialization

Namespace quameVik
    Public Class WebSiteHelper
        Inherits WebSiteHelperBase
        ''' <summary>
        ''' Returns whatever the base class's shared Instance yields, converted to WebSiteHelper, so
        ''' it only succeeds when the base holds an object of this type or a subclass of it.
        ''' </summary>
        Public Shared Function Instance() As WebSiteHelper
            Return WebSiteHelperBase.Instance()
        End Function

        ''' <summary>
        ''' Returns without starting a download. The optional source falls back to its default when
        ''' omitted, but that value is never read.
        ''' </summary>
        Public Overrides Sub DownloadAppByIDEx(ByVal application As IApplication, ByVal device As iPhoneDevice, ByVal strID As String, ByVal strIdentifier As String, ByVal strName As String, Optional ByVal source As CoreModule.DownloadCenterSource = 0)
        End Sub

        Public Overrides Sub DownloadFromStore(info As PackageInfo, strWelmeroUrl As String)
        End Sub

        ''' <summary>
        ''' Always returns Nothing, whatever device is passed, so callers receive no account string
        ''' and must handle Nothing.
        ''' </summary>
        Public Overrides Function ShowLoginForm(ByVal dev As iPhoneDevice) As String
            Return Nothing
        End Function

        ''' <summary>
        ''' Reports success for any account, including Nothing or an empty string, so no caller is
        ''' ever refused.
        ''' </summary>
        Public Overrides Function CheckLogin(ByVal strAccount As String) As Boolean
            Return True
        End Function

        Sub AutoDownloadRing(ByVal strPara As String)
        End Sub
        Sub AutoDownloadWallpaper(ByVal strPara As String)
        End Sub
        ''' <summary>
        ''' Leaves e untouched, so e.Cancel keeps the value it arrived with and navigation goes
        ''' ahead unless another handler cancels it.
        ''' </summary>
        Public Overrides Sub WebBrowserNavigating(ByVal application As IApplication, ByVal device As IDevice, ByVal sender As Object, ByVal e As WebBrowserNavigatingEventArgs, Optional ByVal type As String = "")


        End Sub

        ''' <summary>
        ''' The ByRef ppDisp and Cancel are never assigned, so the caller's values come back
        ''' unchanged and the new window opens as the browser would by default.
        ''' </summary>
        Sub WebBrowserNewWindow3(ByVal sender As Components.tbWebBrowserEx, ByRef ppDisp As Object, ByRef Cancel As Boolean, ByVal dwFlags As UInteger, ByVal bstrUrlContext As String, ByVal bstrUrl As String, Optional ByVal webObject As CoreModule.WebSiteObject = Nothing)
        End Sub


        ''' <summary>
        ''' Returns True for any webObject, including Nothing.
        ''' </summary>
        Function ShowNewWindow(ByVal webObject As WebSiteObject) As Boolean
            Return True
        End Function
        Sub WebBrowserNavigated(ByVal device As iPhoneDevice, ByVal sender As Object, ByVal e As WebBrowserNavigatedEventArgs)


        End Sub

        ''' <summary>
        ''' Has a single Object parameter, a shape that fits a thread-pool or parameterized-thread
        ''' callback; the other Thread-suffixed subs share it.
        ''' </summary>
        Private Sub HandleNavigatedThread(ByVal state As Object)

        End Sub

        Sub SetWallpaperType(ByVal device As iPhoneDevice, ByVal browser As tbWebBrowserEx)


        End Sub
        Sub WebBrowserNewMessage(ByVal device As iPhoneDevice, ByVal sender As tbWebBrowser, ByVal message As String, Optional ByVal tabPage As tbTabPanel = Nothing)

        End Sub

        Private Sub HandleNewMessage(ByVal device As iPhoneDevice, ByVal browser As tbWebBrowser, ByVal message As String, Optional ByVal tabPage As tbTabPanel = Nothing)

        End Sub

        Private Sub HandleNewMessageThread(ByVal state As Object)

        End Sub

        ''' <summary>
        ''' Returns Nothing for every URL, so any caller using the result must check it before
        ''' drawing.
        ''' </summary>
        Private Function LoadImageFromUrl(ByVal strUrl As String) As Image
            Return Nothing
        End Function

        Private Sub DownloadWallpaperThread(ByVal state As Object)

        End Sub

        Private Sub ProcessWebCommand(ByVal device As iPhoneDevice, ByVal strCommand As String, ByVal browser As tbWebBrowser)

        End Sub

        Private Sub ProcessWebCommandThread(ByVal state As Object)

        End Sub

        Private Sub ExecuteScript(ByVal strFunction As String, ByVal strArgs As String, ByVal browser As tbWebBrowser)

        End Sub

        Private Sub ExecuteScriptThread(ByVal state As Object)

        End Sub

        Private Sub AddTabPage(ByVal tabPanel As tbTabPanel, ByVal strName As String, ByVal strUrl As String)

        End Sub

        ''' <summary>
        ''' Returns Nothing for every name, so a caller that adds a page when none is found would
        ''' take that path every time.
        ''' </summary>
        Private Function FindTabPage(ByVal tabPanel As tbTabPanel, ByVal strName As String) As tbTabPanelPage
            Return Nothing
        End Function

        Private Sub UpdateBrowserDevice(ByVal device As iPhoneDevice, ByVal browser As tbWebBrowser)

        End Sub

        Private Sub UpdateBrowserDeviceThread(ByVal e As Object)

        End Sub

        ''' <summary>
        ''' Every optional argument defaults to an empty string or False, so only device and url are
        ''' needed to call it.
        ''' </summary>
        Public Sub DownloadIPA(ByVal device As iPhoneDevice, ByVal url As String, Optional ByVal strName As String = "", Optional ByVal strVersion As String = "", Optional ByVal strItemId As String = "", Optional ByVal strIconUrl As String = "", Optional ByVal strLoadID As String = "", Optional ByVal isNeedToBackInfo As Boolean = False, Optional ByVal isJailbreak As Boolean = False, Optional ByVal strBTTypeText As String = "", Optional ByVal strIdentify As String = "")
        End Sub

        Private Sub DownloadFromBrowser(ByVal device As iPhoneDevice, ByVal browser As WebBrowser, ByVal strUrl As String)

        End Sub

        ''' <summary>
        ''' Returns True for any device and identifier, so no install is blocked by this check.
        ''' </summary>
        Private Function CheckDeviceCanInstall(ByVal device As iPhoneDevice, ByVal strIdentifier As String) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Returns Nothing rather than the input, so callers cannot assume they get a usable URL
        ''' back.
        ''' </summary>
        Private Function DecodeUrl(ByVal strUrl As String) As String
            Return Nothing
        End Function

        Private Function GetFileNameFromUrl(ByVal strUrl As String) As String
            Return Nothing
        End Function

        ''' <summary>
        ''' Accepts every download item for any browser.
        ''' </summary>
        Private Function CheckDownloadItem(ByVal browser As WebBrowser, ByVal item As MultiThreadDownloadItemInfo) As Boolean
            Return True
        End Function

        Private Sub HandleResult(ByVal obj As String)

        End Sub

        Private Sub ProcessResult(ByVal strResultAs As String, ByVal strResult As String)

        End Sub

        ''' <summary>
        ''' Returns Nothing instead of the URL, whatever the jailbreak and back-info flags are.
        ''' </summary>
        Private Function BuildDownloadUrl(ByVal strUrl As String, ByVal strName As String, ByVal blnJailbreak As Boolean, ByVal blnNeedBackInfo As Boolean) As String
            Return Nothing
        End Function

        Public Sub DownloadAPKEx(ByVal application As IApplication, ByVal device As AndroidDevice, ByVal strUrl As String)
        End Sub

        ''' <summary>直接下载app
        ''' </summary>
        Public Sub DownloadAPK(ByVal application As IApplication, ByVal strAppId As String, ByVal strIconUrl As String, ByVal strVer As String, ByVal strName As String)
        End Sub

        Private Sub HandlePayment(ByVal strPara As String, ByVal device As iPhoneDevice)

        End Sub

        Public Sub SetWebStatus(ByVal webBrowser As Object, ByVal strId As String, ByVal status As WebPluginStatus)
            ' Returns early when webBrowser is Nothing. A non-null browser also ends without
            ' change, so both paths have the same effect.
            If webBrowser Is Nothing Then Return
        End Sub

        Public Sub ShowChatOnWebPage(ByVal objBrowser As Object, ByVal strID As String, ByVal strStatus As String)
            If objBrowser Is Nothing Then Return
        End Sub

        Public Sub SetTipCloseForApp(ByVal objBrowser As Object, ByVal blnClose As Boolean)
            If objBrowser Is Nothing Then Return
        End Sub

        Private Sub DownloadAppByUrl(ByVal application As IApplication, ByVal device As iPhoneDevice, ByVal strUrl As String)

        End Sub

        Private Sub DownloadAppThread(ByVal state As Object)

        End Sub

        Private Sub ShowTip(ByVal strMessage As String, Optional ByVal strTitle As String = "")

        End Sub

        ''' <summary>
        ''' Returns Nothing for any status code, including zero and negative values.
        ''' </summary>
        Private Function GetStatusText(ByVal intStatus As Integer) As String
            Return Nothing
        End Function

        Private Function GetIdentifierFromUrl(ByVal strUrl As String) As String
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns Nothing even for an empty or null list, not an empty JSON array, so callers must
        ''' not pass the result straight to a script.
        ''' </summary>
        Private Function GetPackagesJson(ByVal lstPackages As List(Of PackageInfo)) As String
            Return Nothing
        End Function
    End Class
End Namespace
