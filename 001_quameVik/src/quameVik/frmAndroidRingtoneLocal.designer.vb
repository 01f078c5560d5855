Imports quameVik.Components
Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAndroidRingtoneLocal
    Inherits frmAndroidMusicLocal

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            RemoveHandler FileWatcher.Renamed, AddressOf mfileWatcher_Renamed
            RemoveHandler FileWatcher.Created, AddressOf mfileWatcher_Created
            RemoveHandler FileWatcher.Deleted, AddressOf mfileWatcher_Deleted
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmsImportRingtone As quameVik.Components.tbContextMenuStrip
    Friend WithEvents tsmiImportTelRing As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImportAlarm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImportNotify As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
