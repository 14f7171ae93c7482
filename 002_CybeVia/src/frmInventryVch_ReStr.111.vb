' Handles a key typed while a cell of the consumed-items grid is selected. It first rejects
' control keys, cells that are not editable and rows that follow an item-less row. It then picks,
' by column, voucher-type number in InventryVchtype and settings in VchSer and ConfInventoryVij,
' the overlay editor for that cell, places it over the cell and seeds it with the typed character.
' The parameter and serial-number branches first build exclusion lists from rows already in the
' grid, and for serials from saved rows in VchItemSerialNumer, and pass them to the loaders that
' fill the pick lists. EscSqlQuote doubles single quotes in values spliced into that SQL text.
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each branch follows one pattern: clear the overlay, move and size it onto the cell, show and
    ''' focus it, then put the typed character in and place the caret after it so further keys
    ''' append. Branches are tried top to bottom, so a column named in an earlier condition never
    ''' reaches a later one.
    ''' </summary>
    Private Sub KpGridConsumed_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridConsumed.RowColKeyPress
        ' Any runtime error, such as a missing row or a bad conversion, jumps to the label at the
        ' end, so the handler returns silently with no message.
        On Error GoTo Err_Renamed

        ' While the type list shows this entry, typed keys never open any editor in this grid.
        If txtType2.ListBox1.Text = "Bundle Stk.Jrnl" Then Exit Sub
        ' Tab (9), Enter (13) and Escape (27) are left to other handlers, so they never open an
        ' editor.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub
        ' grdTypes is indexed by column; a value of 0 marks a column that takes no typed input
        ' here.
        If grdTypes(KpGridConsumed.Grid.CurrentCell.ColumnIndex) = 0 Then Exit Sub
        ' The main-quantity cell cannot be typed into while that row's serial-number cell is
        ' visible.
        If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItemSrno).Visible = True Then Exit Sub
        ' The first row has no predecessor, so the check below starts from the second row.
        If KpGridConsumed.Grid.CurrentRow.Index > 0 Then
            ' Editing is refused when the row above has no item code. For example, with the caret
            ' on row index 3, GridInfoConsumed(2) is checked and the message reads "S.No. - 3",
            ' which is the 1-based number of that row above.
            If vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index - 1).ItemCode = 0 Then
                ' YesNoClick is reset before the dialog so a value left by an earlier dialog is
                ' not read later.
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Invalid  Item Name (S.No. - " & KpGridConsumed.Grid.CurrentRow.Index & ")"
                frmMsgOk.ShowDialog(Me)
                ' The default form instance is disposed after each use, so the next use starts
                ' from a fresh form.
                frmMsgOk.Dispose()
                ' Shared flag set before focus returns to the grid, so other handlers can see the
                ' Enter handling as finished.
                tmptestEnter_ProcessComplete = True
                KpGridConsumed.Focus()
                Exit Sub
            End If
        End If
        ' Numeric columns handled by the first branch. Columns that appear here and also in the
        ' next condition, such as NetAmt, Discount1 and the tax columns, are always handled here,
        ' so the SkipItmQty and sign checks below apply only to columns that appear solely in the
        ' next list.
        If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceAllUnit Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ConFAU Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_FreeAU Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ConFSU Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_FreeSU Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount1 Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_AfterDiscount Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceMU Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAU Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceSU Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_AmtBeforTax Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_IGSTPer Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_IGSTAmt Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTPer Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTAmt Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ACessIGSTPer Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ACessIGSTAmt Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTPer Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTAmt Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_SGSTPer Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_SGSTAmt Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_TaxAmt Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTPer Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTPer Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTAmt Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTPer Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ConFAU Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ConFSU Then

            ' In these columns a minus sign (45) or lowercase m (109) is ignored, so no editor
            ' opens for them.
            If Asc(e.KeyChar) = 109 Or Asc(e.KeyChar) = 45 Then Exit Sub
            txtNumberConsumed.TextBox1.Text = ""
            ' Clearing the text before moving the box keeps any old value from showing over the
            ' new cell.
            txtNumberConsumed.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle gives the cell's position inside the grid; adding the grid
            ' control's Left and Top moves it into the coordinates of the grid's container, where
            ' the overlay lives.
            txtNumberConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
            txtNumberConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
            txtNumberConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
            txtNumberConsumed.Visible = True
            txtNumberConsumed.Focus()
            ' The key that started the edit becomes the first character of the new value instead
            ' of being lost.
            txtNumberConsumed.TextBox1.Text = e.KeyChar
            ' Caret after the seeded character so the next keystrokes append to it.
            txtNumberConsumed.TextBox1.SelectionStart = 1
        ElseIf KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Or _
       KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceAU Or _
       KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceSU Or _
       KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_IGSTPer Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Markup1 Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Markup2 Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Markup3 Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Markup4 Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Markup5 Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount1 Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount2 Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount3 Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount4 Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount5 Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_FreeMU Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_FreeQty Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ACessIGSTAmt Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ACessIGSTPer Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_AfterDiscount Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_AmtBeforTax Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTAmt Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTPer Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CessIGSTPer Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTAmt Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTPer Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ConFAU Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ConFSU Or _
        KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_RatePerUnit Then
            ' With SkipItmQty on, these columns accept typing only when grdTypes for the column is
            ' 2 or the column is NetAmt; all others return here.
            If VchSer.SkipItmQty = True And Not grdTypes(KpGridConsumed.Grid.CurrentCell.ColumnIndex) = 2 _
            And Not KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt Then
                Exit Sub
            End If
            ' When sales returns are not allowed in this voucher, a minus sign (45) cannot start
            ' an entry, which keeps a negative value from being typed as its first character.
            If ConfInventoryVij.AllowSaleRetInSalesVch = False Then
                If Asc(e.KeyChar) = 45 Then
                    Exit Sub
                End If
            End If

            ' Same overlay as the first branch, reached only after the two checks above.
            txtNumberConsumed.TextBox1.Text = ""
            txtNumberConsumed.TextBox1.SelectionStart = 1
            txtNumberConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
            txtNumberConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
            txtNumberConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width

            txtNumberConsumed.Visible = True
            txtNumberConsumed.Focus()
            txtNumberConsumed.TextBox1.Text = e.KeyChar
            txtNumberConsumed.TextBox1.SelectionStart = 1
        ElseIf (Not VchSer.EnablePOS Or Not VchSer.udtPOSSetting.PickBarcode) And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName Then

            ListMastersConsumed.TextBox1.Text = ""
            ListMastersConsumed.TextBox1.SelectionStart = 1
            ListMastersConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
            ListMastersConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
            ListMastersConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width

            ListMastersConsumed.Visible = True
            ListMastersConsumed.Focus()
            ' The item list is seeded with the typed character so the search starts from it.
            ListMastersConsumed.TextBox1.Text = e.KeyChar
            ListMastersConsumed.TextBox1.SelectionStart = 1
            ' A space followed by a backspace leaves the seeded text as it was while sending real
            ' keystrokes to the focused list. SendKeys queues them, so they arrive after this
            ' handler returns.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")

        ElseIf VchSer.EnablePOS And VchSer.udtPOSSetting.PickBarcode And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName Then
            txtItemBarcodeConsumed.TextBox1.Text = ""
            txtItemBarcodeConsumed.TextBox1.SelectionStart = 1
            txtItemBarcodeConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
            txtItemBarcodeConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
            txtItemBarcodeConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
            txtItemBarcodeConsumed.Visible = True
            txtItemBarcodeConsumed.Focus()
            txtItemBarcodeConsumed.TextBox1.Text = e.KeyChar
            txtItemBarcodeConsumed.TextBox1.SelectionStart = 1


        ElseIf (InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 5 Or InventryVchtype = 31 Or _
             InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 _
            Or InventryVchtype = 27 Or InventryVchtype = 10) And _
            (KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ItemAddFld1 _
            Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ItemAddFld2 _
            Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ItemAddFld3 _
            Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_BCN) Then
            ' Description and tracking cells keep the case the user types; the open parameter
            ' editor below uses ProperCase instead.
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

        ElseIf KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_TrackingID Then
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
        ElseIf (InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 5 Or InventryVchtype = 31 Or _
             InventryVchtype = 4 Or InventryVchtype = 39 Or _
            InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3) And _
            (KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Or _
            KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Or _
            KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para5) Then
            ' Param receives a two-part split: maximum length first, predefined flag second.
            Dim Param As String()

            ' Parameter settings are looked up by the item's parent group, taken from the current
            ' row's item code.
            Dim lItemGrpCode As Long = GlobalConstant.C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).ItemCode)
            Dim udtItemGrp As MasterStuctures.udtMasterItemGrp = MasterStuctures.LoadItemGrpMaster(lItemGrpCode)
            ' A group whose ParameterConfigType is 0 is replaced by -1 for both the predefined
            ' list and the config load.
            If udtItemGrp.ParameterConfigType = 0 Then lItemGrpCode = -1
            ' The predefined-list overlay is given the same group code that the config is loaded
            ' with.
            txtParaPredifineConsumed.ListParameterGrpCode_CodeAllocate = lItemGrpCode
            ' ConfigParam is a shared field, so this overwrites whatever an earlier call loaded.
            ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(lItemGrpCode)
            Dim lConfSrNo As Integer = ConfigParam.SrNo
            If udtItemGrp.ParameterConfigType = 1 Then lConfSrNo = ConfigParam.SrNo
            ' Only the first SrNo slots of the shared tmpParaSetting array are rewritten; any slot
            ' at or beyond SrNo keeps its earlier value.
            For i = 0 To ConfigParam.SrNo - 1
                ' Each slot packs max length and predefined flag into one string. For example,
                ' ParaMaxChr1 = 20 and Predefine1 = 1 give "20@@@@@1", which splits back into
                ' ("20", "1").
                If i = 0 Then tmpParaSetting(i) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1
                If i = 1 Then tmpParaSetting(i) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2
                If i = 2 Then tmpParaSetting(i) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3
                If i = 3 Then tmpParaSetting(i) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4
                If i = 4 Then tmpParaSetting(i) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5
            Next i
            ' Only the slot for the current column is split; the others stay packed.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Then Param = Split(tmpParaSetting(0), "@@@@@")
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Then Param = Split(tmpParaSetting(1), "@@@@@")
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Then Param = Split(tmpParaSetting(2), "@@@@@")
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Then Param = Split(tmpParaSetting(3), "@@@@@")
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para5 Then Param = Split(tmpParaSetting(4), "@@@@@")
            ' Flag 0 opens a free-text editor limited to the configured length; flag 1 opens the
            ' predefined list. Any other flag value opens nothing.
            If Val(Param(1)) = 0 Then
                txtParaOpenConsumed.TextLoadType = TextLoadType.ProperCase
                ' CInt needs a numeric first part; a non-numeric one raises an error and drops to
                ' the end label.
                txtParaOpenConsumed.TextMaxLength = CInt(Param(0))
                txtParaOpenConsumed.TextBox1.SelectionStart = 1
                txtParaOpenConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                txtParaOpenConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                txtParaOpenConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                txtParaOpenConsumed.Visible = True
                txtParaOpenConsumed.Focus()
                txtParaOpenConsumed.TextBox1.Text = e.KeyChar
                txtParaOpenConsumed.TextBox1.SelectionStart = 1
            ElseIf Val(Param(1)) = 1 Then
                txtParaPredifineConsumed.TextBox1.Text = ""
                txtParaPredifineConsumed.TextBox1.SelectionStart = 1
                txtParaPredifineConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                txtParaPredifineConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                txtParaPredifineConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                ' The list source is chosen by column, so Para1 to Para5 each load their own
                ' predefined values.
                If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Then txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter1
                If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Then txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter2
                If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Then txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter3
                If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Then txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter4
                If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para5 Then txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter5
                txtParaPredifineConsumed.Visible = True
                txtParaPredifineConsumed.Focus()
                txtParaPredifineConsumed.TextBox1.Text = e.KeyChar
                txtParaPredifineConsumed.TextBox1.SelectionStart = 1
                ' Same space-and-backspace keystrokes as the item list, queued for the focused
                ' list after this handler returns.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        ElseIf (InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or _
            InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10) And _
            (KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_BCN Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Or _
            KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Or _
            KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para5) Then
            ' When the row's BCN cell is visible, the picker does not open from typing.
            If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN).Visible = True Then Exit Sub
            ' tmp to tmp4 start with a quoted pair so that every appended ",'value'" keeps a valid
            ' comma-separated list.
            Dim tmp As String = "'-99999','-99999'"
            Dim tmp1 As String = "'-99999','-99999'"
            Dim tmp2 As String = "'-99999','-99999'"
            Dim tmp3 As String = "'-99999','-99999'"
            Dim tmp4 As String = "'-99999','-99999'"
            ' Seed clause with the same placeholders. It gives the AND chain built below a first
            ' operand even when no grid row is added.
            Dim StrPara1 As String = "(Para1 not in ('-99999','-99999')"
            Dim StrPara2 As String = " or Para2 not in ('-99999','-99999')"
            Dim StrPara3 As String = " or Para3 not in ('-99999','-99999')"
            Dim StrPara4 As String = " or Para4 not in ('-99999','-99999')"
            Dim StrPara5 As String = " or Para5 not in ('-99999','-99999'))"
            Dim StrParaVal As String = StrPara1 & StrPara2 & StrPara3 & StrPara4 & StrPara5

            ' Rows are read in grid order, and the scan stops at the first row whose Para1 is
            ' empty, so rows after that gap are not excluded.
            For Each dgr As DataGridViewRow In KpGridConsumed.Grid.Rows
                ' The per-row clauses are reset to an opening "(''" so a parameter not covered by
                ' SrNo still closes as "not in ('','')".
                If KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para1).Value = Nothing Then Exit For
                StrPara1 = "(Para1 not in (''"
                StrPara2 = " or Para2 not in (''"
                StrPara3 = " or Para3 not in (''"
                StrPara4 = " or Para4 not in (''"
                StrPara5 = " or Para5 not in (''"
                ' Each row uses its own item's parent-group config, so predefined flags can differ
                ' between rows.
                Dim ltmp As Long = GlobalConstant.C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(dgr.Index).ItemCode)
                ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ltmp)
                ' Parameters up to SrNo are handled; a predefined one is written as its code with
                ' the @#@#@# prefix, an open one as its escaped text.
                For y1 = 0 To ConfigParam.SrNo - 1
                    If y1 = 0 And ConfigParam.Predefine1 = 1 Then
                        ' MasterParaName2Code turns the displayed parameter name into its stored
                        ' code for this group and parameter number.
                        tmp &= ",'@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para1).Value, 1, 0, ltmp) & "'"
                        StrPara1 = "(Para1 not in ('@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para1).Value, 1, 0, ltmp) & "'"
                    ElseIf y1 = 1 And ConfigParam.Predefine2 = 1 Then
                        tmp1 &= ",'@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para2).Value, 2, 0, ltmp) & "'"
                        StrPara2 = " or Para2 not in ('@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para2).Value, 2, 0, ltmp) & "'"
                    ElseIf y1 = 2 And ConfigParam.Predefine3 = 1 Then
                        tmp2 &= ",'@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para3).Value, 3, 0, ltmp) & "'"
                        StrPara3 = " or Para3 not in ('@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para3).Value, 3, 0, ltmp) & "'"
                    ElseIf y1 = 3 And ConfigParam.Predefine4 = 1 Then
                        tmp3 &= ",'@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para4).Value, 4, 0, ltmp) & "'"
                        StrPara4 = " or Para4 not in ('@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para4).Value, 4, 0, ltmp) & "'"
                    ElseIf y1 = 4 And ConfigParam.Predefine5 = 1 Then
                        tmp4 &= ",'@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para5).Value, 5, 0, ltmp) & "'"
                        StrPara5 = " or Para5 not in ('@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para5).Value, 5, 0, ltmp) & "'"

                    ElseIf y1 = 0 Then
                        ' Open-text parameters are quoted after EscSqlQuote, so a quote inside the
                        ' value cannot end the SQL string early.
                        tmp &= ",'" & EscSqlQuote(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para1).Value) & "'"
                        StrPara1 = "(Para1 not in ('" & EscSqlQuote(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para1).Value) & "'"
                    ElseIf y1 = 1 Then
                        tmp1 &= ",'" & EscSqlQuote(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para2).Value) & "'"
                        StrPara2 = " or Para2 not in ('" & EscSqlQuote(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para2).Value) & "'"
                    ElseIf y1 = 2 Then
                        tmp2 &= ",'" & EscSqlQuote(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para3).Value) & "'"
                        StrPara3 = " or Para3 not in ('" & EscSqlQuote(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para3).Value) & "'"
                    ElseIf y1 = 3 Then
                        tmp3 &= ",'" & EscSqlQuote(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para4).Value) & "'"
                        StrPara4 = " or Para4 not in ('" & EscSqlQuote(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para4).Value) & "'"
                    ElseIf y1 = 4 Then
                        tmp4 &= ",'" & EscSqlQuote(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para5).Value) & "'"
                        StrPara5 = " or Para5 not in ('" & EscSqlQuote(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para5).Value) & "'"
                    End If
                Next
                ' After the config loop each list also gets the raw escaped cell text and an empty
                ' entry, whatever the predefined flag.
                tmp &= ",'" & EscSqlQuote(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para1).Value) & "',''"
                tmp1 &= ",'" & EscSqlQuote(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para2).Value) & "',''"
                tmp2 &= ",'" & EscSqlQuote(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para3).Value) & "',''"
                tmp3 &= ",'" & EscSqlQuote(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para4).Value) & "',''"
                tmp4 &= ",'" & EscSqlQuote(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_Para5).Value) & "',''"
                ' Each row adds " And (Para1 not in (v1,'') or Para2 not in (v2,'') ... )". A
                ' stock row is kept only if it differs from that grid row in at least one
                ' parameter. For example, one row with open Para1 "Red" and SrNo 1 adds "(Para1
                ' not in ('Red','') or Para2 not in ('','') ... or Para5 not in ('',''))".
                StrParaVal = StrParaVal & " And " & StrPara1 & ",'')" & StrPara2 & ",'')" & StrPara3 & ",'')" & StrPara4 & ",'')" & StrPara5 & ",''))"
            Next
            ' The whole AND chain is wrapped in parentheses so it can be combined with other
            ' conditions by the loader.
            StrParaVal = "( " & StrParaVal & " )"
            ' Fills the adjust list for the current row's item, unit, MC code and first bin
            ' reference, using the exclusion filter and the tmp1 to tmp4 lists. The row number is
            ' passed 1-based.
            LoadAdjustParameter(RefListParaAdjustConsumed, vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).ItemCode, ConfInventoryVij.udtInvParameterDet.NumberofParameter, ModVchCode, vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).MainUnitName, StrParaVal, tmp1, tmp2, tmp3, tmp4, vchData.VchDate, False, vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).MatCentCode, vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).udtVchItemMCBinRef(0).Bin, KpGridConsumed.Grid.CurrentCell.RowIndex + 1)

            txtParaAdjustConsumed.Text = ""
            txtParaAdjustConsumed.SelectionStart = 1
            txtParaAdjustConsumed.Visible = True
            ' The typing box takes the exact size of the cell; the list below takes the grid's
            ' full width.
            txtParaAdjustConsumed.Size = KpGridConsumed.Grid.CurrentCell.Size
            txtParaAdjustConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
            txtParaAdjustConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
            txtParaAdjustConsumed.Focus()
            RefListParaAdjustConsumed.Left = KpGridConsumed.Left
            ' The list sits 5 pixels below the typing box so it does not cover what is being
            ' typed.
            RefListParaAdjustConsumed.Top = txtParaAdjustConsumed.Top + txtParaAdjustConsumed.Height + 5
            RefListParaAdjustConsumed.Visible = True
            RefListParaAdjustConsumed.Width = KpGridConsumed.Width
            txtParaAdjustConsumed.Visible = True
            txtParaAdjustConsumed.Focus()
            ' The typed character is placed after the box is shown and focused, so it lands in the
            ' visible box.
            txtParaAdjustConsumed.Text = e.KeyChar
            txtParaAdjustConsumed.SelectionStart = 1
            ' Queued space and backspace, as for the other lists, leave the seeded text unchanged.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        ElseIf KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ItemSrno Then

            ' For these voucher types a serial number can only be picked when the row's quantity
            ' is exactly 1; any other quantity shows a message instead.
            If (InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or _
            InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10) _
            And (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_Qty).Value <> 1) Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Qty of item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmName).Value & "  is Mismatched."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

                ' YesNoClick was set to 0 before the dialog, so unless the dialog sets another
                ' value other than 27, this returns to the grid without opening the picker.
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    KpGridConsumed.Focus()
                    Exit Sub
                End If
            End If

            ' Exclusion list for serial numbers, seeded with two entries so that each appended
            ' ",'value'" keeps a valid list.
            Dim tmp As String = "'-99999','-22222'"
            Dim objRsItemSrNo As ADODB.Recordset
            objRsItemSrNo = New ADODB.Recordset
            ' Reads serials already saved for this form, voucher type, voucher code and the
            ' default bin of the voucher's MC. FormID has its quotes doubled; the numeric parts
            ' are added as they are.
            Dim StrSql As String = "SELECT *  FROM VchItemSerialNumer  where " & _
            " FormID = '" & Replace(FormID, "'", "''") & "' and  " & _
            " vchtype = " & vchData.VchType & " and " & _
            " vchcode = " & vchData.VchCode & " and " & _
            " bincode = " & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & _
            " order by GridSN "
            objRsItemSrNo = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(StrSql, 1)

            ' Every saved serial is added to the exclusion list before the grid's own entries.
            While Not objRsItemSrNo.EOF
                tmp &= ",'" & EscSqlQuote(objRsItemSrNo.Fields("SerialNo").Value) & "'"
                objRsItemSrNo.MoveNext()
            End While
            ' The recordset is closed once read; only the built string is kept.
            objRsItemSrNo.Close()
            ' Serials typed in the grid are added until the first empty serial cell; rows after
            ' that gap are not checked.
            For Each dgr As DataGridViewRow In KpGridConsumed.Grid.Rows
                If KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_ItemSrno).Value = Nothing Then Exit For
                tmp &= ",'" & EscSqlQuote(KpGridConsumed.Grid.Rows(dgr.Index).Cells(GrdTag_ItemSrno).Value) & "'"
            Next dgr
            ' Loads pending serials for the current row's item and MC code into RefListConsumed,
            ' leaving out every serial in the list built above.
            LoadPendingItemSrNo(RefListConsumed, vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).ItemCode, vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).MatCentCode, GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent), tmp, False)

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
            ' The list starts at the cell's left edge and is 300 pixels wider than the cell.
            RefListConsumed.Width = (KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width) + 300


        ElseIf KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_MC And txtMatCent.Visible = False Then

            ' Looks up the item code from the name shown in the row; the item record is then
            ' loaded to read its MC freeze setting.
            Dim litm As Long = GlobalConstant.C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmName).Value, 6, 0)
            Dim dgr As DataGridViewCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmName)

            Dim udtItem As GALRAZO.NewMasterService.udtMasterItem = GALRAZO.NewMasterService.LoadItemInfo_Vch(litm, dgr.Value, True, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)

            ' An item with a frozen MC keeps its MC; typing does not open the list.
            If udtItem.FreezeMC = True Then Exit Sub

            'ISSUE-ID- 8
            ListMCConsumed.TextBox1.Text = ""
            ListMCConsumed.TextBox1.SelectionStart = 1
            ListMCConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
            ListMCConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
            ListMCConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
            'End Issue-ID- 8

            ListMCConsumed.Visible = True
            ListMCConsumed.Focus()
            ListMCConsumed.TextBox1.Text = e.KeyChar
            ListMCConsumed.TextBox1.SelectionStart = 1
            ' Same queued space-and-backspace keystrokes as the other lists.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        ElseIf KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Unit Then
            'Issue-ID -8
            ListPriceOnConsumed.TextBox1.Text = ""
            ListPriceOnConsumed.TextBox1.SelectionStart = 1
            ListPriceOnConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
            ListPriceOnConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
            ListPriceOnConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
            'End Issue-ID- 8
            ListPriceOnConsumed.Visible = True
            ' The list is rebuilt on every key, so entries from another row never carry over.
            ListPriceOnConsumed.ListBox1.Items.Clear()
            ListPriceOnConsumed.ListBox1.Items.Add(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value)
            If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                ListPriceOnConsumed.ListBox1.Items.Add(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value)
            End If
            If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                ListPriceOnConsumed.ListBox1.Items.Add(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value)
            End If
            ListPriceOnConsumed.Focus()
            ListPriceOnConsumed.TextBox1.Text = e.KeyChar
            ListPriceOnConsumed.TextBox1.SelectionStart = 1
            ' Only a space is queued here, with no backspace after it.
            SendKeys.Send(" ")
        ElseIf KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ItemMultiPriceName Then

            txtPriceCateConsumed.TextBox1.Text = ""
            txtPriceCateConsumed.TextBox1.SelectionStart = 1
            txtPriceCateConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
            txtPriceCateConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
            txtPriceCateConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width

            txtPriceCateConsumed.Visible = True
            txtPriceCateConsumed.Focus()
            txtPriceCateConsumed.TextBox1.Text = e.KeyChar
            txtPriceCateConsumed.TextBox1.SelectionStart = 1
            ' As with the units, only a space is queued here.
            SendKeys.Send(" ")
        ElseIf KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_FreeUnit Then
            'Issue-ID -8
            ListPriceOnConsumed.TextBox1.Text = ""
            ListPriceOnConsumed.TextBox1.SelectionStart = 1
            ListPriceOnConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
            ListPriceOnConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
            ListPriceOnConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
            'End Issue-ID- 8
            ListPriceOnConsumed.Visible = True
            ListPriceOnConsumed.ListBox1.Items.Clear()
            ListPriceOnConsumed.ListBox1.Items.Add(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value)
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
        ElseIf ListPriceOnConsumed.ListBox1.Items.Count > 1 And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_PerUnitSelection Then
            'Issue-ID -8
            ListPriceOnConsumed.TextBox1.Text = ""
            ListPriceOnConsumed.TextBox1.SelectionStart = 1
            ListPriceOnConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
            ListPriceOnConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
            ListPriceOnConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
            'End Issue-ID- 8
            ListPriceOnConsumed.Visible = True
            ListPriceOnConsumed.ListBox1.Items.Clear()
            ListPriceOnConsumed.ListBox1.Items.Add(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value)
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

' Target of On Error: every failure above ends here and returns without showing a message.
Err_Renamed:

    End Sub

    ''' <summary>
    ''' Prepares a cell or field value for a quoted SQL literal. Nothing and DBNull become an empty
    ''' string; any other value is converted to text with each single quote doubled, so "it's"
    ''' becomes "it''s".
    ''' </summary>
    Private Function EscSqlQuote(ByVal v As Object) As String
        If v Is Nothing OrElse IsDBNull(v) Then Return ""
        Return Replace(CStr(v), "'", "''")
    End Function

End Class
