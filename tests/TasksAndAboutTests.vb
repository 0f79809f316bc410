''' <summary>
''' Exercises two forms through their controls: the task list, fed by task files written into a
''' Tasks folder under the base directory, and the about box opened from the manager form. The task
''' test writes two task files and opens the list. It checks the parsed columns and labels for the
''' first task, tries Remove with nothing selected, then runs the first task and polls for the file
''' its shell command creates. Deleting that task's file before a second run must raise a message
''' box whose caption is checked, and Finally deletes both folders even when an assertion fails.
''' </summary>
Public Class TasksAndAboutTests
    Private Shared ReadOnly TaskFolder As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Tasks")
    Private Shared ReadOnly Suffix As String = StringTable.GetString(720986086)

    ''' <summary>
    ''' Each argument becomes one line of the file, and the file name is the task name plus Suffix,
    ''' so the test can later delete exactly that task's file by the same rule.
    ''' </summary>
    Private Shared Sub WriteTask(ByVal name As String, ByVal ParamArray lines As String())
        IO.Directory.CreateDirectory(TaskFolder)
        IO.File.WriteAllLines(IO.Path.Combine(TaskFolder, name & Suffix), lines)
    End Sub

    <Fact>
    Public Sub TaskDialogListsDetailsRunsAndReportsAMissingTask()
        Dim work As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(work)
        ' Alpha's command writes ran.txt into work, giving Run Now an observable effect, while
        ' beta has no NextRunTime and only its name is checked.
        WriteTask("alpha", "ApplicationName=/bin/sh", "Parameters=-c ""echo ran > ran.txt""", "WorkingDirectory=" & work, "NextRunTime=2027-01-02 08:30:00")
        WriteTask("beta", "ApplicationName=/bin/true", "Parameters=", "WorkingDirectory=/")
        Try
            Using tasks As New TaskListForm()
                tasks.Show()
                ' DoEvents lets the shown form process pending messages before the list is read.
                Application.DoEvents()
                Dim list As ListView = Field(Of ListView)(tasks, "lvTasks")
                Assert.Equal({"alpha", "beta"}, list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                ' CStr formats with the current culture, so the expected text follows that culture
                ' instead of a fixed pattern.
                Assert.Equal(CStr(New DateTime(2027, 1, 2, 8, 30, 0)), list.Items(0).SubItems(1).Text)
                Assert.Equal("/bin/sh", list.Items(0).SubItems(2).Text)
                Assert.Equal("-c ""echo ran > ran.txt""", Field(Of Label)(tasks, "lblStartIn").Text)
                Assert.Equal(work, Field(Of Label)(tasks, "lblWorkingDir").Text)

                ' With no selection, Remove must leave both items in place.
                list.SelectedItems.Clear()
                Click(tasks, "btnRemove")
                Assert.Equal(2, list.Items.Count)
                list.Items(0).Selected = True

                Click(tasks, "btnRunNow")
                Dim ran As String = IO.Path.Combine(work, "ran.txt")
                Dim waited As Integer = 0
                ' Polls in 100 ms steps for about 5 seconds, because the started process may
                ' finish after Click returns.
                Do Until IO.File.Exists(ran) OrElse waited > 5000
                    Threading.Thread.Sleep(100)
                    waited += 100
                Loop
                Assert.True(IO.File.Exists(ran))

                ' Alpha's row stays listed while its file is gone, so the next run meets a missing
                ' task.
                IO.File.Delete(IO.Path.Combine(TaskFolder, "alpha" & Suffix))
                Dim caption As String = Nothing
                Assert.True(WithDialog("MessageBoxForm", Sub() Click(tasks, "btnRunNow"), Sub(box) caption = box.Text))
                Assert.Equal(StringTable.GetString(720986091), caption)
            End Using
        Finally
            IO.Directory.Delete(TaskFolder, True)
            IO.Directory.Delete(work, True)
        End Try
    End Sub

    <Fact>
    Public Sub AboutBoxShowsTheTitleWithTheProgramsVersion()
        Dim version As Version = GetType(AppInfo).Assembly.GetName().Version
        Dim title As String = Nothing
        Using manager As New ManagerForm()
            manager.Show()
            Assert.True(WithDialog("AboutForm", Sub() Click(manager, "btnInfo"), Sub(box) title = Field(Of Label)(box, "Label2").Text))
        End Using
        ' The expected title joins two table strings with the major and minor version, e.g.
        ' version 3.7 puts 3 after the first string and 7 after the second; the next line requires
        ' AppInfo.Title to match it.
        Assert.Equal(StringTable.GetString(2057778623) & version.Major & StringTable.GetString(2057778533) & version.Minor, title)
        Assert.Equal(AppInfo.Title, title)
    End Sub
End Class
