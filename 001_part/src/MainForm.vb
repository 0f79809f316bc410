Option Explicit On
Public NotInheritable Class MainForm
    Private progressWindow As ProgressForm
    Private selectedItem As System.Windows.Forms.ListViewItem
    Private shell As ShellHelper

    ''' <summary>
    ''' Initializes a new instance of the <see cref="MainForm" /> class.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent, so designer-created controls already exist here.
        SetupForm()
    End Sub
End Class
