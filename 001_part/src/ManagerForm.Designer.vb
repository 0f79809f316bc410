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
    Private lvStartupEntries As System.Windows.Forms.ListView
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

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnRemoveVol = New System.Windows.Forms.ToolStripButton()
        Me.toolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.toolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.toolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.btnInfo = New System.Windows.Forms.ToolStripButton()
        Me.statusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.statusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CntText = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lvStartupEntries = New System.Windows.Forms.ListView()
        Me.columnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.toolStrip1.SuspendLayout()
        Me.statusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'toolStrip1
        '
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRefresh, Me.btnRemoveVol, Me.toolStripButton1, Me.toolStripButton2, Me.toolStripButton3, Me.btnInfo})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.TabIndex = 0
        '
        'btnRefresh
        '
        Me.btnRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Text = "Refresh"
        AddHandler Me.btnRefresh.Click, AddressOf btnRefresh_Click
        '
        'btnRemoveVol
        '
        Me.btnRemoveVol.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnRemoveVol.Name = "btnRemoveVol"
        Me.btnRemoveVol.Text = "Remove"
        AddHandler Me.btnRemoveVol.Click, AddressOf btnRemoveVol_Click
        '
        'toolStripButton1
        '
        Me.toolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.toolStripButton1.Name = "toolStripButton1"
        Me.toolStripButton1.Text = "Save baseline"
        AddHandler Me.toolStripButton1.Click, AddressOf toolStripButton1_Click
        '
        'toolStripButton2
        '
        Me.toolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.toolStripButton2.Name = "toolStripButton2"
        Me.toolStripButton2.Text = "Services"
        AddHandler Me.toolStripButton2.Click, AddressOf toolStripButton2_Click
        '
        'toolStripButton3
        '
        Me.toolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.toolStripButton3.Name = "toolStripButton3"
        Me.toolStripButton3.Text = "Scheduled tasks"
        AddHandler Me.toolStripButton3.Click, AddressOf toolStripButton3_Click
        '
        'btnInfo
        '
        Me.btnInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.Text = "About"
        AddHandler Me.btnInfo.Click, AddressOf btnInfo_Click
        '
        'statusStrip1
        '
        Me.statusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statusLabel, Me.CntText})
        Me.statusStrip1.Name = "statusStrip1"
        Me.statusStrip1.TabIndex = 2
        '
        'statusLabel
        '
        Me.statusLabel.Name = "statusLabel"
        '
        'CntText
        '
        Me.CntText.Name = "CntText"
        '
        'lvStartupEntries
        '
        Me.lvStartupEntries.CheckBoxes = True
        Me.lvStartupEntries.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader1, Me.columnHeader2, Me.columnHeader3, Me.columnHeader4, Me.columnHeader5, Me.columnHeader6, Me.columnHeader7})
        Me.lvStartupEntries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvStartupEntries.FullRowSelect = True
        Me.lvStartupEntries.HideSelection = False
        Me.lvStartupEntries.Name = "lvStartupEntries"
        Me.lvStartupEntries.SmallImageList = Me.imageList1
        Me.lvStartupEntries.TabIndex = 1
        Me.lvStartupEntries.UseCompatibleStateImageBehavior = False
        Me.lvStartupEntries.View = System.Windows.Forms.View.Details
        AddHandler Me.lvStartupEntries.ItemChecked, AddressOf lvStartupEntries_ItemChecked
        '
        'columnHeader1
        '
        Me.columnHeader1.Text = "Name"
        Me.columnHeader1.Width = 140
        '
        'columnHeader2
        '
        Me.columnHeader2.Text = "Command"
        Me.columnHeader2.Width = 260
        '
        'columnHeader3
        '
        Me.columnHeader3.Text = "Location"
        Me.columnHeader3.Width = 70
        '
        'columnHeader4
        '
        Me.columnHeader4.Text = "Type"
        Me.columnHeader4.Width = 150
        '
        'columnHeader5
        '
        Me.columnHeader5.Text = "Running"
        Me.columnHeader5.Width = 70
        '
        'columnHeader6
        '
        Me.columnHeader6.Text = "File"
        Me.columnHeader6.Width = 200
        '
        'columnHeader7
        '
        Me.columnHeader7.Text = "Marker"
        Me.columnHeader7.Width = 60
        '
        'imageList1
        '
        Me.imageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imageList1.ImageSize = New System.Drawing.Size(16, 16)
        '
        'ManagerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(960, 480)
        Me.Controls.Add(Me.lvStartupEntries)
        Me.Controls.Add(Me.statusStrip1)
        Me.Controls.Add(Me.toolStrip1)
        Me.Name = "ManagerForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.statusStrip1.ResumeLayout(False)
        Me.statusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
