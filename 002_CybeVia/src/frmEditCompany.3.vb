' Loads the current company's stored details into an edit form, hides or shows tax fields to suit
' the country and the Y/N answers, and moves the user across a three-tab control. The Load handler
' fills the pick lists first, then copies the values held in CompanyInfoIxdatix into the custom
' text controls. It then runs two queries through GlobalConstant.C_EQ, one to decide whether the
' books-commencing date stays editable and one to read the superuser's authentication flag. After
' loading, the Text_Change handlers keep field visibility in step with the flags. The Enter-key
' and Next/Back handlers switch tabs by the indexes 0, 1 and 2.
Imports ADODB

Partial Public Class frmEditCompany
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the whole screen once, in a fixed order: layout and colours first, then the list
    ''' choices, then the stored company values over the defaults, then the lock and visibility
    ''' rules that read those values.
    ''' </summary>
    Private Sub frmEditCompany_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' The form spans the full screen width and sits 22 pixels down; its height leaves 112
        ' pixels of the screen free, so a screen height of 900 gives a form 788 high.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0


        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)

        Me.BackColor = Color.FromArgb(235, 235, 250)

        TabVATGST.BackColor = Me.BackColor
        TabTDSTCS.BackColor = Me.BackColor
        TabCurrency.BackColor = Me.BackColor
        ' Each pick-list control keeps its shown text in TextBox1 and its choices in ListBox1. The
        ' text and the selected index are set separately, so the text shown need not match the
        ' selected item.
        txtGSType.ListBox1.Items.Add("GST")
        txtGSType.TextBox1.Text = "GST"
        txtGSType.ListBox1.SelectedIndex = 0

        txtPayers.ListBox1.Items.Add("Domestic(Company)")
        txtPayers.ListBox1.Items.Add("Partnership(Firm)")
        txtPayers.ListBox1.Items.Add("Individual (Residents)")
        txtPayers.ListBox1.Items.Add("Individual (Non Residents)")
        txtPayers.ListBox1.Items.Add("Co-operative Society")
        txtPayers.ListBox1.Items.Add("Govt.Body")
        txtPayers.ListBox1.Items.Add("Foreign(Company)")
        txtPayers.ListBox1.Items.Add("Body of Individuals")
        txtPayers.ListBox1.Items.Add("Association of Persons")
        txtPayers.ListBox1.Items.Add("Hindu Undivided Family")
        txtPayers.ListBox1.Items.Add("Trust")
        txtPayers.ListBox1.Items.Add("Others")
        ' This default shows the third payer entry while SelectedIndex points at the first. The
        ' stored PayCategry replaces the text later in this method.
        txtPayers.TextBox1.Text = "Individual (Residents)"
        txtPayers.ListBox1.SelectedIndex = 0

        txtDealer.TextBox1.Text = "Regular"
        txtDealer.ListBox1.Items.Add("Regular")
        txtDealer.ListBox1.Items.Add("Composition")
        txtDealer.ListBox1.SelectedIndex = 0
        ' The two choices differ only in digit grouping: the first groups in twos after the last
        ' three digits, the second in threes throughout. The stored CurrFormat overwrites the
        ' default text below.
        txtCurrFormat.ListBox1.Items.Add("99,99,99,99,99,99,999.99")
        txtCurrFormat.ListBox1.Items.Add("999,999,999,999,999.99")
        txtCurrFormat.TextBox1.Text = "99,99,99,99,99,99,999.99"
        txtCurrFormat.ListBox1.SelectedIndex = 0
        '.................Company Info......................

        txtName.TextBox1.Text = CompanyInfoIxdatix.Name
        txtCountry.TextBox1.Text = CompanyInfoIxdatix.Country
        txtState.TextBox1.Text = CompanyInfoIxdatix.State
        ' Both dates are shown with hyphens here, while the FY validation handler rewrites the FY
        ' date with slashes.
        txtFYBegin.TextBox1.Text = Format(CompanyInfoIxdatix.FYBegin, "dd-MM-yyyy")
        txtBooksComm.TextBox1.Text = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
        txtSymbol.TextBox1.Text = CompanyInfoIxdatix.CurrSymbol
        txtCurrency.TextBox1.Text = CompanyInfoIxdatix.CurrString
        txtSubCurrency.TextBox1.Text = CompanyInfoIxdatix.CurrSubString
        txtFontcur.TextBox1.Text = CompanyInfoIxdatix.CurrFont
        txtCurChar.TextBox1.Text = CompanyInfoIxdatix.CurrChar

        txtAdd1.TextBox1.Text = CompanyInfoIxdatix.Add1
        txtAdd2.TextBox1.Text = CompanyInfoIxdatix.Add2
        txtAdd3.TextBox1.Text = CompanyInfoIxdatix.Add3
        txtAdd4.TextBox1.Text = CompanyInfoIxdatix.Add4

        txtCIN.TextBox1.Text = CompanyInfoIxdatix.CIN
        txtGSTIN.TextBox1.Text = CompanyInfoIxdatix.GSTIN
        txtCessCaption.TextBox1.Text = CompanyInfoIxdatix.CessCaption
        txtACessCaption.TextBox1.Text = CompanyInfoIxdatix.ACessCaption
        txtPrintName.TextBox1.Text = CompanyInfoIxdatix.PrintName
        txtShortName.TextBox1.Text = CompanyInfoIxdatix.ShortName
        txtPan.TextBox1.Text = CompanyInfoIxdatix.PAN

        txtTelNo.TextBox1.Text = CompanyInfoIxdatix.TelNo
        txtFax.TextBox1.Text = CompanyInfoIxdatix.Fax
        txtEMail.TextBox1.Text = CompanyInfoIxdatix.Email

        ' The Enable* flags pass through MasterTrueFalse2YesNo before display. The handlers below
        ' compare these fields only against "Y" and "N".
        txtGSTVAT.TextBox1.Text = MasterTrueFalse2YesNo(CompanyInfoIxdatix.EnableGST)
        txtEnableCess.TextBox1.Text = MasterTrueFalse2YesNo(CompanyInfoIxdatix.EnableCess)
        txtEAddCess.TextBox1.Text = MasterTrueFalse2YesNo(CompanyInfoIxdatix.EnableACess)
        txtGSType.TextBox1.Text = CompanyInfoIxdatix.GSTType
        txtDealer.TextBox1.Text = CompanyInfoIxdatix.TypeDealer
        txtTaxRate1.TextBox1.Text = CompanyInfoIxdatix.TaxRate1
        txtTaxRate2.TextBox1.Text = CompanyInfoIxdatix.TaxRate2
        txtTDSReport.TextBox1.Text = MasterTrueFalse2YesNo(CompanyInfoIxdatix.EnableTDS)
        txtTCSReporting.TextBox1.Text = MasterTrueFalse2YesNo(CompanyInfoIxdatix.EnableTCS)
        txtTANNo.TextBox1.Text = MasterTrueFalse2YesNo(CompanyInfoIxdatix.EnableTANNo)
        txtTDSTCSCircle.TextBox1.Text = MasterTrueFalse2YesNo(CompanyInfoIxdatix.EnableTDSTCS)
        txtEduSheCess.TextBox1.Text = MasterTrueFalse2YesNo(CompanyInfoIxdatix.EnableSheCess)
        txtPayers.TextBox1.Text = CompanyInfoIxdatix.PayCategry
        txtCurrFormat.TextBox1.Text = CompanyInfoIxdatix.CurrFormat
        txtTANNo.TextBox1.Text = CompanyInfoIxdatix.TANNo
        txtTDSTCSCircle.TextBox1.Text = CompanyInfoIxdatix.TDSCircle

        txtTIN.TextBox1.Text = CompanyInfoIxdatix.TIN

        ' A single row in tran1 is enough to lock the books-commencing date. Once any voucher
        ' exists, the date stays read-only; an empty table leaves it editable.
        Dim rs As New Recordset
        Dim ssql As String
        ssql = "select top 1 vchcode from tran1"
        rs = GlobalConstant.C_EQ.RunSqlQueryReturn(ssql, 1)
        If rs.RecordCount > 0 Then
            txtBooksComm.TextLocked = TextLocked.LockTrue
        Else
            txtBooksComm.TextLocked = TextLocked.LockFalse
        End If
        ' The same Recordset variable is reused for the authentication query below, so it is
        ' closed here first.
        rs.Close()


        txtIRDNormal.Visible = False
        ' The IRD/Normal choice appears only for Nepal. An IRD_Normal value other than 1 or 0
        ' leaves the box text unchanged.
        If txtCountry.TextBox1.Text = "Nepal" Then
            txtIRDNormal.Visible = True
            If GlobalConstant.ConfDefaultInfoVij.IRD_Normal = 1 Then
                txtIRDNormal.TextBox1.Text = "IRD"
            End If
            If GlobalConstant.ConfDefaultInfoVij.IRD_Normal = 0 Then
                txtIRDNormal.TextBox1.Text = "Normal"
            End If
        End If
        ' An exact match on any listed country name switches the form to TIN mode. Nepal appears
        ' here too, so a Nepal company gets both the IRD box and the TIN layout.
        If txtCountry.TextBox1.Text = "Oman" Or txtCountry.TextBox1.Text = "Bangladesh" Or txtCountry.TextBox1.Text = "Pakistan" Or txtCountry.TextBox1.Text = "Saudi(Arabia)" _
            Or txtCountry.TextBox1.Text = "Srilanka" Or txtCountry.TextBox1.Text = "Nepal" Or txtCountry.TextBox1.Text = "United Kingdom" Or txtCountry.TextBox1.Text = "United States of America" Or txtCountry.TextBox1.Text = "United States of America" Or txtCountry.TextBox1.Text = "Dubai" Or txtCountry.TextBox1.Text = "Abu(Dhabi)" Then
            Label13.Text = "TIN"
            txtTIN.Visible = True
            txtGSTIN.Visible = False
            ' Clearing the GSTIN here, and the TIN in the other branch, means only the identifier
            ' that fits the country keeps a value.
            txtGSTIN.TextBox1.Text = ""
            Label12.Visible = False
            txtDealer.Visible = False
            lblState.Visible = False
            txtState.Visible = False
            Label3.Visible = False
            txtCIN.Visible = False
            ' Labels in this block are disabled rather than hidden, so they stay on screen greyed
            ' out while their input boxes disappear.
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
            ' For any other country, including an empty name, the GST, state and CIN fields are
            ' shown. The TDS/TCS fields are left as they stand, for their own handlers to set.
            txtTIN.Visible = False
            txtTIN.TextBox1.Text = ""
            txtGSTIN.Visible = True
            Label12.Visible = True
            txtDealer.Visible = True
            lblState.Visible = True
            txtState.Visible = True
            Label3.Visible = True
            txtCIN.Visible = True
        End If
        ' These tax settings are made read-only whatever the country. They are displayed for
        ' reference but cannot be edited on this form.
        txtGSTVAT.Enabled = False
        txtTIN.Enabled = False
        txtGSTIN.Enabled = False
        txtTaxRate1.Enabled = False
        txtTaxRate2.Enabled = False
        txtGSType.Enabled = False
        txtDealer.Enabled = False
        txtIRDNormal.Enabled = False

        ' Only the first superuser row is read. When no row matches, both PreviousAuthentication
        ' and the authentication box keep their earlier values.
        ssql = "select b1 from usercontrol where SuperUser <>0"
        rs = GlobalConstant.C_EQ.RunSqlQueryReturn(ssql, 0)
        If rs.RecordCount > 0 Then
            PreviousAuthentication = MasterTrueFalse2YesNo(rs.Fields("B1").Value)
            txtAuthentication.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("B1").Value)
        End If
        rs.Close()

    End Sub
    ''' <summary>
    ''' Rewrites the FY start date as day/month/year with slashes. CDate raises an exception when
    ''' the text cannot be read as a date.
    ''' </summary>
    Private Sub txtFYBegin_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
        txtFYBegin.TextBox1.Text = Format(CDate(txtFYBegin.TextBox1.Text), "dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Hide followed by Close removes the form from view before it is disposed; cmdQuit does the
    ''' same.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Hide()
        Me.Close()

    End Sub
    Private Sub lblMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMinimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub
    Private Sub txtGSTIN_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGSTIN.Validated
        ' A 15-character GSTIN gives the PAN, as in Create Company.
        If Len(Trim(txtGSTIN.TextBox1.Text)) = 15 Then txtPan.TextBox1.Text = Trim(txtGSTIN.TextBox1.Text).Substring(2, 10)
    End Sub

    ''' <summary>
    ''' Fills the short name and print name only when they are blank, so values the user typed are
    ''' kept. The short name comes from GlobalConstant.abbreviation applied to the trimmed company
    ''' name, with a space as the separator.
    ''' </summary>
    Private Sub txtName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Leave
        If txtShortName.TextBox1.Text = "" Then
            txtShortName.TextBox1.Text = (GlobalConstant.abbreviation(Trim(txtName.TextBox1.Text), " "))
        End If

        If txtPrintName.TextBox1.Text = "" Then
            ' txtName_Text_Change already copies every edit of the name into the print name. This
            ' Leave step therefore only matters when the print name was cleared afterwards.
            txtPrintName.TextBox1.Text = txtName.TextBox1.Text
        End If
    End Sub
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Hide()
        Me.Close()

    End Sub
    ''' <summary>
    ''' Mirrors the currency character into a label as a preview when the box loses focus.
    ''' </summary>
    Private Sub txtCurChar_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        lblCurChar.Text = txtCurChar.TextBox1.Text
    End Sub
    Private Sub txtEnableCess_BindingContextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Only the exact text "Y" shows the cess caption; "N", blank or any other value hides it.
        If txtEnableCess.TextBox1.Text = "Y" Then
            txtCessCaption.Visible = True
        Else
            txtCessCaption.Visible = False

        End If


    End Sub

    Private Sub txtEnableCess_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

        If txtEnableCess.TextBox1.Text = "Y" Then

            txtCessCaption.Visible = True
        Else
            txtCessCaption.Visible = False
        End If
    End Sub
    Private Sub txtEAddCess_BindingContextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If txtEAddCess.TextBox1.Text = "Y" Then
            txtACessCaption.Visible = True

        Else
            txtACessCaption.Visible = False

        End If
    End Sub
    Private Sub txtFYBegin_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFYBegin.Leave
        ' A box holding only spaces counts as blank here, because of Trim, and is then overwritten
        ' with the FY date.
        If Len(Trim(txtBooksComm.TextBox1.Text)) <> 0 Then

        ElseIf txtBooksComm.TextBox1.Text <> txtFYBegin.TextBox1.Text Then
            txtBooksComm.TextBox1.Text = txtFYBegin.TextBox1.Text
        End If

    End Sub

    Private Sub txtName_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Text_Change
        txtPrintName.TextBox1.Text = txtName.TextBox1.Text
    End Sub

    Private Sub txtFYBegin_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFYBegin.Text_Change
        ' Every change to the FY start overwrites the books start date unless it is locked, even
        ' when it already holds text. The Leave handler, by contrast, copies only into a blank box.
        If txtBooksComm.TextLocked <> TextLocked.LockTrue Then
            txtBooksComm.TextBox1.Text = txtFYBegin.TextBox1.Text
        End If
    End Sub

    Private Sub txtEnableCess_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableCess.Text_Change
        ' Turning cess off also hides the additional-cess toggle and its labels, but does not
        ' change the toggle's own value.
        If txtEnableCess.TextBox1.Text = "Y" Then
            txtCessCaption.Visible = True
            txtEAddCess.Visible = True
            Label14.Visible = True
            lblCess.Visible = True

        Else
            txtCessCaption.Visible = False
            txtEAddCess.Visible = False
            lblCess.Visible = False
            Label14.Visible = False

        End If


    End Sub

    Private Sub txtEAddCess_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEAddCess.Text_Change
        ' Besides the visibility change, focus moves to the next useful field: the caption when
        ' additional cess is on, otherwise the GSTIN box.
        If txtEAddCess.TextBox1.Text = "Y" Then
            txtACessCaption.Visible = True
            lblAcess.Visible = True
            txtACessCaption.Focus()
        Else
            txtACessCaption.Visible = False
            lblAcess.Visible = False
            txtGSTIN.Focus()
        End If
    End Sub

    ''' <summary>
    ''' This handler switches the payer, TAN, circle and SHE cess fields, by the same rule as the
    ''' TCS handler.
    ''' </summary>
    Private Sub txtTDSReport_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTDSReport.Text_Change
        ' For example, TDS "N" with TCS "Y" still shows the four fields; only when neither reads
        ' "Y" are they hidden.
        If txtTDSReport.TextBox1.Text = "Y" Or txtTCSReporting.TextBox1.Text = "Y" Then
            lblPayer.Enabled = True
            txtPayers.Visible = True
            lblTanNo.Enabled = True
            txtTANNo.Visible = True
            lblTDSTCScircle.Enabled = True
            txtTDSTCSCircle.Visible = True
            lblEduSheTDS.Enabled = True
            txtEduSheCess.Visible = True
        Else
            lblTanNo.Enabled = False
            txtTANNo.Visible = False
            lblPayer.Enabled = False
            txtPayers.Visible = False

            lblTDSTCScircle.Enabled = False
            txtTDSTCSCircle.Visible = False
            lblEduSheTDS.Enabled = False
            txtEduSheCess.Visible = False
        End If
    End Sub

    Private Sub txtEduSheCess_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEduSheCess.KeyDown
        ' Marking the key handled stops the Enter reaching the control, and the form jumps to the
        ' third tab instead.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            TabControl1.SelectTab(2)
        End If
    End Sub

    Private Sub txtEduSheCess_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEduSheCess.Leave
    End Sub

    ''' <summary>
    ''' Enter on the last GST-tab field opens the second tab. The Shift+Tab keystroke sent
    ''' afterwards moves focus back by one control in tab order.
    ''' </summary>
    Private Sub txtTaxRate2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTaxRate2.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            TabControl1.SelectTab(1)
            System.Windows.Forms.SendKeys.Send("+{TAB}")
        End If
    End Sub

    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        ' A click on a tab puts focus on that tab's first field: GST/VAT for index 0, TDS for 1
        ' and the currency symbol for 2.
        If TabControl1.SelectedIndex = 0 Then
            txtGSTVAT.Focus()
        ElseIf TabControl1.SelectedIndex = 1 Then
            txtTDSReport.Focus()
        ElseIf TabControl1.SelectedIndex = 2 Then
            txtSymbol.Focus()

        End If
    End Sub

    Private Sub txtGSTVAT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGSTVAT.Leave
        ' Answering "N" to GST/VAT skips the rest of the first tab by jumping straight to the
        ' second.
        If txtGSTVAT.TextBox1.Text = "N" Then
            TabControl1.SelectTab(1)
        End If

    End Sub
    Private Sub txtGSTVAT_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGSTVAT.Text_Change
        ' "N" disables the labels and hides the inputs of the GST block. Any other text re-enables
        ' the labels and shows the inputs again, except the two tax-rate boxes.
        If txtGSTVAT.TextBox1.Text = "N" Then
            Label21.Enabled = False
            txtGSType.Visible = False
            Label15.Enabled = False
            txtEnableCess.Visible = False
            Label13.Enabled = False
            txtGSTIN.Visible = False
            Label17.Enabled = False
            txtTaxRate1.Visible = False
            Label12.Enabled = False
            txtDealer.Visible = False
            Label18.Enabled = False
            txtTaxRate2.Visible = False
        Else
            Label21.Enabled = True
            txtGSType.Visible = True
            Label15.Enabled = True
            txtEnableCess.Visible = True
            Label13.Enabled = True
            txtGSTIN.Visible = True
            Label17.Enabled = True
            Label12.Enabled = True
            txtDealer.Visible = True
            Label18.Enabled = True
        End If
    End Sub

    Private Sub txtTCSReporting_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTCSReporting.Text_Change
        ' Uses the same either-flag rule as the TDS handler, so changing either toggle
        ' re-evaluates both.
        If txtTDSReport.TextBox1.Text = "Y" Or txtTCSReporting.TextBox1.Text = "Y" Then
            lblPayer.Enabled = True
            txtPayers.Visible = True
            lblTanNo.Enabled = True
            txtTANNo.Visible = True
            lblTDSTCScircle.Enabled = True
            txtTDSTCSCircle.Visible = True
            lblEduSheTDS.Enabled = True
            txtEduSheCess.Visible = True
        Else
            lblTanNo.Enabled = False
            txtTANNo.Visible = False
            lblPayer.Enabled = False
            txtPayers.Visible = False

            lblTDSTCScircle.Enabled = False
            txtTDSTCSCircle.Visible = False
            lblEduSheTDS.Enabled = False
            txtEduSheCess.Visible = False
        End If
    End Sub

    Private Sub txtCountry_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCountry.Text_Change
        ' The state field is shown only for India, U.A.E or a blank country. Other countries hide
        ' it and grey out its label.
        If txtCountry.TextBox1.Text = "India" Or txtCountry.TextBox1.Text = "U.A.E" Or txtCountry.TextBox1.Text = "" Then
            txtState.Visible = True
            lblState.Enabled = True
        Else
            txtState.Visible = False
            lblState.Enabled = False
        End If
        ' For U.A.E the same field is captioned Emirates; every other country resets the caption
        ' to State.
        If txtCountry.TextBox1.Text = "U.A.E" Then
            lblState.Text = "Emirates"
        Else
            lblState.Text = "State"
        End If
    End Sub

    Private Sub txtEduSheCess_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEduSheCess.Text_KeyDown
        ' Unlike the other Enter handlers, this one does not mark the key handled before moving to
        ' the third tab and sending Shift+Tab.
        If e.KeyCode = Keys.Enter Then
            TabControl1.SelectTab(2)
            System.Windows.Forms.SendKeys.Send("+{TAB}")
        End If
    End Sub

    Private Sub txtSymbol_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSymbol.Text_KeyDown

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Selecting the second tab by any route, such as a button, a key handler or a click,
        ' focuses the TDS toggle.
        If TabControl1.SelectedIndex = 1 Then txtTDSReport.Focus()
    End Sub

    Private Sub TabControl1_TabIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.TabIndexChanged

    End Sub

    Private Sub txtTCSReporting_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTCSReporting.Text_KeyDown
        ' Enter leaves the tab from the TCS toggle only when the circle, payer and SHE cess fields
        ' are all hidden. While any of them is visible, Enter does not switch tabs here.
        If txtTDSTCSCircle.Visible = False And txtPayers.Visible = False And txtEduSheCess.Visible = False Then
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                TabControl1.SelectTab(2)
                System.Windows.Forms.SendKeys.Send("+{TAB}")
            End If
        End If
    End Sub

    Private Sub txtTDSTCSCircle_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTDSTCSCircle.Text_KeyDown
        ' The same rule, one field further on: from the circle box, Enter leaves the tab only when
        ' the payer and SHE cess fields are hidden.
        If txtPayers.Visible = False And txtEduSheCess.Visible = False Then
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                TabControl1.SelectTab(2)
                System.Windows.Forms.SendKeys.Send("+{TAB}")
            End If
        End If
    End Sub

    Private Sub txtPayers_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPayers.Text_KeyDown
        ' From the payer list, the tab switch happens only when the SHE cess and TAN fields are
        ' both hidden.
        If txtEduSheCess.Visible = False And txtTANNo.Visible = False Then
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                TabControl1.SelectTab(2)
                System.Windows.Forms.SendKeys.Send("+{TAB}")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Next and Back buttons move between tab indexes directly, with no checks on the fields.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        TabControl1.SelectTab(1)
    End Sub

    Private Sub cmdBack_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        TabControl1.SelectTab(0)
    End Sub

    Private Sub Next2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Next2.Click
        TabControl1.SelectTab(2)
    End Sub

    Private Sub Button1_Click_2(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        TabControl1.SelectTab(1)
    End Sub

    Private Sub Next3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Next3.Click
        ' On the last tab, Next does not change tabs but puts focus on the authentication box.
        txtAuthentication.Focus()
    End Sub
End Class
