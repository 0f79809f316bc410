Imports System.IO

' Stand-in for Windows' Task Scheduler: the tasks are files in the folder Tasks beside the
' executable, one file a task (its file name is the task name), holding Key=Value lines.
Namespace TaskScheduler
    Public Class ScheduledTasks
        Private ReadOnly folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Tasks")

        Public Function GetTaskNames() As String()
            If Not Directory.Exists(folder) Then Return New String() {}
            Return Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(n) n).ToArray()
        End Function

        Public Function OpenTask(ByVal name As String) As Task
            Dim file As String = Path.Combine(folder, name)
            If Not IO.File.Exists(file) Then Throw New FileNotFoundException("The task " & name & " does not exist.", file)
            Return New Task(file)
        End Function

        Public Sub DeleteTask(ByVal name As String)
            File.Delete(OpenTask(name).FileName)
        End Sub
    End Class

    Public Class Task
        Friend ReadOnly FileName As String
        Private ReadOnly values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(ByVal file As String)
            FileName = file
            For Each line As String In IO.File.ReadAllLines(file)
                Dim at As Integer = line.IndexOf("="c)
                If at > 0 Then values(line.Substring(0, at).Trim()) = line.Substring(at + 1).Trim()
            Next
        End Sub

        Private Function Value(ByVal key As String) As String
            Dim result As String = String.Empty
            values.TryGetValue(key, result)
            Return result
        End Function

        Public ReadOnly Property ApplicationName As String
            Get
                Return Value("ApplicationName")
            End Get
        End Property

        Public ReadOnly Property Parameters As String
            Get
                Return Value("Parameters")
            End Get
        End Property

        Public ReadOnly Property WorkingDirectory As String
            Get
                Return Value("WorkingDirectory")
            End Get
        End Property

        ''' <summary>The NextRunTime line; DateTime.MinValue when it is missing or unreadable.</summary>
        Public ReadOnly Property NextRunTime As DateTime
            Get
                Dim result As DateTime
                DateTime.TryParse(Value("NextRunTime"), Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, result)
                Return result
            End Get
        End Property

        ''' <summary>Starts the application with its parameters in its working folder.</summary>
        Public Sub Run()
            Dim info As New ProcessStartInfo(ApplicationName, Parameters) With {.UseShellExecute = False, .WorkingDirectory = WorkingDirectory}
            ' Starts the process directly from this program, while the real library's Task.Run
            ' asks the Task Scheduler service to run the task.
            Process.Start(info)
        End Sub
    End Class
End Namespace
