' Collects the details of the original invoice that a voucher refers back to, reading and writing
' them through the shared udtPurchaseVch_Det. Load copies that structure's values into the
' controls, chooses between the IGST field and the CGST/SGST pair, and queries C_NMS for the
' voucher's type label. Saving copies the controls back and closes. Entering or picking a voucher
' number looks that voucher up for the party in udtPurchaseVch_Det.PurPartyCode and refills the
' date and amounts from it. Load and the lookups read tmpVchType, StateNameString and tempvchdate,
' so these need values before the form is shown.
Imports GALRAZO

Public Class frmOrginalPurchase
    Public FormID As String
    Public tmpVchcashAmt As Double
    Public tmpCashReturn As Double
    Public tmpCashTender As Double
    ''' <summary>
    ''' Only 3 and 10 are handled: they choose the sale or purchase wording in Load and the code
    ''' passed to GetPurchaseVch_Details.
    ''' </summary>
    Public tmpVchType As Long
    ''' <summary>
    ''' Compared in Load with the company's State; when they differ and the stored amounts allow it,
    ''' the IGST layout is shown.
    ''' </summary>
    Public StateNameString As String
    ''' <summary>
    ''' Passed on to the voucher picker opened by Alt+F.
    ''' </summary>
    Public tempvchdate As Date

    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape closes without saving, F2 runs the same save as the button (which also closes), and
    ''' Alt+F opens the voucher picker.
    ''' </summary>
    Private Sub frmVchTendered_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        If e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If

        If e.KeyCode = Keys.F And e.Alt = True Then
            cmdAltF_Click(sender, e)
        Else
        End If

    End Sub
    ''' <summary>
    ''' Writes every field back into udtPurchaseVch_Det whether changed or not, then closes; the Y/N
    ''' boxes become booleans through MasterYesNo2TrueFalse, and the date is read from
    ''' TextDateBefore, the same property Load sets.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        udtPurchaseVch_Det.PurVchDate = txtDateNepali.TextDateBefore
        udtPurchaseVch_Det.VchTaxableAmt = txtPurTaxAmt.TextBox1.Text
        udtPurchaseVch_Det.IGSTAmt = txtIGSTAmt.TextBox1.Text
        udtPurchaseVch_Det.CGSTAmt = txtCGSTAmt.TextBox1.Text
        udtPurchaseVch_Det.SGSTAmt = txtSGSTAmt.TextBox1.Text
        udtPurchaseVch_Det.PickItemdetails = MasterYesNo2TrueFalse(txtPickInvoice.TextBox1.Text)
        udtPurchaseVch_Det.PurVchNo = txtVchNo.TextBox1.Text
        udtPurchaseVch_Det.PickLastPurPrice = MasterYesNo2TrueFalse(txtPickLastPurPrice.TextBox1.Text)


        Me.Close()
    End Sub
    Private Sub txtVchCashTender_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVchNo.Load

    End Sub
    Private Sub txtVchCashTender_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVchNo.Text_Change

    End Sub
    ''' <summary>
    ''' Runs when the voucher number is validated, and is also called directly by cmdAltF_Click
    ''' after a pick.
    ''' </summary>
    Private Sub txtVchNo_Text_Validate(ByVal sender As Object) Handles txtVchNo.Text_Validate
        Dim tmpambc As NewMasterService.udtPurchaseVch_Details
        Dim tmpTranNo As String = txtVchNo.TextBox1.Text
        ' Right-aligns the number in 20 characters, e.g. "123" becomes 17 spaces then "123", the
        ' same padding Load uses for its lookup.
        tmpTranNo = tmpTranNo.PadLeft(20, CType(" ", Char))
        ' Type 3 queries with code 9 and type 10 with code 2; other types make no query.
        If tmpVchType = 3 Then
            tmpambc = C_NMS.GetPurchaseVch_Details(9, udtPurchaseVch_Det.PurPartyCode, tmpTranNo, GlobalConstant.ConfDefaultInfoVij.DateFormat, GlobalConstant.ConfDefaultInfoVij.DateSeparator)
        ElseIf tmpVchType = 10 Then
            tmpambc = C_NMS.GetPurchaseVch_Details(2, udtPurchaseVch_Det.PurPartyCode, tmpTranNo, GlobalConstant.ConfDefaultInfoVij.DateFormat, GlobalConstant.ConfDefaultInfoVij.DateSeparator)
        End If


        If tmpambc.Response = "NOVchFound" Then 'No records found 

            ' Reset so that, unless the dialog sets another value, the answer counts as 0; 0 or 27
            ' sends focus back to the number, while any other value keeps the typed number and
            ' leaves the fields as they were.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Original Voucher No. Not Found !"
            frmMsgYesNo.lblMsg.Text = "Original Vch. No. does not exist. Do you want to continue ?"

            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            If YesNoClick = 0 Or YesNoClick = 27 Then
                txtVchNo.Focus()
            Else
            End If
        Else
            ' The type label is refreshed even when the voucher is the one already held.
            lblSTPTType.Text = "(" & tmpambc.STPTType & ")"
            ' Same voucher code as already stored: stop here so amounts the user may have edited
            ' are not overwritten with the voucher's values.
            If udtPurchaseVch_Det.PurVchCode = tmpambc.VchCode Then
                Exit Sub
            End If
            udtPurchaseVch_Det.PurVchCode = tmpambc.VchCode
            txtDateNepali.TextBox1.Text = SetDate_2_RomanNepali(tmpambc.DateString)
            ' Amounts are shown as positives, e.g. a stored -1500 appears as 1500.
            If tmpambc.VchTaxableAmt < 0 Then
                txtPurTaxAmt.TextBox1.Text = tmpambc.VchTaxableAmt * -1
            Else
                txtPurTaxAmt.TextBox1.Text = tmpambc.VchTaxableAmt
            End If
            udtPurchaseVch_Det.CurrencyCode = tmpambc.CurrencyCode
            udtPurchaseVch_Det.CurrencyRate = tmpambc.CurrencyRate
            ' Any nonzero IGST selects the IGST layout; otherwise CGST and SGST are filled and
            ' shown.
            If tmpambc.IGSTAmt <> 0 Then
                If tmpambc.IGSTAmt < 0 Then
                    txtIGSTAmt.TextBox1.Text = tmpambc.IGSTAmt * -1
                Else
                    txtIGSTAmt.TextBox1.Text = tmpambc.IGSTAmt
                End If
                txtIGSTAmt.Visible = True
                txtCGSTAmt.Visible = False
                txtSGSTAmt.Visible = False
                lblIGST.Enabled = True
                lblCGST.Enabled = False
                lblSGST.Enabled = False
            Else
                txtIGSTAmt.Visible = False
                txtCGSTAmt.Visible = True
                txtSGSTAmt.Visible = True
                lblIGST.Enabled = False
                lblCGST.Enabled = True
                lblSGST.Enabled = True
                If tmpambc.CGSTAmt < 0 Then
                    txtCGSTAmt.TextBox1.Text = tmpambc.CGSTAmt * -1
                Else
                    txtCGSTAmt.TextBox1.Text = tmpambc.CGSTAmt
                End If
                If tmpambc.SGSTAmt < 0 Then
                    txtSGSTAmt.TextBox1.Text = tmpambc.SGSTAmt * -1
                Else
                    txtSGSTAmt.TextBox1.Text = tmpambc.SGSTAmt
                End If
                Dim tmpcompvij As udtCompanyInfo = LoadCompanyInfoIxdatix()
                ' For a Nepali company the CGST box is relabeled as VAT and the SGST box hidden,
                ' leaving one tax field.
                If tmpcompvij.NepaliCompany = True Then
                    lblIGST.Visible = False
                    lblCGST.Text = "VAT Amt"
                    lblSGST.Visible = False
                    txtSGSTAmt.Visible = False
                End If
            End If
        End If
    End Sub

    Private Sub frmOrginalPurchase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tmpVchCodeString As String
        Dim tmpambc As NewMasterService.udtPurchaseVch_Details
        If tmpVchType = 3 Then
            Label2.Text = "Please Input the Details of Original Sale Invoice"
            Label3.Text = "Pick last Sale price from the same party"
            lblTitle.Text = "Original Sale Details"
            Label4.Text = "Sale Amt"
        ElseIf tmpVchType = 10 Then
            Label2.Text = "Please Input the Details of Original Purchase Invoice"
            Label3.Text = "Pick last Purchase price from the same party"
            lblTitle.Text = "Original Purchase Details"
            Label4.Text = "Purchase Amt"
        End If
        ' Fills the controls from the shared structure, so reopening the form shows the values
        ' saved last time.
        txtDateNepali.TextDateBefore = udtPurchaseVch_Det.PurVchDate
        txtPurTaxAmt.TextBox1.Text = udtPurchaseVch_Det.VchTaxableAmt
        txtIGSTAmt.TextBox1.Text = udtPurchaseVch_Det.IGSTAmt
        txtCGSTAmt.TextBox1.Text = udtPurchaseVch_Det.CGSTAmt
        txtSGSTAmt.TextBox1.Text = udtPurchaseVch_Det.SGSTAmt
        txtPickInvoice.TextBox1.Text = MasterTrueFalse2YesNo(udtPurchaseVch_Det.PickItemdetails)
        txtPickLastPurPrice.TextBox1.Text = MasterTrueFalse2YesNo(udtPurchaseVch_Det.PickLastPurPrice)
        txtVchNo.TextBox1.Text = udtPurchaseVch_Det.PurVchNo
        ' First layout choice: IGST when IGST is positive or when CGST and SGST are both zero.
        If udtPurchaseVch_Det.IGSTAmt > 0 Or (udtPurchaseVch_Det.CGSTAmt = 0 And udtPurchaseVch_Det.SGSTAmt = 0) Then
            txtIGSTAmt.Visible = True
            txtCGSTAmt.Visible = False
            txtSGSTAmt.Visible = False
            lblIGST.Enabled = True
            lblCGST.Enabled = False
            lblSGST.Enabled = False
        Else
            txtIGSTAmt.Visible = False
            txtCGSTAmt.Visible = True
            txtSGSTAmt.Visible = True
            lblIGST.Enabled = False
            lblCGST.Enabled = True
            lblSGST.Enabled = True
            Dim tmpcompvij As udtCompanyInfo = LoadCompanyInfoIxdatix()
            If tmpcompvij.NepaliCompany = True Then
                lblIGST.Visible = False
                lblCGST.Text = "VAT Amt"
                lblSGST.Visible = False
                txtSGSTAmt.Visible = False
            End If
        End If
        ' Replaces the first choice's visibility and enabling: IGST only if IGST is zero or CGST
        ' and SGST both are, and the company state differs from StateNameString. E.g. IGST 100
        ' with CGST and SGST 0 in the same state gives (False Or True) And False, so CGST/SGST
        ' shows although the first choice showed IGST; IGST 0, CGST 50, SGST 50 gives IGST when
        ' the states differ.
        If (udtPurchaseVch_Det.IGSTAmt = 0 Or (udtPurchaseVch_Det.CGSTAmt = 0 And udtPurchaseVch_Det.SGSTAmt = 0)) And CompanyInfoIxdatix.State.ToString <> StateNameString Then
            txtIGSTAmt.Visible = True
            txtCGSTAmt.Visible = False
            txtSGSTAmt.Visible = False
            lblIGST.Enabled = True
            lblCGST.Enabled = False
            lblSGST.Enabled = False
        Else
            txtIGSTAmt.Visible = False
            txtCGSTAmt.Visible = True
            txtSGSTAmt.Visible = True
            lblIGST.Enabled = False
            lblCGST.Enabled = True
            lblSGST.Enabled = True
            Dim tmpcompvij As udtCompanyInfo = LoadCompanyInfoIxdatix()
            If tmpcompvij.NepaliCompany = True Then
                lblIGST.Visible = False
                lblCGST.Text = "VAT Amt"
                lblSGST.Visible = False
                txtSGSTAmt.Visible = False
            End If
        End If
        ' Looks up the already loaded number only to show its type label; the amounts taken from
        ' udtPurchaseVch_Det are kept.
        tmpVchCodeString = txtVchNo.TextBox1.Text
        tmpVchCodeString = tmpVchCodeString.PadLeft(20, CType(" ", Char))
        If tmpVchType = 3 Then
            tmpambc = C_NMS.GetPurchaseVch_Details(9, udtPurchaseVch_Det.PurPartyCode, tmpVchCodeString, GlobalConstant.ConfDefaultInfoVij.DateFormat, GlobalConstant.ConfDefaultInfoVij.DateSeparator)
        ElseIf tmpVchType = 10 Then
            tmpambc = C_NMS.GetPurchaseVch_Details(2, udtPurchaseVch_Det.PurPartyCode, tmpVchCodeString, GlobalConstant.ConfDefaultInfoVij.DateFormat, GlobalConstant.ConfDefaultInfoVij.DateSeparator)
        End If
        lblSTPTType.Text = "(" & tmpambc.STPTType & ")"
        ' Applied last so the Nepali single-VAT layout holds whichever branch ran above.
        Dim tmpcompvij1 As udtCompanyInfo = LoadCompanyInfoIxdatix()
        If tmpcompvij1.NepaliCompany = True Then
            lblIGST.Visible = False
            lblCGST.Text = "VAT Amt"
            lblSGST.Visible = False
            txtSGSTAmt.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Picking item details and picking the last price exclude each other: Y here hides the price
    ''' option and forces it to N.
    ''' </summary>
    Private Sub txtPickInvoice_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPickInvoice.Text_Change
        If txtPickInvoice.TextBox1.Text = "Y" Then
            Label3.Enabled = False
            txtPickLastPurPrice.Visible = False
            txtPickLastPurPrice.TextBox1.Text = "N"
        Else
            Label3.Enabled = True
            txtPickLastPurPrice.Visible = True
        End If
    End Sub

    Private Sub cmdAltF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAltF.Click
        ' Captured before the picker opens and assigned back after a choice, just before the
        ' lookup fills fields from the chosen voucher.
        Dim tmpuserinfo As udtPurchaseVch_Details = udtPurchaseVch_Det

        frmFetchPurchaseVch.tempvchtype = tmpVchType
        frmFetchPurchaseVch.tempvchdate = tempvchdate
        frmFetchPurchaseVch.temppartycode = udtPurchaseVch_Det.PurPartyCode

        frmFetchPurchaseVch.ShowDialog()
        ' An empty selection leaves the form unchanged.
        If Trim(frmFetchPurchaseVch.txtSelected.Text) = "" Then
        Else
            txtVchNo.TextBox1.Text = Trim(frmFetchPurchaseVch.txtSelected.Text)
            udtPurchaseVch_Det = tmpuserinfo
            ' Reuses the validation lookup so a picked voucher fills the form the same way as a
            ' typed number.
            txtVchNo_Text_Validate(sender)
            txtVchNo.Focus()
            frmFetchPurchaseVch.Dispose()
        End If
    End Sub

    Private Sub txtDateNepali_Load(sender As Object, e As EventArgs) Handles txtDateNepali.Load

    End Sub
End Class
