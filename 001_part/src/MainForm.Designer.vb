Option Explicit On
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private lblDesc As System.Windows.Forms.Label
    Private btnClose As System.Windows.Forms.Button
    Private btnApply As System.Windows.Forms.Button
    Private colName As System.Windows.Forms.ColumnHeader
    Private colStatus As System.Windows.Forms.ColumnHeader
    Private colSName As System.Windows.Forms.ColumnHeader
    Private colStartup As System.Windows.Forms.ColumnHeader
    Private colDescription As System.Windows.Forms.ColumnHeader
    Private colGroup As System.Windows.Forms.ColumnHeader
    Private colDependencies As System.Windows.Forms.ColumnHeader
    Private colLogon As System.Windows.Forms.ColumnHeader
    Private colFile As System.Windows.Forms.ColumnHeader
    Private colClass As System.Windows.Forms.ColumnHeader
    Private colAggregate As System.Windows.Forms.ColumnHeader
    Private colErrorControl As System.Windows.Forms.ColumnHeader
    Private imageList1 As System.Windows.Forms.ImageList
    Public MainList As System.Windows.Forms.ListView
    Public DetailList As System.Windows.Forms.ListView

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing

    Private Sub InitializeComponent()
        Me.MainList = New System.Windows.Forms.ListView()
        Me.colName = New System.Windows.Forms.ColumnHeader()
        Me.colStatus = New System.Windows.Forms.ColumnHeader()
        Me.colSName = New System.Windows.Forms.ColumnHeader()
        Me.colStartup = New System.Windows.Forms.ColumnHeader()
        Me.colDescription = New System.Windows.Forms.ColumnHeader()
        Me.colGroup = New System.Windows.Forms.ColumnHeader()
        Me.colDependencies = New System.Windows.Forms.ColumnHeader()
        Me.colLogon = New System.Windows.Forms.ColumnHeader()
        Me.colFile = New System.Windows.Forms.ColumnHeader()
        Me.colClass = New System.Windows.Forms.ColumnHeader()
        Me.colAggregate = New System.Windows.Forms.ColumnHeader()
        Me.colErrorControl = New System.Windows.Forms.ColumnHeader()
        Me.DetailList = New System.Windows.Forms.ListView()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'MainList
        '
        Me.MainList.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.MainList.CheckBoxes = True
        Me.MainList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colStatus, Me.colSName, Me.colStartup, Me.colDescription, Me.colGroup, Me.colDependencies, Me.colLogon, Me.colFile, Me.colClass, Me.colAggregate, Me.colErrorControl})
        Me.MainList.FullRowSelect = True
        Me.MainList.HideSelection = False
        Me.MainList.Location = New System.Drawing.Point(12, 12)
        Me.MainList.MultiSelect = False
        Me.MainList.Name = "MainList"
        Me.MainList.Size = New System.Drawing.Size(600, 300)
        Me.MainList.TabIndex = 0
        Me.MainList.UseCompatibleStateImageBehavior = False
        Me.MainList.View = System.Windows.Forms.View.Details
        AddHandler Me.MainList.SelectedIndexChanged, AddressOf MainList_SelectedIndexChanged
        '
        'colName
        '
        Me.colName.Text = "Name"
        Me.colName.Width = 160
        '
        'colStatus
        '
        Me.colStatus.Text = "Status"
        Me.colStatus.Width = 70
        '
        'colSName
        '
        Me.colSName.Text = "Service name"
        Me.colSName.Width = 100
        '
        'colStartup
        '
        Me.colStartup.Text = "Startup"
        Me.colStartup.Width = 70
        '
        'colDescription
        '
        Me.colDescription.Text = "Description"
        Me.colDescription.Width = 200
        '
        'colGroup
        '
        Me.colGroup.Text = "Group"
        Me.colGroup.Width = 90
        '
        'colDependencies
        '
        Me.colDependencies.Text = "Dependencies"
        Me.colDependencies.Width = 90
        '
        'colLogon
        '
        Me.colLogon.Text = "Log on as"
        Me.colLogon.Width = 110
        '
        'colFile
        '
        Me.colFile.Text = "File"
        Me.colFile.Width = 200
        '
        'colClass
        '
        Me.colClass.Text = "Class"
        Me.colClass.Width = 110
        '
        'colAggregate
        '
        Me.colAggregate.Text = "Type"
        Me.colAggregate.Width = 90
        '
        'colErrorControl
        '
        Me.colErrorControl.Text = "Error control"
        Me.colErrorControl.Width = 80
        '
        'DetailList
        '
        Me.DetailList.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DetailList.Columns.Add("Property", 100)
        Me.DetailList.Columns.Add("Value", 200)
        Me.DetailList.Location = New System.Drawing.Point(620, 12)
        Me.DetailList.Name = "DetailList"
        Me.DetailList.Size = New System.Drawing.Size(320, 300)
        Me.DetailList.TabIndex = 1
        Me.DetailList.UseCompatibleStateImageBehavior = False
        Me.DetailList.View = System.Windows.Forms.View.Details
        '
        'lblDesc
        '
        Me.lblDesc.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblDesc.Location = New System.Drawing.Point(12, 320)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(760, 40)
        Me.lblDesc.TabIndex = 2
        '
        'btnApply
        '
        Me.btnApply.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnApply.Location = New System.Drawing.Point(784, 328)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 3
        Me.btnApply.Text = "Apply"
        AddHandler Me.btnApply.Click, AddressOf btnApply_Click
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(865, 328)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        AddHandler Me.btnClose.Click, AddressOf btnClose_Click
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(952, 363)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.DetailList)
        Me.Controls.Add(Me.MainList)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Services"
        AddHandler Me.Load, AddressOf MainForm_Load
        Me.ResumeLayout(False)

    End Sub
End Class
