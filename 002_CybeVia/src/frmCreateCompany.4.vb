' Event handlers for a company-creation form with three tabs. They show, hide, enable and fill the
' tax, state, date and currency fields according to the chosen country and the GST/VAT and TDS/TCS
' switches, and they move focus between the tabs. The country handler does most of the layout
' work. The GST/VAT and TCS handlers then narrow it further, reading the country and TDS fields,
' so what ends up visible depends on which field changed last. Enter-key handlers on the two date
' fields check the financial-year start and the books-commencing date. When a date fails, they
' show the modal frmMsgOk warning, reset the field and put focus back on it.
Partial Public Class frmCreateCompany
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' "N" turns the whole tax block off. Labels are only disabled while their inputs are hidden.
    ''' Any other value, including empty, turns the block on and then reapplies the country split
    ''' below.
    ''' </summary>
    Private Sub txtGSTVAT_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGSTVAT.Text_Change
        If txtGSTVAT.TextBox1.Text = "N" Then
            Label21.Enabled = False
            txtGSType.Visible = False
            Label15.Enabled = False
            txtEnableCess.Visible = False
            Label13.Enabled = False
            txtGSTIN.Visible = False
            Button18.Visible = False
            Label17.Enabled = False
            txtTaxRate1.Visible = False
            Label12.Enabled = False
            txtDealer.Visible = False
            Label18.Enabled = False
            txtTaxRate2.Visible = False
            txtTIN.Visible = False
        Else
            Label21.Enabled = True
            txtGSType.Visible = True
            Label15.Enabled = True
            txtEnableCess.Visible = True
            Label13.Enabled = True
            txtGSTIN.Visible = True
            Button18.Visible = True
            Label17.Enabled = True
            Label12.Enabled = True
            txtDealer.Visible = True
            Label18.Enabled = True
            ' This country list is the same as the one in txtCountry_Text_Change. For these
            ' countries the TIN and both tax-rate fields are shown instead of dealer type and
            ' GSTIN. Switching tax back on resets txtTaxRate1 to "13.00", overwriting any rate
            ' typed earlier.
            If txtCountry.TextBox1.Text = "Oman" Or txtCountry.TextBox1.Text = "Bangladesh" Or txtCountry.TextBox1.Text = "Pakistan" Or txtCountry.TextBox1.Text = "Saudi(Arabia)" Or txtCountry.TextBox1.Text = "Srilanka" Or txtCountry.TextBox1.Text = "Nepal" _
                Or txtCountry.TextBox1.Text = "United Kingdom" Or txtCountry.TextBox1.Text = "United States of America" Or txtCountry.TextBox1.Text = "United States of America" Or txtCountry.TextBox1.Text = "Dubai" Or txtCountry.TextBox1.Text = "Abu(Dhabi)" Then
                txtDealer.Visible = False
                Label12.Visible = False
                txtGSTIN.Visible = False
                Button18.Visible = False
                txtTIN.Visible = True
                Label17.Visible = True
                txtTaxRate1.Visible = True
                txtTaxRate1.TextBox1.Text = "13.00"
                Label18.Visible = True
                txtTaxRate2.Visible = True
            Else
                ' Any other country gets the GST layout: dealer type and GSTIN are shown and TIN
                ' is hidden. The tax-rate inputs keep whatever visibility they already had.
                txtDealer.Visible = True
                Label12.Visible = True
                txtGSTIN.Visible = True
                Button18.Visible = True
                txtTIN.Visible = False
            End If
        End If
    End Sub

    Private Sub txtTCSReporting_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTCSReporting.Text_Change
        ' This runs only when the TCS field changes, but it also reads the TDS field. So payer,
        ' TAN and circle appear when either flag is "Y".
        If txtTDSReport.TextBox1.Text = "Y" Or txtTCSReporting.TextBox1.Text = "Y" Then
            lblPayer.Enabled = True
            txtPayers.Visible = True

            lblTanNo.Enabled = True
            txtTANNo.Visible = True

            lblTDSTCScircle.Enabled = True
            txtTDSTCSCircle.Visible = True
        Else
            lblTanNo.Enabled = False
            txtTANNo.Visible = False
            lblPayer.Enabled = False
            txtPayers.Visible = False
            lblTDSTCScircle.Enabled = False
            txtTDSTCSCircle.Visible = False
            ' The off branch also hides the education cess pair, which the "Y" branch never shows
            ' again.
            lblEduSheTDS.Enabled = False
            txtEduSheCess.Visible = False
        End If
    End Sub

    Private Sub txtCountry_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCountry.Text_Change

        ' An empty country is treated like India, so a fresh form offers State. The country-list
        ' block further down sets state visibility again: for an unlisted country such as
        ' "Germany", State ends up visible; only the listed VAT countries end with it hidden.
        If txtCountry.TextBox1.Text = "India" Or txtCountry.TextBox1.Text = "U.A.E" Or txtCountry.TextBox1.Text = "" Then
            txtState.Visible = True
            lblState.Visible = True
            lblState.Enabled = True
        Else
            txtState.Visible = False
            lblState.Visible = False
            lblState.Enabled = False
        End If

        ' The same label reads "Emirates" for U.A.E and "State" for every other value.
        If txtCountry.TextBox1.Text = "U.A.E" Then
            lblState.Text = "Emirates"
        Else
            lblState.Text = "State"
        End If

        ' For Nepal the list holds "Normal" and "IRD", with IRD at index 1 selected.
        ' Authentication is forced to "Y" and locked.
        If txtCountry.TextBox1.Text = "Nepal" Then
            txtIRDNorm.ListBox1.Items.Clear()
            txtIRDNorm.ListBox1.Items.Add("Normal")
            txtIRDNorm.ListBox1.Items.Add("IRD")
            txtIRDNorm.TextBox1.Text = "IRD"
            txtIRDNorm.ListBox1.Text = "IRD"
            txtIRDNorm.ListBox1.SelectedIndex = 1

            txtAuthentication.TextBox1.Text = "Y"
            txtAuthentication.TextLocked = TextLocked.LockTrue
            txtIRDNorm.Visible = True
        Else
            ' Every other country rebuilds the list with only "Normal", so index 0 is the only
            ' valid selection. Authentication is unlocked but keeps its current text, which may
            ' still be the "Y" forced for Nepal.
            txtIRDNorm.ListBox1.Items.Clear()
            txtIRDNorm.ListBox1.Items.Add("Normal")
            txtIRDNorm.TextBox1.Text = "Normal"
            txtIRDNorm.ListBox1.SelectedIndex = 0
            txtIRDNorm.Visible = False
            txtAuthentication.TextLocked = TextLocked.LockFalse
        End If

        ' For VAT countries, GST type is locked to "VAT", state and CIN are hidden, and tax rate 1
        ' becomes "13.00". GSTIN is cleared and hidden, and Label13 is retitled "TIN". The TDS/TCS
        ' inputs are hidden and their labels disabled.
        If txtCountry.TextBox1.Text = "Oman" Or txtCountry.TextBox1.Text = "Bangladesh" Or txtCountry.TextBox1.Text = "Pakistan" Or txtCountry.TextBox1.Text = "Saudi(Arabia)" Or txtCountry.TextBox1.Text = "Srilanka" Or txtCountry.TextBox1.Text = "Nepal" _
        Or txtCountry.TextBox1.Text = "United Kingdom" Or txtCountry.TextBox1.Text = "United States of America" Or txtCountry.TextBox1.Text = "United States of America" Or txtCountry.TextBox1.Text = "Dubai" Or txtCountry.TextBox1.Text = "Abu(Dhabi)" Then
            lblState.Visible = False
            txtState.Visible = False
            Label3.Visible = False
            txtCIN.Visible = False
            txtGSType.TextListDefLocke = KPListDefault.TextListDefLock.LockTrue
            txtGSType.TextBox1.Text = "VAT"

            Label17.Visible = True
            txtTaxRate1.Visible = True
            txtTaxRate1.TextBox1.Text = "13.00"
            Label18.Visible = True
            txtTaxRate2.Visible = True

            ' GSTIN text is cleared in both branches, so every country change discards an entered
            ' GSTIN.
            txtGSTIN.Visible = False
            txtGSTIN.TextBox1.Text = ""
            KpBackScreen1.lbl_Short4.Visible = False
            Button18.Visible = False
            Label13.Visible = True
            Label13.Text = "TIN"
            txtTIN.Visible = True

            Label12.Visible = False
            txtDealer.Visible = False
            Label26.Enabled = False
            txtTDSReport.Visible = False
            lblTanNo.Enabled = False
            txtTANNo.Visible = False
            Label25.Enabled = False
            txtTCSReporting.Visible = False
            lblTDSTCScircle.Enabled = False
            txtTDSTCSCircle.Visible = False
            lblPayer.Enabled = False
            txtPayers.Visible = False
            lblEduSheTDS.Enabled = False
            txtEduSheCess.Visible = False

        Else
            ' For non-VAT countries, GST type becomes "GST" and is unlocked. Tax rate 1 is reset
            ' to "0.00" and hidden. The TDS and TCS switches are shown, but their payer, TAN and
            ' circle fields are left as txtTCSReporting_Text_Change last set them.
            lblState.Visible = True
            txtState.Visible = True
            Label3.Visible = True
            txtCIN.Visible = True
            txtGSType.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
            txtGSType.TextBox1.Text = "GST"

            Label17.Visible = False
            txtTaxRate1.TextBox1.Text = "0.00"
            txtTaxRate1.Visible = False
            Label18.Visible = False
            txtTaxRate2.Visible = False
            txtGSTIN.Visible = True
            txtGSTIN.TextBox1.Text = ""
            KpBackScreen1.lbl_Short4.Visible = True
            Button18.Visible = True
            Label13.Visible = True
            Label13.Text = "GSTIN"
            txtTIN.Visible = False

            Label12.Visible = True
            txtDealer.Visible = True
            Label26.Enabled = True
            txtTDSReport.Visible = True
            Label25.Enabled = True
            txtTCSReporting.Visible = True
        End If

        ' Roman2Nepal is called in both branches, after txtDateType has been set, so it sees the
        ' date type that matches the new country. Leaving Nepal also resets the format to
        ' "DD-MM-YYYY".
        If txtCountry.TextBox1.Text = "Nepal" Then
            Label30.Enabled = True
            Label91.Visible = True
            txtDateType.Visible = True
            txtDateFormat.Visible = True
            txtDateType.TextBox1.Text = "Nepali Date"
            Roman2Nepal()
        Else
            Label30.Enabled = False
            Label91.Visible = False
            txtDateType.Visible = False
            txtDateFormat.Visible = False
            txtDateFormat.TextBox1.Text = "DD-MM-YYYY"
            txtDateType.TextBox1.Text = "Roman Date"
            Roman2Nepal()

        End If

        ' Only the UK and the US write currency defaults. Picking another country afterwards
        ' leaves "Pounds" or "US Dollar" in place.
        If txtCountry.TextBox1.Text = "United Kingdom" Then
            txtSymbol.TextBox1.Text = "£"
            txtCurrency.TextBox1.Text = "Pounds"
            txtSubCurrency.TextBox1.Text = "Pence"
            txtFontcur.TextBox1.Text = ""
            txtCurChar.TextBox1.Text = ""
        ElseIf txtCountry.TextBox1.Text = "United States of America" Then
            txtSymbol.TextBox1.Text = "$"
            txtCurrency.TextBox1.Text = "US Dollar"
            txtSubCurrency.TextBox1.Text = "Cents"
            txtFontcur.TextBox1.Text = ""
            txtCurChar.TextBox1.Text = ""
        End If

    End Sub

    Private Sub txtEduSheCess_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEduSheCess.Text_KeyDown
    End Sub

    Private Sub txtSymbol_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSymbol.Text_KeyDown
    End Sub

    Private Sub TabControl1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.GotFocus

    End Sub

    ''' <summary>
    ''' Focus follows the selected tab. With a non-blank company name, focus goes to the tab's first
    ''' field. With a blank name, tabs 0 and 2 send focus back to txtName and tab 1 sends it to
    ''' Next2. Any index above 2 changes nothing.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 0 Then
            If Len(Trim(txtName.TextBox1.Text)) > 0 Then
                txtGSTVAT.Focus()
            Else
                txtName.Focus()
            End If
        ElseIf TabControl1.SelectedIndex = 1 Then
            If Len(Trim(txtName.TextBox1.Text)) > 0 Then
                txtTDSReport.Focus()
            Else
                Next2.Focus()
            End If
        ElseIf TabControl1.SelectedIndex = 2 Then
            If Len(Trim(txtName.TextBox1.Text)) > 0 Then
                txtSymbol.Focus()
            Else
                txtName.Focus()
            End If
        Else

        End If

    End Sub


    Private Sub TabControl1_TabIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.TabIndexChanged
    End Sub

    Private Sub txtTCSReporting_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTCSReporting.Text_KeyDown
        ' This test has an empty body, so Enter on the TCS field gets no special handling here.
        If txtTDSTCSCircle.Visible = False And txtPayers.Visible = False And txtEduSheCess.Visible = False Then

        End If
    End Sub

    Private Sub txtTDSTCSCircle_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTDSTCSCircle.Text_KeyDown
        ' When payers and education cess are hidden, the circle field is the last input on tab 1.
        ' Enter suppresses normal key processing, switches to tab 2, and queues a Shift+Tab so
        ' focus steps back one control in tab order after the switch.
        If txtPayers.Visible = False And txtEduSheCess.Visible = False Then
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                TabControl1.SelectTab(2)

                SendKeys.Send("+{TAB}")
            End If
        End If

    End Sub

    Private Sub txtPayers_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPayers.Text_KeyDown
        ' This works like the circle handler, but it checks TAN visibility instead of the circle
        ' field. The TCS handler hides TAN, payers and circle together, so both paths apply in the
        ' same state.
        If txtEduSheCess.Visible = False And txtTANNo.Visible = False Then
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                TabControl1.SelectTab(2)

                SendKeys.Send("+{TAB}")
            End If
        End If

    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Next3.Click
        ' The Next3 button sends focus to txtAuthentication, the field that the Nepal branch
        ' locks.
        txtAuthentication.Focus()
    End Sub
    Private Sub cmdNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' SelectTab can raise SelectedIndexChanged, which sets its own focus. The lines below then
        ' override it: TDS if that field is visible (it is hidden for VAT countries), otherwise
        ' Next2.
        TabControl1.SelectTab(1)
        If txtTDSReport.Visible Then
            txtTDSReport.Focus()
        Else
            Next2.Focus()
        End If

    End Sub

    Private Sub cmdBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        TabControl1.SelectTab(0)

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Next2.Click
        TabControl1.SelectTab(2)
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TabControl1.SelectTab(1)
    End Sub

    Private Sub cmdSelectCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectCompany.Click

        ' The copy dialog is modal and is disposed as soon as it closes. Label20 then shows
        ' whatever CompInfo.CurrentName holds at that moment, and Save gets focus.
        frmCopyMasterConfig.ShowDialog()
        frmCopyMasterConfig.Dispose()
        Label20.Text = CompInfo.CurrentName
        cmdSave.Focus()
    End Sub

    Private Sub txtCountry_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCountry.Validated

    End Sub

    Private Sub txtEnableCess_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableCess.Load
    End Sub

    Private Sub txtEAddCess_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEAddCess.Load
    End Sub

    Private Sub TxtEnableCopyType_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtEnableCopyType.Text_Change
        ' "Y" shows the company selector and copy-type list. Any other value hides them and clears
        ' Label20, so an earlier selected name does not reappear when copying is switched on
        ' again.
        If TxtEnableCopyType.TextBox1.Text = "Y" Then
            cmdSelectCompany.Visible = True
            Label20.Visible = True

            LstCopyType.Visible = True
        Else
            cmdSelectCompany.Visible = False
            Label20.Visible = False
            LstCopyType.Visible = False
            Label20.Text = ""
        End If

    End Sub

    Private Sub txtName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.Load

    End Sub

    Private Sub txtFYBeginB2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFYBeginB2.Load


    End Sub

    Private Sub txtFYBeginB2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFYBeginB2.Text_KeyDown
        ' Enter accepts the financial-year start only if it falls on day 1 of the calendar chosen
        ' in txtDateType; the two empty branches are the accept cases. For example, Roman Date
        ' with RomanDay 15 is rejected, and so is Nepali Date with RomanDay 1 but NepaliDay 5.
        If e.KeyCode = Keys.Enter Then
            If txtFYBeginB2.NepaliDay = 1 And txtDateType.TextBox1.Text = "Nepali Date" Then
            ElseIf txtFYBeginB2.RomanDay = 1 And txtDateType.TextBox1.Text = "Roman Date" Then
            Else
                ' On rejection the field is cleared before the warning. Roman2Nepal is called
                ' again, and focus returns so the user must re-enter the date.
                txtFYBeginB2.TextBox1.Text = ""
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Warning"
                frmMsgOk.lblMsg.Text = "F.Y. Begining date is recomended to be 1st date of the month."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Roman2Nepal()
                txtFYBeginB2.Focus()
            End If
        End If
    End Sub


    Private Sub txtBooksCommB2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBooksCommB2.Text_KeyDown

        If e.KeyCode = Keys.Enter Then
            ' A books-commencing date on day 1 of the active calendar is accepted here without the
            ' range check below. Other dates must fall between the financial-year start
            ' (inclusive) and one year after it (exclusive).
            If txtBooksCommB2.NepaliDay = 1 And txtDateType.TextBox1.Text = "Nepali Date" Then
            ElseIf txtBooksCommB2.RomanDay = 1 And txtDateType.TextBox1.Text = "Roman Date" Then
            Else
                ' Example: with a year starting 1 April 2023, 15 March 2024 passes. 15 March 2023
                ' fails this earlier-than-start test, and 15 April 2024 fails the one-year test
                ' below.
                If DateTime.Parse(GlobalConstant.SetDateString_2_DateDDMM(txtBooksCommB2.TextBox1.Text, False)) < DateTime.Parse(GlobalConstant.SetDateString_2_DateDDMM(txtFYBeginB2.TextBox1.Text, False)) Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Warning !"
                    frmMsgOk.lblMsg.Text = "Books Commencing date should be in between selected financial year."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    ' After rejection the books date is reset to the financial-year start, a value
                    ' that passes the check, and Exit Sub skips any further handling.
                    txtBooksCommB2.TextBox1.Text = txtFYBeginB2.TextBox1.Text
                    txtBooksCommB2.Focus()
                    Exit Sub
                Else
                    ' The upper bound adds one calendar year to the start date, so a date equal to
                    ' the next year's start is already outside the range.
                    If DateTime.Parse(GlobalConstant.SetDateString_2_DateDDMM(txtBooksCommB2.TextBox1.Text, False)) >= DateTime.Parse(GlobalConstant.SetDateString_2_DateDDMM(txtFYBeginB2.TextBox1.Text, False).AddYears(1)) Then
                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Warning !"
                        frmMsgOk.lblMsg.Text = "Books Commencing date should be in between selected financial year."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        txtBooksCommB2.TextBox1.Text = txtFYBeginB2.TextBox1.Text
                        txtBooksCommB2.Focus()
                        Exit Sub
                    Else

                    End If
                End If
            End If
        Else

        End If
    End Sub

    Private Sub txtCountry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCountry.Load

    End Sub


    Private Sub txtName_Text_Validate(ByVal sender As Object) Handles txtName.Text_Validate

    End Sub

    Private Sub TabVATGST_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabVATGST.Click

    End Sub

    Private Sub txtBooksComm_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub txtFYBegin_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtFYBegin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtFYBegin_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtFYBegin_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub txtDateType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateType.Load

    End Sub
End Class
