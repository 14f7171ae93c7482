' Saves the company settings edited on this form back to the database and then refreshes the
' in-memory company globals. The save handler asks the user to confirm and checks whether the new
' state moves the company between a union territory and a state. It then validates the state name
' and writes the changes: CompanyInfo, the books start date when no vouchers exist, the country
' and state codes in Configuration2, the tax account names in Master1 and, if that setting
' changed, the user-control login defaults. Key handlers give keyboard routes to saving, closing
' and moving between tabs, and the Quit button's mouse events toggle a shared validation flag.
Imports System.Threading
Imports ADODB

Partial Public Class frmEditCompany
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs top to bottom with early exits: any decline or invalid state leaves before the first
    ''' write, and nothing is written until the state name has been resolved to a code.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        On Error GoTo l_ErrHand
        Dim l_UpSQLStmt As String, l_QueryIndex As String, l_Rs As ADODB.Recordset
        Dim l_SQLStmt As String, bm As Boolean, bmPresnt As Boolean

        Dim l_NewState As Long
        ' YesNoClick is reset before each dialog so that a stale answer from an earlier prompt
        ' cannot count as consent; 0 or 27 (the Escape code) is treated as a refusal.
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save : frmMsgYesNo.lblTitle.Text = "Save ?" : frmMsgYesNo.lblMsg.Text = "Do you want to ReSave this Company Information ?"
        frmMsgYesNo.ShowDialog(Me) : frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then txtName.Focus() : Exit Sub

        l_Rs = New ADODB.Recordset
        ' The union-territory check runs only when the state text differs from the state loaded
        ' with the company, so re-saving the same state skips the GST prompt.
        If CompanyInfoIxdatix.State <> txtState.TextBox1.Text Then
            l_SQLStmt = "Select UTState from CompanyInfo "
            l_Rs = C_EQ.RunSqlQueryReturn(l_SQLStmt, 0)
            bm = False : bmPresnt = False
            ' If CompanyInfo has no rows, bm stays False, so the stored state is treated as not a
            ' union territory.
            If l_Rs.RecordCount > 0 Then
                bm = l_Rs.Fields("UTState").Value
            End If
            ' The same seven names are tested again when building the update below; a change to
            ' this list must be made in both places, or the prompt and the saved UTState flag will
            ' disagree.
            If txtState.TextBox1.Text = "Andaman and Nicobar Islands" Or txtState.TextBox1.Text = "Chandigarh" Or txtState.TextBox1.Text = "Dadra and Nagar Haveli" Or txtState.TextBox1.Text = "Jammu and Kashmir" Or txtState.TextBox1.Text = "Lakshadweep" Or txtState.TextBox1.Text = "Puducherry" Or txtState.TextBox1.Text = "Ladakh" Then
                bmPresnt = True
            Else
                bmPresnt = False
            End If

            ' The prompt appears only when the stored flag and the new one differ; for example,
            ' stored False with new text "Chandigarh" gives True, so the user must confirm.
            If bm <> bmPresnt Then
                CompInfo.YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.save : frmMsgYesNo.lblTitle.Text = "GST ?" : frmMsgYesNo.lblMsg.Text = "Changing State and UT will Result in Modifing the SGST Nature. Do You Want to Continue ?"
                frmMsgYesNo.ShowDialog(Me) : frmMsgYesNo.Dispose()
                If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then txtState.Focus() : Exit Sub
            End If
        End If

        ' A return of 0 from MasterName2Code means the name was not found, and the save stops with
        ' focus on the state box.
        If C_MS.MasterName2Code(txtState.TextBox1.Text, 56, l_NewState) = 0 Then CompInfo.YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.save : frmMsgOk.lblTitle.Text = "Invalid !!" : frmMsgOk.lblMsg.Text = "Invalid State Name." : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose() : txtState.Focus() : Exit Sub

        ' Both buttons are disabled because the DoEvents calls below let queued clicks and keys
        ' run during the save; KeyDown also ignores keys while cmdSave is disabled.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False
        KpBackScreen1.ProgBar.Visible = True
        KpBackScreen1.ProgBar.Value = 1
        Application.DoEvents()
        ' This statement has no WHERE clause, so it sets these columns on every CompanyInfo row.
        l_UpSQLStmt = "UPDATE CompanyInfo SET"
        ' Each text value is wrapped in single quotes with embedded quotes doubled, so a name such
        ' as O'Neil is stored as typed.
        l_UpSQLStmt = l_UpSQLStmt & " Name= '" & Replace(txtName.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ",PrintName= '" & Replace(txtPrintName.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ",ShortName= '" & Replace(txtShortName.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ",Country= '" & Replace(txtCountry.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ",State= '" & Replace(txtState.TextBox1.Text, "'", "''") & "'"

        l_UpSQLStmt = l_UpSQLStmt & ", CurrSymbol= '" & Replace(txtSymbol.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ", CurrString= '" & Replace(txtCurrency.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ", CurrSubString= '" & Replace(txtSubCurrency.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ", CurrFont= '" & Replace(txtFontcur.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ", CurrChar= '" & Replace(txtCurChar.TextBox1.Text, "'", "''") & "'"

        l_UpSQLStmt = l_UpSQLStmt & ", Add1= '" & Replace(txtAdd1.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ", Add2= '" & Replace(txtAdd2.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ", Add3= '" & Replace(txtAdd3.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ", Add4= '" & Replace(txtAdd4.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ", CIN= '" & Replace(txtCIN.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ", PAN= '" & Replace(txtPan.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ", TelNo= '" & Replace(txtTelNo.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ", Email= '" & Replace(txtEMail.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ", Fax= '" & Replace(txtFax.TextBox1.Text, "'", "''") & "'"

        ' Yes/No fields go through MasterYesNo2TrueFalse and are appended without quotes, unlike
        ' the text fields.
        l_UpSQLStmt = l_UpSQLStmt & ", EnableGST= " & MasterYesNo2TrueFalse(txtGSTVAT.TextBox1.Text) & ""
        l_UpSQLStmt = l_UpSQLStmt & ", EnableCess= " & MasterYesNo2TrueFalse(txtEnableCess.TextBox1.Text) & ""
        l_UpSQLStmt = l_UpSQLStmt & ", EnableACess= " & MasterYesNo2TrueFalse(txtEAddCess.TextBox1.Text) & ""
        l_UpSQLStmt = l_UpSQLStmt & ", GSTIN= '" & Replace(txtGSTIN.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ", GSTType= '" & Replace(txtGSType.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ", CessCaption= '" & Replace(txtCessCaption.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ", ACessCaption= '" & Replace(txtACessCaption.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ", TypeDealer= '" & Replace(txtDealer.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ", TaxRate1= '" & Replace(txtTaxRate1.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ", TaxRate2= '" & Replace(txtTaxRate2.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ", EnableTDS= " & MasterYesNo2TrueFalse(txtTDSReport.TextBox1.Text) & ""
        l_UpSQLStmt = l_UpSQLStmt & ", EnableTCS= " & MasterYesNo2TrueFalse(txtTCSReporting.TextBox1.Text) & ""
        l_UpSQLStmt = l_UpSQLStmt & ", EnableTANNo= " & MasterYesNo2TrueFalse(txtTANNo.TextBox1.Text) & ""
        l_UpSQLStmt = l_UpSQLStmt & ", EnableTTDSTCS= " & MasterYesNo2TrueFalse(txtTDSTCSCircle.TextBox1.Text) & ""
        l_UpSQLStmt = l_UpSQLStmt & ", EnableSHE= " & MasterYesNo2TrueFalse(txtEduSheCess.TextBox1.Text) & ""
        l_UpSQLStmt = l_UpSQLStmt & ", PayCategory= '" & Replace(txtPayers.TextBox1.Text, "'", "''") & "'"
        l_UpSQLStmt = l_UpSQLStmt & ", CurrFormat= '" & Replace(txtCurrFormat.TextBox1.Text, "'", "''") & "'"

        Dim l_IsUTState As String = "N"
        If txtState.TextBox1.Text = "Andaman and Nicobar Islands" Or txtState.TextBox1.Text = "Chandigarh" Or txtState.TextBox1.Text = "Dadra and Nagar Haveli" Or txtState.TextBox1.Text = "Jammu and Kashmir" Or txtState.TextBox1.Text = "Lakshadweep" Or txtState.TextBox1.Text = "Puducherry" Or txtState.TextBox1.Text = "Ladakh" Then
            l_IsUTState = "Y"
        Else
            l_IsUTState = "N"
        End If
        l_UpSQLStmt = l_UpSQLStmt & ", UTState= " & MasterYesNo2TrueFalse(l_IsUTState) & ""
        C_EQ.RunSqlQueryExecute(l_UpSQLStmt, 0, 0, "")

        ' The books start date is changed only while Tran1 has no rows; once any voucher exists,
        ' BooksFrom keeps its saved value.
        l_QueryIndex = "SELECT top 1 vchcode FROM Tran1"
        l_Rs = C_EQ.RunSqlQueryReturn(l_QueryIndex, 1)
        If l_Rs.RecordCount > 0 Then

        Else
            l_UpSQLStmt = "UPDATE CompanyInfo SET"
            ' Under Acc_Model the date is delimited with # as Access SQL expects; otherwise it is
            ' sent as a quoted string. CDate raises an error on unparseable text, which jumps to
            ' the handler after the main CompanyInfo update has already run.
            If CompInfo.KP_Model = "Acc_Model" Then
                l_UpSQLStmt = l_UpSQLStmt & " BooksFrom= #" & Format(CDate(txtBooksComm.TextBox1.Text), "dd-MMM-yyyy") & "#"
            Else
                l_UpSQLStmt = l_UpSQLStmt & " BooksFrom= '" & Format(CDate(txtBooksComm.TextBox1.Text), "dd-MMM-yyyy") & "'"
            End If

            ' This update, unlike the first, is limited to the row whose fyno matches
            ' NewGlobalConstant.LoadDetails.
            l_UpSQLStmt = l_UpSQLStmt & "  where fyno='" & NewGlobalConstant.LoadDetails & "' "
            C_EQ.RunSqlQueryExecute(l_UpSQLStmt, 0, 0, "")

        End If
        ''''''country state code changes
        GlobalConstant.ConfDefaultInfoVij.Country = Module_Variables.MasterName2Code(txtCountry.TextBox1.Text, 55)
        ' The codes are stored in the shared ConfDefaultInfoVij globals before being written, so
        ' the in-memory values change even if the Configuration2 update fails.
        GlobalConstant.ConfDefaultInfoVij.State = Module_Variables.MasterName2Code(txtState.TextBox1.Text, 56)
        l_UpSQLStmt = "Update Configuration2 set V5=" + CStr(GlobalConstant.ConfDefaultInfoVij.Country) + " , V6=" + CStr(GlobalConstant.ConfDefaultInfoVij.State) + " where MasterCode = 2 and MasterType = 2"
        C_EQ.RunSqlQueryExecute(l_UpSQLStmt, 1, 0, "")
        ' The same seven Master1 codes are renamed in each branch, with UTGST names for a union
        ' territory and SGST names otherwise; because l_IsUTState is only ever "Y" or "N", exactly
        ' one branch runs.
        If l_IsUTState = "Y" Then
            l_UpSQLStmt = "Update Master1 set name='UTGST Input' , printname='UTGST Input',t35='UTGST Input' where code = 1112"
            C_EQ.RunSqlQueryExecute(l_UpSQLStmt, 1, 0, "")
            l_UpSQLStmt = "Update Master1 set name='UTGST Output' , printname='UTGST Output',t35='UTGST Output' where code = 1117"
            C_EQ.RunSqlQueryExecute(l_UpSQLStmt, 1, 0, "")
            l_UpSQLStmt = "Update Master1 set name='UTGST Output (RCM)' , printname='UTGST Output (RCM)',t35='UTGST Output (RCM)' where code = 1122"
            C_EQ.RunSqlQueryExecute(l_UpSQLStmt, 1, 0, "")
            l_UpSQLStmt = "Update Master1 set name='UTGST Input Available (RCM)' , printname='UTGST Input Available (RCM)',t35='UTGST Input Available (RCM)' where code = 1126"
            C_EQ.RunSqlQueryExecute(l_UpSQLStmt, 1, 0, "")
            l_UpSQLStmt = "Update Master1 set name='UTGST Adjustable Agnst. Advance' , printname='UTGST Adjustable Agnst. Advance',t35='UTGST Adjustable Agnst. Advance' where code = 1130"
            C_EQ.RunSqlQueryExecute(l_UpSQLStmt, 1, 0, "")
            l_UpSQLStmt = "Update Master1 set name='UTGST' , printname='UTGST',t35='UTGST' where code = 1163"
            C_EQ.RunSqlQueryExecute(l_UpSQLStmt, 1, 0, "")
            l_UpSQLStmt = "Update Master1 set name='UTGST (ITC-None)' , printname='UTGST (ITC-None)',t35='UTGST (ITC-None)' where code = 1169"
            C_EQ.RunSqlQueryExecute(l_UpSQLStmt, 1, 0, "")
        ElseIf l_IsUTState = "N" Then
            l_UpSQLStmt = "Update Master1 set name='SGST Input' , printname='SGST Input',t35='SGST Input' where code = 1112"
            C_EQ.RunSqlQueryExecute(l_UpSQLStmt, 1, 0, "")
            l_UpSQLStmt = "Update Master1 set name='SGST Output' , printname='SGST Output',t35='SGST Output' where code = 1117"
            C_EQ.RunSqlQueryExecute(l_UpSQLStmt, 1, 0, "")
            l_UpSQLStmt = "Update Master1 set name='SGST Output (RCM)' , printname='SGST Output (RCM)',t35='SGST Output (RCM)' where code = 1122"
            C_EQ.RunSqlQueryExecute(l_UpSQLStmt, 1, 0, "")
            l_UpSQLStmt = "Update Master1 set name='SGST Input Available (RCM)' , printname='SGST Input Available (RCM)',t35='SGST Input Available (RCM)' where code = 1126"
            C_EQ.RunSqlQueryExecute(l_UpSQLStmt, 1, 0, "")
            l_UpSQLStmt = "Update Master1 set name='SGST Adjustable Agnst. Advance' , printname='SGST Adjustable Agnst. Advance',t35='SGST Adjustable Agnst. Advance' where code = 1130"
            C_EQ.RunSqlQueryExecute(l_UpSQLStmt, 1, 0, "")
            l_UpSQLStmt = "Update Master1 set name='SGST' , printname='SGST',t35='SGST' where code = 1163"
            C_EQ.RunSqlQueryExecute(l_UpSQLStmt, 1, 0, "")
            l_UpSQLStmt = "Update Master1 set name='SGST (ITC-None)' , printname='SGST (ITC-None)',t35='SGST (ITC-None)' where code = 1169"
            C_EQ.RunSqlQueryExecute(l_UpSQLStmt, 1, 0, "")
        End If

        Dim l_User As String = "DOLLAR"
        ' Login settings are written only when the authentication choice differs from
        ' PreviousAuthentication; in both branches every row with a nonzero SuperUser gets the
        ' fixed name and the encrypted default password.
        If txtAuthentication.TextBox1.Text <> PreviousAuthentication Then
            If txtAuthentication.TextBox1.Text = "N" Then
                l_UpSQLStmt = "update usercontrol set [Name]='Dollar',[Password]='" & EncryptPassword(UCase(l_User)) & "', B1= " & MasterYesNo2TrueFalse("N") & " where SuperUser <>0"
                C_EQ.RunSqlQueryExecute(l_UpSQLStmt, 0, 0, "")
                ' CompInfo.SecurityPassword mirrors the B1 value just written, so the running
                ' session follows the new setting without a reload.
                CompInfo.SecurityPassword = False
            Else
                l_UpSQLStmt = "update usercontrol set [Name]='Dollar',[Password]='" & EncryptPassword(UCase(l_User)) & "', B1= " & MasterYesNo2TrueFalse("Y") & " where SuperUser <>0"
                C_EQ.RunSqlQueryExecute(l_UpSQLStmt, 0, 0, "")
                CompInfo.SecurityPassword = True
                frmMsgOk.MsgImg.Image = My.Resources.smile : frmMsgOk.lblTitle.Text = "Warning !" : frmMsgOk.lblMsg.Text = "Default UserName = 'Dollar' Password = 'Dollar'. You can change it from Adminstration => User Management." : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            End If
        End If
        CompInfo.CurrentName = txtName.TextBox1.Text
        ' The progress bar steps 25, 50 and 75 with three 100 ms pauses, about 300 ms in all, and
        ' DoEvents repaints it between steps.
        KpBackScreen1.ProgBar.Value = 25
        Application.DoEvents()
        Thread.Sleep(100)
        KpBackScreen1.ProgBar.Value = 50
        Application.DoEvents()
        Thread.Sleep(100)
        KpBackScreen1.ProgBar.Value = 75
        Application.DoEvents()
        Thread.Sleep(100)
        ' Company info is reloaded from the database so that the globals, including LastCheckDate,
        ' match what was just saved. The reload holds no BooksFrom_Roman, where the voucher date
        ' boxes start the year: a Roman company's is BooksFrom again, a Nepali company keeps its own.
        Dim l_BooksFromRoman As Date = CompanyInfoIxdatix.BooksFrom_Roman
        CompanyInfoIxdatix = NewGlobalConstant.LoadCompanyInfoIxdatix
        CompanyInfoIxdatix.BooksFrom_Roman = If(CompanyInfoIxdatix.NepaliCompany, l_BooksFromRoman, CompanyInfoIxdatix.BooksFrom)
        CompInfo.LastCheckDate = CompanyInfoIxdatix.BooksFrom
        ' Closing the form ends a successful save; the handler below also closes the form, so the
        ' user returns to the caller either way.
        Me.Close()
        Exit Sub
' Reached from any runtime error after On Error. Statements that ran before the error stay
' committed, which is why the message says the information was not fully saved.
l_ErrHand:
        frmMsgOk.MsgImg.Image = My.Resources.save : frmMsgOk.lblTitle.Text = "Error !!" : frmMsgOk.lblMsg.Text = "Company Information was not fully saved. " & Err.Description : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
        Me.Close()

    End Sub

    Private Sub frmEditCompany_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form even while a save is in progress, before the enabled check.
        If e.KeyCode = Keys.Escape Then Me.Close() : Exit Sub
        ' While cmdSave is disabled during a save, every other shortcut is ignored.
        If cmdSave.Enabled = False Then Exit Sub
        ' Ctrl+S and Alt+S always save. F2 saves only while Next3 is visible; otherwise F2 moves
        ' one tab forward, as the next branch shows.
        If (e.KeyCode = Keys.S And e.Control = True) Or (e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2 And cmdSave.Enabled = True And Next3.Visible = True) Then
            cmdSave_Click(sender, e)
        ElseIf e.KeyCode = Keys.F2 Then
            TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
        ElseIf e.KeyCode = Keys.F1 And TabControl1.SelectedIndex > 0 Then
            TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
        End If
    End Sub

    Private Sub cmdQuit_MouseEnter(sender As Object, e As EventArgs) Handles cmdQuit.MouseEnter
        ' The shared flag is False only while the pointer is over Quit, so code that reads it can
        ' tell that the user is heading for Quit.
        CompInfo.bValidateTextBox = False
    End Sub

    Private Sub cmdQuit_MouseLeave(sender As Object, e As EventArgs) Handles cmdQuit.MouseLeave
        ' The flag is set back to True as soon as the pointer leaves, even when Quit was not
        ' clicked.
        CompInfo.bValidateTextBox = True
    End Sub

    Private Sub frmEditCompany_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' The Escape character (27) closes the form here as well as in KeyDown, so whichever key
        ' event reaches the form first closes it.
        If Asc(e.KeyChar) = 27 Then
            Me.Close() : Exit Sub
        End If
    End Sub

End Class
