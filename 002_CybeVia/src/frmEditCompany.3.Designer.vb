Partial Class frmEditCompany
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtTDSTCSCircle As KPTextBox
    Friend WithEvents txtTANNo As KPTextBox
    Friend WithEvents txtTCSReporting As KPTextBox
    Friend WithEvents txtTDSReport As KPTextBox
    Friend WithEvents txtPan As KPTextBox
    Friend WithEvents txtTelNo As KPTextBox
    Friend WithEvents txtEMail As KPTextBox
    Friend WithEvents txtName As KPTextBox
    Friend WithEvents lblTanNo As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabTDSTCS As System.Windows.Forms.TabPage
    Friend WithEvents txtPayers As KPListDefault
    Friend WithEvents lblPayer As System.Windows.Forms.Label
    Friend WithEvents lblEduSheTDS As System.Windows.Forms.Label
    Friend WithEvents lblTDSTCScircle As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents txtFax As KPTextBox
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents Next2 As System.Windows.Forms.Button
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents Next3 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtAuthentication As KPTextBox
    Friend WithEvents txtTIN As KPTextBox
    Friend WithEvents txtIRDNormal As KPTextBox
End Class
