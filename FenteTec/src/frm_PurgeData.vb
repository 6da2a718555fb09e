Imports System.Data.SqlClient
''' <summary>
''' Utility > Purge Data: removes the visit records (tbl_Transaction) whose visit date falls on or
''' before the date picked, with the rows each visit keeps in tbl_TransactionEmp,
''' tbl_TransactionSub, tbl_Response, tbl_VisitorInbox and tbl_VisitorPhotos. Visitors, companies
''' and long-duration passes stay. The user confirms first, and the whole purge is one SQL
''' transaction.
''' </summary>
Public Class frm_PurgeData
    Private clsFuncObj As New clsFunctions

    Private Sub frm_PurgeData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts a month before the server's date, so an OK straight away keeps the latest month.
        dtpPurgeDate.Value = ControlClass.GetServerTime.Date.AddMonths(-1)
        Forms.Add(Me)
    End Sub

    ''' <summary>
    ''' Visit dates may carry a time, so everything before the day after the picked date goes.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim dtUpto As Date = dtpPurgeDate.Value.Date.AddDays(1)
        Dim strVisits As String = "(Select TranId from tbl_Transaction where VisitDate < @UptoDate)"
        Dim intPurged As Integer

        If MsgBox("All visit records up to " & dtpPurgeDate.Value.ToString("dd-MMM-yyyy") & " will be deleted." & vbCrLf & "Confirm?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, strGlbApplicationName) <> MsgBoxResult.Yes Then Exit Sub

        If Cnn.State <> ConnectionState.Open Then Cnn.Open()
        Dim Trans As SqlTransaction = Cnn.BeginTransaction
        Try
            SqlHelper.ExecuteNonQuery(Trans, CommandType.Text, "Delete from tbl_TransactionEmp where TranId in " & strVisits, New SqlParameter("@UptoDate", dtUpto))
            SqlHelper.ExecuteNonQuery(Trans, CommandType.Text, "Delete from tbl_TransactionSub where TranId in " & strVisits, New SqlParameter("@UptoDate", dtUpto))
            SqlHelper.ExecuteNonQuery(Trans, CommandType.Text, "Delete from tbl_Response where TranId in " & strVisits, New SqlParameter("@UptoDate", dtUpto))
            SqlHelper.ExecuteNonQuery(Trans, CommandType.Text, "Delete from tbl_VisitorInbox where TranId in " & strVisits, New SqlParameter("@UptoDate", dtUpto))
            SqlHelper.ExecuteNonQuery(Trans, CommandType.Text, "Delete from tbl_VisitorPhotos where TransID in " & strVisits, New SqlParameter("@UptoDate", dtUpto))
            intPurged = SqlHelper.ExecuteNonQuery(Trans, CommandType.Text, "Delete from tbl_Transaction where VisitDate < @UptoDate", New SqlParameter("@UptoDate", dtUpto))
            Trans.Commit()
        Catch ex As Exception
            Trans.Rollback()
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            Exit Sub
        Finally
            If Cnn.State <> ConnectionState.Closed Then Cnn.Close()
        End Try

        MsgBox(intPurged & " visit record(s) purged.", MsgBoxStyle.Information, strGlbApplicationName)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frm_PurgeData_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Forms.Remove(Me)
        DisposeWhenClosed(Me)
    End Sub
End Class
