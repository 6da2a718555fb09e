''' <summary>
''' Answers the modal dialogs a test opens and keeps their texts, so a run never waits for a
''' person. A message box is answered with the next queued answer, or OK/Yes when none is
''' queued; a modal form is handed to the action a test registered for its name, or cancelled.
''' </summary>
Public Class Dialogs
    ''' <summary>Texts of the message boxes shown since the test began, in order.</summary>
    Public Shared Texts As New List(Of String)
    Private Shared colAnswers As New Queue(Of DialogResult)
    Private Shared colFormActions As New Dictionary(Of String, Action(Of Form))(StringComparer.OrdinalIgnoreCase)
    Private Shared colBusy As New HashSet(Of Form)
    Private Shared WithEvents tmrWatch As Timer

    Public Shared Sub Start()
        tmrWatch = New Timer With {.Interval = 100}
        tmrWatch.Start()
    End Sub

    Public Shared Sub Reset()
        Texts.Clear()
        colAnswers.Clear()
        colFormActions.Clear()
        colBusy.Clear()
    End Sub

    ''' <summary>Queues the answer for the next message box.</summary>
    Public Shared Sub Answer(ByVal drAnswer As DialogResult)
        colAnswers.Enqueue(drAnswer)
    End Sub

    ''' <summary>Runs actFill on the modal form named strFormName when it appears.</summary>
    Public Shared Sub OnForm(ByVal strFormName As String, ByVal actFill As Action(Of Form))
        colFormActions(strFormName) = actFill
    End Sub

    ''' <summary>
    ''' Runs actUse on the modal form strName from the form's own message loop, so the message boxes
    ''' it raises are answered; the form is not cancelled while actUse runs.
    ''' </summary>
    Public Shared Sub OnModal(ByVal strName As String, ByVal actUse As Action(Of Form))
        Dim blnDone As Boolean
        Dim actKeep As Action(Of Form) = Nothing
        actKeep = Sub(f) If Not blnDone Then OnForm(strName, actKeep)
        OnForm(strName, Sub(f)
                            actKeep(f)
                            f.BeginInvoke(New MethodInvoker(Sub()
                                                                actUse(f)
                                                                blnDone = True
                                                            End Sub))
                        End Sub)
    End Sub

    ''' <summary>Lets the UI run until blnDone returns True or the seconds pass.</summary>
    Public Shared Function WaitFor(ByVal blnDone As Func(Of Boolean), Optional ByVal intSeconds As Integer = 20) As Boolean
        Dim dtEnd As Date = Now.AddSeconds(intSeconds)
        Do Until blnDone()
            If Now > dtEnd Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Types strText into ctlBox as a person does, through the X server (xdotool): a click on the
    ''' box's left edge first, unless it has the focus already; the UI then runs a second to take
    ''' the keys in.
    ''' </summary>
    Public Shared Sub TypeInto(ByVal ctlBox As Control, ByVal strText As String)
        Dim ptAt As Point = ctlBox.PointToScreen(New Point(3, ctlBox.Height \ 2))
        Process.Start("xdotool", "mousemove " & ptAt.X & " " & ptAt.Y & If(ctlBox.Focused, "", " click 1") & " sleep 0.3 key --delay 50 " & String.Join(" ", strText.Select(Function(c) CStr(c)))).WaitForExit()
        WaitFor(Function() False, 1)
    End Sub

    ''' <summary>
    ''' Closes every form a test left open; the main window's message listener is stopped first,
    ''' so the next test's main window can listen on port 9500 again.
    ''' </summary>
    Public Shared Sub CloseAll()
        ' Hidden forms (the main window in tray mode) are only in the program's Forms list or
        ' among its default instances.
        Dim objMyForms As Object = FenteTec.My.MyProject.Forms
        Dim frmDefaults = From fldForm In objMyForms.GetType().GetFields(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                          Where GetType(Form).IsAssignableFrom(fldForm.FieldType) AndAlso fldForm.GetValue(objMyForms) IsNot Nothing
                          Select CType(fldForm.GetValue(objMyForms), Form)
        Dim frmLeft As IEnumerable(Of Form) = Application.OpenForms.Cast(Of Form).Union(FenteTec.CALVAVEXLib.Forms.Cast(Of Form)).Union(frmDefaults)
        For Each frmOpen As Form In frmLeft.ToArray()
            Try
                Dim fldListener = frmOpen.GetType().GetField("listener", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                If fldListener IsNot Nothing AndAlso fldListener.GetValue(frmOpen) IsNot Nothing Then CType(fldListener.GetValue(frmOpen), Net.Sockets.TcpListener).Stop()
                frmOpen.Dispose()
            Catch
            End Try
        Next
        For Each objForm As Object In FenteTec.CALVAVEXLib.Forms
            FenteTec.CALVAVEXLib.Forms.Remove(objForm)
        Next
    End Sub

    Private Shared Sub tmrWatch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrWatch.Tick
        For Each frmOpen As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If Not frmOpen.Modal OrElse Not frmOpen.Visible OrElse colBusy.Contains(frmOpen) Then Continue For
            Dim fldText = frmOpen.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If fldText IsNot Nothing Then
                Texts.Add(CStr(fldText.GetValue(frmOpen)))
                frmOpen.DialogResult = If(colAnswers.Count > 0, colAnswers.Dequeue(), DefaultAnswer(frmOpen))
            ElseIf colFormActions.ContainsKey(frmOpen.Name) Then
                ' The action runs from the form's message queue, not inside this tick, so the
                ' message boxes it raises are answered too.
                Dim actFill As Action(Of Form) = colFormActions(frmOpen.Name)
                Dim frmTarget As Form = frmOpen
                colFormActions.Remove(frmOpen.Name)
                colBusy.Add(frmTarget)
                frmTarget.BeginInvoke(Sub()
                                          Try
                                              actFill(frmTarget)
                                          Finally
                                              colBusy.Remove(frmTarget)
                                          End Try
                                      End Sub)
            Else
                Texts.Add("[form " & frmOpen.Name & "]")
                frmOpen.DialogResult = DialogResult.Cancel
            End If
        Next
    End Sub

    ''' <summary>OK for a one-button box, Yes for a Yes/No box.</summary>
    Private Shared Function DefaultAnswer(ByVal frmBox As Form) As DialogResult
        Dim fldButtons = frmBox.GetType().GetField("msgbox_buttons", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim mbbButtons As MessageBoxButtons = If(fldButtons Is Nothing, MessageBoxButtons.OK, CType(fldButtons.GetValue(frmBox), MessageBoxButtons))
        Select Case mbbButtons
            Case MessageBoxButtons.YesNo, MessageBoxButtons.YesNoCancel : Return DialogResult.Yes
            Case MessageBoxButtons.RetryCancel : Return DialogResult.Cancel
            Case Else : Return DialogResult.OK
        End Select
    End Function
End Class
