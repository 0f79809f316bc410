Imports System.IO
Imports System.Text.RegularExpressions

' Stand-in for WMI's service classes (System.Management throws NotImplementedException under
' Mono). Its machine is wmi-machine.txt beside the executable: a header line of property names,
' then one tab-separated line a service or driver. Changes made by the methods live in memory.
Namespace System.Management
    Public Class ManagementObjectSearcher
        Private Shared machine As List(Of ManagementObject)
        Private ReadOnly query As String

        Public Sub New(ByVal queryText As String)
            query = queryText
        End Sub

        ''' <summary>Answers SELECT * FROM class [WHERE Name = 'name'], the name with backslash escapes.</summary>
        Public Function [Get]() As ManagementObjectCollection
            ' Only this query shape is understood, while real WMI takes any WQL; a bad query or
            ' class throws ArgumentException here, not ManagementException, and a class with no
            ' rows in the file counts as invalid.
            Dim parsed As Match = Regex.Match(query, "^\s*SELECT\s+\*\s+FROM\s+(\w+)(?:\s+WHERE\s+Name\s*=\s*'((?:[^'\\]|\\.)*)')?\s*$", RegexOptions.IgnoreCase)
            If Not parsed.Success Then Throw New ArgumentException("Invalid query: " & query)
            Dim className As String = parsed.Groups(1).Value
            Dim objects As List(Of ManagementObject) = LoadMachine().FindAll(Function(o) String.Equals(o("Class"), className, StringComparison.OrdinalIgnoreCase))
            If objects.Count = 0 Then Throw New ArgumentException("Invalid class: " & className)
            If parsed.Groups(2).Success Then
                Dim name As String = Regex.Replace(parsed.Groups(2).Value, "\\(.)", "$1")
                objects = objects.FindAll(Function(o) String.Equals(o("Name"), name, StringComparison.OrdinalIgnoreCase))
            End If
            Return New ManagementObjectCollection(objects)
        End Function

        Private Shared Function LoadMachine() As List(Of ManagementObject)
            If machine Is Nothing Then
                ' Read once per process and shared by every searcher, so later edits to the file
                ' go unseen, unlike WMI, which queries the live machine.
                Dim lines As String() = File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "wmi-machine.txt"))
                Dim names As String() = lines(0).Split(ControlChars.Tab)
                machine = New List(Of ManagementObject)
                For Each line As String In lines.Skip(1).Where(Function(l) l.Trim() <> String.Empty)
                    Dim cells As String() = line.Split(ControlChars.Tab)
                    Dim properties As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    For i As Integer = 0 To names.Length - 1
                        properties(names(i)) = If(i < cells.Length, cells(i), String.Empty)
                    Next
                    machine.Add(New ManagementObject(properties))
                Next
            End If
            Return machine
        End Function
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable(Of ManagementObject)
        Private ReadOnly items As List(Of ManagementObject)

        Friend Sub New(ByVal found As List(Of ManagementObject))
            items = found
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of ManagementObject) Implements IEnumerable(Of ManagementObject).GetEnumerator
            Return items.GetEnumerator()
        End Function

        Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class ManagementObject
        Private ReadOnly properties As Dictionary(Of String, String)

        Friend Sub New(ByVal values As Dictionary(Of String, String))
            properties = values
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                If Not properties.ContainsKey(propertyName) Then Throw New ArgumentException("Not found: " & propertyName)
                ' Values here are always strings; real WMI returns typed values such as Boolean or
                ' UInt32 and throws ManagementException for an unknown property.
                Return properties(propertyName)
            End Get
        End Property

        ''' <summary>Carries out a service method and returns WMI's return code for it.</summary>
        Public Function InvokeMethod(ByVal methodName As String, ByVal args As Object()) As Object
            Dim state As String = properties("State")
            Select Case methodName
                Case "StartService"
                    If properties("StartMode") = "Disabled" Then Return 14
                    If state = "Running" Then Return 10
                    properties("State") = "Running"
                Case "StopService"
                    If state = "Stopped" Then Return 5
                    properties("State") = "Stopped"
                Case "PauseService"
                    If state = "Paused" Then Return 24
                    If state <> "Running" Then Return 6
                    properties("State") = "Paused"
                Case "ChangeStartMode"
                    Dim mode As String = If(args Is Nothing OrElse args.Length = 0, String.Empty, CStr(args(0)))
                    Select Case mode
                        Case "Automatic"
                            properties("StartMode") = "Auto"
                        Case "Manual", "Disabled", "Boot", "System"
                            properties("StartMode") = mode
                        Case Else
                            Return 21
                    End Select
                Case Else
                    Throw New ArgumentException("Method not found: " & methodName)
            End Select
            Return 0
        End Function
    End Class
End Namespace
