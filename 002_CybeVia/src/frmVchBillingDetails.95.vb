' Edits the voucher's billing/shipping details held in udtVchGSTReportDetail. Load fills the
' fields and pickers from that structure, and a party search can overwrite them from an account
' master. After either, txtState_Validated refreshes the state's GST code. Dealer types are
' handled as indexes 0 to 3 into DealerTypes, the same numbers the structure and the account
' master store.
Partial Public Class frmVchBillingDetails
    ''' <summary>
    ''' The array index is the stored dealer code, 0 Un-Registered to 3 UIN Holder. Reordering it
    ''' changes how saved codes read.
    ''' </summary>
    Private ReadOnly DealerTypes() As String = {"Un-Registered", "Registered", "Composition", "UIN Holder"}

    ' Shows the voucher's billing/shipping details (udtVchGSTReportDetail) in the fields cmdOk_Click writes them from.
    Private Sub frmVchBillingDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        txtGSTBasis.ListBox1.Items.Clear()
        txtGSTBasis.ListBox1.Items.AddRange(New Object() {"Billing/Shipping Details", "As Per Party Master"})
        ' Only a stored basis of exactly 1 selects "As Per Party Master"; empty, 0 or any other
        ' value shows the billing/shipping choice.
        txtGSTBasis.ListBox1.SelectedIndex = If(Val(udtVchGSTReportDetail.GSTReportBasis & "") = 1, 1, 0)
        ' The picker's text box is set by hand, so it shows the selection made in code.
        txtGSTBasis.TextBox1.Text = txtGSTBasis.ListBox1.Text
        txtDealer.ListBox1.Items.Clear()
        txtDealer.ListBox1.Items.AddRange(DealerTypes)
        Dim Dealer As Integer = CInt(Val(udtVchGSTReportDetail.TypeDealer & ""))
        ' Codes outside 0-3, such as 7 or -1, fall back to Un-Registered.
        txtDealer.ListBox1.SelectedIndex = If(Dealer >= 0 And Dealer <= 3, Dealer, 0)
        txtDealer.TextBox1.Text = txtDealer.ListBox1.Text
        ' On a single-line If, both statements after Then run only when HideGstReportBasis is
        ' true.
        If HideGstReportBasis Then lblTransport.Visible = False : txtGSTBasis.Visible = False
        txtPartyName.TextBox1.Text = udtVchGSTReportDetail.PartyName & ""
        txtAdd1.TextBox1.Text = udtVchGSTReportDetail.Add1 & ""
        txtAdd2.TextBox1.Text = udtVchGSTReportDetail.Add2 & ""
        txtAdd3.TextBox1.Text = udtVchGSTReportDetail.Add3 & ""
        txtAdd4.TextBox1.Text = udtVchGSTReportDetail.Add4 & ""
        ' StateName holds a master code; 0, empty or non-numeric leaves the state blank.
        txtState.TextBox1.Text = If(Val(udtVchGSTReportDetail.StateName & "") > 0, C_MS.MasterCode2Name(CLng(Val(udtVchGSTReportDetail.StateName))), "")
        txtMob1.TextBox1.Text = udtVchGSTReportDetail.MobileNo & ""
        txtEMail.TextBox1.Text = udtVchGSTReportDetail.EmailName & ""
        txtPan.TextBox1.Text = udtVchGSTReportDetail.ITPan & ""
        txtGSTIN.TextBox1.Text = udtVchGSTReportDetail.GSTTin & ""
        txtAadhaar.TextBox1.Text = udtVchGSTReportDetail.AadharNo & ""
        ' Setting Text does not raise Validated, so the handler is called directly to show the
        ' code for the loaded state.
        txtState_Validated(txtState, EventArgs.Empty)
    End Sub

    ' Enter in the party name goes on to the address.
    Private Sub txtPartyName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then txtAdd1.Focus()
    End Sub

    ' The state's GST code beside the state name.
    Private Sub txtState_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A blank state clears the code label instead of looking up an empty name.
        If Len(Trim(txtState.TextBox1.Text)) = 0 Then
            lblStateCode.Text = ""
        Else
            ' Format "00" pads single digits, so a state code 7 shows as "( Code : 07 )".
            lblStateCode.Text = "( Code : " & Format(MasterStuctures.MasterState2StateCode(DatabaseFullPath, txtState.TextBox1.Text, 56), "00") & " )"
        End If
    End Sub

    ' Enter on a party name fills the details from that account's master.
    Private Sub txtSearchBy_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Dim Code As Long = C_MS.MasterName2Code(Trim(txtSearchBy.TextBox1.Text), 2, 0)
        ' A code of 0 means no account has that name; the search box keeps focus so the user can
        ' retype.
        If Code = 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Party not found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSearchBy.Focus()
            Exit Sub
        End If
        Dim Acc = MasterStuctures.LoadAccMaster(Code, 0)
        txtPartyName.TextBox1.Text = Acc.Name & ""
        txtAdd1.TextBox1.Text = Acc.Add1 & ""
        txtAdd2.TextBox1.Text = Acc.Add2 & ""
        txtAdd3.TextBox1.Text = Acc.Add3 & ""
        txtAdd4.TextBox1.Text = Acc.Add4 & ""
        txtState.TextBox1.Text = If(Val(Acc.StateName & "") > 0, C_MS.MasterCode2Name(CLng(Val(Acc.StateName & ""))), "")
        txtMob1.TextBox1.Text = Acc.MobileNo & ""
        txtEMail.TextBox1.Text = Acc.EMAil & ""
        txtPan.TextBox1.Text = Acc.ITPan & ""
        txtGSTIN.TextBox1.Text = Acc.GSTIN & ""
        txtAadhaar.TextBox1.Text = Acc.AadhaarNo & ""
        ' A dealer code outside 0-3 leaves the current dealer text as it was. Only the text box is
        ' set here, not the list's selection.
        If Acc.TypeDealer >= 0 And Acc.TypeDealer <= 3 Then txtDealer.TextBox1.Text = DealerTypes(CInt(Acc.TypeDealer))
        ' Refreshes the GST code for the state just taken from the account.
        txtState_Validated(txtState, EventArgs.Empty)
        txtPartyName.Focus()
    End Sub
End Class
