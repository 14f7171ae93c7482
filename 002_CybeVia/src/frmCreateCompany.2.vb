' Creates a new company when the save button is clicked. The form's entries are checked, a fresh
' database is built and seeded with default masters and configuration rows, tables are optionally
' replaced with those of another company, and the result is opened. The registry value StringModel
' splits the build into two parallel paths. One creates the database through ACCDatabase and reads
' other companies through Jet's bracketed external-database syntax. The other uses SQLDatabase and
' three-part dbo names. Much of the state is global and shared with other forms: YesNoClick, the
' Conf...Vij structures, CompInfo, DatabaseFullPath and the C_DB, C_EQ and C_MS helpers. Steps run
' in a fixed order because later updates and deletes rewrite rows that earlier seeding calls
' inserted.
Imports GALRAZO.MasterStuctures
Imports GALRAZO.GlobalConstant
Imports GALRAZO.ConfigurationInfo
Imports GALRAZO.ConfModule
Imports GALRAZO.NewGlobalConstant
Imports GALRAZO.MasterService
Imports GALRAZO.CreateCompDB
Imports GALRAZO.ExecuteQuery
Imports Microsoft.Win32
Imports System.IO
Imports ADODB
Imports GALRAZO.CompInfo


Partial Public Class frmCreateCompany
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs in four stages: checks and confirmation, building and seeding the database, the
    ''' optional copy from another company, then the final tax-row clean-up and opening of the new
    ''' company. Every early Exit Sub sits before the form is disabled and before any database call,
    ''' so a rejected or cancelled save leaves nothing created. Past the confirmation and the name
    ''' lookups the method has no further exit, and every later step runs in sequence.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        Dim sqlstr As String
        ' The shared CompInfo fields take the typed name, state and country before any check runs.
        ' They therefore already hold the typed text even when validation or a "no" answer ends
        ' the save early. They are assigned again from the same boxes once creation finishes.
        CompInfo.CurrentName = txtName.TextBox1.Text
        CompInfo.CurrentState = txtState.TextBox1.Text
        CompInfo.CurrentCountry = txtCountry.TextBox1.Text
        ' Both rate checks run only while both rate boxes are shown; when either is hidden, no
        ' rate is checked at all. Val reads leading digits only, so an empty or non-numeric rate 1
        ' reads as 0 and is rejected. The equality test compares numbers, not text: '5' and '5.0'
        ' both read as 5 and count as the same rate.
        If (txtTaxRate1.Visible = True) And (txtTaxRate2.Visible = True) Then
            If Val(txtTaxRate1.TextBox1.Text) = 0 Then
                ' frmMsgOk is used through its shared default instance. Its image and texts are
                ' filled, it is shown modally over this form, and it is then disposed, so the next
                ' access starts from a fresh instance. Every message in this method follows the
                ' same pattern.
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Tax Rate Can't be Zero."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtTaxRate1.Focus()
                Exit Sub
            End If
            If Val(txtTaxRate1.TextBox1.Text) = Val(txtTaxRate2.TextBox1.Text) Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Tax Rate Can't be Same."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtTaxRate2.Focus()
                Exit Sub
            End If
        End If
        ' When the IRD option box reads exactly 'IRD', authentication is forced to 'Y'. That value
        ' later chooses the success message and decides whether a super user must be created
        ' before the company opens.
        If txtIRDNorm.TextBox1.Text = "IRD" Then txtAuthentication.TextBox1.Text = "Y"
        ' YesNoClick is the global answer written by the yes/no dialog. Setting it to 0 first
        ' means a dialog closed without an answer reads as "no", rather than as a stale "yes" left
        ' over from an earlier dialog.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to Save this Company Information ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' Values 0 and 27 both count as declining. Any other value lets the save go on.
        If YesNoClick = 0 Or YesNoClick = 27 Then
            txtName.Focus()
            Exit Sub
        End If

        ' ADO will not change the connection string of an open connection. The shared connection
        ' is therefore closed first when its State is 1, the open state.
        If KP_Comp_conn.State = 1 Then KP_Comp_conn.Close()
        KP_dr.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Points the shared connection at Format.dds in the application folder through the Jet 4.0
        ' provider. The two DefaultSetting queries below read country and state names from that
        ' file.
        KP_Comp_conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;Data source = " & My.Application.Info.DirectoryPath & "\Format.dds"
        KP_Comp_conn.Open()
        Dim Rs As Recordset
        Dim Country As Boolean
        ' Single quotes in the typed country are doubled so the text stays one SQL literal: "Côte
        ' d'Ivoire" becomes "Côte d''Ivoire". Rows with mastertype 1 are the ones searched here.
        sqlstr = "SELECT distinct DefaultName FROM DefaultSetting where mastertype = 1 and  DefaultName = '" & Replace(txtCountry.TextBox1.Text, "'", "''") & "' order by DefaultName asc"
        Rs = KP_Comp_conn.Execute(sqlstr)
        Country = False
        ' Country becomes True only when a returned name also equals the typed text under VB's own
        ' string comparison. An empty result leaves it False.
        While Rs.EOF = False
            If txtCountry.TextBox1.Text = Rs("DefaultName").Value Then
                Country = True
            End If
            Rs.MoveNext()
        End While

        Dim State As Boolean
        ' The same check for the state uses mastertype 2 rows, with quotes doubled the same way.
        ' State starts False, so no matching row means the state is rejected below.
        sqlstr = "SELECT distinct DefaultName FROM DefaultSetting where mastertype = 2 and  DefaultName = '" & Replace(txtState.TextBox1.Text, "'", "''") & "' order by DefaultName asc"
        Rs = KP_Comp_conn.Execute(sqlstr)
        State = False
        While Rs.EOF = False
            If txtState.TextBox1.Text = Rs("DefaultName").Value Then
                State = True
            End If
            Rs.MoveNext()
        End While

        ' The lookup connection is closed before any of the checks below can exit, so no return
        ' path leaves it open.
        KP_Comp_conn.Close()
        ' The checks run in order and only the first failure is reported, so a bad country hides a
        ' bad state. YesNoClick is reset in each branch so the shared answer does not carry over.
        ' Focus returns to the box that failed.
        If Country = False Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.save
            frmMsgOk.lblTitle.Text = "Invalid !!"
            frmMsgOk.lblMsg.Text = "Invalid Country Name."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtCountry.Focus()
            Exit Sub
        ElseIf State = False Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.save
            frmMsgOk.lblTitle.Text = "Invalid !!"
            frmMsgOk.lblMsg.Text = "Invalid State Name."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtState.Focus()
            Exit Sub
        ElseIf Len(Trim(txtState.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.save
            frmMsgOk.lblTitle.Text = "Invalid !!"
            frmMsgOk.lblMsg.Text = "Invalid State Name."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtState.Focus()
            Exit Sub
        ElseIf TxtEnableCopyType.TextBox1.Text = "Y" Then
            ' Copying from another company is switched on, but no source is named in Label20 or
            ' DatabaseFullPath. The user may still go on. The copy block further down tests
            ' Label20 and DatabaseFullPath again and does nothing when Label20 is blank or the
            ' path has three or fewer characters.
            If Len(Trim(Label20.Text)) = 0 Or Len(Trim(DatabaseFullPath)) = 0 Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.save
                frmMsgYesNo.lblTitle.Text = "Select Company "
                frmMsgYesNo.lblMsg.Text = "You have not selected any company for copying Master/Configuration. Do you want to continue ? "
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
            End If
        End If
        ' From here on the work calls Application.DoEvents, which pumps window messages. Disabling
        ' the form and both buttons stops a second click from starting another save part-way
        ' through. The form is enabled again only after the success message.
        Me.Enabled = False
        Me.cmdSave.Enabled = False
        Me.cmdQuit.Enabled = False
        ' No company counts as open while the new one is built. The flag is set True just before
        ' this form closes.
        CurrentCompOpen = False

        ' ReDim without Preserve replaces each shared array with 21 fresh elements, indexes 0 to
        ' 20, and drops whatever values the arrays held before.
        ReDim ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(20)
        ReDim ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(20)
        ReDim ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(20)
        ReDim ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(20)

        ' Shows the progress bar at 1 before the long work begins. DoEvents lets it repaint first.
        KpBackScreen1.ProgBar.Visible = True
        KpBackScreen1.ProgBar.Value = 1

        Application.DoEvents()

        ' Both registry reads return Nothing when the key or value is absent. A StringModel equal
        ' to 'Acc_Model' selects the first path below. Any other value, Nothing included, selects
        ' the second path.
        Dim StrModel As String = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", Nothing)
        Dim LocalEdition As String = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "Edition", Nothing)
        ' CurrentEdition is set by five separate If tests, not an ElseIf chain. Every test runs,
        ' and the last one that matches decides the value.
        If LocalEdition = "Nano_Edition" Or LocalEdition = Nothing Then CurrentEdition = NANO_Edition
        If LocalEdition = "Basic_Edition" Or LocalEdition = Nothing Then CurrentEdition = Basic_Edition
        If LocalEdition = "ERP_Edition" Or LocalEdition = Nothing Then CurrentEdition = ERP_Edition
        If LocalEdition = "Premium_Edition" Or LocalEdition = Nothing Then CurrentEdition = PREMIMUM_Edition
        If LocalEdition = "Standard_Edition" Or LocalEdition = Nothing Then CurrentEdition = STANDARD_Edition

        ' Both branches issue the same inserts and updates in the same order. They differ in six
        ' points: how the database is created, how the TDS start date is quoted, which Nepali-date
        ' routine runs, the extra B9 flag for Nepal that only this branch sets, and the progress
        ' feedback. This branch sleeps 100 ms per step, while the other updates Label29 and calls
        ' DoEvents.
        If StrModel = "Acc_Model" Then
            KpBackScreen1.ProgBar.Value = 2
            Application.DoEvents()
            ' The Nepali year, month and day parts are packed into a Date whichever date type is
            ' chosen. New Date checks the parts against the Gregorian calendar. A part outside its
            ' range, such as month 13 or day 31 in a 30-day month, throws here before any database
            ' is created.
            txtFYBeginB2.NepaliDateFY_Start = New Date(txtFYBeginB2.NepaliYear, txtFYBeginB2.NepaliMonth, txtFYBeginB2.NepaliDay)
            txtBooksCommB2.NepaliDateFY_Start = New Date(txtBooksCommB2.NepaliYear, txtBooksCommB2.NepaliMonth, txtBooksCommB2.NepaliDay)

            ' The database is created from the financial-year start, given as a two-digit day,
            ' two-digit month and four-digit year joined by dashes. The date type list decides
            ' whether the typed Roman date or the packed Nepali parts supply that start.
            If (txtDateType.ListBox1.Text = "Roman Date") Then
                C_DB.ACCDatabase(Format(CDate(txtFYBeginB2.TextDateBefore), "dd-MM-yyyy"))
            ElseIf (txtDateType.ListBox1.Text = "Nepali Date") Then
                C_DB.ACCDatabase(Format(CDate(txtFYBeginB2.NepaliDateFY_Start), "dd-MM-yyyy"))
            End If


            ' Thread.Sleep blocks the UI thread for 100 ms at each progress step in this branch.
            KpBackScreen1.ProgBar.Value = 4
            System.Threading.Thread.Sleep(100)
            Application.DoEvents()
            Dim StationName As String
            StationName = System.Environment.MachineName.ToString
            Dim PasswordDate As String
            ' PasswordDate holds the current date and time as text in the current culture's
            ' format. It is stored twice: through EncryptPassword1 into the CompanyInfo LockUser
            ' column, and through EncryptPassword into the LockUser table.
            PasswordDate = Now.ToString

            Dim IsUTState As String = "N"
            ' Seven state names, matched exactly and case for case, set IsUTState to 'Y'. The flag
            ' is written to CompanyInfo.UTState and also chooses the Boolean passed to
            ' InsertDefaultMaster. Any other spelling counts as 'N'.
            If (txtState.TextBox1.Text = "Andaman and Nicobar Islands") Or (txtState.TextBox1.Text = "Chandigarh") Or (txtState.TextBox1.Text = "Dadra and Nagar Haveli") Or (txtState.TextBox1.Text = "Jammu and Kashmir") Or (txtState.TextBox1.Text = "Lakshadweep") Or (txtState.TextBox1.Text = "Puducherry") Or (txtState.TextBox1.Text = "Ladakh") Then
                IsUTState = "Y"
            Else
                IsUTState = "N"
            End If


            ' Builds the CompanyInfo insert. Text typed by the user goes through ? marks. Several
            ' values are written straight into the SQL text: the two dates through KP_DateQry,
            ' yes/no flags through MasterYesNo2TrueFalse, both tax rates, the encrypted timestamp,
            ' UTState, FyNo 'FY1' and SrNo 1. NepaliFyDate and NepaliBooksDate are stored as empty
            ' strings.
            sqlstr = "Insert into CompanyInfo "
            sqlstr = sqlstr & " ([Name],[PrintName],[ShortName],[Country],[State],[FYBegin],[BooksFrom],[CurrSymbol], [CurrString], [CurrSubString] ,[CurrFont] , [CurrChar], [Add1], [Add2], [Add3], [Add4] , [CIN] ,[PAN], [TelNo] , [Email] , [Fax] , [EnableGST] , [EnableCess] , [EnableACess] , [GSTIN] , [GSTType] , [CessCaption] ,[ACessCaption] , [TypeDealer]  , [TaxRate1]  , [TaxRate2], [EnableTDS] , [EnableTCS] , [EnableTANNo] , [EnableTTDSTCS]  , [EnableSHE]  , [PayCategory] ,[CurrFormat], [TANNo] , [TDSCircle],[LockUser],[UTState],[FyNo],[SrNo],[DateType],[NepaliFyDate],[NepaliBooksDate],[TIN])"
            sqlstr = sqlstr & " Values "
            ' The two VALUES texts differ only in their date sources. The Roman form passes the
            ' typed dates and the Nepali form the packed Nepali dates, each converted by
            ' KP_DateQry.
            If txtDateType.ListBox1.Text = "Roman Date" Then
                sqlstr = sqlstr & " (?,?,?,?,?," & KP_DateQry(txtFYBeginB2.TextDateBefore, 0) & "," & KP_DateQry(txtBooksCommB2.TextDateBefore, 0) & ",?, ?, ? ,? , ?, ?, ?, ?, ? , ? ,?, ? , ? , ? , " & MasterYesNo2TrueFalse(txtGSTVAT.TextBox1.Text) & " ,  " & MasterYesNo2TrueFalse(txtEnableCess.TextBox1.Text) & " , " & MasterYesNo2TrueFalse(txtEAddCess.TextBox1.Text) & " , ?, ? , ? ,? , ?  , " & txtTaxRate1.TextBox1.Text & "  , " & txtTaxRate2.TextBox1.Text & " , " & MasterYesNo2TrueFalse(txtTDSReport.TextBox1.Text) & " , " & MasterYesNo2TrueFalse(txtTCSReporting.TextBox1.Text) & ", 0 , 0 , " & MasterYesNo2TrueFalse(txtEduSheCess.TextBox1.Text) & ", ? , ? , ? , ?,'" & EncryptPassword1(PasswordDate) & "'," & MasterYesNo2TrueFalse(IsUTState) & ",'FY1',1,?,'','',?)"
            ElseIf txtDateType.ListBox1.Text = "Nepali Date" Then
                sqlstr = sqlstr & " (?,?,?,?,?," & KP_DateQry(txtFYBeginB2.NepaliDateFY_Start, 0) & "," & KP_DateQry(txtBooksCommB2.NepaliDateFY_Start, 0) & ",?, ?, ? ,? , ?, ?, ?, ?, ? , ? ,?, ? , ? , ? , " & MasterYesNo2TrueFalse(txtGSTVAT.TextBox1.Text) & " ,  " & MasterYesNo2TrueFalse(txtEnableCess.TextBox1.Text) & " , " & MasterYesNo2TrueFalse(txtEAddCess.TextBox1.Text) & " , ?, ? , ? ,? , ?  , " & txtTaxRate1.TextBox1.Text & "  , " & txtTaxRate2.TextBox1.Text & " , " & MasterYesNo2TrueFalse(txtTDSReport.TextBox1.Text) & " , " & MasterYesNo2TrueFalse(txtTCSReporting.TextBox1.Text) & ", 0 , 0 , " & MasterYesNo2TrueFalse(txtEduSheCess.TextBox1.Text) & ", ? , ? , ? , ?,'" & EncryptPassword1(PasswordDate) & "'," & MasterYesNo2TrueFalse(IsUTState) & ",'FY1',1,?,'','',?)"
            End If


            ' The 30 trailing arguments match the 30 ? marks one for one, in column order from
            ' Name through TIN. Adding or moving a bound column means changing the column list,
            ' the ? marks and this argument list together. The literal values sit between the
            ' marks and take no argument.
            KP_Query(sqlstr, 0, txtName.TextBox1.Text, txtPrintName.TextBox1.Text, txtShortName.TextBox1.Text, txtCountry.TextBox1.Text, txtState.TextBox1.Text, txtSymbol.TextBox1.Text, txtCurrency.TextBox1.Text, txtSubCurrency.TextBox1.Text, txtFontcur.TextBox1.Text, txtCurChar.TextBox1.Text, txtAdd1.TextBox1.Text, txtAdd2.TextBox1.Text, txtAdd3.TextBox1.Text, txtAdd4.TextBox1.Text, txtCIN.TextBox1.Text, txtPan.TextBox1.Text, txtTelNo.TextBox1.Text, txtEMail.TextBox1.Text, txtFax.TextBox1.Text, txtGSTIN.TextBox1.Text, txtGSType.TextBox1.Text, txtCessCaption.TextBox1.Text, txtACessCaption.TextBox1.Text, txtDealer.TextBox1.Text, txtPayers.TextBox1.Text, txtCurrFormat.TextBox1.Text, txtTANNo.TextBox1.Text, txtTDSTCSCircle.TextBox1.Text, txtDateType.TextBox1.Text, txtTIN.TextBox1.Text)
            'Lock User
            sqlstr = "Insert into LockUser Values ('" & EncryptPassword(PasswordDate) & "' )"
            ' The LockUser table gets the same timestamp, run through EncryptPassword rather than
            ' the EncryptPassword1 used for the CompanyInfo column.
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            'Version no. in release file
            sqlstr = "Insert into Release "
            ' Records the program version held in the four CompInfo version fields, written into
            ' the SQL as plain numbers.
            sqlstr = sqlstr & " ([CurrentMajor],[CurrentMinnor],[CurrentBuild],[CurrentRevision] )"
            sqlstr = sqlstr & " Values "
            sqlstr = sqlstr & " (" & CompInfo.CurrentMajorVer & "," & CompInfo.CurrentMinnorVer & "," & CompInfo.CurrentBuildVer & "," & CompInfo.CurrentRevisionVer & ")"
            C_EQ.RunSqlQueryExecute(sqlstr, 0, 0, "")
            KpBackScreen1.ProgBar.Value = 6
            System.Threading.Thread.Sleep(100)
            ' InsertDefaultMaster seeds the default masters. It receives the UT flag as a Boolean
            ' together with the text of the GST type box.
            If IsUTState = "Y" Then
                C_DB.InsertDefaultMaster(True, txtGSType.TextBox1.Text)
            Else
                C_DB.InsertDefaultMaster(False, txtGSType.TextBox1.Text)
            End If


            KpBackScreen1.ProgBar.Value = 8
            System.Threading.Thread.Sleep(100)

            ' The default tables are seeded in a fixed order, each call followed by a two-point
            ' progress step. An UPDATE that matches no row changes nothing. The later Config,
            ' Configuration2 and SeriesConfig updates therefore take effect only on rows these
            ' calls have created.
            C_DB.InsertDefaultMasterAddFldDesc()
            KpBackScreen1.ProgBar.Value = 10
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultVchMastCaption()
            KpBackScreen1.ProgBar.Value = 12
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultMasterSTPTMultiTax()
            KpBackScreen1.ProgBar.Value = 14
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultColumnConfig()
            KpBackScreen1.ProgBar.Value = 16
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultSeriesConfig()
            KpBackScreen1.ProgBar.Value = 18
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultMasterHelp()
            KpBackScreen1.ProgBar.Value = 20
            System.Threading.Thread.Sleep(100)

            C_DB.InsertDefaultMaster_SeriesSideWays()
            KpBackScreen1.ProgBar.Value = 22
            System.Threading.Thread.Sleep(100)
            C_DB.InsertAccItemListConfig()
            KpBackScreen1.ProgBar.Value = 24
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultMaster_Configuration2()
            KpBackScreen1.ProgBar.Value = 26
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultMaster_PrintCategory()
            KpBackScreen1.ProgBar.Value = 28
            System.Threading.Thread.Sleep(100)
            ' The TDS start date is passed as a Jet date literal between # signs. It is built from
            ' the Roman date box as a two-digit day, abbreviated month name and four-digit year.
            ' The month name follows the current culture.
            C_DB.InsertDefaultTDS_Config("#" & Format(CDate(txtFYBeginB2.TextDateBefore), "dd-MMM-yyyy") & "#")
            KpBackScreen1.ProgBar.Value = 30
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultMasterGST()
            KpBackScreen1.ProgBar.Value = 32
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultMaster_OtherFunctionInfo()
            KpBackScreen1.ProgBar.Value = 34
            System.Threading.Thread.Sleep(100)
            ' Only a country typed exactly as 'Nepal' runs the Nepali-date setup, and it runs
            ' before InsertDefaultMaster_Config.
            If txtCountry.TextBox1.Text = "Nepal" Then
                C_DB.NepalidateAcess()
            End If
            C_DB.InsertDefaultMaster_Config()

            KpBackScreen1.ProgBar.Value = 36
            System.Threading.Thread.Sleep(100)

            ' Grid settings are added for a series of codes, each written as a base plus 40: for
            ' example 1248 + 40 = 1288. The call with -10 and 0 runs first. Within each pair the
            ' second argument is shared, so 1288 and 1488 both get 31.
            C_DB.InsertDefaultMaster_GridSetting(-10, 0)
            KpBackScreen1.ProgBar.Value = 38
            System.Threading.Thread.Sleep(100)

            C_DB.InsertDefaultMaster_GridSetting(1248 + 40, 31)
            C_DB.InsertDefaultMaster_GridSetting(1448 + 40, 31)
            KpBackScreen1.ProgBar.Value = 40
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultMaster_GridSetting(1252 + 40, 35)
            KpBackScreen1.ProgBar.Value = 42
            System.Threading.Thread.Sleep(100)

            ' Right after its grid setting is added, SeriesConfig row 1292 (1252 + 40) has B85,
            ' B86 and B87 set to 0.
            sqlstr = "update SeriesConfig set B85=0,B86=0,B87=0 where code=" & 1252 + 40
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")

            C_DB.InsertDefaultMaster_GridSetting(1253 + 40, 36)
            KpBackScreen1.ProgBar.Value = 44
            System.Threading.Thread.Sleep(100)

            C_DB.InsertDefaultMaster_GridSetting(1404 + 40, 39)
            KpBackScreen1.ProgBar.Value = 46
            System.Threading.Thread.Sleep(100)

            C_DB.InsertDefaultMaster_GridSetting(218 + 40, 9)
            KpBackScreen1.ProgBar.Value = 48
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultMaster_GridSetting(211 + 40, 2)
            KpBackScreen1.ProgBar.Value = 50
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultMaster_GridSetting(214 + 40, 5)
            KpBackScreen1.ProgBar.Value = 52
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultMaster_GridSetting(215 + 40, 6)
            KpBackScreen1.ProgBar.Value = 54
            System.Threading.Thread.Sleep(100)
            ' Codes 260 and 1291, 220 + 40 and 1251 + 40, receive the same second argument, 11.
            ' The pairs that follow share 12, 26, 4, 13, 27, 28, 29, 30, 42 and 40 in the same
            ' way.
            C_DB.InsertDefaultMaster_GridSetting(220 + 40, 11)
            C_DB.InsertDefaultMaster_GridSetting(1251 + 40, 11)
            KpBackScreen1.ProgBar.Value = 56
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultMaster_GridSetting(221 + 40, 12)
            C_DB.InsertDefaultMaster_GridSetting(1249 + 40, 12)
            KpBackScreen1.ProgBar.Value = 58
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultMaster_GridSetting(229 + 40, 26)
            C_DB.InsertDefaultMaster_GridSetting(1335 + 40, 26)
            KpBackScreen1.ProgBar.Value = 60
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultMaster_GridSetting(219 + 40, 10)

            KpBackScreen1.ProgBar.Value = 62
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultMaster_GridSetting(212 + 40, 3)
            KpBackScreen1.ProgBar.Value = 64
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultMaster_GridSetting(213 + 40, 4)
            C_DB.InsertDefaultMaster_GridSetting(1334 + 40, 4)
            KpBackScreen1.ProgBar.Value = 66
            System.Threading.Thread.Sleep(100)

            C_DB.InsertDefaultMaster_GridSetting(217 + 40, 8)
            KpBackScreen1.ProgBar.Value = 68
            System.Threading.Thread.Sleep(100)

            C_DB.InsertDefaultMaster_GridSetting(216 + 40, 7)
            KpBackScreen1.ProgBar.Value = 70
            System.Threading.Thread.Sleep(100)

            C_DB.InsertDefaultMaster_GridSetting(222 + 40, 13)
            C_DB.InsertDefaultMaster_GridSetting(1250 + 40, 13)
            KpBackScreen1.ProgBar.Value = 72
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultMaster_GridSetting(230 + 40, 27)
            C_DB.InsertDefaultMaster_GridSetting(1445 + 40, 27)
            KpBackScreen1.ProgBar.Value = 74
            System.Threading.Thread.Sleep(100)

            C_DB.InsertDefaultMaster_GridSetting(1245 + 40, 28)
            C_DB.InsertDefaultMaster_GridSetting(1446 + 40, 28)
            KpBackScreen1.ProgBar.Value = 76
            System.Threading.Thread.Sleep(100)

            C_DB.InsertDefaultMaster_GridSetting(1246 + 40, 29)
            C_DB.InsertDefaultMaster_GridSetting(1447 + 40, 29)
            KpBackScreen1.ProgBar.Value = 78
            System.Threading.Thread.Sleep(100)

            C_DB.InsertDefaultMaster_GridSetting(1247 + 40, 30)
            C_DB.InsertDefaultMaster_GridSetting(1450 + 40, 30)
            KpBackScreen1.ProgBar.Value = 79
            System.Threading.Thread.Sleep(100)

            C_DB.InsertDefaultMaster_GridSetting(1414 + 40, 42)
            C_DB.InsertDefaultMaster_GridSetting(1449 + 40, 42)
            KpBackScreen1.ProgBar.Value = 80
            System.Threading.Thread.Sleep(100)

            C_DB.InsertDefaultMaster_GridSetting(1412 + 40, 40)
            C_DB.InsertDefaultMaster_GridSetting(1451 + 40, 40)
            KpBackScreen1.ProgBar.Value = 81
            System.Threading.Thread.Sleep(100)

            C_DB.InsertDefaultMaster_GridSetting(1413 + 40, 41)

            KpBackScreen1.ProgBar.Value = 82
            System.Threading.Thread.Sleep(100)
            ' Seeding ends with the discount structure and edition defaults, then the company's
            ' country and state codes.
            C_DB.InsertDefaultMaster_DisStructure()
            KpBackScreen1.ProgBar.Value = 90
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultMaster_Edition()
            KpBackScreen1.ProgBar.Value = 92
            System.Threading.Thread.Sleep(100)
            ' Country and state names are turned into master codes by MasterName2Code with type
            ' arguments 55 and 56. The same two lookups are repeated for the Master1,
            ' Configuration2 and Config updates below.
            C_DB.UpdateCompanyDefaultState(C_MS.MasterName2Code(txtCountry.TextBox1.Text, 55, 0), C_MS.MasterName2Code(txtState.TextBox1.Text, 56, 0))

            KpBackScreen1.ProgBar.Value = 94
            System.Threading.Thread.Sleep(100)

            ' Any tax type other than exactly 'GST', VAT included, gives GSTType 1.
            If txtGSType.TextBox1.Text = "GST" Then
                ConfGSTVij.GSTType = 0
            Else
                ConfGSTVij.GSTType = 1
            End If

            ' Only 'Regular' and 'Composition' set TypeofDealer. Any other text leaves whatever
            ' the shared structure already held, and that value is written to Configuration2 row 4
            ' below.
            If txtDealer.TextBox1.Text = "Regular" Then
                ConfGSTVij.TypeofDealer = 0
            ElseIf txtDealer.TextBox1.Text = "Composition" Then
                ConfGSTVij.TypeofDealer = 1
            End If
            ConfGSTVij.EnableInvRemovalDate = False

            Dim sqlstr1 As String = ""

            sqlstr1 = ""
            sqlstr1 = sqlstr1 & " "
            Dim rs1 As New Recordset


            ' Adds Config row 8 with only its two key columns filled.
            sqlstr1 = "insert into Config (MasterCode,MasterType) values (8,8) "
            rs1 = C_EQ.RunSqlQueryExecute(sqlstr1, 1, 0, "")

            ' ConfDefaultInfoVij is filled before the Configuration2 update that reads it. Date
            ' format, separator, time format and SkipCurrency are fixed defaults. The currency
            ' fields come from the form, and country and state are master codes.
            ConfDefaultInfoVij.MasterCode = 2
            ConfDefaultInfoVij.MasterType = 2
            ConfDefaultInfoVij.DateFormat = DateFormat_DDMMYYYY
            ConfDefaultInfoVij.DateSeparator = DateSeparator_Minus
            ConfDefaultInfoVij.CurrencySymbol = txtSymbol.TextBox1.Text
            ConfDefaultInfoVij.CurrencyString = txtCurrency.TextBox1.Text
            ConfDefaultInfoVij.CurrencySubString = txtSubCurrency.TextBox1.Text
            ConfDefaultInfoVij.CurrencyFont = txtFontcur.TextBox1.Text
            ConfDefaultInfoVij.CurrencyChar = txtCurChar.TextBox1.Text
            ' Only these two exact layout strings choose a currency format. Any other text keeps
            ' the structure's previous FormatCurrency value.
            If txtCurrFormat.TextBox1.Text = "99,99,99,99,99,99,999.99" Then
                ConfDefaultInfoVij.FormatCurrency = CurrencyFormat_99_99
            ElseIf txtCurrFormat.TextBox1.Text = "999,999,999,999,999.99" Then
                ConfDefaultInfoVij.FormatCurrency = CurrencyFormat_999_999
            End If
            ConfDefaultInfoVij.SkipCurrency = False
            ConfDefaultInfoVij.TimeFormat = TimeFormat_12Hours
            ConfDefaultInfoVij.Country = C_MS.MasterName2Code(txtCountry.TextBox1.Text, 55, 0)
            ConfDefaultInfoVij.State = C_MS.MasterName2Code(txtState.TextBox1.Text, 56, 0)
            ConfDefaultInfoVij.CompanyLogo = ""
            'IRD, IRD Normal
            ConfDefaultInfoVij.IRD_Normal = txtIRDNorm.ListBox1.SelectedIndex


            ' For every MasterType 2 row except code 1083, V19, V22, V10 and V14 get the state
            ' code, V20, V23, V2 and V15 get the country code, and V18 and V21 get 1284. The next
            ' update gives row 1083 fixed codes instead. The two updates split on the same code,
            ' so their order does not matter.
            sqlstr = "UPDATE Master1 SET  V18 = 1284,V19=" & C_MS.MasterName2Code(txtState.TextBox1.Text, 56, 0) & ",V20=" & C_MS.MasterName2Code(txtCountry.TextBox1.Text, 55, 0) & ",V21 = 1284,V22=" & C_MS.MasterName2Code(txtState.TextBox1.Text, 56, 0) & ",V23=" & C_MS.MasterName2Code(txtCountry.TextBox1.Text, 55, 0) & " ,V2=" & C_MS.MasterName2Code(txtCountry.TextBox1.Text, 55, 0) & ",V15=" & C_MS.MasterName2Code(txtCountry.TextBox1.Text, 55, 0) & ",V10=" & C_MS.MasterName2Code(txtState.TextBox1.Text, 56, 0) & ",V14=" & C_MS.MasterName2Code(txtState.TextBox1.Text, 56, 0) & " where Code <>  1083  and MasterType =  2"
            rs1 = C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")

            sqlstr = "UPDATE Master1 SET  V18=1284,V19=1048,V20=1000,V21=1284,V22=1048,V23=1000,V2=1000,V15=1000,V10=1048,V14=1048  where Code =  1083  and MasterType =  2"
            rs1 = C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")


            ' Writes Configuration2 row 2 from ConfDefaultInfoVij. The inner parentheses only
            ' group string concatenation and change nothing. SkipCurrency is a Boolean and enters
            ' the text in its VB string form. T1 to T6 are bound in order to symbol, currency
            ' name, sub-currency, font, character and the empty CompanyLogo.
            sqlstr = "UPDATE Configuration2 SET  MasterCode = " & (ConfDefaultInfoVij.MasterCode & " , MasterType = " & ConfDefaultInfoVij.MasterType & " , B1 = " & (ConfDefaultInfoVij.SkipCurrency & " , v1 = " & ConfDefaultInfoVij.DateFormat) & ", v2 = " & ConfDefaultInfoVij.DateSeparator & ", v3 = " & ConfDefaultInfoVij.FormatCurrency & ", v4 = " & ConfDefaultInfoVij.TimeFormat & ",[V5] =" & ConfDefaultInfoVij.Country & " ,[V6] = " & ConfDefaultInfoVij.State & " ,V7=2,v8=" & ConfDefaultInfoVij.IRD_Normal) & ",[T1] = ? ,[T2] = ? ,[T3] =?,[T4] =? ,[T5] =?,[T6] =?    where mastercode =  2 and MasterType =  2 "
            rs1 = KP_Query(sqlstr, 1, ConfDefaultInfoVij.CurrencySymbol, ConfDefaultInfoVij.CurrencyString, ConfDefaultInfoVij.CurrencySubString, ConfDefaultInfoVij.CurrencyFont, ConfDefaultInfoVij.CurrencyChar, ConfDefaultInfoVij.CompanyLogo)

            sqlstr = "UPDATE Configuration2 SET  MasterCode = 5 , MasterType = 5  , T2 = ?,T4 = " & txtPayers.ListBox1.SelectedIndex & ", T3 = ?, T5 = ?,T6 = ?,T7 = ?,T8 = ?, T23 = ?, T24 = ?, T25 = ?, T26 = ? , B1 = " & MasterYesNo2TrueFalse(txtTDSReport.TextBox1.Text) & ", B2 = " & MasterYesNo2TrueFalse(txtTCSReporting.TextBox1.Text) & " , V1 = " & C_MS.MasterName2Code(txtState.TextBox1.Text, 56, 0) & " , V2 = " & C_MS.MasterName2Code(txtState.TextBox1.Text, 56, 0) & "  where mastercode =  5  and MasterType =  5"
            rs1 = KP_Query(sqlstr, 1, txtTANNo.TextBox1.Text, txtTDSTCSCircle.TextBox1.Text, txtAdd1.TextBox1.Text, txtAdd2.TextBox1.Text, txtAdd3.TextBox1.Text, txtAdd4.TextBox1.Text, txtAdd1.TextBox1.Text, txtAdd2.TextBox1.Text, txtAdd3.TextBox1.Text, txtAdd4.TextBox1.Text)

            ' Configuration2 row 4 receives the GST/VAT, cess and additional cess flags, B4
            ' cleared, and the GSTType and TypeofDealer codes worked out above. The two cess
            ' captions and the GSTIN are bound to T1 to T3.
            sqlstr = "UPDATE Configuration2 SET  MasterCode = 4 , MasterType = 4 ,B1 = " & MasterYesNo2TrueFalse(txtGSTVAT.TextBox1.Text) & ",B2 = " & MasterYesNo2TrueFalse(txtEnableCess.TextBox1.Text) & ",B3 = " & MasterYesNo2TrueFalse(txtEAddCess.TextBox1.Text) & ",B4 = 0,V1 = " & ConfGSTVij.GSTType & ",V2 = " & ConfGSTVij.TypeofDealer & ",T1 = ?,T2 = ?,T3 =? where MasterCode = 4 and MasterType = 4 "
            rs1 = KP_Query(sqlstr, 1, txtCessCaption.TextBox1.Text, txtACessCaption.TextBox1.Text, txtGSTIN.TextBox1.Text)

            ' Index 1 in the IRD option list turns on B1, B2 and B14 of Configuration2 row 3. Any
            ' other index leaves them as seeded.
            If txtIRDNorm.ListBox1.SelectedIndex = 1 Then
                sqlstr = "UPDATE Configuration2 SET  MasterCode = 3 , MasterType = 3 ,B1 = " & MasterYesNo2TrueFalse("Y") & ",B2 = " & MasterYesNo2TrueFalse("Y") & ",B14 = " & MasterYesNo2TrueFalse("Y") & " where MasterCode = 3 and MasterType = 3 "
                rs1 = C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            End If
            ' For Nepal the shared general setting is set True, and B9 on Configuration2 row 3 is
            ' set from it. The Boolean enters the SQL text in its VB string form.
            If (txtCountry.TextBox1.Text = "Nepal") Then
                ConfGeneralVij.EnableEndListMasterList = True
                sqlstr = "UPDATE Configuration2 SET  MasterCode = 3 , MasterType = 3 ,B9 = " & ConfGeneralVij.EnableEndListMasterList & " where MasterCode = 3 and MasterType = 3 "

                rs1 = C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            End If


            ' Config row 6 receives the same TAN, circle, payer index, address lines and TDS/TCS
            ' flags as Configuration2 row 5, with the state code in v1 only. The ten ? marks are
            ' bound in the same order as before.
            sqlstr = "UPDATE Config SET  MasterCode = 6 , MasterType = 6  , t2 = ?,t4 = " & txtPayers.ListBox1.SelectedIndex & ", t3 = ?, t5 = ?,t6 = ?,t7 = ?,t8 = ?, t23 = ?, t24 = ?, t25 = ?, t26 = ? , b1 = " & MasterYesNo2TrueFalse(txtTDSReport.TextBox1.Text) & ", b2 = " & MasterYesNo2TrueFalse(txtTCSReporting.TextBox1.Text) & " , v1 = " & C_MS.MasterName2Code(txtState.TextBox1.Text, 56, 0) & "  where mastercode =  6 "
            rs1 = KP_Query(sqlstr, 1, txtTANNo.TextBox1.Text, txtTDSTCSCircle.TextBox1.Text, txtAdd1.TextBox1.Text, txtAdd2.TextBox1.Text, txtAdd3.TextBox1.Text, txtAdd4.TextBox1.Text, txtAdd1.TextBox1.Text, txtAdd2.TextBox1.Text, txtAdd3.TextBox1.Text, txtAdd4.TextBox1.Text)
            ' Config row 2 gets fixed values, including -1 in v52 and v53. Master1 code 2 is given
            ' the same pair further down.
            sqlstr = "UPDATE Config SET  MasterCode = 2 , MasterType = 2 ,v17 = 1,v18 = 1,v23 = 1,v24 = 1,v52=-1,v53=-1 where mastercode = 2 "
            rs1 = C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            KpBackScreen1.ProgBar.Value = 96
            System.Threading.Thread.Sleep(100)
            sqlstr = "UPDATE Config SET  V17 = " & MasterYesNo2TrueFalse("Y") & " where mastercode = 1 and MasterCode = 1 "
            rs1 = C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            ' All MasterType 21 rows are reset first: V60 to 526, V23 to 501 and B17 off. Only
            ' then is B17 turned on for code 258 (218 + 40). Swapping the two updates would leave
            ' B17 off on every row.
            sqlstr = "UPDATE master1 SET  V60=526,V23 =501 ,B17 = " & MasterYesNo2TrueFalse("N") & "  where mastertype=21"
            rs1 = C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            sqlstr = "UPDATE master1 SET  B17 = " & MasterYesNo2TrueFalse("Y") & "  where mastertype=21 and code=" & 218 + 40
            rs1 = C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            KpBackScreen1.ProgBar.Value = 98
            System.Threading.Thread.Sleep(100)

            ' Turns on B41 and B97 of Config row 7.
            sqlstr = "UPDATE Config SET  B41=" & MasterYesNo2TrueFalse("Y") & ",B97=" & MasterYesNo2TrueFalse("Y") & "   where mastercode =  7 "
            rs1 = C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")

            ' With no WHERE clause this sets the flags and V15 on every SeriesConfig row,
            ' including row 1292 handled earlier.
            sqlstr = "UPDATE SeriesConfig SET  B85=" & MasterYesNo2TrueFalse("Y") & ",B86=" & MasterYesNo2TrueFalse("Y") & ",B88=" & MasterYesNo2TrueFalse("N") & ",B31=" & MasterYesNo2TrueFalse("Y") & ",B32=" & MasterYesNo2TrueFalse("Y") & ",B33=" & MasterYesNo2TrueFalse("Y") & ",B34=" & MasterYesNo2TrueFalse("Y") & ",V15=1 "
            rs1 = C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")

            KpBackScreen1.ProgBar.Value = 100
            System.Threading.Thread.Sleep(100)
        Else
            'Inventory model
            Label29.Visible = False
            ' The other model repeats the same sequence. Its progress value is copied into Label29
            ' at most steps, and DoEvents after each step lets the window repaint.
            KpBackScreen1.ProgBar.Value = 2
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()

            ' The Nepali parts are packed into Dates here as well, so out-of-range parts throw
            ' before SQLDatabase runs.
            txtFYBeginB2.NepaliDateFY_Start = New Date(txtFYBeginB2.NepaliYear, txtFYBeginB2.NepaliMonth, txtFYBeginB2.NepaliDay)
            txtBooksCommB2.NepaliDateFY_Start = New Date(txtBooksCommB2.NepaliYear, txtBooksCommB2.NepaliMonth, txtBooksCommB2.NepaliDay)

            If (txtDateType.ListBox1.Text = "Roman Date") Then
                ' SQLDatabase takes the place of ACCDatabase and receives the same dd-MM-yyyy
                ' start date.
                C_DB.SQLDatabase(Format(CDate(txtFYBeginB2.TextDateBefore), "dd-MM-yyyy"))
            ElseIf (txtDateType.ListBox1.Text = "Nepali Date") Then
                C_DB.SQLDatabase(Format(CDate(txtFYBeginB2.NepaliDateFY_Start), "dd-MM-yyyy"))
            End If


            KpBackScreen1.ProgBar.Value = 4
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            Dim StationName As String
            StationName = System.Environment.MachineName.ToString
            Dim PasswordDate As String
            PasswordDate = Now.ToString

            Dim IsUTState As String = "N"
            ' The same seven exact state names set IsUTState, which feeds CompanyInfo.UTState and
            ' InsertDefaultMaster as in the other branch.
            If (txtState.TextBox1.Text = "Andaman and Nicobar Islands") Or (txtState.TextBox1.Text = "Chandigarh") Or (txtState.TextBox1.Text = "Dadra and Nagar Haveli") Or (txtState.TextBox1.Text = "Jammu and Kashmir") Or (txtState.TextBox1.Text = "Lakshadweep") Or (txtState.TextBox1.Text = "Puducherry") Or (txtState.TextBox1.Text = "Ladakh") Then
                IsUTState = "Y"
            Else
                IsUTState = "N"
            End If

            sqlstr = "Insert into CompanyInfo "
            sqlstr = sqlstr & " ([Name],[PrintName],[ShortName],[Country],[State],[FYBegin],[BooksFrom],[CurrSymbol], [CurrString], [CurrSubString] ,[CurrFont] , [CurrChar], [Add1], [Add2], [Add3], [Add4] , [CIN] ,[PAN], [TelNo] , [Email] , [Fax] , [EnableGST] , [EnableCess] , [EnableACess] , [GSTIN] , [GSTType] , [CessCaption] ,[ACessCaption] , [TypeDealer]  , [TaxRate1]  , [TaxRate2], [EnableTDS] , [EnableTCS] , [EnableTANNo] , [EnableTTDSTCS]  , [EnableSHE]  , [PayCategory] ,[CurrFormat], [TANNo] , [TDSCircle],[LockUser],[UTState],[FyNo],[SrNo],[DateType],[NepaliFyDate],[NepaliBooksDate],[TIN]  )"
            sqlstr = sqlstr & " Values "
            If txtDateType.ListBox1.Text = "Roman Date" Then
                sqlstr = sqlstr & " (?,?,?,?,?," & KP_DateQry(txtFYBeginB2.TextDateBefore, 0) & "," & KP_DateQry(txtBooksCommB2.TextDateBefore, 0) & ",?, ?, ? ,? , ?, ?, ?, ?, ? , ? ,?, ? , ? , ? , " & MasterYesNo2TrueFalse(txtGSTVAT.TextBox1.Text) & " ,  " & MasterYesNo2TrueFalse(txtEnableCess.TextBox1.Text) & " , " & MasterYesNo2TrueFalse(txtEAddCess.TextBox1.Text) & " , ?, ? , ? ,? , ?  , " & txtTaxRate1.TextBox1.Text & "  , " & txtTaxRate2.TextBox1.Text & " , " & MasterYesNo2TrueFalse(txtTDSReport.TextBox1.Text) & " , " & MasterYesNo2TrueFalse(txtTCSReporting.TextBox1.Text) & ", 0 , 0 , " & MasterYesNo2TrueFalse(txtEduSheCess.TextBox1.Text) & ", ? , ? , ? , ?,'" & EncryptPassword1(PasswordDate) & "'," & MasterYesNo2TrueFalse(IsUTState) & ",'FY1',1,?,'','',?)"
            ElseIf txtDateType.ListBox1.Text = "Nepali Date" Then
                sqlstr = sqlstr & " (?,?,?,?,?," & KP_DateQry(txtFYBeginB2.NepaliDateFY_Start, 0) & "," & KP_DateQry(txtBooksCommB2.NepaliDateFY_Start, 0) & ",?, ?, ? ,? , ?, ?, ?, ?, ? , ? ,?, ? , ? , ? , " & MasterYesNo2TrueFalse(txtGSTVAT.TextBox1.Text) & " ,  " & MasterYesNo2TrueFalse(txtEnableCess.TextBox1.Text) & " , " & MasterYesNo2TrueFalse(txtEAddCess.TextBox1.Text) & " , ?, ? , ? ,? , ?  , " & txtTaxRate1.TextBox1.Text & "  , " & txtTaxRate2.TextBox1.Text & " , " & MasterYesNo2TrueFalse(txtTDSReport.TextBox1.Text) & " , " & MasterYesNo2TrueFalse(txtTCSReporting.TextBox1.Text) & ", 0 , 0 , " & MasterYesNo2TrueFalse(txtEduSheCess.TextBox1.Text) & ", ? , ? , ? , ?,'" & EncryptPassword1(PasswordDate) & "'," & MasterYesNo2TrueFalse(IsUTState) & ",'FY1',1,?,'','',?)"
            End If

            ' The same 30 bound values fill the 30 ? marks in column order. The literal dates and
            ' flags sit between them in the text.
            KP_Query(sqlstr, 0, txtName.TextBox1.Text, txtPrintName.TextBox1.Text, txtShortName.TextBox1.Text, txtCountry.TextBox1.Text, txtState.TextBox1.Text, txtSymbol.TextBox1.Text, txtCurrency.TextBox1.Text, txtSubCurrency.TextBox1.Text, txtFontcur.TextBox1.Text, txtCurChar.TextBox1.Text, txtAdd1.TextBox1.Text, txtAdd2.TextBox1.Text, txtAdd3.TextBox1.Text, txtAdd4.TextBox1.Text, txtCIN.TextBox1.Text, txtPan.TextBox1.Text, txtTelNo.TextBox1.Text, txtEMail.TextBox1.Text, txtFax.TextBox1.Text, txtGSTIN.TextBox1.Text, txtGSType.TextBox1.Text, txtCessCaption.TextBox1.Text, txtACessCaption.TextBox1.Text, txtDealer.TextBox1.Text, txtPayers.TextBox1.Text, txtCurrFormat.TextBox1.Text, txtTANNo.TextBox1.Text, txtTDSTCSCircle.TextBox1.Text, txtDateType.TextBox1.Text, txtTIN.TextBox1.Text)
            'Lock User
            sqlstr = "Insert into LockUser Values ('" & EncryptPassword(PasswordDate) & "' )"
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            'Version no. in release file
            sqlstr = "Insert into Release "
            sqlstr = sqlstr & " ([CurrentMajor],[CurrentMinnor],[CurrentBuild],[CurrentRevision] )"
            sqlstr = sqlstr & " Values "
            sqlstr = sqlstr & " (" & CompInfo.CurrentMajorVer & "," & CompInfo.CurrentMinnorVer & "," & CompInfo.CurrentBuildVer & "," & CompInfo.CurrentRevisionVer & ")"
            C_EQ.RunSqlQueryExecute(sqlstr, 0, 0, "")

            KpBackScreen1.ProgBar.Value = 6
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            ' Default masters are seeded as in the other branch. The UT flag becomes the Boolean
            ' argument, and the tax type text is passed unchanged.
            If IsUTState = "Y" Then
                C_DB.InsertDefaultMaster(True, txtGSType.TextBox1.Text)
            Else
                C_DB.InsertDefaultMaster(False, txtGSType.TextBox1.Text)
            End If
            KpBackScreen1.ProgBar.Value = 8
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMasterAddFldDesc()
            KpBackScreen1.ProgBar.Value = 10
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultVchMastCaption()
            KpBackScreen1.ProgBar.Value = 12
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMasterSTPTMultiTax()
            KpBackScreen1.ProgBar.Value = 14
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultColumnConfig()
            KpBackScreen1.ProgBar.Value = 16
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultSeriesConfig()
            KpBackScreen1.ProgBar.Value = 18
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMasterHelp()
            KpBackScreen1.ProgBar.Value = 20
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()

            C_DB.InsertDefaultMaster_SeriesSideWays()
            KpBackScreen1.ProgBar.Value = 22
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertAccItemListConfig()
            KpBackScreen1.ProgBar.Value = 24
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_Configuration2()
            KpBackScreen1.ProgBar.Value = 26
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_PrintCategory()
            KpBackScreen1.ProgBar.Value = 28
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            ' This model wraps the TDS start date in single quotes instead of # signs. The date
            ' text itself is built the same way, from the Roman date box.
            C_DB.InsertDefaultTDS_Config("'" & Format(CDate(txtFYBeginB2.TextDateBefore), "dd-MMM-yyyy") & "'")
            KpBackScreen1.ProgBar.Value = 30
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMasterGST()
            KpBackScreen1.ProgBar.Value = 32
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_OtherFunctionInfo()
            KpBackScreen1.ProgBar.Value = 34
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            If txtCountry.TextBox1.Text = "Nepal" Then
                ' NepalidateSql runs here in place of NepalidateAcess, again only for a country
                ' typed exactly 'Nepal'.
                C_DB.NepalidateSql()
            End If

            C_DB.InsertDefaultMaster_Config()

            KpBackScreen1.ProgBar.Value = 36
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            ' The grid settings use the same base-plus-40 codes and the same shared second
            ' arguments as in the other branch.
            C_DB.InsertDefaultMaster_GridSetting(-10, 0)
            KpBackScreen1.ProgBar.Value = 38
            Label29.Text = KpBackScreen1.ProgBar.Value

            Application.DoEvents()
            C_DB.InsertDefaultMaster_GridSetting(1248 + 40, 31)
            C_DB.InsertDefaultMaster_GridSetting(1448 + 40, 31)

            KpBackScreen1.ProgBar.Value = 40
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_GridSetting(1252 + 40, 35)
            KpBackScreen1.ProgBar.Value = 42
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()

            ' As in the other branch, row 1292 has B85 to B87 cleared here. The blanket
            ' SeriesConfig update near the end of this branch then sets B85 and B86 on every row
            ' again.
            sqlstr = "update SeriesConfig set B85=0,B86=0,B87=0 where code=" & 1252 + 40
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")

            C_DB.InsertDefaultMaster_GridSetting(1253 + 40, 36)
            KpBackScreen1.ProgBar.Value = 44
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_GridSetting(1404 + 40, 39)
            KpBackScreen1.ProgBar.Value = 46
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_GridSetting(218 + 40, 9)
            KpBackScreen1.ProgBar.Value = 48
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_GridSetting(211 + 40, 2)
            KpBackScreen1.ProgBar.Value = 50
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_GridSetting(214 + 40, 5)
            KpBackScreen1.ProgBar.Value = 52
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_GridSetting(215 + 40, 6)
            KpBackScreen1.ProgBar.Value = 54
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_GridSetting(220 + 40, 11)
            C_DB.InsertDefaultMaster_GridSetting(1251 + 40, 11)
            KpBackScreen1.ProgBar.Value = 56
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_GridSetting(221 + 40, 12)
            C_DB.InsertDefaultMaster_GridSetting(1249 + 40, 12)
            KpBackScreen1.ProgBar.Value = 58
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_GridSetting(229 + 40, 26)
            C_DB.InsertDefaultMaster_GridSetting(1335 + 40, 26)
            KpBackScreen1.ProgBar.Value = 60
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_GridSetting(219 + 40, 10)
            KpBackScreen1.ProgBar.Value = 62
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_GridSetting(212 + 40, 3)
            KpBackScreen1.ProgBar.Value = 64
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_GridSetting(213 + 40, 4)
            C_DB.InsertDefaultMaster_GridSetting(1334 + 40, 4)

            KpBackScreen1.ProgBar.Value = 66
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_GridSetting(217 + 40, 8)
            KpBackScreen1.ProgBar.Value = 68
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_GridSetting(216 + 40, 7)
            KpBackScreen1.ProgBar.Value = 70
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_GridSetting(222 + 40, 13)
            C_DB.InsertDefaultMaster_GridSetting(1250 + 40, 13)
            KpBackScreen1.ProgBar.Value = 72
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_GridSetting(230 + 40, 27)
            C_DB.InsertDefaultMaster_GridSetting(1445 + 40, 27)
            KpBackScreen1.ProgBar.Value = 74
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_GridSetting(1245 + 40, 28)
            C_DB.InsertDefaultMaster_GridSetting(1446 + 40, 28)
            KpBackScreen1.ProgBar.Value = 76
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_GridSetting(1246 + 40, 29)
            C_DB.InsertDefaultMaster_GridSetting(1447 + 40, 29)
            KpBackScreen1.ProgBar.Value = 78
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_GridSetting(1247 + 40, 30)
            C_DB.InsertDefaultMaster_GridSetting(1450 + 40, 30)
            KpBackScreen1.ProgBar.Value = 79
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_GridSetting(1414 + 40, 42)
            C_DB.InsertDefaultMaster_GridSetting(1449 + 40, 42)
            KpBackScreen1.ProgBar.Value = 80
            ' These three steps pause for 100 ms and leave Label29 unchanged.
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultMaster_GridSetting(1412 + 40, 40)
            C_DB.InsertDefaultMaster_GridSetting(1451 + 40, 40)
            KpBackScreen1.ProgBar.Value = 81
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultMaster_GridSetting(1413 + 40, 41)
            KpBackScreen1.ProgBar.Value = 82
            System.Threading.Thread.Sleep(100)
            C_DB.InsertDefaultMaster_DisStructure()
            KpBackScreen1.ProgBar.Value = 90
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            C_DB.InsertDefaultMaster_Edition()
            KpBackScreen1.ProgBar.Value = 92
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            ' Country and state are looked up with type arguments 55 and 56, as before.
            C_DB.UpdateCompanyDefaultState(C_MS.MasterName2Code(txtCountry.TextBox1.Text, 55, 0), C_MS.MasterName2Code(txtState.TextBox1.Text, 56, 0))

            KpBackScreen1.ProgBar.Value = 94
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            ' Non-'GST' tax types become 1. A dealer type other than the two listed keeps its
            ' previous value.
            If txtGSType.TextBox1.Text = "GST" Then
                ConfGSTVij.GSTType = 0
            Else
                ConfGSTVij.GSTType = 1
            End If

            If txtDealer.TextBox1.Text = "Regular" Then
                ConfGSTVij.TypeofDealer = 0
            ElseIf txtDealer.TextBox1.Text = "Composition" Then
                ConfGSTVij.TypeofDealer = 1
            End If
            ConfGSTVij.EnableInvRemovalDate = False

            Dim sqlstr1 As String
            sqlstr1 = ""
            sqlstr1 = sqlstr1 & " "
            Dim rs1 As New Recordset


            ' Adds Config row 8 with only its key columns, then refills the shared default-info
            ' structure from the form.
            sqlstr1 = "insert into Config (MasterCode,MasterType) values (8,8) "
            rs1 = C_EQ.RunSqlQueryExecute(sqlstr1, 1, 0, "")

            ConfDefaultInfoVij.MasterCode = 2
            ConfDefaultInfoVij.MasterType = 2
            ConfDefaultInfoVij.DateFormat = DateFormat_DDMMYYYY
            ConfDefaultInfoVij.DateSeparator = DateSeparator_Minus
            ConfDefaultInfoVij.CurrencySymbol = txtSymbol.TextBox1.Text
            ConfDefaultInfoVij.CurrencyString = txtCurrency.TextBox1.Text
            ConfDefaultInfoVij.CurrencySubString = txtSubCurrency.TextBox1.Text
            ConfDefaultInfoVij.CurrencyFont = txtFontcur.TextBox1.Text
            ConfDefaultInfoVij.CurrencyChar = txtCurChar.TextBox1.Text
            ' Only the two exact currency layouts change FormatCurrency. Other text keeps the
            ' earlier value.
            If txtCurrFormat.TextBox1.Text = "99,99,99,99,99,99,999.99" Then
                ConfDefaultInfoVij.FormatCurrency = CurrencyFormat_99_99
            ElseIf txtCurrFormat.TextBox1.Text = "999,999,999,999,999.99" Then
                ConfDefaultInfoVij.FormatCurrency = CurrencyFormat_999_999
            End If
            ConfDefaultInfoVij.SkipCurrency = False
            ConfDefaultInfoVij.TimeFormat = TimeFormat_12Hours
            ConfDefaultInfoVij.Country = C_MS.MasterName2Code(txtCountry.TextBox1.Text, 55, 0)
            ConfDefaultInfoVij.State = C_MS.MasterName2Code(txtState.TextBox1.Text, 56, 0)
            ConfDefaultInfoVij.CompanyLogo = ""
            'IRD
            ConfDefaultInfoVij.IRD_Normal = txtIRDNorm.ListBox1.SelectedIndex


            ' Master1 rows of type 2 other than 1083 take the state and country codes. Row 1083
            ' then gets the fixed codes, as in the other branch.
            sqlstr = "UPDATE Master1 SET  V18 = 1284,V19=" & C_MS.MasterName2Code(txtState.TextBox1.Text, 56, 0) & ",V20=" & C_MS.MasterName2Code(txtCountry.TextBox1.Text, 55, 0) & ",V21 = 1284,V22=" & C_MS.MasterName2Code(txtState.TextBox1.Text, 56, 0) & ",V23=" & C_MS.MasterName2Code(txtCountry.TextBox1.Text, 55, 0) & " ,V2=" & C_MS.MasterName2Code(txtCountry.TextBox1.Text, 55, 0) & ",V15=" & C_MS.MasterName2Code(txtCountry.TextBox1.Text, 55, 0) & ",V10=" & C_MS.MasterName2Code(txtState.TextBox1.Text, 56, 0) & ",V14=" & C_MS.MasterName2Code(txtState.TextBox1.Text, 56, 0) & " where Code <>  1083  and MasterType =  2"

            rs1 = C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")

            sqlstr = "UPDATE Master1 SET  V18=1284,V19=1048,V20=1000,V21=1284,V22=1048,V23=1000,V2=1000,V15=1000,V10=1048,V14=1048  where Code =  1083  and MasterType =  2"
            rs1 = C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")


            ' Configuration2 row 2 is written from the structure, with the six currency and logo
            ' texts bound to T1 to T6.
            sqlstr = "UPDATE Configuration2 SET  MasterCode = " & (ConfDefaultInfoVij.MasterCode & " , MasterType = " & ConfDefaultInfoVij.MasterType & " , B1 = " & (ConfDefaultInfoVij.SkipCurrency & " , v1 = " & ConfDefaultInfoVij.DateFormat) & ", v2 = " & ConfDefaultInfoVij.DateSeparator & ", v3 = " & ConfDefaultInfoVij.FormatCurrency & ", v4 = " & ConfDefaultInfoVij.TimeFormat & ",[V5] =" & ConfDefaultInfoVij.Country & " ,[V6] = " & ConfDefaultInfoVij.State & ",V7=2,v8=" & ConfDefaultInfoVij.IRD_Normal) & " ,[T1] = ? ,[T2] = ? ,[T3] =?,[T4] =? ,[T5] =?,[T6] =?    where mastercode =  2 and MasterType =  2 "

            rs1 = KP_Query(sqlstr, 1, ConfDefaultInfoVij.CurrencySymbol, ConfDefaultInfoVij.CurrencyString, ConfDefaultInfoVij.CurrencySubString, ConfDefaultInfoVij.CurrencyFont, ConfDefaultInfoVij.CurrencyChar, ConfDefaultInfoVij.CompanyLogo)

            ' Row 5 of Configuration2 and, below, row 6 of Config get the same ten bound values:
            ' TAN, circle and the four address lines twice.
            sqlstr = "UPDATE Configuration2 SET  MasterCode = 5 , MasterType = 5  , T2 = ?,T4 = " & txtPayers.ListBox1.SelectedIndex & ", T3 = ?, T5 = ?,T6 = ?,T7 = ?,T8 = ?, T23 = ?, T24 = ?, T25 = ?, T26 = ? , B1 = " & MasterYesNo2TrueFalse(txtTDSReport.TextBox1.Text) & ", B2 = " & MasterYesNo2TrueFalse(txtTCSReporting.TextBox1.Text) & " , V1 = " & C_MS.MasterName2Code(txtState.TextBox1.Text, 56, 0) & " , V2 = " & C_MS.MasterName2Code(txtState.TextBox1.Text, 56, 0) & "  where mastercode =  5  and MasterType =  5"
            rs1 = KP_Query(sqlstr, 1, txtTANNo.TextBox1.Text, txtTDSTCSCircle.TextBox1.Text, txtAdd1.TextBox1.Text, txtAdd2.TextBox1.Text, txtAdd3.TextBox1.Text, txtAdd4.TextBox1.Text, txtAdd1.TextBox1.Text, txtAdd2.TextBox1.Text, txtAdd3.TextBox1.Text, txtAdd4.TextBox1.Text)

            sqlstr = "UPDATE Configuration2 SET  MasterCode = 4 , MasterType = 4 ,B1 = " & MasterYesNo2TrueFalse(txtGSTVAT.TextBox1.Text) & ",B2 = " & MasterYesNo2TrueFalse(txtEnableCess.TextBox1.Text) & ",B3 = " & MasterYesNo2TrueFalse(txtEAddCess.TextBox1.Text) & ",B4 = 0,V1 = " & ConfGSTVij.GSTType & ",V2 = " & ConfGSTVij.TypeofDealer & ",T1 = ?,T2 = ?,T3 =? where MasterCode = 4 and MasterType = 4 "
            rs1 = KP_Query(sqlstr, 1, txtCessCaption.TextBox1.Text, txtACessCaption.TextBox1.Text, txtGSTIN.TextBox1.Text)

            If txtIRDNorm.ListBox1.SelectedIndex = 1 Then
                sqlstr = "UPDATE Configuration2 SET  MasterCode = 3 , MasterType = 3 ,B1 = " & MasterYesNo2TrueFalse("Y") & ",B2 = " & MasterYesNo2TrueFalse("Y") & ",B14 = " & MasterYesNo2TrueFalse("Y") & " where MasterCode = 3 and MasterType = 3 "
                rs1 = C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            End If

            ' Config row 6 takes the TDS/TCS settings. Config row 2 then gets its fixed values,
            ' including -1 in v52 and v53.
            sqlstr = "UPDATE Config SET  MasterCode = 6 , MasterType = 6  , t2 = ?,t4 = " & txtPayers.ListBox1.SelectedIndex & ", t3 = ?, t5 = ?,t6 = ?,t7 = ?,t8 = ?, t23 = ?, t24 = ?, t25 = ?, t26 = ? , b1 = " & MasterYesNo2TrueFalse(txtTDSReport.TextBox1.Text) & ", b2 = " & MasterYesNo2TrueFalse(txtTCSReporting.TextBox1.Text) & " , v1 = " & C_MS.MasterName2Code(txtState.TextBox1.Text, 56, 0) & "  where mastercode =  6 "
            rs1 = KP_Query(sqlstr, 1, txtTANNo.TextBox1.Text, txtTDSTCSCircle.TextBox1.Text, txtAdd1.TextBox1.Text, txtAdd2.TextBox1.Text, txtAdd3.TextBox1.Text, txtAdd4.TextBox1.Text, txtAdd1.TextBox1.Text, txtAdd2.TextBox1.Text, txtAdd3.TextBox1.Text, txtAdd4.TextBox1.Text)
            sqlstr = "UPDATE Config SET  MasterCode = 2 , MasterType = 2 ,v17 = 1,v18 = 1,v23 = 1,v24 = 1,v52=-1,v53=-1 where mastercode = 2 "
            rs1 = C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            KpBackScreen1.ProgBar.Value = 96
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            sqlstr = "UPDATE Config SET  V17 = " & MasterYesNo2TrueFalse("Y") & " where mastercode = 1 and MasterCode = 1 "
            rs1 = C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            ' The type 21 reset must come before B17 is turned on for code 258, or the reset would
            ' clear it again.
            sqlstr = "UPDATE master1 SET  V60=526,V23 =501 ,B17 = " & MasterYesNo2TrueFalse("N") & "  where mastertype=21"
            rs1 = C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            sqlstr = "UPDATE master1 SET  B17 = " & MasterYesNo2TrueFalse("Y") & "  where mastertype=21 and code=" & 218 + 40
            rs1 = C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            KpBackScreen1.ProgBar.Value = 98
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            sqlstr = "UPDATE Config SET  B41=" & MasterYesNo2TrueFalse("Y") & ",B97=" & MasterYesNo2TrueFalse("Y") & "   where mastercode =  7 "
            rs1 = C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            ' Applies to every SeriesConfig row, because there is no WHERE clause.
            sqlstr = "UPDATE SeriesConfig SET  B85=" & MasterYesNo2TrueFalse("Y") & ",B86=" & MasterYesNo2TrueFalse("Y") & ",B88=" & MasterYesNo2TrueFalse("N") & ",B31=" & MasterYesNo2TrueFalse("Y") & ",B32=" & MasterYesNo2TrueFalse("Y") & ",B33=" & MasterYesNo2TrueFalse("Y") & ",B34=" & MasterYesNo2TrueFalse("Y") & ",V15=1 "
            rs1 = C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            KpBackScreen1.ProgBar.Value = 100
            Label29.Text = KpBackScreen1.ProgBar.Value
            Application.DoEvents()
            Label29.Visible = False
        End If

        ' From here both models run the same steps on the new company.
        Label29.Visible = False
        Application.DoEvents()
        ' CompInfo is set again from the same three boxes now that creation is done.
        CompInfo.CurrentName = txtName.TextBox1.Text
        CompInfo.CurrentState = txtState.TextBox1.Text
        CompInfo.CurrentCountry = txtCountry.TextBox1.Text

        Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Looks for a MasterType 7 row whose Name equals the currency symbol, doubling single
        ' quotes as in the lookups above. The RecordCount test decides whether that row is updated
        ' or a new one is added.
        Rs = C_EQ.RunSqlQueryReturn("Select * from Master1   where Name='" & Replace(txtSymbol.TextBox1.Text, "'", "''") & "' and MasterType=" & 7 & " ", 1)
        If Rs.RecordCount > 0 Then
            sqlstr = " update  Master1   set [v2] = 1, [PrintName]  = ? ,[t1] = ?  where   [MasterType] = 7 and  [Name] = ?  "
            ' Updates the existing symbol row: PrintName becomes the currency name, t1 the
            ' sub-currency name and v2 is set to 1.
            KP_Query(sqlstr, 1, txtCurrency.TextBox1.Text, txtSubCurrency.TextBox1.Text, txtSymbol.TextBox1.Text)
            Application.DoEvents()
        Else
            ' No row matched, so SaveAllMaster adds a MasterType 7 row with Code 0. It carries the
            ' symbol as Name, the currency as PrintName, the sub-currency as T1, V1 of 0 and V2 of
            ' 1.
            SaveAllMaster(New GlobalConstant.MasterDetails With {.Code = 0, .Name = txtSymbol.TextBox1.Text, .PrintName = txtCurrency.TextBox1.Text, .T1 = txtSubCurrency.TextBox1.Text, .V1 = 0, .V2 = 1}, 7)
            Application.DoEvents()
        End If
        'GST No on print layout
        sqlstr = " update  StandardPrintSetting set [t6] = ? ,   [t54] = ? ,[t55] = ? ,[t56] = ? ,[t57] = ?,b57=0,b58=0, [b64] = 1 , [b65] = 1,[b66] =1  where   [Type] = 1 and  [code] = " & 1280 + 41 & " "
        ' Fills the type 1 print-layout row for code 1321 (1280 + 41). Address lines are joined in
        ' pairs with a space. With telephone 123, fax 456 and an empty e-mail, t57 reads 'Tel. No.
        ' : 123,456 . Email ID : '. b57 and b58 are cleared, and b64 to b66 are set.
        KP_Query(sqlstr, 1, "GST No : " & txtGSTIN.TextBox1.Text, txtName.TextBox1.Text, txtAdd1.TextBox1.Text & " " & txtAdd2.TextBox1.Text, txtAdd3.TextBox1.Text & " " & txtAdd4.TextBox1.Text, "Tel. No. : " & txtTelNo.TextBox1.Text & "," & txtFax.TextBox1.Text & " . Email ID : " & txtEMail.TextBox1.Text)
        Label29.Visible = True
        Label29.Visible = False
        ' The type 2 row for the same code gets fixed footer lines, and only t31 and t33 are
        ' bound. With state Kerala and company name X, t31 becomes '3. Subject to Kerala
        ' Jurisdiction only.' and t33 becomes 'For X'.
        sqlstr = " update  StandardPrintSetting set [t27] = 'E.O.E.', [t28] = '1. Goods once sold will not be taken back.', [t29] = '2. Interest 18 p.a. will be charged if the payment' ,[t30]='is not made with in the stipulated time.',[t31]=?,[t32]='', [t33] = ? , [t34] = 'Authorised Signatory'     where   [Type] = 2 and  [code] = " & 1280 + 41 & " "
        KP_Query(sqlstr, 1, "3. Subject to " & txtState.TextBox1.Text & " Jurisdiction only.", "For " & txtName.TextBox1.Text)
        Application.DoEvents()
        ' Codes 258 and 252 are 218 + 40 and 212 + 40. The next update covers 251 and 259, which
        ' are 211 + 40 and 219 + 40. All four have grid settings above. Both updates write the
        ' same V36 to V43 and V70 values and differ only in V44.
        sqlstr = "UPDATE master1 SET  V37 = 1 , V36 = 1 , V39 = 1 , V38 = 201 ,V43=1 ,V42=1 ,V70=1  ,V44=1191   where code in (258,252) "
        C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
        Application.DoEvents()
        sqlstr = "UPDATE master1 SET  V37 = 1 , V36 = 1 , V39 = 1 , V38 = 201 ,V43=1 ,V42=1 ,V70=1  ,V44=1213   where code in (251,259) "
        C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")

        ' Gives Master1 code 2 the same -1 pair that Config row 2 received.
        C_EQ.RunSqlQueryExecute("update Master1 set v52=-1,v53=-1  where code = 2", 1, 0, "")
        Application.DoEvents()
        ' This model reads each source table through Jet's bracketed external-database form, [MS
        ' Access;...;DATABASE=path].Table. The other model names tables as path.dbo.Table.
        If StrModel = "Acc_Model" Then


            ' Copying runs only when it is switched on, Label20 is not blank and DatabaseFullPath
            ' has more than three characters after trimming. It comes after all defaults are
            ' written, so copied tables overwrite what the form just set up. Config,
            ' Configuration2 and ColumnConfig are replaced for every copy type, 'Configuration
            ' Only' included.
            If TxtEnableCopyType.TextBox1.Text = "Y" Then
                If Len(Trim(Label20.Text)) <> 0 And Len(Trim(DatabaseFullPath)) > 3 Then

                    If Len(Trim(DatabaseFullPath)) > 0 Then
                        ' LstCopyType sets the scope. 'Configuration Only' skips this block and
                        ' copies just the settings tables below. 'All Masters with Configuration'
                        ' copies masters and settings. Any other text also replaces UserControl
                        ' first.
                        If LstCopyType.TextBox1.Text <> "Configuration Only" Then
                            If LstCopyType.TextBox1.Text <> "All Masters with Configuration" Then
                                'All Master with Configuration and Users Settings
                                C_EQ.RunSqlQueryExecute("delete from UserControl", 0, 0, "")
                                ' User rows come from db.dds in the selected company's folder
                                ' under CurrentDataPath, not from DatabaseFullPath. Rows with
                                ' SuperUser equal to -1 are left out.
                                C_EQ.RunSqlQueryExecute("insert into UserControl select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & CompInfo.CurrentDataPath & "\" & CompInfo.tmpSelectCompCode & "\db.dds].UserControl where SuperUser<>-1", 0, 0, "")
                            End If
                            ' Each table is copied as a pair: delete all local rows, then insert
                            ' select * from the source. Select * needs both tables to have the
                            ' same columns in the same order.
                            C_EQ.RunSqlQueryExecute("delete from Master1", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into Master1 select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].master1 ", 1, 0, "")
                            KpBackScreen1.ProgBar.Value = 85
                            System.Threading.Thread.Sleep(50)
                            ' After Master1 is copied, V1, V12, V13 and V7 on MasterType 2 rows
                            ' and V2, V3, V7 and V11 on MasterType 6 rows are set to 0. The
                            ' source's values in those columns are not kept.
                            sqlstr = "UPDATE master1 SET  V1=0,V12=0,V13=0,V7=0 where mastertype=2"
                            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
                            sqlstr = "UPDATE master1 SET  V2=0,V3=0,V7=0,V11=0 where mastertype=6"
                            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from PartyPriceStracture", 0, 0, "")
                            ' PartyPriceStracture, like UserControl, is read from the selected
                            ' company's db.dds under CurrentDataPath.
                            C_EQ.RunSqlQueryExecute("insert into PartyPriceStracture select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & CompInfo.CurrentDataPath & "\" & CompInfo.tmpSelectCompCode & "\db.dds].PartyPriceStracture ", 0, 0, "")
                            C_EQ.RunSqlQueryExecute("delete from ImportExcelFormat", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into ImportExcelFormat select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].ImportExcelFormat ", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("delete from BomMaster", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into BomMaster select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].BomMaster ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from ProcessBomParameter", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into ProcessBomParameter select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].ProcessBomParameter ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from ProcessBomMaster", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into ProcessBomMaster select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].ProcessBomMaster ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from MasterMiscInfo", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterMiscInfo select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].MasterMiscInfo ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from GridSetting", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into GridSetting select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].GridSetting ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from SeriesConfig", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into SeriesConfig select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].SeriesConfig ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from SeriesConfig2", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into SeriesConfig2 select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].SeriesConfig2 ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from MasterOptional", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterOptional select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].MasterOptional ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from MasterAddFldDesc", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterAddFldDesc select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].MasterAddFldDesc ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from SeriesSideWays", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into SeriesSideWays select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].SeriesSideWays ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from AccBudgetTarget", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into AccBudgetTarget select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].AccBudgetTarget ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from MasterHelp", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterHelp select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].MasterHelp ", 1, 0, "")
                            KpBackScreen1.ProgBar.Value = 90
                            System.Threading.Thread.Sleep(50)

                            C_EQ.RunSqlQueryExecute("delete from ItemCriticalLevel", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into ItemCriticalLevel select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].ItemCriticalLevel ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from DisStructure", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into DisStructure select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].DisStructure ", 1, 0, "")

                            ' MasterOptional, SeriesSideWays and, further on, MasterCategory are
                            ' copied a second time. Each pass starts with a delete, so every table
                            ' ends up holding a single copy of the source rows.
                            C_EQ.RunSqlQueryExecute("delete from MasterOptional", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterOptional select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].MasterOptional ", 1, 0, "")


                            C_EQ.RunSqlQueryExecute("delete from SeriesSideWays", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into SeriesSideWays select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].SeriesSideWays ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from MasterSTPTMultiTax", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterSTPTMultiTax select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].MasterSTPTMultiTax ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from TaxCateChangeTax", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into TaxCateChangeTax select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].TaxCateChangeTax ", 1, 0, "")
                            KpBackScreen1.ProgBar.Value = 95
                            System.Threading.Thread.Sleep(50)

                            C_EQ.RunSqlQueryExecute("delete from MasterMultiAlias", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterMultiAlias select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].MasterMultiAlias ", 1, 0, "")

                            KpBackScreen1.ProgBar.Value = 97
                            System.Threading.Thread.Sleep(50)

                            C_EQ.RunSqlQueryExecute("delete from MasterCategory", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterCategory select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].MasterCategory ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from MasterCategory", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterCategory select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].MasterCategory ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from CostCenterDetails", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into CostCenterDetails select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].CostCenterDetails ", 1, 0, "")

                            KpBackScreen1.ProgBar.Value = 98
                            System.Threading.Thread.Sleep(50)

                            C_EQ.RunSqlQueryExecute("delete from MutiPriceList", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MutiPriceList select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].MutiPriceList ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from MasterSerialNumer", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterSerialNumer select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].MasterSerialNumer ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from SerialNumerStructure", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into SerialNumerStructure select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].SerialNumerStructure ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from MasterTDSConfig", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterTDSConfig select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].MasterTDSConfig ", 1, 0, "")
                        End If
                        ' These settings tables are replaced for every copy type. The source
                        ' company's settings therefore win over those written earlier in this
                        ' method.
                        C_EQ.RunSqlQueryExecute("delete from Configuration2", 1, 0, "")
                        C_EQ.RunSqlQueryExecute("insert into Configuration2 select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].Configuration2 ", 1, 0, "")
                        C_EQ.RunSqlQueryExecute("delete from Config", 1, 0, "")
                        C_EQ.RunSqlQueryExecute("insert into Config select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].Config ", 1, 0, "")
                        C_EQ.RunSqlQueryExecute("delete from ColumnConfig", 1, 0, "")
                        C_EQ.RunSqlQueryExecute("insert into ColumnConfig select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].ColumnConfig ", 1, 0, "")
                        ' For 'Configuration Only' the three parameter tables are still emptied,
                        ' but only rows whose ItemGrpCode, or for ParamColumnConfig Code, equals
                        ' -1 are brought over. Other copy types copy them whole.
                        C_EQ.RunSqlQueryExecute("delete from ParameterConfig", 1, 0, "")
                        If LstCopyType.TextBox1.Text = "Configuration Only" Then
                            C_EQ.RunSqlQueryExecute("insert into ParameterConfig select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].ParameterConfig where ItemGrpCode=-1 ", 1, 0, "")
                        Else
                            C_EQ.RunSqlQueryExecute("insert into ParameterConfig select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].ParameterConfig ", 1, 0, "")
                        End If

                        C_EQ.RunSqlQueryExecute("delete from ParamColumnConfig", 1, 0, "")
                        If LstCopyType.TextBox1.Text = "Configuration Only" Then
                            C_EQ.RunSqlQueryExecute("insert into ParamColumnConfig select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].ParamColumnConfig where Code=-1 ", 1, 0, "")
                        Else
                            C_EQ.RunSqlQueryExecute("insert into ParamColumnConfig select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].ParamColumnConfig ", 1, 0, "")
                        End If
                        C_EQ.RunSqlQueryExecute("delete from PreDefineParameter", 1, 0, "")
                        If LstCopyType.TextBox1.Text = "Configuration Only" Then
                            C_EQ.RunSqlQueryExecute("insert into PreDefineParameter select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].PreDefineParameter where ItemGrpCode=-1 ", 1, 0, "")
                        Else
                            C_EQ.RunSqlQueryExecute("insert into PreDefineParameter select * from  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=" & DatabaseFullPath & "].PreDefineParameter ", 1, 0, "")
                        End If
                        KpBackScreen1.ProgBar.Value = 100
                        System.Threading.Thread.Sleep(50)
                    End If
                End If
            End If
        Else

            ' The other model runs the same copy with the same conditions and scopes. It names
            ' each table as DatabaseFullPath.dbo.Table, so here DatabaseFullPath is used as a
            ' database-name prefix. This model copies no UserControl rows.
            If TxtEnableCopyType.TextBox1.Text = "Y" Then
                If Len(Trim(Label20.Text)) <> 0 And Len(Trim(DatabaseFullPath)) > 3 Then
                    If Len(Trim(DatabaseFullPath)) > 0 Then
                        If LstCopyType.TextBox1.Text <> "Configuration Only" Then
                            C_EQ.RunSqlQueryExecute("delete from Master1", 1, 0, "")
                            ' Master1 is replaced from the source, and the same MasterType 2 and 6
                            ' columns are then zeroed as in the other branch.
                            C_EQ.RunSqlQueryExecute("insert into Master1 select * from  " & DatabaseFullPath & ".dbo.master1 ", 1, 0, "")
                            KpBackScreen1.ProgBar.Value = 85
                            System.Threading.Thread.Sleep(50)
                            sqlstr = "UPDATE master1 SET  V1=0,V12=0,V13=0,V7=0 where mastertype=2"
                            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
                            sqlstr = "UPDATE master1 SET  V2=0,V3=0,V7=0,V11=0 where mastertype=6"
                            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")

                            ' Here PartyPriceStracture is read from DatabaseFullPath like every
                            ' other table.
                            C_EQ.RunSqlQueryExecute("delete from PartyPriceStracture", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into PartyPriceStracture select * from  " & DatabaseFullPath & ".dbo.PartyPriceStracture ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from ImportExcelFormat", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into ImportExcelFormat select * from  " & DatabaseFullPath & ".dbo.ImportExcelFormat ", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("delete from BomMaster", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into BomMaster select * from  " & DatabaseFullPath & ".dbo.BomMaster ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from ProcessBomMaster", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into ProcessBomMaster select * from  " & DatabaseFullPath & ".dbo.ProcessBomMaster ", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("delete from ProcessBomParameter", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into ProcessBomParameter select * from  " & DatabaseFullPath & ".dbo.ProcessBomParameter ", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("delete from MasterMiscInfo", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterMiscInfo select * from  " & DatabaseFullPath & ".dbo.MasterMiscInfo ", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("delete from GridSetting", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into GridSetting select * from  " & DatabaseFullPath & ".dbo.GridSetting ", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("delete from SeriesConfig", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into SeriesConfig select * from  " & DatabaseFullPath & ".dbo.SeriesConfig ", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("delete from SeriesConfig2", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into SeriesConfig2 select * from  " & DatabaseFullPath & ".dbo.SeriesConfig2 ", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("delete from MasterOptional", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterOptional select * from  " & DatabaseFullPath & ".dbo.MasterOptional ", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("delete from MasterAddFldDesc", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterAddFldDesc select * from  " & DatabaseFullPath & ".dbo.MasterAddFldDesc ", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("delete from SeriesSideWays", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into SeriesSideWays select * from  " & DatabaseFullPath & ".dbo.SeriesSideWays ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from AccBudgetTarget", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into AccBudgetTarget select * from  " & DatabaseFullPath & ".dbo.AccBudgetTarget ", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("delete from MasterHelp", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterHelp select * from  " & DatabaseFullPath & ".dbo.MasterHelp ", 1, 0, "")
                            KpBackScreen1.ProgBar.Value = 90
                            System.Threading.Thread.Sleep(50)
                            C_EQ.RunSqlQueryExecute("delete from ItemCriticalLevel", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into ItemCriticalLevel select * from  " & DatabaseFullPath & ".dbo.ItemCriticalLevel ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from DisStructure", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into DisStructure select * from  " & DatabaseFullPath & ".dbo.DisStructure ", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("delete from MasterOptional", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterOptional select * from  " & DatabaseFullPath & ".dbo.MasterOptional ", 1, 0, "")


                            C_EQ.RunSqlQueryExecute("delete from SeriesSideWays", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into SeriesSideWays select * from  " & DatabaseFullPath & ".dbo.SeriesSideWays ", 1, 0, "")

                            C_EQ.RunSqlQueryExecute("delete from MasterSTPTMultiTax", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterSTPTMultiTax select * from  " & DatabaseFullPath & ".dbo.MasterSTPTMultiTax ", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("delete from TaxCateChangeTax", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into TaxCateChangeTax select * from  " & DatabaseFullPath & ".dbo.TaxCateChangeTax ", 1, 0, "")
                            KpBackScreen1.ProgBar.Value = 95
                            System.Threading.Thread.Sleep(50)
                            C_EQ.RunSqlQueryExecute("delete from MasterMultiAlias", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterMultiAlias select * from  " & DatabaseFullPath & ".dbo.MasterMultiAlias ", 1, 0, "")

                            KpBackScreen1.ProgBar.Value = 97
                            System.Threading.Thread.Sleep(50)
                            C_EQ.RunSqlQueryExecute("delete from MasterCategory", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterCategory select * from  " & DatabaseFullPath & ".dbo.MasterCategory ", 1, 0, "")
                            ' MasterCategory is copied twice here as well. The second delete makes
                            ' the end result the same as a single copy.
                            C_EQ.RunSqlQueryExecute("delete from MasterCategory", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterCategory select * from  " & DatabaseFullPath & ".dbo.MasterCategory ", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("delete from CostCenterDetails", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into CostCenterDetails select * from  " & DatabaseFullPath & ".dbo.CostCenterDetails ", 1, 0, "")
                            KpBackScreen1.ProgBar.Value = 98
                            System.Threading.Thread.Sleep(50)
                            C_EQ.RunSqlQueryExecute("delete from MutiPriceList", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MutiPriceList select * from  " & DatabaseFullPath & ".dbo.MutiPriceList ", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("delete from MasterSerialNumer", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterSerialNumer select * from  " & DatabaseFullPath & ".dbo.MasterSerialNumer ", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("delete from SerialNumerStructure", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into SerialNumerStructure select * from  " & DatabaseFullPath & ".dbo.SerialNumerStructure ", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("delete from MasterTDSConfig", 1, 0, "")
                            C_EQ.RunSqlQueryExecute("insert into MasterTDSConfig select * from  " & DatabaseFullPath & ".dbo.MasterTDSConfig ", 1, 0, "")
                        End If
                        C_EQ.RunSqlQueryExecute("delete from Configuration2", 1, 0, "")
                        C_EQ.RunSqlQueryExecute("insert into Configuration2 select * from  " & DatabaseFullPath & ".dbo.Configuration2 ", 1, 0, "")
                        C_EQ.RunSqlQueryExecute("delete from Config", 1, 0, "")
                        C_EQ.RunSqlQueryExecute("insert into Config select * from  " & DatabaseFullPath & ".dbo.Config ", 1, 0, "")
                        C_EQ.RunSqlQueryExecute("delete from ColumnConfig", 1, 0, "")
                        C_EQ.RunSqlQueryExecute("insert into ColumnConfig select * from  " & DatabaseFullPath & ".dbo.ColumnConfig ", 1, 0, "")
                        C_EQ.RunSqlQueryExecute("delete from ParameterConfig", 1, 0, "")
                        If LstCopyType.TextBox1.Text = "Configuration Only" Then
                            C_EQ.RunSqlQueryExecute("insert into ParameterConfig select * from  " & DatabaseFullPath & ".dbo.ParameterConfig where ItemGrpCode=-1 ", 1, 0, "")
                        Else
                            C_EQ.RunSqlQueryExecute("insert into ParameterConfig select * from  " & DatabaseFullPath & ".dbo.ParameterConfig ", 1, 0, "")
                        End If

                        C_EQ.RunSqlQueryExecute("delete from ParamColumnConfig", 1, 0, "")
                        If LstCopyType.TextBox1.Text = "Configuration Only" Then
                            C_EQ.RunSqlQueryExecute("insert into ParamColumnConfig select * from  " & DatabaseFullPath & ".dbo.ParamColumnConfig where Code=-1 ", 1, 0, "")
                        Else
                            C_EQ.RunSqlQueryExecute("insert into ParamColumnConfig select * from  " & DatabaseFullPath & ".dbo.ParamColumnConfig ", 1, 0, "")
                        End If
                        C_EQ.RunSqlQueryExecute("delete from PreDefineParameter", 1, 0, "")
                        If LstCopyType.TextBox1.Text = "Configuration Only" Then
                            C_EQ.RunSqlQueryExecute("insert into PreDefineParameter select * from  " & DatabaseFullPath & ".dbo.PreDefineParameter where ItemGrpCode=-1 ", 1, 0, "")
                        Else
                            C_EQ.RunSqlQueryExecute("insert into PreDefineParameter select * from  " & DatabaseFullPath & ".dbo.PreDefineParameter ", 1, 0, "")
                        End If
                        KpBackScreen1.ProgBar.Value = 100
                        System.Threading.Thread.Sleep(50)
                    End If
                End If
            End If
        End If
        Application.DoEvents()


        ' Runs after the copy, so copied masters are included. Every MasterType 2 and 6 row gets a
        ' MasterVchApproval row. The RecordCount test skips the loop when nothing matched.
        Rs = C_EQ.RunSqlQueryReturn("select Code,Name,Mastertype from Master1 where Mastertype in (2,6)", 1)
        If Rs.RecordCount > 0 Then
            While Rs.EOF = False
                ' V1 holds the row's master type, V2 and V4 are 1, and the other V columns are 0.
                ' Dated is the value C_MS.getLongDate returns for now, written into the SQL
                ' unquoted.
                sqlstr = "Insert into MasterVchApproval ([Code],[Dated],[V1],[V2],[V3],[V4],[V5],[V6],[V7],[V8],[V9],[V10],[T1],[T2],[T3],[T4],[T5],[T6],[T7],[T8],[T9],[T10])"
                sqlstr = sqlstr & " values (" & Rs("code").Value & "," & C_MS.getLongDate(Now) & "," & Rs("Mastertype").Value & ",1,0,1,0,0,0,0,0,0,"
                sqlstr = sqlstr & " '','" & Format(Now, "dd-MM-yyyy hh:mm:ss tt") & "','" & System.Environment.MachineName.ToString & "','','','','','','',''"
                sqlstr = sqlstr & ")"
                ' T2 holds the current time as dd-MM-yyyy hh:mm:ss with a 12-hour clock and an
                ' AM/PM marker. T3 holds this machine's name, and the other T columns are empty.
                C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
                Rs.MoveNext()
            End While
        End If
        ' Set again because the copy step may have replaced every Master1 row with the source
        ' company's rows.
        C_EQ.RunSqlQueryExecute("update Master1 set v52=-1,v53=-1  where Code = 2", 1, 0, "")
        'Delete %Series for VAT setting
        If txtGSType.TextBox1.Text = "VAT" Then
            ' Only the exact text 'VAT' takes this path. Any other tax type, 'GST' included, takes
            ' the Else path, which removes codes 1464 to 1484 instead.
            sqlstr = "Delete from master1 where code in (1112,1113,1114,1117,1118,1119,1122,1123,1124,1125,1126,1127,1128,1129,1130,1131,1132,1135,1136,1137,1138,1139,1140,"
            sqlstr = sqlstr & "1141,1142,1143,1144,1145,1146,1147,1148,1295,1296,1297,1298,1299,1300,1301,1302,1304,1305,1306,1307,1308,1309,1310,1311,1393)"
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            'Rename Cess Caption
            sqlstr = "Update master1 set name='Add. Cess on VAT Input' , printname='Add. Cess on VAT Input' where code=1116 "
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            sqlstr = "Update master1 set name='Add. Cess on VAT Output' , printname='Add. Cess on VAT Output' where code=1121 "
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            sqlstr = "Update master1 set name='Cess on VAT Input' , printname='Cess on VAT Input' where code=1115 "
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            sqlstr = "Update master1 set name='Cess on VAT Output' , printname='Cess on VAT Output' where code=1120 "
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            'Delete New Bank reconcilation
            sqlstr = "Delete from master1 where code in (1162,1163,1164,1166,1168,1169,1170,1171,1172,1408)"
            ' After these deletes, codes 1165 and 1167 are renamed for VAT and given v2 = 1.
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            sqlstr = "Update master1 set name='Cess on VAT' , printname='Cess on VAT' ,v2=1 where code=1165 "
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            sqlstr = "Update master1 set name='Add. Cess on VAT' , printname='Add. Cess on VAT',v2=1 where code=1167 "
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            'Account Group
            sqlstr = "Delete from master1 where code in (1183,1184,1185,1186,1187,1188,1189,1190,1191,1192,1193,1194,1195,1196,1197,1198,1199,1200,1201,1202,1203,1204,1205,"
            ' Removes a continuous run of codes, 1183 to 1224, and then a shorter list.
            sqlstr = sqlstr & " 1206,1207,1208,1209,1210,1211,1212,1213,1214,1215,1216,1217,1218,1219,1220,1221,1222,1223,1224)"
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            sqlstr = "Delete from master1 where code in (1227,1228,1229,1230,1231,1232,1445)"
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            ' Code 1470 is named after rate 1 as read by Val. '13' gives the name '13%' and v3 =
            ' 13. Text after the number is ignored, so '5abc' gives '5%'.
            sqlstr = "Update master1 set name='" & Val(txtTaxRate1.TextBox1.Text) & "%' ,v2=0,v3=" & Val(txtTaxRate1.TextBox1.Text) & " where code=" & 1470 & " "
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            ' Rate 2 fills code 1471 only when it reads above 0. Otherwise that row is deleted,
            ' leaving a single rate row.
            If Val(txtTaxRate2.TextBox1.Text) > 0 Then
                sqlstr = "Update master1 set name='" & Val(txtTaxRate2.TextBox1.Text) & "%' ,v2=0 ,v3=" & Val(txtTaxRate2.TextBox1.Text) & " where code=" & 1471 & " "
                C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            Else
                sqlstr = "Delete from master1 where code in (1471)"
                C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            End If
        Else
            'Delete %Series for GST setting
            sqlstr = "Delete from master1 where code in (1464,1465,1466,1467,1468,1469,1470,1471,1472,1473,1474,1475,1476,1477,1478,1479,1480,1481,1482,1483,1484)"
            ' The twenty-one codes 1464 to 1484 are removed for any non-VAT tax type. They include
            ' the rate rows 1470 and 1471.
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")

        End If
        ' With GST/VAT switched off ('N'), the rate rows and a further set of tax rows are deleted
        ' whatever the tax type. For a VAT company this also removes 1470 and 1471, which were
        ' just renamed above.
        If txtGSTVAT.TextBox1.Text = "N" Then
            sqlstr = "Delete from master1 where code in (1464,1465,1466,1467,1468,1469,1470,1471,1472,1473,1474,1475,1476,1477,1478,1479,1480,1481,1482,1483,1484)"
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")

            sqlstr = "Delete from master1 where code in (1134,1116,1121,1133,1129,1115,1120,1125,1131,1113,1127,1118,1123,1132,1114,1128,1119,1124,1135,1296,1300,1297,1301,1298,1302,1295)"
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            ' Continues the same removal with more codes. The next statement removes a further
            ' eleven.
            sqlstr = "Delete from master1 where code in (1299,1303,1392,1409,1393,1410,1306,1307,1308,1309,1310,1311,1304,1305,1312,1313,1130,1112,1126,1117,1122)"
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            sqlstr = "Delete from master1 where code in (1167,1172,1165,1171,1162,1168,1164,1166,1170,1163,1169)"
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            ' Of MasterType 13 and 14, only codes 1193 (1085 + 108) and 1215 (1107 + 108) are
            ' kept. They are then given v2 values of 4 and 5.
            sqlstr = "Delete from master1 where mastertype in (13,14) and code not in (" & 1085 + 108 & "," & 1107 + 108 & ")"
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            sqlstr = "update master1 set v2= 4 where code=" & 1085 + 108 & ""
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            sqlstr = "update master1 set v2= 5 where code=" & 1107 + 108 & ""
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
            ' Of MasterType 25, only code 403 is kept.
            sqlstr = "Delete from master1 where mastertype in (" & 25 & ") and code<>403"
            C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")
        End If

        Application.DoEvents()
        Label29.Visible = False
        YesNoClick = 0
        frmMsgOk.MsgImg.Image = My.Resources.smile
        frmMsgOk.lblTitle.Text = "Congratulations !"
        ' Authentication 'Y' adds the instruction to create a super user, matching the
        ' frmSuperUser path taken below.
        If txtAuthentication.TextBox1.Text = "Y" Then
            frmMsgOk.lblMsg.Text = "Company has been created successfully. Create the superUser for this company."
        Else
            frmMsgOk.lblMsg.Text = "Company has been created successfully."
        End If
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        ' C_CI.DeActiveDatase runs once the success message closes, before the form is enabled
        ' again.
        C_CI.DeActiveDatase()
        ' Enabled again so that Close can end the dialog (a disabled form is not closed).
        Me.Enabled = True
        ' Both models end the same way, except that this one also sets CompInfo.UserType to 2.
        ' Authentication 'N' sets SecurityPassword False and calls InsertWithoutDatabase. Any
        ' other value sets it True and shows frmSuperUser modally first. In every case
        ' CurrentCompOpen becomes True and the form closes.
        If StrModel = "Acc_Model" Then

            If txtAuthentication.TextBox1.Text = "N" Then
                CurrentCompOpen = True
                SecurityPassword = False
                Call InsertWithoutDatabase()
                CompInfo.UserType = 2

                ' Closing a form shown with ShowDialog hides it and ends that call. This handler
                ' keeps running and goes on to the statements after the If block.
                Me.Close()
            Else
                CurrentCompOpen = True
                SecurityPassword = True
                frmSuperUser.lblTitle.Text = "( Company - " & txtName.TextBox1.Text & " )"
                frmSuperUser.ShowDialog(Me)
                frmSuperUser.Dispose()
                Me.Close()
            End If
        ElseIf txtAuthentication.TextBox1.Text = "N" Then
            CurrentCompOpen = True
            SecurityPassword = False
            Call InsertWithoutDatabase()
            Me.Close()
        Else
            CurrentCompOpen = True
            SecurityPassword = True
            frmSuperUser.lblTitle.Text = "( Company - " & txtName.TextBox1.Text & " )"
            frmSuperUser.ShowDialog(Me)
            frmSuperUser.Dispose()
            Me.Close()
        End If
        ' The new company then opens as frmOpenComp opens one: its code and year file, then the load.
        DatabaseFullPath = C_DB.CompanyDatabase_path : DBFY = Path.GetFileName(DatabaseFullPath) : CurrentDataPath = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", vbNullString)
        ' For the Acc model, the company code is the name of the folder holding the database file.
        ' Otherwise it is cut from the file name DBFY by dropping its first six and last seven
        ' characters: a 20-character name gives the 7 characters starting at position 7. A name
        ' shorter than 13 characters gives Mid a negative length, which throws.
        CurrentCompCode = If(StrModel = "Acc_Model", Path.GetFileName(Path.GetDirectoryName(DatabaseFullPath)), Mid(DBFY, 7, Len(DBFY) - 13)) : tmpSelectCompCode = CurrentCompCode
        ' LoadCompany reads the globals set just above, so they must be assigned before it runs.
        frmOpenComp.LoadCompany()


    End Sub


End Class
