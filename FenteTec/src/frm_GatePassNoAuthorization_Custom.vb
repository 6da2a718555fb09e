Option Compare Text

Imports System.IO


Public Class frm_GatePassNoAuthorization_Custom


    Private blnPhotoClicked As Boolean
    Private blnPrint As Boolean
    Public blnNewRec As Boolean
    Public blnCntxtMenuCall As Boolean
    Public blnAllowModify As Boolean
    Public intRowId As Integer

    Private strCriteria As String
    Private WithEvents PrintDoc As New System.Drawing.Printing.PrintDocument

    Private blnOrganizationComboFill As Boolean = False
    Private blnAddressComboFill As Boolean = False
    Private blnVisitorComboFill As Boolean = False


    Private blnPersonToMeetComboFill As Boolean = False


#Region "Access Custom Settings "

    Dim fs As FileStream

    ''' <summary>
    ''' Applies the stored screen settings for FormID 3. Each row names two controls. The one in
    ''' ControlNAme1 gets its caption and visibility from the "Name" columns, and the one in
    ''' ControlName2 gets its value and visibility from the "Value" columns. Any exception here is
    ''' reported, and the form still opens with its designer defaults.
    ''' </summary>
    Public Sub FillForm_on_loading()
        Try
            Dim strSelect As String = ""
            Dim ds As New DataSet
            strSelect = " Select * from tblDynamicControlSettings where FormID = 3 "
            ds = clsFunctions.FillDataset(strSelect)

            If ds IsNot Nothing Then
                If ds.Tables.Count > 0 Then
                    For intx As Integer = 0 To ds.Tables(0).Rows.Count - 1
                        With ds.Tables(0)
                            ' GetControls writes only on a match. mCurrentCtrl is cleared after
                            ' each read so that a name with no matching control yields Nothing
                            ' rather than the previous row's control.
                            GetControls(Me, .Rows(intx).Item("ControlNAme1").ToString())
                            Dim ctl As Control = mCurrentCtrl
                            mCurrentCtrl = Nothing
                            SetControlsProperties(ds, intx, ctl, "Name")
                            GetControls(Me, .Rows(intx).Item("ControlName2").ToString())
                            ctl = mCurrentCtrl
                            mCurrentCtrl = Nothing
                            SetControlsProperties(ds, intx, ctl, "Value")
                        End With
                    Next
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' vDataConcat chooses the column set. For "Name", a Label, Button or GroupBox reads its text
    ''' from Name1 and its visibility from VisibleName. For "Value" it reads the Value and
    ''' VisibleValue columns. A TextBox, ComboBox, DateTimePicker or CheckBox reads the column named
    ''' exactly vDataConcat in both cases. A GroupBox gets only its text, never its visibility.
    ''' </summary>
    Public Sub SetControlsProperties(ByVal mds As DataSet, ByVal vrow As Integer, ByVal mCtrl As Control, ByVal vDataConcat As String)
        Try
            With mds.Tables(0)
                ' A Nothing control, meaning the name in the row did not match any control, is
                ' skipped without error.
                If Not mCtrl Is Nothing Then
                    If TypeOf mCtrl Is Label Then
                        Dim mlbl As Label = CType(mCtrl, Label)
                        ' The cell is converted implicitly to Boolean. If the conversion fails,
                        ' the jump goes to the Catch block, so the text is not set for this
                        ' control.
                        mlbl.Visible = .Rows(vrow).Item("Visible" & vDataConcat)
                        If vDataConcat = "Name" Then
                            mlbl.Text = .Rows(vrow).Item(vDataConcat & "1")
                        Else
                            mlbl.Text = .Rows(vrow).Item(vDataConcat)
                        End If
                    End If
                    If TypeOf mCtrl Is TextBox Then
                        Dim mtxt As TextBox = CType(mCtrl, TextBox)
                        mtxt.Visible = .Rows(vrow).Item("Visible" & vDataConcat)
                        mtxt.Text = .Rows(vrow).Item(vDataConcat)
                    End If
                    If TypeOf mCtrl Is ComboBox Then
                        Dim mCombo As ComboBox = CType(mCtrl, ComboBox)
                        mCombo.Visible = .Rows(vrow).Item("Visible" & vDataConcat)
                        ' An empty stored value becomes -1, which leaves the combo with no
                        ' selection. Any other value is matched against the ValueMember bound in
                        ' FillComboLists. That is why this runs after the lists are filled.
                        mCombo.SelectedValue = IIf(.Rows(vrow).Item(vDataConcat) = "", -1, .Rows(vrow).Item(vDataConcat))
                    End If
                    If TypeOf mCtrl Is DateTimePicker Then
                        Dim mDtp As DateTimePicker = CType(mCtrl, DateTimePicker)
                        mDtp.Visible = .Rows(vrow).Item("Visible" & vDataConcat)
                        mDtp.Text = .Rows(vrow).Item(vDataConcat)
                    End If
                    If TypeOf mCtrl Is CheckBox Then
                        Dim mChk As CheckBox = CType(mCtrl, CheckBox)
                        mChk.Visible = .Rows(vrow).Item("Visible" & vDataConcat)
                        mChk.Checked = .Rows(vrow).Item(vDataConcat)
                    End If
                    If TypeOf mCtrl Is Button Then
                        Dim mBut As Button = CType(mCtrl, Button)
                        mBut.Visible = .Rows(vrow).Item("Visible" & vDataConcat)
                        If vDataConcat = "Name" Then
                            mBut.Text = .Rows(vrow).Item(vDataConcat & "1")
                        Else
                            mBut.Text = .Rows(vrow).Item(vDataConcat)
                        End If
                    End If
                    If TypeOf mCtrl Is PictureBox Then
                        Dim pic As PictureBox = CType(mCtrl, PictureBox)
                        pic.Visible = .Rows(vrow).Item("Visible" & vDataConcat)
                    End If
                    If TypeOf mCtrl Is GroupBox Then
                        Dim pic As GroupBox = CType(mCtrl, GroupBox)
                        If vDataConcat = "Name" Then
                            pic.Text = .Rows(vrow).Item(vDataConcat & "1")
                        Else
                            pic.Text = .Rows(vrow).Item(vDataConcat)
                        End If


                    End If
                End If
            End With

        Catch ex As Exception
            ' This fires once per failing control, so a table with several bad rows shows several
            ' message boxes.
            MsgBox("Error at SetControlsProperties ")
        End Try
    End Sub
    ''' <summary>
    ''' Result slot shared between GetControls and FillForm_on_loading. It holds the last control
    ''' found by name.
    ''' </summary>
    Dim mCurrentCtrl As Control
    ''' <summary>
    ''' Searches depth-first through every descendant of vtrl, but never vtrl itself. It does not
    ''' stop at the first match, so if two controls share a name, the last one visited is kept.
    ''' </summary>
    Public Sub GetControls(ByVal vtrl As Control, ByVal vCtrlName As String)
        For Each etlA As Control In vtrl.Controls
            If etlA.Name = vCtrlName Then
                mCurrentCtrl = etlA
            End If
            If etlA.HasChildren Then
                GetControls(etlA, vCtrlName)
            End If
        Next
    End Sub

#End Region

    Private Sub frm_GatePassNoAuthorization_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every control on the form is disabled before any data is loaded. Nothing later in this
        ' file turns the entry fields back on, so the stored settings change only captions,
        ' visibility and values.
        Get_Form_DisableControls(Me)
        ' This re-enables only the container. cmdSave and cmdPrint were disabled individually and
        ' stay disabled, so cmdCancel is the only working button.
        Panel2.Enabled = True
        cmdCancel.Enabled = True
        FillComboLists()

        ' This must follow FillComboLists because it sets SelectedValue on the filled combos.
        FillForm_on_loading()
    End Sub
    Private Sub FillComboLists()
        Dim strSqlString As String = ""

        ' The Union adds a " <ALL>" entry with id 0. The leading space sorts it ahead of the
        ' department names.
        strSqlString = " Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Department' Union Select ' <ALL>', 0 order by CategoryName"
        ControlClass.FillComboBox(CMBMainDepartment, strSqlString, "CategoryName", "CategoryId")

        ControlClass.FillComboFromCategories(cmbVisitType, "Visit Type", "")
        ControlClass.FillComboBox(cmbOrganization, "Select * from tbl_ExternalCompany order by ExtCompanyName", "ExtCompanyName", "ExtCompanyId")
        ControlClass.FillComboFromCategories(cmbVisitorType, "Visitor Type", "")
        ControlClass.FillComboBox(cmbPurpose, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visit Purpose' order by CategoryName", "CategoryName", "CategoryId")

    End Sub

    ''' <summary>
    ''' Recurses into children before disabling each control itself. Every descendant therefore ends
    ''' with Enabled = False in its own right, and enabling a parent later does not enable its
    ''' children.
    ''' </summary>
    Public Sub Get_Form_DisableControls(ByVal vtrl As Control)
        For Each etlA As Control In vtrl.Controls
            If etlA.HasChildren Then
                Get_Form_DisableControls(etlA)
            End If
            etlA.Enabled = False
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
End Class
