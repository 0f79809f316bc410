' Shows the scheduled tasks in a list view and lets the user run or delete the selected one. The
' constructor creates the shared ScheduledTasks object and puts a default task image at index 0 of
' the image list. Load then fills the list. The selection handler, Run Now and Remove each rebuild
' the scheduler name by adding back the suffix string that Load strips from each displayed name,
' and each reopens the task into currentTask. Errors from the scheduler in these three handlers
' are shown in a message box rather than passed on.
Partial Public NotInheritable Class TaskListForm

    Private currentTask As TaskScheduler.Task

    Private schedTasks As TaskScheduler.ScheduledTasks

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        schedTasks = New TaskScheduler.ScheduledTasks
        Me.Text = StringTable.GetString(720986060)

        Me.Icon = Resources.icon
        Me.imlIcons.Images.Add(Resources.taskImage)

        AddHandler Me.lvTasks.SelectedIndexChanged, AddressOf lvTasks_SelectedIndexChanged

    End Sub

    Private Sub TaskListForm_Load(ByVal sender As Object, ByVal e As EventArgs)

        ' Removes every image after the first, keeping the default task image at index 0 for items
        ' that get no icon of their own, so icons from an earlier load do not pile up.
        Do While Not Me.imlIcons.Images.Count = 1
            Try
                Me.imlIcons.Images.RemoveAt(Me.imlIcons.Images.Count - 1)
            Catch

            End Try
        Loop

        ' The three columns filled below are the name without its suffix, the next run time and
        ' the application path.
        Dim ListItemList(3) As String

        Dim li As ListViewItem
        Dim ico As Icon

        For Each t As String In schedTasks.GetTaskNames

            ListItemList(0) = t.Replace(StringTable.GetString(720986086), String.Empty)

            currentTask = schedTasks.OpenTask(t)
            ListItemList(1) = currentTask.NextRunTime
            ListItemList(2) = currentTask.ApplicationName

            li = New ListViewItem(ListItemList)
            ' A task whose application gives an icon gets that icon added at the end of the list,
            ' and its ImageIndex points to that last slot. For example, with the default image
            ' plus two added icons, the third icon lands at index 3.
            ico = IconHelper.GetIcon(ListItemList(2), IconHelper.IconSize.Small, String.Empty)
            If Not ico Is Nothing Then
                Me.imlIcons.Images.Add(ico)
                li.ImageIndex = Me.imlIcons.Images.Count - 1
            Else
                li.ImageIndex = 0
            End If

            Me.lvTasks.Items.Add(li)

        Next

        ' Selecting the first item raises SelectedIndexChanged, which fills the detail labels for
        ' it.
        If Not Me.lvTasks.Items.Count = 0 Then Me.lvTasks.TopItem.Selected = True

    End Sub

    Private Sub btnRunNow_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' If nothing is selected, SelectedItems(0) throws and the error goes to the message
            ' box.
            Me.currentTask = Me.schedTasks.OpenTask(Me.lvTasks.SelectedItems(0).Text & StringTable.GetString(720986086))

            Application.DoEvents()
            currentTask.Run()
        Catch ex As Exception
            MessageBox.Show(ex.Message, StringTable.GetString(720986091), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Me.lvTasks.SelectedItems.Count = 0 Then Exit Sub
        If Not MessageBox.Show(StringTable.GetString(720985119) & Me.lvTasks.SelectedItems(0).Text & StringTable.GetString(720985129), StringTable.GetString(720985171), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then Exit Sub
        Try
            ' The task is deleted from the scheduler before the row is removed, so if the delete
            ' throws, the row and the labels stay as they were.
            Me.schedTasks.DeleteTask(Me.lvTasks.SelectedItems(0).Text & StringTable.GetString(720986086))
            Application.DoEvents()
            Call ListViewHelper.RemoveSelectedItems(Me.lvTasks)
            Me.lblWorkingDir.Text = String.Empty
            Me.lblStartIn.Text = String.Empty
        Catch ex As Exception
            MessageBox.Show(ex.Message, StringTable.GetString(720986091), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvTasks_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' When the selection is emptied, such as after Remove takes away the selected row, both
        ' detail labels are cleared.
        If Me.lvTasks.SelectedItems.Count = 0 Then
            Me.lblStartIn.Text = String.Empty
            Me.lblWorkingDir.Text = String.Empty
            Exit Sub
        End If
        Try
            Me.currentTask = Me.schedTasks.OpenTask(Me.lvTasks.SelectedItems(0).Text & StringTable.GetString(720986086))
            Me.lblStartIn.Text = currentTask.Parameters
            Me.lblWorkingDir.Text = currentTask.WorkingDirectory
        Catch ex As Exception
            MessageBox.Show(ex.Message, StringTable.GetString(720986091), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

End Class
