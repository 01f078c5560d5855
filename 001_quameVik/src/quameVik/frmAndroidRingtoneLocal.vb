' Lists the .mp3 and .m4a files under CPath.DocumentsThemes in the inherited dgvLocal grid and
' keeps the list in step with that folder through a shared FileSystemWatcher. The watcher's
' Created, Renamed and Deleted events filter on extension and then call AddMusicFile,
' RenameMusicFile and DeleteMusicFile. Each of these finds rows by comparing the ColumnKey cell to
' the full path, ignoring case. Watcher events can arrive off the UI thread, so grid changes go
' through Invoke when dgvLocal requires it. InitControls must run before SetInterface, because
' SetInterface configures the menu objects that InitControls creates.
Imports quameVik.Android
Imports quameVik.Components
Imports quameVik.Core
Imports System
Imports System.IO
Imports System.Collections.Generic

Namespace quameVik
Public Partial Class frmAndroidRingtoneLocal


    ''' <summary>
    ''' Shared, so every instance of this form uses the same watcher, and each call to
    ''' InitDataGridView adds one more Renamed, Created and Deleted handler to it.
    ''' </summary>
    Shared FileWatcher As FileSystemWatcher = New FileSystemWatcher()

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        ' These objects must exist before SetInterface runs, because SetInterface sets their
        ' properties and attaches their Click handlers.
        Me.cmsImportRingtone = New tbContextMenuStrip
        Me.tsmiImportTelRing = New ToolStripMenuItem
        Me.tsmiImportAlarm = New ToolStripMenuItem
        Me.tsmiImportNotify = New ToolStripMenuItem
    End Sub

    Protected Overrides Sub SetInterface()
        AddHandler Me.Load, AddressOf frmAndroidRingtoneLocal_Load

        MyBase.SetInterface()


        ' All three entries open the same preview from their click handlers, so which type a file
        ' is imported as does not yet depend on the entry chosen.
        Me.cmsImportRingtone.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiImportTelRing, Me.tsmiImportAlarm, Me.tsmiImportNotify})
        Me.cmsImportRingtone.Name = "cmsImportRingtone"
        Me.cmsImportRingtone.Size = New System.Drawing.Size(45, 69)

        Me.tsmiImportTelRing.Name = "tsmiImportTelRing"
        Me.tsmiImportTelRing.Size = New System.Drawing.Size(44, 22)
        Me.tsmiImportTelRing.Text = "铃声"
        AddHandler Me.tsmiImportTelRing.Click, AddressOf tsmiImportTelRing_Click

        Me.tsmiImportAlarm.Name = "tsmiImportAlarm"
        Me.tsmiImportAlarm.Size = New System.Drawing.Size(44, 22)
        Me.tsmiImportAlarm.Text = "闹钟"
        AddHandler Me.tsmiImportAlarm.Click, AddressOf tsmiImportAlarm_Click

        Me.tsmiImportNotify.Name = "tsmiImportNotify"
        Me.tsmiImportNotify.Size = New System.Drawing.Size(44, 22)
        Me.tsmiImportNotify.Text = "通知"
        AddHandler Me.tsmiImportNotify.Click, AddressOf tsmiImportNotify_Click

    End Sub

    Protected Overrides Sub InitDataGridView(ByVal name As String)
        MyBase.InitDataGridView(name)

        Me.dgvLocal.ContextMenuStrip = Me.cmsImportRingtone
        Me.dgvLocal.Columns("Title").HeaderText = "铃声路径"

        ' The folder watched here is the same one LoadRingtone loads. Subdirectories are not
        ' watched, but MusicAddFiles scans them all, so files in subfolders are listed but not
        ' tracked.
        FileWatcher.Path = CPath.DocumentsThemes
        FileWatcher.IncludeSubdirectories = False
        FileWatcher.EnableRaisingEvents = True
        AddHandler FileWatcher.Renamed, AddressOf mfileWatcher_Renamed
        AddHandler FileWatcher.Created, AddressOf mfileWatcher_Created
        AddHandler FileWatcher.Deleted, AddressOf mfileWatcher_Deleted

    End Sub

    Public Sub mfileWatcher_Renamed(ByVal sender As Object, ByVal e As RenamedEventArgs)
        Select Case True

            ' ToLower makes the extension test case-insensitive, so "Song.MP3" matches while
            ' "song.wav" is ignored.
            Case e.FullPath.ToLower.EndsWith(".mp3") OrElse e.FullPath.ToLower.EndsWith(".m4a")
                Me.RenameMusicFile(e.OldFullPath, e.FullPath)

        End Select
    End Sub

    ''' <summary>
    ''' If the new path is gone by the time the event is handled, nothing changes, and the old row
    ''' stays too. DeleteMusicFile removes the old row only when the old path no longer exists. If a
    ''' row already holds the new path, that row is tagged instead of a duplicate being added.
    ''' </summary>
    Private Sub RenameMusicFile(ByVal strOldFile As String, ByVal strNewFile As String)

        '文件不存在则跳出
        If (Not File.Exists(strNewFile)) Then Exit Sub

        ' The row of the old name goes; the file is listed under its new name.
        Me.DeleteMusicFile(strOldFile)

        For Each dgvrow As DataGridViewRow In Me.dgvLocal.Rows
            If CStr(dgvrow.Cells(Me.ColumnKey.Name).Value).ToLower = strNewFile.ToLower Then

                dgvrow.Tag = False

                Exit Sub
            End If
        Next

        '添加新文件
        Me.AddMusicRow(strNewFile)

    End Sub

    Private Sub AddMusicRow(ByVal strFile As String)
        If Me.dgvLocal.InvokeRequired Then
            Me.dgvLocal.Invoke(Sub()

                                   ' The index passed is the current row count, so the row is
                                   ' appended at the end. ContentSort then moves it into order,
                                   ' and the count shown in the search strip is refreshed.
                                   Me.MusicRowAdd(strFile, Me.dgvLocal.Rows.Count)
                                   Me.ContentSort()
                                   Me.SearchToolStrip.ItemNumberUpdate()
                               End Sub)
        Else
            Me.MusicRowAdd(strFile, Me.dgvLocal.Rows.Count)
            Me.ContentSort()
            Me.SearchToolStrip.ItemNumberUpdate()
        End If
    End Sub

    Public Sub mfileWatcher_Created(ByVal sender As System.Object, ByVal e As System.IO.FileSystemEventArgs)
        Select Case True
            ' In a Select Case True, a comma list matches when either expression is True, the same
            ' as the OrElse used in the other handlers.
            Case e.FullPath.ToLower.EndsWith(".mp3"), e.FullPath.ToLower.EndsWith(".m4a")
                Me.AddMusicFile(e.FullPath)

        End Select
    End Sub

    ''' <summary>
    ''' The duplicate check means repeated Created events for one path add only one row.
    ''' </summary>
    Private Sub AddMusicFile(ByVal strNewFile As String)

        '文件不存在则跳出
        If (Not File.Exists(strNewFile)) Then Exit Sub

        For Each dgvrow As DataGridViewRow In Me.dgvLocal.Rows

            If CStr(dgvrow.Cells(Me.ColumnKey.Name).Value).ToLower = strNewFile.ToLower Then
                Exit Sub
            End If
        Next

        '添加新文件
        Me.AddMusicRow(strNewFile)

    End Sub


    Public Sub mfileWatcher_Deleted(ByVal sender As System.Object, ByVal e As System.IO.FileSystemEventArgs)

        Select Case True
            Case (e.FullPath.ToLower.EndsWith(".mp3") OrElse e.FullPath.ToLower.EndsWith(".m4a"))
                Me.DeleteMusicFile(e.FullPath)

        End Select
    End Sub

    Private Sub DeleteMusicFile(ByVal strOldFile As String)

        ' While btnDelete is disabled, deletions are ignored and the row stays in the grid.
        If Not Me.btnDelete.Enabled Then Exit Sub

        For Each dgvrow As DataGridViewRow In Me.dgvLocal.Rows

            '文件存在则跳出
            If (File.Exists(strOldFile)) Then Exit Sub

            If CStr(dgvrow.Cells(Me.ColumnKey.Name).Value).ToLower = strOldFile.ToLower Then

                dgvrow.Tag = False
                If Me.dgvLocal.InvokeRequired Then
                    Me.dgvLocal.Invoke(Sub()
                                           ' The lambda captures dgvrow, so Index is read when the
                                           ' delegate runs on the UI thread.
                                           Me.MusicRowDelete(dgvrow.Index)
                                       End Sub)
                Else
                    Me.MusicRowDelete(dgvrow.Index)
                End If

                ' Leaving after the first match stops enumeration of a collection that has just
                ' been changed.
                Exit Sub
            End If
        Next


    End Sub

    Protected Overrides Sub ButtonResize()
        MyBase.ButtonResize()
    End Sub


    Protected Overrides Sub MusicAddFiles(ByRef list As System.Collections.Generic.List(Of String), Optional ByVal strFolder As String = "")
        ' Both searches recurse, and .m4a paths come before .mp3 paths in the list. The optional
        ' empty default cannot be used, because Directory.GetFiles rejects an empty path.
        list.AddRange(Directory.GetFiles(strFolder, "*.m4a", SearchOption.AllDirectories))
        list.AddRange(Directory.GetFiles(strFolder, "*.mp3", SearchOption.AllDirectories))
    End Sub

    Public Sub LoadRingtone()
        Me.LoadMusic(CPath.DocumentsThemes)
    End Sub

    Private Sub PlayRingtone(ByVal name As String, ByVal key As String, ByVal music As Track, Optional ByVal continues As Boolean = True)
        ' This only reports a missing file. When continues is true the message names the track;
        ' when it is false the message says all files have finished playing. An existing file
        ' produces no action here.
        If Not File.Exists(music.KeyPath) Then
            If continues Then
                Me.txtToolbox.Text = String.Format("'{0}' 文件不存在", music.Title)
            Else
                Me.txtToolbox.Text = "所有文件播放完毕"
            End If
        End If

    End Sub

    Private Sub frmAndroidRingtoneLocal_Load(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    ''' <summary>
    ''' 导入铃声
    ''' </summary>
    Private Sub tsmiImportTelRing_Click(sender As Object, e As EventArgs)
        If Util.IsTumbs Then Exit Sub
        MPreviews.Show(Me.ParentSearchOptions.ToString)
    End Sub

    Private Sub tsmiImportAlarm_Click(sender As Object, e As EventArgs)
        If Util.IsTumbs Then Exit Sub
        MPreviews.Show(Me.ParentSearchOptions.ToString)
    End Sub

    Private Sub tsmiImportNotify_Click(sender As Object, e As EventArgs)
        If Util.IsTumbs Then Exit Sub
        MPreviews.Show(Me.ParentSearchOptions.ToString)
    End Sub

End Class
End Namespace
