Option Compare Text

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form


#Region "Gate Pass Code"
   
    Private Sub GatePassWithAuthorizationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GatePassWithAuthorizationToolStripMenuItem.Click
        Dim Is_Form_Exist As Boolean = False
        For Each frm As Form In Forms
            ' Tag is compared as text, and Option Compare Text makes the match case-insensitive,
            ' so the first open form whose Tag matches is focused and the search stops.
            If frm.Tag = "GatePass With  Authorization Custom" Then
                frm.Focus()
                Is_Form_Exist = True
                Exit For
            End If
        Next
        ' A new grid window is created only when no open form matched.
        If Is_Form_Exist = False Then
            Dim frmMainGrid As New MainGrid
            Forms.Add(frmMainGrid)
            frmMainGrid.MdiParent = Me
            frmMainGrid.Height = Me.Height
            frmMainGrid.Width = Me.Width
            ' mFormID is set before Fill_Data_On_Load, so the load runs with this ID already in
            ' place.
            frmMainGrid.mFormID = 4
            frmMainGrid.Fill_Data_On_Load()
            frmMainGrid.Show()

        End If
    End Sub
   
#End Region

#Region "LADME Code"

    ''' <summary>
    ''' Nothing checks for an open summary, so each click adds another summary window.
    ''' </summary>
    Private Sub BRISATIAToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BRISATIAToolStripMenuItem.Click
        Dim oObj As New frm_BRISATIA_summary
        Forms.Add(oObj)
        oObj.MdiParent = Me
        oObj.Height = Me.Height
        oObj.Width = Me.Width
        oObj.Show()
    End Sub

#End Region

End Class
