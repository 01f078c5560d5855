' Declares a background task that holds a contact list, a message text and an AutoResetEvent,
' which the SMS send-result handler sets. The constructor and Run assign no fields. The three
' contact getters and the Message property each return Nothing.
Imports quameVik
Imports quameVik.Android
Imports System.Threading
Imports quameVik.CoreFoundation


Namespace ContactSync
Friend Class ContactSendTask
    Inherits quameVik.BackgroundTask

    Private listContacts As List(Of ContactSelectInfo)
    Private messageText As String
    ''' <summary>
    ''' Set only by OnSmsSendResult. As an AutoResetEvent, each Set releases one waiting thread and
    ''' then resets.
    ''' </summary>
    Private sendSignal As AutoResetEvent ' Signaled
    Private currentContact As ContactSelectInfo
    Private selectedContacts As List(Of ContactSelectInfo)
    Private pendingContacts As List(Of ContactSelectInfo)

    Sub New(ByVal device As AndroidDevice, ByVal listContacts As List(Of ContactSelectInfo), ByVal content As String)

    End Sub

    Public Function GetContacts() As List(Of ContactSelectInfo)
        Return Nothing
    End Function

    Public ReadOnly Property Message() As String
        Get
            Return Nothing
        End Get
    End Property

    Private Sub OnSmsSendResult(ByVal sender As Object, ByVal e As SMSMessageSendResultArgs)

        ' Signals that a send result has arrived. The result arguments in e are not read.
        sendSignal.Set()
    End Sub

    Protected Overrides Sub Run(Optional ByVal state As Object = Nothing)

    End Sub

    Public Function GetSelectedContacts() As List(Of ContactSelectInfo)
        Return Nothing
    End Function

    Public Function GetPendingContacts() As List(Of ContactSelectInfo)
        Return Nothing
    End Function

End Class
End Namespace
