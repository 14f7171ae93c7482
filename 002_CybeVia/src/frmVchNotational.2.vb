Partial Public Class frmVchNotational
    ' The notional amount follows the typed figure: a percentage of the "Calculate On" amount, a
    ' rate per unit of the main, alt or sub quantity, or the lump sum itself (Lumsum).
    Private Sub txtItemMRP_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Figure As Double = Val(Replace(txtItemMRP.TextBox1.Text, ",", ""))
        Dim Amt As Double
        If udtConfigNotationalDetails.NotionalCalOn = NotionalCalOn_Lumsum Then
            Amt = Figure
        ElseIf lblPerAmt.Text = "%" Then
            Amt = tmpAmtCalculateOn * Figure / 100
        Else
            Amt = tmpAmtCalculateOn * Figure
        End If
        lblCalAmt.Text = KPCurrencyFormat(Amt, 2)
    End Sub
End Class
