' Holds shared text built from StringTable: Title joins its pieces with the major and minor
' version numbers from EnvironmentInfo.
Option Explicit On
Public NotInheritable Class AppInfo
    Friend Shared Title As String = StringTable.GetString(2057778623) & EnvironmentInfo.MajorVersion() & StringTable.GetString(2057778533) & EnvironmentInfo.MinorVersion()
    Friend Shared AppName As String = StringTable.GetString(2057778541)
    Private Shared UpdateCode As Integer = 12
End Class
