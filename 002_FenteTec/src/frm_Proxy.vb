Public Class frm_Proxy
    Inherits Form
    Public Proxyflg As Boolean
    Friend WithEvents lblProxy As New Label
End Class
