Public Class frm_DataPath
    Inherits Form
    Public blnCallByUser As Boolean
End Class
