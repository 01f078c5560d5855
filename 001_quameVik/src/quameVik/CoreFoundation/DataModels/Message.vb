Namespace quameVik.CoreFoundation.DataModels

    ''' <summary>
    ''' Who wrote a message: the user, a contact, the program itself, or the system as a notice.
    ''' </summary>
    Public Enum MessageSenderType
        [Me]
        Contact
        quameVik
        Notification
    End Enum

    ''' <summary>
    ''' One message of a conversation: its sender and its text. A text that the program writes
    ''' itself is given by a key, and shown in the user's language.
    ''' </summary>
    Public Class Message

        Public Event StatusChanged(ByVal sender As Object, ByVal e As TaskStatusChangeArgs)
        Public Event TaskCompleted(ByVal sender As Object, ByVal e As TaskCompleteArgs)

        Private ReadOnly senderType As MessageSenderType
        Private ReadOnly textKey As String
        Private ReadOnly text As String

        Public Sub New(ByVal senderType As MessageSenderType, ByVal senderDescription As String, ByVal text As String, Optional ByVal textKey As String = "")
            Me.senderType = senderType
            Me.SenderDescription = senderDescription
            Me.text = text
            Me.textKey = textKey
        End Sub

        ''' <summary>
        ''' The name or number of the sender, as shown above the text.
        ''' </summary>
        Public ReadOnly Property SenderDescription As String

        ''' <summary>
        ''' The written text (written = True), or the key of the text (written = False).
        ''' </summary>
        Public ReadOnly Property Content(ByVal written As Boolean) As String
            Get
                Return If(written, Me.text, Me.textKey)
            End Get
        End Property

        Public Function GetSenderType() As MessageSenderType
            Return Me.senderType
        End Function

    End Class

End Namespace
