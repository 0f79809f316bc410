Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Reaches the forms' designer fields and handles dialogs that a click opens.
''' </summary>
Friend Module FormHelper
    Public Function Field(Of T)(ByVal owner As Object, ByVal name As String) As T
        Return CType(owner.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(owner), T)
    End Function

    Public Sub Click(ByVal owner As Object, ByVal name As String)
        Dim target As Object = Field(Of Object)(owner, name)
        If TypeOf target Is ToolStripItem Then CType(target, ToolStripItem).PerformClick() Else CType(target, Button).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs action, which opens a modal dialog; when a form whose type name is dialogType shows,
    ''' inspect sees it and it is closed. Returns whether one was seen.
    ''' </summary>
    Public Function WithDialog(ByVal dialogType As String, ByVal action As Action, ByVal inspect As Action(Of Form)) As Boolean
        Dim seen As Boolean = False
        Dim timer As New Timer() With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each open As Form In Application.OpenForms
                                       If open.GetType().Name = dialogType AndAlso open.Visible Then
                                           timer.Stop()
                                           seen = True
                                           inspect(open)
                                           open.Close()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        action()
        timer.Stop()
        Return seen
    End Function
End Module
