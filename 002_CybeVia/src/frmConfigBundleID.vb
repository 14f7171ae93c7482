''' <summary>
''' Edits the bundle settings kept in the shared record
''' GlobalConstant.ConfInventoryVij.udtInvBundleDet. Load copies that record into the boxes, turning
''' its flags into Y/N text with MasterTrueFalse2YesNo and filling in defaults for a blank start
''' number, total length, pad character and display name. While the form is open, the Text_Change
''' handlers of the flag, mode and price-count boxes show or hide the boxes that depend on them, so
''' the layout follows the current answers. Saving by button, F2, Ctrl+S or Alt+S writes the boxes
''' back, with MasterYesNo2TrueFalse for the flags, and then closes. Escape and Label4 close without
''' writing anything.
''' </summary>
Public Class frmConfigBundleID

    ''' <summary>
    ''' Keyboard shortcuts for the form. Escape closes without touching the shared record, while F2,
    ''' Ctrl+S and Alt+S all run the same save path as the Save button.
    ''' </summary>
    Private Sub frmConfigBundleID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' The KeyEventArgs is passed on as the EventArgs argument, and cmdSave_Click never reads
        ' its arguments.
        If e.KeyCode = Keys.F2 Or (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Then Call cmdSave_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Order matters here: the mode list must be filled before its SelectedIndex is set from the
    ''' stored value. The defaults for start number, total length and pad character are applied only
    ''' after the stored values have been copied in.
    ''' </summary>
    Private Sub frmConfigBundleID_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtModeBundle.Focus()

        ' Item positions are the stored ModeOfBundle values: 0 is Automatic, 1 is Manual and 2 is
        ' Semi Automatic. Reordering or inserting items changes what every saved index means.
        txtModeBundle.ListBox1.Items.Add("Automatic")
        txtModeBundle.ListBox1.Items.Add("Manual")
        txtModeBundle.ListBox1.Items.Add("Semi Automatic")
        txtModeBundle.TextBox1.Text = "Automatic"
        ' This block runs before the stored flags are copied in below, so it tests whatever
        ' txtMaintainID and txtFixLength hold when the form first loads.
        If txtMaintainID.TextBox1.Text = "Y" Then
            Label8.Enabled = True
            txtModeBundle.Visible = True
            Label5.Enabled = True
            txtPrefix.Visible = True
            Label1.Enabled = True
            txtSuffix.Visible = True
            Label2.Enabled = True
            txtStartingNumber.Visible = True
            Label3.Enabled = True
            txtFixLength.Visible = True

            txtModeBundle.BringToFront()

            ' Total length and pad character belong only to fixed-length numbering, so they are
            ' shown only when both unique IDs and fixed length are Y.
            If txtFixLength.TextBox1.Text = "Y" Then
                Label7.Enabled = True
                Label6.Enabled = True
                txtTotalLength.Visible = True
                txtPadChr.Visible = True
            Else
                Label7.Enabled = False
                Label6.Enabled = False
                txtTotalLength.Visible = False
                txtPadChr.Visible = False
            End If
        Else
            ' With unique IDs off, the whole numbering group is hidden, including the fixed-length
            ' pair, whatever txtFixLength holds.
            Label8.Enabled = False
            txtModeBundle.Visible = False
            Label5.Enabled = False
            txtPrefix.Visible = False
            Label1.Enabled = False
            txtSuffix.Visible = False
            Label2.Enabled = False
            txtStartingNumber.Visible = False
            Label3.Enabled = False
            txtFixLength.Visible = False
            Label7.Enabled = False
            Label6.Enabled = False
            txtTotalLength.Visible = False
            txtPadChr.Visible = False
        End If

        ' The flags are shown as Y/N text because every visibility test in this form compares
        ' against "Y".
        txtMaintainID.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID)
        txtFixLength.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvBundleDet.FixLength)
        ' ModeOfBundle indexes the three list items, so it must be -1, 0, 1 or 2. Any other value
        ' makes the ListBox throw ArgumentOutOfRangeException and stops the load.
        txtModeBundle.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvBundleDet.ModeOfBundle
        txtModeBundle.TextBox1.Text = txtModeBundle.TextBox1.Text

        txtStartingNumber.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.StartNo
        txtTotalLength.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.TotalLength
        ' Val returns 0 for blank or non-numeric text, so a blank, zero or "abc" start number
        ' shows as 1. Text such as "12abc" gives 12, which is not zero, so it is kept as it
        ' stands.
        If Val(txtStartingNumber.TextBox1.Text) = 0 Then txtStartingNumber.TextBox1.Text = 1
        txtPrefix.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.Prefix
        txtSuffix.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.Suffix
        txtPadChr.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.PaddingChr
        txtSP1Name.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName1
        txtSP2Name.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName2
        txtSP3Name.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName3
        txtPriceFld.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld
        txtMaintSalePrice.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainSP)
        txtMaintMRP.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainMRP)
        txtBundleDiscount.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainDiscount)
        txtBundleMarkup.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainMark)
        txtBundleImage.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleImage)
        txtItmImgFloder.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleImagePath


        ' A blank or all-space display name is shown as "Bundle". Once saved, that default is
        ' written back as the real name.
        If Len(Trim(GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleDisplayName)) = 0 Then

            KpTextBox1.TextBox1.Text = "Bundle"

        Else

            KpTextBox1.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleDisplayName

        End If
        ' The image folder row, with its label, box and browse button, appears only when bundle
        ' images are Y.
        If txtBundleImage.TextBox1.Text = "Y" Then
            lblitmFolder.Visible = True
            txtItmImgFloder.Visible = True
            cmdBrowseItm.Visible = True
        Else
            lblitmFolder.Visible = False
            txtItmImgFloder.Visible = False
            cmdBrowseItm.Visible = False
        End If

        ' Only the exact text "0" is replaced. A stored total length of 0 shows as 4, while blank
        ' text or "00" is left as it is.
        If txtTotalLength.TextBox1.Text = "0" Then
            txtTotalLength.TextBox1.Text = "4"
        End If
        ' A blank or all-space pad character defaults to "0", so fixed-length numbers are padded
        ' with zeros unless another character is set.
        If Len(Trim(txtPadChr.TextBox1.Text)) = 0 Then
            txtPadChr.TextBox1.Text = "0"
        End If

        If txtBundleImage.TextBox1.Text = "Y" Then
            lblitmFolder.Visible = True
            txtItmImgFloder.Visible = True
            cmdBrowseItm.Visible = True
        Else
            lblitmFolder.Visible = False
            txtItmImgFloder.Visible = False
            cmdBrowseItm.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Label4 acts as a close button. Nothing typed on the form is written back.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies every box into GlobalConstant.ConfInventoryVij.udtInvBundleDet and closes; nothing else is
    ''' written here. Hidden boxes are saved with whatever they hold. For example, prefix and suffix
    ''' are still stored when the mode is Manual or unique IDs are off.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' MasterYesNo2TrueFalse reverses the Y/N conversion done at load, so each flag goes back
        ' into the record in the same form it was read from.
        GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = MasterYesNo2TrueFalse(txtMaintainID.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvBundleDet.FixLength = MasterYesNo2TrueFalse(txtFixLength.TextBox1.Text)


        GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainSP = MasterYesNo2TrueFalse(txtMaintSalePrice.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainMRP = MasterYesNo2TrueFalse(txtMaintMRP.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainDiscount = MasterYesNo2TrueFalse(txtBundleDiscount.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainMark = MasterYesNo2TrueFalse(txtBundleMarkup.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleImage = MasterYesNo2TrueFalse(txtBundleImage.TextBox1.Text)
        ' The selected list position is stored, not the item text. With nothing selected, this
        ' stores -1.
        GlobalConstant.ConfInventoryVij.udtInvBundleDet.ModeOfBundle = txtModeBundle.ListBox1.SelectedIndex
        ' Start number and total length are copied as raw text, with no Val or range check on this
        ' path. The start-number-of-1 and total-length-of-4 defaults exist only in the boxes that
        ' Load filled.
        GlobalConstant.ConfInventoryVij.udtInvBundleDet.StartNo = txtStartingNumber.TextBox1.Text
        GlobalConstant.ConfInventoryVij.udtInvBundleDet.TotalLength = txtTotalLength.TextBox1.Text
        GlobalConstant.ConfInventoryVij.udtInvBundleDet.Prefix = txtPrefix.TextBox1.Text
        GlobalConstant.ConfInventoryVij.udtInvBundleDet.Suffix = txtSuffix.TextBox1.Text
        ' The whole pad text is stored as typed. It is neither trimmed nor cut to one character.
        GlobalConstant.ConfInventoryVij.udtInvBundleDet.PaddingChr = txtPadChr.TextBox1.Text

        GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName1 = txtSP1Name.TextBox1.Text
        GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName2 = txtSP2Name.TextBox1.Text
        GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName3 = txtSP3Name.TextBox1.Text
        GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = txtPriceFld.TextBox1.Text

        GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleImagePath = txtItmImgFloder.TextBox1.Text
        ' A blank display name is saved as blank, and the next load shows it as "Bundle" again.
        GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleDisplayName = KpTextBox1.TextBox1.Text


        Me.Close()

    End Sub

    ''' <summary>
    ''' Handles txtFixLength. It shows total length and pad character only while fixed length is Y,
    ''' and it looks at no other box.
    ''' </summary>
    Private Sub KpTextBox4_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFixLength.Text_Change
        If txtFixLength.TextBox1.Text = "Y" Then
            Label7.Enabled = True
            Label6.Enabled = True
            txtTotalLength.Visible = True
            txtPadChr.Visible = True
        Else
            Label7.Enabled = False
            Label6.Enabled = False
            txtTotalLength.Visible = False
            txtPadChr.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Handles txtMaintainID, the master switch. Y reveals the numbering, display name, pricing and
    ''' image flag boxes, and for each nested group it repeats the checks made by that group's own
    ''' handler. Anything other than Y hides all of them.
    ''' </summary>
    Private Sub KpTextBox1_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaintainID.Text_Change
        If txtMaintainID.TextBox1.Text = "Y" Then
            Label8.Enabled = True
            txtModeBundle.Visible = True
            Label5.Enabled = True
            txtPrefix.Visible = True
            Label1.Enabled = True
            txtSuffix.Visible = True
            Label2.Enabled = True
            txtStartingNumber.Visible = True
            Label3.Enabled = True
            txtFixLength.Visible = True
            ' Label17 and the display name box, KpTextBox1, are switched only here. Load does not
            ' change them.
            Label17.Enabled = True

            KpTextBox1.Visible = True

            txtModeBundle.BringToFront()

            If txtFixLength.TextBox1.Text = "Y" Then
                Label7.Enabled = True
                Label6.Enabled = True
                txtTotalLength.Visible = True
                txtPadChr.Visible = True
            Else
                Label7.Enabled = False
                Label6.Enabled = False
                txtTotalLength.Visible = False
                txtPadChr.Visible = False
            End If

            Label15.Enabled = True
            txtMaintMRP.Visible = True

            Label11.Enabled = True
            txtBundleDiscount.Visible = True

            Label10.Enabled = True
            txtBundleMarkup.Visible = True

            Label16.Enabled = True
            txtBundleImage.Visible = True


            Label14.Enabled = True
            txtMaintSalePrice.Visible = True
            ' The price-count row, made of txtPriceFld and its two labels, is meaningful only when
            ' sale prices are kept.
            If txtMaintSalePrice.TextBox1.Text = "Y" Then
                Label13.Visible = True
                txtPriceFld.Visible = True
                Label12.Visible = True

                ' The price count decides how many name boxes appear: 1 hides all three, 2 shows
                ' the first two, and 3 shows all three. Text other than exactly 1, 2 or 3 leaves
                ' the name boxes as they were.
                If txtPriceFld.TextBox1.Text = "1" Then

                    Label29.Enabled = False
                    txtSP1Name.Visible = False
                    Label30.Enabled = False
                    txtSP2Name.Visible = False
                    Label31.Enabled = False
                    txtSP3Name.Visible = False

                ElseIf txtPriceFld.TextBox1.Text = "2" Then

                    Label29.Enabled = True
                    txtSP1Name.Visible = True
                    Label30.Enabled = True
                    txtSP2Name.Visible = True
                    Label31.Enabled = False
                    txtSP3Name.Visible = False


                ElseIf txtPriceFld.TextBox1.Text = "3" Then

                    Label29.Enabled = True
                    txtSP1Name.Visible = True
                    Label30.Enabled = True
                    txtSP2Name.Visible = True
                    Label31.Enabled = True
                    txtSP3Name.Visible = True
                End If
            Else
                Label13.Visible = False
                txtPriceFld.Visible = False
                Label12.Visible = False
                Label29.Enabled = False
                txtSP1Name.Visible = False
                Label30.Enabled = False
                txtSP2Name.Visible = False
                Label31.Enabled = False
                txtSP3Name.Visible = False

            End If
        Else
            ' Every dependent box is hidden here, whatever its own flag holds, but the values they
            ' contain are still saved by cmdSave_Click.
            Label17.Enabled = False
            KpTextBox1.Visible = False


            Label8.Enabled = False
            txtModeBundle.Visible = False
            Label5.Enabled = False
            txtPrefix.Visible = False
            Label1.Enabled = False
            txtSuffix.Visible = False
            Label2.Enabled = False
            txtStartingNumber.Visible = False
            Label3.Enabled = False
            txtFixLength.Visible = False
            Label7.Enabled = False
            Label6.Enabled = False
            txtTotalLength.Visible = False
            txtPadChr.Visible = False


            Label14.Enabled = False
            txtMaintSalePrice.Visible = False
            Label13.Visible = False
            txtPriceFld.Visible = False
            Label12.Visible = False
            Label29.Enabled = False
            txtSP1Name.Visible = False
            Label30.Enabled = False
            txtSP2Name.Visible = False
            Label31.Enabled = False
            txtSP3Name.Visible = False

            Label15.Enabled = False
            txtMaintMRP.Visible = False
            Label11.Enabled = False
            txtBundleDiscount.Visible = False
            Label10.Enabled = False
            txtBundleMarkup.Visible = False
            Label16.Enabled = False
            txtBundleImage.Visible = False
        End If

    End Sub


    ''' <summary>
    ''' Handles txtMaintSalePrice. It applies the same price-count rules as the master switch and
    ''' does not check whether unique IDs are on.
    ''' </summary>
    Private Sub txtMaintSalePrice_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaintSalePrice.Text_Change
        If txtMaintSalePrice.TextBox1.Text = "Y" Then
            Label13.Visible = True
            txtPriceFld.Visible = True
            Label12.Visible = True

            If txtPriceFld.TextBox1.Text = "1" Then

                Label29.Enabled = False
                txtSP1Name.Visible = False
                Label30.Enabled = False
                txtSP2Name.Visible = False
                Label31.Enabled = False
                txtSP3Name.Visible = False

            ElseIf txtPriceFld.TextBox1.Text = "2" Then

                Label29.Enabled = True
                txtSP1Name.Visible = True
                Label30.Enabled = True
                txtSP2Name.Visible = True
                Label31.Enabled = False
                txtSP3Name.Visible = False


            ElseIf txtPriceFld.TextBox1.Text = "3" Then

                Label29.Enabled = True
                txtSP1Name.Visible = True
                Label30.Enabled = True
                txtSP2Name.Visible = True
                Label31.Enabled = True
                txtSP3Name.Visible = True
            End If
        Else
            Label13.Visible = False
            txtPriceFld.Visible = False
            Label12.Visible = False
            Label29.Enabled = False
            txtSP1Name.Visible = False
            Label30.Enabled = False
            txtSP2Name.Visible = False
            Label31.Enabled = False
            txtSP3Name.Visible = False
        End If


    End Sub

    ''' <summary>
    ''' Handles txtPriceFld. It acts only when sale prices are Y. Otherwise the name boxes stay
    ''' hidden, as the sale-price handler left them.
    ''' </summary>
    Private Sub txtPriceFld_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPriceFld.Text_Change
        If txtMaintSalePrice.TextBox1.Text = "Y" Then

            If txtPriceFld.TextBox1.Text = "1" Then

                Label29.Enabled = False
                txtSP1Name.Visible = False
                Label30.Enabled = False
                txtSP2Name.Visible = False
                Label31.Enabled = False
                txtSP3Name.Visible = False

            ElseIf txtPriceFld.TextBox1.Text = "2" Then

                Label29.Enabled = True
                txtSP1Name.Visible = True
                Label30.Enabled = True
                txtSP2Name.Visible = True
                Label31.Enabled = False
                txtSP3Name.Visible = False


            ElseIf txtPriceFld.TextBox1.Text = "3" Then

                Label29.Enabled = True
                txtSP1Name.Visible = True
                Label30.Enabled = True
                txtSP2Name.Visible = True
                Label31.Enabled = True
                txtSP3Name.Visible = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clamps the price count into the range 1 to 3 when the box is validated. Blank or "abc" gives
    ''' Val 0 and becomes 1, and "7" becomes 3.
    ''' </summary>
    Private Sub txtPriceFld_Text_Validate(ByVal sender As Object) Handles txtPriceFld.Text_Validate
        If Val(txtPriceFld.TextBox1.Text) < 1 Then txtPriceFld.TextBox1.Text = 1
        If Val(txtPriceFld.TextBox1.Text) > 3 Then txtPriceFld.TextBox1.Text = 3

    End Sub

    Private Sub txtMaintainID_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaintainID.Load

    End Sub

    Private Sub txtBundleImage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBundleImage.Load

    End Sub

    ''' <summary>
    ''' Handles txtBundleImage. It keeps the image folder row in step with the image flag, using the
    ''' same rule as Load.
    ''' </summary>
    Private Sub txtBundleImage_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBundleImage.Text_Change
        If txtBundleImage.TextBox1.Text = "Y" Then
            lblitmFolder.Visible = True
            txtItmImgFloder.Visible = True
            cmdBrowseItm.Visible = True
        Else
            lblitmFolder.Visible = False
            txtItmImgFloder.Visible = False
            cmdBrowseItm.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick the bundle image folder, starting the browse at the Desktop.
    ''' </summary>
    Private Sub cmdBrowseItm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseItm.Click
        Dim fDlg1 As FolderBrowserDialog = New FolderBrowserDialog

        fDlg1.RootFolder = System.Environment.SpecialFolder.Desktop
        ' Cancelling the dialog leaves the existing path unchanged. Only OK replaces it with the
        ' chosen folder.
        If fDlg1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtItmImgFloder.TextBox1.Text = fDlg1.SelectedPath
        End If
        ' Focus moves to Save whether or not a folder was chosen.
        cmdSave.Focus()
    End Sub

    Private Sub txtModeBundle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtModeBundle.Load

    End Sub

    ''' <summary>
    ''' Handles txtModeBundle. Only the exact text "Manual" hides the numbering boxes, so Automatic
    ''' and Semi Automatic both show prefix, suffix, start number and fixed length.
    ''' </summary>
    Private Sub txtModeBundle_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtModeBundle.Text_Change
        If txtModeBundle.TextBox1.Text = "Manual" Then
            Label5.Enabled = False
            txtPrefix.Visible = False
            Label1.Enabled = False
            txtSuffix.Visible = False
            Label2.Enabled = False
            txtStartingNumber.Visible = False
            Label3.Enabled = False
            txtFixLength.Visible = False
            Label7.Enabled = False
            txtTotalLength.Visible = False
            Label6.Enabled = False
            txtPadChr.Visible = False
        Else
            Label5.Enabled = True
            txtPrefix.Visible = True
            Label1.Enabled = True
            txtSuffix.Visible = True
            Label2.Enabled = True
            txtStartingNumber.Visible = True
            Label3.Enabled = True
            txtFixLength.Visible = True

            ' Even in the automatic modes, total length and pad character stay tied to the
            ' fixed-length flag. This handler does not consult txtMaintainID.
            If txtFixLength.TextBox1.Text = "Y" Then
                Label7.Enabled = True
                Label6.Enabled = True
                txtTotalLength.Visible = True
                txtPadChr.Visible = True
            Else
                Label7.Enabled = False
                Label6.Enabled = False
                txtTotalLength.Visible = False
                txtPadChr.Visible = False
            End If


        End If

    End Sub

End Class
