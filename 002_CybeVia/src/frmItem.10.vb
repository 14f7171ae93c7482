' Handles the item master form's photo selection, the add and modify shortcuts on the master
' lookup fields, the multi-alias price grid, the opening sub-unit quantity, and which price fields
' show for the units that sale and purchase prices apply to. Lookup fields open a shared master
' dialog and read the returned name from the module-level Master_F3 and Master_AltM strings, which
' the handlers empty after copying them into the field. Yes/no prompts report back through
' YesNoClick, which is reset to 0 before each prompt. Changes to the applied-on fields, the sub
' factor and the discount-structure flags re-run the matching layout or calculation at once, so
' the form reacts while the user types.
Imports GALRAZO

Partial Public Class frmItem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks an image file and shows it in AccImage. The method writes nothing to disk. It sets
    ''' filePathselected to record whether a picture is now loaded.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click

        Dim open As New OpenFileDialog()
        open.Title = "Choose a Profile Photo"
        open.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
        open.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
        open.FilterIndex = 2
        open.RestoreDirectory = True

        ' The target master image name follows ItemImageBasis: 0 uses the item name, 1 the alias
        ' and 2 the print name. Any other value keeps this name-based default. Example: basis 1
        ' with alias A12 gives ImgItmFolder\A12.jpg.
        Dim tmpmstimgPath As String = ImgItmFolder + "\" + Me.txtName.TextBox1.Text + ".jpg"

        If GlobalConstant.ConfInventoryVij.ItemImageBasis = 0 Then
            tmpmstimgPath = ImgItmFolder + "\" + Me.txtName.TextBox1.Text + ".jpg"
        End If
        If GlobalConstant.ConfInventoryVij.ItemImageBasis = 1 Then
            tmpmstimgPath = ImgItmFolder + "\" + Me.txtAlias.TextBox1.Text + ".jpg"
        End If
        If GlobalConstant.ConfInventoryVij.ItemImageBasis = 2 Then
            tmpmstimgPath = ImgItmFolder + "\" + Me.txtPrintName.TextBox1.Text + ".jpg"
        End If

        ' The overwrite question is asked only when a file was chosen and an image for this item
        ' already exists at the target path. Any answer but Yes (YesNoClick 1) keeps the current
        ' picture and ends the method.
        If open.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            If System.IO.File.Exists(tmpmstimgPath) = True Then
                ' Reset before the prompt so that a value left by an earlier dialog cannot be read
                ' as Yes.
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = " Overwrite !"
                frmMsgYesNo.lblMsg.Text = "Master Image Already Exists. Do you want to overwrite ?"
                frmMsgYesNo.ShowDialog(Me)
                ' ShowDialog does not dispose the form. Disposing the default instance makes the
                ' next use of frmMsgYesNo build a fresh one, so titles and images are set again on
                ' each use.
                frmMsgYesNo.Dispose()
                If YesNoClick = 1 Then
                    Me.AccImage.ImageLocation = open.FileName()
                Else
                    Exit Sub
                End If
            End If
        End If

        ' A cancelled dialog leaves FileName empty, so cancelling clears the shown picture and the
        ' flag instead of keeping the previous picture.
        If Len(Trim(open.FileName())) = 0 Then
            Me.AccImage.ImageLocation = ""
            filePathselected = False
        Else
            ' The file is decoded, copied into a new Bitmap, and its own Image is disposed at the
            ' end of the Using. An Image from FromFile keeps the file open for its lifetime, and
            ' the copy lets the file be replaced or deleted later. The previous picture is
            ' disposed only after the control holds the new one.
            Dim oldImg As System.Drawing.Image = Me.AccImage.Image
            Using tmpImg As System.Drawing.Image = System.Drawing.Image.FromFile(open.FileName())
                Me.AccImage.Image = New Bitmap(tmpImg)
            End Using
            If oldImg IsNot Nothing Then oldImg.Dispose()
            filePathselected = True
        End If
    End Sub


    Private Sub txtSubConType_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtSubConType.Text_Change

    End Sub

    Private Sub txtMC_Load(sender As System.Object, e As System.EventArgs) Handles txtMC.Load

    End Sub

    ''' <summary>
    ''' F3 or Alt+C adds a Material Center master and puts its name in the field. Alt+M or Ctrl+M
    ''' opens the same dialog to modify the master named in the field. And binds tighter than Or, so
    ''' the second test reads as (Alt and M) or (Ctrl and M). Each branch first checks the user's
    ''' add or modify right and does nothing without it.
    ''' </summary>
    Private Sub txtMC_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMC.Text_KeyDown

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.MaterialCenter_Add = False Then
                Exit Sub
            End If
            ' Master_F3 and the category and HSN globals are cleared before the dialog, so an
            ' empty Master_F3 afterwards means no master was returned.
            frmMC.Master_F3New = True
            Master_F3 = ""
            Master_F3_Category = ""
            Master_F3_HSNCode = ""
            frmMC.KpBackScreen1.lblTitle.Text = "Add Material Center Master"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The list is rebuilt to hold only the returned name, selected at index 0, so the list
            ' selection and the text box agree.
            txtMC.ListBox1.Items.Clear()
            txtMC.ListBox1.Items.Add(Master_F3)
            txtMC.ListBox1.SelectedIndex = 0
            txtMC.TextBox1.Text = Master_F3
            ' Both globals are emptied so that the next lookup field does not pick up this name.
            Master_F3 = "" : Master_AltM = ""
        End If

        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then
                Exit Sub
            End If
            frmMC.KpBackScreen1.lblTitle.Text = "Modify MC Master"
            ' The name in the field is turned into a master code for the dialog to load. The
            ' numeric arguments are passed as they stand and differ per master kind: 11 here, 2 in
            ' the account handlers.
            frmMC.ModMasterCode = C_MS.MasterName2Code(txtMC.TextBox1.Text, 11, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            ' An empty Master_AltM after the modify dialog leaves the field as it was.
            If Master_AltM = "" Then Exit Sub
            txtMC.ListBox1.Items.Clear()
            txtMC.ListBox1.Items.Add(Master_AltM)
            txtMC.ListBox1.SelectedIndex = 0
            txtMC.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

    End Sub

    Private Sub txtSaleAcc_Load(sender As System.Object, e As System.EventArgs) Handles txtSaleAcc.Load

    End Sub

    ''' <summary>
    ''' Gives the sales account field the same add and modify shortcuts as the Material Center
    ''' field, but these open the Account master dialog under the account rights.
    ''' </summary>
    Private Sub txtSaleAcc_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSaleAcc.Text_KeyDown

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then
                Exit Sub
            End If
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Add Account Master"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtSaleAcc.ListBox1.Items.Clear()
            txtSaleAcc.ListBox1.Items.Add(Master_F3)
            txtSaleAcc.ListBox1.SelectedIndex = 0
            txtSaleAcc.TextBox1.Text = Master_F3
            Master_F3 = "" : Master_AltM = ""
        End If

        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtSaleAcc.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtSaleAcc.ListBox1.Items.Clear()
            txtSaleAcc.ListBox1.Items.Add(Master_AltM)
            txtSaleAcc.ListBox1.SelectedIndex = 0
            txtSaleAcc.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

    End Sub

    Private Sub txtPurAccount_Load(sender As System.Object, e As System.EventArgs) Handles txtPurAccount.Load

    End Sub

    ''' <summary>
    ''' Gives the purchase account field the account add and modify shortcuts; only the target
    ''' control differs from the sales account handler.
    ''' </summary>
    Private Sub txtPurAccount_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPurAccount.Text_KeyDown

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then
                Exit Sub
            End If
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Add Account Master"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtPurAccount.ListBox1.Items.Clear()
            txtPurAccount.ListBox1.Items.Add(Master_F3)
            txtPurAccount.ListBox1.SelectedIndex = 0
            txtPurAccount.TextBox1.Text = Master_F3
            Master_F3 = "" : Master_AltM = ""
        End If

        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtPurAccount.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtPurAccount.ListBox1.Items.Clear()
            txtPurAccount.ListBox1.Items.Add(Master_AltM)
            txtPurAccount.ListBox1.SelectedIndex = 0
            txtPurAccount.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

    End Sub

    ''' <summary>
    ''' Gives the vendor field the account add and modify shortcuts; apart from the target control
    ''' it matches the two account handlers above.
    ''' </summary>
    Private Sub txtVender_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVender.Text_KeyDown


        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then
                Exit Sub
            End If
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Add Account Master"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtVender.ListBox1.Items.Clear()
            txtVender.ListBox1.Items.Add(Master_F3)
            txtVender.ListBox1.SelectedIndex = 0
            txtVender.TextBox1.Text = Master_F3
            Master_F3 = "" : Master_AltM = ""
        End If

        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtVender.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtVender.ListBox1.Items.Clear()
            txtVender.ListBox1.Items.Add(Master_AltM)
            txtVender.ListBox1.SelectedIndex = 0
            txtVender.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Lays out the multi-alias grid each time the tab is clicked, with seven fixed columns and 100
    ''' rows. Row headers are numbered from 1, so row index 0 shows 1 and row 99 shows 100. Column
    ''' order matters: Button3_Click_1 reads the alias from column 0, the sale price from 3, the
    ''' purchase price from 4 and the MRP from 5.
    ''' </summary>
    Private Sub TabMultipleAlias_Click(sender As System.Object, e As System.EventArgs) Handles TabMultipleAlias.Click

        Dim rw As DataGridViewRow

        KpGridMultiAlias.Grid.Width = 850
        KpGridMultiAlias.Grid.ColumnCount = 7
        KpGridMultiAlias.Grid.RowCount = 100

        KpGridMultiAlias.Grid.Columns(0).Name = "Item Alias"
        KpGridMultiAlias.Grid.Columns(0).Width = 150
        KpGridMultiAlias.Grid.Columns(1).Name = "Qty"
        KpGridMultiAlias.Grid.Columns(1).Width = 100
        KpGridMultiAlias.Grid.Columns(2).Name = "Unit"
        KpGridMultiAlias.Grid.Columns(2).Width = 120
        KpGridMultiAlias.Grid.Columns(3).Name = "Sale Price"
        KpGridMultiAlias.Grid.Columns(3).Width = 120
        KpGridMultiAlias.Grid.Columns(4).Name = "Purc Price"
        KpGridMultiAlias.Grid.Columns(4).Width = 120
        KpGridMultiAlias.Grid.Columns(5).Name = "MRP"
        KpGridMultiAlias.Grid.Columns(5).Width = 120
        KpGridMultiAlias.Grid.Columns(6).Name = "Min Sales Price"
        KpGridMultiAlias.Grid.Columns(6).Width = 120

        For Each rw In KpGridMultiAlias.Grid.Rows
            rw.HeaderCell.Value = String.Format("{0}", rw.Index + 1)
        Next

    End Sub

    Private Sub txtTaxCategory_Load(sender As System.Object, e As System.EventArgs) Handles txtTaxCategory.Load

    End Sub

    Private Sub txtSubConType_Validated(sender As System.Object, e As System.EventArgs) Handles txtSubConType.Validated
        ' Empty fields get a formatted default first, because CDbl below throws on an empty
        ' string. The factor uses the sub-unit decimals and the stock uses the quantity decimals
        ' from the inventory settings.
        If Len(txtSubConFact.TextBox1.Text) = 0 Then Me.txtSubConFact.TextBox1.Text = KPCurrencyFormat(1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        If Len(txtStkQty.TextBox1.Text) = 0 Then Me.txtStkQty.TextBox1.Text = KPCurrencyFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
        If txtSubConType.ListBox1.SelectedIndex = 0 Then
            ' Index 0 and 1 scale the opening alternate stock by the factor, and 2 and 3 scale the
            ' stock quantity. Example: alt stock 10 with factor 12 gives 120 for index 0 and 0.83
            ' for index 1 at two decimals. A blank factor counts as 1 and a blank stock as 0. Any
            ' other index leaves the field unchanged.
            txtOpSubQty.TextBox1.Text = KPCurrencyFormat(CDbl(txtOpAltStk.TextBox1.Text) * CDbl(txtSubConFact.TextBox1.Text), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ElseIf txtSubConType.ListBox1.SelectedIndex = 1 Then
            txtOpSubQty.TextBox1.Text = KPCurrencyFormat(CDbl(txtOpAltStk.TextBox1.Text) / CDbl(txtSubConFact.TextBox1.Text), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ElseIf txtSubConType.ListBox1.SelectedIndex = 2 Then
            txtOpSubQty.TextBox1.Text = KPCurrencyFormat(CDbl(txtStkQty.TextBox1.Text) * CDbl(txtSubConFact.TextBox1.Text), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ElseIf txtSubConType.ListBox1.SelectedIndex = 3 Then
            txtOpSubQty.TextBox1.Text = KPCurrencyFormat(CDbl(txtStkQty.TextBox1.Text) / CDbl(txtSubConFact.TextBox1.Text), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If
    End Sub

    Private Sub txtSubConFact_Text_Change(sender As Object, e As System.EventArgs) Handles txtSubConFact.Text_Change
        ' A new sub factor recomputes the opening sub quantity as a change of sub type does; a
        ' blank or zero factor (while typing) leaves it.
        If Val(txtSubConFact.TextBox1.Text) <> 0 Then txtSubConType_Validated(sender, e)
    End Sub

    Private Sub cmdQuit_Enter(sender As System.Object, e As System.EventArgs) Handles cmdQuit.Enter

    End Sub

    ''' <summary>
    ''' bValidateTextBox is a form-level switch. This handler and the MouseLeave handler below keep
    ''' it False only while the pointer is over Quit.
    ''' </summary>
    Private Sub cmdQuit_MouseEnter(sender As System.Object, e As System.EventArgs) Handles cmdQuit.MouseEnter
        bValidateTextBox = False
    End Sub

    Private Sub cmdQuit_MouseLeave(sender As System.Object, e As System.EventArgs) Handles cmdQuit.MouseLeave
        bValidateTextBox = True
    End Sub

    ''' <summary>
    ''' Shows or hides the sale and purchase price fields per unit, driven by the exact text of
    ''' txtSaleAppOn and txtPurAppOn: Main Unit, Alt. Unit, Sub. Unit or All Unit. Labels are
    ''' disabled rather than hidden, while the matching text boxes are hidden. Text that matches
    ''' none of the four leaves that half of the layout unchanged.
    ''' </summary>
    Private Sub SettingAppliedOn()

        If txtSaleAppOn.TextBox1.Text = "Main Unit" Then        ''"Item Unit" =  Main Unit 
            Me.lblSalePriceMain.Enabled = True
            Me.lblMRPMain.Enabled = True
            Me.lblMinSaleMain.Enabled = True
            Me.lblSelfPriceMain.Enabled = True
            Me.txtSalePrice.Visible = True
            Me.txtMRPPrice.Visible = True
            Me.txtMinSale.Visible = True
            Me.txtSelfPrice.Visible = True

            Me.lblSalePriceAlt.Enabled = False
            Me.lblMRPAlt.Enabled = False
            Me.lblMinSaleAlt.Enabled = False
            Me.txtAltSalePrice.Visible = False
            Me.txtAltMRPPrice.Visible = False
            Me.txtAltMinSale.Visible = False


            Me.lblSalePriceSub.Enabled = False
            Me.lblMRPSub.Enabled = False
            Me.lblMinSaleSub.Enabled = False
            Me.txtSubSalePrice.Visible = False
            Me.txtSubMRPPrice.Visible = False
            Me.txtSubMinSale.Visible = False

            ' With TreatPurPriceMSP on, the minimum sale price for the chosen unit is hidden. The
            ' Alt. and Sub. branches repeat this check, each for its own unit.
            If GlobalConstant.ConfWarningVij.TreatPurPriceMSP = True Then
                Me.lblMinSaleMain.Enabled = False
                Me.txtMinSale.Visible = False
            Else
                Me.lblMinSaleMain.Enabled = True
                Me.txtMinSale.Visible = True
            End If

        ElseIf txtSaleAppOn.TextBox1.Text = "Alt. Unit" Then
            Me.lblSalePriceMain.Enabled = False
            Me.lblMRPMain.Enabled = False
            Me.lblMinSaleMain.Enabled = False
            ' The self price field stays shown in every sale branch; only the per-unit sale, MRP
            ' and minimum fields switch.
            Me.lblSelfPriceMain.Enabled = True
            Me.txtSalePrice.Visible = False
            Me.txtMRPPrice.Visible = False
            Me.txtMinSale.Visible = False
            Me.txtSelfPrice.Visible = True

            Me.lblSalePriceAlt.Enabled = True
            Me.lblMRPAlt.Enabled = True
            Me.lblMinSaleAlt.Enabled = True
            Me.txtAltSalePrice.Visible = True
            Me.txtAltMRPPrice.Visible = True
            Me.txtAltMinSale.Visible = True

            Me.lblSalePriceSub.Enabled = False
            Me.lblMRPSub.Enabled = False
            Me.lblMinSaleSub.Enabled = False
            Me.txtSubSalePrice.Visible = False
            Me.txtSubMRPPrice.Visible = False
            Me.txtSubMinSale.Visible = False

            If GlobalConstant.ConfWarningVij.TreatPurPriceMSP = True Then
                Me.lblMinSaleAlt.Enabled = False
                Me.txtAltMinSale.Visible = False
            Else
                Me.lblMinSaleAlt.Enabled = True
                Me.txtAltMinSale.Visible = True
            End If

        ElseIf txtSaleAppOn.TextBox1.Text = "Sub. Unit" Then
            Me.lblSalePriceMain.Enabled = False
            Me.lblMRPMain.Enabled = False
            Me.lblMinSaleMain.Enabled = False
            Me.lblSelfPriceMain.Enabled = True
            Me.txtSalePrice.Visible = False
            Me.txtMRPPrice.Visible = False
            Me.txtMinSale.Visible = False
            Me.txtSelfPrice.Visible = True

            Me.lblSalePriceAlt.Enabled = False
            Me.lblMRPAlt.Enabled = False
            Me.lblMinSaleAlt.Enabled = False
            Me.txtAltSalePrice.Visible = False
            Me.txtAltMRPPrice.Visible = False
            Me.txtAltMinSale.Visible = False

            Me.lblSalePriceSub.Enabled = True
            Me.lblMRPSub.Enabled = True
            Me.lblMinSaleSub.Enabled = True
            Me.txtSubSalePrice.Visible = True
            Me.txtSubMRPPrice.Visible = True
            Me.txtSubMinSale.Visible = True

            If GlobalConstant.ConfWarningVij.TreatPurPriceMSP = True Then
                Me.lblMinSaleSub.Enabled = False
                Me.txtSubMinSale.Visible = False
            Else
                Me.lblMinSaleSub.Enabled = True
                Me.txtSubMinSale.Visible = True
            End If

        ElseIf txtSaleAppOn.TextBox1.Text = "All Unit" Then
            Me.lblSalePriceMain.Enabled = True
            Me.lblMRPMain.Enabled = True
            Me.lblMinSaleMain.Enabled = True
            Me.lblSelfPriceMain.Enabled = True
            Me.txtSalePrice.Visible = True
            Me.txtMRPPrice.Visible = True
            Me.txtMinSale.Visible = True
            Me.txtSelfPrice.Visible = True

            Me.lblSalePriceAlt.Enabled = True
            Me.lblMRPAlt.Enabled = True
            Me.lblMinSaleAlt.Enabled = True
            Me.txtAltSalePrice.Visible = True
            Me.txtAltMRPPrice.Visible = True
            Me.txtAltMinSale.Visible = True

            Me.lblSalePriceSub.Enabled = True
            Me.lblMRPSub.Enabled = True
            Me.lblMinSaleSub.Enabled = True
            Me.txtSubSalePrice.Visible = True
            Me.txtSubMRPPrice.Visible = True
            Me.txtSubMinSale.Visible = True


            ' When the alternate and sub unit names match, the sub-unit sale, MRP and minimum
            ' fields are hidden again, so only the main and alternate prices show. Example: both
            ' set to BOX under All Unit leaves the Sub column hidden.
            If txtTMPAU.TextBox1.Text = txtTMPSU.TextBox1.Text Then
                Me.lblSalePriceSub.Enabled = False
                Me.txtSubSalePrice.Visible = False
                Me.lblMRPSub.Enabled = False
                Me.txtSubMRPPrice.Visible = False
                Me.lblMinSaleSub.Enabled = False
                Me.txtSubMinSale.Visible = False
            End If
        End If

        ' The purchase side follows the same pattern with one price per unit and no minimum-price
        ' setting.
        If txtPurAppOn.TextBox1.Text = "Main Unit" Then                   ''"Item Unit" =  Main Unit 
            Me.lblPurPriceMain.Enabled = True
            Me.txtPurPrice.Visible = True

            Me.lblPurPriceAlt.Enabled = False
            Me.txtAltPurPrice.Visible = False

            Me.lblPurPriceSub.Enabled = False
            Me.txtSubPurPrice.Visible = False

        ElseIf txtPurAppOn.TextBox1.Text = "Alt. Unit" Then
            Me.lblPurPriceMain.Enabled = False
            Me.txtPurPrice.Visible = False

            Me.lblPurPriceAlt.Enabled = True
            Me.txtAltPurPrice.Visible = True

            Me.lblPurPriceSub.Enabled = False
            Me.txtSubPurPrice.Visible = False

        ElseIf txtPurAppOn.TextBox1.Text = "Sub. Unit" Then
            Me.lblPurPriceMain.Enabled = False
            Me.txtPurPrice.Visible = False

            Me.lblPurPriceAlt.Enabled = False
            Me.txtAltPurPrice.Visible = False

            Me.lblPurPriceSub.Enabled = True
            Me.txtSubPurPrice.Visible = True

        ElseIf txtPurAppOn.TextBox1.Text = "All Unit" Then
            Me.lblPurPriceMain.Enabled = True
            Me.txtPurPrice.Visible = True

            Me.lblPurPriceAlt.Enabled = True
            Me.txtAltPurPrice.Visible = True

            Me.lblPurPriceSub.Enabled = True
            Me.txtSubPurPrice.Visible = True

            ' Matching alternate and sub unit names hide the sub purchase price, as on the sale
            ' side.
            If txtTMPAU.TextBox1.Text = txtTMPSU.TextBox1.Text Then
                Me.lblPurPriceSub.Enabled = False
                Me.txtSubPurPrice.Visible = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Both applied-on fields call the same routine, so changing either one redoes the layout for
    ''' sale and purchase together.
    ''' </summary>
    Private Sub txtSaleAppOn_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtSaleAppOn.Text_Change
        SettingAppliedOn()
    End Sub

    Private Sub txtPurAppOn_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtPurAppOn.Text_Change
        SettingAppliedOn()
    End Sub

    ''' <summary>
    ''' Checks the multi-alias grid row by row for price order. A row passes with no prompt when
    ''' sale exceeds purchase (or both are 0) and MRP exceeds sale (or both are 0).
    ''' </summary>
    Private Sub Button3_Click_1(sender As System.Object, e As System.EventArgs) Handles Button3.Click

        Dim i As Integer = 0
        Dim totalrows As Integer = KpGridMultiAlias.Grid.RowCount

        For i = 0 To totalrows - 1

            ' The first empty alias cell ends the check and moves to tab 8, so rows after it are
            ' never examined even if they hold data.
            If KpGridMultiAlias.Grid.Rows(i).Cells(0).Value = Nothing Then
                Me.TabControl1.SelectTab(8)
                Exit Sub
            End If

            ' Declared inside the loop so that each row starts from 0. Cell values convert to
            ' Double on assignment.
            Dim tmpPurcPri As Double = 0
            Dim tmpSalePri As Double = 0
            Dim tmpMrp As Double = 0

            tmpPurcPri = KpGridMultiAlias.Grid.Rows(i).Cells(4).Value
            tmpSalePri = KpGridMultiAlias.Grid.Rows(i).Cells(3).Value
            tmpMrp = KpGridMultiAlias.Grid.Rows(i).Cells(5).Value


            If (tmpSalePri > tmpPurcPri) Or (tmpPurcPri = 0 And tmpSalePri = 0) Then
                If (tmpMrp > tmpSalePri) Or (tmpSalePri = 0 And tmpMrp = 0) Then
                    Me.TabControl1.SelectTab(8)
                    GoTo bpnext
                End If
            End If

            ' A row that fails the pass test is checked for sale below purchase first, then MRP
            ' below sale, so a row with both problems shows only the first message. Example:
            ' purchase 100 and sale 90 raise the sale prompt. Purchase 50, sale 60 and MRP 55
            ' raise the MRP prompt. Purchase 100, sale 100 and MRP 120 match neither, so no prompt
            ' appears and the loop moves on.
            If tmpSalePri < tmpPurcPri Then
                YesNoClick = 0
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Multi Alias!"
                frmMsgYesNo.lblMsg.Text = "Sale Price is less than the Purchase Price in item " + Me.txtName.TextBox1.Text + ". Row No. " + CStr(i + 1)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                ' A YesNoClick of 27 or 0 sends the user back to tab 7 with the grid focused and
                ' stops the check. Any other value accepts the row, and the loop continues with
                ' the next one.
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    Me.TabControl1.SelectTab(7) : Me.KpGridMultiAlias.Focus()
                    Exit Sub
                Else
                    Me.TabControl1.SelectTab(8)
                End If
            ElseIf tmpMrp < tmpSalePri Then
                YesNoClick = 0
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Multi Alias!"
                frmMsgYesNo.lblMsg.Text = "MRP is less than the Sale Price in item " + Me.txtName.TextBox1.Text + " . Row No. " + CStr(i + 1)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    Me.TabControl1.SelectTab(7) : Me.KpGridMultiAlias.Focus()
                    Exit Sub
                Else
                    Me.TabControl1.SelectTab(8)
                End If
            End If
bpnext:
        Next i

    End Sub

    Private Sub txtAltUnit_Load(sender As System.Object, e As System.EventArgs) Handles txtAltUnit.Load

    End Sub

    Private Sub txtSaleDisStructure_Load(sender As System.Object, e As System.EventArgs) Handles txtSaleDisStructure.Load

    End Sub

    ''' <summary>
    ''' Y in the sale discount-structure field shows the special discount field. Any other text,
    ''' blank included, hides it.
    ''' </summary>
    Private Sub txtSaleDisStructure_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtSaleDisStructure.Text_Change
        If txtSaleDisStructure.TextBox1.Text = "Y" Then
            Me.txtSaleSpcDiscount.Visible = True
        Else
            Me.txtSaleSpcDiscount.Visible = False
        End If
    End Sub

    Private Sub txtPurDisStructure_Load(sender As System.Object, e As System.EventArgs) Handles txtPurDisStructure.Load

    End Sub

    ''' <summary>
    ''' Applies the same rule to the purchase special discount field: only Y shows it.
    ''' </summary>
    Private Sub txtPurDisStructure_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtPurDisStructure.Text_Change
        If txtPurDisStructure.TextBox1.Text = "Y" Then
            Me.txtPurSpcDiscount.Visible = True
        Else
            Me.txtPurSpcDiscount.Visible = False
        End If
    End Sub

End Class
