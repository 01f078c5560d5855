Imports System.IO
Imports quameVik.Components

Namespace quameVik

    ''' <summary>
    ''' The page of an Android device that lists music files on this computer: a toolbar with a
    ''' status text and a delete button, a search strip that filters the list and counts it, and
    ''' the list, one row a file, with the file's full path in the key column. A page for other
    ''' files overrides the steps of its construction (InitControls, SetInterface,
    ''' InitDataGridView, in that order) and MusicAddFiles.
    ''' </summary>
    Public Class frmAndroidMusicLocal
        Inherits tbBaseForm

        Friend WithEvents pnlToolbar As tbPanel
        Friend WithEvents txtToolbox As tbLabel
        Friend WithEvents btnDelete As tbButton
        Friend WithEvents SearchToolStrip As MusicSearchStrip
        Friend WithEvents dgvLocal As tbDataGridView
        Friend ColumnKey As DataGridViewColumn

        Public Sub New()
            MyBase.New()
            Me.InitControls()
            Me.SetInterface()
            Me.InitDataGridView("dgvLocal")
        End Sub

        Protected Overridable Sub InitControls()
            Me.pnlToolbar = New tbPanel
            Me.txtToolbox = New tbLabel
            Me.btnDelete = New tbButton
            Me.dgvLocal = New tbDataGridView
            Me.SearchToolStrip = New MusicSearchStrip(Me.dgvLocal)
        End Sub

        Protected Overrides Sub SetInterface()
            MyBase.SetInterface()
            Me.SuspendLayout()
            Me.Text = "本地音乐"
            Me.ClientSize = New Size(760, 480)

            Me.txtToolbox.AutoEllipsis = True
            Me.txtToolbox.TextAlign = ContentAlignment.MiddleLeft
            Me.btnDelete.Size = New Size(75, 23)
            Me.btnDelete.Text = "删除"
            AddHandler Me.btnDelete.Click, AddressOf btnDelete_Click
            Me.pnlToolbar.Dock = DockStyle.Top
            Me.pnlToolbar.Height = 36
            Me.pnlToolbar.Controls.Add(Me.txtToolbox)
            Me.pnlToolbar.Controls.Add(Me.btnDelete)
            AddHandler Me.pnlToolbar.Resize, Sub(sender, e) Me.ButtonResize()

            Me.SearchToolStrip.Dock = DockStyle.Top
            Me.dgvLocal.Dock = DockStyle.Fill
            ' Docking goes from the last control added to the first: toolbar, search strip, list.
            Me.Controls.Add(Me.dgvLocal)
            Me.Controls.Add(Me.SearchToolStrip)
            Me.Controls.Add(Me.pnlToolbar)
            Me.ResumeLayout(False)
            Me.ButtonResize()
        End Sub

        Protected Overridable Sub InitDataGridView(ByVal name As String)
            Me.dgvLocal.Name = name
            Me.dgvLocal.AllowUserToAddRows = False
            Me.dgvLocal.AllowUserToDeleteRows = False
            Me.dgvLocal.ReadOnly = True
            Me.dgvLocal.RowHeadersVisible = False
            Me.dgvLocal.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Me.dgvLocal.BackgroundColor = Color.White

            Dim colTitle As New DataGridViewTextBoxColumn With {.Name = "Title", .HeaderText = "名称", .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill}
            ' The size in KB, kept as a number so that the list sorts by it.
            Dim colSize As New DataGridViewTextBoxColumn With {.Name = "Size", .HeaderText = "大小", .Width = 100}
            colSize.DefaultCellStyle.Format = "#,##0' KB'"
            colSize.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Me.ColumnKey = New DataGridViewTextBoxColumn With {.Name = "Key", .Visible = False}
            Me.dgvLocal.Columns.AddRange(colTitle, colSize, Me.ColumnKey)
        End Sub

        ''' <summary>
        ''' Lays the toolbar out: the delete button at its right end, the status text before it.
        ''' </summary>
        Protected Overridable Sub ButtonResize()
            Me.btnDelete.Location = New Point(Me.pnlToolbar.Width - Me.btnDelete.Width - 8, (Me.pnlToolbar.Height - Me.btnDelete.Height) \ 2)
            Me.txtToolbox.SetBounds(8, 0, Math.Max(Me.btnDelete.Left - 16, 0), Me.pnlToolbar.Height)
        End Sub

        ''' <summary>
        ''' Adds the music files under the folder (My Music when none is given), subfolders included.
        ''' </summary>
        Protected Overridable Sub MusicAddFiles(ByRef list As List(Of String), Optional ByVal strFolder As String = "")
            If strFolder = "" Then strFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
            If Not Directory.Exists(strFolder) Then Return
            list.AddRange(Directory.GetFiles(strFolder, "*.mp3", SearchOption.AllDirectories))
            list.AddRange(Directory.GetFiles(strFolder, "*.m4a", SearchOption.AllDirectories))
        End Sub

        ''' <summary>
        ''' Lists the files that MusicAddFiles finds under the folder, in place of the rows before.
        ''' </summary>
        Public Sub LoadMusic(ByVal strFolder As String)
            Dim list As New List(Of String)
            Me.MusicAddFiles(list, strFolder)
            Me.dgvLocal.Rows.Clear()
            For Each strFile As String In list
                Me.MusicRowAdd(strFile, Me.dgvLocal.Rows.Count)
            Next
            Me.ContentSort()
            Me.SearchToolStrip.ItemNumberUpdate()
        End Sub

        ''' <summary>
        ''' Inserts a row for the file at the index: its name, its size and its path. The row is
        ''' hidden when it does not match the search.
        ''' </summary>
        Protected Sub MusicRowAdd(ByVal strFile As String, ByVal index As Integer)
            Me.dgvLocal.Rows.Insert(index, Path.GetFileName(strFile), CLng(Math.Ceiling(New FileInfo(strFile).Length / 1024.0)), strFile)
            Me.dgvLocal.Rows(index).Visible = Me.SearchToolStrip.Matches(Me.dgvLocal.Rows(index))
        End Sub

        Protected Sub MusicRowDelete(ByVal index As Integer)
            Me.dgvLocal.Rows.RemoveAt(index)
            Me.SearchToolStrip.ItemNumberUpdate()
        End Sub

        ''' <summary>
        ''' Sorts the rows by the column the user sorted by last, else by title.
        ''' </summary>
        Protected Sub ContentSort()
            Dim column As DataGridViewColumn = If(Me.dgvLocal.SortedColumn, Me.dgvLocal.Columns("Title"))
            Me.dgvLocal.Sort(column, If(Me.dgvLocal.SortOrder = SortOrder.Descending, System.ComponentModel.ListSortDirection.Descending, System.ComponentModel.ListSortDirection.Ascending))
        End Sub

        ''' <summary>
        ''' The text that the page's search strip searches for.
        ''' </summary>
        Protected ReadOnly Property ParentSearchOptions As String
            Get
                Return Me.SearchToolStrip.SearchText
            End Get
        End Property

        ''' <summary>
        ''' Deletes the files of the selected rows, and their rows, once the user agrees. The button
        ''' stays disabled meanwhile, which tells a folder watcher that the page removes the rows.
        ''' </summary>
        Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim rows As New List(Of DataGridViewRow)(Me.dgvLocal.SelectedRows.Cast(Of DataGridViewRow)())
            If rows.Count = 0 OrElse MessageBox.Show(Me, String.Format("删除选中的 {0} 个文件？", rows.Count), Me.Text, MessageBoxButtons.YesNo) <> DialogResult.Yes Then Return
            Me.btnDelete.Enabled = False
            Try
                For Each row As DataGridViewRow In rows
                    File.Delete(CStr(row.Cells(Me.ColumnKey.Index).Value))
                    Me.MusicRowDelete(row.Index)
                Next
            Catch ex As Exception
                Me.txtToolbox.Text = ex.Message
            Finally
                Me.btnDelete.Enabled = True
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' The search strip of a list page: a search box that shows only the rows whose name holds
    ''' its text, and the number of rows shown.
    ''' </summary>
    Public Class MusicSearchStrip
        Inherits ToolStrip

        Private ReadOnly grid As DataGridView
        Private ReadOnly txtSearch As New ToolStripTextBox With {.AutoSize = False, .Size = New Size(200, 21)}
        Private ReadOnly lblNumber As New ToolStripLabel With {.Alignment = ToolStripItemAlignment.Right}

        Public Sub New(ByVal grid As DataGridView)
            MyBase.New()
            Me.grid = grid
            Me.GripStyle = ToolStripGripStyle.Hidden
            Me.Items.AddRange(New ToolStripItem() {New ToolStripLabel("搜索"), Me.txtSearch, Me.lblNumber})
            AddHandler Me.txtSearch.TextChanged, AddressOf txtSearch_TextChanged
        End Sub

        Public ReadOnly Property SearchText As String
            Get
                Return Me.txtSearch.Text
            End Get
        End Property

        Public Function Matches(ByVal row As DataGridViewRow) As Boolean
            Return CStr(row.Cells("Title").Value).IndexOf(Me.SearchText, StringComparison.CurrentCultureIgnoreCase) >= 0
        End Function

        ''' <summary>
        ''' Shows the number of rows that the list shows.
        ''' </summary>
        Public Sub ItemNumberUpdate()
            Me.lblNumber.Text = String.Format("共 {0} 项", Me.grid.Rows.GetRowCount(DataGridViewElementStates.Visible))
        End Sub

        Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            Me.grid.CurrentCell = Nothing
            For Each row As DataGridViewRow In Me.grid.Rows
                row.Visible = Me.Matches(row)
            Next
            Me.ItemNumberUpdate()
        End Sub

    End Class

End Namespace
