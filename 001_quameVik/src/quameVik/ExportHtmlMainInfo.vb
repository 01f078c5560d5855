Namespace quameVik

    ''' <summary>
    ''' One entry of the main page of a chat export to HTML.
    ''' </summary>
    Public Class ExportHtmlMainInfo
    End Class

End Namespace
