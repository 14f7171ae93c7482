''' <summary>
''' Records where, when and for whom a serially numbered item was installed, keyed by its serial
''' number. Load fills the serial list. Leaving the serial box looks that serial up in
''' itemserialnumer for default sale, install and warranty dates, item, unit and dealer, then lets
''' any saved ItemSrNoInstalDetail row override them. Save removes any existing row for the serial
''' and inserts the current field values, turning names back into codes through
''' C_MS.MasterName2Code. The city, state, country and dealer boxes open master dialogs on hotkeys
''' and get the chosen name back through the shared Master_F3 and Master_AltM values, while quitting
''' reads the shared YesNoClick set by frmMsgYesNo.
''' </summary>
Public Class frmItmSrNoInstallDetails

    ''' <summary>
    ''' Saves the installation detail for the serial in txtSerialNo; a blank or whitespace-only
    ''' serial only shows a warning and writes nothing.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If Len(Trim(txtSerialNo.TextBox1.Text)) = 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "Serial No is Blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        Else
            ' Disabled while the delete and insert run so a second click or F2 cannot start
            ' another save; it is re-enabled only at the end of the success path.
            cmdSave.Enabled = False
            ' Deleting first makes the following insert act as replace-or-add, so each serial ends
            ' up with one row from this form however often it is saved.
            C_EQ.RunSqlQueryExecute("Delete from ItemSrNoInstalDetail where Serial='" + txtSerialNo.TextBox1.Text.Replace("'", "''") + "'", 1, 0, "")
            Dim sqlintit As String
            ' The column order here must match the value order built in the next three lines; text
            ' values are quoted with apostrophes doubled, so it's is sent as 'it''s', while dates
            ' and master codes go in unquoted as C_MS returns them.
            sqlintit = "insert into ItemSrNoInstalDetail ([Serial],[SaleDate],[InstallDate],[WarrantyTill],[DealerCode],[ItemCode],[UnitCode],[CustomerName],[Add1],[Add2],[Add3],[Add4],[City],[State],[Country],[Pincode],[MobileNo],[WhatsappNo],[EmailID]) "
            ' Dealer, item, unit, city, state and country are stored as codes, looked up from the
            ' displayed name with a fixed number per box: 2 for dealer, 6 for item, 8 for unit,
            ' and 114, 56 and 55 for city, state and country, the same numbers the hotkey handlers
            ' use.
            sqlintit = sqlintit + " values ('" + txtSerialNo.TextBox1.Text.Replace("'", "''") + "'," & C_MS.getLongDate(lblSaleDate.Text) & "," & C_MS.getLongDate(txtInstallDate.TextBox1.Text) & "," & C_MS.getLongDate(txtWarrantyDate.TextBox1.Text) & "," & C_MS.MasterName2Code(txtDealerName.TextBox1.Text.Replace("'", "''"), 2, 0) & "," & C_MS.MasterName2Code(txtItemName.Text.Replace("'", "''"), 6, 0) & " , "
            sqlintit = sqlintit + " " & C_MS.MasterName2Code(txtUnit.Text.Replace("'", "''"), 8, 0) & ",'" & txtCustomerName.TextBox1.Text.Replace("'", "''") & "','" & txtAdd1.TextBox1.Text.Replace("'", "''") & "','" & txtAdd2.TextBox1.Text.Replace("'", "''") & "','" & txtAdd3.TextBox1.Text.Replace("'", "''") & "','" & txtAdd4.TextBox1.Text.Replace("'", "''") & "', " & C_MS.MasterName2Code(txtCity.TextBox1.Text.Replace("'", "''"), 114, 0) & ", " & C_MS.MasterName2Code(txtState.TextBox1.Text.Replace("'", "''"), 56, 0) & ", " & C_MS.MasterName2Code(txtCountry.TextBox1.Text.Replace("'", "''"), 55, 0) & " , "
            sqlintit = sqlintit + " '" & txtPincode.TextBox1.Text.Replace("'", "''") & "','" & txtMobileNo.TextBox1.Text.Replace("'", "''") & "','" & txtWhatsappNo.TextBox1.Text.Replace("'", "''") & "','" & txtEmailId.TextBox1.Text.Replace("'", "''") & "') "
            C_EQ.RunSqlQueryExecute(sqlintit, 1, 0, "")
            frmMsgOk.MsgImg.Image = My.Resources.save
            frmMsgOk.lblTitle.Text = "Save !"
            frmMsgOk.lblMsg.Text = "Detail Saved."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' Resets the entry fields for the next serial; the serial, dealer, city, state and
            ' country text are not cleared here and carry into the next entry.
            lblSaleDate.Text = Format(Now, "dd-MM-yyyy")
            txtInstallDate.TextBox1.Text = Format(Now, "dd-MM-yyyy")
            txtWarrantyDate.TextBox1.Text = Format(Now, "dd-MM-yyyy")
            txtItemName.Text = ""
            txtUnit.Text = ""
            txtCustomerName.TextBox1.Text = ""
            txtAdd1.TextBox1.Text = ""
            txtAdd2.TextBox1.Text = ""
            txtAdd3.TextBox1.Text = ""
            txtAdd4.TextBox1.Text = ""
            txtPincode.TextBox1.Text = ""
            txtMobileNo.TextBox1.Text = ""
            txtWhatsappNo.TextBox1.Text = ""
            txtEmailId.TextBox1.Text = ""
            cmdSave.Enabled = True
            ' Focus returns to the serial box, so leaving it again runs txtSerialNo_Leave, which
            ' reloads defaults for whatever serial is then shown.
            txtSerialNo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' F3 or Alt+C adds a city master; Alt+M or Ctrl+M modifies the city currently typed. Each path
    ''' first checks its MasterDetails permission flag and ignores the key when it is off.
    ''' </summary>
    Private Sub txtAddCity_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCity.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.City_Add = False Then Exit Sub
            frmF3DefaultMaster.Master_F3New = True
            ' Cleared before opening so that an empty value after the dialog closes means nothing
            ' was added and the box is left untouched.
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "City Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = 114
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The list is replaced with just the returned name and selected, so the box shows the
            ' dialog's result; Master_F3 is then cleared so a later dialog does not see a stale
            ' name.
            txtCity.ListBox1.Items.Clear()
            txtCity.ListBox1.Items.Add(Master_F3)
            txtCity.ListBox1.SelectedIndex = 0
            txtCity.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.City_Modify = False Then Exit Sub
            frmF3DefaultMaster.lblTitle.Text = "City Master - Modify"
            frmF3DefaultMaster.CreateF3MasterCode = 114
            ' The dialog is told which record to edit by looking up the typed city with 114, the
            ' same number the save query uses for the City column.
            frmF3DefaultMaster.ModMasterCode = C_MS.MasterName2Code(txtCity.TextBox1.Text.Replace("'", "''"), 114, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            ' The modify dialog hands back the saved name through Master_AltM; when it is empty
            ' the box keeps what was typed.
            If Master_AltM = "" Then Exit Sub
            txtCity.ListBox1.Items.Clear()
            txtCity.ListBox1.Items.Add(Master_AltM)
            txtCity.ListBox1.SelectedIndex = 0
            txtCity.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Same add and modify flow as the city box, using the State permission flags and master number
    ''' 56.
    ''' </summary>
    Private Sub txtState_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtState.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.State_Add = False Then Exit Sub
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "State Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = 56
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtState.ListBox1.Items.Clear()
            txtState.ListBox1.Items.Add(Master_F3)
            txtState.ListBox1.SelectedIndex = 0
            txtState.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.State_Modify = False Then Exit Sub
            frmF3DefaultMaster.lblTitle.Text = "State Master - Modify"
            frmF3DefaultMaster.CreateF3MasterCode = 56
            frmF3DefaultMaster.ModMasterCode = C_MS.MasterName2Code(txtState.TextBox1.Text.Replace("'", "''"), 56, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtState.ListBox1.Items.Clear()
            txtState.ListBox1.Items.Add(Master_AltM)
            txtState.ListBox1.SelectedIndex = 0
            txtState.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Same flow for the dealer, but through frmAccount and the Account permission flags; the
    ''' modify lookup uses 2, the number the save query uses for DealerCode.
    ''' </summary>
    Private Sub txtDealerName_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDealerName.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtDealerName.ListBox1.Items.Clear()
            txtDealerName.ListBox1.Items.Add(Master_F3)
            txtDealerName.ListBox1.SelectedIndex = 0
            txtDealerName.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Group Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtDealerName.TextBox1.Text.Replace("'", "''"), 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtDealerName.ListBox1.Items.Clear()
            txtDealerName.ListBox1.Items.Add(Master_AltM)
            txtDealerName.ListBox1.SelectedIndex = 0
            txtDealerName.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Same flow for the country, using the Country permission flags and master number 55.
    ''' </summary>
    Private Sub txtCountry_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCountry.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Country_Add = False Then Exit Sub
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Country Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = 55
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtCountry.ListBox1.Items.Clear()
            txtCountry.ListBox1.Items.Add(Master_F3)
            txtCountry.ListBox1.SelectedIndex = 0
            txtCountry.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Country_Modify = False Then Exit Sub
            frmF3DefaultMaster.lblTitle.Text = "Country Master - Modify"
            frmF3DefaultMaster.CreateF3MasterCode = 55
            frmF3DefaultMaster.ModMasterCode = C_MS.MasterName2Code(txtCountry.TextBox1.Text.Replace("'", "''"), 55, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtCountry.ListBox1.Items.Clear()
            txtCountry.ListBox1.Items.Add(Master_AltM)
            txtCountry.ListBox1.SelectedIndex = 0
            txtCountry.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' YesNoClick is reset to 0 before the dialog so a leftover answer from an earlier dialog
    ''' cannot close the form; any nonzero value afterwards closes it.
    ''' </summary>
    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Then Exit Sub
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape asks before closing, and Alt+S or F2 runs the same save as the button.
    ''' </summary>
    Private Sub frmItmSrNoInstallDetails_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Unlike the Quit button, this path closes only when YesNoClick is exactly 1.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
            End If
        End If
        ' The key event args are passed on as the click args; cmdSave_Click does not read them.
        If (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2) Then cmdSave_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Sizes the form to the full screen width and the screen height less 112, places it 22 pixels
    ''' from the top, applies the colour scheme, puts today's date in the three date fields as
    ''' dd-MM-yyyy and clears the other entry fields.
    ''' </summary>
    Private Sub frmItmSrNoInstallDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.lblTitle.Text = "Item Serial Number Installation Details"
        lblSaleDate.Text = Format(Now, "dd-MM-yyyy")
        txtInstallDate.TextBox1.Text = Format(Now, "dd-MM-yyyy")
        txtWarrantyDate.TextBox1.Text = Format(Now, "dd-MM-yyyy")
        txtItemName.Text = ""
        txtUnit.Text = ""
        txtCustomerName.TextBox1.Text = ""
        txtAdd1.TextBox1.Text = ""
        txtAdd2.TextBox1.Text = ""
        txtAdd3.TextBox1.Text = ""
        txtAdd4.TextBox1.Text = ""
        txtPincode.TextBox1.Text = ""
        txtMobileNo.TextBox1.Text = ""
        txtWhatsappNo.TextBox1.Text = ""
        txtEmailId.TextBox1.Text = ""

        ' Fills the serial drop-down with each distinct serial number in itemserialnumer with
        ' vchtype 9, sorted. This is the same filter txtSerialNo_Leave uses to find the sale.
        Dim rscmd As New adodb.Recordset
        rscmd = C_EQ.RunSqlQueryReturn(" select distinct serialno from itemserialnumer where vchtype=9 order by  serialno ", 1)
        txtSerialNo.ListBox1.Items.Clear()
        ' Reads until EOF; an empty result leaves the drop-down empty.
        While rscmd.EOF = False
            txtSerialNo.ListBox1.Items.Add(rscmd.Fields("serialno").Value)
            rscmd.MoveNext()
        End While
    End Sub

    ''' <summary>
    ''' Runs every time focus leaves the serial box, so unsaved edits in the other fields are
    ''' discarded and reloaded for the serial now shown.
    ''' </summary>
    Private Sub txtSerialNo_Leave(sender As Object, e As EventArgs) Handles txtSerialNo.Leave
        ' All fields are reset first so that a serial with no matching rows shows today's dates
        ' and blank text rather than values left from the previous serial.
        lblSaleDate.Text = Format(Now, "dd-MM-yyyy")
        txtInstallDate.TextBox1.Text = Format(Now, "dd-MM-yyyy")
        txtWarrantyDate.TextBox1.Text = Format(Now, "dd-MM-yyyy")
        txtItemName.Text = ""
        txtUnit.Text = ""
        txtDealerName.TextBox1.Text = ""
        txtCustomerName.TextBox1.Text = ""
        txtAdd1.TextBox1.Text = ""
        txtAdd2.TextBox1.Text = ""
        txtAdd3.TextBox1.Text = ""
        txtAdd4.TextBox1.Text = ""
        txtPincode.TextBox1.Text = ""
        txtMobileNo.TextBox1.Text = ""
        txtWhatsappNo.TextBox1.Text = ""
        txtEmailId.TextBox1.Text = ""
        txtCity.TextBox1.Text = ""
        txtState.TextBox1.Text = ""
        txtCountry.TextBox1.Text = ""
        Dim rscmd As New adodb.Recordset
        ' Dealer and unit come back as codes fetched by subqueries (v1 of the voucher row in tran1
        ' and of the item row in master1) and are turned into names below; if several rows match,
        ' the last one read wins.
        rscmd = C_EQ.RunSqlQueryReturn("select dated,itemcode,vchcode,warrantymonth,(select v1 from tran1 where vchcode=itemserialnumer.vchcode) as dealer,(select v1 from master1 where code=itemserialnumer.itemcode) as unit from itemserialnumer where serialno='" + txtSerialNo.TextBox1.Text.Replace("'", "''") + "' and  vchtype=9 ", 1)
        While rscmd.EOF = False
            lblSaleDate.Text = Format(rscmd.Fields("dated").Value, "dd-MM-yyyy")
            txtInstallDate.TextBox1.Text = Format(rscmd.Fields("dated").Value, "dd-MM-yyyy")
            ' The warranty end is the sale date plus warrantymonth months, with Val turning the
            ' stored value into a number first; for example, warrantymonth 18 moves the date
            ' forward one year and six months.
            txtWarrantyDate.TextBox1.Text = Format(DateAdd("M", Val(rscmd.Fields("warrantymonth").Value), rscmd.Fields("dated").Value), "dd-MM-yyyy")
            txtItemName.Text = C_MS.MasterCode2Name(rscmd.Fields("itemcode").Value)
            txtUnit.Text = C_MS.MasterCode2Name(rscmd.Fields("unit").Value)
            txtDealerName.TextBox1.Text = C_MS.MasterCode2Name(rscmd.Fields("dealer").Value)
            rscmd.MoveNext()
        End While
        ' A saved installation row, if any, overwrites the defaults just taken from the sale, so
        ' the user sees and edits what was last saved.
        rscmd = C_EQ.RunSqlQueryReturn("select * from ItemSrNoInstalDetail where Serial='" + txtSerialNo.TextBox1.Text.Replace("'", "''") + "' ", 1)
        If rscmd.RecordCount > 0 Then
            While rscmd.EOF = False
                lblSaleDate.Text = Format(rscmd.Fields("SaleDate").Value, "dd-MM-yyyy")
                txtInstallDate.TextBox1.Text = Format(rscmd.Fields("InstallDate").Value, "dd-MM-yyyy")
                txtWarrantyDate.TextBox1.Text = Format(rscmd.Fields("WarrantyTill").Value, "dd-MM-yyyy")
                txtItemName.Text = C_MS.MasterCode2Name(rscmd.Fields("ItemCode").Value)
                txtUnit.Text = C_MS.MasterCode2Name(rscmd.Fields("UnitCode").Value)
                txtDealerName.TextBox1.Text = C_MS.MasterCode2Name(rscmd.Fields("DealerCode").Value)
                txtCustomerName.TextBox1.Text = rscmd.Fields("CustomerName").Value
                txtAdd1.TextBox1.Text = rscmd.Fields("Add1").Value
                txtAdd2.TextBox1.Text = rscmd.Fields("Add2").Value
                txtAdd3.TextBox1.Text = rscmd.Fields("Add3").Value
                txtAdd4.TextBox1.Text = rscmd.Fields("Add4").Value
                txtPincode.TextBox1.Text = rscmd.Fields("Pincode").Value
                txtMobileNo.TextBox1.Text = rscmd.Fields("MobileNo").Value
                txtWhatsappNo.TextBox1.Text = rscmd.Fields("WhatsappNo").Value
                txtEmailId.TextBox1.Text = rscmd.Fields("EmailID").Value
                ' City, state and country are stored as codes and shown as names here, mirroring
                ' the MasterName2Code calls in cmdSave_Click.
                txtCity.TextBox1.Text = C_MS.MasterCode2Name(rscmd.Fields("City").Value)
                txtState.TextBox1.Text = C_MS.MasterCode2Name(rscmd.Fields("State").Value)
                txtCountry.TextBox1.Text = C_MS.MasterCode2Name(rscmd.Fields("Country").Value)
                rscmd.MoveNext()
            End While
        End If
    End Sub
End Class
