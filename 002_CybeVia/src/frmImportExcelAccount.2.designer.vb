Partial Class frmImportExcelAccount
    Inherits System.Windows.Forms.Form

    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtExcelFld As CybeVia.KPListDefault
    Friend WithEvents txtMaster As CybeVia.KPListDefault
    Friend WithEvents TxtParentGrp As CybeVia.KPListBox
    Friend WithEvents TxtPath As CybeVia.KPTextBox
    Friend WithEvents KpTextBox3 As CybeVia.KPTextBox
    Friend WithEvents CmdImport As System.Windows.Forms.Button
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox2 As CybeVia.KPTextBox
    Friend WithEvents BrowseFile As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ListMaster As CybeVia.KPListDefault
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtSubUnit As CybeVia.KPListBox
    Friend WithEvents txtAltUnit As CybeVia.KPListBox
    Friend WithEvents txtUnit As CybeVia.KPListBox
    Friend WithEvents lblSubU As System.Windows.Forms.Label
    Friend WithEvents lblAltU As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CmdQuit As System.Windows.Forms.Button
    Friend WithEvents KpListFFF As CybeVia.KPListDefault
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents fldnme As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents AccParentGrp As CybeVia.KPListBox
End Class
