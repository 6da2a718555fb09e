Partial Class frm_GatePassNoAuthorization
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents dtgPersonsToMeet As System.Windows.Forms.DataGridView
    Friend WithEvents numPersonsAccompanying As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtTokenNo As System.Windows.Forms.TextBox
    Friend WithEvents lblTokenNo As System.Windows.Forms.Label
    Friend WithEvents cmbPurpose As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVisitType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVisitorType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPersonTomeet As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVisitorName As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCity As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAddress As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOrganization As System.Windows.Forms.ComboBox
    Friend WithEvents txtRemarks As System.Windows.Forms.TextBox
    Friend WithEvents lblRemarks As System.Windows.Forms.Label
    Friend WithEvents txtMaterialsWithVisitor As System.Windows.Forms.TextBox
    Friend WithEvents lblMaterials As System.Windows.Forms.Label
    Friend WithEvents txtVehicleDetails As System.Windows.Forms.TextBox
    Friend WithEvents lblVehicleDetails As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtExpectedDuration As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtAlternatePerson As System.Windows.Forms.TextBox
    Friend WithEvents lblPurpose As System.Windows.Forms.Label
    Friend WithEvents lblVisitType As System.Windows.Forms.Label
    Friend WithEvents txtVisitTime As System.Windows.Forms.TextBox
    Friend WithEvents txtVisitDate As System.Windows.Forms.TextBox
    Friend WithEvents txtVisitorPhoneNo As System.Windows.Forms.TextBox
End Class
