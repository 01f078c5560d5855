' Shows one chat message as a bubble with its text, a sender line and a sender marker whose look
' depends on the sender type. The constructor that takes a Message fills the controls and attaches
' every handler through LoadMessage. The constructor that takes contact info and text does
' neither. Mouse-up on the text drags the selected text. Mouse-down on the status label or the
' sender marker drags the whole bubble. Leaving the bubble hides the marker and the status
' controls.
Namespace MessageControls
Partial Friend Class MessageBubble

    Public Event BubbleClicked(ByVal sender As Object, ByVal e As quameVik.VoidEventArgs)
    Public Event Forward(ByVal sender As Object, ByVal e As quameVik.VoidEventArgs)
    Public Event Reply(ByVal sender As Object, ByVal e As quameVik.VoidEventArgs)
    Public Event Resend(ByVal sender As Object, ByVal e As quameVik.VoidEventArgs)

    ''' <summary>
    ''' Each bubble creates its own LanguageInterface, which LoadMessage uses through GetText to
    ''' build the message and sender text.
    ''' </summary>
    Protected LanguageInterface As New quameVik.CoreFoundation.LanguageInterface
    Private hasFinished As Boolean
    Private isLeft As Boolean
    Private CSI As quameVik.ContactSelectInfo

    Public Sub New(ByVal message As quameVik.CoreFoundation.DataModels.Message, Optional ByVal flag As Boolean = False)
        MyBase.New()
        ' InitializeComponent must run before LoadMessage, because LoadMessage sets text on, and
        ' attaches handlers to, the designer-created controls.
        Me.InitializeComponent()
        Me.LoadMessage(message)
    End Sub

    ''' <summary>
    ''' The contact info is stored and the text shown. No message is loaded, so none of the
    ''' handlers wired in LoadMessage are attached.
    ''' </summary>
    Public Sub New(ByVal info As quameVik.ContactSelectInfo, ByVal text As String, Optional ByVal flag As Boolean = False)
        MyBase.New()
        Me.InitializeComponent()
        Me.CSI = info
        Me.rtxtMessage.Text = text
    End Sub

    Private Sub LoadMessage(ByVal message As quameVik.CoreFoundation.DataModels.Message)
        ' These subscriptions give the message a reference to this bubble, so the bubble stays
        ' reachable for as long as the message is.
        AddHandler message.StatusChanged, AddressOf Me.Message_StatusChanged
        AddHandler message.TaskCompleted, AddressOf Me.Message_TaskCompleted
        Me.rtxtMessage.Text = Me.LanguageInterface.GetText(message.Content(False), message.Content(True))
        Me.lblSenders.Text = Me.LanguageInterface.GetText("FORMAT_MESSAGE_SENDER", New String() {message.SenderDescription})
        ' Me sets a fuchsia marker, quameVik sets DodgerBlue, and Notification sets a transparent
        ' one. Any other sender type is painted by DrawSphere instead of having BackColor set.
        Select Case message.GetSenderType
            Case quameVik.CoreFoundation.DataModels.MessageSenderType.[Me]
                Me.ctrlSender.BackColor = System.Drawing.Color.Fuchsia
            Case quameVik.CoreFoundation.DataModels.MessageSenderType.quameVik
                Me.ctrlSender.BackColor = Color.DodgerBlue
            Case quameVik.CoreFoundation.DataModels.MessageSenderType.Notification
                Me.ctrlSender.BackColor = System.Drawing.Color.Transparent
            Case Else
                quameVik.Components.GlossySphere.DrawSphere(Me.ctrlSender, Color.DodgerBlue)
        End Select
        Me.ctrlSender.Html = message.SenderDescription
        ' Mouse, resize and forward handlers are attached only here, so only bubbles built from a
        ' Message react to them.
        AddHandler Me.rtxtMessage.ContentsResized, AddressOf Me.rtxtMessage_ContentsResized
        AddHandler Me.rtxtMessage.MouseUp, AddressOf Me.rtxtMessage_MouseUp
        AddHandler Me.MouseEnter, AddressOf Me.Bubble_MouseEnter
        AddHandler Me.rtxtMessage.DoubleClick, AddressOf Me.rtxtMessage_DoubleClick
        AddHandler Me.lblSenders.MouseDown, AddressOf Me.lblSenders_MouseDown
        AddHandler Me.lblStatus.MouseDown, AddressOf Me.Item_MouseDown
        AddHandler Me.MouseMove, AddressOf Me.Item_MouseMove
        AddHandler Me.MouseLeave, AddressOf Me.Item_MouseLeave
        AddHandler Me.ctrlSender.MouseMove, AddressOf Me.Item_MouseMove
        AddHandler Me.ctrlSender.MouseLeave, AddressOf Me.Item_MouseLeave
        AddHandler Me.ctrlSender.MouseDown, AddressOf Me.Item_MouseDown
        Me.ctrlSender.DisplayStyle = quameVik.DisplayStyle.quameVik
        AddHandler Me.lblForward.Click, AddressOf Me.lblForward_Click
        AddHandler Me.lblForward.MouseEnter, AddressOf Me.lblForward_MouseEnter
    End Sub

    ''' <summary>
    ''' Every status change on the message calls RefreshStatus with False.
    ''' </summary>
    Private Sub Message_StatusChanged(ByVal sender As Object, ByVal e As quameVik.TaskStatusChangeArgs)
        Me.RefreshStatus(False)
    End Sub

    Private Sub Message_TaskCompleted(ByVal sender As Object, ByVal e As quameVik.TaskCompleteArgs)
    End Sub

    Private Sub rtxtMessage_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A drag starts on each mouse-up with whatever text is selected, even an empty selection.
        ' In WinForms, DoDragDrop returns only after the drag ends.
        Me.DoDragDrop(Me.rtxtMessage.SelectedText, DragDropEffects.All)
    End Sub

    Public Sub RefreshStatus(ByVal value As Boolean)
    End Sub

    Private Sub rtxtMessage_ContentsResized(ByVal sender As Object, ByVal e As ContentsResizedEventArgs)
        Me.rtxtMessage.SuspendLayout()
        ' The text box widens by 20 only while its width is under four times the text length. For
        ' example, 50 characters give a limit of 200, so a width of 180 grows to 200 and then
        ' stops growing.
        If Me.rtxtMessage.Width < Me.rtxtMessage.Text.Length * 4 Then
            Me.rtxtMessage.Width += 20
        End If
        ' The height follows the new content rectangle plus 4, so content 36 high gives a height
        ' of 40.
        Me.rtxtMessage.Height = e.NewRectangle.Height + 4
        Me.rtxtMessage.ResumeLayout()
    End Sub

    Private Sub Bubble_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub rtxtMessage_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub lblSenders_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub PanelMouse(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub Item_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The bubble itself is passed as the drag data, so a drop target receives this
        ' MessageBubble instance.
        Me.pnlMain.DoDragDrop(Me, DragDropEffects.All)
    End Sub

    Private Sub lblForward_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub Item_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub Item_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The control's own MouseLeave and the sender marker's MouseLeave both end here and hide
        ' all three status and marker controls.
        Me.ctrlSender.Visible = False
        Me.lblStatus.Visible = False
        Me.picStatus.Visible = False
    End Sub

    Private Sub lblForward_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
End Class
End Namespace
