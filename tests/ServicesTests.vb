''' <summary>
''' Checks the services window and the helpers behind it. The window tests show ManagerForm and
''' click its toolbar button to open MainForm. They then read MainList rows, whose Text is the
''' display name and whose columns 1, 2, 8 and 9 hold the status, the service name, the path and the
''' WMI class. The other tests call ServiceHelper, PathResolver, CommandRunner and ListViewHelper
''' directly. The tests share process-wide state: open forms, environment variables and the service
''' data that the first query loads. The assembly therefore runs its tests one at a time, and the
''' tests that change PATH or another variable reset it in Finally.
''' </summary>
Public Class ServicesTests
    ''' <summary>
    ''' Click pumps messages after the press so the new window is open; Single throws when no
    ''' MainForm or more than one is open, for example one left over from an earlier test.
    ''' </summary>
    Private Shared Function OpenServices(ByVal manager As ManagerForm) As MainForm
        Click(manager, "toolStripButton2")
        Return Application.OpenForms.OfType(Of MainForm)().Single()
    End Function

    <Fact>
    Public Sub ServicesWindowListsTheStandInsServicesAndDrivers()
        Using manager As New ManagerForm()
            manager.Show()
            Using services As MainForm = OpenServices(manager)
                ' Rows are found by the service name in column 2; Single fails the test when that
                ' name is missing or listed twice.
                Dim spooler As ListViewItem = services.MainList.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(2).Text = "Spooler")
                Assert.Equal("Print Spooler", spooler.Text)
                Assert.Equal("Win32_Service", spooler.SubItems(9).Text)
                Assert.Equal("/bin/sh", services.MainList.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(2).Text = "Shell").SubItems(8).Text)
                Assert.True(spooler.Checked)
                Assert.Contains(services.MainList.Items.Cast(Of ListViewItem)(), Function(i) i.SubItems(9).Text = "Win32_SystemDriver")
                ' Selecting the row and pumping messages lets the selection handler fill the
                ' description label and the detail list before they are read.
                spooler.Selected = True
                Application.DoEvents()
                Assert.Equal("Queues print jobs for the printers.", Field(Of Label)(services, "lblDesc").Text)
                ' The detail list is expected to hold 13 rows for Spooler, with its service name
                ' in the second column of the third row.
                Assert.Equal(13, services.DetailList.Items.Count)
                Assert.Equal("Spooler", services.DetailList.Items(2).SubItems(1).Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ApplyWritesTheAnswerIntoTheChangedRowsStatus()
        Using manager As New ManagerForm()
            manager.Show()
            Using services As MainForm = OpenServices(manager)
                Dim changed As ListViewItem = services.MainList.Items(0)
                Dim unchanged As ListViewItem = services.MainList.Items(1)
                ' The other row's status is kept so the test can show that Apply writes only into
                ' rows whose check state changed.
                Dim state As String = unchanged.SubItems(1).Text
                changed.Checked = Not changed.Checked
                Click(services, "btnApply")
                ' The expected text comes from calling the helper again after Apply, against the
                ' same in-memory service data, so the row's status must equal the answer that call
                ' gives; this leaves the service's start mode changed for later tests in the
                ' process.
                Assert.Equal(ServiceHelper.InvokeServiceMethod(changed.SubItems(9).Text, changed.SubItems(2).Text, ServiceHelper.ServiceAction.ChangeStartMode, ServiceHelper.StartupMode.Disabled), changed.SubItems(1).Text)
                Assert.Equal(state, unchanged.SubItems(1).Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ParseStartupModeTakesEachBranch()
        ' Each expected mode is paired with the table text for its id; the last case shows that
        ' any text matching none of them falls through to Boot.
        Assert.Equal(ServiceHelper.StartupMode.Disabled, ServiceHelper.ParseStartupMode(StringTable.GetString(2057779916)))
        Assert.Equal(ServiceHelper.StartupMode.Manual, ServiceHelper.ParseStartupMode(StringTable.GetString(2057779781)))
        Assert.Equal(ServiceHelper.StartupMode.Automatic, ServiceHelper.ParseStartupMode(StringTable.GetString(2057777336)))
        Assert.Equal(ServiceHelper.StartupMode.Boot, ServiceHelper.ParseStartupMode("anything else"))
    End Sub

    <Fact>
    Public Sub InvokeServiceMethodReportsAFailedQueryWithTheCode8Text()
        ' The name holds a quote and a backslash, and no service has it; the helper must return
        ' the text for id 2057779366 rather than throw.
        Assert.Equal(StringTable.GetString(2057779366), ServiceHelper.InvokeServiceMethod("Win32_Service", "O'x\y", ServiceHelper.ServiceAction.StartService, ServiceHelper.StartupMode.Boot))
    End Sub

    <Fact>
    Public Sub ResolveExecutablePathFindsExistingFilesAndSearchesThePathVariable()
        ' The trailing separator lets the later lines build paths by plain concatenation, such as
        ' folder & "tool.exe".
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N")) & IO.Path.DirectorySeparatorChar
        IO.Directory.CreateDirectory(folder)
        ' The variable's name comes from the string table, so the test searches whatever variable
        ' PathResolver reads.
        Dim variable As String = StringTable.GetString(2057780880)
        Try
            Dim existing As String = folder & "tool.exe"
            IO.File.WriteAllText(existing, String.Empty)
            ' A path to a file that exists comes back unchanged.
            Assert.Equal(existing, PathResolver.ResolveExecutablePath(existing))
            ' FindInPath joins folder and name with the hidden separator text
            IO.File.WriteAllText(folder & StringTable.GetString(2057780839) & "found.exe", String.Empty)
            ' The missing folder is listed first, with ';' between entries, so the search must
            ' skip it and find the file in the second folder.
            Environment.SetEnvironmentVariable(variable, "/nonexistent;" & folder)
            Assert.Equal(folder & StringTable.GetString(2057780839) & "found.exe", PathResolver.ResolveExecutablePath("found.exe"))
            ' A name found nowhere gives an empty string, not Nothing.
            Assert.Equal(String.Empty, PathResolver.ResolveExecutablePath("missing.exe"))
        Finally
            ' Setting the variable to Nothing removes it from the process environment.
            Environment.SetEnvironmentVariable(variable, Nothing)
            IO.Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub RunCommandAndParseTakesTheThirdMatchingLine()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        Dim marker As String = StringTable.GetString(2057779592)
        Try
            ' The script is named by table id 2057779616 and put first on PATH, so the command
            ' that RunCommandAndParse starts resolves to it.
            Dim script As String = IO.Path.Combine(folder, StringTable.GetString(2057779616))
            ' The script prints three lines with the marker and one without, which must be
            ' skipped. From the third marker line "c <marker>: third :x", the expected " third "
            ' keeps the spaces between the colon after the marker and the next colon.
            IO.File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo 'a " & marker & ": first :x'" & vbLf & "echo 'no match: here'" & vbLf & "echo 'b " & marker & ": second :x'" & vbLf & "echo 'c " & marker & ": third :x'" & vbLf)
            ' WaitForExit makes sure the execute bit is set before the script is started.
            Process.Start("chmod", "+x " & script).WaitForExit()
            ' Unix separates PATH entries with ':', unlike the ';' list in the earlier test.
            Environment.SetEnvironmentVariable("PATH", folder & ":" & oldPath)
            Assert.Equal(" third ", CommandRunner.RunCommandAndParse("svc"))
            ' With only one marker line there is no third match, so the result must be empty.
            IO.File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo '" & marker & ": only one :x'" & vbLf)
            Assert.Equal(String.Empty, CommandRunner.RunCommandAndParse("svc"))
        Finally
            Environment.SetEnvironmentVariable("PATH", oldPath)
            IO.Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub RemoveSelectedItemsSelectsTheNextRowOrTheFirst()
        Using host As New Form(), list As New ListView()
            host.Controls.Add(list)
            ' Showing the host gives the list a window handle before any items are selected.
            host.Show()
            list.Items.AddRange(Enumerable.Range(0, 6).Select(Function(i) New ListViewItem(i.ToString())).ToArray())
            list.Items(2).Selected = True
            ' Items 0 to 5 with index 2 selected leave 0, 1, 3, 4, 5, and the row now at index 2
            ' ("3") is expected to be selected.
            ListViewHelper.RemoveSelectedItems(list)
            Assert.Equal("3", list.SelectedItems(0).Text)
            ' This clears the "3" selected by the first removal, then selects "4" and "5", the
            ' last two rows.
            list.Items(2).Selected = False
            list.Items(3).Selected = True
            list.Items(4).Selected = True
            ListViewHelper.RemoveSelectedItems(list)
            Assert.Equal(3, list.Items.Count)
            ' Removing the last two rows leaves 0, 1, 3 with no row after them, so the selection
            ' goes to the first row.
            Assert.Equal("0", list.SelectedItems(0).Text)
        End Using
    End Sub
End Class
