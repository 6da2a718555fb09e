Public Class frmSendSMS
    Inherits Form
End Class
