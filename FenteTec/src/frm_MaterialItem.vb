Imports System.Data.SqlClient

''' <summary>
''' Adds (mode "A") or modifies (mode "M") one material item of TBL_Item: its name, code and unit,
''' whether each unit carries its own serial number (SrNo, which makes the outward forms split a
''' quantity into rows of one), and a description. The item grid opens it modally and reloads after
''' it closes.
''' </summary>
Public Class frm_MaterialItem
    Dim Mode As String
    Dim ItemID As Integer

    ''' <summary>
    ''' The mode letter comes first and the item id second; a new item is ("A", -1).
    ''' </summary>
    Public Sub New(ByVal argMode As String, ByVal argItemID As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Mode = argMode
        ItemID = argItemID

    End Sub

    Private Sub frm_MaterialItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Mode = "M" Then FillData()
    End Sub

    Private Sub FillData()
        Dim ds As DataSet = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, "Select * from TBL_Item where ItemID = " & ItemID)
        If ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Item Not Found", MsgBoxStyle.Information)
            Exit Sub
        End If
        With ds.Tables(0).Rows(0)
            txtName.Text = .Item("Name")
            txtItemCode.Text = IIf(IsDBNull(.Item("ItemCode")), "", .Item("ItemCode"))
            txtUnit.Text = IIf(IsDBNull(.Item("Unit")), "", .Item("Unit"))
            chkSrNo.Checked = IIf(IsDBNull(.Item("SrNo")), False, .Item("SrNo"))
            txtDescription.Text = IIf(IsDBNull(.Item("Description")), "", .Item("Description"))
        End With
    End Sub

    ''' <summary>
    ''' The name is what the outward and inward grids list, so it must be given and no other item may
    ''' bear it.
    ''' </summary>
    Private Function Validation() As Boolean
        If txtName.Text.Trim = "" Then
            MsgBox("Enter Item Name", MsgBoxStyle.Information)
            txtName.Focus()
            Return False
        End If
        If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select count(*) from TBL_Item where Name = @Name and ItemID <> @ItemID", New SqlParameter("@Name", txtName.Text.Trim), New SqlParameter("@ItemID", ItemID)) > 0 Then
            MsgBox("Item Name Already Exists", MsgBoxStyle.Information)
            txtName.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Not Validation() Then Exit Sub
        Try
            If Mode = "A" Then
                SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "Insert into TBL_Item (Name, ItemCode, Unit, SrNo, Description) values (@Name, @ItemCode, @Unit, @SrNo, @Description)", ItemParameters())
            Else
                SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "Update TBL_Item set Name = @Name, ItemCode = @ItemCode, Unit = @Unit, SrNo = @SrNo, Description = @Description where ItemID = " & ItemID, ItemParameters())
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
        Me.Close()
    End Sub

    Private Function ItemParameters() As SqlParameter()
        Return New SqlParameter() {New SqlParameter("@Name", txtName.Text.Trim), New SqlParameter("@ItemCode", txtItemCode.Text.Trim), New SqlParameter("@Unit", txtUnit.Text.Trim), _
                                   New SqlParameter("@SrNo", chkSrNo.Checked), New SqlParameter("@Description", txtDescription.Text.Trim)}
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frm_MaterialItem_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        DisposeWhenClosed(Me)
    End Sub
End Class
