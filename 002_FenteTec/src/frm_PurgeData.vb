Public Class frm_PurgeData
    Inherits Form
End Class
