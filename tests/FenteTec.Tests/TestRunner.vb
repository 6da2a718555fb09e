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

    <STAThread()>
    Public Function Main(ByVal args() As String) As Integer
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
                                                         Environment.Exit(1)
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
        Return If(intFailed > 0, 1, 0)
    End Function
End Module
