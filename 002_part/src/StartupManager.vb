Imports Microsoft.Win32

Partial Public NotInheritable Class StartupManager
    ''' <summary>
    ''' These are the baseline lines, read once at construction. The array is Nothing when the
    ''' baseline file is missing or empty, and a later export does not refresh it for this instance.
    ''' </summary>
    Dim exceptions() As String
    ''' <summary>
    ''' There is one slot per listview column: 0 value name, 1 command text, 2 system or program
    ''' location, 3 entry type, 4 running state, 5 extracted file path, 6 row marker.
    ''' RemoveStartupItem and ToggleStartupItem read columns 0, 1, 3 and 6 back by these indices.
    ''' </summary>
    Dim retrievedVal(6) As String
    Dim tasks() As String
    ''' <summary>
    ''' CollectRunningProcessNames fills this array, and it must run before a scan or every entry
    ''' shows as not running.
    ''' </summary>
    Dim runningProcesses() As String
    ''' <summary>
    ''' The folder is captured once per instance, and the baseline file is read from and written
    ''' next to the executable.
    ''' </summary>
    Dim executingDir As String = Application.StartupPath
    Dim IL As ImageList
    Dim LV As ListView
    Dim ShellLink As clsShortcut.ShellShortcut
    ''' <summary>
    ''' This count accumulates across every scan on this instance and is never reset.
    ''' GetBadEntryCount returns this running total.
    ''' </summary>
    Private totalBadEntries As Int16 = 0

    ''' <summary>
    ''' Initializes the class.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' This constructor leaves LV and IL Nothing, so a registry scan then fails on every value
        ' and shows a message box each time.
        exceptions = pLoadEntryExceptions
    End Sub

    ''' <summary>
    ''' Initializes the class.
    ''' </summary>
    ''' <param name="targetList">Listview where the results will be displayed.</param>
    ''' <param name="targetImages">Imagelist of the listview.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal targetList As ListView, ByVal targetImages As ImageList)
        exceptions = pLoadEntryExceptions
        LV = targetList
        IL = targetImages
    End Sub


    ''' <summary>
    ''' Creates a windows shortcut.
    ''' </summary>
    ''' <param name="directory">Directory where to create the shortcut.</param>
    ''' <param name="dispLink">Desired link name.</param>
    ''' <param name="destination">File that the shortcut will point to.</param>
    ''' <remarks></remarks>
    Public Sub CreateShortcut(ByVal directory As Object, ByVal dispLink As String, ByVal destination As String)

        Try
            ' directory is late-bound, so a registry key takes the entry as a value named
            ' dispLink. Otherwise it is used as a folder path and a .lnk named after dispLink is
            ' written there.
            directory.SetValue(dispLink, destination)
        Catch ex As Exception

            ' directory does not exist
            ' create directory
            If Not IO.Directory.Exists(directory) = True Then
                IO.Directory.CreateDirectory(directory)
            End If

            ' create lnk
            ShellLink = New clsShortcut.ShellShortcut(directory & IO.Path.DirectorySeparatorChar & dispLink & ".lnk")
            ' set target path
            ShellLink.Path = destination
            ' save to files
            ShellLink.Save()

        End Try

    End Sub


    ''' <summary>
    ''' Gets the location of a startup entry.
    ''' </summary>
    ''' <param name="entrytype">Type of entry to read.</param>
    ''' <param name="getupperlocation">Indicates if to get the active location of the entry, else its disabled location.</param>
    ''' <returns>The specified registry key or folder.</returns>
    ''' <remarks></remarks>
    Public Function ResolveStartupLocation(ByVal entrytype As String, ByVal getupperlocation As Boolean)
        ' The result is declared Object because it is a writable RegistryKey for registry types
        ' and a String path for the two folder types. Unknown types give String.Empty.
        Dim key As Object

        If getupperlocation Then
            Select Case entrytype
                Case clsConst.tWINLOGON_REG_FIRST_RUN
                    ' CreateSubKey creates the key when it is absent and opens it for writing, so
                    ' resolving a location can add an empty key and needs write access to that
                    ' hive. A denied write throws to the caller.
                    key = Registry.LocalMachine.CreateSubKey(clsConst.sWINLOGON_REG_FIRST_RUN)
                Case clsConst.tWINLOGON_REG_FIRST_RUN_CU
                    key = Registry.CurrentUser.CreateSubKey(clsConst.sWINLOGON_REG_FIRST_RUN)

                Case clsConst.tWINLOGON_REG_LOGON_LOGOUT_RUN
                    key = Registry.LocalMachine.CreateSubKey(clsConst.sWINLOGON_REG_LOGON_LOGOUT_RUN)
                Case clsConst.tWINLOGON_REG_LOGON_LOGOUT_RUN_CU
                    key = Registry.CurrentUser.CreateSubKey(clsConst.sWINLOGON_REG_LOGON_LOGOUT_RUN)

                Case clsConst.tSERVICES_REG_FIRST_RUN
                    key = Registry.LocalMachine.CreateSubKey(clsConst.sSERVICES_REG_FIRST_RUN)
                Case clsConst.tSERVICES_REG_FIRST_RUN_CU
                    key = Registry.CurrentUser.CreateSubKey(clsConst.sSERVICES_REG_FIRST_RUN)

                Case clsConst.tSERVICES_REG_LOGON_LOGOUT_RUN
                    key = Registry.LocalMachine.CreateSubKey(clsConst.sSERVICES_REG_LOGON_LOGOUT_RUN)
                Case clsConst.tSERVICES_REG_LOGON_LOGOUT_RUN_CU
                    key = Registry.CurrentUser.CreateSubKey(clsConst.sSERVICES_REG_LOGON_LOGOUT_RUN)

                Case clsConst.tREG_WINLOGON_SHELL
                    key = Registry.LocalMachine.CreateSubKey(clsConst.sREG_WINLOGON_SHELL)
                Case clsConst.tREG_WINLOGON_SHELL_CU
                    key = Registry.CurrentUser.CreateSubKey(clsConst.sREG_WINLOGON_SHELL)

                Case clsConst.tWINLOGON_REG_LOGON_LOGOUT_NOTIFY
                    key = Registry.LocalMachine.CreateSubKey(clsConst.sREG_WINLOGON_NOTIFY)
                Case clsConst.tWINLOGON_REG_LOGON_LOGOUT_NOTIFY_CU
                    key = Registry.CurrentUser.CreateSubKey(clsConst.sREG_WINLOGON_NOTIFY)

                Case clsConst.tSTARTUP_FOLDER_LEGACY
                    ' Replace swaps every case-sensitive occurrence of the user name in the path
                    ' for the profile flag, not only the profile folder segment.
                    key = Environment.GetFolderPath(Environment.SpecialFolder.Startup).Replace(Environment.UserName, clsConst.sUSER_PROFILE_FLAG)

                Case clsConst.tSTARTUP_FOLDER
                    key = Environment.GetFolderPath(Environment.SpecialFolder.Startup)

                Case Else
                    key = String.Empty

            End Select
        Else
            Select Case entrytype
                Case clsConst.tWINLOGON_REG_FIRST_RUN
                    key = Registry.LocalMachine.CreateSubKey(clsConst.sWINLOGON_REG_FIRST_RUN_RUN)
                Case clsConst.tWINLOGON_REG_FIRST_RUN_CU
                    key = Registry.CurrentUser.CreateSubKey(clsConst.sWINLOGON_REG_FIRST_RUN_RUN)

                Case clsConst.tWINLOGON_REG_LOGON_LOGOUT_RUN
                    key = Registry.LocalMachine.CreateSubKey(clsConst.sWINLOGON_REG_LOGON_LOGOUT_RUNONCE)
                Case clsConst.tWINLOGON_REG_LOGON_LOGOUT_RUN_CU
                    key = Registry.CurrentUser.CreateSubKey(clsConst.sWINLOGON_REG_LOGON_LOGOUT_RUNONCE)

                Case clsConst.tSERVICES_REG_FIRST_RUN
                    key = Registry.LocalMachine.CreateSubKey(clsConst.sSERVICES_REG_FIRST_RUN_RUN)
                Case clsConst.tSERVICES_REG_FIRST_RUN_CU
                    key = Registry.CurrentUser.CreateSubKey(clsConst.sSERVICES_REG_FIRST_RUN_RUN)

                Case clsConst.tSERVICES_REG_LOGON_LOGOUT_RUN
                    key = Registry.LocalMachine.CreateSubKey(clsConst.sSERVICES_REG_LOGON_LOGOUT_RUNONCE)
                Case clsConst.tSERVICES_REG_LOGON_LOGOUT_RUN_CU
                    key = Registry.CurrentUser.CreateSubKey(clsConst.sSERVICES_REG_LOGON_LOGOUT_RUNONCE)

                Case clsConst.tREG_WINLOGON_SHELL
                    key = Registry.LocalMachine.CreateSubKey(clsConst.sREG_WINLOGON_SHELL_SERVICE)
                Case clsConst.tREG_WINLOGON_SHELL_CU
                    key = Registry.CurrentUser.CreateSubKey(clsConst.sREG_WINLOGON_SHELL_SERVICE)

                Case clsConst.tWINLOGON_REG_LOGON_LOGOUT_NOTIFY
                    key = Registry.LocalMachine.CreateSubKey(clsConst.sREG_WINLOGON_NOTIFY_SERVICE)
                Case clsConst.tWINLOGON_REG_LOGON_LOGOUT_NOTIFY_CU
                    key = Registry.CurrentUser.CreateSubKey(clsConst.sREG_WINLOGON_NOTIFY_SERVICE)

                Case clsConst.tSTARTUP_FOLDER_LEGACY
                    ' The disabled folder is the Start Menu path plus sSTARTUP_MENU, with the user
                    ' name replaced as in the active branch.
                    key = (System.Environment.GetFolderPath(System.Environment.SpecialFolder.StartMenu) & clsConst.sSTARTUP_MENU).Replace(System.Environment.UserName, clsConst.sUSER_PROFILE_FLAG)

                Case clsConst.tSTARTUP_FOLDER
                    key = System.Environment.GetFolderPath(System.Environment.SpecialFolder.StartMenu) & clsConst.sSTARTUP_MENU

                Case Else
                    key = String.Empty

            End Select
        End If

        Return key

    End Function

    ''' <summary>
    ''' Removes a specified entry.
    ''' </summary>
    ''' <param name="item">Item to remove.</param>
    ''' <remarks></remarks>
    Public Sub RemoveStartupItem(ByVal item As ListViewItem)
        ' Column 6 equal to cCOMMAND_VALUE marks a registry row. Anything else is a file whose
        ' name is rebuilt from column 0 or the item text plus sSHORTCUT_EXT and column 6.
        ' item.Checked selects the active or disabled location because it was set from
        ' isDefaultSearch. DeleteValue with False ignores a missing value, and a failure is shown
        ' in a message box.
        Try
            If item.SubItems(6).Text = clsConst.cCOMMAND_VALUE Then
                ' remove registry value
                Using key As RegistryKey = ResolveStartupLocation(item.SubItems(3).Text, item.Checked)
                    key.DeleteValue(item.SubItems(0).Text, False)
                End Using
            Else
                ' remove file
                System.IO.File.Delete(ResolveStartupLocation(item.SubItems(3).Text, item.Checked) & IO.Path.DirectorySeparatorChar & item.Text & clsConst.sSHORTCUT_EXT & item.SubItems(6).Text)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Disables or enables a specified entry.
    ''' </summary>
    ''' <param name="item">Item to disable or enable.</param>
    ''' <param name="getUpperLocation">Indicates that the entry is currently at its active location.</param>
    ''' <remarks></remarks>
    Public Sub ToggleStartupItem(ByVal item As ListViewItem, ByVal getUpperLocation As Boolean)
        Dim source As String, target As String
        Try
            ' The value is written to the other location before it is deleted from its current
            ' one, so if the write fails the entry stays where it was.
            If item.SubItems(6).Text = clsConst.cCOMMAND_VALUE Then
                ' move registry item
                Using key As RegistryKey = ResolveStartupLocation(item.SubItems(3).Text, Not getUpperLocation)
                    CreateShortcut(key, item.SubItems(0).Text, item.SubItems(1).Text)
                End Using
                ' DoEvents lets the form repaint between the two steps, and user input can be
                ' handled in between.
                Application.DoEvents()
                Using key As RegistryKey = ResolveStartupLocation(item.SubItems(3).Text, getUpperLocation)
                    key.DeleteValue(item.SubItems(0).Text, False)
                End Using

            Else
                ' move file
                ' get source
                source = ResolveStartupLocation(item.SubItems(3).Text, getUpperLocation) & IO.Path.DirectorySeparatorChar & item.SubItems(0).Text & clsConst.sSHORTCUT_EXT & item.SubItems(6).Text
                ' get target
                target = ResolveStartupLocation(item.SubItems(3).Text, Not getUpperLocation)

                ' check if target dir is available
                If Not IO.Directory.Exists(target) Then
                    ' The target folder is created first so that File.Move does not fail on a
                    ' missing folder.
                    IO.Directory.CreateDirectory(target)
                End If
                Application.DoEvents()

                ' File.Move throws when the target file already exists or the source is missing.
                ' That is shown, and the file stays where it was.
                Try
                    ' move the file
                    System.IO.File.Move(source, target & IO.Path.DirectorySeparatorChar & item.SubItems(0).Text & clsConst.sSHORTCUT_EXT & item.SubItems(6).Text)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Reads windows startup directory and gets items inside at startup.
    ''' </summary>
    ''' <param name="getupperlocation">Indicates if the items use the upper location.</param>
    ''' <remarks></remarks>
    Public Sub ScanShortcutFolders(ByVal getupperlocation As Boolean)
        ' Each location has its own Try, so a missing folder (GetFiles throws) skips only that
        ' folder and the other is still scanned.
        Try
            Dim Tmp() As String

            Tmp = IO.Directory.GetFiles(ResolveStartupLocation(clsConst.tSTARTUP_FOLDER_LEGACY, True), clsConst.cSHORTCUT_SEARCH)

            ' create the listview items
            PrepareAndAddDataToList(Tmp, True, clsConst.sUSER_PROFILE_FLAG, getupperlocation)

        Catch
        End Try

        Try
            Dim Tmp() As String = IO.Directory.GetFiles(ResolveStartupLocation(clsConst.tSTARTUP_FOLDER_LEGACY, False), clsConst.cSHORTCUT_SEARCH)

            PrepareAndAddDataToList(Tmp, False, clsConst.sUSER_PROFILE_FLAG, getupperlocation)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads the start menu startup directory and gets items inside at startup.
    ''' </summary>
    ''' <param name="getupperlocation">Indicates if the items use the upper location.</param>
    ''' <remarks></remarks>
    Public Sub ScanAlternateShortcutFolders(ByVal getupperlocation As Boolean)
        ' As in ScanShortcutFolders, each location is isolated so that one missing folder does not
        ' hide the other.
        Try
            Dim Tmp() As String

            Tmp = IO.Directory.GetFiles(ResolveStartupLocation(clsConst.tSTARTUP_FOLDER, True), clsConst.cSHORTCUT_SEARCH)

            ' create the listview items
            PrepareAndAddDataToList(Tmp, True, clsConst.tSTARTUP_MENU, getupperlocation)

        Catch
        End Try

        Try
            Dim Tmp() As String = IO.Directory.GetFiles(ResolveStartupLocation(clsConst.tSTARTUP_FOLDER, False), clsConst.cSHORTCUT_SEARCH)

            PrepareAndAddDataToList(Tmp, False, clsConst.tSTARTUP_MENU, getupperlocation)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Gets a list of running processes and stores it in an array, names includes filenames
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CollectRunningProcessNames()
        Dim pCnt = 0
        Dim oProc As Diagnostics.Process
        Try

            Dim oProcColl() As Diagnostics.Process = Diagnostics.Process.GetProcesses

            For Each oProc In oProcColl
                Try
                    ' The array grows by one slot per process, and since pCnt restarts at 0 it is
                    ' rebuilt on every call.
                    ReDim Preserve runningProcesses(pCnt)
                    Try
                        ' MainModule throws when the process cannot be opened, for example when
                        ' access is denied or the bitness differs. The extension-less process name
                        ' is stored instead.
                        runningProcesses(pCnt) = oProc.MainModule.ModuleName
                    Catch ex As Exception
                        runningProcesses(pCnt) = oProc.ProcessName
                    End Try
                    pCnt += 1
                Catch ex As Exception
                End Try
            Next
            tasks = New TaskScheduler.ScheduledTasks().GetTaskNames()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the run entries of the local machine.
    ''' </summary>
    ''' <param name="getupperlocation">Indicates if the entries use the upper location.</param>
    ''' <remarks></remarks>
    Public Sub ReadRunKeyMachine(ByVal getupperlocation As Boolean)
        ' Each location is read twice, the active key as checked (True) and the disabled key as
        ' unchecked (False), under the same entry type.
        ReadRegLoc(Registry.LocalMachine, clsConst.sWINLOGON_REG_FIRST_RUN, True, clsConst.tWINLOGON_REG_FIRST_RUN_ACT, getupperlocation)
        ReadRegLoc(Registry.LocalMachine, clsConst.sWINLOGON_REG_FIRST_RUN_RUN, False, clsConst.tWINLOGON_REG_FIRST_RUN_ACT, getupperlocation)
    End Sub

    ''' <summary>
    ''' Reads the run once entries of the local machine.
    ''' </summary>
    ''' <param name="getupperlocation">Indicates if the entries use the upper location.</param>
    ''' <remarks></remarks>
    Public Sub ReadRunOnceKeyMachine(ByVal getupperlocation As Boolean)
        ReadRegLoc(Registry.LocalMachine, clsConst.sWINLOGON_REG_LOGON_LOGOUT_RUN, True, clsConst.tWINLOGON_REG_LOGON_LOGOUT_RUN_ACT, getupperlocation)
        ReadRegLoc(Registry.LocalMachine, clsConst.sWINLOGON_REG_LOGON_LOGOUT_RUNONCE, False, clsConst.tWINLOGON_REG_LOGON_LOGOUT_RUN_ACT, getupperlocation)
    End Sub

    ''' <summary>
    ''' Reads the remaining startup registry locations of the local machine.
    ''' </summary>
    ''' <param name="getupperlocation">Indicates if the entries use the upper location.</param>
    ''' <remarks></remarks>
    Public Sub ReadAllMachineKeys(ByVal getupperlocation As Boolean)
        ReadRegLoc(Registry.LocalMachine, clsConst.sSERVICES_REG_FIRST_RUN, True, clsConst.tSERVICES_REG_FIRST_RUN_ACT, getupperlocation)
        ReadRegLoc(Registry.LocalMachine, clsConst.sSERVICES_REG_FIRST_RUN_RUN, False, clsConst.tSERVICES_REG_FIRST_RUN_ACT, getupperlocation)
        ReadRegLoc(Registry.LocalMachine, clsConst.sSERVICES_REG_LOGON_LOGOUT_RUN, True, clsConst.tSERVICES_REG_LOGON_LOGOUT_RUN_ACT, getupperlocation)
        ReadRegLoc(Registry.LocalMachine, clsConst.sSERVICES_REG_LOGON_LOGOUT_RUNONCE, False, clsConst.tSERVICES_REG_LOGON_LOGOUT_RUN_ACT, getupperlocation)
        ReadRegLoc(Registry.LocalMachine, clsConst.sREG_WINLOGON_SHELL, True, clsConst.tREG_WINLOGON_SHELL_ACT, getupperlocation)
        ReadRegLoc(Registry.LocalMachine, clsConst.sREG_WINLOGON_SHELL_SERVICE, False, clsConst.tREG_WINLOGON_SHELL_ACT, getupperlocation)
        ' Notify keys go through ReadDllRegLoc, so only their DLL-name values are listed.
        ReadDllRegLoc(Registry.LocalMachine, clsConst.sREG_WINLOGON_NOTIFY, True, clsConst.tWINLOGON_REG_LOGON_LOGOUT_NOTIFY_ACT, getupperlocation)
        ReadDllRegLoc(Registry.LocalMachine, clsConst.sREG_WINLOGON_NOTIFY_SERVICE, False, clsConst.tWINLOGON_REG_LOGON_LOGOUT_NOTIFY_ACT, getupperlocation)
    End Sub

    ''' <summary>
    ''' Reads the run entries of the current user.
    ''' </summary>
    ''' <param name="getupperlocation">Indicates if the entries use the upper location.</param>
    ''' <remarks></remarks>
    Public Sub ReadRunKeyCurrentUser(ByVal getupperlocation As Boolean)
        ReadRegLoc(Registry.CurrentUser, clsConst.sWINLOGON_REG_FIRST_RUN, True, clsConst.tWINLOGON_REG_FIRST_RUN_CU_ACT, getupperlocation)
        ReadRegLoc(Registry.CurrentUser, clsConst.sWINLOGON_REG_FIRST_RUN_RUN, False, clsConst.tWINLOGON_REG_FIRST_RUN_CU_ACT, getupperlocation)
    End Sub

    ''' <summary>
    ''' Reads the run once entries of the current user.
    ''' </summary>
    ''' <param name="getupperlocation">Indicates if the entries use the upper location.</param>
    ''' <remarks></remarks>
    Public Sub ReadRunOnceKeyCurrentUser(ByVal getupperlocation As Boolean)
        ReadRegLoc(Registry.CurrentUser, clsConst.sWINLOGON_REG_LOGON_LOGOUT_RUN, True, clsConst.tWINLOGON_REG_LOGON_LOGOUT_RUN_CU_ACT, getupperlocation)
        ReadRegLoc(Registry.CurrentUser, clsConst.sWINLOGON_REG_LOGON_LOGOUT_RUNONCE, False, clsConst.tWINLOGON_REG_LOGON_LOGOUT_RUN_CU_ACT, getupperlocation)
    End Sub

    ''' <summary>
    ''' Reads the remaining startup registry locations of the current user.
    ''' </summary>
    ''' <param name="getupperlocation">Indicates if the entries use the upper location.</param>
    ''' <remarks></remarks>
    Public Sub ReadAllCurrentUserKeys(ByVal getupperlocation As Boolean)
        ReadRegLoc(Registry.CurrentUser, clsConst.sSERVICES_REG_FIRST_RUN, True, clsConst.tSERVICES_REG_FIRST_RUN_CU_ACT, getupperlocation)
        ReadRegLoc(Registry.CurrentUser, clsConst.sSERVICES_REG_FIRST_RUN_RUN, False, clsConst.tSERVICES_REG_FIRST_RUN_CU_ACT, getupperlocation)
        ReadRegLoc(Registry.CurrentUser, clsConst.sSERVICES_REG_LOGON_LOGOUT_RUN, True, clsConst.tSERVICES_REG_LOGON_LOGOUT_RUN_CU_ACT, getupperlocation)
        ReadRegLoc(Registry.CurrentUser, clsConst.sSERVICES_REG_LOGON_LOGOUT_RUNONCE, False, clsConst.tSERVICES_REG_LOGON_LOGOUT_RUN_CU_ACT, getupperlocation)
        ReadRegLoc(Registry.CurrentUser, clsConst.sREG_WINLOGON_SHELL, True, clsConst.tREG_WINLOGON_SHELL_CU_ACT, getupperlocation)
        ReadRegLoc(Registry.CurrentUser, clsConst.sREG_WINLOGON_SHELL_SERVICE, False, clsConst.tREG_WINLOGON_SHELL_CU_ACT, getupperlocation)
        ReadDllRegLoc(Registry.CurrentUser, clsConst.sREG_WINLOGON_NOTIFY, True, clsConst.tWINLOGON_REG_LOGON_LOGOUT_NOTIFY_CU_ACT, getupperlocation)
        ReadDllRegLoc(Registry.CurrentUser, clsConst.sREG_WINLOGON_NOTIFY_SERVICE, False, clsConst.tWINLOGON_REG_LOGON_LOGOUT_NOTIFY_CU_ACT, getupperlocation)
    End Sub

    ''' <summary>
    ''' Reads startup entries from a registry location.
    ''' </summary>
    ''' <param name="key">Registry key to read.</param>
    ''' <param name="KeyPath">Sub path of the key to read.</param>
    ''' <param name="isDefaultSearch">Indicates if the entries are enabled.</param>
    ''' <param name="EntryType">Type of entry to output.</param>
    ''' <param name="getUpperLocation">Indicates if to get the upper locations of a registry key.</param>
    ''' <remarks></remarks>
    Private Sub ReadRegLoc(ByVal key As RegistryKey, ByVal KeyPath As String, ByVal isDefaultSearch As Boolean, ByVal EntryType As String, ByVal getUpperLocation As Boolean)
        Dim objRegKey As RegistryKey
        Dim Val As String
        Try
            ' OpenSubKey opens the key read-only. A missing key returns Nothing and is skipped,
            ' and a denied key exits quietly.
            objRegKey = key.OpenSubKey(KeyPath)
        Catch ex As Exception
            Exit Sub
        End Try
        If Not objRegKey Is Nothing Then
            For Each Val In objRegKey.GetValueNames
                PrepareAndAddDataToList(objRegKey, Val, isDefaultSearch, EntryType, getUpperLocation)
            Next
            objRegKey.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads the dll entries from a specified location.
    ''' </summary>
    ''' <param name="key">Registry Key to read.</param>
    ''' <param name="KeyPath">Sub path of the key to be read.</param>
    ''' <param name="isDefaultSearch">Indicates if the entries are enabled.</param>
    ''' <param name="EntryType">Type of entry to output.</param>
    ''' <param name="getUpperLocation">Determines if to use upper locations of the entry key.</param>
    ''' <remarks></remarks>
    Private Sub ReadDllRegLoc(ByVal key As RegistryKey, ByVal KeyPath As String, ByVal isDefaultSearch As Boolean, ByVal EntryType As String, ByVal getUpperLocation As Boolean)
        Dim objRegKey As RegistryKey
        Dim Val As String
        Try
            objRegKey = key.OpenSubKey(KeyPath)
        Catch ex As Exception
            Exit Sub
        End Try
        If Not objRegKey Is Nothing Then
            Try
                For Each Val In objRegKey.GetValueNames
                    ' The Try is per value, so one failing value does not stop the rest.
                    Try
                        ' Only the value name is lowercased before comparing, so both constants
                        ' must be lowercase to ever match.
                        If Val.ToLower = clsConst.sREG_KEY_DLLNAME OrElse Val.ToLower = clsConst.sREG_KEY_DLLNAME_OPT Then
                            PrepareAndAddDataToList(objRegKey, Val, isDefaultSearch, EntryType, getUpperLocation)
                        End If
                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception

            End Try
            objRegKey.Close()
        End If
    End Sub

    ''' <summary>
    ''' Indicates if a file belongs to a running process or a task.
    ''' </summary>
    ''' <param name="valueName">File name to look for.</param>
    ''' <remarks></remarks>
    Private Function IsRunningOrScheduled(ByVal valueName As String) As Boolean
        ' An empty name must return False here, because InStr with an empty search string returns
        ' 1 and every task would match.
        If valueName <> String.Empty Then
            Try
                ' When runningProcesses is Nothing because CollectRunningProcessNames has not run
                ' yet, this loop throws and the catch answers False, so every entry reads as not
                ' running.
                For Each proc As String In runningProcesses
                    ' ProcessName values carry no extension while MainModule names do, so both the
                    ' full file name and the name without extension are compared, trimmed and
                    ' case-insensitive. For example, "app.exe" matches both "APP.EXE" and "app".
                    If Trim(proc).ToUpper = Trim(valueName).ToUpper OrElse Trim(proc).ToUpper = IO.Path.GetFileNameWithoutExtension(valueName).ToUpper Then
                        Return True
                    End If
                Next
                For Each taskName As String In tasks
                    ' This is a substring test, so a task matches when the file name appears
                    ' anywhere in it. For example, "a.exe" matches a task named "data.exe".
                    If InStr(taskName.ToUpper, valueName.ToUpper) <> 0 Then
                        Return True
                    End If
                Next
                Return False
            Catch ex As Exception
                Return False
            End Try
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads a registry value and adds it to the list.
    ''' </summary>
    ''' <param name="key">Registry key to read.</param>
    ''' <param name="Val">Name of the value to read.</param>
    ''' <param name="isDefaultSearch">Indicates if the entry is enabled.</param>
    ''' <param name="EntryType">Type of entry to output.</param>
    ''' <param name="getUpperLocation">Indicates if the entry uses the upper location.</param>
    ''' <remarks></remarks>
    Private Sub PrepareAndAddDataToList(ByVal key As RegistryKey, ByVal Val As String, ByVal isDefaultSearch As Boolean, ByVal EntryType As String, ByVal getUpperLocation As Boolean)
        Try
            ' The unnamed default value has an empty name and is not listed.
            If Val = String.Empty Then Exit Sub

            retrievedVal(0) = Val
            ' CStr turns a missing value into an empty string. A value that cannot convert to
            ' String throws, reaches the message box below, and that row is skipped.
            retrievedVal(1) = CStr(key.GetValue(Val))
            retrievedVal(5) = PathResolver.ResolveExecutablePath(retrievedVal(1))
            retrievedVal(3) = clsConst.cCOMMAND_VALUE & EntryType

            ' This marker is what RemoveStartupItem and ToggleStartupItem test to take the
            ' registry branch.
            retrievedVal(6) = clsConst.cCOMMAND_VALUE
            AddRetrievedRow(isDefaultSearch, getUpperLocation)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the row held in retrievedVal to the list, with its location and running state (from
    ''' the file in column 5), icon, check and baseline colour.
    ''' </summary>
    Private Sub AddRetrievedRow(ByVal isDefaultSearch As Boolean, ByVal getUpperLocation As Boolean)
        Try
            ' An empty extracted path counts as program location.
            If retrievedVal(5) <> String.Empty AndAlso PathResolver.IsSystemFile(retrievedVal(5)) = True Then
                retrievedVal(2) = clsConst.cSYSTEM_LOCATION
            Else
                retrievedVal(2) = clsConst.cPROGRAM_LOCATION
            End If

            ' check whether it is running
            If IsRunningOrScheduled(IO.Path.GetFileName(retrievedVal(5))) Then
                ' Column 4 reuses the location constants as running-state markers:
                ' cSYSTEM_LOCATION means the file matched a running process or a task.
                retrievedVal(4) = clsConst.cSYSTEM_LOCATION
            Else
                retrievedVal(4) = clsConst.cPROGRAM_LOCATION
            End If

            ' now add it to the list
            Dim lst As New ListViewItem(retrievedVal)
            ' retrieve the icon

            If retrievedVal(5) <> String.Empty Then
                ' Index 0 is the fallback image, so IL must already hold a default image there
                ' before scanning.
                Dim Ico = IconHelper.GetIcon(retrievedVal(5), IconHelper.IconSize.Small, String.Empty)
                If Ico IsNot Nothing Then
                    IL.Images.Add(Ico)
                    ' The icon was just appended, so its index is Count - 1 right after Add.
                    lst.ImageIndex = IL.Images.Count - 1
                Else
                    lst.ImageIndex = 0
                End If
            Else
                lst.ImageIndex = 0
            End If

            ' Checked mirrors isDefaultSearch and later selects the active or disabled location.
            ' Only enabled entries are compared with the baseline.
            lst.Checked = isDefaultSearch
            If isDefaultSearch = True Then
                AdjustColor(retrievedVal(1), lst, getUpperLocation)
            End If

            LV.Items.Add(lst)
            ' DoEvents keeps the form responsive during long scans, so user input can run between
            ' rows.
            Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            ' A failing value produces one message box, and the scan continues with the next
            ' value.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the files of a startup folder to the list.
    ''' </summary>
    ''' <param name="files">Files to add.</param>
    ''' <param name="isDefaultSearch">Indicates if the entries are enabled.</param>
    ''' <param name="EntryType">Type of entry to output; it resolves back to the folder.</param>
    ''' <param name="getUpperLocation">Indicates if the entry uses the upper location.</param>
    ''' <remarks></remarks>
    Private Sub PrepareAndAddDataToList(ByVal files() As String, ByVal isDefaultSearch As Boolean, ByVal EntryType As String, ByVal getUpperLocation As Boolean)
        For Each file As String In files
            Try
                retrievedVal(0) = IO.Path.GetFileNameWithoutExtension(file)
                ' a file that is no shortcut stands for itself
                Try
                    retrievedVal(1) = New clsShortcut.ShellShortcut(file).Path
                Catch ex As Exception
                    retrievedVal(1) = file
                End Try
                retrievedVal(5) = PathResolver.ResolveExecutablePath(retrievedVal(1))
                retrievedVal(3) = EntryType
                ' the extension without its dot, so that column 0, sSHORTCUT_EXT and column 6 give
                ' the file name again
                retrievedVal(6) = IO.Path.GetExtension(file).TrimStart("."c)
                AddRetrievedRow(isDefaultSearch, getUpperLocation)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Colores an item of the listview.
    ''' </summary>
    ''' <param name="retVal">Value of the retrieved key value of the item.</param>
    ''' <param name="lstItem">Item to be colored.</param>
    ''' <param name="getUpperLocation">Indicates if the current item uses the upper location.</param>
    ''' <remarks></remarks>
    Private Sub AdjustColor(ByVal retVal As String, ByVal lstItem As ListViewItem, ByVal getUpperLocation As Boolean)
        Try
            ' An entry is marked only when a baseline exists and its command text is not an exact,
            ' case-sensitive line of it. With no baseline file, nothing is marked.
            If Not If(exceptions Is Nothing, True, Array.IndexOf(exceptions, retrievedVal(1)) >= 0) Then
                lstItem.BackColor = Color.Red '<-- Change the background color
                lstItem.ForeColor = Color.White '<-- Change the foreground color
                ' Only entries read with getupperlocation False are counted. Past 32767 the Int16
                ' increment overflows, the catch swallows it and the count stays at 32767.
                If Not getUpperLocation Then totalBadEntries += 1
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Closes all opened registry keys.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CloseRegistryKeys()
        Registry.LocalMachine.Close()
        Registry.CurrentUser.Close()
    End Sub

    ''' <summary>
    ''' Writes the current startup entries to the backup file.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ExportStartupEntries()
        Dim objFS As IO.StreamWriter
        ' executingDir and the file name are joined without a separator, so sBACKUP_FILENAME must
        ' begin with one. The writer is opened outside the Try with append False, so the old
        ' baseline is truncated at once and a failure to open it propagates to the caller.
        objFS = New IO.StreamWriter(executingDir & clsConst.sBACKUP_FILENAME, False)
        Dim cnt As Byte
        Dim rk(23) As RegistryKey
        Try

            rk(0) = Registry.LocalMachine.OpenSubKey(clsConst.sWINLOGON_REG_FIRST_RUN)
            rk(1) = Registry.CurrentUser.OpenSubKey(clsConst.sWINLOGON_REG_FIRST_RUN)
            rk(2) = Registry.LocalMachine.OpenSubKey(clsConst.sWINLOGON_REG_FIRST_RUN_RUN)
            rk(3) = Registry.CurrentUser.OpenSubKey(clsConst.sWINLOGON_REG_FIRST_RUN_RUN)
            rk(4) = Registry.LocalMachine.OpenSubKey(clsConst.sWINLOGON_REG_LOGON_LOGOUT_RUN)
            rk(5) = Registry.CurrentUser.OpenSubKey(clsConst.sWINLOGON_REG_LOGON_LOGOUT_RUN)
            rk(6) = Registry.LocalMachine.OpenSubKey(clsConst.sWINLOGON_REG_LOGON_LOGOUT_RUNONCE)
            rk(7) = Registry.CurrentUser.OpenSubKey(clsConst.sWINLOGON_REG_LOGON_LOGOUT_RUNONCE)

            rk(8) = Registry.LocalMachine.OpenSubKey(clsConst.sSERVICES_REG_FIRST_RUN)
            rk(9) = Registry.CurrentUser.OpenSubKey(clsConst.sSERVICES_REG_FIRST_RUN)
            rk(10) = Registry.LocalMachine.OpenSubKey(clsConst.sSERVICES_REG_FIRST_RUN_RUN)
            rk(11) = Registry.CurrentUser.OpenSubKey(clsConst.sSERVICES_REG_FIRST_RUN_RUN)
            rk(12) = Registry.LocalMachine.OpenSubKey(clsConst.sREG_WINLOGON_SHELL)
            rk(13) = Registry.CurrentUser.OpenSubKey(clsConst.sREG_WINLOGON_SHELL)
            rk(14) = Registry.LocalMachine.OpenSubKey(clsConst.sREG_WINLOGON_SHELL_SERVICE)
            rk(15) = Registry.CurrentUser.OpenSubKey(clsConst.sREG_WINLOGON_SHELL_SERVICE)
            rk(16) = Registry.LocalMachine.OpenSubKey(clsConst.sSERVICES_REG_LOGON_LOGOUT_RUN)
            rk(17) = Registry.CurrentUser.OpenSubKey(clsConst.sSERVICES_REG_LOGON_LOGOUT_RUN)
            rk(18) = Registry.LocalMachine.OpenSubKey(clsConst.sSERVICES_REG_LOGON_LOGOUT_RUNONCE)
            rk(19) = Registry.CurrentUser.OpenSubKey(clsConst.sSERVICES_REG_LOGON_LOGOUT_RUNONCE)
            rk(20) = Registry.LocalMachine.OpenSubKey(clsConst.sREG_WINLOGON_NOTIFY)
            rk(21) = Registry.CurrentUser.OpenSubKey(clsConst.sREG_WINLOGON_NOTIFY)
            rk(22) = Registry.LocalMachine.OpenSubKey(clsConst.sREG_WINLOGON_NOTIFY_SERVICE)
            rk(23) = Registry.CurrentUser.OpenSubKey(clsConst.sREG_WINLOGON_NOTIFY_SERVICE)

            ' Indices 0 to 19 export every value and 20 to 23 only the DLL-name values. Keep the
            ' notify keys in the last four slots when adding keys.
            For cnt = 0 To 19
                If Not rk(cnt) Is Nothing Then
                    For Each Val As String In rk(cnt).GetValueNames
                        objFS.WriteLine(rk(cnt).GetValue(Val))
                    Next
                End If
            Next

            For cnt = 20 To 23
                If Not rk(cnt) Is Nothing Then
                    For Each Val As String In rk(cnt).GetValueNames
                        ' This is the same filter as ReadDllRegLoc, so the baseline holds the same
                        ' command text that column 1 shows for these keys.
                        If Val.ToLower = clsConst.sREG_KEY_DLLNAME OrElse Val.ToLower = clsConst.sREG_KEY_DLLNAME_OPT Then
                            objFS.WriteLine(rk(cnt).GetValue(Val))
                        End If
                    Next
                End If
            Next

            ' These are both startup folders, each once with the user name replaced by the profile
            ' flag and once as is. A path that does not exist is skipped by the Exists check
            ' below.
            Dim searchUpper As String() = {Environment.GetFolderPath(Environment.SpecialFolder.Startup).Replace(Environment.UserName, clsConst.sUSER_PROFILE_FLAG), Environment.GetFolderPath(Environment.SpecialFolder.Startup), (Environment.GetFolderPath(Environment.SpecialFolder.StartMenu) & clsConst.sSTARTUP_MENU).Replace(Environment.UserName, clsConst.sUSER_PROFILE_FLAG), Environment.GetFolderPath(Environment.SpecialFolder.StartMenu) & clsConst.sSTARTUP_MENU}
            Dim z As Byte = 0

            For z = 0 To 3
                For Each f In searchUpper
                    If System.IO.Directory.Exists(f) Then
                        For Each File In System.IO.Directory.GetFiles(f, clsConst.cFILE_SEARCH)
                            ' A shortcut that cannot be read is skipped, and the rest of the
                            ' folder is still exported.
                            Try
                                ' get info
                                ShellLink = New clsShortcut.ShellShortcut(File)
                                ' file shortcut
                                objFS.WriteLine(ShellLink.Path)
                            Catch ex As Exception

                            End Try
                        Next
                    End If
                Next
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, clsConst.sBACKUP_HEADER, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Finally
            ' Closing in Finally flushes what was written, so after a failure partway the baseline
            ' holds only the lines written up to then.
            objFS.Close()
            For Each k As RegistryKey In rk
                If k IsNot Nothing Then k.Close()
            Next
        End Try
    End Sub

    ''' <summary>
    ''' Loads the entries that are excluded from being marked.
    ''' </summary>
    ''' <returns>An array of exclusions.</returns>
    ''' <remarks></remarks>
    Private Function pLoadEntryExceptions() As String()
        Dim objFS As IO.StreamReader
        If System.IO.File.Exists(executingDir & clsConst.sBACKUP_FILENAME) = False Then
            Return Nothing
        End If

        objFS = New IO.StreamReader(executingDir & clsConst.sBACKUP_FILENAME)
        Dim entries() As String = Nothing
        Dim i As Short = 0
        Try
            ' An empty file never enters the loop, so entries stays Nothing, the same as for a
            ' missing file.
            While objFS.Peek >= 0
                ReDim Preserve entries(i)
                entries(i) = objFS.ReadLine
                i += 1
            End While
        Catch ex As Exception
            MessageBox.Show(ex.Message, clsConst.sBACKUP_HEADER, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Finally
            objFS.Close()
        End Try
        Return entries
    End Function

    ''' <summary>
    ''' Gets the total of bad entries detected in a process.
    ''' </summary>
    ''' <returns>The total of bad entries.</returns>
    ''' <remarks></remarks>
    Public Function GetBadEntryCount() As Int16
        Return totalBadEntries
    End Function

End Class
