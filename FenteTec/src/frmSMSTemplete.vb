Imports System.Data.SqlClient

''' <summary>
''' Edits the stored message of one SMS template; the template id given to the constructor is
''' selected in the combo once Load has filled it, and each selection change reloads that template's
''' message from the database.
''' </summary>
Public Class frmSMSTemplete

    Public EditID As String
    ''' <summary>
    ''' Template id passed to the constructor; it is read only once, in Load, to preselect the
    ''' combo.
    ''' </summary>
    Dim TempID As Integer
    Dim clsProcObj As New clsProcedures

    Private Sub frmCompany_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing as the form closes means this instance cannot be shown again; callers need a
        ' new instance each time.
        DisposeWhenClosed(Me)
    End Sub

    Private Sub frmCompany_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Escape reaches this handler even when a child control has focus, because the designer
        ' sets KeyPreview to True.
        If e.KeyCode = Keys.Escape Then Close()

    End Sub

    Private Sub frmCompany_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Utility()
        ' The combo must be filled before this line, or SelectedValue has no item to match.
        cmbTempleteName.SelectedValue = TempID
    End Sub

    Private Sub Utility()
        ' Any exception here is shown to the user. The menu handlers are attached before
        ' FillCombo, so the placeholder menu items still work if FillCombo fails.
        Try
            InitInsertFieldMenu()
            FillCombo()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If txtMessage.Text.Trim = "" Then
            MsgBox("Message Can not Remains Blank", MsgBoxStyle.Information)
            Exit Sub
        End If

        Dim sSql As String

        Try
            sSql = "Update TBL_SMSTemplete Set Message=@Message Where TempID = @TempID"
            ' The update is keyed by the combo's SelectedValue, not by TempID. The form closes
            ' only if the update succeeds; on error the message is shown and the form stays open.
            SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, sSql, New SqlParameter("@Message", txtMessage.Text.Trim), New SqlParameter("@TempID", cmbTempleteName.SelectedValue))
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Close()

    End Sub

    Private Sub FillCombo()

        clsProcObj.PopulateComboBox(cmbTempleteName, "Select * from TBL_SMSTemplete", "TempName", "TempID")

    End Sub

    Private Sub cmbTempleteName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTempleteName.SelectedIndexChanged
        Dim sSql As String
        ' isnull turns a NULL Message into an empty string, so the text box receives text rather
        ' than DBNull.
        sSql = "select isnull(Message,'') from  TBL_SMSTemplete where TempID = @TempID"

        ' Reloading here throws away any unsaved edits whenever the selection changes, including
        ' the change made in Load.
        txtMessage.Text = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, sSql, New SqlParameter("@TempID", cmbTempleteName.SelectedValue))

    End Sub

    ''' <summary>
    ''' All nine items share one handler. Calling this a second time would attach the handler twice,
    ''' so each click would insert its placeholder twice.
    ''' </summary>
    Public Sub InitInsertFieldMenu()
        AddHandler mnuAppointmentDate.Click, AddressOf mnuInsertField_click
        AddHandler mnuAppointmentTime.Click, AddressOf mnuInsertField_click
        AddHandler mnuAppointmentID.Click, AddressOf mnuInsertField_click

        AddHandler mnuDurationOfVisit.Click, AddressOf mnuInsertField_click
        AddHandler mnuMeetingLocation.Click, AddressOf mnuInsertField_click
        AddHandler mnuUserName.Click, AddressOf mnuInsertField_click
        AddHandler mnuVisitorCompany.Click, AddressOf mnuInsertField_click

        AddHandler mnuVisitorName.Click, AddressOf mnuInsertField_click
        AddHandler mnuVisitTime.Click, AddressOf mnuInsertField_click

    End Sub

    Private Sub mnuInsertField_click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The item's own caption becomes the placeholder. With "Hello world" and the caret at 6,
        ' Visitor Name gives "Hello <Visitor Name>world".
        txtMessage.Text = txtMessage.Text.Insert(txtMessage.SelectionStart, "<" & CType(sender, ToolStripItem).Text & ">")

        ' Puts the caret at the end of the whole text, not just after the inserted placeholder.
        txtMessage.Select(txtMessage.TextLength, 1)

    End Sub

    Private Sub cmnuMessage_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmnuMessage.Opening
        ' Menu items are chosen by the template's display text. Each case sets every item that
        ' another case hides, so no visibility is left over from an earlier opening.
        Select Case cmbTempleteName.Text
            Case "Appointment Information to Visitor", "Appointment Cancellation SMS to Visitor"
                mnuDurationOfVisit.Visible = True
                mnuMeetingLocation.Visible = True
                mnuUserName.Visible = True
                mnuVisitTime.Visible = True
                mnuAppointmentID.Visible = True
                mnuAppointmentDate.Visible = True
                mnuAppointmentTime.Visible = True

            Case "Allow Response", "Reject Response"
                mnuDurationOfVisit.Visible = False
                mnuAppointmentID.Visible = False
                mnuAppointmentDate.Visible = False
                mnuAppointmentTime.Visible = False
                mnuMeetingLocation.Visible = False
                mnuUserName.Visible = False
                mnuVisitTime.Visible = False

            Case Else
                mnuDurationOfVisit.Visible = True
                mnuMeetingLocation.Visible = True
                mnuUserName.Visible = True
                mnuVisitTime.Visible = True
                mnuAppointmentID.Visible = False
                mnuAppointmentDate.Visible = False
                mnuAppointmentTime.Visible = False

        End Select

    End Sub

    Public Sub New(ByVal ArgTempID As Integer)

        InitializeComponent()
        TempID = ArgTempID

    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub
End Class
