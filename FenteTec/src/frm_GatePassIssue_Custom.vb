''' <summary>
''' Fills and configures a visitor pass form when it loads. The load first disables every control,
''' then fills the lookup combos from database queries, then applies settings rows read for this
''' form. For each settings row, FillForm_on_loading finds two controls by name through GetControls.
''' GetControls leaves its match in the shared field mCurrentCtrl, and each found control is passed
''' to SetControlsProperties with "Name" or "Value" to choose which columns to apply. The combos
''' must be filled before the settings run, so that a setting's SelectedValue can match a loaded
''' item.
''' </summary>
Public Class frm_GatePassIssue_Custom

    ''' <summary>
    ''' Holds the most recent match found by GetControls. Callers read it and then reset it to
    ''' Nothing, so that a lookup which finds nothing yields Nothing rather than an earlier control.
    ''' </summary>
    Dim mCurrentCtrl As Control

    Private Sub frm_GatePassIssue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Disables every nested control, including the buttons in Panel2. Re-enabling Panel2 alone
        ' would leave btnClose disabled, which is why btnClose is re-enabled as well; btnOK and
        ' btnPrint stay disabled.
        Get_Form_DisableControls(Me)
        Panel2.Enabled = True
        btnClose.Enabled = True

        ' Runs before FillForm_on_loading, because the settings set SelectedValue on these combos
        ' and that can only select an item already in the list.
        FillComboLists()
        FillForm_on_loading()

    End Sub

    Private Sub FillComboLists()

        ControlClass.FillComboBox(cmbOrganization, "Select * from tbl_ExternalCompany order by ExtCompanyName", "ExtCompanyName", "ExtCompanyId")
        ' This query and the next two are built from the SelectedValue of the combo filled just
        ' before. They therefore follow whatever organization, and then address, is selected right
        ' after that fill.
        ControlClass.FillComboBox(cmbAddress, "select CA.AddressId, CA.ExtCompanyAddress from tbl_CompanyAddresses CA Where CA.ExtCompanyId=" & cmbOrganization.SelectedValue, "ExtCompanyAddress", "AddressId")
        ControlClass.FillComboBox(cmbVisitorName, "select VM.VisitorId,VM.VisitorName from tbl_VisitorMaster VM ,tbl_ExternalCompany EC where VM.CompanyId = EC.ExtCompanyId and EC.ExtCompanyId=" & cmbOrganization.SelectedValue, "VisitorName", "VisitorId")
        ControlClass.FillComboBox(cmbCity, "Select ExtCompanyCity, ExtCompanyPhone from tbl_CompanyAddresses where AddressId = " & cmbAddress.SelectedValue, "ExtCompanyCity", "ExtCompanyCity")
        ControlClass.FillComboBox(cmbPersonTomeet, "Select UserId, EmpFullName from tbl_Users  Order by EmpFullName", "EmpFullName", "UserId")
        ControlClass.FillComboFromCategories(cmbDepartment, "Department", "")
        ControlClass.FillComboFromCategories(cmbVisitorType, "Visitor Type", "")
        ControlClass.FillComboFromCategories(cmbVisitType, "Visit Type", "")
        ' cmbCity is filled a second time here, from the distinct cities across all addresses
        ' rather than from the selected address.
        ControlClass.FillComboBox(cmbCity, "Select distinct ExtCompanyCity from tbl_CompanyAddresses ORDER BY ExtCompanyCity", "ExtCompanyCity", "ExtCompanyCity")
        ControlClass.FillComboBox(cmbPurpose, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visit Purpose' order by CategoryName", "CategoryName", "CategoryId")


    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Close()
    End Sub

    Sub FillForm_on_loading()
        Try

            Dim mSql$ = ""
            Dim mds As New DataSet
            ' Only settings rows with FormID 1 are read. Any exception while reading or applying
            ' them is caught and reported, so the form still opens.
            mSql = " Select * from tblDynamicControlSettings where FormID = 1 "
            mds = clsFunctions.FillDataset(mSql)
            Dim mCtrl1 As Control
            If Not mds Is Nothing Then

                If mds.Tables.Count > 0 Then
                    For i As Integer = 0 To mds.Tables(0).Rows.Count - 1
                        Dim dtable As DataTable = mds.Tables(0)
                        'DISPLAY TEXT
                        GetControls(Me, dtable.Rows(i).Item("ControlNAme1").ToString)

                        ' The match is copied and the field cleared, so if the ControlName2 lookup
                        ' below finds nothing, the control found here is not reused.
                        mCtrl1 = mCurrentCtrl
                        mCurrentCtrl = Nothing
                        ' "Name" applies the VisibleName and Name1 columns to the caption control
                        ' named in ControlNAme1.
                        SetControlsProperties(mds, i, mCtrl1, "Name")
                        'DISPALY VALUES
                        GetControls(Me, dtable.Rows(i).Item("ControlName2").ToString)
                        mCtrl1 = mCurrentCtrl
                        mCurrentCtrl = Nothing
                        ' "Value" applies the VisibleValue and Value columns to the control named
                        ' in ControlName2.
                        SetControlsProperties(mds, i, mCtrl1, "Value")

                        dtable = Nothing
                    Next
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Builds column names from vDataConcat: "Name" reads VisibleName and Name1, while "Value"
    ''' reads VisibleValue and Value. Each control type is checked in its own If. A failed
    ''' conversion of a cell throws, which ends this call for that control only.
    ''' </summary>
    Sub SetControlsProperties(ByVal mds As DataSet, ByVal vrow As Integer, ByVal mCtrl As Control, ByVal vDataConcat As String)
        Try
            Dim mTable As DataTable = mds.Tables(0)
            'LABEL CONTROL 
            If Not mCtrl Is Nothing Then
                If TypeOf mCtrl Is Label Then
                    Dim m1Label As Label
                    m1Label = mCtrl
                    m1Label.Visible = mTable.Rows(vrow).Item("Visible" & vDataConcat)
                    If vDataConcat = "Name" Then
                        m1Label.Text = mTable.Rows(vrow).Item(vDataConcat & "1")
                    Else
                        m1Label.Text = mTable.Rows(vrow).Item(vDataConcat)
                    End If

                End If
                'TEXTBOX CONTROL
                If TypeOf mCtrl Is TextBox Then
                    Dim m1Text As TextBox
                    m1Text = mCtrl
                    m1Text.Visible = mTable.Rows(vrow).Item("Visible" & vDataConcat)
                    m1Text.Text = mTable.Rows(vrow).Item(vDataConcat)
                End If

                'COMBOBOX CONTROL
                If TypeOf mCtrl Is ComboBox Then
                    Dim m1Cmb As ComboBox
                    m1Cmb = mCtrl
                    m1Cmb.Visible = mTable.Rows(vrow).Item("Visible" & vDataConcat)
                    ' An empty value is mapped to -1 before it is assigned to SelectedValue; any
                    ' other value is assigned as it stands.
                    m1Cmb.SelectedValue = IIf(mTable.Rows(vrow).Item(vDataConcat) = "", -1, mTable.Rows(vrow).Item(vDataConcat))
                End If

                'DATETIMEPICKER CONTROL
                If TypeOf mCtrl Is DateTimePicker Then
                    Dim m1Date As DateTimePicker
                    m1Date = mCtrl
                    m1Date.Visible = mTable.Rows(vrow).Item("Visible" & vDataConcat)
                    ' The stored value is assigned as the picker's text.
                    m1Date.Text = mTable.Rows(vrow).Item(vDataConcat)
                End If

                'CHECKBOX CONTROL
                If TypeOf mCtrl Is CheckBox Then
                    Dim m1Chk As CheckBox
                    m1Chk = mCtrl
                    m1Chk.Visible = mTable.Rows(vrow).Item("Visible" & vDataConcat)
                    m1Chk.Checked = mTable.Rows(vrow).Item(vDataConcat)
                End If

                'BUTTON CONTROL
                If TypeOf mCtrl Is Button Then
                    Dim m1Btn As Button
                    m1Btn = mCtrl
                    m1Btn.Visible = mTable.Rows(vrow).Item("Visible" & vDataConcat)
                    If vDataConcat = "Name" Then
                        m1Btn.Text = mTable.Rows(vrow).Item(vDataConcat & "1")
                    Else
                        m1Btn.Text = mTable.Rows(vrow).Item(vDataConcat)
                    End If
                End If

                'PICTUREBOX CONTROL
                If TypeOf mCtrl Is PictureBox Then
                    Dim m1Pic As PictureBox
                    m1Pic = mCtrl
                    ' A PictureBox takes only its visibility from the row.
                    m1Pic.Visible = mTable.Rows(vrow).Item("Visible" & vDataConcat)
                End If

                'GROUPBOX CONTROL
                If TypeOf mCtrl Is GroupBox Then
                    Dim m1Grp As GroupBox
                    m1Grp = mCtrl
                    ' A GroupBox takes only its caption; its visibility is never set.
                    If vDataConcat = "Name" Then
                        m1Grp.Text = mTable.Rows(vrow).Item(vDataConcat & "1")
                    Else
                        m1Grp.Text = mTable.Rows(vrow).Item(vDataConcat)
                    End If
                End If

            End If
            mTable = Nothing
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Searches depth-first and does not stop at a match. If several nested controls share a name,
    ''' the last one visited is left in mCurrentCtrl.
    ''' </summary>
    Public Sub GetControls(ByVal vtrl As Control, ByVal vCtrlName As String)
        Dim ctrl As Control
        For Each ctrl In vtrl.Controls
            If ctrl.Name = vCtrlName Then
                mCurrentCtrl = ctrl

            End If
            If ctrl.HasChildren Then
                GetControls(ctrl, vCtrlName)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Recurses into the children before disabling the parent, so every descendant is disabled,
    ''' labels included.
    ''' </summary>
    Public Sub Get_Form_DisableControls(ByVal vtrl As Control)
        For Each ctrl As Control In vtrl.Controls
            If ctrl.HasChildren Then
                Get_Form_DisableControls(ctrl)
            End If
            ctrl.Enabled = False
        Next
    End Sub

    ''' <summary>
    ''' Bound to the double-click of both labels, but only Label19 shows a message, which contains
    ''' the control's ToString text.
    ''' </summary>
    Private Sub Control_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label19.DoubleClick, lbldepartment.DoubleClick

        If sender.Equals(Me.Label19) Then
            MsgBox(sender.ToString)
        End If
    End Sub


End Class
