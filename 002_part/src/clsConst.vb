''' <summary>
''' Registry paths, folder names, entry types, row markers and search patterns of the startup
''' entries. Each registry type tX is cCOMMAND_VALUE &amp; tX_ACT, the text that column 3 shows.
''' </summary>
Public NotInheritable Class clsConst
    ' active registry locations and the disabled location beside each
    Public Const sWINLOGON_REG_FIRST_RUN As String = "Software\Microsoft\Windows\CurrentVersion\Run"
    Public Const sWINLOGON_REG_FIRST_RUN_RUN As String = "Software\Microsoft\Windows\CurrentVersion\Run-disabled"
    Public Const sWINLOGON_REG_LOGON_LOGOUT_RUN As String = "Software\Microsoft\Windows\CurrentVersion\RunOnce"
    Public Const sWINLOGON_REG_LOGON_LOGOUT_RUNONCE As String = "Software\Microsoft\Windows\CurrentVersion\RunOnce-disabled"
    Public Const sSERVICES_REG_FIRST_RUN As String = "Software\Microsoft\Windows\CurrentVersion\RunServices"
    Public Const sSERVICES_REG_FIRST_RUN_RUN As String = "Software\Microsoft\Windows\CurrentVersion\RunServices-disabled"
    Public Const sSERVICES_REG_LOGON_LOGOUT_RUN As String = "Software\Microsoft\Windows\CurrentVersion\RunServicesOnce"
    Public Const sSERVICES_REG_LOGON_LOGOUT_RUNONCE As String = "Software\Microsoft\Windows\CurrentVersion\RunServicesOnce-disabled"
    Public Const sREG_WINLOGON_SHELL As String = "Software\Microsoft\Windows NT\CurrentVersion\Winlogon\Shell"
    Public Const sREG_WINLOGON_SHELL_SERVICE As String = "Software\Microsoft\Windows NT\CurrentVersion\Winlogon\Shell-disabled"
    Public Const sREG_WINLOGON_NOTIFY As String = "Software\Microsoft\Windows NT\CurrentVersion\Winlogon\Notify"
    Public Const sREG_WINLOGON_NOTIFY_SERVICE As String = "Software\Microsoft\Windows NT\CurrentVersion\Winlogon\Notify-disabled"

    ' the value names of the notify keys that are listed (lower case)
    Public Const sREG_KEY_DLLNAME As String = "dllname"
    Public Const sREG_KEY_DLLNAME_OPT As String = "dll"

    ' entry types: the part after cCOMMAND_VALUE, and the whole type
    Public Const cCOMMAND_VALUE As String = "Registry"
    Public Const tWINLOGON_REG_FIRST_RUN_ACT As String = " HKLM Run"
    Public Const tWINLOGON_REG_FIRST_RUN_CU_ACT As String = " HKCU Run"
    Public Const tWINLOGON_REG_LOGON_LOGOUT_RUN_ACT As String = " HKLM RunOnce"
    Public Const tWINLOGON_REG_LOGON_LOGOUT_RUN_CU_ACT As String = " HKCU RunOnce"
    Public Const tSERVICES_REG_FIRST_RUN_ACT As String = " HKLM RunServices"
    Public Const tSERVICES_REG_FIRST_RUN_CU_ACT As String = " HKCU RunServices"
    Public Const tSERVICES_REG_LOGON_LOGOUT_RUN_ACT As String = " HKLM RunServicesOnce"
    Public Const tSERVICES_REG_LOGON_LOGOUT_RUN_CU_ACT As String = " HKCU RunServicesOnce"
    Public Const tREG_WINLOGON_SHELL_ACT As String = " HKLM Shell"
    Public Const tREG_WINLOGON_SHELL_CU_ACT As String = " HKCU Shell"
    Public Const tWINLOGON_REG_LOGON_LOGOUT_NOTIFY_ACT As String = " HKLM Notify"
    Public Const tWINLOGON_REG_LOGON_LOGOUT_NOTIFY_CU_ACT As String = " HKCU Notify"
    Public Const tWINLOGON_REG_FIRST_RUN As String = cCOMMAND_VALUE & tWINLOGON_REG_FIRST_RUN_ACT
    Public Const tWINLOGON_REG_FIRST_RUN_CU As String = cCOMMAND_VALUE & tWINLOGON_REG_FIRST_RUN_CU_ACT
    Public Const tWINLOGON_REG_LOGON_LOGOUT_RUN As String = cCOMMAND_VALUE & tWINLOGON_REG_LOGON_LOGOUT_RUN_ACT
    Public Const tWINLOGON_REG_LOGON_LOGOUT_RUN_CU As String = cCOMMAND_VALUE & tWINLOGON_REG_LOGON_LOGOUT_RUN_CU_ACT
    Public Const tSERVICES_REG_FIRST_RUN As String = cCOMMAND_VALUE & tSERVICES_REG_FIRST_RUN_ACT
    Public Const tSERVICES_REG_FIRST_RUN_CU As String = cCOMMAND_VALUE & tSERVICES_REG_FIRST_RUN_CU_ACT
    Public Const tSERVICES_REG_LOGON_LOGOUT_RUN As String = cCOMMAND_VALUE & tSERVICES_REG_LOGON_LOGOUT_RUN_ACT
    Public Const tSERVICES_REG_LOGON_LOGOUT_RUN_CU As String = cCOMMAND_VALUE & tSERVICES_REG_LOGON_LOGOUT_RUN_CU_ACT
    Public Const tREG_WINLOGON_SHELL As String = cCOMMAND_VALUE & tREG_WINLOGON_SHELL_ACT
    Public Const tREG_WINLOGON_SHELL_CU As String = cCOMMAND_VALUE & tREG_WINLOGON_SHELL_CU_ACT
    Public Const tWINLOGON_REG_LOGON_LOGOUT_NOTIFY As String = cCOMMAND_VALUE & tWINLOGON_REG_LOGON_LOGOUT_NOTIFY_ACT
    Public Const tWINLOGON_REG_LOGON_LOGOUT_NOTIFY_CU As String = cCOMMAND_VALUE & tWINLOGON_REG_LOGON_LOGOUT_NOTIFY_CU_ACT

    ' startup folders: the profile flag stands for the user name in the common folder, and each
    ' folder's type is the text its scan passes on
    Public Const sUSER_PROFILE_FLAG As String = "All Users"
    Public Const tSTARTUP_MENU As String = "Startup folder"
    Public Const tSTARTUP_FOLDER_LEGACY As String = sUSER_PROFILE_FLAG
    Public Const tSTARTUP_FOLDER As String = tSTARTUP_MENU
    Public Shared ReadOnly sSTARTUP_MENU As String = IO.Path.DirectorySeparatorChar & "Startup-disabled"

    ' row markers: location and running state
    Public Const cSYSTEM_LOCATION As String = "System"
    Public Const cPROGRAM_LOCATION As String = "Program"

    ' files: name and extension are joined by sSHORTCUT_EXT
    Public Const sSHORTCUT_EXT As String = "."
    Public Const cSHORTCUT_SEARCH As String = "*"
    Public Const cFILE_SEARCH As String = "*.lnk"

    ' the baseline file beside the executable
    Public Shared ReadOnly sBACKUP_FILENAME As String = IO.Path.DirectorySeparatorChar & "baseline.txt"
    Public Const sBACKUP_HEADER As String = "Baseline"
End Class
