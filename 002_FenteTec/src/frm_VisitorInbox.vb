Public Class frm_VisitorInbox
    Inherits Form
End Class
