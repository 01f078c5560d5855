Namespace MessageControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MessageBubble
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides Dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblSenders = New System.Windows.Forms.Label
        Me.rtxtMessage = New System.Windows.Forms.RichTextBox
        Me.picStatus = New System.Windows.Forms.PictureBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.pnlMain = New quameVik.Components.tbPanel
        Me.lblForward = New System.Windows.Forms.Label
        Me.ctrlSender = New quameVik.ctrlSender
        Me.lblReply = New System.Windows.Forms.Label
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSenders
        '
        Me.lblSenders.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblSenders.Location = New System.Drawing.Point(128, 8)
        Me.lblSenders.Name = "lblSenders"
        Me.lblSenders.Size = New System.Drawing.Size(168, 24)
        Me.lblSenders.TabIndex = 12
        '
        'rtxtMessage
        '
        Me.rtxtMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtxtMessage.DetectUrls = False
        Me.rtxtMessage.Font = New System.Drawing.Font("Microsoft YaHei", 10.5!)
        Me.rtxtMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer))
        Me.rtxtMessage.Location = New System.Drawing.Point(128, 30)
        Me.rtxtMessage.Name = "rtxtMessage"
        Me.rtxtMessage.ReadOnly = True
        Me.rtxtMessage.Size = New System.Drawing.Size(430, 0)
        Me.rtxtMessage.TabIndex = 13
        Me.rtxtMessage.Text = ""
        '
        'picStatus
        '
        Me.picStatus.Location = New System.Drawing.Point(128, 8)
        Me.picStatus.Name = "picStatus"
        Me.picStatus.Size = New System.Drawing.Size(10, 10)
        Me.picStatus.TabIndex = 4
        Me.picStatus.TabStop = False
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.lblStatus.Location = New System.Drawing.Point(139, 8)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(315, 10)
        Me.lblStatus.TabIndex = 8
        Me.lblStatus.Text = "Welmero"
        '
        'lblForward
        '
        Me.lblForward.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblForward.Location = New System.Drawing.Point(0, 0)
        Me.lblForward.Name = "lblForward"
        Me.lblForward.Size = New System.Drawing.Size(66, 90)
        Me.lblForward.TabIndex = 9
        '
        'ctrlSender
        '
        Me.ctrlSender.Focusable = True
        Me.ctrlSender.Location = New System.Drawing.Point(6, 10)
        Me.ctrlSender.Name = "ctrlSender"
        Me.ctrlSender.Size = New System.Drawing.Size(40, 40)
        Me.ctrlSender.TabIndex = 5
        '
        'lblReply
        '
        Me.lblReply.Location = New System.Drawing.Point(0, 0)
        Me.lblReply.Name = "lblReply"
        Me.lblReply.Size = New System.Drawing.Size(66, 90)
        Me.lblReply.TabIndex = 14
        '
        'MessageBubble
        '
        Me.Controls.Add(Me.lblReply)
        Me.Controls.Add(Me.ctrlSender)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.rtxtMessage)
        Me.Controls.Add(Me.lblSenders)
        Me.Controls.Add(Me.picStatus)
        Me.Controls.Add(Me.lblForward)
        Me.Name = "MessageBubble"
        Me.Size = New System.Drawing.Size(611, 82)
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblSenders As System.Windows.Forms.Label
    Friend WithEvents rtxtMessage As System.Windows.Forms.RichTextBox
    Friend WithEvents picStatus As System.Windows.Forms.PictureBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents pnlMain As quameVik.Components.tbPanel
    Friend WithEvents lblForward As System.Windows.Forms.Label
    Friend WithEvents ctrlSender As quameVik.ctrlSender
    Friend WithEvents lblReply As System.Windows.Forms.Label

End Class
End Namespace
