Imports quameVik
Imports quameVik.Core

Public Class RingtoneLocalTests
    Implements IDisposable

    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "ringtones-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(folder, "sub"))
        For Each name As String In {"b.mp3", "a.m4a", "notes.txt", Path.Combine("sub", "c.mp3")}
            File.WriteAllBytes(Path.Combine(folder, name), New Byte(2047) {})
        Next
        CPath.DocumentsThemes = folder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(folder, True)
    End Sub

    Private Shared Function Listed(ByVal page As frmAndroidRingtoneLocal) As String
        Return String.Join(",", From row As DataGridViewRow In page.dgvLocal.Rows Select Path.GetFileName(CStr(row.Cells(page.ColumnKey.Name).Value)))
    End Function

    ''' <summary>
    ''' Lets the page take the watcher's changes in until the list reads as expected.
    ''' </summary>
    Private Shared Function WaitFor(ByVal page As frmAndroidRingtoneLocal, ByVal expected As String) As String
        Dim until As DateTime = DateTime.Now.AddSeconds(10)
        While Listed(page) <> expected AndAlso DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return Listed(page)
    End Function

    <Fact>
    Public Sub ListsTheRingtonesOfTheFolderAndFollowsIt()
        Using page As New frmAndroidRingtoneLocal()
            page.Show()
            page.LoadRingtone()
            Assert.Equal("a.m4a,b.mp3,c.mp3", Listed(page))
            Assert.Equal("铃声路径", page.dgvLocal.Columns("Title").HeaderText)

            File.Move(Path.Combine(folder, "b.mp3"), Path.Combine(folder, "d.mp3"))
            Assert.Equal("a.m4a,c.mp3,d.mp3", WaitFor(page, "a.m4a,c.mp3,d.mp3"))
            File.WriteAllBytes(Path.Combine(folder, "e.MP3"), New Byte(10) {})
            Assert.Equal("a.m4a,c.mp3,d.mp3,e.MP3", WaitFor(page, "a.m4a,c.mp3,d.mp3,e.MP3"))
            File.Delete(Path.Combine(folder, "a.m4a"))
            Assert.Equal("c.mp3,d.mp3,e.MP3", WaitFor(page, "c.mp3,d.mp3,e.MP3"))
            Assert.Equal("共 3 项", page.SearchToolStrip.Items(2).Text)
        End Using
    End Sub

    ''' <summary>
    ''' Mono's watcher tells a rename as a deletion and a creation; a watcher that tells it as a
    ''' rename (as Windows does) calls the Renamed handler, here for a file in the subfolder, which
    ''' the watcher does not see.
    ''' </summary>
    <Fact>
    Public Sub ARenameMovesTheRowAndListsEachFileOnce()
        Using page As New frmAndroidRingtoneLocal()
            page.Show()
            page.LoadRingtone()
            Dim subFolder As String = Path.Combine(folder, "sub")
            File.Move(Path.Combine(subFolder, "c.mp3"), Path.Combine(subFolder, "f.mp3"))
            Dim renamed As New RenamedEventArgs(WatcherChangeTypes.Renamed, subFolder, "f.mp3", "c.mp3")
            page.mfileWatcher_Renamed(Nothing, renamed)
            Assert.Equal("a.m4a,b.mp3,f.mp3", Listed(page))
            page.mfileWatcher_Renamed(Nothing, renamed)
            Assert.Equal("a.m4a,b.mp3,f.mp3", Listed(page))
        End Using
    End Sub

    <Fact>
    Public Sub SearchShowsAndCountsOnlyTheMatchingRows()
        Using page As New frmAndroidRingtoneLocal()
            page.Show()
            page.LoadRingtone()
            CType(page.SearchToolStrip.Items(1), ToolStripTextBox).Text = "B"
            Assert.Equal("共 1 项", page.SearchToolStrip.Items(2).Text)
            Assert.True(page.dgvLocal.Rows.Cast(Of DataGridViewRow)().Single(Function(r) r.Visible).Cells("Key").Value.ToString().EndsWith("b.mp3"))
        End Using
    End Sub

End Class
