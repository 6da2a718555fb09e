Option Compare Text
#Region "IMPORTS"
Imports excel = Microsoft.Office.Interop.Excel
#End Region

Public Class frm_Authorization_Custom

#Region "VARIABLE DECLARATION"
    Dim mCurrentCtrl As Control
#End Region

#Region "EVENT: btnClose_Click"
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
#End Region
    ''' <summary>
    ''' Runs in a fixed order. Every control is disabled first, then only the bottom button panel
    ''' and Close are re-enabled. The combo lists are loaded before the stored settings are applied,
    ''' because the settings pick combo items by SelectedValue and would find nothing to match in an
    ''' empty list.
    ''' </summary>
    Private Sub frm_Authorization_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The recursion also disables btnSend and btnSave inside Panel3, so re-enabling Panel3
        ' alone leaves btnClose as the only active button there.
        Get_Form_DisableControls(Me)
        Panel3.Enabled = True
        btnClose.Enabled = True

        FillComboLists()
        FillForm_on_loading()

    End Sub
    Private Sub FillComboLists()
        ' The ' <ALL>' row carries id 0. Its leading space sorts it ahead of names that start with
        ' letters or digits, so it normally lands at index 0, which SetControlsProperties treats
        ' as "no department filter".
        ControlClass.FillComboBox(Me.CMBMainDepartment, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Department' Union Select ' <ALL>', 0 order by CategoryName", "CategoryName", "CategoryId")
        ControlClass.FillComboBox(Me.cmbMeetingLocation, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Meeting Location' order by CategoryName", "CategoryName", "CategoryId")
        ControlClass.FillComboFromCategories(Me.cmbVisitType, "Visit Type", "")
        ControlClass.FillComboBox(Me.cmbOrganization, "Select * from tbl_ExternalCompany order by ExtCompanyName", "ExtCompanyName", "ExtCompanyId")
        ControlClass.FillComboFromCategories(Me.cmbVisitorType, "Visitor Type", "")
        ControlClass.FillComboBox(Me.cmbPurpose, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visit Purpose' order by CategoryName", "CategoryName", "CategoryId")

    End Sub
    ''' <summary>
    ''' Applies the stored layout for FormID 2. Each settings row names two controls: ControlNAme1
    ''' receives the caption (the "Name" column set) and ControlName2 receives the data (the "Value"
    ''' column set). Any exception ends the loop with a message, leaving the remaining rows unapplied.
    ''' </summary>
    Public Sub FillForm_on_loading()
        Try
            Dim strSql As String = ""
            Dim mds As New DataSet
            strSql = " Select * from tblDynamicControlSettings where ISDELETED=0 AND FormID = 2 ORDER BY CASE WHEN ControlName2 IN ('CMBMainDepartment', 'cmbOrganization') THEN 0 ELSE 1 END "
            mds = clsFunctions.FillDataset(strSql)
            If Not mds Is Nothing Then
                If mds.Tables.Count > 0 Then
                    Dim i As Integer
                    For i = 0 To mds.Tables(0).Rows.Count - 1
                        With mds.Tables(0)
                            ' A name that matches no control leaves mCurrentCtrl untouched.
                            ' Resetting it to Nothing after each lookup makes a missing name pass
                            ' Nothing on, instead of reapplying settings to the previous control.
                            GetControls(Me, .Rows(i)("ControlNAme1").ToString())
                            Dim ctrl As Control = mCurrentCtrl
                            mCurrentCtrl = Nothing
                            SetControlsProperties(mds, i, ctrl, "Name")

                            GetControls(Me, .Rows(i)("ControlName2").ToString())
                            Dim ctrl1 As Control = mCurrentCtrl
                            mCurrentCtrl = Nothing
                            SetControlsProperties(mds, i, ctrl1, "Value")
                        End With
                    Next
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' vDataConcat selects the column family. With "Name" it reads VisibleName, and captions for
    ''' Label, Button and GroupBox come from Name1. With "Value" it reads VisibleValue and Value.
    ''' For example, a Label row with VisibleName = 1 and Name1 = "Host" shows Label9 with the text
    ''' "Host".
    ''' </summary>
    Public Sub SetControlsProperties(ByVal mds As DataSet, ByVal vrow As Integer, ByVal mCtrl As Control, ByVal vDataConcat As String)
        Try
            With mds.Tables(0)
                If Not mCtrl Is Nothing Then
                    If TypeOf mCtrl Is Label Then
                        Dim ctrl As Label = DirectCast(mCtrl, Label)
                        ctrl.Visible = CBool(.Rows(vrow)("Visible" & vDataConcat))
                        If vDataConcat = "Name" Then
                            ctrl.Text = .Rows(vrow)(vDataConcat & "1")
                        Else
                            ctrl.Text = .Rows(vrow)(vDataConcat)
                        End If
                    End If
                    If TypeOf mCtrl Is TextBox Then
                        Dim ctrl As TextBox = DirectCast(mCtrl, TextBox)
                        ctrl.Visible = CBool(.Rows(vrow)("Visible" & vDataConcat))
                        ctrl.Text = .Rows(vrow)(vDataConcat)
                    End If
                    If TypeOf mCtrl Is ComboBox Then
                        Dim ctrl As ComboBox = DirectCast(mCtrl, ComboBox)
                        ctrl.Visible = CBool(.Rows(vrow)("Visible" & vDataConcat))
                        ' An empty stored value sets SelectedValue to -1, which matches no loaded
                        ' item, so nothing is selected.
                        ctrl.SelectedValue = IIf(.Rows(vrow)(vDataConcat) = "", -1, .Rows(vrow)(vDataConcat))
                        ' Rebuilds the person-to-meet list from the chosen department: index 0
                        ' (<ALL>) or no selection loads every active user. The settings query
                        ' orders the department row first, so a row selecting cmbPersonTomeet
                        ' lands in the filtered list.
                        If mCtrl.Name = "CMBMainDepartment" Then
                            If ctrl.SelectedIndex > 0 Then
                                ControlClass.FillComboBox(cmbPersonTomeet, "Select UserId, EmpFullName from tbl_Users where isActive = 'True' AND dEPARTMENTID = " & CMBMainDepartment.SelectedValue & "  Order by EmpFullName", "EmpFullName", "UserId")

                            Else
                                ControlClass.FillComboBox(cmbPersonTomeet, "Select UserId, EmpFullName from tbl_Users where isActive = 'True'  Order by EmpFullName", "EmpFullName", "UserId")
                            End If
                        End If
                        ' Rebuilds the visitor-name list in the same way, and the query orders this
                        ' row first too. When an organization is selected the list is filtered by
                        ' that company id; otherwise it holds every visitor that has a matching company.
                        If mCtrl.Name = "cmbOrganization" Then
                            If ctrl.SelectedIndex >= 0 Then
                                ControlClass.FillComboBox(cmbVisitorName, "select VM.VisitorId,VM.VisitorName from tbl_VisitorMaster VM ,tbl_ExternalCompany EC where VM.CompanyId = EC.ExtCompanyId and EC.ExtCompanyId=" & Me.cmbOrganization.SelectedValue, "VisitorName", "VisitorId")
                            Else
                                ControlClass.FillComboBox(cmbVisitorName, "select VM.VisitorId,VM.VisitorName from tbl_VisitorMaster VM ,tbl_ExternalCompany EC where VM.CompanyId = EC.ExtCompanyId ", "VisitorName", "VisitorId")
                            End If
                        End If
                    End If
                    If TypeOf mCtrl Is DateTimePicker Then
                        Dim ctrl As DateTimePicker = DirectCast(mCtrl, DateTimePicker)
                        ctrl.Visible = CBool(.Rows(vrow)("Visible" & vDataConcat))
                        ctrl.Text = .Rows(vrow)(vDataConcat)
                    End If
                    If TypeOf mCtrl Is CheckBox Then
                        Dim ctrl As CheckBox = DirectCast(mCtrl, CheckBox)
                        ctrl.Visible = CBool(.Rows(vrow)("Visible" & vDataConcat))
                        ctrl.Checked = .Rows(vrow)(vDataConcat)
                    End If
                    If TypeOf mCtrl Is Button Then
                        Dim ctrl As Button = DirectCast(mCtrl, Button)
                        ctrl.Visible = CBool(.Rows(vrow)("Visible" & vDataConcat))
                        If vDataConcat = "Name" Then
                            ctrl.Text = .Rows(vrow)(vDataConcat & "1")
                        Else
                            ctrl.Text = .Rows(vrow)(vDataConcat)
                        End If
                    End If
                    ' For picture boxes only visibility is stored; no image or value is applied.
                    If TypeOf mCtrl Is PictureBox Then
                        Dim ctrl As PictureBox = DirectCast(mCtrl, PictureBox)
                        ctrl.Visible = CBool(.Rows(vrow)("Visible" & vDataConcat))

                    End If
                    ' Group boxes take only their caption text; their visibility is never changed.
                    If TypeOf mCtrl Is GroupBox Then
                        Dim ctrl As GroupBox = DirectCast(mCtrl, GroupBox)
                        If vDataConcat = "Name" Then
                            ctrl.Text = .Rows(vrow)(vDataConcat & "1")
                        Else
                            ctrl.Text = .Rows(vrow)(vDataConcat)
                        End If
                    End If
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Depth-first search through the whole control tree. It keeps going after a match, so with
    ''' duplicate names the last control found in tree order wins. The result is returned through
    ''' mCurrentCtrl, not as a return value.
    ''' </summary>
    Public Sub GetControls(ByVal vtrl As Control, ByVal vCtrlName As String)
        For Each ctrl As Control In vtrl.Controls
            If ctrl.Name = vCtrlName Then
                mCurrentCtrl = ctrl
            End If
            If ctrl.HasChildren Then
                GetControls(ctrl, vCtrlName)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Recurses into children before disabling each control itself, so containers and every nested
    ''' control all end up disabled.
    ''' </summary>
    Public Sub Get_Form_DisableControls(ByVal vtrl As Control)
        For Each ctrl As Control In vtrl.Controls
            If ctrl.HasChildren Then
                Get_Form_DisableControls(ctrl)
            End If
            ctrl.Enabled = False
        Next
    End Sub
End Class
