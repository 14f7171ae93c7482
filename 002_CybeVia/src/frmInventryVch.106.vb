' Handles the key and validation events of the voucher form's sale/purchase type box and its two
' grid parameter editors, and re-prices grid lines when the price category changes. F3 or Alt+C
' opens the frmSaleType2 dialog to add a type, and Alt+M or Ctrl+M opens it to modify one. The
' dialog's result comes back through GlobalConstant.Master_F3 or Master_AltM, which this code
' clears before and after use. The two re-pricing routines look up each item through
' NewMasterService.LoadItemInfo_Vch, write the list price into the column for the row's unit, then
' run the row recalculation chain. While they run the form is disabled, and DoEvents keeps the
' progress bar painting.
Imports GALRAZO
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.NewMasterService
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

#Region " Controls & Variable Declaration "

#End Region

    ''' <summary>
    ''' Each key branch checks the Add or Modify permission in
    ''' NewGlobalConstant.ConfUserControl.MasterDetails and returns early when it is False, which
    ''' also skips setting tmptestEnter_ProcessComplete at the end.
    ''' </summary>
    Private Sub txtSaleType_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSaleType.Text_KeyDown
        ' Enter while the drop-down list is showing accepts the highlighted list entry as the
        ' box's text.
        If e.KeyCode = Keys.Enter And txtSaleType.ListBox1.Visible = True Then
            txtSaleType.TextBox1.Text = txtSaleType.ListBox1.Text
            If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\TestingQuery.txt") Then
                Kill(My.Application.Info.DirectoryPath & "\TestingQuery.txt")
            End If
        End If

        ' Master_F3 is cleared before the dialog opens, so a value left over from an earlier
        ' dialog is not mistaken for this dialog's result.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            frmSaleType2.Master_F3New = True
            GlobalConstant.Master_F3 = ""

            ' The list's load type chooses between the purchase and sale masters. Any other load
            ' type leaves the dialog's title and tmpSTPTType_Load as they were, but the dialog
            ' still opens.
            If txtSaleType.ListLoadType = ListLoadType.Purc_Type Then
                If NewGlobalConstant.ConfUserControl.MasterDetails.PurchaseType_Add = False Then
                    Exit Sub
                End If
                frmSaleType2.KpBackScreen1.lblTitle.Text = "Purchase Type  Master - Add"
                frmSaleType2.tmpSTPTType_Load = "PurchaseType"
            ElseIf txtSaleType.ListLoadType = ListLoadType.Sale_Type Then
                If NewGlobalConstant.ConfUserControl.MasterDetails.SaleType_Add = False Then
                    Exit Sub
                End If
                frmSaleType2.KpBackScreen1.lblTitle.Text = "Sale Type  Master - Add"
                frmSaleType2.tmpSTPTType_Load = "SaleType"
            End If

            ' The dialog is modal with this form as owner. Disposing the default instance
            ' afterwards means the next access creates a fresh form.
            frmSaleType2.ShowDialog(Me)
            frmSaleType2.Dispose()

            ' An empty Master_F3 means the dialog returned no new name, so the list and text are
            ' left unchanged.
            If GlobalConstant.Master_F3 = "" Then Exit Sub

            ' The list is replaced with only the new name and that name is selected, so a
            ' following Enter copies the same name back into the text.
            txtSaleType.ListBox1.Items.Clear()
            txtSaleType.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtSaleType.ListBox1.SelectedIndex = 0
            txtSaleType.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If

        ' And binds tighter than Or, so this reads (Alt and M) or (Ctrl and M): M with either
        ' modifier opens the dialog in modify mode.
        If e.Alt = True And e.KeyCode = Keys.M Or (e.Control = True And e.KeyCode = Keys.M) Then
            If txtSaleType.ListLoadType = ListLoadType.Purc_Type Then
                If NewGlobalConstant.ConfUserControl.MasterDetails.PurchaseType_Modify = False Then
                    Exit Sub
                End If
                frmSaleType2.tmpSTPTType_Load = "PurchaseType"
                frmSaleType2.KpBackScreen1.lblTitle.Text = "Modify Purchase Type Master"
                ' The name now in the text box is turned into its PurchaseType master code, so the
                ' dialog knows which record to load for editing.
                frmSaleType2.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtSaleType.TextBox1.Text, ConstMasters.PurchaseType, 0)
            ElseIf txtSaleType.ListLoadType = ListLoadType.Sale_Type Then
                If NewGlobalConstant.ConfUserControl.MasterDetails.SaleType_Modify = False Then
                    Exit Sub
                End If
                frmSaleType2.tmpSTPTType_Load = "SaleType"
                frmSaleType2.KpBackScreen1.lblTitle.Text = "Modify Sale Type Master"
                frmSaleType2.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtSaleType.TextBox1.Text, ConstMasters.SaleType, 0)
            End If

            frmSaleType2.ShowDialog(Me)
            frmSaleType2.Dispose()

            ' The modify dialog reports the saved name in Master_AltM. When it is empty the box is
            ' left as it was.
            If GlobalConstant.Master_AltM = "" Then Exit Sub

            txtSaleType.ListBox1.Items.Clear()
            txtSaleType.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtSaleType.ListBox1.SelectedIndex = 0
            txtSaleType.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If

        If e.KeyCode = Keys.Enter Then

        End If

        ' This is reached only on paths that do not exit early for a denied permission or an empty
        ' dialog result.
        GlobalVariables.tmptestEnter_ProcessComplete = True

    End Sub

    ''' <summary>
    ''' Re-prices every filled grid line. Lines run from the top down to the first row with an empty
    ''' item name, which ends the list.
    ''' </summary>
    Private Sub changePriceCategory()

        Enabled = False

        KpBackScreen1.ProgBar.Visible = True
        KpBackScreen1.ProgBar.Value = 1
        System.Windows.Forms.Application.DoEvents()
        Dim rw As Integer
        Dim TotRw As Integer
        Dim ItemCode As Long
        ' This first pass counts the filled rows for the progress bar. TotRw stops at the first
        ' empty-name row, or at RowCount if there is none. For example, if rows 0–2 are filled,
        ' TotRw is 3 and the bar shows 33, 66 and 100.
        For TotRw = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(TotRw).Cells(GrdTag_ItmName).Value) = 0 Then
                Exit For
            End If
        Next

        Dim masterInfo As New udtMasterItem
        For rw = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(rw).Cells(GrdTag_ItmName).Value) = 0 Then
                Exit For
            End If
            KpBackScreen1.ProgBar.Value = Int((rw + 1) / TotRw * 100)
            System.Windows.Forms.Application.DoEvents()

            tmpItem_Code = masterInfo.MasterCode
            ' Each row's multi-price-list cell is overwritten with the voucher-level
            ' ItemMultiPriceLst before the lookup, so every line is priced from the voucher's
            ' current category.
            KpGridW1.Grid.Rows(rw).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.ItemMultiPriceLst
            ItemCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(rw).Cells(GrdTag_ItmName).Value, ConstMasters.Item, 0)
            ' LoadItemInfo_Vch takes the party, voucher type and date from vchData and the price
            ' list from the row. Its MainSalePrice is the value the next three lines write.
            masterInfo = NewMasterService.LoadItemInfo_Vch(ItemCode, KpGridW1.Grid.Rows(rw).Cells(GrdTag_ItmName).Value, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(rw).Cells(GrdTag_ItemMultiPriceLst).Value, False, 0, False, False, 201, "", "", "", 1)

            ' Only the list-price column whose unit equals the row's selected unit is replaced;
            ' the other unit columns keep their old prices. The value is formatted with
            ' ItemPriceDecimal places.
            If KpGridW1.Grid.Rows(rw).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(rw).Cells(GrdTag_MainUnit).Value Then KpGridW1.Grid.Rows(rw).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(masterInfo.MainSalePrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            If KpGridW1.Grid.Rows(rw).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(rw).Cells(GrdTag_AltUnit).Value Then KpGridW1.Grid.Rows(rw).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(masterInfo.MainSalePrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            If KpGridW1.Grid.Rows(rw).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(rw).Cells(GrdTag_SubUnit).Value Then KpGridW1.Grid.Rows(rw).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(masterInfo.MainSalePrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' After the price is written, the recalculation runs in this order: cell edit, row
            ' edit, row settings, discount, mark. changeItemPriceCategory uses the same order.
            GridCellEditCalculate(0, rw, True)
            GridEditCalculate(0, rw, True)
            UpdateRowSetting(rw, 0, 0)
            CalculateDis(rw, True)
            CalculateMark(rw, True)


            ' A second UpdateRowSetting call, passing the GrdTag_AccountPost column, runs after
            ' the discount and mark have been recalculated.
            UpdateRowSetting(rw, GrdTag_AccountPost, 0)

        Next
        KpBackScreen1.ProgBar.Visible = False
        System.Windows.Forms.Application.DoEvents()

        Enabled = True

    End Sub

    ''' <summary>
    ''' Does the same re-pricing as changePriceCategory, but only for the row holding the current
    ''' cell. It keeps that row's own multi-price-list cell rather than copying the voucher's, then
    ''' calls loadProg.
    ''' </summary>
    Private Sub changeItemPriceCategory()

        Enabled = False

        KpBackScreen1.ProgBar.Visible = True
        KpBackScreen1.ProgBar.Value = 10
        System.Windows.Forms.Application.DoEvents()
        Dim rw As Integer
        For rw = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(rw).Cells(GrdTag_ItmName).Value) = 0 Then
                Exit For
            End If
        Next
        ' The row priced is always the grid's current row, so a current row must exist when this
        ' is called.
        rw = KpGridW1.Grid.CurrentRow.Index
        System.Windows.Forms.Application.DoEvents()

        Dim masterInfo As New udtMasterItem
        tmpItem_Code = masterInfo.MasterCode
        Dim ItemCode As Long
        ItemCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(rw).Cells(GrdTag_ItmName).Value, ConstMasters.Item, 0)
        ' The row's existing GrdTag_ItemMultiPriceLst value is passed, so the price comes from the
        ' category already set on that line.
        masterInfo = NewMasterService.LoadItemInfo_Vch(ItemCode, KpGridW1.Grid.Rows(rw).Cells(GrdTag_ItmName).Value, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(rw).Cells(GrdTag_ItemMultiPriceLst).Value, False, 0, False, False, 201, "", "", "", 1)

        If KpGridW1.Grid.Rows(rw).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(rw).Cells(GrdTag_MainUnit).Value Then KpGridW1.Grid.Rows(rw).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(masterInfo.MainSalePrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        If KpGridW1.Grid.Rows(rw).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(rw).Cells(GrdTag_AltUnit).Value Then KpGridW1.Grid.Rows(rw).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(masterInfo.MainSalePrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        If KpGridW1.Grid.Rows(rw).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(rw).Cells(GrdTag_SubUnit).Value Then KpGridW1.Grid.Rows(rw).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(masterInfo.MainSalePrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        GridCellEditCalculate(0, rw, True)
        GridEditCalculate(0, rw, True)
        UpdateRowSetting(rw, 0, 0)
        CalculateDis(rw, True)
        CalculateMark(rw, True)

        UpdateRowSetting(rw, GrdTag_AccountPost, 0)

        loadProg()

        KpBackScreen1.ProgBar.Visible = False
        System.Windows.Forms.Application.DoEvents()

        Enabled = True

    End Sub


    Private Sub txtSaleType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSaleType.Load
    End Sub


    ''' <summary>
    ''' This Async Sub handles both the validate and lost-focus events of the type box. Any
    ''' exception from these steps, including one from the awaited ChangeTypeToGst, goes to the
    ''' Catch, and the handler then returns.
    ''' </summary>
    Private Async Sub txtSaleType_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSaleType.Text_Validate, txtSaleType.TextLostFocus_Validate

        Try
            ' The entered type is the voucher's (STypes): its tax type, region and tax-inclusive flag drive each line's tax;
            ' lines already entered are worked out again for it (ChangeTypeToGst) and shown from the working table (cvset).
            loadChanges(HeaderSalePurType_ChangeIndex) : STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)
            ' cvset runs only after the awaited recalculation finishes, so the redisplay shows the
            ' lines as recalculated for the new type.
            Await ChangeTypeToGst(vchData.SalePurType) : cvset()
            ' When EnterKey_PerfomValidation is True, control jumps to CheckItemCode and the flag
            ' stays set. Both paths end the handler.
            If CompInfo.EnterKey_PerfomValidation = True Then GoTo CheckItemCode
            CompInfo.EnterKey_PerfomValidation = False

            Exit Sub
CheckItemCode:


            Exit Sub

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enter writes the typed parameter text into the current grid cell, refreshes the row, and
    ''' moves to the next visible column in the same row.
    ''' </summary>
    Private Sub txtParaOpen_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        ' Escape leaves without writing anything. The editor is hidden by the LostFocus handler
        ' below once focus moves away.
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            ' Marking the key handled and suppressed keeps Enter from reaching the text box.
            ' EnterKey_NotValid is set for other handlers to read.
            e.SuppressKeyPress = True
            e.Handled = True
            CompInfo.EnterKey_NotValid = True
            Dim tmpCol As Integer
            Dim i As Integer

            ' tmpCol starts at the current column, so the cell stays put when no visible column
            ' lies to its right. For example, from column 5 with column 6 hidden and column 7
            ' visible, tmpCol becomes 7.
            tmpCol = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    tmpCol = i
                    Exit For
                End If
            Next
            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text

            ' The main-quantity recalculation and the parameter insert for this row run before the
            ' row settings are refreshed and focus moves on.
            GridCellEditCalculate(GrdTag_MainQty, 0, False)
            InsertParameterSaleGrid(KpGridW1.Grid.CurrentCell.RowIndex)
            UpdateRowSetting(KpGridW1.Grid.CurrentCell.RowIndex, 0, 0)
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCol)
            KpGridW1.Focus()
        End If


    End Sub

    ''' <summary>
    ''' Hiding on lost focus means the overlay editor is only visible while a cell is being edited.
    ''' </summary>
    Private Sub txtParaOpen_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Text_LostFocus

        txtParaOpen.Visible = False

    End Sub

    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then

            Dim tmpPara() As String
            ' The current parameter column chooses which tmpParaSetting entry is used. The entry
            ' is split on "@@@@@", and its first part is parsed as the dialog's maximum width in
            ' characters.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Then
                tmpPara = Split(tmpParaSetting(0), "@@@@@")
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Then
                tmpPara = Split(tmpParaSetting(1), "@@@@@")
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Then
                tmpPara = Split(tmpParaSetting(2), "@@@@@")
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Then
                tmpPara = Split(tmpParaSetting(3), "@@@@@")
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para5 Then
                tmpPara = Split(tmpParaSetting(4), "@@@@@")
            End If
            frmParameterPreDefine.ParaMaxWidthChr = CInt(tmpPara(0))

            Dim tmpMasterParaGroup As Long
            ' The grid row index is also used as the index into vchData.GridInfo, so grid rows and
            ' GridInfo entries must stay aligned.
            tmpMasterParaGroup = GlobalConstant.C_MS.MasterCode2ParGrpCode(vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode)
            frmParameterPreDefine.ParaMasterGrpCode = tmpMasterParaGroup

            ' The list's load type Parameter1 to Parameter5 becomes the dialog's serial number 1
            ' to 5.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then frmParameterPreDefine.ParameterSrno = 1
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then frmParameterPreDefine.ParameterSrno = 2
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then frmParameterPreDefine.ParameterSrno = 3
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then frmParameterPreDefine.ParameterSrno = 4
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then frmParameterPreDefine.ParameterSrno = 5

            frmParameterPreDefine.FormID = FormID
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()

            ' As in the type box, a new parameter name comes back in Master_F3, and an empty value
            ' leaves the list unchanged.
            If GlobalConstant.Master_F3 = "" Then Exit Sub

            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtParaPredifine.ListBox1.SelectedIndex = 0
            txtParaPredifine.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
        End If

        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If
        ' Enter turns the selected list entry into its stored parameter name, writes it to the
        ' grid cell, hides the editor and moves on to the next visible column.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True

            Dim tmpCol As Integer
            Dim i As Integer

            tmpCol = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    tmpCol = i
                    Exit For
                End If
            Next

            Dim ParamGrpCode As Long = GlobalConstant.C_MS.MasterCode2ParGrpCode(vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode)
            Dim MastGrpInfo As MasterStuctures.udtMasterItemGrp = MasterStuctures.LoadItemGrpMaster(ParamGrpCode)

            ' For items whose group uses FreeParaConfig, -1 is passed to the lookup instead of the
            ' item's parameter group code.
            If MastGrpInfo.ParameterConfigType = FreeParaConfig Then
                ParamGrpCode = -1
            Else
            End If
            ' The name-to-code-to-name round trip replaces the text with the stored master name of
            ' the selected list entry, within the chosen group.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, Parameter1, 0, ParamGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, Parameter2, 0, ParamGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, Parameter3, 0, ParamGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, Parameter4, 0, ParamGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, Parameter5, 0, ParamGrpCode))

            KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text
            txtParaPredifine.Visible = False
            KpGridW1.Focus()
            System.Windows.Forms.Application.DoEvents()
            ' The main-quantity recalculation runs only when the row's alternate quantity is 0.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_AltQty).Value = 0 Then
                GridCellEditCalculate(GrdTag_MainQty, 0, False)
            End If
            InsertParameterSaleGrid(KpGridW1.Grid.CurrentCell.RowIndex)

            ' Focus moves to the column found earlier, and the row settings are refreshed last,
            ' for the same row.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCol)
            KpGridW1.Focus()

            UpdateRowSetting(KpGridW1.Grid.CurrentCell.RowIndex, 0, 0)

        End If


    End Sub

End Class
