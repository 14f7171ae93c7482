Partial Class frmInventryVch
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents KpGridW2 As CybeVia.KPGridW
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents txtVchNo As CybeVia.KPTextBox
    Friend WithEvents lblVchno As System.Windows.Forms.Label
    Friend WithEvents txtCashCredit As CybeVia.KPListDefault
    Friend WithEvents txtMatCent As CybeVia.KPListBox
    Friend WithEvents txtITC As CybeVia.KPListDefault
    Friend WithEvents txtSaleType As CybeVia.KPListBox
    Friend WithEvents lblCashCredit As System.Windows.Forms.Label
    Friend WithEvents txtReverseCharge As CybeVia.KPListDefault
    Friend WithEvents lblReverse As System.Windows.Forms.Label
    Friend WithEvents txtSalesAccount As CybeVia.KPListBox
    Friend WithEvents txtNarration1 As CybeVia.KPTextBox
    Friend WithEvents txtNarration2 As CybeVia.KPTextBox
    Friend WithEvents lblITC As System.Windows.Forms.Label
    Friend WithEvents lblRemark2 As System.Windows.Forms.Label
    Friend WithEvents lblSalePurType As System.Windows.Forms.Label
    Friend WithEvents lblParty As System.Windows.Forms.Label
    Friend WithEvents lblMC As System.Windows.Forms.Label
    Friend WithEvents lblCurBalance As System.Windows.Forms.Label
    Friend WithEvents lblRemark1 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPagePrvBill As System.Windows.Forms.TabPage
    Friend WithEvents ListPrvBill As System.Windows.Forms.ListView
    Friend WithEvents TabPageParty As System.Windows.Forms.TabPage
    Friend WithEvents ListParty As System.Windows.Forms.ListView
    Friend WithEvents TabPageItem As System.Windows.Forms.TabPage
    Friend WithEvents ListItem As System.Windows.Forms.ListView
    Friend WithEvents TabPageSubDetails As System.Windows.Forms.TabPage
    Friend WithEvents TabPageTaxSumm As System.Windows.Forms.TabPage
    Friend WithEvents lblTotalTaxSummary As System.Windows.Forms.Label
    Friend WithEvents lblTotalsIGST As System.Windows.Forms.Label
    Friend WithEvents lblTotalsSGST As System.Windows.Forms.Label
    Friend WithEvents lblTotals As System.Windows.Forms.Label
    Friend WithEvents VchImage3 As System.Windows.Forms.PictureBox
    Friend WithEvents VchImage2 As System.Windows.Forms.PictureBox
    Friend WithEvents VchImage1 As System.Windows.Forms.PictureBox
    Friend WithEvents ItemImage As System.Windows.Forms.PictureBox
End Class
