Option Explicit On
Public NotInheritable Class MainForm
    Private progressWindow As ProgressForm
    Private selectedItem As System.Windows.Forms.ListViewItem
    Private shell As ShellHelper

    ''' <summary>
    ''' Initializes a new instance of the <see cref="MainForm" /> class.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent, so designer-created controls already exist here.
        SetupForm()
    End Sub

    Private Sub SetupForm()
        Me.Icon = Resources.icon
    End Sub

    ''' <summary>
    ''' ProgressForm fills MainList from WMI while this window loads.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs)
        ProgressForm.MainFormInstance = Me
        progressWindow = New ProgressForm()
        progressWindow.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Shows the selected row's description, its values and what RunCommandAndParse answers for it.
    ''' </summary>
    Private Sub MainList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        If MainList.SelectedItems.Count = 0 Then Exit Sub
        selectedItem = MainList.SelectedItems(0)
        lblDesc.Text = selectedItem.SubItems(colDescription.Index).Text
        DetailList.Items.Clear()
        For Each column As System.Windows.Forms.ColumnHeader In MainList.Columns
            DetailList.Items.Add(New System.Windows.Forms.ListViewItem(New String() {column.Text, selectedItem.SubItems(column.Index).Text}))
        Next
        DetailList.Items.Add(New System.Windows.Forms.ListViewItem(New String() {"Command", CommandRunner.RunCommandAndParse(selectedItem.SubItems(colSName.Index).Text)}))
    End Sub

    ''' <summary>
    ''' Sets the start mode of each row whose check changed and shows the answer in its status.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim message As New MessageForm()
        message.Show(Me)
        message.Refresh()
        For Each row As System.Windows.Forms.ListViewItem In MainList.Items
            If row.Checked <> CBool(row.Tag) Then
                row.SubItems(colStatus.Index).Text = ServiceHelper.InvokeServiceMethod(row.SubItems(colClass.Index).Text, row.SubItems(colSName.Index).Text, ServiceHelper.ServiceAction.ChangeStartMode, If(row.Checked, ServiceHelper.StartupMode.Manual, ServiceHelper.StartupMode.Disabled))
            End If
        Next
        message.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs)
        Close()
    End Sub
End Class
