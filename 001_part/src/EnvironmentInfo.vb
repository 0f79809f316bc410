''' <summary>
''' The program's own version numbers.
''' </summary>
Friend NotInheritable Class EnvironmentInfo
    Public Shared Function MajorVersion() As Integer
        Return GetType(EnvironmentInfo).Assembly.GetName().Version.Major
    End Function

    Public Shared Function MinorVersion() As Integer
        ' Minor part of that same assembly version, e.g. 5 for 2.5.0.0.
        Return GetType(EnvironmentInfo).Assembly.GetName().Version.Minor
    End Function
End Class
