Namespace quameVik.Android

    ''' <summary>
    ''' The arguments of the event that tells the result of sending one text message.
    ''' </summary>
    Public Class SMSMessageSendResultArgs
        Inherits EventArgs
    End Class

End Namespace
