Partial Public Class frmVchPackingList
    Inherits System.Windows.Forms.Form

    ' The Type box offers the two kinds of voucher a packing list is made against, whose text txtParty_Text_Validate
    ' turns into the voucher type of the party's vouchers still to be packed (Against Sales 9, Against Challan 11);
    ' a new voucher starts on the first.
    Private Sub PackType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtType2.ListBox1.Items.Clear()
        txtType2.ListBox1.Items.AddRange(New Object() {"Against Sales", "Against Challan"})
        If txtType2.TextBox1.Text = "" Then txtType2.TextBox1.Text = "Against Sales" : txtType2.ListBox1.Text = "Against Sales"
    End Sub

    ' The voucher's Type as LoadModify_InvData reads it back into the box (1 Against Challan, 24 Against Sales).
    Private Function PackTypeCode() As Long
        Return If(txtType2.TextBox1.Text = "Against Challan", 1, If(txtType2.TextBox1.Text = "Against Sales", 24, 0))
    End Function
End Class
