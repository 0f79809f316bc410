Option Explicit On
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
End Class
