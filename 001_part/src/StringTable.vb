''' <summary>
''' Stand-in for the program's hidden string table: GetString returns the id's digits as text and
''' decodes nothing.
''' </summary>
Friend NotInheritable Class StringTable
    Public Shared Function GetString(ByVal id As Integer) As String
        Return id.ToString()
    End Function
End Class
