Namespace quameVik.Core

    ''' <summary>
    ''' Small windows that show a text beside the program's window.
    ''' </summary>
    Public Module MPreviews

        ''' <summary>
        ''' Shows the text in a small tool window of its own and returns at once.
        ''' </summary>
        Public Sub Show(ByVal text As String)
            Dim frm As New Form()
            frm.FormBorderStyle = FormBorderStyle.FixedToolWindow
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ClientSize = New Size(320, 120)
            frm.Text = text
            frm.Controls.Add(New Label() With {.Dock = DockStyle.Fill, .Text = text, .TextAlign = ContentAlignment.MiddleCenter})
            frm.Show()
        End Sub

    End Module

End Namespace
