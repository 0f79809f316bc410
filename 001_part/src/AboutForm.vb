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
End Class
