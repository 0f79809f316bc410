Option Explicit On
Imports System.Management
Public NotInheritable Class ProgressForm
    ''' <summary>
    ''' Shared, so every ProgressForm instance sees the same MainForm reference.
    ''' </summary>
    Public Shared MainFormInstance As MainForm
    Private shell As ShellHelper

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        SetupForm()

    End Sub

    Private Sub SetupForm()
        Me.Icon = Resources.icon
        Me.Text = AppInfo.AppName
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' Fills MainFormInstance.MainList with one row a WMI service or driver, then closes.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs)
        Timer1.Stop()
        Try
            For Each wmiClass As String In New String() {"Win32_Service", "Win32_SystemDriver"}
                For Each service As ManagementObject In New ManagementObjectSearcher("SELECT * FROM " & wmiClass).Get()
                    Dim row As New ListViewItem(New String() {service("DisplayName"), service("State"), service("Name"), service("StartMode"), service("Description"), service("LoadOrderGroup"), service("Dependencies"), service("StartName"), PathResolver.ResolveExecutablePath(service("PathName")), wmiClass, service("ServiceType"), service("ErrorControl")})
                    row.Checked = ServiceHelper.ParseStartupMode(service("StartMode")) <> ServiceHelper.StartupMode.Disabled
                    ' the state as read, so that Apply finds the rows whose check changed
                    row.Tag = row.Checked
                    MainFormInstance.MainList.Items.Add(row)
                    Application.DoEvents()
                Next
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppInfo.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Close()
    End Sub
End Class
