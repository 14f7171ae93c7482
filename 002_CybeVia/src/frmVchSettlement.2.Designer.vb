Partial Class frmVchSettlement
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtAccCash As KPListBox
    Friend WithEvents txtAccCard1 As KPListBox
    Friend WithEvents txtAccCard2 As KPListBox
    Friend WithEvents txtAccCard3 As KPListBox
    Friend WithEvents txtAccCheque As KPListBox
    Friend WithEvents txtAccParty As KPListBox
    Friend WithEvents lblAccParty As System.Windows.Forms.Label
    Friend WithEvents lblAccCheque As System.Windows.Forms.Label
    Friend WithEvents lblAccCard3 As System.Windows.Forms.Label
    Friend WithEvents lblAccCard2 As System.Windows.Forms.Label
    Friend WithEvents lblAccCard1 As System.Windows.Forms.Label
    Friend WithEvents lblAccCash As System.Windows.Forms.Label
    Friend WithEvents lblAdjust As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents txtNarrCheque As KPTextBox
    Friend WithEvents lblNarrCheque As System.Windows.Forms.Label
    Friend WithEvents txtNarrCard3 As KPTextBox
    Friend WithEvents lblNarrCard3 As System.Windows.Forms.Label
    Friend WithEvents txtNarrCard2 As KPTextBox
    Friend WithEvents lblNarrCard2 As System.Windows.Forms.Label
    Friend WithEvents txtNarrCard1 As KPTextBox
    Friend WithEvents lblNarrCard1 As System.Windows.Forms.Label
    Friend WithEvents txtNarrCash As KPTextBox
    Friend WithEvents lblNarrCash As System.Windows.Forms.Label
    Friend WithEvents txtPartyAmt As KPTextBox
    Friend WithEvents txtChequeAmt As KPTextBox
    Friend WithEvents txtCard3Amt As KPTextBox
    Friend WithEvents txtCard2Amt As KPTextBox
    Friend WithEvents txtCardAmt As KPTextBox
    Friend WithEvents txtCashAmt As KPTextBox
    Friend WithEvents lblCaptionParty As System.Windows.Forms.Label
    Friend WithEvents lblCaptionCheque As System.Windows.Forms.Label
    Friend WithEvents lblCaptionCard3 As System.Windows.Forms.Label
    Friend WithEvents lblCaptionCard2 As System.Windows.Forms.Label
    Friend WithEvents lblCaptionCard1 As System.Windows.Forms.Label
    Friend WithEvents lblTotalAmt As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
End Class
