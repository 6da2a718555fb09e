Option Compare Text
Imports System.Data.SqlClient
''' <summary>
''' Dialog for one visitor company. The unshown global blnNewRec picks the mode: new-record mode
''' inserts rows, otherwise intRowId names the company to load, update or delete.
''' </summary>
Public Class frm_VisitorCompany
    ''' <summary>
    ''' Helper instances shared by every handler below; all SQL goes through them.
    ''' </summary>
    Dim clsProcObj As New clsProcedures
    Dim clsFuncObj As New clsFunctions

    Public blnAllowModify As Boolean
    ''' <summary>
    ''' ExtCompanyId of the company being edited or deleted; it must be set before Load, save or
    ''' DeleteTheRecord, since each builds its SQL from it.
    ''' </summary>
    Public intRowId As Integer

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Nothing is written unless ValidateControls passes. After either branch, the main grid is
    ''' refreshed and the form is unregistered and closed.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim intAddressId As Integer
        Dim intCompany As Integer

        If ValidateControls() = True Then

            If blnNewRec = True Then
                ' The next id is the current maximum plus one, e.g. max 7 gives 8, and an empty
                ' table gives 0+1 = 1.
                intCompany = clsFuncObj.FindFieldValue("Select (isnull(Max(ExtCompanyId),0)+1) as CompanyId from tbl_ExternalCompany", "CompanyId")

                '*** To update the ExternalCompany table *************************
                clsProcObj.ExecuteSQL("Insert into tbl_ExternalCompany values(" & intCompany & ",'" & SqlText(txtCompanyName.Text.Trim) & "', '" & Chkblacklist.Checked & "')")

                '*** To update the CompanyAddress table **************************
                intAddressId = clsFuncObj.FindFieldValue("Select (isnull(max(AddressId),0)+1) as AddressId from tbl_CompanyAddresses", "AddressId")
                ' The address row carries intCompany as its company key, so it has to follow the
                ' company insert above. Checked is concatenated as 'True' or 'False', which SQL
                ' Server converts to a bit.
                clsProcObj.ExecuteSQL("Insert into tbl_CompanyAddresses values(" & intAddressId & "," & intCompany & ",'" & SqlText(txtAddress.Text.Trim) & "','" & SqlText(txtCity.Text.Trim) & "','" & SqlText(txtPhone.Text.Trim) & "')")
            Else
            ' Name and blacklist flag are rewritten for the existing company; the address row is
            ' handled separately below.
            clsProcObj.ExecuteSQL("Update tbl_ExternalCompany set ExtCompanyName ='" & Replace(Trim(txtCompanyName.Text), "'", "''") & "' , isblacklisted = '" & Chkblacklist.Checked & "' where ExtCompanyId = " & intRowId)
            ' Tag holds the AddressId read in Load from the left join; a value of 0 takes the
            ' insert branch and gives this company a new address row.
            If txtAddress.Tag = 0 Then
                intAddressId = clsFuncObj.FindFieldValue("Select (isnull(max(AddressId),0)+1) as AddressId from tbl_CompanyAddresses", "AddressId")
                clsProcObj.ExecuteSQL("Insert into tbl_CompanyAddresses values(" & intAddressId & "," & intRowId & ",'" & SqlText(txtAddress.Text.Trim) & "','" & SqlText(txtCity.Text.Trim) & "','" & SqlText(txtPhone.Text.Trim) & "')")
            Else
                clsProcObj.ExecuteSQL("Update tbl_CompanyAddresses set ExtCompanyAddress = '" & SqlText(txtAddress.Text.Trim) & "',ExtCompanyCity ='" & SqlText(txtCity.Text.Trim) & "',ExtCompanyPhone='" & SqlText(txtPhone.Text.Trim) & "' where AddressId =" & txtAddress.Tag)
            End If
        End If

            ' Reloads the "VISITOR COMPANY" grid with its current filter so the saved row appears.
            clsProcObj.ShowMainGridFrom("VISITOR COMPANY", clsFuncObj.GetFilterCriteria("VISITOR COMPANY"), "")
            ' The Closing handler removes the form as well, so this removal also happens when the
            ' form is closed some other way.
            Forms.Remove(Me)

            Me.Close()


        End If

    End Sub

    ''' <summary>
    ''' Doubles single quotes so the text can sit inside a quoted SQL literal, e.g. O'Hara becomes
    ''' O''Hara.
    ''' </summary>
    Private Function SqlText(ByVal strValue As String) As String
        Return Replace(clsFuncObj.NStr(strValue), "'", "''")
    End Function

    Private Sub frm_VisitorCompany_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sdrTemp As SqlDataReader

        pnlMessage.Visible = False
        ' New records start with blank text boxes.
        If blnNewRec = True Then
            txtCompanyName.Text = ""
            txtAddress.Text = ""
            txtCity.Text = ""
            txtPhone.Text = ""
        Else

            ' The left join still returns the company when it has no address, leaving AddressId
            ' null. The GetValue indexes below depend on this column order: 0 id, 1 name, 2
            ' address, 3 city, 4 phone, 5 AddressId, 6 blacklist.
            sdrTemp = clsFuncObj.GetDataReader("select EC.ExtCompanyId, ExtCompanyName AS Name,ExtCompanyAddress as Address,ExtCompanyCity as City,ExtCompanyPhone as Phone,AddressId,isnull(EC.isBlackListed,0) from tbl_ExternalCompany EC left join tbl_CompanyAddresses CA on EC.ExtCompanyId = CA.ExtCompanyId where EC.ExtCompanyId = " & intRowId)
            With sdrTemp
                ' With no matching row, the fields and the address Tag keep their earlier values.
                If .HasRows = True Then
                    .Read()

                    txtCompanyName.Text = clsFuncObj.NStr(.GetValue(1))
                    txtCompanyName.Tag = clsFuncObj.Nvl(.GetValue(0))
                    txtAddress.Text = clsFuncObj.NStr(.GetValue(2))
                    txtAddress.Tag = clsFuncObj.Nvl(.GetValue(5))
                    txtCity.Text = clsFuncObj.NStr(.GetValue(3))
                    txtPhone.Text = clsFuncObj.NStr(.GetValue(4))
                    ' The isnull in the query turns a missing flag into 0, so the box is unchecked
                    ' rather than fed a DBNull.
                    Chkblacklist.Checked = .GetValue(6)
                End If
            End With
            ' Closing the reader frees Cnn, which ValidateControls uses directly for its duplicate check.
            sdrTemp.Close()
            sdrTemp = Nothing

        End If

        ' Registers the open form in the shared Forms collection; save, Close and Closing each
        ' remove it.
        Forms.Add(Me)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Forms.Remove(Me)
        Me.Close()
    End Sub

    Private Function ValidateControls() As Boolean
        Dim strQuery As String
        ' A blank or whitespace-only name shows message E09 and returns focus to the name box.
        If Trim(txtCompanyName.Text) = "" Or IsDBNull(Trim(txtCompanyName.Text)) Then
            MsgBox(clsFuncObj.GetErrorMsg("E09"), vbInformation, strGlbApplicationName)
            txtCompanyName.Focus()
            Return False
        End If

        If blnNewRec = True Then
            ' In new-record mode, when MyTran(1, 0) is True the function exits without a Return
            ' and so yields False, which stops the save.
            If clsFuncObj.MyTran(1, 0) = True Then Exit Function
        End If

        strQuery = ""
        Dim DS As New DataSet

        ' A duplicate is a company with the same name, address and city. The inner join means
        ' companies with no address row never match.
        strQuery = " Select * from " & vbLf & _
        " (Select * from dbo.TBL_ExternalCompany ) as A " & vbLf & _
        " inner Join " & vbLf & _
        " (Select * from dbo.TBL_CompanyAddresses ) as B" & vbLf & _
        " On A.ExtCompanyId = B.ExtCompanyId where ExtcompanyName ='" & Replace(txtCompanyName.Text, "'", "''") & "' " & vbLf & _
        " and ExtCompanyaddress ='" & Replace(txtAddress.Text, "'", "''") & "' " & vbLf & _
        " and ExtCompanyCity ='" & Replace(txtCity.Text, "'", "''") & "' "

        If blnNewRec = False Then
            ' When editing, the company's own row is excluded so saving it unchanged is not
            ' reported as a duplicate.
            strQuery = strQuery & " and A.ExtCompanyID <> " & intRowId & ""
        End If
        ' ExecuteScalar yields the first column of the first match, A's ExtCompanyId, so any match
        ' with a positive id blocks the save.
        If SqlHelper.ExecuteScalar(Cnn, CommandType.Text, strQuery) > 0 Then
            MsgBox("Company  already exists", vbInformation, strGlbApplicationName)
            Return False
        End If
        Return True
    End Function
    Public Sub DeleteTheRecord()
        Try
            ' Any tbl_Transaction row that references the company blocks deletion with message
            ' E07.
            If clsFuncObj.getRecordCount("Select count(*) from tbl_Transaction where VisitorCompanyId = " & intRowId) > 0 Then
                MsgBox(clsFuncObj.GetErrorMsg("E07"), vbInformation, strGlbApplicationName)
                Exit Sub
            End If

            ' Address rows go first because they reference the company id.
            clsProcObj.ExecuteSQL("Delete from tbl_CompanyAddresses where ExtCompanyId =" & intRowId)
            clsProcObj.ExecuteSQL("Delete from tbl_ExternalCompany where ExtCompanyId =" & intRowId)
            clsProcObj.ShowMainGridFrom("VISITOR COMPANY", clsFuncObj.GetFilterCriteria("VISITOR COMPANY"), "")
        Catch ex As SqlException
            ' 547 is SQL Server's constraint-conflict error; it gets the same E07 message, and any
            ' other SqlException is rethrown to the caller.
            If ex.Number = 547 Then
                MsgBox(clsFuncObj.GetErrorMsg("E07"), vbInformation, strGlbApplicationName)
            Else
                Throw ex
            End If
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Critical)

        End Try
    End Sub

    Private Sub frm_NewUsers_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is set on the form, so Enter is caught here from any control and moves focus
        ' like Tab.
        If e.KeyCode = Keys.Enter Then System.Windows.Forms.SendKeys.Send("{TAB}")
    End Sub

    Private Sub frm_NewUsers_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Forms.Remove(Me)
    End Sub

    Private Sub btnCancel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCancel.MouseMove
        ' Each button and text box shows its help message on hover or focus and hides the message
        ' panel on leave.
        clsFuncObj.GetHelpMsg("H72", lblMessage, pnlMessage)
    End Sub

    Private Sub btnCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub btnSave_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSave.MouseMove

        clsFuncObj.GetHelpMsg("H180", lblMessage, pnlMessage)
    End Sub

    Private Sub btnSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.MouseLeave
        pnlMessage.Visible = False
    End Sub


    Private Sub txtCompanyName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCompanyName.GotFocus
        clsFuncObj.GetHelpMsg("H188", lblMessage, pnlMessage)
    End Sub

    Private Sub txtCompanyName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCompanyName.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub txtAddress_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddress.GotFocus
        clsFuncObj.GetHelpMsg("H110", lblMessage, pnlMessage)
    End Sub

    Private Sub txtAddress_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddress.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub txtCity_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCity.GotFocus
        clsFuncObj.GetHelpMsg("H111", lblMessage, pnlMessage)
    End Sub

    Private Sub txtCity_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCity.LostFocus

        pnlMessage.Visible = False
    End Sub

    Private Sub txtPhone_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPhone.GotFocus

        clsFuncObj.GetHelpMsg("H179", lblMessage, pnlMessage)
    End Sub

    Private Sub txtPhone_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPhone.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub frm_VisitorCompany_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases the form and its components as soon as it has closed.
        DisposeWhenClosed(Me)
    End Sub
End Class
