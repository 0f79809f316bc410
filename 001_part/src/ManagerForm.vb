Option Explicit On
Public NotInheritable Class ManagerForm
    Private shell As ShellHelper

    Public Sub New()
        InitializeComponent()
        ' Must follow InitializeComponent; controls are created only by that call.
        SetupForm()
    End Sub 'New

    Private manager As StartupManager
    ' True while a scan fills the list, so that its own setting of Checked moves nothing
    Private scanning As Boolean

    Private Sub SetupForm()
        Me.Text = AppInfo.Title
        Me.Icon = Resources.icon
        ' index 0 is the default image of rows without an icon of their own
        imageList1.Images.Add(Resources.icon)
        ScanEntries()
    End Sub

    ''' <summary>
    ''' Lists every startup entry with a new StartupManager, so the baseline is read again and the
    ''' count starts from zero.
    ''' </summary>
    Private Sub ScanEntries()
        scanning = True
        lvStartupEntries.Items.Clear()
        Do While imageList1.Images.Count > 1
            imageList1.Images.RemoveAt(1)
        Loop
        manager = New StartupManager(lvStartupEntries, imageList1)
        manager.CollectRunningProcessNames()
        manager.ReadRunKeyMachine(False)
        manager.ReadRunOnceKeyMachine(False)
        manager.ReadAllMachineKeys(False)
        manager.ReadRunKeyCurrentUser(False)
        manager.ReadRunOnceKeyCurrentUser(False)
        manager.ReadAllCurrentUserKeys(False)
        manager.ScanShortcutFolders(False)
        manager.ScanAlternateShortcutFolders(False)
        statusLabel.Text = lvStartupEntries.Items.Count & " entries"
        CntText.Text = manager.GetBadEntryCount() & " new"
        scanning = False
    End Sub

    ''' <summary>
    ''' A click on a check box enables or disables the entry from the state before the click.
    ''' </summary>
    Private Sub lvStartupEntries_ItemChecked(ByVal sender As Object, ByVal e As ItemCheckedEventArgs)
        If scanning Then Exit Sub
        manager.ToggleStartupItem(e.Item, Not e.Item.Checked)
        BeginInvoke(New MethodInvoker(AddressOf ScanEntries))
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs)
        ScanEntries()
    End Sub

    Private Sub btnRemoveVol_Click(ByVal sender As Object, ByVal e As EventArgs)
        For Each item As ListViewItem In lvStartupEntries.SelectedItems
            manager.RemoveStartupItem(item)
        Next
        ListViewHelper.RemoveSelectedItems(lvStartupEntries)
        statusLabel.Text = lvStartupEntries.Items.Count & " entries"
    End Sub

    Private Sub toolStripButton1_Click(ByVal sender As Object, ByVal e As EventArgs)
        manager.ExportStartupEntries()
        ScanEntries()
    End Sub

    Private Sub toolStripButton2_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim services As New MainForm()
        services.Show(Me)
    End Sub

    Private Sub toolStripButton3_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using tasks As New TaskListForm()
            tasks.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btnInfo_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using about As New AboutForm()
            about.ShowDialog(Me)
        End Using
    End Sub
End Class
