Partial Class TaskListForm
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not Me.components Is Nothing Then
            Me.components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer = Nothing

    Private lblDescription As System.Windows.Forms.Label
    Private lvTasks As System.Windows.Forms.ListView
    Private gbFileDetails As System.Windows.Forms.GroupBox
    Private lblWorkingDir As System.Windows.Forms.Label
    Private lblStartIn As System.Windows.Forms.Label
    Private lblWorkingDirCaption As System.Windows.Forms.Label
    Private lblArgumentsCaption As System.Windows.Forms.Label
    Private btnRunNow As System.Windows.Forms.Button
    Private btnRemove As System.Windows.Forms.Button
    Private btnClose As System.Windows.Forms.Button
    Private colName As System.Windows.Forms.ColumnHeader
    Private colNextRunTime As System.Windows.Forms.ColumnHeader
    Private colTargetApplication As System.Windows.Forms.ColumnHeader
    Private imlIcons As System.Windows.Forms.ImageList

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lvTasks = New System.Windows.Forms.ListView
        Me.colName = New System.Windows.Forms.ColumnHeader
        Me.colNextRunTime = New System.Windows.Forms.ColumnHeader
        Me.colTargetApplication = New System.Windows.Forms.ColumnHeader
        Me.imlIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.gbFileDetails = New System.Windows.Forms.GroupBox
        Me.lblWorkingDir = New System.Windows.Forms.Label
        Me.lblStartIn = New System.Windows.Forms.Label
        Me.lblWorkingDirCaption = New System.Windows.Forms.Label
        Me.lblArgumentsCaption = New System.Windows.Forms.Label
        Me.btnRunNow = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.gbFileDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(12, 9)
        Me.lblDescription.Name = StringTable.GetString(720983957)
        Me.lblDescription.Size = New System.Drawing.Size(508, 42)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = StringTable.GetString(720985152)
        '
        'lvTasks
        '
        Me.lvTasks.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colNextRunTime, Me.colTargetApplication})
        Me.lvTasks.FullRowSelect = True
        Me.lvTasks.Location = New System.Drawing.Point(15, 54)
        Me.lvTasks.MultiSelect = False
        Me.lvTasks.Name = StringTable.GetString(720985315)
        Me.lvTasks.Size = New System.Drawing.Size(486, 142)
        Me.lvTasks.SmallImageList = Me.imlIcons
        Me.lvTasks.TabIndex = 1
        Me.lvTasks.UseCompatibleStateImageBehavior = False
        Me.lvTasks.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        Me.colName.Text = StringTable.GetString(720985373)
        Me.colName.Width = 150
        '
        'colNextRunTime
        '
        Me.colNextRunTime.Text = StringTable.GetString(720985357)
        Me.colNextRunTime.Width = 120
        '
        'colTargetApplication
        '
        Me.colTargetApplication.Text = StringTable.GetString(720985401)
        Me.colTargetApplication.Width = 210
        '
        'imlIcons
        '
        Me.imlIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlIcons.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlIcons.TransparentColor = System.Drawing.Color.Transparent
        '
        'gbFileDetails
        '
        Me.gbFileDetails.Controls.Add(Me.lblWorkingDir)
        Me.gbFileDetails.Controls.Add(Me.lblStartIn)
        Me.gbFileDetails.Controls.Add(Me.lblWorkingDirCaption)
        Me.gbFileDetails.Controls.Add(Me.lblArgumentsCaption)
        Me.gbFileDetails.Location = New System.Drawing.Point(15, 216)
        Me.gbFileDetails.Name = StringTable.GetString(720985387)
        Me.gbFileDetails.Size = New System.Drawing.Size(486, 98)
        Me.gbFileDetails.TabIndex = 2
        Me.gbFileDetails.TabStop = False
        Me.gbFileDetails.Text = StringTable.GetString(720983698)
        '
        'lblWorkingDir
        '
        Me.lblWorkingDir.AutoSize = True
        Me.lblWorkingDir.Location = New System.Drawing.Point(129, 61)
        Me.lblWorkingDir.Name = StringTable.GetString(720985435)
        Me.lblWorkingDir.Size = New System.Drawing.Size(60, 13)
        Me.lblWorkingDir.TabIndex = 3
        Me.lblWorkingDir.Text = StringTable.GetString(720985435)
        '
        'lblStartIn
        '
        Me.lblStartIn.AutoSize = True
        Me.lblStartIn.Location = New System.Drawing.Point(129, 30)
        Me.lblStartIn.Name = StringTable.GetString(720985461)
        Me.lblStartIn.Size = New System.Drawing.Size(73, 13)
        Me.lblStartIn.TabIndex = 2
        Me.lblStartIn.Text = StringTable.GetString(720985461)
        '
        'lblWorkingDirCaption
        '
        Me.lblWorkingDirCaption.AutoSize = True
        Me.lblWorkingDirCaption.Location = New System.Drawing.Point(12, 61)
        Me.lblWorkingDirCaption.Name = StringTable.GetString(720983588)
        Me.lblWorkingDirCaption.Size = New System.Drawing.Size(102, 13)
        Me.lblWorkingDirCaption.TabIndex = 1
        Me.lblWorkingDirCaption.Text = StringTable.GetString(720985440)
        '
        'lblArgumentsCaption
        '
        Me.lblArgumentsCaption.AutoSize = True
        Me.lblArgumentsCaption.Location = New System.Drawing.Point(12, 30)
        Me.lblArgumentsCaption.Name = StringTable.GetString(720985498)
        Me.lblArgumentsCaption.Size = New System.Drawing.Size(111, 13)
        Me.lblArgumentsCaption.TabIndex = 0
        Me.lblArgumentsCaption.Text = StringTable.GetString(720985481)
        '
        'btnRunNow
        '
        Me.btnRunNow.Location = New System.Drawing.Point(264, 320)
        Me.btnRunNow.Name = StringTable.GetString(720985504)
        Me.btnRunNow.Size = New System.Drawing.Size(75, 23)
        Me.btnRunNow.TabIndex = 3
        Me.btnRunNow.Text = StringTable.GetString(720985559)
        Me.btnRunNow.UseVisualStyleBackColor = True
        AddHandler Me.btnRunNow.Click, AddressOf btnRunNow_Click
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(345, 320)
        Me.btnRemove.Name = StringTable.GetString(720985561)
        Me.btnRemove.Size = New System.Drawing.Size(75, 23)
        Me.btnRemove.TabIndex = 4
        Me.btnRemove.Text = StringTable.GetString(720982035)
        Me.btnRemove.UseVisualStyleBackColor = True
        AddHandler Me.btnRemove.Click, AddressOf btnRemove_Click
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(426, 320)
        Me.btnClose.Name = StringTable.GetString(720985544)
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = StringTable.GetString(720985593)
        Me.btnClose.UseVisualStyleBackColor = True
        AddHandler Me.btnClose.Click, AddressOf btnClose_Click
        '
        'TaskListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(513, 351)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnRunNow)
        Me.Controls.Add(Me.gbFileDetails)
        Me.Controls.Add(Me.lvTasks)
        Me.Controls.Add(Me.lblDescription)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.GetString(720985580)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = StringTable.GetString(720985580)
        AddHandler Me.Load, AddressOf TaskListForm_Load
        Me.gbFileDetails.ResumeLayout(False)
        Me.gbFileDetails.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
