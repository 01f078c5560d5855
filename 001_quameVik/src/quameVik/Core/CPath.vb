Imports System.IO

Namespace quameVik.Core

    ''' <summary>
    ''' The folders on this computer that the device pages list.
    ''' </summary>
    Public Class CPath

        Private Shared mDocumentsThemes As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "quameVik", "Themes")

        ''' <summary>
        ''' The folder of the user's ring tones (under My Documents unless set elsewhere); it is
        ''' created when it is asked for.
        ''' </summary>
        Public Shared Property DocumentsThemes As String
            Get
                Return Directory.CreateDirectory(mDocumentsThemes).FullName
            End Get
            Set(ByVal value As String)
                mDocumentsThemes = value
            End Set
        End Property

    End Class

End Namespace
