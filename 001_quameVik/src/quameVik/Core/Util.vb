Namespace quameVik.Core

    Public Class Util

        ''' <summary>
        ''' While this is set, the import commands of the ring-tone page do nothing.
        ''' </summary>
        Public Shared Property IsTumbs As Boolean

    End Class

End Namespace
