Imports System.Reflection

''' <summary>
''' Marks a test: a Public Sub without parameters in a Public class of this assembly.
''' </summary>
<AttributeUsage(AttributeTargets.Method)>
Public Class TestAttribute
    Inherits Attribute
End Class

''' <summary>
''' Runs every test (or those whose "Class.Method" name contains one of the arguments) on this
''' STA thread, answering modal dialogs through Dialogs, and ends with "N passed, N failed".
''' </summary>
Public Module TestRunner

    <Runtime.InteropServices.DllImport("libc", EntryPoint:="_exit")>
    Private Sub ExitProcess(ByVal intCode As Integer)
    End Sub

    <STAThread()>
    Public Function Main(ByVal args() As String) As Integer
        ' "--part Class.Method" runs one Public Sub (no test) in this process alone, for a job that
        ' ends the program's process: the message-box texts are written out as the process ends,
        ' and 3 is returned if the Sub comes back.
        If args.Length = 2 AndAlso args(0) = "--part" Then
            Dialogs.Start()
            AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() Console.WriteLine(String.Join(" | ", Dialogs.Texts))
            Dim typPart As Type = GetType(TestRunner).Assembly.GetTypes().First(Function(t) t.Name = args(1).Split("."c)(0))
            typPart.GetMethod(args(1).Split("."c)(1)).Invoke(Activator.CreateInstance(typPart), Nothing)
            Return 3
        End If
        Dim intPassed As Integer = 0
        Dim intFailed As Integer = 0
        Dim lstTests As New List(Of MethodInfo)
        For Each typTest As Type In GetType(TestRunner).Assembly.GetTypes()
            For Each mthTest As MethodInfo In typTest.GetMethods().OrderBy(Function(m) m.MetadataToken)
                If mthTest.GetCustomAttributes(GetType(TestAttribute), False).Length > 0 Then
                    Dim strName As String = typTest.Name & "." & mthTest.Name
                    If args.Length = 0 OrElse args.Any(Function(a) strName.Contains(a)) Then lstTests.Add(mthTest)
                End If
            Next
        Next

        ' A test that hangs (a window nobody answers) ends the run instead of holding it forever.
        Dim strCurrent As String = ""
        Dim dtStarted As Date
        Dim thrWatch As New Threading.Thread(Sub()
                                                 Do
                                                     Threading.Thread.Sleep(1000)
                                                     If strCurrent <> "" AndAlso Now > dtStarted.AddSeconds(120) Then
                                                         Console.WriteLine("FAIL " & strCurrent & ": did not end within 120 seconds")
                                                         Console.WriteLine(intPassed & " passed, " & (intFailed + 1) & " failed")
                                                         Console.Out.Flush()
                                                         Process.GetCurrentProcess().Kill()
                                                     End If
                                                 Loop
                                             End Sub)
        thrWatch.IsBackground = True
        thrWatch.Start()
        Console.Out.Flush()
        Dialogs.Start()
        For Each mthTest As MethodInfo In lstTests
            Dim strName As String = mthTest.DeclaringType.Name & "." & mthTest.Name
            strCurrent = strName
            dtStarted = Now
            Dialogs.Reset()
            FenteTec.My.MySettings.Default.IP = "127.0.0.1"
            Try
                mthTest.Invoke(Activator.CreateInstance(mthTest.DeclaringType), Nothing)
                intPassed += 1
                Console.WriteLine("PASS " & strName)
            Catch ex As TargetInvocationException
                intFailed += 1
                Console.WriteLine("FAIL " & strName & ": " & ex.InnerException.ToString())
                If Dialogs.Texts.Count > 0 Then Console.WriteLine("  messages: " & String.Join(" | ", Dialogs.Texts))
            Finally
                Dialogs.CloseAll()
                Console.Out.Flush()
            End Try
        Next
        strCurrent = ""
        Console.WriteLine(intPassed & " passed, " & intFailed & " failed")
        Console.Out.Flush()
        ' Ends the process at once: what the program left undisposed (a tray icon) would otherwise
        ' be finalized after the display has gone and end the run with an error of its own.
        ExitProcess(If(intFailed > 0, 1, 0))
        Return 0
    End Function
End Module
