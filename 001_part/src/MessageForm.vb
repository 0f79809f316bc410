' Sets the application icon on the form when it is constructed.
Option Explicit On
Public NotInheritable Class MessageForm
    Public Sub New()
        InitializeComponent()
        SetIcon()
    End Sub
    Private Sub SetIcon()
        Icon = Resources.icon
    End Sub
End Class
