Namespace quameVik

    ''' <summary>
    ''' A contact that the user picked, e.g. as a receiver of a message.
    ''' </summary>
    Public Class ContactSelectInfo
    End Class

End Namespace
