Option Explicit On
Partial Class ManagerForm
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private toolStrip1 As System.Windows.Forms.ToolStrip
    Private statusStrip1 As System.Windows.Forms.StatusStrip
    Private splitContainer1 As System.Windows.Forms.SplitContainer
    Private btnNewTab As System.Windows.Forms.Button
    Private btnCloseTab As System.Windows.Forms.Button
    Private btnUp As System.Windows.Forms.Button
    Private btnBack As System.Windows.Forms.Button
    Private splitContainer2 As System.Windows.Forms.SplitContainer
    Private lvServices As System.Windows.Forms.ListView
    Private btnGo As System.Windows.Forms.Button
    Private toolStripSplitButton1 As System.Windows.Forms.ToolStripSplitButton
    Private toolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private btnAddVol As System.Windows.Forms.ToolStripButton
    Private btnRemoveVol As System.Windows.Forms.ToolStripButton
    Private btnProperties As System.Windows.Forms.ToolStripButton
    Private toolStripButton1 As System.Windows.Forms.ToolStripButton
    Private toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private toolStripButton2 As System.Windows.Forms.ToolStripButton
    Private toolStripButton3 As System.Windows.Forms.ToolStripButton
    Private toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private toolStripButton4 As System.Windows.Forms.ToolStripButton
    Private toolStripButton5 As System.Windows.Forms.ToolStripButton
    Private toolStripButton6 As System.Windows.Forms.ToolStripButton
    Private btnSendTo As System.Windows.Forms.ToolStripSplitButton
    Private btnSendZip As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Private btnRefresh As System.Windows.Forms.ToolStripButton
    Private toolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Private toolStripButton7 As System.Windows.Forms.ToolStripButton
    Private enabledDisabledServicesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private bgThread As System.ComponentModel.BackgroundWorker
    Private ScanTimer As System.Windows.Forms.Timer
    Private columnHeader1 As System.Windows.Forms.ColumnHeader
    Private columnHeader2 As System.Windows.Forms.ColumnHeader
    Private columnHeader3 As System.Windows.Forms.ColumnHeader
    Private columnHeader4 As System.Windows.Forms.ColumnHeader
    Private columnHeader5 As System.Windows.Forms.ColumnHeader
    Private columnHeader6 As System.Windows.Forms.ColumnHeader
    Private columnHeader7 As System.Windows.Forms.ColumnHeader
    Private columnHeader8 As System.Windows.Forms.ColumnHeader
    Private columnHeader9 As System.Windows.Forms.ColumnHeader
    Private lblFDescription As System.Windows.Forms.Label
    Private pbIcons As System.Windows.Forms.PictureBox
    Private statusLabel As System.Windows.Forms.ToolStripStatusLabel
    Private CntText As System.Windows.Forms.ToolStripStatusLabel
    Private imageList1 As System.Windows.Forms.ImageList
    Private contextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Private refreshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private newTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private closeTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Private toolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Private toolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Private toolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Private enableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Private toolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Private btnInfo As System.Windows.Forms.ToolStripButton

    Private components As System.ComponentModel.IContainer = Nothing
End Class
