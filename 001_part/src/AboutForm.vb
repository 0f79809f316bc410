Public NotInheritable Class AboutForm
#Region "Constructor"
    ''' <summary>
    ''' SetupForm comes second so that the designer controls exist when it runs.
    ''' </summary>
    Public Sub New()
        'Initializes form components
        InitializeComponent()
        'Prepares the form
        SetupForm()
    End Sub
#End Region

    ''' <summary>
    ''' Shows the application name, the title with its version and the program's icon.
    ''' </summary>
    Private Sub SetupForm()
        Me.Text = AppInfo.AppName
        Me.Icon = Resources.icon
        Me.Label1.Text = AppInfo.AppName
        Me.Label2.Text = AppInfo.Title
        Me.PictureBox1.Image = Resources.icon.ToBitmap()
    End Sub
End Class
