''' <summary>
''' Each new instance binds serviceObject through GetObject on a StringTable string.
''' </summary>
Public NotInheritable Class ShellHelper
    Private shellObject As Object
    Private resultObject As Object
    Private serviceObject As Object = GetObject(StringTable.GetString(2057781049))
End Class
