' Turns a printable key press in the consumed-items grid into an editor opened over the current
' cell, with the typed character as its first character. The handler first drops keys it never
' acts on and checks that the previous row has an item. It then picks an editor by column and
' voucher type, positions it over the cell and focuses it. Most branches end the handler, so a
' column that appears in more than one test is handled only by the first branch it reaches. The
' parameter and serial-number branches first build quoted SQL value lists, from the grid rows and
' from serials already saved for the voucher, and pass them to list loaders. The handler reads and
' writes form-level state: vchData.GridInfoConsumed, ConfigParam, tmpParaSetting, YesNoClick, and
' the contents of ListPriceOnConsumed.
Imports ADODB
Imports CybeVia.MasterStuctures
Imports GALRAZO.NewMasterService
Imports GALRAZO.MasterService
Imports System.Math
Partial Public Class frmInventryVch
    Inherits Form

    ''' <summary>
    ''' The key press is not written into the grid cell. Each branch opens an overlay control
    ''' (number box, list, barcode box, text box or reference list), places it on the cell and gives
    ''' it focus. The overlay's own handlers then carry the value back.
    ''' </summary>
    Private Sub KpGridConsumed_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridConsumed.RowColKeyPress
        ' Any exception raised below is caught by the empty Catch at the end. This includes a
        ' missing current cell or row, an index outside an array, and a failed query or
        ' conversion. In each of those cases the key press does nothing and no message is shown.
        Try
            ' For this voucher type no key in the consumed grid opens an editor.
            If txtType2.ListBox1.Text = "Bundle Stk.Jrnl" Then Exit Sub

            ' Key codes 9, 13 and 27 (Tab, Enter, Escape) end the handler here. Only other
            ' characters reach the column checks.
            If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub
            ' grdTypes is indexed by grid column. A column marked Ignore never gets an editor from
            ' typing.
            If grdTypes(KpGridConsumed.Grid.CurrentCell.ColumnIndex) = GridTypes.Ignore Then Exit Sub
            ' When the serial-number cell of this row is visible, the main quantity cannot be
            ' typed.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItemSrno).Visible = True Then Exit Sub

            ' The first row has no row above it, so it is never checked here.
            If KpGridConsumed.Grid.CurrentRow.Index > 0 Then
                ' If the row above has no item (ItemCode 0), the handler refuses to open an
                ' editor. The message number is the current row index, which is the 1-based number
                ' of the row above. For example, typing in row index 3 checks index 2 and reports
                ' "S.No. - 3".
                If vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index - 1).ItemCode = 0 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Invalid  Item Name (S.No. - " & KpGridConsumed.Grid.CurrentRow.Index & ")"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    ' Set only on this rejection path, just before focus goes back to the grid.
                    tmptestEnter_ProcessComplete = True
                    KpGridConsumed.Focus()
                    Exit Sub
                End If
            End If

            ' These are the numeric columns handled first. Some of them (Discount1, NetAmt,
            ' IGSTPer, the conversion factors and others) also appear in the next list. Because
            ' this branch always exits, those columns never reach the SkipItmQty and sale-return
            ' checks below. Some indices appear twice in this list, which changes nothing.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceAllUnit Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ConFAU Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_FreeAU Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ConFSU Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_FreeSU Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount1 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_AfterDiscount Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceMU Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAU Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceSU Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_AmtBeforTax Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_IGSTPer Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_IGSTAmt Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTPer Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTAmt Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ACessIGSTPer Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ACessIGSTAmt Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTPer Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTAmt Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_SGSTPer Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_SGSTAmt Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_TaxAmt Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTPer Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTPer Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTAmt Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTPer Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ConFAU Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ConFSU Then
                ' Codes 109 and 45 ('-') end the handler, so a minus sign can never start an entry
                ' in these columns.
                If Asc(e.KeyChar) = 109 Or Asc(e.KeyChar) = 45 Then 'if neg no not allow
                    Exit Sub
                End If
                ' The box is cleared and then seeded with the pressed key. The first typed
                ' character is therefore the start of the new value, not appended to an old one.
                txtNumberConsumed.TextBox1.Text = ""
                txtNumberConsumed.TextBox1.SelectionStart = 1
                ' GetCellDisplayRectangle is relative to the inner grid. Adding the outer
                ' control's Left and Top places the editor over the cell in the parent's
                ' coordinates. Width matches the cell; height is left as it is.
                txtNumberConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                txtNumberConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                txtNumberConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                txtNumberConsumed.Visible = True
                txtNumberConsumed.Focus()
                ' SelectionStart = 1 after seeding puts the caret after the single seeded
                ' character, so typing continues rather than replacing it.
                txtNumberConsumed.TextBox1.Text = e.KeyChar
                txtNumberConsumed.TextBox1.SelectionStart = 1
                Exit Sub
            End If

            ' Second group of numeric columns: quantities, free quantities, list prices, markups,
            ' discounts, alternate quantity and rate per unit.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceAU Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceSU Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_IGSTPer Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Markup1 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Markup2 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Markup3 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Markup4 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Markup5 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount1 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount2 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount3 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount4 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount5 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_FreeMU Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_FreeQty Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ACessIGSTAmt Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ACessIGSTPer Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_AfterDiscount Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_AmtBeforTax Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTAmt Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTPer Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTPer Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTAmt Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTPer Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ConFAU Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ConFSU Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_RatePerUnit Then
                ' With the series set to skip item quantity, typing is refused in every column of
                ' this group except those of DiscountSlab grid type and the net amount column.
                If VchSer.SkipItmQty = True And grdTypes(KpGridConsumed.Grid.CurrentCell.ColumnIndex) <> GridTypes.DiscountSlab And KpGridConsumed.Grid.CurrentCell.ColumnIndex <> GrdTag_NetAmt Then Exit Sub
                ' A leading minus is accepted here only when the sale-return-in-sales-voucher
                ' setting is on. Otherwise the '-' key opens nothing.
                If ConfInventoryVij.AllowSaleRetInSalesVch = False AndAlso Asc(e.KeyChar) = 45 Then Exit Sub
                txtNumberConsumed.TextBox1.Text = ""
                txtNumberConsumed.TextBox1.SelectionStart = 1
                txtNumberConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                txtNumberConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                txtNumberConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                txtNumberConsumed.Visible = True
                txtNumberConsumed.Focus()
                txtNumberConsumed.TextBox1.Text = e.KeyChar
                txtNumberConsumed.TextBox1.SelectionStart = 1
                Exit Sub
            End If


            ' The item-name column uses the master list unless POS is on with barcode picking.
            ' This condition and the next are exact opposites, so exactly one of them handles the
            ' item-name column.
            If (VchSer.EnablePOS = False OrElse VchSer.udtPOSSetting.PickBarcode = False) AndAlso KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName Then
                ListMastersConsumed.TextBox1.Text = ""
                ListMastersConsumed.TextBox1.SelectionStart = 1
                ListMastersConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                ListMastersConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                ListMastersConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                ListMastersConsumed.Visible = True
                ListMastersConsumed.Focus()
                ListMastersConsumed.TextBox1.Text = e.KeyChar
                ListMastersConsumed.TextBox1.SelectionStart = 1
                ' SendKeys queues a space and then a backspace to the focused list box. The text
                ' ends up as the typed character again, but the control receives two edits, which
                ' lets any text-change handling run on that character.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If

            ' POS with barcode picking: the typed character starts a barcode entry instead of a
            ' name search.
            If VchSer.EnablePOS AndAlso VchSer.udtPOSSetting.PickBarcode AndAlso KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName Then
                txtItemBarcodeConsumed.TextBox1.Text = ""
                txtItemBarcodeConsumed.TextBox1.SelectionStart = 1
                txtItemBarcodeConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                txtItemBarcodeConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                txtItemBarcodeConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                txtItemBarcodeConsumed.Visible = True
                txtItemBarcodeConsumed.Focus()
                txtItemBarcodeConsumed.TextBox1.Text = e.KeyChar
                txtItemBarcodeConsumed.TextBox1.SelectionStart = 1
                Exit Sub
            End If

            ' For these voucher types the three additional item fields and the BCN column open the
            ' free-text description box. PurchaseScrap, PurchaseReturn and PurchaseOrder are also
            ' in the later BCN/parameter list. For those types, BCN is handled here and never
            ' reaches the later adjustment list.
            If (InventryVchtype = VoucherType.GoodsSaleInvoice Or InventryVchtype = VoucherType.SaleConsigmentOut Or InventryVchtype = VoucherType.CashMemo Or InventryVchtype = VoucherType.RetailSale Or InventryVchtype = VoucherType.PurchaseScrap Or InventryVchtype = VoucherType.PurchaseReturn Or InventryVchtype = VoucherType.ChallanSale Or InventryVchtype = VoucherType.GoodsPurchaseInvoice Or InventryVchtype = VoucherType.PurchaseConsigmentQuery Or InventryVchtype = VoucherType.Taxinvoice Or InventryVchtype = VoucherType.PurchaseOrder) Then
                If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ItemAddFld1 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ItemAddFld2 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ItemAddFld3 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_BCN Then
                    ' NormalCase is set on every opening because the same description box is
                    ' reused by the tracking-ID branch below.
                    txtDescriptionConsumed.TextLoadType = TextLoadType.NormalCase
                    txtDescriptionConsumed.TextBox1.Text = ""
                    txtDescriptionConsumed.TextBox1.SelectionStart = 1
                    txtDescriptionConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                    txtDescriptionConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                    txtDescriptionConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                    txtDescriptionConsumed.Visible = True
                    txtDescriptionConsumed.Focus()
                    txtDescriptionConsumed.TextBox1.Text = e.KeyChar
                    txtDescriptionConsumed.TextBox1.SelectionStart = 1
                    Exit Sub
                End If
            End If

            ' Tracking ID opens the description box for every voucher type, not only the types
            ' listed above.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_TrackingID Then
                txtDescriptionConsumed.TextLoadType = TextLoadType.NormalCase
                txtDescriptionConsumed.TextBox1.Text = ""
                txtDescriptionConsumed.TextBox1.SelectionStart = 1
                txtDescriptionConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                txtDescriptionConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                txtDescriptionConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                txtDescriptionConsumed.Visible = True
                txtDescriptionConsumed.Focus()
                txtDescriptionConsumed.TextBox1.Text = e.KeyChar
                txtDescriptionConsumed.TextBox1.SelectionStart = 1
                Exit Sub
            End If

            'Sale Paras Should Not Show  ( FIFO Based Paras)
            If (InventryVchtype = VoucherType.GoodsSaleInvoice Or InventryVchtype = VoucherType.SaleConsigmentOut Or InventryVchtype = VoucherType.CashMemo Or InventryVchtype = VoucherType.RetailSale Or InventryVchtype = VoucherType.PurchaseScrap Or InventryVchtype = VoucherType.PurchaseReturn Or InventryVchtype = VoucherType.ChallanSale Or InventryVchtype = VoucherType.GoodsPurchaseInvoice Or InventryVchtype = VoucherType.PurchaseConsigmentQuery Or InventryVchtype = VoucherType.Taxinvoice Or InventryVchtype = VoucherType.SaleOrder) AndAlso (KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para5) Then
                ' The parameter group comes from the current row's item code in
                ' vchData.GridInfoConsumed. The grid row and that array are read by the same
                ' index.
                Dim tmpParaGC As Int64 = C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).ItemCode)
                Dim udtItmGrp As udtMasterItemGrp = LoadItemGrpMaster(tmpParaGC)
                ' A group whose ParameterConfigType is 0 is replaced by -1. The -1 code is also
                ' stored on the predefined list, so both the list and the configuration load use
                ' the code chosen here.
                If udtItmGrp.ParameterConfigType = 0 Then tmpParaGC = -1
                txtParaPredifineConsumed.ListParameterGrpCode_CodeAllocate = tmpParaGC
                ' ConfigParam is a form-level field. It is overwritten here and again per row in
                ' the adjustment branch below.
                ConfigParam = C_Config.LoadConfigParameter(tmpParaGC)
                Dim tmpNoPara As Integer = ConfigParam.SrNo
                If udtItmGrp.ParameterConfigType = 1 Then tmpNoPara = ConfigParam.SrNo
                'Display Data Accordingly

                'Display Data Accordingly
                Dim ParaCnt As Integer
                ' Each configured parameter slot becomes "maxchars@@@@@predefineflag".
                ' tmpParaSetting is not cleared first, so slots at or above SrNo keep whatever an
                ' earlier key press stored. If ConfigParam.SrNo is 0, the loop body does not run.
                For ParaCnt = 0 To ConfigParam.SrNo - 1
                    If ParaCnt = 0 Then tmpParaSetting(ParaCnt) = CStr(ConfigParam.ParaMaxChr1) & "@@@@@" & ConfigParam.Predefine1
                    If ParaCnt = 1 Then tmpParaSetting(ParaCnt) = CStr(ConfigParam.ParaMaxChr2) & "@@@@@" & ConfigParam.Predefine2
                    If ParaCnt = 2 Then tmpParaSetting(ParaCnt) = CStr(ConfigParam.ParaMaxChr3) & "@@@@@" & ConfigParam.Predefine3
                    If ParaCnt = 3 Then tmpParaSetting(ParaCnt) = CStr(ConfigParam.ParaMaxChr4) & "@@@@@" & ConfigParam.Predefine4
                    If ParaCnt = 4 Then tmpParaSetting(ParaCnt) = CStr(ConfigParam.ParaMaxChr5) & "@@@@@" & ConfigParam.Predefine5
                Next ParaCnt
                Dim ParaArr() As String
                ' Only the entry for the current column is split. For example, ParaMaxChr2 = 20
                ' and Predefine2 = 0 give "20@@@@@0", so ParaArr is {"20","0"}: an open text box
                ' limited to 20 characters. If the column is not Para1 to Para5, ParaArr stays
                ' Nothing.
                If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Then ParaArr = Split(tmpParaSetting(0), "@@@@@")
                If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Then ParaArr = Split(tmpParaSetting(1), "@@@@@")
                If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Then ParaArr = Split(tmpParaSetting(2), "@@@@@")
                If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Then ParaArr = Split(tmpParaSetting(3), "@@@@@")
                If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para5 Then ParaArr = Split(tmpParaSetting(4), "@@@@@")

                If Val(ParaArr(1)) = 0 Then
                    ' This open-text branch exits once the box is shown, so the later column checks
                    ' do not run.
                    txtParaOpenConsumed.TextLoadType = TextLoadType.ProperCase
                    ' ParaArr(0) is the stored maximum character count. CInt requires it to be a
                    ' number.
                    txtParaOpenConsumed.TextMaxLength = CInt(ParaArr(0))
                    txtParaOpenConsumed.TextBox1.SelectionStart = 1
                    txtParaOpenConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                    txtParaOpenConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                    txtParaOpenConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                    txtParaOpenConsumed.Visible = True
                    txtParaOpenConsumed.Focus()
                    txtParaOpenConsumed.TextBox1.Text = e.KeyChar
                    txtParaOpenConsumed.TextBox1.SelectionStart = 1
                    Exit Sub
                ElseIf Val(ParaArr(1)) = 1 Then
                    txtParaPredifineConsumed.TextBox1.Text = ""
                    txtParaPredifineConsumed.TextBox1.SelectionStart = 1
                    txtParaPredifineConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                    txtParaPredifineConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                    txtParaPredifineConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                    ' ListLoadType tells the shared predefined list which of the five parameter
                    ' lists to fill, matching the column being typed in.
                    If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Then txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter1
                    If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Then txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter2
                    If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Then txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter3
                    If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Then txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter4
                    If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para5 Then txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter5
                    txtParaPredifineConsumed.Visible = True
                    txtParaPredifineConsumed.Focus()
                    txtParaPredifineConsumed.TextBox1.Text = e.KeyChar
                    txtParaPredifineConsumed.TextBox1.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If
            'Sale Paras Should Not Show  ( FIFO Based Paras)
            If (InventryVchtype = VoucherType.InteriorCuttingJournal Or InventryVchtype = VoucherType.Assemble Or InventryVchtype = VoucherType.Disassemble Or InventryVchtype = VoucherType.PackingJournal Or InventryVchtype = VoucherType.UnPackingJournal Or InventryVchtype = VoucherType.PurchaseScrap Or InventryVchtype = VoucherType.PurchaseReturn Or InventryVchtype = VoucherType.ProductionOrder Or InventryVchtype = VoucherType.PurchaseOrder) AndAlso (KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_BCN Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para5) Then

                ' The adjustment list opens only when the row's BCN cell is hidden. If it is
                ' visible, the Exit Sub after this If still runs, so the key press is dropped with
                ' no editor.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN).Visible = False Then
                    Dim ItemList1 As String
                    Dim strParaPara1 As String
                    Dim strParaPara2 As String
                    Dim strParaPara3 As String
                    Dim strParaPara4 As String
                    Dim strParaPara5 As String
                    Dim Tmp1 As String
                    Dim Tmp2 As String
                    Dim Tmp3 As String
                    Dim Tmp4 As String
                    Dim Tmp5 As String
                    ' The sentinel pair means each value list is never empty when later spliced
                    ' into an SQL IN (...) clause.
                    strParaPara1 = "'-99999','-99999'"
                    strParaPara2 = "'-99999','-99999'"
                    strParaPara3 = "'-99999','-99999'"
                    strParaPara4 = "'-99999','-99999'"
                    strParaPara5 = "'-99999','-99999'"
                    ' The starting filter is true for any stored row whose parameters differ from
                    ' the sentinels. Each grid row then adds one more AND clause.
                    Tmp1 = "(Para1 not in ('-99999','-99999')"
                    Tmp2 = " or Para2 not in ('-99999','-99999')"
                    Tmp3 = " or Para3 not in ('-99999','-99999')"
                    Tmp4 = " or Para4 not in ('-99999','-99999')"
                    Tmp5 = " or Para5 not in ('-99999','-99999'))"
                    ItemList1 = Tmp1 & Tmp2 & Tmp3 & Tmp4 & Tmp5


                    'Select row which has all values (e.g. If 2nd col not in SKD1 then show items whose 2nd cols are in ('SKD1'))
                    For Each dr As DataGridViewRow In KpGridConsumed.Grid.Rows
                        ' Rows are read from the top and reading stops at the first row with an
                        ' empty Para1. Rows below a blank Para1 are ignored, even if they are
                        ' filled.
                        If KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para1).Value = Nothing Then Exit For
                        ' Each grid row starts its five clauses from an empty-string list.
                        ' Parameters not configured for that row's item therefore end up as "not
                        ' in ('','')".
                        Tmp1 = "(Para1 not in (''"
                        Tmp2 = " or Para2 not in (''"
                        Tmp3 = " or Para3 not in (''"
                        Tmp4 = " or Para4 not in (''"
                        Tmp5 = " or Para5 not in (''"

                        'Load Parameter
                        Dim ParaCode As Int64 = C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(dr.Index).ItemCode)
                        ' Each row loads the parameter configuration of its own item, so rows with
                        ' different items can mix predefined and free-text parameters.
                        ConfigParam = C_Config.LoadConfigParameter(ParaCode)

                        'Display Data Accordingly
                        Dim ParaCnt As Integer
                        For ParaCnt = 0 To ConfigParam.SrNo - 1
                            ' A predefined parameter is matched by its master code, converted from
                            ' the cell's name and prefixed with @#@#@#. A free-text parameter is
                            ' matched by the cell text itself. Both are quoted through
                            ' QuoteSqlText.
                            If ParaCnt = 0 And ConfigParam.Predefine1 = 1 Then
                                strParaPara1 = strParaPara1 & ",'" & "@#@#@#" & QuoteSqlText(C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para1).Value, 1, 0, ParaCode)) & "'"
                                Tmp1 = "(Para1 not in ('" & "@#@#@#" & QuoteSqlText(C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para1).Value, 1, 0, ParaCode)) & "'"
                            ElseIf ParaCnt = 1 And ConfigParam.Predefine2 = 1 Then
                                strParaPara2 = strParaPara2 & ",'" & "@#@#@#" & QuoteSqlText(C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para2).Value, 2, 0, ParaCode)) & "'"
                                Tmp2 = " or Para2 not in ('" & "@#@#@#" & QuoteSqlText(C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para2).Value, 2, 0, ParaCode)) & "'"
                            ElseIf ParaCnt = 2 And ConfigParam.Predefine3 = 1 Then
                                strParaPara3 = strParaPara3 & ",'" & "@#@#@#" & QuoteSqlText(C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para3).Value, 3, 0, ParaCode)) & "'"
                                Tmp3 = " or Para3 not in ('" & "@#@#@#" & QuoteSqlText(C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para3).Value, 3, 0, ParaCode)) & "'"
                            ElseIf ParaCnt = 3 And ConfigParam.Predefine4 = 1 Then
                                strParaPara4 = strParaPara4 & ",'" & "@#@#@#" & QuoteSqlText(C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para4).Value, 4, 0, ParaCode)) & "'"
                                Tmp4 = " or Para4 not in ('" & "@#@#@#" & QuoteSqlText(C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para4).Value, 4, 0, ParaCode)) & "'"
                            ElseIf ParaCnt = 4 And ConfigParam.Predefine5 = 1 Then
                                strParaPara5 = strParaPara5 & ",'" & "@#@#@#" & QuoteSqlText(C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para5).Value, 5, 0, ParaCode)) & "'"
                                Tmp5 = " or Para5 not in ('" & "@#@#@#" & QuoteSqlText(C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para5).Value, 5, 0, ParaCode)) & "'"
                            Else
                                If ParaCnt = 0 Then
                                    strParaPara1 = strParaPara1 & ",'" & QuoteSqlText(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para1).Value) & "'"
                                    Tmp1 = "(Para1 not in ('" & QuoteSqlText(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para1).Value) & "'"
                                ElseIf ParaCnt = 1 Then
                                    strParaPara2 = strParaPara2 & ",'" & QuoteSqlText(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para2).Value) & "'"
                                    Tmp2 = " or Para2 not in ('" & QuoteSqlText(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para2).Value) & "'"
                                ElseIf ParaCnt = 2 Then
                                    strParaPara3 = strParaPara3 & ",'" & QuoteSqlText(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para3).Value) & "'"
                                    Tmp3 = " or Para3 not in ('" & QuoteSqlText(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para3).Value) & "'"
                                ElseIf ParaCnt = 3 Then
                                    strParaPara4 = strParaPara4 & ",'" & QuoteSqlText(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para4).Value) & "'"
                                    Tmp4 = " or Para4 not in ('" & QuoteSqlText(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para4).Value) & "'"
                                ElseIf ParaCnt = 4 Then
                                    strParaPara5 = strParaPara5 & ",'" & QuoteSqlText(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para5).Value) & "'"
                                    Tmp5 = " or Para5 not in ('" & QuoteSqlText(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para5).Value) & "'"
                                End If
                            End If
                        Next ParaCnt

                        ' Every value list also gets the raw cell text and an empty string. A
                        ' predefined parameter is therefore listed both by code and by name.
                        strParaPara1 = strParaPara1 & ",'" & QuoteSqlText(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para1).Value) & "',''"
                        strParaPara2 = strParaPara2 & ",'" & QuoteSqlText(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para2).Value) & "',''"
                        strParaPara3 = strParaPara3 & ",'" & QuoteSqlText(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para3).Value) & "',''"
                        strParaPara4 = strParaPara4 & ",'" & QuoteSqlText(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para4).Value) & "',''"
                        strParaPara5 = strParaPara5 & ",'" & QuoteSqlText(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_Para5).Value) & "',''"


                        ' For a row with Para1 "Red" typed as free text and only one configured
                        ' parameter, the clause is " And (Para1 not in ('Red','') or Para2 not in
                        ' ('','') or … or Para5 not in ('',''))". Under this filter a stored row
                        ' is excluded only when it matches that grid row on every parameter.
                        ItemList1 = ItemList1 & " And " & Tmp1 & ",'')" & Tmp2 & ",'')" & Tmp3 & ",'')" & Tmp4 & ",'')" & Tmp5 & ",''))"
                    Next

                    ' The outer parentheses keep the combined AND chain together when it is
                    ' inserted into a larger condition.
                    ItemList1 = "( " & ItemList1 & " )"

                    ' The combined filter is passed in the argument position that follows the main
                    ' unit name. Also passed are the Para2 to Para5 value lists, the voucher date,
                    ' the row's material centre, its first bin reference, and the 1-based row
                    ' number.
                    LoadAdjustParameter(RefListParaAdjustConsumed, vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).ItemCode, ConfInventoryVij.udtInvParameterDet.NumberofParameter, ModVchCode, vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).MainUnitName, ItemList1, strParaPara2, strParaPara3, strParaPara4, strParaPara5, vchData.VchDate, False, vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).MatCentCode, vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).udtVchItemMCBinRef(0).Bin, KpGridConsumed.Grid.CurrentCell.RowIndex + 1)

                    txtParaAdjustConsumed.Text = "" : txtParaAdjustConsumed.SelectionStart = 1
                    txtParaAdjustConsumed.Visible = True
                    ' The adjustment text box takes the current cell's full size, while the list
                    ' below it spans the whole grid width.
                    txtParaAdjustConsumed.Size = KpGridConsumed.Grid.CurrentCell.Size
                    txtParaAdjustConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                    txtParaAdjustConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                    txtParaAdjustConsumed.Focus()

                    ' The list opens 5 pixels below the text box, aligned with the left edge of
                    ' the grid control.
                    RefListParaAdjustConsumed.Left = KpGridConsumed.Left
                    RefListParaAdjustConsumed.Top = txtParaAdjustConsumed.Top + txtParaAdjustConsumed.Height + 5
                    RefListParaAdjustConsumed.Visible = True
                    RefListParaAdjustConsumed.Width = KpGridConsumed.Width
                    txtParaAdjustConsumed.Visible = True
                    txtParaAdjustConsumed.Focus()
                    txtParaAdjustConsumed.Text = e.KeyChar
                    txtParaAdjustConsumed.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")

                    Exit Sub
                End If
                ' The BCN and parameter columns of these voucher types always end here, whether or
                ' not an editor was opened.
                Exit Sub
            End If

            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ItemSrno Then 'If Qty 1 dont check serial number mismatch
                ' For these voucher types a serial number can be picked only on a row whose
                ' quantity is exactly 1. Any other quantity shows the mismatch message first.
                If (InventryVchtype = VoucherType.InteriorCuttingJournal Or InventryVchtype = VoucherType.Assemble Or InventryVchtype = VoucherType.Disassemble Or InventryVchtype = VoucherType.PackingJournal Or InventryVchtype = VoucherType.UnPackingJournal Or InventryVchtype = VoucherType.PurchaseScrap Or InventryVchtype = VoucherType.PurchaseReturn Or InventryVchtype = VoucherType.ProductionOrder Or InventryVchtype = VoucherType.PurchaseOrder) And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_Qty).Value <> 1 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Qty of item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmName).Value & "  is Mismatched."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    ' YesNoClick is reset to 0 before the dialog. The handler continues only if
                    ' the dialog leaves it at something other than No or 0.
                    If YesNoClick = All_In_The_Box.YesNo.No Or YesNoClick = 0 Then KpGridConsumed.Focus() : Exit Sub
                End If

                Dim strItemSRNo As String
                ' Sentinel values keep the serial list non-empty before serials are appended.
                strItemSRNo = "'-99999','-22222'"
                'Need To Show all serial number which is saved in vch.
                'Don't Show Which is already entered In Grid.
                Dim rsTmp As New ADODB.Recordset
                Dim Sqltmp As String
                ' Serials already saved for this form, voucher type, voucher code and the default
                ' bin of the voucher's material centre are collected in GridSN order. Quotes in
                ' FormID are doubled for the SQL literal.
                Sqltmp = "SELECT *  FROM VchItemSerialNumer  where  FormID = '" & Replace(FormID, "'", "''") & "' and   vchtype = " & vchData.VchType & " and  vchcode = " & vchData.VchCode & " and  bincode = " & C_MS.MasterMC2BinDefCode(vchData.MatCent) & " order by GridSN "

                rsTmp = C_EQ.RunTmpSqlQueryExecute(Sqltmp, 1)
                ' Each saved serial is appended to the quoted, comma-separated list passed to the
                ' serial loader.
                Do While rsTmp.EOF = False
                    strItemSRNo = strItemSRNo & ",'" & QuoteSqlText(rsTmp.Fields("SerialNo").Value) & "'"
                    rsTmp.MoveNext()
                Loop

                For Each dr As DataGridViewRow In KpGridConsumed.Grid.Rows
                    ' Serials typed in the grid are appended from the top until the first empty
                    ' serial cell. Later rows are not read.
                    If KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_ItemSrno).Value = Nothing Then Exit For
                    strItemSRNo = strItemSRNo & ",'" & QuoteSqlText(KpGridConsumed.Grid.Rows(dr.Index).Cells(GrdTag_ItemSrno).Value) & "'"
                Next
                ' The loader receives the row's item and material centre, the voucher's default
                ' bin and the collected serial list, and fills RefListConsumed.
                LoadPendingItemSrNo(RefListConsumed, vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).ItemCode, vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).MatCentCode, C_MS.MasterMC2BinDefCode(vchData.MatCent), strItemSRNo, False)


                txtRefListConsumed.Text = ""
                txtRefListConsumed.SelectionStart = 1
                txtRefListConsumed.Visible = True
                txtRefListConsumed.Size = KpGridConsumed.Grid.CurrentCell.Size
                txtRefListConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                txtRefListConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                txtRefListConsumed.Focus()


                txtRefListConsumed.Text = e.KeyChar
                txtRefListConsumed.SelectionStart = 1

                RefListConsumed.Top = txtRefListConsumed.Top + txtRefListConsumed.Height + 5
                RefListConsumed.Visible = True
                RefListConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                ' The reference list is 300 pixels wider than the cell so longer serial entries
                ' fit.
                RefListConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width + 300

                Exit Sub
            End If

            ' The per-row material-centre list is used only when the voucher-level material-centre
            ' box is hidden.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_MC AndAlso txtMatCent.Visible = False Then
                'If Mc is Disable then it is not open list
                Dim udtMas As udtMasterItem = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmName).Value, 6), KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmName).Value, True, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
                ' Items with a frozen material centre ignore typing in this column.
                If udtMas.FreezeMC = True Then Exit Sub

                ListMCConsumed.TextBox1.Text = ""
                ListMCConsumed.TextBox1.SelectionStart = 1
                ListMCConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                ListMCConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                ListMCConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                ListMCConsumed.Visible = True
                ListMCConsumed.Focus()
                ListMCConsumed.TextBox1.Text = e.KeyChar
                ListMCConsumed.TextBox1.SelectionStart = 1

                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If

            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Unit Then
                ListPriceOnConsumed.TextBox1.Text = ""
                ListPriceOnConsumed.TextBox1.SelectionStart = 1
                ListPriceOnConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                ListPriceOnConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                ListPriceOnConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                ListPriceOnConsumed.Visible = True
                ListPriceOnConsumed.ListBox1.Items.Clear()
                ' The main unit is always offered. The alternate unit is added when it differs
                ' from the main unit. The sub unit is added when it differs from the alternate
                ' unit only, so main Box, alternate Pack and sub Box lists Box twice.
                ListPriceOnConsumed.ListBox1.Items.Add(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value)
                'commonunit 
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    ListPriceOnConsumed.ListBox1.Items.Add(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value)
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    ListPriceOnConsumed.ListBox1.Items.Add(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value)
                End If
                ListPriceOnConsumed.Focus()
                ListPriceOnConsumed.TextBox1.Text = e.KeyChar
                ListPriceOnConsumed.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
            End If


            '***************** For Price Category Selection ******************
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ItemMultiPriceName Then
                ' The price-category box opens with the typed character. Unlike the branches
                ' above, this branch does not exit, so the later column checks still run.
                txtPriceCateConsumed.TextBox1.Text = ""
                txtPriceCateConsumed.TextBox1.SelectionStart = 1
                txtPriceCateConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                txtPriceCateConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                txtPriceCateConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                txtPriceCateConsumed.Visible = True

                txtPriceCateConsumed.Focus()
                txtPriceCateConsumed.TextBox1.Text = e.KeyChar
                txtPriceCateConsumed.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
            End If


            ' The free-quantity unit column uses the same unit list and the same list control as
            ' the unit column.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_FreeUnit Then
                ListPriceOnConsumed.TextBox1.Text = ""
                ListPriceOnConsumed.TextBox1.SelectionStart = 1
                ListPriceOnConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                ListPriceOnConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                ListPriceOnConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                ListPriceOnConsumed.Visible = True
                ListPriceOnConsumed.ListBox1.Items.Clear()
                ListPriceOnConsumed.ListBox1.Items.Add(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value)
                'commonunit 
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    ListPriceOnConsumed.ListBox1.Items.Add(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value)
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    ListPriceOnConsumed.ListBox1.Items.Add(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value)
                End If
                ListPriceOnConsumed.Focus()
                ListPriceOnConsumed.TextBox1.Text = e.KeyChar
                ListPriceOnConsumed.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
            End If


            ' The count is read before the list is cleared and refilled. The per-unit column
            ' therefore opens only if an earlier Unit or FreeUnit key press left more than one
            ' unit in the shared list.
            If ListPriceOnConsumed.ListBox1.Items.Count > 1 And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_PerUnitSelection Then
                ListPriceOnConsumed.TextBox1.Text = ""
                ListPriceOnConsumed.TextBox1.SelectionStart = 1
                ListPriceOnConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                ListPriceOnConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                ListPriceOnConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                ListPriceOnConsumed.Visible = True
                ListPriceOnConsumed.ListBox1.Items.Clear()
                ListPriceOnConsumed.ListBox1.Items.Add(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value)
                'commonunit 
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    ListPriceOnConsumed.ListBox1.Items.Add(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value)
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    ListPriceOnConsumed.ListBox1.Items.Add(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value)
                End If
                ListPriceOnConsumed.Focus()
                ListPriceOnConsumed.TextBox1.Text = e.KeyChar
                ListPriceOnConsumed.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Prepares a value for a single-quoted SQL literal. Nothing becomes an empty string through
    ''' Convert.ToString, and each quote is doubled, so O'Neil becomes O''Neil.
    ''' </summary>
    Private Function QuoteSqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

End Class
