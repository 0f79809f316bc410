Option Explicit On
Public NotInheritable Class ManagerForm
    Private shell As ShellHelper

    Public Sub New()
        InitializeComponent()
        ' Must follow InitializeComponent; controls are created only by that call.
        SetupForm()
    End Sub 'New
End Class
