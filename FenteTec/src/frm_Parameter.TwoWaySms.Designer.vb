Partial Class frm_Parameter
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkNetSendSms As System.Windows.Forms.CheckBox
    Friend WithEvents pnl2Way As System.Windows.Forms.Panel
    Friend WithEvents rdGateUserAllow As System.Windows.Forms.RadioButton
    Friend WithEvents rdRejectVisitor As System.Windows.Forms.RadioButton
    Friend WithEvents lbltime As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtSend2WayForTime As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtSend2WayNoResponseTime As System.Windows.Forms.TextBox
    Friend WithEvents chkSend2WaySMS As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowResponse As System.Windows.Forms.CheckBox
    Friend WithEvents chkRejectResponse As System.Windows.Forms.CheckBox
    Friend WithEvents Modem As System.Windows.Forms.TabPage
    Friend WithEvents chkReadonly As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoGenerateToken As System.Windows.Forms.CheckBox
    Friend WithEvents rbTokenStartFrom1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbTokenContinuous As System.Windows.Forms.RadioButton
    Friend WithEvents chkLDAP As System.Windows.Forms.CheckBox
    Friend WithEvents txtLDAPServ As System.Windows.Forms.TextBox
    Friend WithEvents lblSerIp As System.Windows.Forms.Label
    Friend WithEvents txtLDAPSvrNm As System.Windows.Forms.TextBox
    Friend WithEvents lblSerName As System.Windows.Forms.Label
    Friend WithEvents txtldapport As System.Windows.Forms.TextBox
    Friend WithEvents lblldapport As System.Windows.Forms.Label
    Friend WithEvents chkOfflineAuthorize As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowSecurityInUserList As System.Windows.Forms.CheckBox
    Friend WithEvents cmbVehiclePass As System.Windows.Forms.ComboBox
End Class
