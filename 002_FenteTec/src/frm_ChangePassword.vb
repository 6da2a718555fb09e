Public Class frm_ChangePassword
    Inherits Form
End Class
