' Turns command or path text into a file path. ResolveExecutablePath expands variables, adjusts
' StringTable markers and lowercases the text through FixSystemPath, returning it when it exists
' on disk. Otherwise ExtractCommandPath, a pathPattern match or FindInPath over an environment
' variable's folders supply the result. Failures give String.Empty.
Imports System.IO
Imports System.Text.RegularExpressions

Friend Module PathResolver
    Private currentPath As String
    Private matchedPath As String
    Private pathPattern As String = StringTable.GetString(2057780787)

    ''' <summary>
    ''' Lowercases the command and keeps the text after a leading StringTable marker, chosen by
    ''' which of seven prefixes it starts with. A command that equals its prefix, or matches none,
    ''' gives String.Empty.
    ''' </summary>
    Private Function ExtractCommandPath(ByVal command As String) As String
        Dim result As String
        Try
            If command <> String.Empty Then
                command = command.ToLower()
                ' Branch one needs marker 2057781020 to be absent. Each Regex.Split treats its
                ' marker as a pattern, and index 1 is the text between the first and second match,
                ' so a marker that is not found throws and the Catch returns String.Empty.
                If InStr(command, StringTable.GetString(2057781020)) = 0 AndAlso command.StartsWith(StringTable.GetString(2057780971)) AndAlso command <> StringTable.GetString(2057780971) Then
                    command = Trim(Regex.Split(command, StringTable.GetString(2057780971))(1))
                ElseIf command.StartsWith(StringTable.GetString(2057781020)) AndAlso command <> StringTable.GetString(2057781020) Then
                    command = Trim(Regex.Split(command, StringTable.GetString(2057781020))(1))
                ElseIf command.StartsWith(StringTable.GetString(2057780986)) AndAlso command <> StringTable.GetString(2057780986) Then
                    command = command.Replace(StringTable.GetString(2057780951), String.Empty)
                    command = Trim(Regex.Split(command, StringTable.GetString(2057781020))(1))
                ElseIf command.StartsWith(Environment.SystemDirectory.ToLower() & StringTable.GetString(2057780959)) AndAlso command <> Environment.SystemDirectory.ToLower() & StringTable.GetString(2057780959) Then
                    command = Trim(Regex.Split(command, StringTable.GetString(2057781020))(1))
                ElseIf command.StartsWith(Environment.SystemDirectory.Remove(0, 1).ToLower() & StringTable.GetString(2057780959)) AndAlso command <> Environment.SystemDirectory.Remove(0, 1).ToLower() & StringTable.GetString(2057780959) Then
                    command = Trim(Regex.Split(command, StringTable.GetString(2057781020))(1))
                ElseIf command.StartsWith(StringTable.GetString(2057780951) & Environment.SystemDirectory.ToLower() & StringTable.GetString(2057780907)) AndAlso command <> StringTable.GetString(2057780951) & Environment.SystemDirectory.ToLower() & StringTable.GetString(2057780907) Then
                    command = command.Replace(StringTable.GetString(2057780951), String.Empty)
                    command = Trim(Regex.Split(command, StringTable.GetString(2057781020))(1))
                ElseIf command.StartsWith(StringTable.GetString(2057780951) & Environment.SystemDirectory.Remove(0, 1).ToLower() & StringTable.GetString(2057780907)) AndAlso command <> StringTable.GetString(2057780951) & Environment.SystemDirectory.Remove(0, 1).ToLower() & StringTable.GetString(2057780907) Then
                    command = command.Replace(StringTable.GetString(2057780951), String.Empty)
                    command = Trim(Regex.Split(command, StringTable.GetString(2057781020))(1))
                Else
                    Return String.Empty
                End If
                ' Only the text before the first comma is kept, so "x, y" keeps "x".
                result = Trim(command.Split(","c)(0))
                ' When marker 2057780951 wraps both ends, the text after the first double quote is
                ' taken; with no double quote this throws into the Catch.
                If result.StartsWith(StringTable.GetString(2057780951)) AndAlso result.EndsWith(StringTable.GetString(2057780951)) Then
                    result = result.Split(""""c)(1)
                End If
                ' The first character of GetRootDirectory is prefixed; for a system folder of
                ' C:\Windows\System32 that is "C".
                If result.StartsWith(StringTable.GetString(2057780868)) Then
                    result = GetRootDirectory()(0) & result
                End If
                ' A default StringTable suffix is appended when marker 2057778533 is missing.
                If InStr(result, StringTable.GetString(2057778533)) = 0 Then
                    result &= StringTable.GetString(2057780877)
                End If
                Return result
            End If
        Catch ex As Exception
        End Try
        Return String.Empty
    End Function

    Public Function PathExists(ByVal filePath As String) As Boolean
        Dim result As Boolean
        Try
            If File.Exists(filePath) OrElse Directory.Exists(filePath) Then
                Return True
            End If
            result = False
        Catch ex As Exception
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Searches the folders of the environment variable whose lowercase name equals a StringTable
    ''' name and returns the first candidate that exists.
    ''' </summary>
    Public Function FindInPath(ByVal fileName As String) As String
        Dim pathValue As String = String.Empty
        ' Every variable is compared and the last match wins. With none, pathValue stays empty and
        ' the only candidate tried is the joiner plus fileName.
        Dim variables As IDictionaryEnumerator = Environment.GetEnvironmentVariables().GetEnumerator()
        While variables.MoveNext()
            Dim entry As DictionaryEntry = DirectCast(variables.Current, DictionaryEntry)
            If entry.Key.ToString().ToLower() = StringTable.GetString(2057780880) Then
                pathValue = CStr(entry.Value)
            End If
        End While
        Dim folder As String
        Dim candidate As String
        For Each folder In pathValue.Split(";"c)
            ' Joiner 2057780839 is added only when the folder lacks it, so both folder forms give
            ' the same candidate.
            If folder.EndsWith(StringTable.GetString(2057780839)) Then
                candidate = folder & fileName
            Else
                candidate = folder & StringTable.GetString(2057780839) & fileName
            End If
            If PathExists(candidate) Then
                Return candidate
            End If
        Next
        Return String.Empty
    End Function

    ''' <summary>
    ''' Two parents above the system folder: for C:\Windows\System32 the result is C:\.
    ''' </summary>
    Private Function GetRootDirectory() As String
        Return Directory.GetParent(Directory.GetParent(Environment.SystemDirectory).ToString()).ToString()
    End Function

    ''' <summary>
    ''' Returns a path or String.Empty. From FixSystemPath on the text is lowercase, apart from
    ''' folders that FindInPath takes from the environment.
    ''' </summary>
    Public Function ResolveExecutablePath(ByVal filePath As String) As String
        If filePath <> String.Empty Then
            If InStr(filePath, StringTable.GetString(2057780847)) > 0 Then
                filePath = Environment.ExpandEnvironmentVariables(filePath)
            End If
            If InStr(filePath, StringTable.GetString(2057780855)) > 0 Then
                filePath = filePath.Replace(StringTable.GetString(2057780855), StringTable.GetString(2057780839))
            End If
            If filePath.EndsWith(StringTable.GetString(2057780839)) Then
                filePath = filePath.Remove(filePath.Length - 1, 1)
            End If
            filePath = FixSystemPath(filePath)
            If PathExists(filePath) Then
                Return filePath
            End If
            Try
                ' Errors in this block are swallowed, and the length checks below run on whatever
                ' filePath then holds.
                If InStr(filePath.ToLower(), StringTable.GetString(2057780971)) > 0 Then
                    filePath = ExtractCommandPath(filePath)
                    If filePath = String.Empty Then
                        Return filePath
                    End If
                    ' A nonblank pathPattern match returns the extracted text unchanged; otherwise
                    ' FindInPath looks it up.
                    If Trim(Regex.Match(filePath, pathPattern).ToString()) <> String.Empty Then
                        Return filePath
                    End If
                    Return FindInPath(filePath)
                End If
            Catch ex As Exception
            End Try
            If filePath.Length > 3 Then
                If Not filePath.EndsWith(StringTable.GetString(2057780839)) Then
                    ' Reached for text not ending in the joiner: a pattern match longer than three
                    ' characters wins, else FindInPath is tried.
                    matchedPath = Trim(Regex.Match(filePath, pathPattern).ToString())
                    If matchedPath <> String.Empty AndAlso matchedPath.Length > 3 Then
                        Return matchedPath
                    End If
                    Return FindInPath(filePath)
                End If
                ' Only text ending in the joiner gets here, so the extension test always passes.
                ' When the 2057780860 pattern matches, the text before the first semicolon is
                ' returned.
                If Regex.IsMatch(filePath, StringTable.GetString(2057780860)) AndAlso (filePath.EndsWith(StringTable.GetString(2057780839)) OrElse Not Path.HasExtension(filePath)) Then
                    filePath = filePath.Split(";"c)(0)
                    Return filePath
                End If
            End If
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' True when the file lies in the system folder; False when that folder is unknown.
    ''' </summary>
    Public Function IsSystemFile(ByVal filePath As String) As Boolean
        ' The trimmed system folder plus exactly one separator must prefix the path, ignoring
        ' case, so C:\Windows\System32\a.dll matches and C:\Windows\System32x\a.dll does not.
        Return Environment.SystemDirectory <> String.Empty AndAlso filePath.StartsWith(Environment.SystemDirectory.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Lowercases any nonempty path and replaces system folder plus marker 2057780821 with system
    ''' folder plus 2057780772, only when the second form appears nowhere in the path.
    ''' </summary>
    Private Function FixSystemPath(ByVal filePath As String) As String
        If filePath = String.Empty Then
            Return String.Empty
        Else
            filePath = filePath.ToLower()
            If InStr(filePath, Environment.SystemDirectory.ToLower() & StringTable.GetString(2057780821)) > 0 AndAlso InStr(filePath, Environment.SystemDirectory.ToLower() & StringTable.GetString(2057780772)) = 0 Then
                filePath = filePath.ToLower().Replace(Environment.SystemDirectory.ToLower() & StringTable.GetString(2057780821), Environment.SystemDirectory.ToLower() & StringTable.GetString(2057780772))
            End If
            Return filePath
        End If
    End Function
End Module
