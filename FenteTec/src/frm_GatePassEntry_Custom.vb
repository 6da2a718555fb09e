Option Compare Text
Public Class frm_GatePassEntry_Custom

    Private WithEvents PrintDoc As New System.Drawing.Printing.PrintDocument '/////////// For Print  Option  
    Public intRowId As Integer
    Dim blnClicked As Boolean
    Dim blnOrgClicked As Boolean
    Dim blnAddressClik As Boolean
    Public blnCntxtMenuCall As Boolean
    Public blnNewRec As Boolean = False
    Dim blnPrintGatePass As Boolean
    Public blnAllowModify As Boolean
    Dim strCriteria As String
    Public blnAppointment As Boolean
    Dim ib_token_generated As Boolean = False
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
    Dim blnVisitorComboFill As Boolean = False
    Dim blnOrganizationComboFill As Boolean = False
    Dim blnAddressComboFill As Boolean = False

    ''' <summary>
    ''' The order matters. Every control is disabled first, and then only Panel2 and cmdCancel are
    ''' turned back on. Each child's own Enabled flag is now false, so enabling Panel2 alone would
    ''' not enable the close button, and cmdPrint, cmdSave and ChkHistory stay disabled. The
    ''' settings pass runs last and never touches Enabled, so it cannot undo the lock.
    ''' </summary>
    Private Sub frm_GatePassEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '==================================
        'The following code added on 31 Jan 2012
        Get_Form_DisableControls(Me)
        Panel2.Enabled = True
        cmdCancel.Enabled = True
        FillForm_on_loading()
        '=============================================
    End Sub

    ''' <summary>
    ''' This is the result slot that GetControls fills. Callers copy it and then reset it to
    ''' Nothing, so a name with no match yields Nothing instead of the control found for the
    ''' previous row.
    ''' </summary>
    Dim mCurrentCtrl As Windows.Forms.Control
    Public Sub FillForm_on_loading()
        ' Any exception here ends the whole loop and is reported. Rows already processed stay applied,
        ' and later rows are skipped.
        Try
            Dim str, vChange_Type As String
            Dim i As Integer
            Dim mds As DataSet
            str = ""
            mds = New DataSet

            ' Only the settings rows stored under FormID 4 are applied to this screen.
            str = " Select * from tblDynamicControlSettings where FormID = 4 "
            mds = clsFunctions.FillDataset(str)

            If Not mds Is Nothing Then
                If mds.Tables.Count > 0 Then
                    For i = 0 To mds.Tables(0).Rows.Count - 1
                        With mds.Tables(0)

                            '============ for the text index
                            GetControls(Me, .Rows(i).Item("ControlNAme1").ToString)
                            Dim mCtrl As Control = mCurrentCtrl
                            mCurrentCtrl = Nothing
                            SetControlsProperties(mds, i, mCtrl, "Name")

                            '============ for the text value
                            GetControls(Me, .Rows(i).Item("ControlName2").ToString)
                            mCtrl = mCurrentCtrl
                            mCurrentCtrl = Nothing
                            SetControlsProperties(mds, i, mCtrl, "Value")

                        End With
                    Next
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Column names are built from vDataConcat. A Label in the "Name" pass reads VisibleName and
    ''' Name1, while a TextBox in the "Value" pass reads VisibleValue and Value. TextBox, ComboBox,
    ''' DateTimePicker and CheckBox read the column named by vDataConcat itself, so in the "Name"
    ''' pass that is the "Name" column, not "Name1". A GroupBox never has its visibility changed,
    ''' and a PictureBox only has its visibility changed.
    ''' </summary>
    Public Sub SetControlsProperties(ByVal mds As DataSet, ByVal vrow As Integer, ByVal mCtrl As Windows.Forms.Control, ByVal vDataConcat As String)
        Try
            With mds.Tables(0)
                If Not mCtrl Is Nothing Then
                    If TypeOf mCtrl Is Label Then
                        Dim mLbl As Windows.Forms.Label = CType(mCtrl, Windows.Forms.Label)
                        ' Visibility is set before the text. If the text conversion then throws,
                        ' for example on a null cell, the catch leaves the control with the new
                        ' visibility but its old text.
                        mLbl.Visible = .Rows(vrow).Item("Visible" & vDataConcat)
                        If vDataConcat = "Name" Then
                            mLbl.Text = .Rows(vrow).Item(vDataConcat & "1")
                        Else
                            mLbl.Text = .Rows(vrow).Item(vDataConcat)
                        End If
                    End If

                    If TypeOf mCtrl Is TextBox Then
                        Dim mTxt As TextBox = CType(mCtrl, System.Windows.Forms.TextBox)
                        mTxt.Visible = .Rows(vrow).Item("Visible" & vDataConcat)
                        mTxt.Text = .Rows(vrow).Item(vDataConcat)
                    End If

                    If TypeOf mCtrl Is ComboBox Then
                        Dim mCBX As ComboBox = CType(mCtrl, System.Windows.Forms.ComboBox)
                        mCBX.Visible = .Rows(vrow).Item("Visible" & vDataConcat)
                        ' An empty cell string becomes -1 before SelectedValue is set. IIf
                        ' evaluates both branches, so the cell is read twice either way.
                        mCBX.SelectedValue = IIf(.Rows(vrow).Item(vDataConcat) = "", -1, .Rows(vrow).Item(vDataConcat))
                    End If

                    If TypeOf mCtrl Is DateTimePicker Then
                        Dim mDt As DateTimePicker = CType(mCtrl, System.Windows.Forms.DateTimePicker)
                        mDt.Visible = .Rows(vrow).Item("Visible" & vDataConcat)
                        mDt.Text = .Rows(vrow).Item(vDataConcat)
                    End If

                    '============================

                    If TypeOf mCtrl Is Windows.Forms.CheckBox Then
                        Dim mCbx As Windows.Forms.CheckBox = CType(mCtrl, System.Windows.Forms.CheckBox)
                        mCbx.Visible = .Rows(vrow).Item("Visible" & vDataConcat)
                        ' The cell value is converted to Boolean at run time, so a value that
                        ' cannot be converted drops into the catch and the control keeps its
                        ' previous checked state.
                        mCbx.Checked = .Rows(vrow).Item(vDataConcat)
                    End If

                    If TypeOf mCtrl Is Windows.Forms.Button Then
                        Dim mButton As Windows.Forms.Button = CType(mCtrl, System.Windows.Forms.Button)
                        mButton.Visible = .Rows(vrow).Item("Visible" & vDataConcat)
                        If vDataConcat = "Name" Then
                            mButton.Text = .Rows(vrow).Item(vDataConcat & "1")
                        Else
                            mButton.Text = .Rows(vrow).Item(vDataConcat)
                        End If
                    End If

                    If TypeOf mCtrl Is Windows.Forms.PictureBox Then
                        Dim mPic As Windows.Forms.PictureBox = CType(mCtrl, System.Windows.Forms.PictureBox)
                        mPic.Visible = .Rows(vrow).Item("Visible" & vDataConcat)
                    End If

                    If TypeOf mCtrl Is System.Windows.Forms.GroupBox Then
                        Dim mgbx As System.Windows.Forms.GroupBox = CType(mCtrl, System.Windows.Forms.GroupBox)
                        If vDataConcat = "Name" Then
                            mgbx.Text = .Rows(vrow).Item(vDataConcat & "1")
                        Else
                            mgbx.Text = .Rows(vrow).Item(vDataConcat)
                        End If
                    End If
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The search is depth-first over the whole tree, with no early exit. If two controls share a
    ''' name, the last one visited wins. If nothing matches, mCurrentCtrl is left unchanged. Option
    ''' Compare Text makes the name comparison case-insensitive, so "txtphone" finds txtPhone.
    ''' </summary>
    Public Sub GetControls(ByVal vtrl As Windows.Forms.Control, ByVal vCtrlName As String)
        Dim childCtrl As Windows.Forms.Control
        For Each childCtrl In vtrl.Controls
            If childCtrl.Name = vCtrlName Then
                mCurrentCtrl = childCtrl
            End If
            If childCtrl.HasChildren Then
                GetControls(childCtrl, vCtrlName)
            End If
        Next
    End Sub
    Public Sub Get_Form_DisableControls(ByVal vtrl As Windows.Forms.Control)
        Dim childCtrl As Windows.Forms.Control
        For Each childCtrl In vtrl.Controls
            ' Children are disabled before their container, giving every descendant its own false
            ' Enabled flag. The control passed in, here the form, is not itself disabled.
            If childCtrl.HasChildren Then
                Get_Form_DisableControls(childCtrl)
            End If
            childCtrl.Enabled = False
        Next
    End Sub

End Class
