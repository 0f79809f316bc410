Imports System.Management

Partial Friend Module ServiceHelper
    ''' <summary>
    ''' Read from StringTable once, when the module's shared fields are initialized. Because it is
    ''' Public, other code reads it directly.
    ''' </summary>
    Public DefaultText As String = StringTable.GetString(2057775533)

    ''' <summary>
    ''' Maps a method return code 0–24 to its message. Any other code, including the -1 left when no
    ''' object matched, gets the same text as code 8.
    ''' </summary>
    Private Function GetResultText(ByVal code As Integer) As String
        ' Each return code selects exactly one string-table entry. Code 8 and Case Else share an
        ' id, so the text alone cannot tell a code-8 result from an unmatched or out-of-range one.
        Select Case code
            Case 0
                Return StringTable.GetString(2057775409)
            Case 1
                Return StringTable.GetString(2057779608)
            Case 2
                Return StringTable.GetString(2057779572)
            Case 3
                Return StringTable.GetString(2057779520)
            Case 4
                Return StringTable.GetString(2057779489)
            Case 5
                Return StringTable.GetString(2057779459)
            Case 6
                Return StringTable.GetString(2057779439)
            Case 7
                Return StringTable.GetString(2057779396)
            Case 8
                ' InvokeServiceMethod's catch also uses this id, so changing it changes the text
                ' for code 8, for unknown codes and for every failure.
                Return StringTable.GetString(2057779366)
            Case 9
                Return StringTable.GetString(2057779376)
            Case 10
                Return StringTable.GetString(2057779341)
            Case 11
                Return StringTable.GetString(2057779311)
            Case 12
                Return StringTable.GetString(2057779265)
            Case 13
                Return StringTable.GetString(2057779246)
            Case 14
                Return StringTable.GetString(2057779215)
            Case 15
                Return StringTable.GetString(2057780198)
            Case 16
                Return StringTable.GetString(2057780218)
            Case 17
                Return StringTable.GetString(2057780184)
            Case 18
                Return StringTable.GetString(2057780144)
            Case 19
                Return StringTable.GetString(2057780113)
            Case 20
                Return StringTable.GetString(2057780085)
            Case 21
                Return StringTable.GetString(2057780043)
            Case 22
                Return StringTable.GetString(2057780010)
            Case 23
                Return StringTable.GetString(2057779991)
            Case 24
                Return StringTable.GetString(2057779947)
            Case Else
                Return StringTable.GetString(2057779366)
        End Select
    End Function

    ''' <summary>
    ''' Matches several spellings per mode after lowercasing; Nothing throws. No text yields System,
    ''' and anything unlisted, including an empty string, yields Boot.
    ''' </summary>
    Public Function ParseStartupMode(ByVal modeText As String) As StartupMode
        ' The table entries are compared against the lowered text. An entry containing uppercase
        ' letters would therefore never match. ToLower follows the current culture.
        Dim lowered As String = modeText.ToLower()
        ' Cases are tried top to bottom: Disabled, then Manual, then Automatic. A spelling listed
        ' under more than one mode returns the first mode that lists it.
        Select Case lowered
            ' The case expressions are evaluated on every call, in order, until one matches. An
            ' unmatched text that falls through to Boot fetches every entry in all three lists.
            Case StringTable.GetString(2057779916), StringTable.GetString(2057779934),
                 StringTable.GetString(2057779872), StringTable.GetString(2057779890),
                 StringTable.GetString(2057779842), StringTable.GetString(2057779863),
                 StringTable.GetString(2057779812), StringTable.GetString(2057779827)
                Return StartupMode.Disabled
            Case StringTable.GetString(2057779781), StringTable.GetString(2057779787),
                 StringTable.GetString(2057779805), StringTable.GetString(2057779755),
                 StringTable.GetString(2057779771), StringTable.GetString(2057779727),
                 StringTable.GetString(2057766376), StringTable.GetString(2057766393),
                 StringTable.GetString(2057766356), StringTable.GetString(2057766360),
                 StringTable.GetString(2057766314), StringTable.GetString(2057766332),
                 StringTable.GetString(2057766272), StringTable.GetString(2057766291),
                 StringTable.GetString(2057766245), StringTable.GetString(2057766262),
                 StringTable.GetString(2057766268), StringTable.GetString(2057766222),
                 StringTable.GetString(2057766224), StringTable.GetString(2057766182),
                 StringTable.GetString(2057766198), StringTable.GetString(2057766201),
                 StringTable.GetString(2057766156), StringTable.GetString(2057766174),
                 StringTable.GetString(2057766115), StringTable.GetString(2057766131),
                 StringTable.GetString(2057766080), StringTable.GetString(2057766098),
                 StringTable.GetString(2057777595), StringTable.GetString(2057766053),
                 StringTable.GetString(2057766071), StringTable.GetString(2057766021),
                 StringTable.GetString(2057766027), StringTable.GetString(2057766042),
                 StringTable.GetString(2057777520), StringTable.GetString(2057765984),
                 StringTable.GetString(2057766000), StringTable.GetString(2057765958)
                Return StartupMode.Manual
            Case StringTable.GetString(2057777336), StringTable.GetString(2057765961),
                 StringTable.GetString(2057777258), StringTable.GetString(2057765980),
                 StringTable.GetString(2057765935), StringTable.GetString(2057765948),
                 StringTable.GetString(2057765891), StringTable.GetString(2057765908),
                 StringTable.GetString(2057766887), StringTable.GetString(2057766891),
                 StringTable.GetString(2057766906), StringTable.GetString(2057777395),
                 StringTable.GetString(2057766860), StringTable.GetString(2057766879),
                 StringTable.GetString(2057777518), StringTable.GetString(2057766830),
                 StringTable.GetString(2057766841), StringTable.GetString(2057777582),
                 StringTable.GetString(2057777549), StringTable.GetString(2057766797),
                 StringTable.GetString(2057777436), StringTable.GetString(2057777276),
                 StringTable.GetString(2057766801), StringTable.GetString(2057777455),
                 StringTable.GetString(2057766760), StringTable.GetString(2057766776),
                 StringTable.GetString(2057777304), StringTable.GetString(2057766731),
                 StringTable.GetString(2057766748), StringTable.GetString(2057766700),
                 StringTable.GetString(2057766719), StringTable.GetString(2057766666),
                 StringTable.GetString(2057777317), StringTable.GetString(2057766684),
                 StringTable.GetString(2057766625)
                Return StartupMode.Automatic
            Case Else
                ' Boot makes InvokeServiceMethod call the method with no argument. So unrecognized
                ' mode text passed on with ChangeStartMode invokes that method without a mode.
                Return StartupMode.Boot
        End Select
    End Function

    ''' <summary>
    ''' Queries className for serviceName and invokes the chosen method on each match. Returns the
    ''' message for the last return code; any exception gives the code-8 text.
    ''' </summary>
    Public Function InvokeServiceMethod(ByVal className As String, ByVal serviceName As String, ByVal action As ServiceAction, ByVal mode As StartupMode) As String
        ' All locals are declared outside the Try so that result is assigned on both the normal
        ' and the exception path before the single Return.
        Dim returnCode As Integer
        Dim methodName As String
        Dim modeName As String
        Dim services As ManagementObjectCollection
        Dim service As ManagementObject
        Dim result As String
        Try
            ' The -1 survives only if the loop body never runs. GetResultText then falls to Case
            ' Else.
            returnCode = -1
            methodName = String.Empty
            ' An action outside these four leaves methodName empty.
            Select Case action
                Case ServiceAction.StartService
                    methodName = StringTable.GetString(2057766649)
                Case ServiceAction.StopService
                    methodName = StringTable.GetString(2057766615)
                Case ServiceAction.PauseService
                    methodName = StringTable.GetString(2057773836)
                Case ServiceAction.ChangeStartMode
                    methodName = StringTable.GetString(2057766562)
            End Select
            modeName = String.Empty
            ' Boot means no mode: the method is then invoked without arguments.
            If mode <> StartupMode.Boot Then
                ' Maps each remaining enum value to the argument text sent to the method. Any
                ' value outside the five named ones matches no case and leaves modeName empty.
                Select Case mode
                    Case StartupMode.Boot
                        modeName = StringTable.GetString(2057766588)
                    Case StartupMode.System
                        modeName = StringTable.GetString(2057766531)
                    Case StartupMode.Automatic
                        modeName = StringTable.GetString(2057766548)
                    Case StartupMode.Manual
                        modeName = StringTable.GetString(2057773206)
                    Case StartupMode.Disabled
                        modeName = StringTable.GetString(2057774090)
                End Select
            End If
            ' Backslashes are escaped first so the ones added for quotes are not doubled: O'x\y
            ' becomes O\'x\\y.
            serviceName = Replace(Replace(Replace(serviceName, "\", "\\"), "'", "\'"), """", "\""")
            ' className is inserted as given; only serviceName is escaped, and it sits between the
            ' fixed query pieces. The searcher uses its default scope. A bad query can throw at
            ' Get or during the loop, and the catch handles either.
            services = New ManagementObjectSearcher(StringTable.GetString(2057766500) & className & StringTable.GetString(2057766513) & serviceName & StringTable.GetString(2057766475)).Get()
            ' Every matching object is invoked; returnCode keeps only the last result and stays -1
            ' when nothing matched.
            For Each service In services
                ' modeName is empty for Boot and for any undefined mode value, so both take the
                ' no-argument call. A non-empty mode is passed for every action, not only
                ' ChangeStartMode.
                If modeName = String.Empty Then
                    ' A Nothing return value throws here and is reported through the catch.
                    returnCode = CInt(service.InvokeMethod(methodName, Nothing).ToString())
                Else
                    ' The mode text travels as the only element of the argument array. The return
                    ' value is converted through its string form, so non-numeric output throws and
                    ' ends in the catch.
                    returnCode = CInt(service.InvokeMethod(methodName, New Object() {modeName}).ToString())
                End If
            Next
            ' For example, two matching services returning 0 and then 2 produce the code-2 text.
            ' The first result is overwritten and never reported.
            result = GetResultText(returnCode)
        Catch ex As Exception
            ' Query errors, invoke errors, a Nothing return and a non-numeric return all end here.
            ' The exception object is discarded, and only the code-8 text reaches the caller.
            result = StringTable.GetString(2057779366)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Values 0–4 are fixed. ParseStartupMode never returns System, and InvokeServiceMethod treats
    ''' Boot as no mode.
    ''' </summary>
    Public Enum StartupMode As Integer
        ''' <summary>
        ''' As value 0, Boot is the default of any unset StartupMode variable. An unassigned mode is
        ''' therefore treated as no mode and sends no argument.
        ''' </summary>
        Boot = 0
        System = 1
        Automatic = 2
        Manual = 3
        Disabled = 4
    End Enum

    ''' <summary>
    ''' The service methods that InvokeServiceMethod invokes.
    ''' </summary>
    Public Enum ServiceAction As Integer
        ''' <summary>
        ''' These values are implicit, 0 through 3 in declaration order. Reordering the members
        ''' changes the numbers that any stored or compared values rely on.
        ''' </summary>
        StartService
        StopService
        PauseService
        ''' <summary>
        ''' Only these four members set methodName. Any other numeric value passed in reaches
        ''' InvokeMethod with an empty method name, which fails into the catch.
        ''' </summary>
        ChangeStartMode
    End Enum
End Module
