' Runs a fixed program hidden, with its output redirected, and returns the text after the first
' colon of the third output line whose lowercase form contains a StringTable marker. Fewer
' matching lines or any exception give String.Empty.
Imports System.IO

Public NotInheritable Class CommandRunner
    Public Shared Function RunCommandAndParse(ByVal argument As String) As String
        Dim proc As Process = Nothing
        Dim reader As StreamReader = Nothing
        Dim matchCount As Byte
        Dim line As String
        Try
            proc = New Process()
            proc.StartInfo.UseShellExecute = False
            proc.StartInfo.RedirectStandardOutput = True
            proc.StartInfo.CreateNoWindow = True
            proc.StartInfo.FileName = StringTable.GetString(2057779616)
            ' Double quotes are removed from the argument before it is wrapped between two
            ' StringTable pieces.
            proc.StartInfo.Arguments = StringTable.GetString(2057779647) & Replace(argument, """", String.Empty) & StringTable.GetString(2057780951)
            proc.Start()
            reader = proc.StandardOutput
            matchCount = 0
            While Not reader.EndOfStream
                line = reader.ReadLine()
                If line.ToLower().Contains(StringTable.GetString(2057779592)) Then
                    matchCount += 1
                    If matchCount = 3 Then
                        ' A matching line without a colon throws here, and the empty Catch then
                        ' yields String.Empty.
                        Return line.Split(":"c)(1)
                    End If
                End If
            End While
        Catch ex As Exception
        Finally
            If reader IsNot Nothing Then reader.Close()
            If proc IsNot Nothing Then proc.Close()
        End Try
        Return String.Empty
    End Function
End Class
