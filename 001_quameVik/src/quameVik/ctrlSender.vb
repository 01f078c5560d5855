Namespace quameVik

    ''' <summary>
    ''' How a ctrlSender shows its sender: the whole text, or the program's own look, a round
    ''' avatar with the sender's first letter.
    ''' </summary>
    Public Enum DisplayStyle
        Text
        quameVik
    End Enum

    ''' <summary>
    ''' The sender of a message, shown from its Html (tags are dropped) over the control's back
    ''' colour or background image.
    ''' </summary>
    Public Class ctrlSender
        Inherits Control

        Private mHtml As String = ""
        Private mDisplayStyle As DisplayStyle

        Public Sub New()
            Me.SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property Focusable As Boolean
            Get
                Return Me.GetStyle(ControlStyles.Selectable)
            End Get
            Set(ByVal value As Boolean)
                Me.SetStyle(ControlStyles.Selectable, value)
            End Set
        End Property

        Public Property Html As String
            Get
                Return mHtml
            End Get
            Set(ByVal value As String)
                mHtml = If(value, "")
                Me.Text = System.Net.WebUtility.HtmlDecode(System.Text.RegularExpressions.Regex.Replace(mHtml, "<[^>]*>", ""))
                Me.Invalidate()
            End Set
        End Property

        Public Property DisplayStyle As DisplayStyle
            Get
                Return mDisplayStyle
            End Get
            Set(ByVal value As DisplayStyle)
                mDisplayStyle = value
                Me.Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mDisplayStyle = DisplayStyle.quameVik Then
                Dim letter As String = If(Me.Text.Trim().Length > 0, Me.Text.Trim().Substring(0, 1).ToUpper(), "")
                Using letterFont As New Font(Me.Font.FontFamily, Math.Max(Me.Height / 2.5F, 1), FontStyle.Bold)
                    TextRenderer.DrawText(e.Graphics, letter, letterFont, Me.ClientRectangle, Color.White, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                End Using
            Else
                TextRenderer.DrawText(e.Graphics, Me.Text, Me.Font, Me.ClientRectangle, Me.ForeColor, TextFormatFlags.WordBreak Or TextFormatFlags.EndEllipsis)
            End If
        End Sub

    End Class

End Namespace
