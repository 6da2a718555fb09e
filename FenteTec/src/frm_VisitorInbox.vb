Option Compare Text
''' <summary>
''' Visitors in your absence: the authorization requests that tbl_VisitorInbox holds for the
''' logged-in user. frm_Authorization adds a row for the person to meet when it raises a request,
''' and frm_AuthorizationRequest removes the row of the user who answers it. A double-click, or
''' Enter, marks the row read and opens the request so it can still be answered; the list is then
''' read again.
''' </summary>
Public Class frm_VisitorInbox

    Private clsFuncObj As New clsFunctions

    Private Sub frm_VisitorInbox_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetTotalrecord(True, dtgVisitorInbox.RowCount)
    End Sub

    Private Sub frm_VisitorInbox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillInboxGrid()
        Forms.Add(Me)
        dtgVisitorInbox.Focus()
    End Sub

    Private Sub frm_VisitorInbox_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        blnCntxtMenuCall = False
        Forms.Remove(Me)
    End Sub

    Private Sub frm_VisitorInbox_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SetTotalrecord(False, dtgVisitorInbox.RowCount)
    End Sub

    Private Sub FillInboxGrid()
        Try
            Dim dsInbox As DataSet = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, _
                "Select VI.TranId, TR.VisitDate as 'Visit Date', TR.VisitTime as 'Visit Time', VM.VisitorName as 'Visitor Name', " & _
                "EX.ExtCompanyName as 'Organization', TR.Purpose, CR.CategoryName as 'Visitor Status', Case When VI.IsRead = 1 Then 'Yes' Else 'No' End as 'Read' " & _
                "from tbl_VisitorInbox VI inner join tbl_Transaction TR on TR.TranId = VI.TranId left join tbl_VisitorMaster VM on VM.VisitorId = TR.VisitorId " & _
                "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId left join tbl_Categories CR on CR.CategoryId = TR.VisitorStatusId " & _
                "where VI.UserId = @UserId order by VI.TranId desc", New SqlClient.SqlParameter("@UserId", myUserId))
            dtgVisitorInbox.DataSource = dsInbox.Tables(0)
            dtgVisitorInbox.Columns(0).Visible = False
            dtgVisitorInbox.Columns(1).DefaultCellStyle.Format = "dd-MMM-yyyy"
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
        SetTotalrecord(True, dtgVisitorInbox.RowCount)
    End Sub

    Private Sub OpenRequest()
        If dtgVisitorInbox.CurrentRow Is Nothing Then Exit Sub
        Dim intTranId As Integer = CInt(dtgVisitorInbox.Item(0, dtgVisitorInbox.CurrentRow.Index).Value)
        SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "Update tbl_VisitorInbox set IsRead = 1 where UserId = @UserId and TranId = @TranId", _
                                  New SqlClient.SqlParameter("@UserId", myUserId), New SqlClient.SqlParameter("@TranId", intTranId))
        ' The request's popup, still reminding, ends as it does when the request is opened from it, so it
        ' neither reappears nor tells the gate that the employee is not available.
        For Each frmMessage As frm_AuthorizationMessage In Application.OpenForms.OfType(Of frm_AuthorizationMessage)().Where(Function(f) Val(f.Tag) = intTranId).ToArray()
            frmMessage.Close()
        Next
        Dim frmRequest As New frm_AuthorizationRequest
        frmRequest.intTranId = intTranId
        frmRequest.StartPosition = FormStartPosition.CenterScreen
        frmRequest.ShowInTaskbar = False
        frmRequest.ShowDialog()
        FillInboxGrid()
    End Sub

    Private Sub dtgVisitorInbox_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgVisitorInbox.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        OpenRequest()
    End Sub

    Private Sub dtgVisitorInbox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtgVisitorInbox.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            OpenRequest()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
