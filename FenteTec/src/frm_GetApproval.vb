Imports System.Data.OleDb
Public Class frm_GetApproval
    Dim clsProcObj As New clsProcedures
    Dim mApprovalId As Integer = 0
    
  
    ''' <summary>
    ''' OK only closes the form; GetApprovalID reads chkYes after ShowDialog returns, so no
    ''' DialogResult is set.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Me.Close()
    End Sub
  
    Private Sub frm_GetApproval_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      
    End Sub
    ''' <summary>
    ''' Resets to No on every call, blocks until the form closes, then returns True only when Yes is
    ''' ticked.
    ''' </summary>
    Public Function GetApprovalID() As Boolean
        chkYes.Checked = False
        chkNo.Checked = True
        chkYes.Select()
        Me.ShowDialog()
        Return chkYes.Checked
    End Function
   
    Private Sub chkNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNo.CheckedChanged
        ' Ticking or unticking No sets Yes to the opposite; Yes's handler then assigns No a value
        ' it already has, so no further event fires.
        If chkNo.Checked = True Then chkYes.Checked = False Else chkYes.Checked = True

    End Sub

    Private Sub chkYes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkYes.CheckedChanged
        ' Mirror rule of chkNo's handler, so exactly one box stays ticked.
        If chkYes.Checked = True Then chkNo.Checked = False Else chkNo.Checked = True

    End Sub
End Class
