' Works out a sales-commission amount for up to three salesmen on a voucher, one routine per
' salesman slot. Each routine reads that slot's salesman name, commission mode and rate from the
' form. It loads the salesman master to decide the basis, then writes the formatted amount and an
' explanatory label back to the slot. The voucher totals and quantities come from this class's
' public fields, which nothing in this class assigns; they must hold the voucher's figures before
' a calComm routine runs. A global configuration flag enables or disables every commission control
' of the slot on each call.
Imports GALRAZO.MasterConfig
Public Class frmAccVchSalesMan
    ''' <summary>
    ''' Amount used for Percentage mode when the salesman's applied-on setting is anything other
    ''' than 1. With 0 the label calls this the tax-inclusive amount.
    ''' </summary>
    Public tmpVchNetAmt As Double
    ''' <summary>
    ''' Amount used for Percentage mode only when the salesman master's SalesManAppliedOn equals 1.
    ''' </summary>
    Public tmpVchTaxableAmt As Double
    Public tmpPartyCode As Long
    ''' <summary>
    ''' The three quantity fields are multiplied by the rate in the matching Per Main, Per Alt and
    ''' Per Sub Qty. modes, and are also shown in the label.
    ''' </summary>
    Public tmpVchMainQty As Double
    Public tmpVchAltQty As Double
    Public tmpVchSubQty As Double
    Public ModVchcode As Long
    Public tmpItemDefaultPerApplied As Boolean
    Public tmpItemDefaultPer As Double
    Public tmpItemDefaultMode As Integer

    ''' <summary>
    ''' Recalculates slot 1. It first normalises the rate, then labels the basis from the salesman
    ''' master and sets control enablement. Last, it picks the amount formula from the exact mode
    ''' text. Unlike slots 2 and 3, it does not clear txtCommAmt1 beforehand, so a mode that matches
    ''' none of the strings leaves the previous amount on screen.
    ''' </summary>
    Private Sub calComm1()
        Dim udtSalesMan As udtMasterSalesMan
        ' Val gives 0 for empty or non-numeric-leading text, so a blank rate becomes the formatted
        ' zero. That gives the CDbl calls below parseable text. CDbl still needs the whole rate
        ' text to be numeric, because any text Val reads as nonzero is passed through unchanged.
        If Val(txtComm1.TextBox1.Text) = 0 Then
            txtComm1.TextBox1.Text = KPCurrencyFormat(0, 2)
        End If
        ' Resolves the typed salesman name to a code and loads that master record. Its
        ' SalesManAppliedOn field drives both the basis label and the choice between taxable and
        ' net amount.
        udtSalesMan = C_MConfig.LoadSalesMan(C_MS.MasterName2Code(txtSalesMan1.TextBox1.Text, 19, 0), 0, False)
        ' This basis label is written first so that the Lumpsum and per-quantity branches below
        ' can overwrite it; only Percentage mode keeps it.
        If udtSalesMan.SalesManAppliedOn = 0 Then
            lblAppliedOn1.Text = "Applied on (Tax Include Amount)"
        Else
            lblAppliedOn1.Text = "Applied on (Taxable Amount)"
        End If

        ' When separate commission is switched off in the account configuration, every slot-1
        ' commission label and input is disabled. The amount is still calculated below either way.
        If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMSepComm = False Then
            lblMode1.Enabled = False
            lblComm1.Enabled = False
            lblComAmt1.Enabled = False
            txtCommMode1.Enabled = False
            txtComm1.Enabled = False
            txtCommAmt1.Enabled = False
            lblPerQty1.Enabled = False
            lblRs1.Enabled = False
            lblAppliedOn1.Enabled = False
            lblMode1.Enabled = False
            lblComm1.Enabled = False
            lblComAmt1.Enabled = False
            txtCommMode1.Enabled = False
            txtComm1.Enabled = False
            txtCommAmt1.Enabled = False
            lblPerQty1.Enabled = False
            lblRs1.Enabled = False
            lblAppliedOn1.Enabled = False
        Else
            lblMode1.Enabled = True
            lblComm1.Enabled = True
            lblComAmt1.Enabled = True
            txtCommMode1.Enabled = True
            txtComm1.Enabled = True
            txtCommAmt1.Enabled = True
            lblPerQty1.Enabled = True
            lblRs1.Enabled = True
            lblAppliedOn1.Enabled = True
            lblMode1.Enabled = True
            lblComm1.Enabled = True
            lblComAmt1.Enabled = True
            txtCommMode1.Enabled = True
            txtComm1.Enabled = True
            txtCommAmt1.Enabled = True
            lblPerQty1.Enabled = True
            lblRs1.Enabled = True
            lblAppliedOn1.Enabled = True
        End If
        ' Only a value of exactly 1 selects the taxable amount; every other value, 0 included,
        ' takes the net-amount path in the Else branch.
        If udtSalesMan.SalesManAppliedOn = 1 Then
            If txtCommMode1.TextBox1.Text = "Percentage" Then
                ' Percentage of the taxable amount. Example: tmpVchTaxableAmt 10000 and rate 2.5
                ' gives 10000 × 2.5 / 100 = 250.
                txtCommAmt1.TextBox1.Text = KPCurrencyFormat(tmpVchTaxableAmt * CDbl(txtComm1.TextBox1.Text) / 100.0#, 2)
            ElseIf txtCommMode1.TextBox1.Text = "Lumpsum Amt" Then
                ' Lumpsum copies the rate straight into the amount; no voucher figure is involved.
                txtCommAmt1.TextBox1.Text = KPCurrencyFormat(CDbl(txtComm1.TextBox1.Text), 2)
                lblAppliedOn1.Text = "Applied on Lumpsum Amount"
            ElseIf txtCommMode1.TextBox1.Text = "Per Main Qty." Then
                ' Per-quantity modes multiply the quantity by the rate. Example: tmpVchMainQty 12
                ' at rate 3.5 gives 42. The label is replaced with the two factors so the user can
                ' see how the amount was formed.
                txtCommAmt1.TextBox1.Text = KPCurrencyFormat(tmpVchMainQty * CDbl(txtComm1.TextBox1.Text), 2)
                lblAppliedOn1.Text = KPCurrencyFormat(tmpVchMainQty, 2) & " x " & KPCurrencyFormat(CDbl(txtComm1.TextBox1.Text), 2)
            ElseIf txtCommMode1.TextBox1.Text = "Per Alt Qty." Then
                txtCommAmt1.TextBox1.Text = KPCurrencyFormat(tmpVchAltQty * CDbl(txtComm1.TextBox1.Text), 2)
                lblAppliedOn1.Text = KPCurrencyFormat(tmpVchAltQty, 2) & " x " & KPCurrencyFormat(CDbl(txtComm1.TextBox1.Text), 2)
            ElseIf txtCommMode1.TextBox1.Text = "Per Sub Qty." Then
                txtCommAmt1.TextBox1.Text = KPCurrencyFormat(tmpVchSubQty * CDbl(txtComm1.TextBox1.Text), 2)
                lblAppliedOn1.Text = KPCurrencyFormat(tmpVchSubQty, 2) & " x " & KPCurrencyFormat(CDbl(txtComm1.TextBox1.Text), 2)
            End If
        Else
            If txtCommMode1.TextBox1.Text = "Percentage" Then
                ' The net-amount percentage reads the rate with Val rather than CDbl, so this
                ' single formula tolerates trailing non-numeric text. Example: net 5000 at 2 gives
                ' 100.
                txtCommAmt1.TextBox1.Text = KPCurrencyFormat(tmpVchNetAmt * Val(txtComm1.TextBox1.Text) / 100.0#, 2)
            ElseIf txtCommMode1.TextBox1.Text = "Lumpsum Amt" Then
                txtCommAmt1.TextBox1.Text = KPCurrencyFormat(CDbl(txtComm1.TextBox1.Text), 2)
                lblAppliedOn1.Text = "Applied on Lumpsum Amount"
            ElseIf txtCommMode1.TextBox1.Text = "Per Main Qty." Then
                txtCommAmt1.TextBox1.Text = KPCurrencyFormat(tmpVchMainQty * CDbl(txtComm1.TextBox1.Text), 2)
                lblAppliedOn1.Text = KPCurrencyFormat(tmpVchMainQty, 2) & " x " & KPCurrencyFormat(CDbl(txtComm1.TextBox1.Text), 2)
            ElseIf txtCommMode1.TextBox1.Text = "Per Alt Qty." Then
                txtCommAmt1.TextBox1.Text = KPCurrencyFormat(tmpVchAltQty * CDbl(txtComm1.TextBox1.Text), 2)
                lblAppliedOn1.Text = KPCurrencyFormat(tmpVchAltQty, 2) & " x " & KPCurrencyFormat(CDbl(txtComm1.TextBox1.Text), 2)
            ElseIf txtCommMode1.TextBox1.Text = "Per Sub Qty." Then
                txtCommAmt1.TextBox1.Text = KPCurrencyFormat(tmpVchSubQty * CDbl(txtComm1.TextBox1.Text), 2)
                lblAppliedOn1.Text = KPCurrencyFormat(tmpVchSubQty, 2) & " x " & KPCurrencyFormat(CDbl(txtComm1.TextBox1.Text), 2)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same calculation as slot 1 for the second salesman, with three differences. The amount box
    ''' is reset before recalculation, an unmatched mode on the net path explicitly yields zero, and
    ''' the enable or disable block runs after the calculation instead of before.
    ''' </summary>
    Private Sub calComm2()
        ' Blanking the amount makes the Val check below always replace it with formatted zero. Any
        ' mode string that matches no branch therefore ends with a zero amount rather than a stale
        ' one.
        txtCommAmt2.TextBox1.Text = ""
        Dim udtSalesman As udtMasterSalesMan
        If Val(txtComm2.TextBox1.Text) = 0 Then
            txtComm2.TextBox1.Text = KPCurrencyFormat(0, 2)
        End If
        If Val(txtCommAmt2.TextBox1.Text) = 0 Then
            txtCommAmt2.TextBox1.Text = KPCurrencyFormat(0, 2)
        End If
        udtSalesman = C_MConfig.LoadSalesMan(C_MS.MasterName2Code(txtSalesMan2.TextBox1.Text, 19, 0), 0, False)
        ' The basis label is set before the mode branches, which overwrite it for Lumpsum and the
        ' per-quantity modes.
        If udtSalesman.SalesManAppliedOn = 0 Then 'Tax Include Amt
            lblAppliedOn2.Text = "Applied on (Tax Include Amount)"
        Else
            lblAppliedOn2.Text = "Applied on (Taxable Amount)"
        End If
        ' As in slot 1, exactly 1 means taxable amount and any other value uses tmpVchNetAmt.
        If udtSalesman.SalesManAppliedOn = 1 Then
            If txtCommMode2.TextBox1.Text = "Percentage" Then
                ' Example: taxable 8000 at 1.5 percent gives 120.
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat(tmpVchTaxableAmt * CDbl(txtComm2.TextBox1.Text) / 100.0#, 2)
            ElseIf txtCommMode2.TextBox1.Text = "Lumpsum Amt" Then
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat(CDbl(txtComm2.TextBox1.Text), 2)
                lblAppliedOn2.Text = "Applied on Lumpsum Amount"
            ElseIf txtCommMode2.TextBox1.Text = "Per Main Qty." Then
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat(tmpVchMainQty * CDbl(txtComm2.TextBox1.Text), 2)
                lblAppliedOn2.Text = KPCurrencyFormat(tmpVchMainQty, 2) & " x " & KPCurrencyFormat(CDbl(txtComm2.TextBox1.Text), 2)
            ElseIf txtCommMode2.TextBox1.Text = "Per Alt Qty." Then
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat(tmpVchAltQty * CDbl(txtComm2.TextBox1.Text), 2)
                lblAppliedOn2.Text = KPCurrencyFormat(tmpVchAltQty, 2) & " x " & KPCurrencyFormat(CDbl(txtComm2.TextBox1.Text), 2)
            ElseIf txtCommMode2.TextBox1.Text = "Per Sub Qty." Then
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat(tmpVchSubQty * CDbl(txtComm2.TextBox1.Text), 2)
                lblAppliedOn2.Text = KPCurrencyFormat(tmpVchSubQty, 2) & " x " & KPCurrencyFormat(CDbl(txtComm2.TextBox1.Text), 2)
            End If
        Else
            If txtCommMode2.TextBox1.Text = "Percentage" Then
                ' Net-amount percentage, again parsed with Val. Example: net 8000 at 1.5 gives
                ' 120.
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat(tmpVchNetAmt * Val(txtComm2.TextBox1.Text) / 100.0#, 2)
            ElseIf txtCommMode2.TextBox1.Text = "Lumpsum Amt" Then
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat(CDbl(txtComm2.TextBox1.Text), 2)
                lblAppliedOn2.Text = "Applied on Lumpsum Amount"
            ElseIf txtCommMode2.TextBox1.Text = "Per Main Qty." Then
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat(tmpVchMainQty * CDbl(txtComm2.TextBox1.Text), 2)
                lblAppliedOn2.Text = KPCurrencyFormat(tmpVchMainQty, 2) & " x " & KPCurrencyFormat(CDbl(txtComm2.TextBox1.Text), 2)
            ElseIf txtCommMode2.TextBox1.Text = "Per Alt Qty." Then
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat(tmpVchAltQty * CDbl(txtComm2.TextBox1.Text), 2)
                lblAppliedOn2.Text = KPCurrencyFormat(tmpVchAltQty, 2) & " x " & KPCurrencyFormat(CDbl(txtComm2.TextBox1.Text), 2)
            ElseIf txtCommMode2.TextBox1.Text = "Per Sub Qty." Then
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat(tmpVchSubQty * CDbl(txtComm2.TextBox1.Text), 2)
                lblAppliedOn2.Text = KPCurrencyFormat(tmpVchSubQty, 2) & " x " & KPCurrencyFormat(CDbl(txtComm2.TextBox1.Text), 2)
            Else
                ' Any mode text other than the five known strings gives a zero commission on the
                ' net-amount path.
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat(0, 2)
            End If
        End If
        ' Enablement is applied after the amount is written, so a disabled slot still shows its
        ' recalculated figure.
        If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMSepComm = False Then
            lblMode2.Enabled = False
            lblComm2.Enabled = False
            lblComAmt2.Enabled = False
            txtCommMode2.Enabled = False
            txtComm2.Enabled = False
            txtCommAmt2.Enabled = False
            lblPerQty2.Enabled = False
            lblRs2.Enabled = False
            lblAppliedOn2.Enabled = False
            lblMode2.Enabled = False
            lblComm2.Enabled = False
            lblComAmt2.Enabled = False
            txtCommMode2.Enabled = False
            txtComm2.Enabled = False
            txtCommAmt2.Enabled = False
            lblPerQty2.Enabled = False
            lblRs2.Enabled = False
            lblAppliedOn2.Enabled = False
        Else
            lblMode2.Enabled = True
            lblComm2.Enabled = True
            lblComAmt2.Enabled = True
            txtCommMode2.Enabled = True
            txtComm2.Enabled = True
            txtCommAmt2.Enabled = True
            lblPerQty2.Enabled = True
            lblRs2.Enabled = True
            lblAppliedOn2.Enabled = True
            lblMode2.Enabled = True
            lblComm2.Enabled = True
            lblComAmt2.Enabled = True
            txtCommMode2.Enabled = True
            txtComm2.Enabled = True
            txtCommAmt2.Enabled = True
            lblPerQty2.Enabled = True
            lblRs2.Enabled = True
            lblAppliedOn2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Third-salesman copy of calComm2. It resets the amount, normalises zero input, picks taxable
    ''' or net basis from the master, and applies the separate-commission enable flag last.
    ''' </summary>
    Private Sub calComm3()
        ' Cleared so the Val test on the next lines resets it to formatted zero before any formula
        ' runs.
        txtCommAmt3.TextBox1.Text = ""
        Dim udtSalesMan As udtMasterSalesMan
        If Val(txtComm3.TextBox1.Text) = 0 Then
            txtComm3.TextBox1.Text = KPCurrencyFormat(0, 2)
        End If
        If Val(txtCommAmt3.TextBox1.Text) = 0 Then
            txtCommAmt3.TextBox1.Text = KPCurrencyFormat(0, 2)
        End If

        ' The name-to-code lookup and master load repeat per call, so the basis reflects whichever
        ' salesman name slot 3 currently holds.
        udtSalesMan = C_MConfig.LoadSalesMan(C_MS.MasterName2Code(txtSalesMan3.TextBox1.Text, 19, 0), 0, False)

        If udtSalesMan.SalesManAppliedOn = 0 Then 'Tax Include Amt
            lblAppliedOn3.Text = "Applied on (Tax Include Amount)"
        Else
            lblAppliedOn3.Text = "Applied on (Taxable Amount)"
        End If
        ' Exactly 1 chooses tmpVchTaxableAmt; all other values fall to the net-amount branch.
        If udtSalesMan.SalesManAppliedOn = 1 Then
            If txtCommMode3.TextBox1.Text = "Percentage" Then
                ' Example: taxable 20000 at 0.75 percent gives 150.
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat(tmpVchTaxableAmt * CDbl(txtComm3.TextBox1.Text) / 100.0#, 2)
            ElseIf txtCommMode3.TextBox1.Text = "Lumpsum Amt" Then
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat(CDbl(txtComm3.TextBox1.Text), 2)
                lblAppliedOn3.Text = "Applied on Lumpsum Amount"
            ElseIf txtCommMode3.TextBox1.Text = "Per Main Qty." Then
                ' Example: tmpVchMainQty 40 at 0.5 gives 20, with the label reading the quantity
                ' times the rate.
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat(tmpVchMainQty * CDbl(txtComm3.TextBox1.Text), 2)
                lblAppliedOn3.Text = KPCurrencyFormat(tmpVchMainQty, 2) & " x " & KPCurrencyFormat(CDbl(txtComm3.TextBox1.Text), 2)
            ElseIf txtCommMode3.TextBox1.Text = "Per Alt Qty." Then
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat(tmpVchAltQty * CDbl(txtComm3.TextBox1.Text), 2)
                lblAppliedOn3.Text = KPCurrencyFormat(tmpVchAltQty, 2) & " x " & KPCurrencyFormat(CDbl(txtComm3.TextBox1.Text), 2)
            ElseIf txtCommMode3.TextBox1.Text = "Per Sub Qty." Then
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat(tmpVchSubQty * CDbl(txtComm3.TextBox1.Text), 2)
                lblAppliedOn3.Text = KPCurrencyFormat(tmpVchSubQty, 2) & " x " & KPCurrencyFormat(CDbl(txtComm3.TextBox1.Text), 2)
            End If
        Else
            If txtCommMode3.TextBox1.Text = "Percentage" Then
                ' Example: net 20000 at 0.75 gives 150; Val reads the rate here.
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat(tmpVchNetAmt * Val(txtComm3.TextBox1.Text) / 100.0#, 2)
            ElseIf txtCommMode3.TextBox1.Text = "Lumpsum Amt" Then
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat(CDbl(txtComm3.TextBox1.Text), 2)
                lblAppliedOn3.Text = "Applied on Lumpsum Amount"
            ElseIf txtCommMode3.TextBox1.Text = "Per Main Qty." Then
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat(tmpVchMainQty * CDbl(txtComm3.TextBox1.Text), 2)
                lblAppliedOn3.Text = KPCurrencyFormat(tmpVchMainQty, 2) & " x " & KPCurrencyFormat(CDbl(txtComm3.TextBox1.Text), 2)
            ElseIf txtCommMode3.TextBox1.Text = "Per Alt Qty." Then
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat(tmpVchAltQty * CDbl(txtComm3.TextBox1.Text), 2)
                lblAppliedOn3.Text = KPCurrencyFormat(tmpVchAltQty, 2) & " x " & KPCurrencyFormat(CDbl(txtComm3.TextBox1.Text), 2)
            ElseIf txtCommMode3.TextBox1.Text = "Per Sub Qty." Then
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat(tmpVchSubQty * CDbl(txtComm3.TextBox1.Text), 2)
                lblAppliedOn3.Text = KPCurrencyFormat(tmpVchSubQty, 2) & " x " & KPCurrencyFormat(CDbl(txtComm3.TextBox1.Text), 2)
            Else
                ' An unrecognised mode yields zero on the net-amount path, matching calComm2.
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat(0, 2)
            End If
        End If
        ' Unlike calComm1, disabling happens after the calculation, so the amount field is already
        ' filled when it is greyed out.
        If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMSepComm = False Then
            lblMode3.Enabled = False
            lblComm3.Enabled = False
            lblComAmt3.Enabled = False
            txtCommMode3.Enabled = False
            txtComm3.Enabled = False
            txtCommAmt3.Enabled = False
            lblPerQty3.Enabled = False
            lblRs3.Enabled = False
            lblAppliedOn3.Enabled = False
            lblMode3.Enabled = False
            lblComm3.Enabled = False
            lblComAmt3.Enabled = False
            txtCommMode3.Enabled = False
            txtComm3.Enabled = False
            txtCommAmt3.Enabled = False
            lblPerQty3.Enabled = False
            lblRs3.Enabled = False
            lblAppliedOn3.Enabled = False

        Else
            lblMode3.Enabled = True
            lblComm3.Enabled = True
            lblComAmt3.Enabled = True
            txtCommMode3.Enabled = True
            txtComm3.Enabled = True
            txtCommAmt3.Enabled = True
            lblPerQty3.Enabled = True
            lblRs3.Enabled = True
            lblAppliedOn3.Enabled = True
            lblMode3.Enabled = True
            lblComm3.Enabled = True
            lblComAmt3.Enabled = True
            txtCommMode3.Enabled = True
            txtComm3.Enabled = True
            txtCommAmt3.Enabled = True
            lblPerQty3.Enabled = True
            lblRs3.Enabled = True
            lblAppliedOn3.Enabled = True
        End If
    End Sub

End Class
