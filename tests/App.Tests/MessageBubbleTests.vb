Imports System.Drawing
Imports MessageControls
Imports quameVik.CoreFoundation.DataModels

Public Class MessageBubbleTests

    <Fact>
    Public Sub ShowsAMessageWithItsSenderInTheSendersColour()
        Using form As New Form(), bubble As New MessageBubble(New Message(MessageSenderType.Contact, "<b>Alice</b>", "Hello there"))
            form.Controls.Add(bubble)
            form.Show()
            Application.DoEvents()
            Assert.Equal("Hello there", bubble.rtxtMessage.Text)
            Assert.Equal("Alice", bubble.ctrlSender.Text)
            Assert.Contains("<b>Alice</b>", bubble.lblSenders.Text)
            Assert.NotNull(bubble.ctrlSender.BackgroundImage)
        End Using
        ' A bubble made from a contact and a text shows that text.
        Using bubble As New MessageBubble(New quameVik.ContactSelectInfo(), "Hi Bob")
            Assert.Equal("Hi Bob", bubble.rtxtMessage.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AMessageOfTheProgramShowsTheTextOfItsKeyOnBlue()
        Using bubble As New MessageBubble(New Message(MessageSenderType.quameVik, "quameVik", "", "MESSAGE_KEY"))
            Assert.Equal("MESSAGE_KEY", bubble.rtxtMessage.Text)
            Assert.Equal(Color.DodgerBlue, bubble.ctrlSender.BackColor)
            Assert.Null(bubble.ctrlSender.BackgroundImage)
        End Using
    End Sub

End Class
