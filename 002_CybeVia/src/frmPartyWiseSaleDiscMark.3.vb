' Sets up a tabbed form for entering party-wise sale or purchase discounts and markups, and
' handles its keyboard commands and its item-selection field. On the first activation only, it
' reads the ConfInventoryVij settings and the voucher type in tmpVchtype. From these it enables or
' disables the date labels and fields, and shows or hides the discount, markup and notional
' columns. It then calls VisibleGrid. The form-level KeyDown handler clears the selection
' highlight on every grid that is not focused, asks for confirmation through the shared
' frmMsgYesNo dialog on Escape, and maps Alt+S, Ctrl+S, F2 and F1 to saving or moving between
' tabs. The txtListItemPer handlers share the tmpCheckValidate flag: focus clears it and Enter
' sets it, so Validated reacts only to a value confirmed with Enter.
Partial Public Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Activated fires every time the form regains focus, for example after the modal yes/no dialog
    ''' closes, so the firsttimeActive flag limits the setup to the first activation and the empty
    ''' Then branch does nothing on later ones.
    ''' </summary>
    Private Sub frmPartyWiseSaleDiscMark_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If firsttimeActive = True Then
        Else
            firsttimeActive = True

            ' The form always opens on the first tab, which gives the F1/F2 tab navigation in
            ' KeyDown a known starting index of 0.
            TabControl1.SelectTab(0)

            ' The six date labels and fields are switched together. Focus moves to txtTab1Party
            ' only when date-wise pricing is off; when it is on, this method does not set focus.
            If ConfInventoryVij.EnableDateWiseItemPricing = False Then
                Label7.Enabled = False
                txtTab1Date.Enabled = False
                Label27.Enabled = False
                txtTab2Date.Enabled = False
                Label16.Enabled = False
                txtTab3Date.Enabled = False
                Label22.Enabled = False
                txtTab4Date.Enabled = False
                Label8.Enabled = False
                txtTab5Date.Enabled = False
                Label11.Enabled = False
                txtTab6Date.Enabled = False

                txtTab1Party.Focus()
            Else
                Label7.Enabled = True
                txtTab1Date.Enabled = True
                Label27.Enabled = True
                txtTab2Date.Enabled = True
                Label16.Enabled = True
                txtTab3Date.Enabled = True
                Label22.Enabled = True
                txtTab4Date.Enabled = True
                Label8.Enabled = True
                txtTab5Date.Enabled = True
                Label11.Enabled = True
                txtTab6Date.Enabled = True
            End If

            ' Every discount column is disabled and hidden before any checks run, so the branches
            ' below only need to turn columns on. When tmpVchtype is neither 9 nor 2, all four
            ' stay hidden even if item-wise discount is enabled.
            lblCompDisc1.Enabled = False
            lblCompDisc2.Enabled = False
            lblCompDisc3.Enabled = False
            lblCompDisc4.Enabled = False
            txtTab1Discount.Visible = False
            txtTab2Discount.Visible = False
            txtTab3Discount.Visible = False
            txtTab4Discount.Visible = False

            If ConfInventoryVij.EnableItemWiseDiscount = False Then
                lblCompDisc1.Enabled = False
                lblCompDisc2.Enabled = False
                lblCompDisc3.Enabled = False
                lblCompDisc4.Enabled = False
                txtTab1Discount.Visible = False
                txtTab2Discount.Visible = False
                txtTab3Discount.Visible = False
                txtTab4Discount.Visible = False
            Else

                ' For voucher type 9, party-item-wise sale price mode shows all four discount
                ' columns and ignores the discount structure. Otherwise party-item-wise discount
                ' mode applies, and SaleDiscountStructure chooses the columns: 0 shows all four, 1
                ' to 4 show only the matching one (3 shows lblCompDisc3 and txtTab3Discount), and
                ' any other value leaves all four hidden.
                If tmpVchtype = 9 Then


                    If ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_PartyItemWise = True Then
                        lblCompDisc1.Enabled = True
                        txtTab1Discount.Visible = True
                        lblCompDisc2.Enabled = True
                        txtTab2Discount.Visible = True
                        lblCompDisc3.Enabled = True
                        txtTab3Discount.Visible = True
                        lblCompDisc4.Enabled = True
                        txtTab4Discount.Visible = True
                    Else

                        If ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_PartyItemWise = True Then

                            If ConfInventoryVij.SaleDiscountStructure = 0 Then
                                lblCompDisc1.Enabled = True
                                txtTab1Discount.Visible = True
                                lblCompDisc2.Enabled = True
                                txtTab2Discount.Visible = True
                                lblCompDisc3.Enabled = True
                                txtTab3Discount.Visible = True
                                lblCompDisc4.Enabled = True
                                txtTab4Discount.Visible = True
                            End If
                            If ConfInventoryVij.SaleDiscountStructure = 1 Then
                                lblCompDisc1.Enabled = True
                                txtTab1Discount.Visible = True

                            End If
                            If ConfInventoryVij.SaleDiscountStructure = 2 Then
                                lblCompDisc2.Enabled = True
                                txtTab2Discount.Visible = True

                            End If
                            If ConfInventoryVij.SaleDiscountStructure = 3 Then
                                lblCompDisc3.Enabled = True
                                txtTab3Discount.Visible = True

                            End If
                            If ConfInventoryVij.SaleDiscountStructure = 4 Then
                                lblCompDisc4.Enabled = True
                                txtTab4Discount.Visible = True

                            End If
                        End If
                    End If
                End If


                ' This mirrors the sale rules for voucher type 2, using the purchase price-mode
                ' and discount-mode flags and PurchaseDiscountStructure. It is a separate If
                ' rather than ElseIf, but tmpVchtype holds one value, so at most one of the two
                ' blocks runs.
                If tmpVchtype = 2 Then


                    If ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_PartyItemWise = True Then
                        lblCompDisc1.Enabled = True
                        txtTab1Discount.Visible = True
                        lblCompDisc2.Enabled = True
                        txtTab2Discount.Visible = True
                        lblCompDisc3.Enabled = True
                        txtTab3Discount.Visible = True
                        lblCompDisc4.Enabled = True
                        txtTab4Discount.Visible = True
                    Else

                        If ConfInventoryVij.udtInvDiscountConfigDet.PurDiscMode_PartyItemWise = True Then

                            If ConfInventoryVij.PurchaseDiscountStructure = 0 Then
                                lblCompDisc1.Enabled = True
                                txtTab1Discount.Visible = True
                                lblCompDisc2.Enabled = True
                                txtTab2Discount.Visible = True
                                lblCompDisc3.Enabled = True
                                txtTab3Discount.Visible = True
                                lblCompDisc4.Enabled = True
                                txtTab4Discount.Visible = True
                            End If
                            If ConfInventoryVij.PurchaseDiscountStructure = 1 Then
                                lblCompDisc1.Enabled = True
                                txtTab1Discount.Visible = True
                            End If
                            If ConfInventoryVij.PurchaseDiscountStructure = 2 Then
                                lblCompDisc2.Enabled = True
                                txtTab2Discount.Visible = True
                            End If
                            If ConfInventoryVij.PurchaseDiscountStructure = 3 Then
                                lblCompDisc3.Enabled = True
                                txtTab3Discount.Visible = True
                            End If
                            If ConfInventoryVij.PurchaseDiscountStructure = 4 Then
                                lblCompDisc4.Enabled = True
                                txtTab4Discount.Visible = True
                            End If
                        End If
                    End If
                End If
            End If
            ' Markup columns follow the same pattern as discount columns. All four are cleared
            ' first, and tmpVchtype values other than 9 and 2 leave them hidden.
            lblMarkup1.Enabled = False
            lblMarkup2.Enabled = False
            lblMarkup3.Enabled = False
            lblMarkup4.Enabled = False
            txtTab1Markup.Visible = False
            txtTab2Markup.Visible = False
            txtTab3Markup.Visible = False
            txtTab4Markup.Visible = False

            If ConfInventoryVij.EnableItemWiseMarkup = False Then
                lblMarkup1.Enabled = False
                lblMarkup2.Enabled = False
                lblMarkup3.Enabled = False
                lblMarkup4.Enabled = False
                txtTab1Markup.Visible = False
                txtTab2Markup.Visible = False
                txtTab3Markup.Visible = False
                txtTab4Markup.Visible = False
            Else

                ' The price-mode flag is tested before the markup-mode flag. Party-item-wise sale
                ' price mode therefore shows all four markup columns whatever SaleMarkupStructure
                ' holds. Otherwise structure 0 shows all four, and 1 to 4 show only the matching
                ' column.
                If tmpVchtype = 9 Then


                    If ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_PartyItemWise = True Then
                        lblMarkup1.Enabled = True
                        txtTab1Markup.Visible = True
                        lblMarkup2.Enabled = True
                        txtTab2Markup.Visible = True
                        lblMarkup3.Enabled = True
                        txtTab3Markup.Visible = True
                        lblMarkup4.Enabled = True
                        txtTab4Markup.Visible = True
                    Else

                        If ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_PartyItemWise = True Then

                            If ConfInventoryVij.SaleMarkupStructure = 0 Then
                                lblMarkup1.Enabled = True
                                txtTab1Markup.Visible = True
                                lblMarkup2.Enabled = True
                                txtTab2Markup.Visible = True
                                lblMarkup3.Enabled = True
                                txtTab3Markup.Visible = True
                                lblMarkup4.Enabled = True
                                txtTab4Markup.Visible = True
                            End If
                            If ConfInventoryVij.SaleMarkupStructure = 1 Then
                                lblMarkup1.Enabled = True
                                txtTab1Markup.Visible = True

                            End If
                            If ConfInventoryVij.SaleMarkupStructure = 2 Then
                                lblMarkup2.Enabled = True
                                txtTab2Markup.Visible = True

                            End If
                            If ConfInventoryVij.SaleMarkupStructure = 3 Then
                                lblMarkup3.Enabled = True
                                txtTab3Markup.Visible = True

                            End If
                            If ConfInventoryVij.SaleMarkupStructure = 4 Then
                                lblMarkup4.Enabled = True
                                txtTab4Markup.Visible = True

                            End If
                        End If
                    End If
                End If

                ' This is the purchase counterpart for voucher type 2: PurPriceMode_PartyItemWise
                ' overrides PurchaseMarkupStructure, and the structure values map to columns
                ' exactly as in the sale case.
                If tmpVchtype = 2 Then

                    If ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_PartyItemWise = True Then
                        lblMarkup1.Enabled = True
                        txtTab1Markup.Visible = True
                        lblMarkup2.Enabled = True
                        txtTab2Markup.Visible = True
                        lblMarkup3.Enabled = True
                        txtTab3Markup.Visible = True
                        lblMarkup4.Enabled = True
                        txtTab4Markup.Visible = True
                    Else

                        If ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_PartyItemWise = True Then

                            If ConfInventoryVij.PurchaseMarkupStructure = 0 Then
                                lblMarkup1.Enabled = True
                                txtTab1Markup.Visible = True
                                lblMarkup2.Enabled = True
                                txtTab2Markup.Visible = True
                                lblMarkup3.Enabled = True
                                txtTab3Markup.Visible = True
                                lblMarkup4.Enabled = True
                                txtTab4Markup.Visible = True
                            End If
                            If ConfInventoryVij.PurchaseMarkupStructure = 1 Then
                                lblMarkup1.Enabled = True
                                txtTab1Markup.Visible = True

                            End If
                            If ConfInventoryVij.PurchaseMarkupStructure = 2 Then
                                lblMarkup2.Enabled = True
                                txtTab2Markup.Visible = True

                            End If
                            If ConfInventoryVij.PurchaseMarkupStructure = 3 Then
                                lblMarkup3.Enabled = True
                                txtTab3Markup.Visible = True

                            End If
                            If ConfInventoryVij.PurchaseMarkupStructure = 4 Then
                                lblMarkup4.Enabled = True
                                txtTab4Markup.Visible = True

                            End If
                        End If
                    End If
                End If
            End If

            ' The notional fields and labels on all four tabs are switched together by
            ' EnableNotional alone, with no dependence on the voucher type or the discount and
            ' markup settings.
            If ConfInventoryVij.EnableNotional = False Then
                txtTab1Notional.Visible = False
                txtTab2Notional.Visible = False
                txtTab3Notional.Visible = False
                txtTab4Notional.Visible = False
                lblNotional1.Enabled = False
                lblNotional2.Enabled = False
                lblNotional3.Enabled = False
                lblNotional4.Enabled = False
            Else
                txtTab1Notional.Visible = True
                txtTab2Notional.Visible = True
                txtTab3Notional.Visible = True
                txtTab4Notional.Visible = True
                lblNotional1.Enabled = True
                lblNotional2.Enabled = True
                lblNotional3.Enabled = True
                lblNotional4.Enabled = True
            End If


            ' VisibleGrid is called last, after every column visibility above has been settled.
            VisibleGrid()

        End If

    End Sub


    ''' <summary>
    ''' For each of the four grids that is not the active control, the selection back color is set
    ''' to white, so only the focused grid keeps a visible highlight. The match is on the control's
    ''' Name string, so renaming a grid without updating these literals disables the reset for that
    ''' grid.
    ''' </summary>
    Private Sub frmPartyWiseSaleDiscMark_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If Me.ActiveControl.Name <> "KpGridW1" Then
            Me.KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        End If

        If Me.ActiveControl.Name <> "KpGridW2" Then
            Me.KpGridW2.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        End If

        If Me.ActiveControl.Name <> "KpGridW3" Then
            Me.KpGridW3.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        End If

        If Me.ActiveControl.Name <> "KpGridW4" Then
            Me.KpGridW4.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        End If

        'IF ESCAPE IS PRESSED
        If e.KeyCode = Keys.Escape And Me.FirstTime_Keypress = False Then
            ' YesNoClick is reset to 0 before the dialog opens, so a 1 left over from an earlier
            ' prompt cannot close the form. Disposing the default instance after ShowDialog means
            ' the next My.Forms.frmMsgYesNo access builds a fresh dialog. The form closes only
            ' when YesNoClick is 1 after the dialog returns.
            YesNoClick = 0
            My.Forms.frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            My.Forms.frmMsgYesNo.lblTitle.Text = "Quit"
            My.Forms.frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            My.Forms.frmMsgYesNo.ShowDialog(Me)
            My.Forms.frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
            End If

        ElseIf e.KeyCode = Keys.Escape And Me.FirstTime_Keypress = True Then
            ' This Escape branch does exactly the same as the one above. The FirstTime_Keypress
            ' value does not change the outcome.
            YesNoClick = 0
            My.Forms.frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            My.Forms.frmMsgYesNo.lblTitle.Text = "Quit"
            My.Forms.frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            My.Forms.frmMsgYesNo.ShowDialog(Me)
            My.Forms.frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
            End If

        ElseIf (e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2 And TabControl1.TabCount = TabControl1.SelectedIndex + 1) Then
            ' Alt+S saves from any tab. F2 saves only on the last tab: with six tabs,
            ' SelectedIndex 5 gives 5 + 1 = 6 = TabCount. Because Alt+S is caught here first, the
            ' Alt+S test in the next branch is never reached.
            cmdSave_Click(sender, e)
        ElseIf (e.KeyCode = Keys.S And e.Control = True) Or (e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2 And Button16.Visible = True) Then
            ' Ctrl+S also saves. F2 saves on a tab that is not the last one only when Button16 is
            ' visible.
            cmdSave_Click(sender, e)
        ElseIf e.KeyCode = Keys.F2 Then
            ' Any remaining F2 moves one tab forward. The last-tab case has already been handled
            ' above, so SelectedIndex + 1 stays in range; for example, index 2 moves to 3.
            Me.TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
        ElseIf e.KeyCode = Keys.F1 And Me.TabControl1.SelectedIndex > 0 Then
            ' F1 moves one tab back. The greater-than-zero guard keeps the first tab in place
            ' instead of selecting index -1.
            Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex - 1)
        Else

        End If

    End Sub

    ''' <summary>
    ''' The body only closes the form, so each save shortcut in KeyDown ends the form.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub


    Private Sub txtListItemPer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListItemPer.Load

    End Sub

    ''' <summary>
    ''' Any change to the item-per selector clears the text in txtTab1Item, so an item chosen under
    ''' the previous selection does not remain.
    ''' </summary>
    Private Sub txtListItemPer_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListItemPer.Text_Change
        txtTab1Item.TextBox1.Text = ""

    End Sub

    ''' <summary>
    ''' Entering the selector clears tmpCheckValidate. Leaving it by mouse or Tab therefore does not
    ''' trigger the group-field logic in Validated.
    ''' </summary>
    Private Sub txtListItemPer_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListItemPer.Text_GotFocus
        tmpCheckValidate = False
    End Sub
    Private Sub txtListItemPer_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtListItemPer.Text_KeyDown

        ' Only Enter sets the flag that Validated checks. Other keys leave it False.
        If e.KeyCode = Keys.Enter Then
            tmpCheckValidate = True
        End If


    End Sub

    Private Sub txtListItemPer_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListItemPer.Validated
        ' Without an Enter confirmation, txtPIWItemGrp keeps whatever visibility it had before.
        If tmpCheckValidate = False Then Exit Sub

        ' The test is an exact, case-sensitive string match. "Group of Items" shows txtPIWItemGrp
        ' and moves focus to it, so a group can be picked next; any other text hides the field.
        If txtListItemPer.TextBox1.Text = "Group of Items" Then
            txtPIWItemGrp.Visible = True
            txtPIWItemGrp.Focus()
        Else
            txtPIWItemGrp.Visible = False
        End If

    End Sub

    Private Sub txtPIWItemGrp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPIWItemGrp.Load

    End Sub

    Private Sub txtTab1Markup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab1Markup.Load

    End Sub

    Private Sub txtTab1Discount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab1Discount.Load

    End Sub
End Class
