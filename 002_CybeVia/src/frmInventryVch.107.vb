' Turns a printable keystroke on the voucher item grid into in-place editing: it decides whether
' the current cell may be typed into, then opens the overlay editor or pick list that suits the
' column and starts it with the typed character. The checks run in a fixed order: the wait flag,
' control keys, the per-column grdTypes table filled by SetParaCellTypes, a missing item name,
' then an earlier row without an item code. After that, the first matching column branch usually
' ends the handler. Form-level state links the branches: Itm_Srno is refreshed from the row's item
' name and later decides the parameter and serial-number branches, ConfigParam and tmpParaSetting
' carry the parameter setup, and vchData.GridInfo supplies item codes per row. The parameter,
' barcode-number and serial pickers build SQL text from values already entered, escaped through
' SqlLiteralText, and pass it to the loaders that fill their lists.
Imports CybeVia.MasterStuctures

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles KpGridW1.RowColKeyPress. Every editor is placed the same way. The cell's display
    ''' rectangle is in grid coordinates, and KpGridW1's Left and Top are added to it so the editor
    ''' lands over the cell in KpGridW1's container. The editor is focused before the key character
    ''' is written into it, so the character goes into the editor and not the grid. SelectionStart =
    ''' 1 then puts the caret after that single character, so the following keys append to it.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' With On Error Resume Next, any statement that throws is skipped and execution carries on
        ' with the next one. Failures in this handler never surface as exceptions, and code added
        ' here cannot rely on an exception to stop it.
        On Error Resume Next
        ' While WaitAsyncEnterResponse is set, every keystroke is ignored, so no editor can open
        ' while that flag is up.
        If WaitAsyncEnterResponse = True Then Exit Sub
        ' Tab (9), Enter (13) and Escape (27) are not treated as cell content; this handler leaves
        ' them alone and returns at once.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub
        ' SetParaCellTypes runs for the current row before grdTypes is read on the next line;
        ' grdTypes is indexed by column.
        SetParaCellTypes(KpGridW1.Grid.CurrentRow.Index)
        ' A column whose grdTypes entry is 0 takes no typing. The three QC quantity columns are
        ' the exception: they pass this gate whatever their grdTypes entry.
        If grdTypes(KpGridW1.Grid.CurrentCell.ColumnIndex) = 0 And Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_QC_MainQty And Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_QC_AltQty And Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_QC_SubQty Then Exit Sub
        ' The main quantity column is not typed into when the row's item serial number cell is
        ' visible.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSrno).Visible = True Then Exit Sub
        ' Until the row has an item name, a key in any other column moves the current cell to the
        ' item name column and is not used as input. When the current column is the item name
        ' itself, the handler goes on with an empty name.
        If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value) = 0 And Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName)
            KpGridW1.Focus()
            Exit Sub
        End If

        ' The first row has no earlier row to check. For later rows, an earlier row whose GridInfo
        ' ItemCode is 0 blocks typing. The message shows the current 0-based index, which equals
        ' the 1-based number of the earlier row. Example: typing on the fourth row (index 3) while
        ' the third row (index 2) has code 0 shows "S.No. - 3".
        If KpGridW1.Grid.CurrentRow.Index > 0 Then
            If vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index - 1).ItemCode = 0 Then
                ' YesNoClick is cleared before the dialog, so a value left from an earlier dialog
                ' is not carried forward.
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Invalid  Item Name" & " (S.No. - " & KpGridW1.Grid.CurrentRow.Index & ")"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                tmptestEnter_ProcessComplete = True
                KpGridW1.Focus()
                Exit Sub
            End If
        End If
        ' Itm_Srno is reloaded from the item whose code MasterName2Code finds for the row's name.
        ' The parameter, barcode-number and serial-number branches below read its ParameterDet and
        ' SerialNoWise flags. An empty name can only reach here in the item name column, and that
        ' column always leaves through one of the two item-name branches below. So those later
        ' branches only run after this reload.
        If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value) > 0 Then
            Itm_Srno = GALRAZO.NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, 6, 0), "", False, 0, 9, Nothing, 0, False, 0, False, False, 201, "", "", "", 1)
        End If

        ' The QC quantity columns open txtNumber, and only this branch also enables it. A minus
        ' sign (45) or a lowercase m (109) typed here does nothing.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_QC_MainQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_QC_AltQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_QC_SubQty Then
            If Asc(e.KeyChar) = 109 Or Asc(e.KeyChar) = 45 Then Exit Sub
            txtNumber.Enabled = True
            ' The text is cleared and the caret reset before the editor moves. The typed character
            ' is written only after focus, which replaces this empty text.
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            Exit Sub
        End If

        ' A broad set of price, tax and amount columns also opens txtNumber, again ignoring minus
        ' and m. Several of these columns, such as Discount1, NetAmt, AmtBeforTax and the cess and
        ' CGST columns, also appear in the next branch. Because this branch is tested first, those
        ' columns always stop here. For them, the SkipItmQty and voucher-type minus-sign rules of
        ' the next branch are not applied.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceAllUnit Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ConFAU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_FreeAU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ConFSU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_FreeSU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AfterDiscount _
            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceMU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceSU _
            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AmtBeforTax Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_IGSTPer Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_IGSTAmt Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTPer Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTAmt _
            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ACessIGSTPer Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ACessIGSTAmt Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTPer Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTAmt Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SGSTPer Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SGSTAmt Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TaxAmt Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt _
            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTPer Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTPer Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTAmt Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTPer Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ConFAU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ConFSU Then

            If Asc(e.KeyChar) = 109 Or Asc(e.KeyChar) = 45 Then Exit Sub
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            Exit Sub
        End If

        ' These quantity, list price, markup, discount and rate columns open txtNumber as well,
        ' subject to the SkipItmQty and minus-sign rules below. Only the columns not already
        ' caught by the previous branch reach it.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceAU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceSU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt _
          Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_IGSTPer _
           Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup2 _
           Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup4 _
           Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup5 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount1 _
           Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount3 _
           Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount5 _
            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_FreeMU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty _
            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_FreeQty _
            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ACessIGSTAmt Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ACessIGSTPer Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AfterDiscount Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty _
            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AmtBeforTax Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTAmt Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTPer Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTPer Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTAmt Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTPer Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ConFAU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ConFSU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RatePerUnit Then
            ' When the series has SkipItmQty set, only columns whose grdTypes entry is 2, plus the
            ' NetAmt column, stay typeable in this branch. Any other column returns without
            ' opening an editor.
            If VchSer.SkipItmQty = True And Not grdTypes(KpGridW1.Grid.CurrentCell.ColumnIndex) = 2 And Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt Then Exit Sub

            ' The three checks decide the minus sign alone. Voucher type 9 accepts it only when
            ' AllowSaleRetInSalesVch is on. Type 2 accepts it only when AllowPurcRetInPurVch is
            ' on. Every other type rejects it. Unlike the two previous branches, a lowercase m is
            ' not rejected here.
            If InventryVchtype = 9 And GlobalConstant.ConfInventoryVij.AllowSaleRetInSalesVch = False Then
                If Asc(e.KeyChar) = 45 Then Exit Sub
            End If

            If InventryVchtype = 2 And GlobalConstant.ConfInventoryVij.AllowPurcRetInPurVch = False Then
                If Asc(e.KeyChar) = 45 Then Exit Sub
            End If

            If Not InventryVchtype = 2 And Not InventryVchtype = 9 Then
                If Asc(e.KeyChar) = 45 Then Exit Sub
            End If

            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            Exit Sub
        End If

        ' The item name column opens the master list ListMasters unless POS mode with barcode
        ' picking is on. The two conditions here and in the next branch cover every combination of
        ' EnablePOS and PickBarcode, so the item name column always returns from one of them.
        If (VchSer.EnablePOS = False Or VchSer.udtPOSSetting.PickBarcode = False) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName Then
            ListMasters.TextBox1.Text = ""
            ListMasters.TextBox1.SelectionStart = 1
            ListMasters.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMasters.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMasters.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMasters.Visible = True
            ListMasters.Focus()
            ListMasters.TextBox1.Text = e.KeyChar
            ListMasters.TextBox1.SelectionStart = 1
            ' SendKeys queues a space and then a backspace. They are processed after this handler
            ' returns, by the control that then has focus, which is ListMasters. It therefore
            ' receives real key input after the seeded character, and its text ends up as the
            ' typed character again.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            Exit Sub
        End If

        ' With POS barcode picking on, the item name column takes a barcode in txtItemBarcode
        ' instead of a name from the list. No SendKeys follow here.
        If VchSer.EnablePOS = True And VchSer.udtPOSSetting.PickBarcode = True And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName Then
            txtItemBarcode.TextBox1.Text = ""
            txtItemBarcode.TextBox1.SelectionStart = 1
            txtItemBarcode.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtItemBarcode.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtItemBarcode.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtItemBarcode.Visible = True
            txtItemBarcode.Focus()
            txtItemBarcode.TextBox1.Text = e.KeyChar
            txtItemBarcode.TextBox1.SelectionStart = 1
            Exit Sub
        End If

        ' All three branches open the same free-text editor, txtDescription, in normal case. In
        ' effect, ItemAddFld1-3, HSNCode and TrackingID open it in every voucher type. BCN opens
        ' it only for the voucher types listed in the first condition. For other types, BCN falls
        ' through to the picker branches further down.
        If (InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10) _
             And (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemAddFld1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemAddFld2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemAddFld3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN) Then
            txtDescription.TextLoadType = TextLoadType.NormalCase
            txtDescription.TextBox1.Text = ""
            txtDescription.TextBox1.SelectionStart = 1
            txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDescription.Visible = True
            txtDescription.Focus()
            txtDescription.TextBox1.Text = e.KeyChar
            txtDescription.TextBox1.SelectionStart = 1
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TrackingID Then
            txtDescription.TextLoadType = TextLoadType.NormalCase
            txtDescription.TextBox1.Text = ""
            txtDescription.TextBox1.SelectionStart = 1
            txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDescription.Visible = True
            txtDescription.Focus()
            txtDescription.TextBox1.Text = e.KeyChar
            txtDescription.TextBox1.SelectionStart = 1
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemAddFld1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemAddFld2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemAddFld3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_HSNCode Then
            txtDescription.TextLoadType = TextLoadType.NormalCase
            txtDescription.TextBox1.Text = ""
            txtDescription.TextBox1.SelectionStart = 1
            txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDescription.Visible = True
            txtDescription.Focus()
            txtDescription.TextBox1.Text = e.KeyChar
            txtDescription.TextBox1.SelectionStart = 1
            Exit Sub
        End If

        ' The parameter columns open a plain editor or a predefined list. This happens when the
        ' dropdown is disabled globally or the item uses parameter details, and only for the
        ' listed voucher types. If the slot's Predefine value is neither 0 nor 1, nothing opens.
        ' The handler then falls through, so the picker branch below can still run for voucher
        ' types 40, 41 and 5.
        If (GlobalConstant.ConfInventoryVij.udtInvParameterDet.DisableDropDownList = True Or Itm_Srno.ParameterDet = True) And (InventryVchtype = 26 Or InventryVchtype = 12 Or InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 _
            ) And (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para5) Then
            ' The parameter group is taken from the current row's item code in vchData.GridInfo,
            ' not from the name in the cell.
            Dim MNCGrpCode As Long = C_MS.MasterCode2ParGrpCode(vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode)
            Dim tmpUdtItemMasterGrp As udtMasterItemGrp = LoadItemGrpMaster(MNCGrpCode)
            ' For an item-wise group the code is replaced by -1. That -1 is then used both for the
            ' predefined list and for loading ConfigParam.
            If tmpUdtItemMasterGrp.ParameterConfigType = ParamGrpType.ItemWise Then MNCGrpCode = -1
            ' The list's group code is set here, before the list is shown in the predefined branch
            ' below, so the list works with the same group as ConfigParam.
            txtParaPredifine.ListParameterGrpCode_CodeAllocate = MNCGrpCode
            ' ConfigParam is a form-level value. The picker branch below reads its SrNo and
            ' Predefine flags but does not reload it. It uses whatever ConfigParam holds at that
            ' moment, and this block sets that only when it is entered.
            ConfigParam = C_Config.LoadConfigParameter(MNCGrpCode)

            Dim ParaNumber As Integer = ConfigParam.SrNo
            Dim tmpParameterDropDown As Integer
            If tmpUdtItemMasterGrp.ParameterConfigType = ParamGrpType.UnitWise Then tmpParameterDropDown = ConfigParam.SrNo
            ' Slot i holds "max characters@@@@@predefine flag" for parameter i+1. Only the first
            ' SrNo slots are rewritten, so with SrNo = 2, slots 2 to 4 keep whatever
            ' tmpParaSetting held before. Example: ParaMaxChr2 = 20 and a Predefine2 value that
            ' Val reads as 1 give "20@@@@@1".
            For i As Integer = 0 To ConfigParam.SrNo - 1
                If i = 0 Then tmpParaSetting(i) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1
                If i = 1 Then tmpParaSetting(i) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2
                If i = 2 Then tmpParaSetting(i) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3
                If i = 3 Then tmpParaSetting(i) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4
                If i = 4 Then tmpParaSetting(i) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5
            Next

            Dim ParaVal As String()
            ' Exactly one of these lines matches, because this block is entered only for Para1 to
            ' Para5. The Split then gives ParaVal(0) as the character limit and ParaVal(1) as the
            ' flag, for example "20" and "1".
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Then ParaVal = Split(tmpParaSetting(0), "@@@@@")
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Then ParaVal = Split(tmpParaSetting(1), "@@@@@")
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Then ParaVal = Split(tmpParaSetting(2), "@@@@@")
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Then ParaVal = Split(tmpParaSetting(3), "@@@@@")
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para5 Then ParaVal = Split(tmpParaSetting(4), "@@@@@")

            ' Predefine 0 opens free text limited to ParaVal(0) characters. Predefine 1 opens the
            ' predefined list. Any other value opens nothing. The free-text and list branches
            ' both exit once their editor is open.
            If Val(ParaVal(1)) = 0 Then
                txtParaOpen.TextLoadType = TextLoadType.ProperCase
                txtParaOpen.TextMaxLength = ParaVal(0)
                txtParaOpen.TextBox1.SelectionStart = 1
                txtParaOpen.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaOpen.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaOpen.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaOpen.Visible = True
                txtParaOpen.Focus()
                txtParaOpen.TextBox1.Text = e.KeyChar
                txtParaOpen.TextBox1.SelectionStart = 1
                Exit Sub
            ElseIf Val(ParaVal(1)) = 1 Then
                ' The predefined list picks its parameter number from the column through
                ' ListLoadType. Its group code was already set above.
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para5 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.Text = e.KeyChar
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' Same space-then-backspace sequence as for ListMasters, processed by
                ' txtParaPredifine once this handler returns.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If

        ' This branch opens the batch/parameter picker. It builds a filter that drops every stock
        ' combination already entered in another grid row. For each row it appends "And (Para1 not in
        ' (p1,'') or Para2 not in (p2,'') ... )". Example: a row with Para1 Red and Para2 XL, the
        ' rest empty, excludes a Red/XL record. A Red/L record still passes. An empty value in a
        ' record matches the '' entry, so it counts as equal.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.DisableDropDownList = False And Itm_Srno.ParameterDet = True And (InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 10) And (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para5) Then

            ' This branch needs an item with parameter details, the dropdown enabled and one of
            ' the listed voucher types. A hidden BCN cell on the current row selects the
            ' parameters-only picker. A visible one selects the barcode-number picker in the Else
            ' part.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN).Visible = False Then
                ' Each list starts with two placeholder entries, so it is never empty even when no
                ' other row contributes values.
                Dim tmpPara1All As String = "'-99999','-99999'"
                Dim tmpPara2All As String = "'-99999','-99999'"
                Dim tmpPara3All As String = "'-99999','-99999'"
                Dim tmpPara4All As String = "'-99999','-99999'"
                Dim tmpPara5All As String = "'-99999','-99999'"

                ' The starting term is a row of "not in" tests against placeholders only. It is
                ' true for any ordinary parameter value, so the And chain built below starts from
                ' a term that excludes nothing.
                Dim tmpFndCndtn1 As String = "(Para1 not in ('-99999','-99999')"
                Dim tmpFndCndtn2 As String = " or Para2 not in ('-99999','-99999')"
                Dim tmpFndCndtn3 As String = " or Para3 not in ('-99999','-99999')"
                Dim tmpFndCndtn4 As String = " or Para4 not in ('-99999','-99999')"
                Dim tmpFndCndtn5 As String = " or Para5 not in ('-99999','-99999'))"

                Dim tmpFndCmd As String = tmpFndCndtn1 & tmpFndCndtn2 & tmpFndCndtn3 & tmpFndCndtn4 & tmpFndCndtn5

                ' Rows are scanned in grid order, and scanning stops at the first row whose Para1
                ' cell is empty. Rows after it are not considered even if filled. The current row
                ' is skipped, so its own values never exclude anything.
                For Each dr As DataGridViewRow In KpGridW1.Grid.Rows
                    If KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para1).Value = Nothing Then Exit For
                    If dr.Index = KpGridW1.Grid.CurrentCell.RowIndex Then Continue For

                    ' Each row starts with every parameter set to match only the empty string. The
                    ' slots covered by ConfigParam.SrNo then replace that with the row's own
                    ' value.
                    tmpFndCndtn1 = "(Para1 not in (" & "''"
                    tmpFndCndtn2 = " or Para2 not in (" & "''"
                    tmpFndCndtn3 = " or Para3 not in (" & "''"
                    tmpFndCndtn4 = " or Para4 not in (" & "''"
                    tmpFndCndtn5 = " or Para5 not in (" & "''"

                    ' The group code comes from that row's item. A predefined name is therefore
                    ' turned into a code within that row's own parameter group, which may differ
                    ' from the current row's.
                    Dim MNCGrpCode As Long = C_MS.MasterCode2ParGrpCode(vchData.GridInfo(dr.Index).ItemCode)
                    ' A predefined slot is written as '@#@#@#' followed by the code
                    ' MasterParaName2Code returns for the cell's name. A free-text slot is written
                    ' as the cell text with its quotes doubled. Slots at or beyond SrNo keep only
                    ' the empty-string entry.
                    For i As Integer = 0 To ConfigParam.SrNo - 1

                        If i = 0 And ConfigParam.Predefine1 = PredefineStatus.Yes Then
                            tmpPara1All = tmpPara1All & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para1).Value, 1, 0, MNCGrpCode) & "'"
                            tmpFndCndtn1 = "(Para1 not in (" & "'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para1).Value, 1, 0, MNCGrpCode) & "'"

                        ElseIf i = 1 And ConfigParam.Predefine2 = PredefineStatus.Yes Then
                            tmpPara2All = tmpPara2All & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para2).Value, 2, 0, MNCGrpCode) & "'"
                            tmpFndCndtn2 = " or Para2 not in (" & "'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para2).Value, 2, 0, MNCGrpCode) & "'"

                        ElseIf i = 2 And ConfigParam.Predefine3 = PredefineStatus.Yes Then
                            tmpPara3All = tmpPara3All & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para3).Value, 3, 0, MNCGrpCode) & "'"
                            tmpFndCndtn3 = " or Para3 not in (" & "'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para3).Value, 3, 0, MNCGrpCode) & "'"

                        ElseIf i = 3 And ConfigParam.Predefine4 = PredefineStatus.Yes Then
                            tmpPara4All = tmpPara4All & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para4).Value, 4, 0, MNCGrpCode) & "'"
                            tmpFndCndtn4 = " or Para4 not in (" & "'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para4).Value, 4, 0, MNCGrpCode) & "'"

                        ElseIf i = 4 And ConfigParam.Predefine5 = PredefineStatus.Yes Then
                            tmpPara5All = tmpPara5All & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para5).Value, 5, 0, MNCGrpCode) & "'"
                            tmpFndCndtn5 = " or Para5 not in (" & "'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para5).Value, 5, 0, MNCGrpCode) & "'"

                        ElseIf i = 0 Then
                            tmpPara1All = tmpPara1All & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para1).Value) & "'"
                            tmpFndCndtn1 = "(Para1 not in (" & "'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para1).Value) & "'"

                        ElseIf i = 1 Then
                            tmpPara2All = tmpPara2All & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para2).Value) & "'"
                            tmpFndCndtn2 = " or Para2 not in (" & "'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para2).Value) & "'"

                        ElseIf i = 2 Then
                            tmpPara3All = tmpPara3All & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para3).Value) & "'"
                            tmpFndCndtn3 = " or Para3 not in (" & "'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para3).Value) & "'"

                        ElseIf i = 3 Then
                            tmpPara4All = tmpPara4All & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para4).Value) & "'"
                            tmpFndCndtn4 = " or Para4 not in (" & "'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para4).Value) & "'"

                        ElseIf i = 4 Then
                            tmpPara5All = tmpPara5All & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para5).Value) & "'"
                            tmpFndCndtn5 = " or Para5 not in (" & "'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para5).Value) & "'"
                        End If
                    Next

                    ' After the slot loop, each list gets the raw cell text and an empty string as
                    ' well. So a predefined slot holds both its coded and its plain form. Example:
                    ' Para2 "XL" on a free-text slot turns "'-99999','-99999'" into
                    ' "'-99999','-99999','XL','XL',''".
                    tmpPara1All = tmpPara1All & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para1).Value) & "'" & "," & "''"
                    tmpPara2All = tmpPara2All & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para2).Value) & "'" & "," & "''"
                    tmpPara3All = tmpPara3All & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para3).Value) & "'" & "," & "''"
                    tmpPara4All = tmpPara4All & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para4).Value) & "'" & "," & "''"
                    tmpPara5All = tmpPara5All & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para5).Value) & "'" & "," & "''"

                    ' Closes each "not in" with an extra empty-string entry and adds the row's
                    ' five tests, joined by Or, after an And. A record must therefore differ from
                    ' every scanned row in at least one parameter to pass.
                    tmpFndCmd = tmpFndCmd & " " & "And" & " " & tmpFndCndtn1 & "," & "''" & ")" & tmpFndCndtn2 & "," & "''" & ")" & tmpFndCndtn3 & "," & "''" & ")" & tmpFndCndtn4 & "," & "''" & ")" & tmpFndCndtn5 & "," & "''" & "))"
                Next
                ' The whole chain is wrapped in one outer pair of parentheses, so its Ands and Ors
                ' form a single grouped term.
                tmpFndCmd = "(" & " " & tmpFndCmd & " " & ")"

                ' The filter goes in the argument slot after the unit name, followed by the Para2
                ' to Para5 lists. The picker works on the current row's item, material centre and
                ' first bin, and gets the 1-based row number (RowIndex + 1).
                Call LoadAdjustParameter(RefListParaAdjust, vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode, GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter, ModVchCode, vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).MainUnitName, tmpFndCmd, tmpPara2All, tmpPara3All, tmpPara4All, tmpPara5All, vchData.VchDate, False, vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).MatCentCode, vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).udtVchItemMCBinRef(0).Bin, KpGridW1.Grid.CurrentCell.RowIndex + 1)

                txtParaAdjust.Text = ""
                txtParaAdjust.SelectionStart = 1
                txtParaAdjust.Visible = True
                txtParaAdjust.Size = KpGridW1.Grid.CurrentCell.Size
                txtParaAdjust.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaAdjust.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaAdjust.Focus()
                ' The pick list spans the whole grid width from KpGridW1's left edge and sits 5
                ' pixels below the search box. The search box keeps the current cell's size and
                ' position.
                RefListParaAdjust.Left = KpGridW1.Left
                RefListParaAdjust.Top = txtParaAdjust.Top + txtParaAdjust.Height + 5
                RefListParaAdjust.Visible = True
                RefListParaAdjust.Width = KpGridW1.Width
                txtParaAdjust.Visible = True
                txtParaAdjust.Focus()
                txtParaAdjust.Text = e.KeyChar
                txtParaAdjust.SelectionStart = 1
                ' As with the other lists, a queued space and backspace reach txtParaAdjust after
                ' the seeded character.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            Else
                ' The outer condition already requires ParameterDet, so in practice this test
                ' turns on the visible BCN cell alone.
                If Itm_Srno.ParameterDet = True And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN).Visible = True Then
                    Dim tmpPara1All As String = "'-99999','-99999'"
                    Dim tmpPara2All As String = "'-99999','-99999'"
                    Dim tmpPara3All As String = "'-99999','-99999'"
                    Dim tmpPara4All As String = "'-99999','-99999'"
                    Dim tmpPara5All As String = "'-99999','-99999'"
                    ' Same scheme as the parameters-only picker, with a sixth term for BCN. A
                    ' record is excluded only when its BCN also matches a scanned row.
                    Dim tmpBCNAll As String = "'-99999','-99999'"

                    Dim tmpFndCndtn1 As String = "(Para1 not in ('-99999','-99999')"
                    Dim tmpFndCndtn2 As String = " or Para2 not in ('-99999','-99999')"
                    Dim tmpFndCndtn3 As String = " or Para3 not in ('-99999','-99999')"
                    Dim tmpFndCndtn4 As String = " or Para4 not in ('-99999','-99999')"
                    Dim tmpFndCndtn5 As String = " or Para5 not in ('-99999','-99999')"
                    Dim tmpFndCndtn6 As String = " or BCN not in ('-99999','-99999'))"

                    Dim tmpFndCmd As String = tmpFndCndtn1 & tmpFndCndtn2 & tmpFndCndtn3 & tmpFndCndtn4 & tmpFndCndtn5 & tmpFndCndtn6

                    For Each dr As DataGridViewRow In KpGridW1.Grid.Rows
                        If KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para1).Value = Nothing Then Exit For
                        If dr.Index = KpGridW1.Grid.CurrentCell.RowIndex Then Continue For

                        tmpFndCndtn1 = "(Para1 not in (" & "''"
                        tmpFndCndtn2 = " or Para2 not in (" & "''"
                        tmpFndCndtn3 = " or Para3 not in (" & "''"
                        tmpFndCndtn4 = " or Para4 not in (" & "''"
                        tmpFndCndtn5 = " or Para5 not in (" & "''"
                        tmpFndCndtn6 = " or BCN not in (" & "''"

                        Dim MNCGrpCode As Long = C_MS.MasterCode2ParGrpCode(vchData.GridInfo(dr.Index).ItemCode)

                        ' The row's BCN is escaped like any free-text value. It is set before the
                        ' slot loop because it does not depend on ConfigParam.SrNo.
                        tmpBCNAll = tmpBCNAll & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_BCN).Value) & "'"
                        tmpFndCndtn6 = " or BCN not in (" & "'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_BCN).Value) & "'"

                        For i As Integer = 0 To ConfigParam.SrNo - 1
                            If i = 0 And ConfigParam.Predefine1 = PredefineStatus.Yes Then
                                tmpPara1All = tmpPara1All & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para1).Value, 1, 0, MNCGrpCode) & "'"
                                tmpFndCndtn1 = "(Para1 not in (" & "'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para1).Value, 1, 0, MNCGrpCode) & "'"

                            ElseIf i = 1 And ConfigParam.Predefine2 = PredefineStatus.Yes Then
                                tmpPara2All = tmpPara2All & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para2).Value, 2, 0, MNCGrpCode) & "'"
                                tmpFndCndtn2 = " or Para2 not in (" & "'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para2).Value, 2, 0, MNCGrpCode) & "'"

                            ElseIf i = 2 And ConfigParam.Predefine3 = PredefineStatus.Yes Then
                                tmpPara3All = tmpPara3All & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para3).Value, 3, 0, MNCGrpCode) & "'"
                                tmpFndCndtn3 = " or Para3 not in (" & "'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para3).Value, 3, 0, MNCGrpCode) & "'"

                            ElseIf i = 3 And ConfigParam.Predefine4 = PredefineStatus.Yes Then
                                tmpPara4All = tmpPara4All & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para4).Value, 4, 0, MNCGrpCode) & "'"
                                tmpFndCndtn4 = " or Para4 not in (" & "'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para4).Value, 4, 0, MNCGrpCode) & "'"

                            ElseIf i = 4 And ConfigParam.Predefine5 = PredefineStatus.Yes Then
                                tmpPara5All = tmpPara5All & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para5).Value, 5, 0, MNCGrpCode) & "'"
                                tmpFndCndtn5 = " or Para5 not in (" & "'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para5).Value, 5, 0, MNCGrpCode) & "'"

                            ElseIf i = 0 Then
                                tmpPara1All = tmpPara1All & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para1).Value) & "'"
                                tmpFndCndtn1 = "(Para1 not in (" & "'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para1).Value) & "'"

                            ElseIf i = 1 Then
                                tmpPara2All = tmpPara2All & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para2).Value) & "'"
                                tmpFndCndtn2 = " or Para2 not in (" & "'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para2).Value) & "'"

                            ElseIf i = 2 Then
                                tmpPara3All = tmpPara3All & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para3).Value) & "'"
                                tmpFndCndtn3 = " or Para3 not in (" & "'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para3).Value) & "'"

                            ElseIf i = 3 Then
                                tmpPara4All = tmpPara4All & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para4).Value) & "'"
                                tmpFndCndtn4 = " or Para4 not in (" & "'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para4).Value) & "'"

                            ElseIf i = 4 Then
                                tmpPara5All = tmpPara5All & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para5).Value) & "'"
                                tmpFndCndtn5 = " or Para5 not in (" & "'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para5).Value) & "'"
                            End If
                        Next

                        tmpPara1All = tmpPara1All & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para1).Value) & "'" & "," & "''"
                        tmpPara2All = tmpPara2All & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para2).Value) & "'" & "," & "''"
                        tmpPara3All = tmpPara3All & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para3).Value) & "'" & "," & "''"
                        tmpPara4All = tmpPara4All & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para4).Value) & "'" & "," & "''"
                        tmpPara5All = tmpPara5All & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_Para5).Value) & "'" & "," & "''"
                        tmpBCNAll = tmpBCNAll & ",'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_BCN).Value) & "'" & "," & "''"

                        ' For a row with BCN "B100", Para1 "Red" on a free-text slot and SrNo = 1,
                        ' the added term is "And (Para1 not in ('Red','') or Para2 not in ('','')
                        ' or Para3 not in ('','') or Para4 not in ('','') or Para5 not in ('','')
                        ' or BCN not in ('B100',''))". A Red/B100 record fails it, while a
                        ' Red/B200 record passes.
                        tmpFndCmd = tmpFndCmd & " " & "And" & " " & tmpFndCndtn1 & "," & "''" & ")" & tmpFndCndtn2 & "," & "''" & ")" & tmpFndCndtn3 & "," & "''" & ")" & tmpFndCndtn4 & "," & "''" & ")" & tmpFndCndtn5 & "," & "''" & ")" & tmpFndCndtn6 & "," & "''" & "))"
                    Next
                    tmpFndCmd = "(" & " " & tmpFndCmd & " " & ")"

                    ' Beyond the arguments of the parameters-only picker, this call adds the fixed
                    ' values 9 and 0 and the ParaTag column positions for search, BCN, the five
                    ' parameters and MRP.
                    Call LoadAdjustParameter_BCN(RefListParaAdjust, vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode, GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter, ModVchCode, vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).MainUnitName, tmpFndCmd, tmpPara2All, tmpPara3All, tmpPara4All, tmpPara5All, vchData.VchDate, False, vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).MatCentCode, vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).udtVchItemMCBinRef(0).Bin, KpGridW1.Grid.CurrentCell.RowIndex + 1, 9, 0, ParaTag_Search, ParaTag_BCN, ParaTag_Par1, ParaTag_Par2, ParaTag_Par3, ParaTag_Par4, ParaTag_Par5, ParaTag_MRP)

                    txtParaAdjust.Text = ""
                    txtParaAdjust.SelectionStart = 1
                    txtParaAdjust.Visible = True
                    txtParaAdjust.Size = KpGridW1.Grid.CurrentCell.Size
                    txtParaAdjust.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaAdjust.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaAdjust.Focus()
                    RefListParaAdjust.Left = KpGridW1.Left
                    RefListParaAdjust.Top = txtParaAdjust.Top + txtParaAdjust.Height + 5
                    RefListParaAdjust.Visible = True
                    RefListParaAdjust.Width = KpGridW1.Width
                    txtParaAdjust.Visible = True
                    txtParaAdjust.Focus()
                    txtParaAdjust.Text = e.KeyChar
                    txtParaAdjust.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If
            ' Any key in this branch returns here, whether or not a picker was opened.
            Exit Sub
        End If

        ' The serial-number column of a serial-wise item, in the listed voucher types, opens a
        ' pick list of serial numbers (RefList).
        If Itm_Srno.SerialNoWise = True And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemSrno And (InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 _
            ) Then
            ' A serial row must carry a quantity of exactly 1. Any other Qty value shows a
            ' mismatch message naming the item.
            If (InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10) And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Qty).Value <> 1 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Qty of item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmName).Value & "  is Mismatched."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' YesNoClick is reset to 0 before the dialog. Only a value other than 0 or 27 left
                ' after the dialog lets the picker open despite the mismatch.
                If YesNoClick = 27 Or YesNoClick = 0 Then KpGridW1.Focus() : Exit Sub
            End If

            ' The list starts with two placeholders, then collects serials already recorded for
            ' this voucher and serials present in the grid. Example: stored S1 and S2 plus grid S3
            ' give "'-99999','-22222','S1','S2','S3'".
            Dim tmpCmd As String = "'-99999','-22222'"
            Dim rsInv As New ADODB.Recordset
            ' Reads the serials saved for this form, voucher type and code, and the default bin of
            ' the voucher's material centre, in GridSN order. FormID has its quotes doubled; the
            ' numeric values are inserted as they are.
            rsInv = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM VchItemSerialNumer " & " where  FormID = '" & Replace(FormID, "'", "''") & "' and " & "  vchtype = " & vchData.VchType & " and " & " vchcode = " & vchData.VchCode & " and " & " bincode = " & C_MS.MasterMC2BinDefCode(vchData.MatCent) & " order by GridSN ", 1)
            Do Until rsInv.EOF
                tmpCmd = tmpCmd & "," & "'" & SqlLiteralText(rsInv("SerialNo").Value) & "'"
                rsInv.MoveNext()
            Loop
            rsInv.Close()
            ' Grid serials are added until the first row with an empty serial cell. This includes
            ' the current row's own serial, if it has one.
            For Each dr As DataGridViewRow In KpGridW1.Grid.Rows
                If KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_ItemSrno).Value = Nothing Then Exit For
                tmpCmd = tmpCmd & "," & "'" & SqlLiteralText(KpGridW1.Grid.Rows(dr.Index).Cells(GrdTag_ItemSrno).Value) & "'"
            Next

            ' The current row's item and material centre, the default bin and the collected list
            ' decide which serials LoadPendingItemSrNo puts into RefList.
            LoadPendingItemSrNo(RefList, vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode, vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).MatCentCode, C_MS.MasterMC2BinDefCode(vchData.MatCent), tmpCmd, False)

            txtRefList.Text = ""
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True
            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefList.Focus()
            txtRefList.Text = e.KeyChar
            txtRefList.SelectionStart = 1
            ' The list opens 5 pixels under the search box, aligned with the cell's left edge, and
            ' 300 pixels wider than the cell.
            RefList.Top = txtRefList.Top + txtRefList.Height + 5
            RefList.Visible = True
            RefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            RefList.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width + 300
            Exit Sub
        Else
            ' When the serial picker does not apply but the item is serial-wise, txtItemSerialNo
            ' opens over the current cell. No Exit Sub follows, so the column checks below still
            ' run afterwards.
            If Itm_Srno.SerialNoWise = True Then
                txtItemSerialNo.Text = ""
                txtItemSerialNo.TextBox1.SelectionStart = 1
                txtItemSerialNo.Visible = True
                txtItemSerialNo.Size = KpGridW1.Grid.CurrentCell.Size
                txtItemSerialNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtItemSerialNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtItemSerialNo.Focus()
                txtItemSerialNo.TextBox1.Text = e.KeyChar
                txtItemSerialNo.TextBox1.SelectionStart = 1
            End If
        End If

        ' The material centre column opens ListMC, but only while txtMatCent is hidden and the
        ' item does not freeze its material centre.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And txtMatCent.Visible = False Then
            Dim MNCCode As Long = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmName).Value, 6, 0)
            With KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmName)
                Dim tmpMaterialCentreName As String = .Value
                ' The item-name cell's text goes to LoadItemInfo_Vch with the voucher date, and
                ' the same variable is then written back into that cell.
                Dim tmpItmInfo As GALRAZO.NewMasterService.udtMasterItem = GALRAZO.NewMasterService.LoadItemInfo_Vch(MNCCode, tmpMaterialCentreName, True, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
                .Value = tmpMaterialCentreName
                Dim udtMasterItem As GALRAZO.NewMasterService.udtMasterItem = tmpItmInfo
                ' With FreezeMC set the handler returns here, so the material centre cannot be
                ' changed by typing.
                If udtMasterItem.FreezeMC = True Then Exit Sub
            End With
            ListMC.TextBox1.Text = ""
            ListMC.TextBox1.SelectionStart = 1
            ListMC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMC.Visible = True
            ListMC.Focus()
            ListMC.TextBox1.Text = e.KeyChar
            ListMC.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            Exit Sub
        End If

        ' The unit list always starts with the main unit. The alternate unit is added when it
        ' differs from the main unit, and the sub unit when it differs from the alternate unit.
        ' Example: main Box, alternate Box, sub Pcs gives Box and Pcs; all three equal gives only
        ' Box.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit Then
            ListPriceOn.TextBox1.Text = ""
            ListPriceOn.TextBox1.SelectionStart = 1
            ListPriceOn.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListPriceOn.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListPriceOn.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListPriceOn.Visible = True
            ListPriceOn.ListBox1.Items.Clear()
            ListPriceOn.ListBox1.Items.Add(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value)
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then ListPriceOn.ListBox1.Items.Add(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value)
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then ListPriceOn.ListBox1.Items.Add(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value)
            ListPriceOn.Focus()
            ListPriceOn.TextBox1.Text = e.KeyChar
            ListPriceOn.TextBox1.SelectionStart = 1
            ' Only a space is queued here, with no backspace. ListPriceOn therefore gets the
            ' seeded character followed by a space.
            SendKeys.Send(" ")
        End If

        ' The multi-price name column opens txtPriceCate, seeded like the other editors and
        ' followed by one queued space.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemMultiPriceName Then
            txtPriceCate.TextBox1.Text = ""
            txtPriceCate.TextBox1.SelectionStart = 1
            txtPriceCate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtPriceCate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtPriceCate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtPriceCate.Visible = True
            txtPriceCate.Focus()
            txtPriceCate.TextBox1.Text = e.KeyChar
            txtPriceCate.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        End If

        ' The free-unit column uses the same unit list as the unit column, built by the same rule.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_FreeUnit Then
            ListPriceOn.TextBox1.Text = ""
            ListPriceOn.TextBox1.SelectionStart = 1
            ListPriceOn.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListPriceOn.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListPriceOn.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListPriceOn.Visible = True
            ListPriceOn.ListBox1.Items.Clear()
            ListPriceOn.ListBox1.Items.Add(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value)
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then ListPriceOn.ListBox1.Items.Add(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value)
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then ListPriceOn.ListBox1.Items.Add(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value)
            ListPriceOn.Focus()
            ListPriceOn.TextBox1.Text = e.KeyChar
            ListPriceOn.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        End If

        ' The current row's units are compared here, so the list opens only when the refill
        ' below gives more than one unit.
        If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PerUnitSelection Then
            ListPriceOn.TextBox1.Text = ""
            ListPriceOn.TextBox1.SelectionStart = 1
            ListPriceOn.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListPriceOn.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListPriceOn.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListPriceOn.Visible = True
            ListPriceOn.ListBox1.Items.Clear()
            ListPriceOn.ListBox1.Items.Add(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value)
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then ListPriceOn.ListBox1.Items.Add(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value)
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then ListPriceOn.ListBox1.Items.Add(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value)
            ListPriceOn.Focus()
            ListPriceOn.TextBox1.Text = e.KeyChar
            ListPriceOn.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        End If

    End Sub

    ''' <summary>
    ''' Turns any cell value into text safe to place between single quotes in SQL. Concatenating
    ''' with "" makes Nothing an empty string, and each quote is doubled, so O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function SqlLiteralText(value As Object) As String
        Return Replace("" & value, "'", "''")
    End Function
End Class
