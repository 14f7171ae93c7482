' Handles a printable key typed in the voucher item grid. It opens the floating editor or pick
' list that suits the current column, places it over the cell and starts its text with the typed
' character. Guards run first: a pending asynchronous Enter, the Tab, Enter and Escape keys,
' blocked columns, a row with no item, and a previous row with no item. The handler then loads the
' row's item into Itm_Srno and tests the column against a fixed sequence of column groups, and the
' first group that matches usually ends the handler. For parameter and serial-number columns it
' first builds SQL filter text from the other grid rows, and for serial numbers also from saved
' rows, so the lists leave out values already used. It depends on shared form state
' (vchData.GridInfo, ConfigParam, tmpParaSetting, InventryVchtype, VchSer), and any runtime error
' drops the key silently through the err label.
Imports ADODB
Imports PdfSharp.Pdf
Imports ThoughtWorks.QRCode.Codec
Imports System.Math

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raised for each key press routed from the grid's current cell. e.KeyChar is never written to
    ''' the grid directly; it becomes the first character of whichever editor is opened, so the
    ''' user's typing carries on inside that editor.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Any runtime error in the steps below jumps to the err label at the end. The key is then
        ' dropped with no message, and any editor already made visible stays as it is.
        On Error GoTo err
        ' While an asynchronous Enter response is pending, every key is ignored, so no new editor
        ' opens over a cell that is still being processed.
        If NewGlobalConstant.WaitAsyncEnterResponse Then Exit Sub
        ' Tab (9), Enter (13) and Escape (27) are not treated as typed text. The handler returns
        ' before any editor is opened, leaving those keys to whatever else the grid does with
        ' them.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub

        ' Columns typed as Additional_Ctrl take no typed input. The three QC quantity columns are
        ' exempt, which is the only way they reach their own numeric branch further down.
        If Me.grdTypes(Me.KpGridW1.Grid.CurrentCell.ColumnIndex) = KpControlType.Additional_Ctrl And Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_QC_MainQty And Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_QC_AltQty And Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_QC_SubQty Then Exit Sub
        ' The main quantity column cannot be typed into while the row's serial-number cell is
        ' visible; the handler simply returns.
        If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty And Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSrno).Visible = True Then Exit Sub

        ' A row with no item name yet cannot be edited in other columns. Focus goes back to the
        ' item name cell so the item is chosen before quantities, prices or parameters.
        If Len(Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value) = 0 And Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_ItmName Then
            ' Moving CurrentCell to the item name column means the next key press is routed to the
            ' item search instead of the column the user was in.
            Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName)
            Me.KpGridW1.Focus()
            Exit Sub
        ElseIf Me.KpGridW1.Grid.CurrentRow.Index > 0 Then
            ' For any row below the first, the previous row must hold a resolved item, and
            ' ItemCode 0 in GridInfo marks it invalid. For example, typing on row index 3 checks
            ' GridInfo(2), and the message shows "S.No. - 3", which is the previous row's 1-based
            ' number.
            If Me.vchData.GridInfo(Me.KpGridW1.Grid.CurrentRow.Index - 1).ItemCode = 0 Then
                ' YesNoClick is reset before the message is shown, so a value left over from an
                ' earlier dialog is not read as this dialog's answer.
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Invalid  Item Name (S.No. - " & Me.KpGridW1.Grid.CurrentRow.Index & ")"
                frmMsgOk.ShowDialog(Me)
                ' The message form is disposed right after ShowDialog returns, so its next use
                ' through the default instance starts from a new form with fresh labels.
                frmMsgOk.Dispose()
                tmptestEnter_ProcessComplete = True
                Me.KpGridW1.Focus()
                Exit Sub
            End If
        End If

        ' The row's item record is reloaded into Itm_Srno on every key press, so the later
        ' parameter and serial-number tests see the current row's item. With an empty name
        ' (possible only on the item name column), Itm_Srno keeps the item loaded last.
        If Len(Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value) > 0 Then
            ' MasterName2Code turns the item name shown in the cell into its master code, and
            ' LoadItemInfo_Vch loads the item record for that code with the fixed arguments as
            ' they stand.
            Itm_Srno = GALRAZO.NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(CStr(Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value), 6, 0), "", False, 0, 9, Date.MinValue, 0, False, 0, False, False, 201, "", "", "", 1)
        End If

        ' When POS is disabled or barcode picking is off, typing in the item name column opens the
        ' ListMasters search list over the cell.
        If (VchSer.EnablePOS = False Or VchSer.udtPOSSetting.PickBarcode = False) And Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName Then
            ' The search text is cleared before the list is moved and shown, so nothing from an
            ' earlier search stays in front of the new key.
            ListMasters.TextBox1.Text = ""
            ListMasters.TextBox1.SelectionStart = 1
            ' Every editor in this handler is placed the same way: the grid's Left and Top are
            ' added to the cell's display rectangle, which is relative to the grid, so the editor
            ' lands exactly on the cell in form coordinates.
            ListMasters.Left = Me.KpGridW1.Left + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left
            ListMasters.Top = Me.KpGridW1.Top + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top
            ListMasters.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMasters.Visible = True
            ListMasters.Focus()
            ' The typed key becomes the start of the search text, and SelectionStart = 1 puts the
            ' caret after it so further keys append.
            ListMasters.TextBox1.Text = CStr(e.KeyChar)
            ListMasters.TextBox1.SelectionStart = 1
            ' A space followed by a backspace leaves the text as typed but sends a real edit
            ' through the control's keyboard input, so any filtering driven by text changes
            ' already runs on the first character.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            Exit Sub
        End If

        ' With POS and barcode picking both on, the item name column opens the barcode box
        ' instead. This test is the exact opposite of the one above, so exactly one of the two
        ' applies to the column.
        If VchSer.EnablePOS = True And VchSer.udtPOSSetting.PickBarcode = True And Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName Then
            Me.txtItemBarcode.TextBox1.Text = ""
            Me.txtItemBarcode.TextBox1.SelectionStart = 1
            Me.txtItemBarcode.Left = Me.KpGridW1.Left + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left
            Me.txtItemBarcode.Top = Me.KpGridW1.Top + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top
            Me.txtItemBarcode.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.txtItemBarcode.Visible = True
            Me.txtItemBarcode.Focus()

            ' No space or backspace is sent here, unlike for the search list above, so the barcode
            ' box receives only the typed character.
            Me.txtItemBarcode.TextBox1.Text = CStr(e.KeyChar)
            Me.txtItemBarcode.TextBox1.SelectionStart = 1
            Exit Sub
        End If

        ''''''''''Enable In Cell qty , Price ''''''''''''''
        If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceAU Or _
               Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceSU Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt Or _
               Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_IGSTPer Or _
               Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup1 Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup2 Or _
               Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup3 Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup4 Or _
               Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup5 Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount1 Or _
               Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount2 Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount3 Or _
               Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount4 Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount5 Or _
               Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_FreeMU Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or _
               Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_FreeQty Or _
               Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ACessIGSTAmt Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ACessIGSTPer Or _
               Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AfterDiscount Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Or _
               Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AmtBeforTax Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTAmt Or _
               Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTPer Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTPer Or _
               Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTAmt Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTPer Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ConFAU Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ConFSU Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RatePerUnit Then
            ' Within the first numeric group, SkipItmQty blocks typing in any column whose control
            ' type is not Calculation_Ctrl. NetAmt is the exception and stays editable.
            If VchSer.SkipItmQty = True And Me.grdTypes(Me.KpGridW1.Grid.CurrentCell.ColumnIndex) <> KpControlType.Calculation_Ctrl And Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_NetAmt Then Exit Sub
            ' A minus sign (45) can start a negative entry only on a Sale voucher with
            ' AllowSaleRetInSalesVch, or a Purchase voucher with AllowPurcRetInPurVch. Every other
            ' voucher type refuses it by the third test.
            If InventryVchtype = VchTypeCode.Sale And GlobalConstant.ConfInventoryVij.AllowSaleRetInSalesVch = False And Asc(e.KeyChar) = 45 Then Exit Sub
            If InventryVchtype = VchTypeCode.Purchase And GlobalConstant.ConfInventoryVij.AllowPurcRetInPurVch = False And Asc(e.KeyChar) = 45 Then Exit Sub
            If InventryVchtype <> VchTypeCode.Purchase And InventryVchtype <> VchTypeCode.Sale And Asc(e.KeyChar) = 45 Then Exit Sub

            ' txtNumber is cleared, positioned over the cell and seeded with the key. Every path
            ' in this block returns, so columns also listed in the second numeric group below
            ' (Discount1, NetAmt, the tax percentages and others) are always handled here and
            ' never reach that group.
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = Me.KpGridW1.Left + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left
            txtNumber.Top = Me.KpGridW1.Top + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top
            txtNumber.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            ' The typed key becomes the first digit, with the caret after it so further digits
            ' append to it.
            txtNumber.TextBox1.Text = CStr(e.KeyChar)
            txtNumber.TextBox1.SelectionStart = 1
            Exit Sub
        End If

        ' The QC quantity columns get here only because the Additional_Ctrl guard at the top
        ' exempts them.
        If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_QC_MainQty Or _
               Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_QC_AltQty Or _
               Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_QC_SubQty Then

            ' A minus (45) or a lowercase m (109) is refused for QC quantities before the editor
            ' is shown, so the cell is left untouched and no negative entry can begin.
            If Asc(e.KeyChar) = 109 Or Asc(e.KeyChar) = 45 Then Exit Sub
            ' This branch enables txtNumber explicitly; the other numeric branches use it in
            ' whatever enabled state it already has.
            txtNumber.Enabled = True
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = Me.KpGridW1.Left + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left
            txtNumber.Top = Me.KpGridW1.Top + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top
            txtNumber.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = CStr(e.KeyChar)
            txtNumber.TextBox1.SelectionStart = 1
            Exit Sub
        End If

        ' Columns already in the first numeric group return there, so in practice this block
        ' serves the rest: ListPriceAllUnit, SubQty, FreeAU, FreeSU, NetPriceMU/AU/SU, IGSTAmt,
        ' SGSTPer, SGSTAmt and TaxAmt.
        If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceAllUnit Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ConFAU Or _
           Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_FreeAU Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ConFSU Or _
           Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_FreeSU Or _
           Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount1 Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AfterDiscount Or _
           Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceMU Or _
           Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAU Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceSU Or _
           Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AmtBeforTax Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_IGSTPer Or _
           Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_IGSTAmt Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTPer Or _
           Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTAmt Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ACessIGSTPer Or _
           Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ACessIGSTAmt Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTPer Or _
           Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTAmt Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SGSTPer Or _
           Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SGSTAmt Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TaxAmt Or _
           Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTPer Or _
           Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTPer Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTAmt Or _
           Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTPer Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ConFAU Or _
           Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ConFSU Then

            ' Minus and m are refused before the editor is shown, so a refused key leaves the cell
            ' and any visible editors as they were.
            If Asc(e.KeyChar) = 109 Or Asc(e.KeyChar) = 45 Then Exit Sub
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = Me.KpGridW1.Left + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left
            txtNumber.Top = Me.KpGridW1.Top + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top
            txtNumber.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = CStr(e.KeyChar)
            txtNumber.TextBox1.SelectionStart = 1
            Exit Sub
        End If

        ' The three additional item fields and BCN open the free-text txtDescription, but only for
        ' the voucher types listed. Sale and POS are not listed, so for them these columns go on
        ' to the later checks.
        If (InventryVchtype = VchTypeCode.Purchase Or InventryVchtype = VchTypeCode.Quotation Or _
            InventryVchtype = VchTypeCode.BookingOrder Or InventryVchtype = VchTypeCode.ChallanOut Or _
            InventryVchtype = VchTypeCode.ChallanIn Or InventryVchtype = VchTypeCode.Expiry Or _
            InventryVchtype = VchTypeCode.Deterioration Or InventryVchtype = VchTypeCode.Repacking Or _
            InventryVchtype = VchTypeCode.PickList Or InventryVchtype = VchTypeCode.OrderProcess Or _
            InventryVchtype = VchTypeCode.ProductionOrderWOBOM Or InventryVchtype = VchTypeCode.DeliveryChallan) And _
            (Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemAddFld1 Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemAddFld2 Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemAddFld3 Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN) Then
            ' The load type is set every time because txtDescription serves several columns and
            ' otherwise keeps the setting from its previous use.
            txtDescription.TextLoadType = TextLoadType.NormalCase
            txtDescription.TextBox1.Text = ""
            txtDescription.TextBox1.SelectionStart = 1
            txtDescription.Left = Me.KpGridW1.Left + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left
            txtDescription.Top = Me.KpGridW1.Top + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top
            txtDescription.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDescription.Visible = True
            txtDescription.Focus()
            txtDescription.TextBox1.Text = CStr(e.KeyChar)
            txtDescription.TextBox1.SelectionStart = 1
            Exit Sub
        End If

        ' TrackingID opens the same free-text editor for every voucher type, with no voucher-type
        ' test.
        If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TrackingID Then
            txtDescription.TextLoadType = TextLoadType.NormalCase
            txtDescription.TextBox1.Text = ""
            txtDescription.TextBox1.SelectionStart = 1
            txtDescription.Left = Me.KpGridW1.Left + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left
            txtDescription.Top = Me.KpGridW1.Top + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top
            txtDescription.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDescription.Visible = True

            txtDescription.Focus()
            txtDescription.TextBox1.Text = CStr(e.KeyChar)
            txtDescription.TextBox1.SelectionStart = 1
            Exit Sub

        End If

        ' The additional fields and HSN code reach here for voucher types not handled above, for
        ' example Sale, and get the same free-text editor in normal case.
        If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemAddFld1 Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemAddFld2 Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemAddFld3 Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_HSNCode Then
            txtDescription.TextLoadType = TextLoadType.NormalCase
            txtDescription.TextBox1.Text = ""
            txtDescription.TextBox1.SelectionStart = 1
            txtDescription.Left = Me.KpGridW1.Left + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left
            txtDescription.Top = Me.KpGridW1.Top + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top
            txtDescription.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDescription.Visible = True
            txtDescription.Focus()
            txtDescription.TextBox1.Text = CStr(e.KeyChar)
            txtDescription.TextBox1.SelectionStart = 1
            Exit Sub
        End If

        ' This block is entered when DisableDropDownList is True. Otherwise it needs all three of:
        ' an item with parameter details, a voucher type from the list, and a Para1–Para5 column.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.DisableDropDownList = True Or (Me.Itm_Srno.ParameterDet = True And (InventryVchtype = VchTypeCode.StockJournal Or InventryVchtype = VchTypeCode.PurchaseOrder Or InventryVchtype = VchTypeCode.Purchase Or InventryVchtype = VchTypeCode.Quotation Or _
            InventryVchtype = VchTypeCode.BookingOrder Or InventryVchtype = VchTypeCode.ChallanOut Or _
            InventryVchtype = VchTypeCode.ChallanIn Or InventryVchtype = VchTypeCode.Expiry Or _
            InventryVchtype = VchTypeCode.Deterioration Or InventryVchtype = VchTypeCode.Repacking Or _
            InventryVchtype = VchTypeCode.PickList Or InventryVchtype = VchTypeCode.OrderProcess Or _
            InventryVchtype = VchTypeCode.ProductionOrderWOBOM Or InventryVchtype = VchTypeCode.InvPurchaseVch) And _
           (Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Or _
           Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Or _
           Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Or _
           Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para5)) Then

            Dim ParaGrpCode As Long
            Dim ParaGrp As MasterStuctures.udtMasterItemGrp
            ' The row item's parameter group decides which configuration is read. A group set to
            ' LoadGroupSetting is replaced by -1, so both the configuration load and the
            ' predefined list below use -1 instead of the group's own code.
            ParaGrpCode = C_MS.MasterCode2ParGrpCode(vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).ItemCode)
            ParaGrp = MasterStuctures.LoadItemGrpMaster(ParaGrpCode)

            If ParaGrp.ParameterConfigType = M_ParameterConfigType.LoadGroupSetting Then
                ParaGrpCode = -1
            End If

            ' The predefined list is given the group code before it is shown, so it lists values
            ' for the correct group.
            txtParaPredifine.ListParameterGrpCode_CodeAllocate = ParaGrpCode

            '********* save tmp setting in temp arry
            ConfigParam = C_Config.LoadConfigParameter(ParaGrpCode)
            ' ConfigParam is not local. The adjustment branch below reads ConfigParam.SrNo and
            ' Predefine1–5 from whatever was last stored in it, and SrNo is the count of
            ' configured parameter slots used by both loops.
            Dim zCountParam As Integer = ConfigParam.SrNo
            Dim zNegativeCountParam As Integer
            If ParaGrp.ParameterConfigType = M_ParameterConfigType.ParameterGrpWise Then
                zNegativeCountParam = ConfigParam.SrNo
            End If
            Dim zPointerCount As Integer
            ' Each configured slot i (0-based) is packed into tmpParaSetting(i) as max length,
            ' "@@@@@", predefine flag. For example, ParaMaxChr1 = 20 and Predefine1 = 1 give
            ' "20@@@@@1". Slots at or beyond SrNo are not rewritten and keep their earlier
            ' content.
            For zPointerCount = 0 To ConfigParam.SrNo - 1
                If zPointerCount = 0 Then tmpParaSetting(zPointerCount) = CStr(ConfigParam.ParaMaxChr1) & "@@@@@" & CStr(ConfigParam.Predefine1)
                If zPointerCount = 1 Then tmpParaSetting(zPointerCount) = CStr(ConfigParam.ParaMaxChr2) & "@@@@@" & CStr(ConfigParam.Predefine2)
                If zPointerCount = 2 Then tmpParaSetting(zPointerCount) = CStr(ConfigParam.ParaMaxChr3) & "@@@@@" & CStr(ConfigParam.Predefine3)
                If zPointerCount = 3 Then tmpParaSetting(zPointerCount) = CStr(ConfigParam.ParaMaxChr4) & "@@@@@" & CStr(ConfigParam.Predefine4)
                If zPointerCount = 4 Then tmpParaSetting(zPointerCount) = CStr(ConfigParam.ParaMaxChr3) & "@@@@@" & CStr(ConfigParam.Predefine5)
            Next


            Dim Zarr() As String

            ' The current Para column picks its slot, and Split recovers the two parts: Zarr(0) is
            ' the maximum length and Zarr(1) is the predefine flag. In the example, "20@@@@@1"
            ' gives Zarr(0) = "20" and Zarr(1) = "1".
            If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Then Zarr = Split(tmpParaSetting(0), "@@@@@")
            If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Then Zarr = Split(tmpParaSetting(1), "@@@@@")
            If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Then Zarr = Split(tmpParaSetting(2), "@@@@@")
            If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Then Zarr = Split(tmpParaSetting(3), "@@@@@")
            If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para5 Then Zarr = Split(tmpParaSetting(4), "@@@@@")

            ' Flag 0 opens the free-entry txtParaOpen in proper case, capped at the configured
            ' length (20 in the example), and flag 1 opens the predefined list. Only the flag-1
            ' branch returns; after the other outcomes, control goes on to the checks below.
            If Val(Zarr(1)) = 0 Then
                txtParaOpen.TextLoadType = TextLoadType.ProperCase
                ' CInt turns the stored length text back into a number for TextMaxLength; a value
                ' built by CStr from a number converts back without loss.
                txtParaOpen.TextMaxLength = CInt(Zarr(0))
                txtParaOpen.TextBox1.SelectionStart = 1
                txtParaOpen.Left = Me.KpGridW1.Left + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left
                txtParaOpen.Top = Me.KpGridW1.Top + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top
                txtParaOpen.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaOpen.Visible = True
                txtParaOpen.Focus()
                ' The assignment replaces any earlier text, so the free-entry box starts with just
                ' the typed key even though it is not cleared first.
                txtParaOpen.TextBox1.Text = CStr(e.KeyChar)
                txtParaOpen.TextBox1.SelectionStart = 1
            ElseIf Val(Zarr(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = Me.KpGridW1.Left + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left
                txtParaPredifine.Top = Me.KpGridW1.Top + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top
                txtParaPredifine.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                ' ListLoadType tells the shared predefined list which of the five parameter lists
                ' to serve, matched one to one with the current Para column.
                If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para5 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter5

                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.Text = CStr(e.KeyChar)
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' The space and backspace put a real edit through the list's text box, so its
                ' filtering runs on the first character.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If

        '##**************  Adjustment Parameter ***************#####
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.DisableDropDownList = False And Me.Itm_Srno.ParameterDet = True And (InventryVchtype = VchTypeCode.Sale Or InventryVchtype = VchTypeCode.POS Or InventryVchtype = VchTypeCode.ChallanOut Or InventryVchtype = VchTypeCode.ChallanIn Or InventryVchtype = VchTypeCode.Expiry Or InventryVchtype = VchTypeCode.DeliveryChallan) And (Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Or Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para5) Then


            ' For the voucher types in the condition above, with drop-downs enabled, Para and BCN
            ' columns pick from existing stock through RefListParaAdjust. This path runs when the
            ' row's BCN cell is hidden and filters on Para1–Para5 only.
            If Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN).Visible = False Then

                ' Each IN list starts with two fixed entries, so every later append, which begins
                ' with a comma, follows an existing item and the list is never empty.
                Dim strParaRelList1 As String = "'-99999','-99999'"
                Dim strParaRelList2 As String = "'-99999','-99999'"
                Dim strParaRelList3 As String = "'-99999','-99999'"
                Dim strParaRelList4 As String = "'-99999','-99999'"
                Dim strParaRelList5 As String = "'-99999','-99999'"
                ' The NOT IN fragments form one OR group per grid row: a stock row passes a row's
                ' group if it differs from that grid row in at least one parameter. The starting
                ' group uses only the fixed entries.
                Dim strParaNotIn1 As String = "(Para1 not in ('-99999','-99999')"
                Dim strParaNotIn2 As String = " or Para2 not in ('-99999','-99999')"
                Dim strParaNotIn3 As String = " or Para3 not in ('-99999','-99999')"
                Dim strParaNotIn4 As String = " or Para4 not in ('-99999','-99999')"
                Dim strParaNotIn5 As String = " or Para5 not in ('-99999','-99999'))"
                Dim strParaRelList As String = strParaNotIn1 & strParaNotIn2 & strParaNotIn3 & strParaNotIn4 & strParaNotIn5
                Dim tmprow As DataGridViewRow

                ' Each grid row, up to the first with an empty Para1, adds its values. The
                ' per-parameter lists grow across rows, while the NOT IN fragments are rebuilt for
                ' each row and appended as one more AND clause. The current row is included too.
                For Each tmprow In Me.KpGridW1.Grid.Rows
                    ' The loop stops at the first row whose Para1 is empty, so rows after a gap
                    ' add nothing to the filter.
                    If tmprow.Cells(GrdTag_Para1).Value = Nothing Then Exit For
                    ' Each row's fragments restart with an empty-string entry. The loop below
                    ' replaces them for every configured slot, so a fragment keeps this empty
                    ' start only for slots at or beyond ConfigParam.SrNo.
                    strParaNotIn1 = "(Para1 not in (''"
                    strParaNotIn2 = " or Para2 not in (''"
                    strParaNotIn3 = " or Para3 not in (''"
                    strParaNotIn4 = " or Para4 not in (''"
                    strParaNotIn5 = " or Para5 not in (''"

                    Dim ItmGrpCode As Long
                    ' Each row's own item group is used to convert its parameter names to codes,
                    ' so rows holding different items are looked up in their own groups.
                    ItmGrpCode = C_MS.MasterCode2ParGrpCode(Me.vchData.GridInfo(tmprow.Index).ItemCode)

                    Dim c0 As Integer
                    For c0 = 0 To ConfigParam.SrNo - 1
                        ' Predefined parameters are compared by code: MasterParaName2Code converts
                        ' the shown name, and the result is prefixed with the fixed marker text
                        ' "@#@#@#". Free parameters are compared by their text after SqlText.
                        If c0 = 0 And ConfigParam.Predefine1 = PredefineStatus.Yes Then
                            strParaRelList1 = strParaRelList1 & ",'@#@#@#" & C_MS.MasterParaName2Code(CStr(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para1).Value), 1, 0, ItmGrpCode) & "'"
                            strParaNotIn1 = "(Para1 not in ('@#@#@#" & C_MS.MasterParaName2Code(CStr(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para1).Value), 1, 0, ItmGrpCode) & "'"
                        ElseIf c0 = 1 And ConfigParam.Predefine2 = PredefineStatus.Yes Then
                            strParaRelList2 = strParaRelList2 & ",'@#@#@#" & C_MS.MasterParaName2Code(CStr(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para2).Value), 2, 0, ItmGrpCode) & "'"
                            strParaNotIn2 = " or Para2 not in ('@#@#@#" & C_MS.MasterParaName2Code(CStr(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para2).Value), 2, 0, ItmGrpCode) & "'"
                        ElseIf c0 = 2 And ConfigParam.Predefine3 = PredefineStatus.Yes Then
                            strParaRelList3 = strParaRelList3 & ",'@#@#@#" & C_MS.MasterParaName2Code(CStr(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para3).Value), 3, 0, ItmGrpCode) & "'"
                            strParaNotIn3 = " or Para3 not in ('@#@#@#" & C_MS.MasterParaName2Code(CStr(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para3).Value), 3, 0, ItmGrpCode) & "'"
                        ElseIf c0 = 3 And ConfigParam.Predefine4 = PredefineStatus.Yes Then
                            strParaRelList4 = strParaRelList4 & ",'@#@#@#" & C_MS.MasterParaName2Code(CStr(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para4).Value), 4, 0, ItmGrpCode) & "'"
                            strParaNotIn4 = " or Para4 not in ('@#@#@#" & C_MS.MasterParaName2Code(CStr(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para4).Value), 4, 0, ItmGrpCode) & "'"
                        ElseIf c0 = 4 And ConfigParam.Predefine5 = PredefineStatus.Yes Then
                            strParaRelList5 = strParaRelList5 & ",'@#@#@#" & C_MS.MasterParaName2Code(CStr(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para5).Value), 5, 0, ItmGrpCode) & "'"
                            strParaNotIn5 = " or Para5 not in ('@#@#@#" & C_MS.MasterParaName2Code(CStr(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para5).Value), 5, 0, ItmGrpCode) & "'"
                        Else
                            If c0 = 0 Then
                                strParaRelList1 = strParaRelList1 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para1).Value) & "'"
                                strParaNotIn1 = "(Para1 not in ('" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para1).Value) & "'"
                            ElseIf c0 = 1 Then
                                strParaRelList2 = strParaRelList2 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para2).Value) & "'"
                                strParaNotIn2 = " or Para2 not in ('" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para2).Value) & "'"
                            ElseIf c0 = 2 Then
                                strParaRelList3 = strParaRelList3 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para3).Value) & "'"
                                strParaNotIn3 = " or Para3 not in ('" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para3).Value) & "'"
                            ElseIf c0 = 3 Then
                                strParaRelList4 = strParaRelList4 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para4).Value) & "'"
                                strParaNotIn4 = " or Para4 not in ('" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para4).Value) & "'"
                            ElseIf c0 = 4 Then
                                strParaRelList5 = strParaRelList5 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para5).Value) & "'"
                                strParaNotIn5 = " or Para5 not in ('" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para5).Value) & "'"
                            End If
                        End If
                    Next

                    ' After the slot loop, the row's raw text for all five parameters, plus an
                    ' empty string, is appended to each list. Each list then holds the row's text
                    ' form and, for predefined slots, its coded form as well.
                    strParaRelList1 = strParaRelList1 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para1).Value) & "',''"
                    strParaRelList2 = strParaRelList2 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para2).Value) & "',''"
                    strParaRelList3 = strParaRelList3 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para3).Value) & "',''"
                    strParaRelList4 = strParaRelList4 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para4).Value) & "',''"
                    strParaRelList5 = strParaRelList5 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para5).Value) & "',''"


                    ' Each row adds one AND clause. For example, with SrNo = 1, Para1 free and
                    ' SqlText giving Red, the row appends " And (Para1 not in ('Red','') or Para2
                    ' not in ('','') or Para3 not in ('','') or Para4 not in ('','') or Para5 not
                    ' in ('',''))".
                    strParaRelList = strParaRelList & " And " & strParaNotIn1 & ",'')" & strParaNotIn2 & ",'')" & strParaNotIn3 & ",'')" & strParaNotIn4 & ",'')" & strParaNotIn5 & ",''))"

                Next
                ' The whole condition is wrapped in parentheses before it is passed on, so it
                ' stays one unit when combined with other conditions.
                strParaRelList = "( " & strParaRelList & " )"

                ' RefListParaAdjust is filled for the current row's item, main unit, material
                ' centre and first bin entry, using the combined condition and the accumulated
                ' lists 2–5. The row number passed is 1-based: CurrentCell.RowIndex + 1.
                LoadAdjustParameter(Me.RefListParaAdjust, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).ItemCode, GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter, Me.ModVchCode, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).MainUnitName, strParaRelList, strParaRelList2, strParaRelList3, strParaRelList4, strParaRelList5, vchData.VchDate, False, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).MatCentCode, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).udtVchItemMCBinRef(0).Bin, Me.KpGridW1.Grid.CurrentCell.RowIndex + 1)

                Me.txtParaAdjust.Text = ""
                Me.txtParaAdjust.SelectionStart = 1
                Me.txtParaAdjust.Visible = True
                ' The adjust box takes the current cell's size and position, and the list is
                ' placed 5 pixels below it across the grid's full width.
                Me.txtParaAdjust.Size = Me.KpGridW1.Grid.CurrentCell.Size
                Me.txtParaAdjust.Left = Me.KpGridW1.Left + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left
                Me.txtParaAdjust.Top = Me.KpGridW1.Top + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top
                Me.txtParaAdjust.Focus()
                Me.RefListParaAdjust.Left = Me.KpGridW1.Left
                Me.RefListParaAdjust.Top = Me.txtParaAdjust.Top + Me.txtParaAdjust.Height + 5
                Me.RefListParaAdjust.Visible = True
                Me.RefListParaAdjust.Width = Me.KpGridW1.Width
                Me.txtParaAdjust.Visible = True
                Me.txtParaAdjust.Focus()
                ' The typed key seeds the adjust box, and the space and backspace that follow make
                ' its filtering run on it.
                Me.txtParaAdjust.Text = CStr(e.KeyChar)
                Me.txtParaAdjust.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub

            ElseIf (Me.Itm_Srno.ParameterDet = True And Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN).Visible = True) Then

                Dim strParaRelList1 As String = "'-99999','-99999'"
                Dim strParaRelList2 As String = "'-99999','-99999'"
                Dim strParaRelList3 As String = "'-99999','-99999'"
                Dim strParaRelList4 As String = "'-99999','-99999'"
                Dim strParaRelList5 As String = "'-99999','-99999'"
                ' The BCN list starts with the same two fixed entries as the parameter lists.
                Dim strParaRelList0 As String = "'-99999','-99999'"

                Dim strParaNotIn1 As String = "(Para1 not in ('-99999','-99999')"
                Dim strParaNotIn2 As String = " or Para2 not in ('-99999','-99999')"
                Dim strParaNotIn3 As String = " or Para3 not in ('-99999','-99999')"
                Dim strParaNotIn4 As String = " or Para4 not in ('-99999','-99999')"
                Dim strParaNotIn5 As String = " or Para5 not in ('-99999','-99999')"
                ' In this variant the BCN fragment closes the OR group instead of the Para5
                ' fragment.
                Dim strParaNotIn0 As String = " or BCN not in ('-99999','-99999'))"
                Dim strParaRelList As String = strParaNotIn1 & strParaNotIn2 & strParaNotIn3 & strParaNotIn4 & strParaNotIn5 & strParaNotIn0
                Dim tmprow As DataGridViewRow

                For Each tmprow In Me.KpGridW1.Grid.Rows
                    If tmprow.Cells(GrdTag_Para1).Value = Nothing Then Exit For

                    strParaNotIn1 = "(Para1 not in (''"
                    strParaNotIn2 = " or Para2 not in (''"
                    strParaNotIn3 = " or Para3 not in (''"
                    strParaNotIn4 = " or Para4 not in (''"
                    strParaNotIn5 = " or Para5 not in (''"
                    strParaNotIn0 = " or BCN not in (''"
                    Dim ItmGrpCode As Long = C_MS.MasterCode2ParGrpCode(Me.vchData.GridInfo(tmprow.Index).ItemCode)
                    ' BCN is always compared by its text via SqlText. This assignment replaces the
                    ' empty start set for BCN a few lines above.
                    strParaRelList0 = strParaRelList0 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_BCN).Value) & "'"
                    strParaNotIn0 = " or BCN not in ('" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_BCN).Value) & "'"
                    Dim c0 As Integer
                    For c0 = 0 To ConfigParam.SrNo - 1
                        If c0 = 0 And ConfigParam.Predefine1 = PredefineStatus.Yes Then
                            strParaRelList1 = strParaRelList1 & ",'@#@#@#" & C_MS.MasterParaName2Code(CStr(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para1).Value), 1, 0, ItmGrpCode) & "'"
                            strParaNotIn1 = "(Para1 not in ('@#@#@#" & C_MS.MasterParaName2Code(CStr(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para1).Value), 1, 0, ItmGrpCode) & "'"
                        ElseIf c0 = 1 And ConfigParam.Predefine2 = PredefineStatus.Yes Then
                            strParaRelList2 = strParaRelList2 & ",'@#@#@#" & C_MS.MasterParaName2Code(CStr(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para2).Value), 2, 0, ItmGrpCode) & "'"
                            strParaNotIn2 = " or Para2 not in ('@#@#@#" & C_MS.MasterParaName2Code(CStr(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para2).Value), 2, 0, ItmGrpCode) & "'"
                        ElseIf c0 = 2 And ConfigParam.Predefine3 = PredefineStatus.Yes Then
                            strParaRelList3 = strParaRelList3 & ",'@#@#@#" & C_MS.MasterParaName2Code(CStr(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para3).Value), 3, 0, ItmGrpCode) & "'"
                            strParaNotIn3 = " or Para3 not in ('@#@#@#" & C_MS.MasterParaName2Code(CStr(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para3).Value), 3, 0, ItmGrpCode) & "'"
                        ElseIf c0 = 3 And ConfigParam.Predefine4 = PredefineStatus.Yes Then
                            strParaRelList4 = strParaRelList4 & ",'@#@#@#" & C_MS.MasterParaName2Code(CStr(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para4).Value), 4, 0, ItmGrpCode) & "'"
                            strParaNotIn4 = " or Para4 not in ('@#@#@#" & C_MS.MasterParaName2Code(CStr(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para4).Value), 4, 0, ItmGrpCode) & "'"
                        ElseIf c0 = 4 And ConfigParam.Predefine5 = PredefineStatus.Yes Then
                            strParaRelList5 = strParaRelList5 & ",'@#@#@#" & C_MS.MasterParaName2Code(CStr(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para5).Value), 5, 0, ItmGrpCode) & "'"
                            strParaNotIn5 = " or Para5 not in ('@#@#@#" & C_MS.MasterParaName2Code(CStr(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para5).Value), 5, 0, ItmGrpCode) & "'"
                        Else
                            If c0 = 0 Then
                                strParaRelList1 = strParaRelList1 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para1).Value) & "'"
                                strParaNotIn1 = "(Para1 not in ('" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para1).Value) & "'"
                            ElseIf c0 = 1 Then
                                strParaRelList2 = strParaRelList2 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para2).Value) & "'"
                                strParaNotIn2 = " or Para2 not in ('" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para2).Value) & "'"
                            ElseIf c0 = 2 Then
                                strParaRelList3 = strParaRelList3 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para3).Value) & "'"
                                strParaNotIn3 = " or Para3 not in ('" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para3).Value) & "'"
                            ElseIf c0 = 3 Then
                                strParaRelList4 = strParaRelList4 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para4).Value) & "'"
                                strParaNotIn4 = " or Para4 not in ('" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para4).Value) & "'"
                            ElseIf c0 = 4 Then
                                strParaRelList5 = strParaRelList5 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para5).Value) & "'"
                                strParaNotIn5 = " or Para5 not in ('" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para5).Value) & "'"
                            End If
                        End If
                    Next

                    strParaRelList1 = strParaRelList1 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para1).Value) & "',''"
                    strParaRelList2 = strParaRelList2 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para2).Value) & "',''"
                    strParaRelList3 = strParaRelList3 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para3).Value) & "',''"
                    strParaRelList4 = strParaRelList4 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para4).Value) & "',''"
                    strParaRelList5 = strParaRelList5 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_Para5).Value) & "',''"
                    ' BCN's text is appended again with an empty string, as the five parameter
                    ' lists are.
                    strParaRelList0 = strParaRelList0 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow.Index).Cells(GrdTag_BCN).Value) & "',''"


                    ' Each row's AND clause now also lets a stock row through when its BCN differs
                    ' from the grid row's BCN.
                    strParaRelList = strParaRelList & " And " & strParaNotIn1 & ",'')" & strParaNotIn2 & ",'')" & strParaNotIn3 & ",'')" & strParaNotIn4 & ",'')" & strParaNotIn5 & ",'')" & strParaNotIn0 & ",''))"

                Next
                strParaRelList = "( " & strParaRelList & " )"


                ' LoadAdjustParameter_BCN takes the same inputs as the Para-only load. It adds the
                ' numbers 9 and 0, as they stand, and the column tags for search, BCN, Par1–Par5
                ' and MRP.
                LoadAdjustParameter_BCN(Me.RefListParaAdjust, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).ItemCode, GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter, Me.ModVchCode, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).MainUnitName, strParaRelList, strParaRelList2, strParaRelList3, strParaRelList4, strParaRelList5, vchData.VchDate, False, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).MatCentCode, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).udtVchItemMCBinRef(0).Bin, Me.KpGridW1.Grid.CurrentCell.RowIndex + 1, 9, 0, ParaTag_Search, ParaTag_BCN, ParaTag_Par1, ParaTag_Par2, ParaTag_Par3, ParaTag_Par4, ParaTag_Par5, ParaTag_MRP)

                Me.txtParaAdjust.Text = ""
                Me.txtParaAdjust.SelectionStart = 1
                Me.txtParaAdjust.Visible = True
                Me.txtParaAdjust.Size = Me.KpGridW1.Grid.CurrentCell.Size
                Me.txtParaAdjust.Left = Me.KpGridW1.Left + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left
                Me.txtParaAdjust.Top = Me.KpGridW1.Top + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top
                Me.txtParaAdjust.Focus()
                Me.RefListParaAdjust.Left = Me.KpGridW1.Left
                Me.RefListParaAdjust.Top = Me.txtParaAdjust.Top + Me.txtParaAdjust.Height + 5
                Me.RefListParaAdjust.Visible = True
                Me.RefListParaAdjust.Width = Me.KpGridW1.Width
                Me.txtParaAdjust.Visible = True
                Me.txtParaAdjust.Focus()
                Me.txtParaAdjust.Text = CStr(e.KeyChar)
                Me.txtParaAdjust.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            Else
                Exit Sub

            End If

        End If

        ''''''''''''''''BatchSerial Number
        If Me.Itm_Srno.SerialNoWise = True And Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemSrno And (InventryVchtype = VchTypeCode.Sale Or InventryVchtype = VchTypeCode.POS _
        Or InventryVchtype = VchTypeCode.PurchaseOrder Or InventryVchtype = VchTypeCode.ChallanOut Or _
        InventryVchtype = VchTypeCode.ChallanIn Or InventryVchtype = VchTypeCode.Expiry Or _
        InventryVchtype = VchTypeCode.Deterioration Or InventryVchtype = VchTypeCode.StockJournal Or _
        InventryVchtype = VchTypeCode.DeliveryChallan) Then

            ' Picking a serial number for a serial-tracked item requires the row quantity to be
            ' exactly 1; any other quantity shows a mismatch message first.
            If (InventryVchtype = VchTypeCode.Sale Or InventryVchtype = VchTypeCode.POS _
            Or InventryVchtype = VchTypeCode.PurchaseOrder Or InventryVchtype = VchTypeCode.ChallanOut Or _
            InventryVchtype = VchTypeCode.ChallanIn Or InventryVchtype = VchTypeCode.Expiry Or _
            InventryVchtype = VchTypeCode.Deterioration Or InventryVchtype = VchTypeCode.StockJournal Or _
            InventryVchtype = VchTypeCode.DeliveryChallan) And Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Qty).Value <> 1 Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Qty of item : " & Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmName).Value & "  is Mismatched."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' The message result is read back from YesNoClick, which was reset to 0 before
                ' showing. A result of 0 or Escape returns to the grid, and any other value goes
                ' on to the serial list.
                If CompInfo.YesNoClick = Keys.Escape Or CompInfo.YesNoClick = 0 Then
                    Me.KpGridW1.Focus() : Exit Sub
                End If
            End If

            ' The exclusion list starts with two fixed entries. It then gets serial numbers
            ' already saved for this form, voucher and the material centre's default bin, ordered
            ' by GridSN, and then those already entered in the grid.
            Dim strSerialList3 As String = "'-99999','-22222'"
            ' FormID has its single quotes doubled before it goes into the SQL text; the voucher
            ' type, voucher code and bin code are inserted as numbers.
            Dim sql2 As String = "SELECT *  FROM VchItemSerialNumer  where  FormID = '" & Replace(FormID, "'", "''") & "' and   vchtype = " & vchData.VchType & " and  vchcode = " & vchData.VchCode & " and  bincode = " & C_MS.MasterMC2BinDefCode(vchData.MatCent) & " order by GridSN "
            Dim rs2 As New ADODB.Recordset
            rs2 = C_EQ.RunTmpSqlQueryExecute(sql2, 1)
            ' Every row of the result is read, and MoveNext advances until EOF ends the loop.
            While rs2.EOF = False
                strSerialList3 = strSerialList3 & ",'" & SqlText(rs2.Fields("SerialNo").Value) & "'"
                rs2.MoveNext()
            End While

            Dim tmprow3 As DataGridViewRow
            For Each tmprow3 In Me.KpGridW1.Grid.Rows
                ' The loop stops at the first grid row with an empty serial cell, so serial
                ' numbers after a gap are not excluded.
                If Me.KpGridW1.Grid.Rows(tmprow3.Index).Cells(GrdTag_ItemSrno).Value = Nothing Then Exit For
                strSerialList3 = strSerialList3 & ",'" & SqlText(Me.KpGridW1.Grid.Rows(tmprow3.Index).Cells(GrdTag_ItemSrno).Value) & "'"
            Next

            ' RefList is filled with the serial numbers available for the row's item, material
            ' centre and default bin, minus every entry in the exclusion list.
            LoadPendingItemSrNo(Me.RefList, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).ItemCode, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).MatCentCode, C_MS.MasterMC2BinDefCode(vchData.MatCent), strSerialList3, False)

            Me.txtRefList.Text = ""
            Me.txtRefList.SelectionStart = 1
            Me.txtRefList.Visible = True
            Me.txtRefList.Size = Me.KpGridW1.Grid.CurrentCell.Size
            Me.txtRefList.Left = Me.KpGridW1.Left + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left
            Me.txtRefList.Top = Me.KpGridW1.Top + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top
            Me.txtRefList.Focus()
            Me.txtRefList.Text = CStr(e.KeyChar)
            Me.txtRefList.SelectionStart = 1
            Me.RefList.Top = Me.txtRefList.Top + Me.txtRefList.Height + 5
            Me.RefList.Visible = True
            ' RefList sits below txtRefList, aligned with the cell's left edge and 300 pixels
            ' wider than the cell so longer serial numbers fit.
            Me.RefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left + Me.KpGridW1.Left
            Me.RefList.Width = KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width + 300
            Exit Sub

        End If

        ' For serial-tracked items, any column that reaches here shows txtItemSerialNo over the
        ' cell. This block does not return, so the checks below still run for the same key.
        If Me.Itm_Srno.SerialNoWise = True Then
            Me.txtItemSerialNo.Text = ""
            Me.txtItemSerialNo.TextBox1.SelectionStart = 1
            Me.txtItemSerialNo.Visible = True
            Me.txtItemSerialNo.Size = Me.KpGridW1.Grid.CurrentCell.Size
            Me.txtItemSerialNo.Left = Me.KpGridW1.Left + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left
            Me.txtItemSerialNo.Top = Me.KpGridW1.Top + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top
            Me.txtItemSerialNo.Focus()
            Me.txtItemSerialNo.TextBox1.Text = CStr(e.KeyChar)
            Me.txtItemSerialNo.TextBox1.SelectionStart = 1
        End If

        ' The material-centre column opens ListMC only while txtMatCent is hidden, and only if the
        ' item does not freeze its material centre.
        If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And Me.txtMatCent.Visible = False Then
            ' The item record is reloaded with this voucher's date and a Sale voucher type. The
            ' name cell is then set to tmpItmName as it stands after the call.
            Dim TmpItmMstCode As Long = C_MS.MasterName2Code(CStr(Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmName).Value), 6, 0)

            Dim tmpgridcell As DataGridViewCell = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmName)
            Dim tmpItmName As String = tmpgridcell.Value
            Dim tmpNoNewItem As Boolean = True
            Dim tmpCateCode As Long = 0
            Dim tmpItmMRP As Integer = 0
            Dim tmpVchType As Long = VchTypeCode.Sale
            Dim tmpSyncCode As Long = 0
            Dim tmpsyncBarcode As Boolean = False
            Dim tmpItmMstSrcCode As Long = 201
            Dim tmpPriceList As Boolean = False
            Dim tmpFrmLoadParaRel As Boolean = False
            Dim tmpOwnShortCut As String = ""
            Dim tmpOwnItmName As String = ""
            Dim tmpRateContract As String = ""
            Dim tmpPriceCode As Integer = 1
            Dim tmpItem7 As GALRAZO.NewMasterService.udtMasterItem = GALRAZO.NewMasterService.LoadItemInfo_Vch(TmpItmMstCode, tmpItmName, tmpNoNewItem, tmpCateCode, tmpVchType, vchData.VchDate, tmpItmMRP, tmpsyncBarcode, tmpSyncCode, tmpPriceList, tmpFrmLoadParaRel, tmpItmMstSrcCode, tmpOwnShortCut, tmpOwnItmName, tmpRateContract, tmpPriceCode)
            tmpgridcell.Value = tmpItmName

            ' FreezeMC ends the handler before ListMC is touched, so a frozen item's material
            ' centre cannot be changed by typing.
            If tmpItem7.FreezeMC = True Then Exit Sub
            Me.ListMC.TextBox1.Text = ""
            Me.ListMC.TextBox1.SelectionStart = 1
            Me.ListMC.Left = Me.KpGridW1.Left + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left
            Me.ListMC.Top = Me.KpGridW1.Top + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top
            Me.ListMC.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.ListMC.Visible = True
            Me.ListMC.Focus()
            Me.ListMC.TextBox1.Text = CStr(e.KeyChar)
            Me.ListMC.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            Exit Sub
        End If

        ' The unit list always offers the main unit. It adds the alternate unit if it differs from
        ' the main unit, and the sub unit if it differs from the alternate. For example,
        ' Box/Box/Pcs gives Box, Pcs.
        If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit Then
            Me.ListPriceOn.TextBox1.Text = ""
            Me.ListPriceOn.TextBox1.SelectionStart = 1
            Me.ListPriceOn.Left = Me.KpGridW1.Left + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left
            Me.ListPriceOn.Top = Me.KpGridW1.Top + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top
            Me.ListPriceOn.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.ListPriceOn.Visible = True

            ' The list is cleared and refilled from the current row each time, so units from a
            ' previous row do not remain.
            Me.ListPriceOn.ListBox1.Items.Clear()
            Me.ListPriceOn.ListBox1.Items.Add(Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value)
            If Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then Me.ListPriceOn.ListBox1.Items.Add(Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value)
            If Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then Me.ListPriceOn.ListBox1.Items.Add(Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value)
            Me.ListPriceOn.Focus()
            Me.ListPriceOn.TextBox1.Text = CStr(e.KeyChar)
            Me.ListPriceOn.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        End If

        ' The multi-price name column opens txtPriceCate, seeded with the typed key; the space
        ' sent afterwards puts a keystroke through its text box.
        If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemMultiPriceName Then
            Me.txtPriceCate.TextBox1.Text = ""
            Me.txtPriceCate.TextBox1.SelectionStart = 1
            Me.txtPriceCate.Left = Me.KpGridW1.Left + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left
            Me.txtPriceCate.Top = Me.KpGridW1.Top + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top
            Me.txtPriceCate.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.txtPriceCate.Visible = True
            Me.txtPriceCate.Focus()
            Me.txtPriceCate.TextBox1.Text = CStr(e.KeyChar)
            Me.txtPriceCate.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        End If

        ' The free-quantity unit column uses the same unit list, built by the same main, alternate
        ' and sub rules as the Unit column.
        If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_FreeUnit Then
            Me.ListPriceOn.TextBox1.Text = ""
            Me.ListPriceOn.TextBox1.SelectionStart = 1
            Me.ListPriceOn.Left = Me.KpGridW1.Left + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left
            Me.ListPriceOn.Top = Me.KpGridW1.Top + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top
            Me.ListPriceOn.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.ListPriceOn.Visible = True

            Me.ListPriceOn.ListBox1.Items.Clear()
            Me.ListPriceOn.ListBox1.Items.Add(Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value)
            If Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then Me.ListPriceOn.ListBox1.Items.Add(Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value)
            If Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then Me.ListPriceOn.ListBox1.Items.Add(Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value)
            Me.ListPriceOn.Focus()
            Me.ListPriceOn.TextBox1.Text = CStr(e.KeyChar)
            Me.ListPriceOn.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        End If

        ' PerUnitSelection opens the unit list only when ListPriceOn still holds more than one
        ' unit from its previous fill, which may have been for another row. The list is then
        ' rebuilt for the current row.
        If Me.ListPriceOn.ListBox1.Items.Count > 1 And Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PerUnitSelection Then
            Me.ListPriceOn.TextBox1.Text = ""
            Me.ListPriceOn.TextBox1.SelectionStart = 1
            Me.ListPriceOn.Left = Me.KpGridW1.Left + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left
            Me.ListPriceOn.Top = Me.KpGridW1.Top + Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top
            Me.ListPriceOn.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.ListPriceOn.Visible = True

            Me.ListPriceOn.ListBox1.Items.Clear()
            Me.ListPriceOn.ListBox1.Items.Add(Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value)
            If Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then Me.ListPriceOn.ListBox1.Items.Add(Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value)
            If Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then Me.ListPriceOn.ListBox1.Items.Add(Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value)
            Me.ListPriceOn.Focus()
            Me.ListPriceOn.TextBox1.Text = CStr(e.KeyChar)
            Me.ListPriceOn.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            Exit Sub
        End If

' Errors from any step above land here, and the handler ends without a message or any clean-up of
' editors already shown.
err:
    End Sub



End Class
