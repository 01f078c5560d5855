' Declares a sort direction, five export scope choices, and a label type that only adds a public
' empty constructor to its base.
Imports quameVik.Components
Imports System.Web
Imports System.ServiceProcess

Namespace quameVik
Public Enum SortType
    ASC
    DESC
End Enum
End Namespace

Namespace quameVik
Public Enum WeixinExportType
    CurrentPage
    CurrentFriend
    AllFriend
    CopyToClipboard
    CurrentFriendByTime
End Enum
End Namespace
Namespace Controls

    Class CustomLabel
        Inherits quameVik.Components.tbLabel

        Public Sub New()
        End Sub

    End Class


End Namespace
