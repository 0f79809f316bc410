''' <summary>
''' Icons of files for the list views.
''' </summary>
Public NotInheritable Class IconHelper
    Public Enum IconSize As Integer
        Small = 16
    End Enum

    ''' <summary>
    ''' The icon associated with filePath, or with iconFile when that is given, at the size asked
    ''' for; Nothing when the file has none or does not exist.
    ''' </summary>
    Public Shared Function GetIcon(ByVal filePath As String, ByVal size As IconSize, ByVal iconFile As String) As Icon
        Try
            Dim associated As Icon = Icon.ExtractAssociatedIcon(If(iconFile = String.Empty, filePath, iconFile))
            If associated Is Nothing Then Return Nothing
            Return New Icon(associated, size, size)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
End Class
