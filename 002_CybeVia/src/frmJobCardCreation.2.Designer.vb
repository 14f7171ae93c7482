Partial Class frmJobCardCreation
    Inherits System.Windows.Forms.Form

    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents txtProcessbom As CybeVia.KPListBox
    Friend WithEvents txtBom As CybeVia.KPListBox
    Friend WithEvents txtParty As CybeVia.KPListBox
    Friend WithEvents txtVchNo As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtNarration As CybeVia.KPTextBox
    Friend WithEvents txtItemToProduce As CybeVia.KPListBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtMainQty As CybeVia.KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblMainQty As System.Windows.Forms.Label
    Friend WithEvents txtEnableParameter As CybeVia.KPTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents ListProcess As CybeVia.KPListBox
    Friend WithEvents lblType2 As System.Windows.Forms.Label
    Friend WithEvents txtType2 As CybeVia.KPListDefault
    Friend WithEvents txtUnit As CybeVia.KPTextBox
    Friend WithEvents txtAltQty As CybeVia.KPTextBox
    Friend WithEvents lblAltQty As System.Windows.Forms.Label
    Friend WithEvents txtSubQty As CybeVia.KPTextBox
    Friend WithEvents lblSubQty As System.Windows.Forms.Label
    Friend WithEvents LblCheckListDetail As System.Windows.Forms.Label
    Friend WithEvents cmdGetAllProcess As System.Windows.Forms.Button
    Friend WithEvents cmdPickProcess As System.Windows.Forms.Button
    Friend WithEvents lblCreateStatus As Label
    Friend WithEvents txtTrackID As KPTextBox
    Friend WithEvents lblTrackID As Label
    Friend WithEvents lblCancel As Label
    Friend WithEvents lblNepaliDate As System.Windows.Forms.Label
    Friend WithEvents txtDateNepali As KPDate
End Class
