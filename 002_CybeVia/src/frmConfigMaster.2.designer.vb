Partial Class frmConfigMaster
    Inherits System.Windows.Forms.Form

    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabAccount As System.Windows.Forms.TabPage
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAccount As CybeVia.KPTextBox
    Friend WithEvents TabItem As System.Windows.Forms.TabPage
    Friend WithEvents cmdNext2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtItem As CybeVia.KPTextBox
    Friend WithEvents TabMatCentre As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMC As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents TabContact As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtContact As CybeVia.KPTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents ListYesNo As CybeVia.KPListDefault
    Friend WithEvents ListType As CybeVia.KPListDefault
    Friend WithEvents txtName As CybeVia.KPTextBox
    Friend WithEvents ListYesNoItem As CybeVia.KPListDefault
    Friend WithEvents ListTypeItem As CybeVia.KPListDefault
    Friend WithEvents txtNameItem As CybeVia.KPTextBox
    Friend WithEvents KpGridW2 As CybeVia.KPGridW
    Friend WithEvents ListYesNoMC As CybeVia.KPListDefault
    Friend WithEvents ListTypeMC As CybeVia.KPListDefault
    Friend WithEvents txtNameMC As CybeVia.KPTextBox
    Friend WithEvents KpGridW3 As CybeVia.KPGridW
    Friend WithEvents ListYesNoContact As CybeVia.KPListDefault
    Friend WithEvents ListTypeContact As CybeVia.KPListDefault
    Friend WithEvents txtNameContact As CybeVia.KPTextBox
    Friend WithEvents KpGridW4 As CybeVia.KPGridW
End Class
