Namespace Assets

    ''' <summary>
    ''' The blank placeholders that the getters of both image accessors (Assets.ImageResources and
    ''' App.Resources.ImageResources) return in place of art that is not part of the source.
    ''' </summary>
    Partial Friend Module ImageResources

        Friend Function BlankImage(Optional ByVal size As Integer = 16) As System.Drawing.Bitmap
            Return BlankImage(size, size)
        End Function

        Friend Function BlankImage(ByVal width As Integer, ByVal height As Integer) As System.Drawing.Bitmap
            Return New System.Drawing.Bitmap(width, height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        End Function

        ''' <summary>
        ''' A blank 32 px icon.
        ''' </summary>
        Friend Function BlankIcon() As System.Drawing.Icon
            Using image As System.Drawing.Bitmap = BlankImage(32)
                Return System.Drawing.Icon.FromHandle(image.GetHicon())
            End Using
        End Function

    End Module

End Namespace
