' Drives keyboard entry in three side grids (KpGridW1, KpGridW2, KpGridW3) on the voucher
' configuration form. Typing into a grid cell opens a floating list or text control laid over that
' cell, and pressing Enter in that control writes its value back to the grid and hides it. Each
' RowColEnter handler moves the cursor from column 0 to column 1 and then to the next row, and
' opens the list overlay instead when column 0 is empty. The cell-focus handlers reset
' CompInfo.GridValueValid and hide the overlays, so moving to another cell closes any open editor.
' Y/N fields show or hide the grids, two buttons switch tabs, and AllVisibleFalse hides a long set
' of option rows.
Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter in the party-detail text overlay commits its text to column 1 of the current KpGridW2
    ''' row, hides the overlay and hands focus back to the grid.
    ''' </summary>
    Private Sub KpTextPartyDetail_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpTextPartyDetail.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Marking the key handled stops the Enter from being processed further by the
            ' overlay's text box after the commit.
            e.Handled = True

            KpTextPartyDetail.TextBox1.Text = KpTextPartyDetail.TextBox1.Text
            ' The current cell is forced to column 1 of the same row before writing, so the value
            ' always lands in column 1 wherever the cursor sat on that row.
            KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(1)
            KpGridW2.Grid.CurrentCell.Value = KpTextPartyDetail.TextBox1.Text
            KpTextPartyDetail.Visible = False
            KpGridW2.Focus()
            ' DoEvents lets the queued hide and focus messages be processed before the handler
            ' returns.
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub


    ''' <summary>
    ''' Runs whenever a KpGridW2 cell gains focus: it clears CompInfo.GridValueValid and hides both
    ''' KpGridW2 overlays, so a popup never stays over a cell the user has left.
    ''' </summary>
    Private Sub KpGridW2_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW2.Grid_CellGotFocus
        CompInfo.GridValueValid = False
        KpListPartyDetail.Visible = False
        KpTextPartyDetail.Visible = False
    End Sub

    ''' <summary>
    ''' Enter handling for KpGridW3. F9 only refocuses the grid. An empty column-0 cell opens the
    ''' item list overlay. Any other cell advances the cursor by the rule below.
    ''' </summary>
    Private Sub KpGridW3_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW3.RowColEnter
        Dim col As Integer
        ' col is taken before any test. At column 0 it is 1, and at column 1 it is 2.
        col = KpGridW3.Grid.CurrentCell.ColumnIndex + 1
        If e.KeyCode = Keys.F9 Then
            KpGridW3.Focus()
            Exit Sub
        End If

        ' Only an empty item cell opens the list. A filled column-0 cell falls through to
        ' navigation, so Enter on an already chosen item just moves on to column 1.
        If KpGridW3.Grid.CurrentCell.ColumnIndex = 0 And KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(0).Value = "" Then
            KpListItemDetail.TextBox1.Text = ""
            KpListItemDetail.TextBox1.SelectionStart = 1
            ' The overlay is placed over the current cell by adding the cell's rectangle, which is
            ' relative to the grid, to the grid's own Left and Top. Its width matches the cell, so
            ' it covers that cell exactly.
            KpListItemDetail.Left = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Left + KpGridW3.Left
            KpListItemDetail.Top = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Top + KpGridW3.Top
            KpListItemDetail.Width = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Width
            KpListItemDetail.Visible = True
            KpListItemDetail.Focus()
            KpListItemDetail.TextBox1.Text = ""
            KpListItemDetail.TextBox1.SelectionStart = 1
            ' A space keystroke is sent to the list overlay, which now has focus, right after its
            ' text is cleared.
            SendKeys.Send(" ")
            ' CompInfo.EnterKey_NotValid is set here each time a popup takes focus, and
            ' cmdEnableImage_Click sets it in the same way before opening its dialog.
            CompInfo.EnterKey_NotValid = True
            Exit Sub
        End If

        ' col is always one past the current index, so the first test always holds and only the
        ' column-1 check decides. From column 0 the cursor moves to column 1, and from column 1 it
        ' wraps to column 0 of the next row. On the last row the cursor stays where it is.
        If KpGridW3.Grid.CurrentCell.ColumnIndex <> col And KpGridW3.Grid.CurrentCell.ColumnIndex <> 1 Then
            KpGridW3.Grid.CurrentCell = KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(col)
        ElseIf KpGridW3.Grid.CurrentRow.Index + 1 < KpGridW3.Grid.Rows.Count Then
            KpGridW3.Grid.CurrentCell = KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index + 1).Cells(0)
        End If
    End Sub

    ''' <summary>
    ''' Any typed character opens the editor for the current KpGridW3 column, seeded with that
    ''' character. Column 0 gets the item list overlay, column 1 gets the text overlay, and other
    ''' columns get nothing.
    ''' </summary>
    Private Sub KpGridW3_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW3.RowColKeyPress
        ' Tab (9) and Enter (13) return early so that they never open an overlay.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If
        If KpGridW3.Grid.CurrentCell.ColumnIndex = 0 Then
            KpListItemDetail.TextBox1.Text = ""
            KpListItemDetail.TextBox1.SelectionStart = 1
            KpListItemDetail.Left = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Left + KpGridW3.Left
            KpListItemDetail.Top = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Top + KpGridW3.Top
            KpListItemDetail.Width = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Width
            KpListItemDetail.Visible = True
            KpListItemDetail.Focus()
            ' The typed key becomes the overlay's first character, and SelectionStart = 1 puts the
            ' caret after it. For example, typing "b" in column 0 opens the list showing "b" with
            ' the caret after it, so the next keys extend the entry.
            KpListItemDetail.TextBox1.Text = e.KeyChar
            KpListItemDetail.TextBox1.SelectionStart = 1
        End If
        If KpGridW3.Grid.CurrentCell.ColumnIndex = 1 Then
            KpTextItemDetail.TextBox1.Text = ""
            KpTextItemDetail.TextBox1.SelectionStart = 1
            KpTextItemDetail.Left = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Left + KpGridW3.Left
            KpTextItemDetail.Top = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Top + KpGridW3.Top
            KpTextItemDetail.Width = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Width
            KpTextItemDetail.Visible = True
            KpTextItemDetail.Focus()
            KpTextItemDetail.TextBox1.Text = e.KeyChar
            KpTextItemDetail.TextBox1.SelectionStart = 1
        End If

    End Sub

    ''' <summary>
    ''' Enter in the item list overlay takes the list's current text and writes it into both columns
    ''' of the current KpGridW3 row. It then hides the overlay, refocuses the grid and clears the
    ''' list text for the next use.
    ''' </summary>
    Private Sub KpListItemDetail_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpListItemDetail.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            KpListItemDetail.TextBox1.Text = KpListItemDetail.ListBox1.Text
            KpGridW3.Grid.CurrentCell = KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(0)
            KpGridW3.Grid.CurrentCell.Value = KpListItemDetail.TextBox1.Text
            ' Column 1 receives a copy of the chosen item, so the detail column starts out equal
            ' to column 0 and can then be edited through KpTextItemDetail.
            KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(1).Value = KpListItemDetail.TextBox1.Text
            KpListItemDetail.Visible = False
            KpGridW3.Focus()
            KpListItemDetail.ListBox1.Text = ""
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the item text overlay commits its text to column 1 of the current KpGridW3 row, in
    ''' the same way as the party-detail overlay does for KpGridW2.
    ''' </summary>
    Private Sub KpTextItemDetail_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpTextItemDetail.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            KpTextItemDetail.TextBox1.Text = KpTextItemDetail.TextBox1.Text
            ' Repositioning to column 1 first makes sure the edited text never overwrites the item
            ' name in column 0.
            KpGridW3.Grid.CurrentCell = KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(1)
            KpGridW3.Grid.CurrentCell.Value = KpTextItemDetail.TextBox1.Text
            KpTextItemDetail.Visible = False
            KpGridW3.Focus()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' KpGridW3 counterpart of the KpGridW2 focus handler: it resets GridValueValid and hides both
    ''' item overlays when a new cell is entered.
    ''' </summary>
    Private Sub KpGridW3_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW3.Grid_CellGotFocus
        CompInfo.GridValueValid = False
        KpListItemDetail.Visible = False
        KpTextItemDetail.Visible = False
    End Sub

    Private Sub Button4_Click_3(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TabControl2.SelectTab(2)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Button7 shows the second tab page (index 1) of TabControl2.
        TabControl2.SelectTab(1)
    End Sub

    Private Sub Button4_Click_4(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Button4 shows the first tab page (index 0).
        TabControl2.SelectTab(0)
    End Sub

    ''' <summary>
    ''' Reacts to the barcode-printing flag only after FirstTimeActive is True. An exact "Y" moves
    ''' focus on to txtPrintAccount, and any other text hides cmdPrintBarcode.
    ''' </summary>
    Private Sub txtPrintItmBarcode_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrintItmBarcode.Text_Change
        ' While FirstTimeActive is False, text changes are ignored entirely, so values filled in
        ' before that point cause no focus jump and hide no button.
        If FirstTimeActive = False Then Exit Sub
        If txtPrintItmBarcode.TextBox1.Text = "Y" Then
            txtPrintAccount.Focus()
        Else
            cmdPrintBarcode.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Enter handling for KpGridW1, which mirrors KpGridW3. F9 refocuses the grid, an empty column
    ''' 0 opens the previous-bill list overlay KpListPrevBill, and other cells move on.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim col As Integer
        col = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
        If e.KeyCode = Keys.F9 Then
            KpGridW1.Focus()
            Exit Sub
        End If

        ' As in KpGridW3, only an empty column-0 cell opens the list. The popup is placed over
        ' that cell and gets a space keystroke, and then EnterKey_NotValid is set.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
            KpListPrevBill.TextBox1.Text = ""
            KpListPrevBill.TextBox1.SelectionStart = 1
            KpListPrevBill.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            KpListPrevBill.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            KpListPrevBill.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            KpListPrevBill.Visible = True
            KpListPrevBill.Focus()
            KpListPrevBill.TextBox1.Text = ""
            KpListPrevBill.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            CompInfo.EnterKey_NotValid = True
            Exit Sub
        End If


        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "" Then

        End If

        ' Same navigation rule as KpGridW3: column 0 moves to column 1, and column 1 wraps to
        ' column 0 of the next row, if there is one.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> col And KpGridW1.Grid.CurrentCell.ColumnIndex <> 1 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(col)
        ElseIf KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.Rows.Count Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
        End If
    End Sub

    ''' <summary>
    ''' Opens the voucher image dialog for the current series. ModMasterCode is passed as
    ''' SeriesCode, the dialog is shown modally, and focus then moves to txtShowItmGrp.
    ''' </summary>
    Private Sub cmdEnableImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnableImage.Click
        CompInfo.EnterKey_NotValid = True
        My.Forms.frmConfigVoucherImage.SeriesCode = ModMasterCode
        My.Forms.frmConfigVoucherImage.ShowDialog()
        ' Disposing the My.Forms default instance makes the next My.Forms.frmConfigVoucherImage
        ' access build a fresh form, so SeriesCode must be set again before each ShowDialog, as it
        ' is here.
        My.Forms.frmConfigVoucherImage.Dispose()
        txtShowItmGrp.Focus()
    End Sub

    ''' <summary>
    ''' Shows the item grid KpGridW3 only when the field holds exactly "Y". Any other text,
    ''' including empty, hides it.
    ''' </summary>
    Private Sub txtSideWaysItem_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSideWaysItem.Text_Change
        If txtSideWaysItem.TextBox1.Text = "Y" Then
            KpGridW3.Visible = True
        Else
            KpGridW3.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Party field: exactly "Y" shows KpGridW2, and anything else hides it.
    ''' </summary>
    Private Sub txtSideWaysParty_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSideWaysParty.Text_Change
        If txtSideWaysParty.TextBox1.Text = "Y" Then
            KpGridW2.Visible = True
        Else
            KpGridW2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Previous-bill field: exactly "Y" shows KpGridW1, and anything else hides it.
    ''' </summary>
    Private Sub txtSideWaysPrvBill_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSideWaysPrvBill.Text_Change
        If txtSideWaysPrvBill.TextBox1.Text = "Y" Then
            KpGridW1.Visible = True
        Else
            KpGridW1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Hides every option row on the form, meaning its label, its input field and, where there is
    ''' one, its configure button. The routine only sets Visible to False, and nothing in it makes
    ''' any control visible again.
    ''' </summary>
    Private Sub AllVisibleFalse()
        Label3.Visible = False
        txtNoOptFld.Visible = False
        cmdNoOfOptFld.Visible = False
        lblAddFld.Visible = False
        txtAddFld.Visible = False
        cmdAddFld.Visible = False
        lblItemDescr.Visible = False
        txtItmDesc.Visible = False
        cmdConfigDesc.Visible = False
        lblAutoRound.Visible = False
        txtAutoRound.Visible = False
        cmdConfigRndOff.Visible = False
        lblEnableSettle.Visible = False
        txtEnableSettle.Visible = False
        cmdConfigSettle.Visible = False
        lblSepBilling.Visible = False
        txtSepBillDetails.Visible = False
        cmdSepBilling.Visible = False
        lblEnableSelnoviaPOS.Visible = False
        txtPOSData.Visible = False
        cmdPOS.Visible = False
        lblZeroValue.Visible = False
        txtZeroValidation.Visible = False
        cmdZeroValidation.Visible = False
        Label4.Visible = False
        txtEnableAccCreation.Visible = False
        cmdAccCreation.Visible = False
        lblPrintAfterSaving.Visible = False
        txtPrintSalesInv.Visible = False
        cmdPrintInvASave.Visible = False
        lblPrintBarcode.Visible = False
        txtPrintItmBarcode.Visible = False
        cmdPrintBarcode.Visible = False
        Label27.Visible = False
        txtPrintAccount.Visible = False
        cmdPrintAccounts.Visible = False
        lblInvVchPrint.Visible = False
        txtPrintInvent.Visible = False
        cmdPrintInventory.Visible = False
        Label22.Visible = False
        txtSendRALBETO.Visible = False
        cmdSendRALBETO.Visible = False
        Label23.Visible = False
        txtSendEMail.Visible = False
        cmdSendEMail.Visible = False
        Label18.Visible = False
        ' The e-invoice and e-way bill rows have no configure button, so only their label and
        ' field are hidden.
        txtEnableEInvoice.Visible = False
        Label20.Visible = False
        txtEnableEWayBill.Visible = False
        Label21.Visible = False
        txtEnableQC.Visible = False
        cmdQC.Visible = False
        Label14.Visible = False
        EnableBankInstument.Visible = False
        Label28.Visible = False
        txtPaymentMode.Visible = False
        Label7.Visible = False
        txtNotionalField.Visible = False
        cmdNotionalField.Visible = False
        Label15.Visible = False
        EnableVchNotes.Visible = False
        lblDefDate.Visible = False
        txtDefVchDate.Visible = False
        lblItmDiscount.Visible = False
        txtItmDiscount.Visible = False
        ' Item discount, markup and sorting rows each have a second field (txtSpcItmDis,
        ' txtSpcItmMarkup, txtListItemSorting), which is hidden along with the first.
        txtSpcItmDis.Visible = False
        lblItmMark.Visible = False
        txtItmMarkup.Visible = False
        txtSpcItmMarkup.Visible = False
        lblItmSorting.Visible = False
        txtItmSorting.Visible = False
        txtListItemSorting.Visible = False
        Label19.Visible = False
        txtPromptCopy.Visible = False
        ' KpListDefault2 is hidden together with the prompt-copy row.
        KpListDefault2.Visible = False
        Label16.Visible = False
        txtEnableImage.Visible = False
        cmdEnableImage.Visible = False
        lblShowGrp.Visible = False
        txtShowItmGrp.Visible = False
        Label6.Visible = False
        txtAutoCalculateQty.Visible = False
        lblTransport.Visible = False
        txtInputTransport.Visible = False
        lblItmMrp.Visible = False
        txtInputMRP.Visible = False
        lblSkipItm.Visible = False
        txtSkipItem.Visible = False
        Label5.Visible = False
        txtCashTendered.Visible = False
        Label13.Visible = False
        txtAskSaveVch.Visible = False
        Label17.Visible = False
        txtEnableAccLabourCharge.Visible = False
        Label24.Visible = False
        txtConsolidateItmPendingRef.Visible = False
        Label25.Visible = False
        txtEnableJobcard.Visible = False
        Label26.Visible = False
        txtAllocationFirstStageRawMaterial.Visible = False
        ' The raw-material allocation row is the last one hidden, together with its button.
        cmdAllocationFirstStageRawMaterial.Visible = False
    End Sub

End Class
