' TDS on an expense booked against a party in an accounting voucher. The rate comes from the TDS
' account's rates for the party's payee category (with or without PAN); the tax can be edited.
' OK hands back the TDS account (TDS_DutyAccCode, its name as the grid shows accounts), the tax
' (TDS_TaxAmt), the party's amount after the tax (TDS_AccAmt) and a narration (TDS_Narr);
' Cancel hands back nothing.
Public Class FrmTDSCalculate
    Inherits Form
    Public TDS_Acc, Payee_Code, Acc_Code As Long
    Public ExpAmt As Double
    Public Acc_Name, Vch_No, Vch_Date As String
    Private ReadOnly txtRate As New TextBox With {.Left = 180, .Width = 120, .TextAlign = HorizontalAlignment.Right}
    Private ReadOnly txtTax As New TextBox With {.Left = 180, .Width = 120, .TextAlign = HorizontalAlignment.Right}
    Private ReadOnly txtNarr As New TextBox With {.Left = 180, .Width = 380}

    Private Sub AddRow(Caption As String, Box As Control, Top As Integer)
        Controls.Add(New Label With {.Text = Caption, .Left = 16, .Top = Top + 3, .Width = 160})
        Box.Top = Top
        Controls.Add(Box)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        GlobalConstant.TDS_DutyAccCode = "" : GlobalConstant.TDS_TaxAmt = 0 : GlobalConstant.TDS_AccAmt = 0 : GlobalConstant.TDS_Narr = ""
        Dim Rates As MasterService.udtTDSTCSConfig = GlobalConstant.C_MS.GetTDSTCSDetails(TDS_Acc, Payee_Code)
        Dim HasPAN As Boolean = Len(Trim(GlobalConstant.C_MS.CheckAccITPAN(Acc_Code))) > 0
        txtRate.Text = GlobalConstant.KPCurrencyFormat(If(HasPAN, Rates.TDSWithPANPer, Rates.TDSWithoutPANPer), 2)
        AddRow("Party", New Label With {.Text = Acc_Name, .Width = 380}, 12)
        AddRow("TDS Account", New Label With {.Text = GlobalConstant.C_MS.MasterCode2Name(TDS_Acc), .Width = 380}, 38)
        AddRow("Expense Amount", New Label With {.Text = GlobalConstant.KPCurrencyFormat(ExpAmt, 2), .Width = 120}, 64)
        AddRow("TDS % " & If(HasPAN, "(with PAN)", "(without PAN)"), txtRate, 90)
        AddRow("TDS Amount", txtTax, 116)
        AddRow("Narration", txtNarr, 142)
        AddHandler txtRate.TextChanged, Sub() Recalculate()
        Recalculate()
        AddButtons(Me, "TDS Calculation", AddressOf Save)
        ClientSize = New Size(580, ClientSize.Height)
        MyBase.OnLoad(e)
    End Sub

    Private Sub Recalculate()
        txtTax.Text = GlobalConstant.KPCurrencyFormat(ExpAmt * Val(txtRate.Text) / 100, 2)
        txtNarr.Text = "TDS deducted @ " & Val(txtRate.Text) & "% on " & GlobalConstant.KPCurrencyFormat(ExpAmt, 2) & " (Vch No. " & Vch_No & " dt. " & Vch_Date & ")"
    End Sub

    Private Sub Save(sender As Object, e As EventArgs)
        If Val(txtTax.Text) > 0 Then
            GlobalConstant.TDS_DutyAccCode = GlobalConstant.C_MS.MasterCode2Name(TDS_Acc)
            GlobalConstant.TDS_TaxAmt = Val(txtTax.Text)
            GlobalConstant.TDS_AccAmt = ExpAmt - Val(txtTax.Text)
            GlobalConstant.TDS_Narr = txtNarr.Text
        End If
        Close()
    End Sub
End Class
