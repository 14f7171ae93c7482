Partial Public Class frmInventryVch
    Dim ItemRefLoaded As Boolean
    ' Tran1's type and MatIssRecType hold the place of the voucher's type and mode texts in the lists LoadModify_InvData reads them back with.
    Const SavedTypeTexts As String = "Direct|Against Challan|Against Indent|Against Job Order|Against Job Work|Against Open Order|Against Open Quote|Against Order|Against Production Order|Against Quote|Against Requisition|Against RGP In|Against RGP Out||||Against Work Order|Against Job Work|Stock Transfer|Process Transfer|Against Stock Transfer|Against Process Transfer|Consumption|Against Open Work Order|Against Sales"
    Friend Const SavedModeTexts As String = "Fixed Mode|Challan Reversal|Issued after Job Work|Issued for Job Work|Job Order|NRGP - Non Returnable Goods|Open Mode|Open Order|Purchase Challan|Purchase Return Challan|Received after Job Work|Received for Job Work|RGP - Returnable Goods|Sales Challan|Sales Return Challan|In-House Requisitions|Production Order|Purchase Requisitions|Job Issue|Consumption"

    ' First activation: the References button shows for the voucher types its menu serves (cmdReferences_Click), and a
    ' voucher opened for modifying gets its saved item references back as working rows, which its save writes again.
    Private Sub ItemRef_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        If ItemRefLoaded Then Exit Sub
        ItemRefLoaded = True
        cmdReferences.Visible = Array.IndexOf(New Long() {26, 27, 12, 13, 9, 2}, CLng(InventryVchtype)) >= 0
        If ModVchCode > 0 Then SaveData.LoadInvVoucherItemRef(ModVchCode, FormID)
    End Sub

    ' Enter on the party list validates the party as leaving the box does (the control raises only one of the two).
    Private Sub txtParty_Entered(ByVal sender As Object, ByVal e As EventArgs) Handles txtParty.Text_Validate
        txtParty_TextLostFocus_Validate(sender, e)
    End Sub

    Private Sub SavedType_Text_Change(ByVal sender As Object, ByVal e As EventArgs) Handles txtType2.Text_Change, txtMode.Text_Change
        vchData.Type = Array.IndexOf(Split(SavedTypeTexts, "|"), txtType2.TextBox1.Text)
        vchData.MatIssRecType = Array.IndexOf(Split(SavedModeTexts, "|"), txtMode.TextBox1.Text)
    End Sub
End Class
