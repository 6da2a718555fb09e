Public Class frm_MaterialItem
    Inherits Form
    Public Sub New(ByVal argMode As String, ByVal argItemID As Integer)
    End Sub
End Class
