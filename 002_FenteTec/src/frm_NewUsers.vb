Public Class frm_NewUsers
    Inherits Form
    Public intRowId As Integer
    Public blnAllowModify As Boolean

    Public Sub DeleteTheRecord()
    End Sub
End Class
