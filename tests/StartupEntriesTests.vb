Imports Microsoft.Win32

Public Class StartupEntriesTests
    ''' <summary>
    ''' Every value these tests write goes under HKEY_CURRENT_USER, so they need no machine-wide
    ''' rights.
    ''' </summary>
    Private Const RunKey As String = clsConst.sWINLOGON_REG_FIRST_RUN

    Private Shared Function NewValue(ByVal command As String, Optional ByVal path As String = RunKey) As String
        ' A GUID in each name keeps test values apart from real startup entries and from each
        ' other.
        Dim name As String = "test-" & Guid.NewGuid().ToString("N")
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(path)
            key.SetValue(name, command)
        End Using
        Return name
    End Function

    Private Shared Sub DeleteValue(ByVal name As String)
        ' The value is removed from Run, Run-disabled and RunServicesOnce, because the form may
        ' have moved it between keys. DeleteValue with False ignores a value that is absent, and
        ' CreateSubKey creates any key that is missing.
        For Each path As String In {RunKey, clsConst.sWINLOGON_REG_FIRST_RUN_RUN, clsConst.sSERVICES_REG_LOGON_LOGOUT_RUN}
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(path)
                key.DeleteValue(name, False)
            End Using
        Next
    End Sub

    Private Shared Function ValueIn(ByVal path As String, ByVal name As String) As Object
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(path)
            ' Gives Nothing both when the key is missing and when the value is.
            Return If(key Is Nothing, Nothing, key.GetValue(name))
        End Using
    End Function

    Private Shared Function Row(ByVal form As ManagerForm, ByVal name As String) As ListViewItem
        ' FirstOrDefault gives Nothing when the form does not list the name, which
        ' RemoveDeletesTheValue checks for.
        Return Field(Of ListView)(form, "lvStartupEntries").Items.Cast(Of ListViewItem)().FirstOrDefault(Function(i) i.Text = name)
    End Function

    <Fact>
    Public Sub ManagerFormListsARunValueWithItsColumns()
        Dim name As String = NewValue("/usr/bin/true --flag")
        Try
            ' The form is never shown here, so the list must already be filled by the constructor.
            Using form As New ManagerForm()
                Dim item As ListViewItem = Row(form, name)
                Assert.NotNull(item)
                Assert.Equal("/usr/bin/true --flag", item.SubItems(1).Text)
                Assert.Equal(clsConst.cPROGRAM_LOCATION, item.SubItems(2).Text)
                ' The type column joins cCOMMAND_VALUE and the HKCU Run suffix: "Registry" & "
                ' HKCU Run" gives "Registry HKCU Run".
                Assert.Equal(clsConst.tWINLOGON_REG_FIRST_RUN_CU, item.SubItems(3).Text)
                Assert.Equal(clsConst.cCOMMAND_VALUE, item.SubItems(6).Text)
                Assert.True(item.Checked)
            End Using
        Finally
            DeleteValue(name)
        End Try
    End Sub

    <Fact>
    Public Sub SaveBaselineLeavesKnownEntriesUnmarkedAndMarksNewOnes()
        Dim known As String = NewValue("known-" & Guid.NewGuid().ToString("N"))
        ' The second value sits in RunServicesOnce, so the baseline must cover more keys than Run.
        Dim knownOnce As String = NewValue("once-" & Guid.NewGuid().ToString("N"), clsConst.sSERVICES_REG_LOGON_LOGOUT_RUN)
        Dim added As String = Nothing
        ' The baseline sits beside the executable, named by sBACKUP_FILENAME, which starts with
        ' the platform's directory separator.
        Dim baseline As String = Application.StartupPath & clsConst.sBACKUP_FILENAME
        Try
            Using form As New ManagerForm()
                form.Show()
                ' Entries present when the baseline is saved must not be shown in red, before or
                ' after a refresh.
                Click(form, "toolStripButton1")
                Assert.True(IO.File.Exists(baseline))
                Assert.NotEqual(Color.Red, Row(form, known).BackColor)
                added = NewValue("added-" & Guid.NewGuid().ToString("N"))
                Click(form, "btnRefresh")
                Assert.NotEqual(Color.Red, Row(form, known).BackColor)
                Assert.NotEqual(Color.Red, Row(form, knownOnce).BackColor)
                ' A value created after the baseline was saved appears in red once the list is
                ' refreshed.
                Assert.Equal(Color.Red, Row(form, added).BackColor)
                ' Red rows are counted rather than assumed to be one, since other real entries may
                ' also be new to the baseline; the status reads, for example, "2 new".
                Dim marked As Integer = Field(Of ListView)(form, "lvStartupEntries").Items.Cast(Of ListViewItem)().Count(Function(i) i.BackColor = Color.Red)
                Assert.Equal(marked & " new", Field(Of ToolStripStatusLabel)(form, "CntText").Text)
            End Using
        Finally
            ' The baseline file is deleted so it cannot mark or unmark rows in other tests.
            IO.File.Delete(baseline)
            DeleteValue(known)
            DeleteValue(knownOnce)
            If added IsNot Nothing Then DeleteValue(added)
        End Try
    End Sub

    <Fact>
    Public Sub RemoveDeletesTheValue()
        Dim name As String = NewValue("/usr/bin/remove-me")
        Try
            Using form As New ManagerForm()
                form.Show()
                Row(form, name).Selected = True
                ' The button must remove both the registry value and the list row.
                Click(form, "btnRemoveVol")
                Assert.Null(ValueIn(RunKey, name))
                Assert.Null(Row(form, name))
            End Using
        Finally
            DeleteValue(name)
        End Try
    End Sub

    <Fact>
    Public Sub CheckBoxMovesTheValueToTheDisabledKeyAndBack()
        Dim name As String = NewValue("/usr/bin/toggle-me")
        Try
            Using form As New ManagerForm()
                form.Show()
                ' Changing Checked in code raises the form's check handler, and pumping messages
                ' lets it run. The value must then move with its data intact from Run to
                ' Run-disabled, and back again when checked.
                Row(form, name).Checked = False
                Application.DoEvents()
                Assert.Null(ValueIn(RunKey, name))
                Assert.Equal("/usr/bin/toggle-me", ValueIn(clsConst.sWINLOGON_REG_FIRST_RUN_RUN, name))
                Assert.False(Row(form, name).Checked)
                Row(form, name).Checked = True
                Application.DoEvents()
                Assert.Equal("/usr/bin/toggle-me", ValueIn(RunKey, name))
                Assert.Null(ValueIn(clsConst.sWINLOGON_REG_FIRST_RUN_RUN, name))
                Assert.True(Row(form, name).Checked)
            End Using
        Finally
            DeleteValue(name)
        End Try
    End Sub

    <Fact>
    Public Sub CreateShortcutWritesALinkWhoseTargetReadsBack()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Try
            ' The folder does not exist yet, so the test expects CreateShortcut to create it along
            ' with tool.lnk.
            Call New StartupManager().CreateShortcut(folder, "tool", "/opt/tool/bin/tool.exe")
            Dim link As String = IO.Path.Combine(folder, "tool.lnk")
            Assert.True(IO.File.Exists(link))
            ' Reading the link back joins the local base path and the common path suffix from
            ' LinkInfo, so the full target must round-trip unchanged.
            Assert.Equal("/opt/tool/bin/tool.exe", New clsShortcut.ShellShortcut(link).Path)
        Finally
            ' The folder may be missing if CreateShortcut failed before creating it.
            If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        End Try
    End Sub
End Class
