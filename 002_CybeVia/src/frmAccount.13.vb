' Event handlers for the account master form, covering the profile photo, pop-up master dialogs,
' Y/N toggles and the contact grid. Most key handlers share one pattern: F3 or Alt+C opens a
' default-instance dialog to add a master, and Alt+M or Ctrl+M opens it to modify the one named in
' the box. The result comes back through the shared globals Master_F3, Master_AltM and
' Master_F3_TransportGST, which are cleared so that an empty value after the dialog means nothing
' was added or changed. Each dialog is disposed right after ShowDialog, so the next reference to
' the default instance builds a fresh form with reset fields. The contact grid is edited through
' the floating list box txtContact, which is positioned over the current cell.
Imports System.IO
Imports System.Drawing.Image
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D

Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

    Private Sub KpGroup1_Load(sender As Object, e As EventArgs) Handles KpGroup1.Load

    End Sub

    ''' <summary>
    ''' Lets the user pick a picture for the account and shows a copy of it in AccImage, if account
    ''' images are enabled in the configuration. The target path in the image folder is used only to
    ''' decide whether to ask before overwriting; this handler does not save the picture.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        If GlobalConstant.ConfAcctVij.EnableAccImage = True Then

            Dim fd As OpenFileDialog = New OpenFileDialog
            Dim strFileName As String

            fd.Title = "Choose a Profile Photo"
            fd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
            fd.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
            fd.FilterIndex = 2
            fd.RestoreDirectory = True

            ' The account name is the default basis. AccImageBasis 1 switches to the alias and 2
            ' to the print name, and any other value keeps the name. For example, basis 1 with
            ' alias "ABC" checks ImgAcFolder\ABC.jpg.
            strFileName = ImgAcFolder & "\" & txtName.TextBox1.Text & ".jpg"
            If GlobalConstant.ConfAcctVij.AccImageBasis = 0 Then
                strFileName = ImgAcFolder & "\" & txtName.TextBox1.Text & ".jpg"
            End If
            If GlobalConstant.ConfAcctVij.AccImageBasis = 1 Then
                strFileName = ImgAcFolder & "\" & txtAlias.TextBox1.Text & ".jpg"
            End If
            If GlobalConstant.ConfAcctVij.AccImageBasis = 2 Then
                strFileName = ImgAcFolder & "\" & txtPrintName.TextBox1.Text & ".jpg"
            End If

            ' The overwrite prompt appears only when a file was chosen and a file already exists
            ' at the target path. YesNoClick is reset to 0 first, so only a value of 1 set during
            ' the prompt lets the load go on. Any other answer returns focus and leaves the
            ' current image untouched.
            If fd.ShowDialog(Me) = DialogResult.OK Then
                If File.Exists(strFileName) Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = " Overwrite !"
                    frmMsgYesNo.lblMsg.Text = "Master Image Already Exists. Do you want to overwrite ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 1 Then
                        AccImage.ImageLocation = fd.FileName
                    Else
                        Button15.Focus()
                        Exit Sub
                    End If
                End If
            End If


            ' A cancelled dialog leaves FileName empty, which clears the image location and marks
            ' that no file was selected.
            If Len(Trim(fd.FileName)) = 0 Then
                AccImage.ImageLocation = ""
                filePathselected = False
            Else
                ' The picture is copied into a new Bitmap and the loaded image is disposed by
                ' Using. Image.FromFile keeps its source file locked while the image lives, so the
                ' copy releases the file. The previous image is disposed only after it has been
                ' replaced, so the PictureBox never holds a disposed image.
                Dim oldImg As System.Drawing.Image = AccImage.Image
                Using tmpImg As System.Drawing.Image = System.Drawing.Image.FromFile(fd.FileName)
                    AccImage.Image = New Bitmap(tmpImg)
                End Using
                If oldImg IsNot Nothing Then oldImg.Dispose()
                filePathselected = True
            End If
            Button15.Focus()
        Else
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "This feature is not configured."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Button15.Focus()
        End If

    End Sub

    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.Click

    End Sub

    Private Sub TabAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabAddress.Click

    End Sub

    Private Sub txtTransport_Load(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtTransport_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub txtTransport_Load_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTransport.Load

    End Sub

    ''' <summary>
    ''' F3 or Alt+C adds a transport master (list type 70) and Alt+M or Ctrl+M modifies the one
    ''' named in the box. Each action is skipped when the user's rights flag for it is off.
    ''' </summary>
    Private Sub txtTransport_Text_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTransport.Text_KeyDown

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Transport_Add = False Then Exit Sub
            frmF3Transport.Master_F3New = True
            ' Master_F3 and the GST global are cleared before the dialog, so an empty Master_F3
            ' afterwards means the add was cancelled.
            Master_F3 = ""
            Master_F3_TransportGST = ""
            frmF3Transport.lblTitle.Text = ""
            frmF3Transport.KpBackScreen1.lblTitle.Text = "Transport Master - Add"
            frmF3Transport.CreateF3MasterCode = 70 'Transport For Shipping
            frmF3Transport.ShowDialog(Me)
            frmF3Transport.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ' The list is reduced to the new name alone and that name is selected, so the box
            ' shows exactly the master just created. The GSTIN the dialog left in
            ' Master_F3_TransportGST goes to the label.
            txtTransport.ListBox1.Items.Clear()
            txtTransport.ListBox1.Items.Add(Master_F3)
            txtTransport.ListBox1.SelectedIndex = 0
            txtTransport.TextBox1.Text = Master_F3
            lblTransportGST.Text = "GST : " & Master_F3_TransportGST
            Master_F3 = ""
            Master_AltM = ""

        End If

        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Transport_Modify = False Then Exit Sub
            frmF3Transport.lblTitle.Text = "Transport Master - Modify"
            frmF3Transport.CreateF3MasterCode = 70 'Transport For Shipping
            ' The name is turned back into its master code to tell the dialog which record to
            ' edit. Apostrophes are doubled, the SQL string-literal escape, before the lookup.
            frmF3Transport.ModMasterCode = C_MS.MasterName2Code(txtTransport.TextBox1.Text.Replace("'", "''"), 70, 0)
            frmF3Transport.ShowDialog(Me)
            frmF3Transport.Dispose()
            ' This check relies on every handler clearing Master_AltM after use. A value is
            ' present only if the modify dialog set one.
            If Master_AltM = "" Then
                Exit Sub
            End If
            ' On the modify path the GST global is cleared before the label is written, so the
            ' label shows "GST : " with no number until Text_Validate reloads it.
            Master_F3_TransportGST = ""
            txtTransport.ListBox1.Items.Clear()
            txtTransport.ListBox1.Items.Add(Master_AltM)
            txtTransport.ListBox1.SelectedIndex = 0
            txtTransport.TextBox1.Text = Master_AltM
            lblTransportGST.Text = "GST : " & Master_F3_TransportGST
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtName_Text_LostFocus(sender As Object, e As EventArgs) Handles txtName.Text_LostFocus

    End Sub

    ''' <summary>
    ''' Resolves the typed transport name to its code in list 70, loads that account master and
    ''' shows its GSTIN in the label. Note that this label prefix is "GSTIN :", while the key
    ''' handler writes "GST : ".
    ''' </summary>
    Private Sub txtTransport_Text_Validate(sender As Object, e As EventArgs) Handles txtTransport.Text_Validate
        Dim LF1_Code As Long
        Dim udtTmpAcc As udtMasterAcc

        LF1_Code = C_MS.MasterName2Code(txtTransport.TextBox1.Text.Replace("'", "''"), 70, 0)
        udtTmpAcc = LoadAccMaster(LF1_Code, 0)

        lblTransportGST.Text = "GSTIN :" & udtTmpAcc.GSTIN

    End Sub

    Private Sub KpListBox1_Load(sender As Object, e As EventArgs) Handles txtBankNameAcc.Load

    End Sub

    ''' <summary>
    ''' Same add and modify flow for bank masters, list type 108, through frmF3DefaultMaster. Unlike
    ''' the transport and category handlers, neither branch here consults the user-rights flags.
    ''' </summary>
    Private Sub txtBankNameAcc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBankNameAcc.Text_KeyDown

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Bank Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = 108
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            txtBankNameAcc.ListBox1.Items.Clear()
            txtBankNameAcc.ListBox1.Items.Add(Master_F3)
            txtBankNameAcc.ListBox1.SelectedIndex = 0
            txtBankNameAcc.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then

            frmF3DefaultMaster.lblTitle.Text = "Bank Master - Modify"
            frmF3DefaultMaster.CreateF3MasterCode = 108
            frmF3DefaultMaster.ModMasterCode = C_MS.MasterName2Code(txtBankNameAcc.TextBox1.Text.Replace("'", "''"), 108, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If

            txtBankNameAcc.ListBox1.Items.Clear()
            txtBankNameAcc.ListBox1.Items.Add(Master_AltM)
            txtBankNameAcc.ListBox1.SelectedIndex = 0
            txtBankNameAcc.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

    End Sub

    Private Sub KpListBox1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub Label37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label37.Click

    End Sub

    Private Sub txtSpcDateOfBirth_Load(sender As Object, e As EventArgs) Handles txtSpcDateOfBirth.Load

    End Sub

    ''' <summary>
    ''' Only the exact text "Y" shows the birth-date field; any other value hides it. The
    ''' anniversary handler below follows the same rule.
    ''' </summary>
    Private Sub txtSpcDateOfBirth_Text_Change(sender As Object, e As EventArgs) Handles txtSpcDateOfBirth.Text_Change
        If txtSpcDateOfBirth.TextBox1.Text = "Y" Then
            txtDate.Visible = True
        Else
            txtDate.Visible = False
        End If
    End Sub

    Private Sub txtSpcDateOfAnniversery_Text_Change(sender As Object, e As EventArgs) Handles txtSpcDateOfAnniversery.Text_Change
        If txtSpcDateOfAnniversery.TextBox1.Text = "Y" Then
            txtDateofAnniversary.Visible = True
        Else
            txtDateofAnniversary.Visible = False
        End If
    End Sub

    Private Sub txtCategory1_Load(sender As Object, e As EventArgs) Handles txtCategory1.Load

    End Sub

    ''' <summary>
    ''' Add and modify for account categories through frmAccCategory. Modify finds the record code
    ''' by name in list type 101, and each branch is gated by its own rights flag.
    ''' </summary>
    Private Sub txtCategory2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCategory2.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.AccountCategory_Add = False Then Exit Sub
            frmAccCategory.Master_F3New = True
            Master_F3 = ""
            frmAccCategory.ShowDialog(Me)
            frmAccCategory.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            txtCategory2.ListBox1.Items.Clear()
            txtCategory2.ListBox1.Items.Add(Master_F3)
            txtCategory2.ListBox1.SelectedIndex = 0
            txtCategory2.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.AccountCategory_Modify = False Then Exit Sub
            frmAccCategory.KpBackScreen1.lblTitle.Text = "Modify Account Category Master"
            frmAccCategory.ModMasterCode = C_MS.MasterName2Code(txtCategory2.TextBox1.Text.Replace("'", "''"), 101, 0)
            frmAccCategory.ShowDialog(Me)
            frmAccCategory.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If

            txtCategory2.ListBox1.Items.Clear()
            txtCategory2.ListBox1.Items.Add(Master_AltM)
            txtCategory2.ListBox1.SelectedIndex = 0
            txtCategory2.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

    End Sub

    Private Sub LM1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles LM1.Load


    End Sub

    Private Sub LM1_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LM1.Text_Change

    End Sub

    Private Sub LM1_Text_GotFocus(sender As Object, e As EventArgs) Handles LM1.Text_GotFocus, LM2.Text_GotFocus

    End Sub

    ''' <summary>
    ''' One handler serves all nineteen optional LM list boxes. It works out which box is active
    ''' from ActiveControl rather than from sender.
    ''' </summary>
    Private Sub LM4_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LM1.Text_KeyDown, LM2.Text_KeyDown, LM3.Text_KeyDown, LM4.Text_KeyDown, LM5.Text_KeyDown, LM6.Text_KeyDown, LM7.Text_KeyDown, LM8.Text_KeyDown, LM9.Text_KeyDown, _
        LM10.Text_KeyDown, LM11.Text_KeyDown, LM12.Text_KeyDown, LM13.Text_KeyDown, LM14.Text_KeyDown, LM15.Text_KeyDown, LM16.Text_KeyDown, LM17.Text_KeyDown, LM18.Text_KeyDown, LM19.Text_KeyDown
        ' Characters 4 and 5 of the active control's name, read with Val, index into the LM and TB
        ' arrays. If those characters are "12", LM(12) and TB(12) are used, and Val stops at the
        ' first non-digit, so "7x" gives 7. Adding is offered only when the box's ListLoadType
        ' maps to a constant above 1000.
        If MasterString2Constant(LM(Val(Mid(ActiveControl.Name, 4, 2))).ListLoadType.ToString) > 1000 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            ' Marking the key handled and suppressed keeps F3 or Alt+C from also reaching the list
            ' box itself.
            e.Handled = True
            e.SuppressKeyPress = True
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Account Opt. Feild - Add"
            ' The same mapped constant becomes the master type the dialog creates, so the new
            ' entry belongs to this box's list.
            frmF3DefaultMaster.CreateF3MasterCode = MasterString2Constant(LM(Val(Mid(ActiveControl.Name, 4, 2))).ListLoadType.ToString)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            LM(Val(Mid(ActiveControl.Name, 4, 2))).ListBox1.Items.Clear()
            LM(Val(Mid(ActiveControl.Name, 4, 2))).ListBox1.Items.Add(Master_F3)
            LM(Val(Mid(ActiveControl.Name, 4, 2))).ListBox1.SelectedIndex = 0
            LM(Val(Mid(ActiveControl.Name, 4, 2))).TextBox1.Text = Master_F3

            ' The paired TB box receives the code of the master just added, looked up by name
            ' within the same list type, and focus then moves there.
            TB(Val(Mid(ActiveControl.Name, 4, 2))).TextBox1.Text = C_MS.MasterName2Code(Master_F3.Replace("'", "''"), MasterString2Constant(LM(Val(Mid(ActiveControl.Name, 4, 2))).ListLoadType.ToString), 0)
            Master_F3 = ""
            Master_AltM = ""
            TB(Val(Mid(ActiveControl.Name, 4, 2))).Focus()
        End If


    End Sub
    Public Sub Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub


    Private Sub txtOp2_Load(sender As Object, e As EventArgs) Handles txtOp2.Load

    End Sub

    ''' <summary>
    ''' Opens the salesman configuration dialog. Afterwards focus goes to Button7 only when the
    ''' default target box is hidden.
    ''' </summary>
    Private Sub cmdConfigSaleman_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfigSaleman.Click
        frmAccountSaleman.ShowDialog(Me)
        frmAccountSaleman.Dispose()
        If txtDefTarget.Visible = False Then Button7.Focus()
    End Sub

    Private Sub txtAlias_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlias.Text_KeyDown

    End Sub

    Private Sub txtDefCurr_Load(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtDefCurr_Text_Change(sender As Object, e As EventArgs)

    End Sub

    Private Sub LM5_Load(sender As Object, e As EventArgs) Handles LM5.Load

    End Sub

    Private Sub txtConnectContact_Load(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtConnectContact_Text_Change(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtMultiCurrency_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMultiCurrency.Text_KeyDown

        ' Only Enter with "Y" in the multi-currency box opens the dialog. An "N" or any other key
        ' does nothing here.
        If e.KeyCode = Keys.Enter Then
            If txtMultiCurrency.TextBox1.Text = "Y" Then
                If txtBillByBill.TextBox1.Text = "Y" Then
                    ' The dialog receives this form's current bill-by-bill flag, credit days,
                    ' Dr/Cr nature, salesman setting, account name and master code. It can
                    ' therefore work with the values not yet saved.
                    frmMultiCurrency.tmpBillByBill = True
                Else
                    frmMultiCurrency.tmpBillByBill = False
                End If
                ' Val turns an empty or non-numeric days field into 0.
                frmMultiCurrency.LimitSaleDays = CInt(Val(txtCrSaleDays.TextBox1.Text))
                frmMultiCurrency.LimitPurDays = CInt(Val(txtCrDaysPur.TextBox1.Text))
                frmMultiCurrency.tmpItmGrpNatureDC = txtOpDrCr.TextBox1.Text
                frmMultiCurrency.MasterAccountSaleman = GlobalConstant.ConfAcctVij.SalesManBroker
                frmMultiCurrency.tmpAccount = txtName.TextBox1.Text
                frmMultiCurrency.ModMasterCode = ModMasterCode
                ' The Enter itself still reaches the box while the dialog loads (its Load pumps messages): it sends
                ' no Tab, which the box would take as a typed key and refuse with "Only Y OR N"; focus is set below.
                EnterKey_NotValid = True
                frmMultiCurrency.ShowDialog(Me)
                frmMultiCurrency.Dispose()

                ' After the dialog closes, focus moves on to the first address line.
                txtAdd1.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Keeps the previous-balance Dr/Cr box in step with the opening Dr/Cr box on every change.
    ''' </summary>
    Private Sub txtOpDrCr_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOpDrCr.Text_Change

        txtPrvDrCr.TextBox1.Text = txtOpDrCr.TextBox1.Text
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtOpDrCr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOpDrCr.Load

    End Sub

    Private Sub txtOpDrCr_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOpDrCr.Text_KeyDown

    End Sub

    Private Sub TextBox1_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtOpDrCr_Text_Validate(sender As Object) Handles txtOpDrCr.Text_Validate

    End Sub

    Private Sub txtGSTCate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGSTCate.Load

    End Sub

    Private Sub txtGSTCate_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGSTCate.Text_Change

    End Sub


    ''' <summary>
    ''' Raises the control in z-order when it gets focus, so any part of it that overlaps sibling
    ''' controls is drawn on top while it is being edited. The three similar GotFocus handlers below
    ''' do the same for their boxes.
    ''' </summary>
    Private Sub txtGSTCate_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGSTCate.Text_GotFocus
        txtGSTCate.BringToFront()
    End Sub

    Private Sub txtCostCenterAcc_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCostCenterAcc.Text_GotFocus
        txtCostCenterAcc.BringToFront()

    End Sub

    Private Sub KpListDefault1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub KpListDefault1_Text_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtFrSaleType_Load(sender As Object, e As EventArgs) Handles txtFrSaleType.Load

    End Sub

    Private Sub txtReverse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReverse.Load

    End Sub

    Private Sub txtReverse_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReverse.Text_GotFocus
        txtReverse.BringToFront()
    End Sub

    Private Sub txtITCEligibilty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtITCEligibilty.Load

    End Sub

    Private Sub txtITCEligibilty_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtITCEligibilty.Text_GotFocus
        txtITCEligibilty.BringToFront()
    End Sub

    Private Sub txtMultiCurrency_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMultiCurrency.Validated

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' SelectTab takes a zero-based index, so 5 opens the sixth tab and 7 below opens the
        ' eighth.
        TabControl1.SelectTab(5)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        TabControl1.SelectTab(7)
    End Sub

    Private Sub txtSpcContact_Load(sender As Object, e As EventArgs) Handles txtSpcContact.Load

    End Sub

    ''' <summary>
    ''' "Y" shows the contact grid and puts focus in it; any other value hides the grid.
    ''' </summary>
    Private Sub txtSpcContact_Text_Change(sender As Object, e As EventArgs) Handles txtSpcContact.Text_Change
        If txtSpcContact.TextBox1.Text = "Y" Then
            KpGridContact.Visible = True
            KpGridContact.Focus()
        Else
            KpGridContact.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' While a grid cell has focus, the floating contact editor is hidden and the selection is
    ''' painted silver. When the cell loses focus, it goes back to white.
    ''' </summary>
    Private Sub KpGridContact_Grid_CellGotFocus(sender As Object, e As EventArgs) Handles KpGridContact.Grid_CellGotFocus
        KpGridContact.BackColor = Color.Transparent
        KpGridContact.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        txtContact.Visible = False

    End Sub

    Private Sub KpGridContact_Load(sender As Object, e As EventArgs) Handles KpGridContact.Load

    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(sender As Object, e As EventArgs) Handles KpGridContact.Grid_CellLostFocus
        KpGridContact.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Handles keys on the contact grid. F3 or Alt+C in column 0 adds a contact unless
    ''' EnterKey_GridList is set. Enter on an empty first cell opens the floating editor. Enter
    ''' anywhere else moves down one row.
    ''' </summary>
    Private Sub KpGridContact_RowColEnter(sender As Object, e As KeyEventArgs) Handles KpGridContact.RowColEnter
        If KpGridContact.Grid.CurrentCell.ColumnIndex = 0 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) And EnterKey_GridList = False Then

            If NewGlobalConstant.ConfUserControl.MasterDetails.Contact_Add = False Then Exit Sub
            frmContact.Master_F3New = True
            Master_F3 = ""
            frmContact.KpBackScreen1.lblTitle.Text = "Contact  Master - Add"

            frmContact.ShowDialog(Me)
            frmContact.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            txtContact.ListBox1.Items.Clear()
            txtContact.ListBox1.Items.Add(Master_F3)
            txtContact.ListBox1.SelectedIndex = 0
            txtContact.TextBox1.Text = Master_F3
            ' The new contact's name is written straight into the current cell as well as into the
            ' editor box.
            KpGridContact.Grid.CurrentCell.Value = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            ' The cursor moves down only if a next row exists. In a 4-row grid, row index 2 moves
            ' to 3, but index 3 (the last row) stays put.
            If KpGridContact.Grid.CurrentRow.Index + 1 < KpGridContact.Grid.Rows.Count Then
                KpGridContact.Grid.CurrentCell = KpGridContact.Grid.Rows(KpGridContact.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            KpGridContact.Focus()

            settingContact()


        End If

        If KpGridContact.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter And KpGridContact.Grid.Rows(KpGridContact.Grid.CurrentRow.Index).Cells(0).Value = Nothing Then

            ' GetCellDisplayRectangle is relative to the grid, so the grid's own Left and Top are
            ' added to place the editor exactly over the cell.
            txtContact.Left = KpGridContact.Grid.GetCellDisplayRectangle(KpGridContact.Grid.CurrentCell.ColumnIndex, KpGridContact.Grid.CurrentCell.RowIndex, False).Left + KpGridContact.Left
            txtContact.Top = KpGridContact.Grid.GetCellDisplayRectangle(KpGridContact.Grid.CurrentCell.ColumnIndex, KpGridContact.Grid.CurrentCell.RowIndex, False).Top + KpGridContact.Top
            txtContact.Width = KpGridContact.Grid.GetCellDisplayRectangle(KpGridContact.Grid.CurrentCell.ColumnIndex, KpGridContact.Grid.CurrentCell.RowIndex, False).Width

            ' DoEvents lets pending messages run before the editor is shown and focused.
            Application.DoEvents()
            txtContact.Visible = True

            Application.DoEvents()
            Application.DoEvents()
            txtContact.Focus()
            txtContact.TextBox1.Text = ""
            txtContact.TextBox1.SelectionStart = 1
            ' A space keystroke is queued for the now-focused editor. EnterKey_NotValid is set, as
            ' in the multi-currency handler, for the Enter that is still being processed.
            SendKeys.Send(" ")
            EnterKey_NotValid = True


        ElseIf e.KeyCode = Keys.Enter Then
            If KpGridContact.Grid.CurrentRow.Index + 1 < KpGridContact.Grid.Rows.Count Then
                KpGridContact.Grid.CurrentCell = KpGridContact.Grid.Rows(KpGridContact.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            KpGridContact.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Any printable key typed in column 0 starts the floating editor with that character. Typing
    ''' "R", for example, opens it holding "R" with the caret after it.
    ''' </summary>
    Private Sub KpGridContact_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridContact.RowColKeyPress
        ' Keys.Tab is 9 and Keys.Enter is 13, the same as the character codes for tab and carriage
        ' return, so both keys are left to the grid's own navigation.
        If Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Enter Then
            Exit Sub
        End If

        If KpGridContact.Grid.CurrentCell.ColumnIndex = 0 Then

            ' The editor's old list and text are cleared before it is moved over the cell, so no
            ' earlier choice carries over into the new entry.
            txtContact.ListBox1.Items.Clear()
            txtContact.TextBox1.Text = ""
            txtContact.TextBox1.SelectionStart = 1
            txtContact.Left = KpGridContact.Grid.GetCellDisplayRectangle(KpGridContact.Grid.CurrentCell.ColumnIndex, KpGridContact.Grid.CurrentCell.RowIndex, False).Left + KpGridContact.Left
            txtContact.Top = KpGridContact.Grid.GetCellDisplayRectangle(KpGridContact.Grid.CurrentCell.ColumnIndex, KpGridContact.Grid.CurrentCell.RowIndex, False).Top + KpGridContact.Top
            txtContact.Width = KpGridContact.Grid.GetCellDisplayRectangle(KpGridContact.Grid.CurrentCell.ColumnIndex, KpGridContact.Grid.CurrentCell.RowIndex, False).Width

            txtContact.Visible = True
            txtContact.Focus()
            txtContact.TextBox1.Text = e.KeyChar
            txtContact.TextBox1.SelectionStart = 1

        End If

    End Sub

    Private Sub txtContact_Load(sender As Object, e As EventArgs) Handles txtContact.Load

    End Sub
End Class
