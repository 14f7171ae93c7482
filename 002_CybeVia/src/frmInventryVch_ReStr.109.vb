' Handles part of an inventory voucher screen: the sale or purchase type field with its add and
' modify dialogs, repricing of grid rows against the voucher's price list, and two overlay editors
' that fill item parameter cells in the grid. Dialogs return their result through the shared
' Master_F3 and Master_AltM strings, which the handlers read after ShowDialog returns and then
' reset to empty. Repricing takes party, voucher type, date and price list from vchData and
' reloads each item. After a price or parameter changes, the row recalculation routines run.
Imports GALRAZO.MasterService
Imports GALRAZO.InventryVoucherUDT
Imports System.Data.OleDb
Imports GALRAZO.NewMasterService


Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps the text the field held on entry in TextListBefore.
    ''' </summary>
    Private Sub txtSaleType_Text_GotFocus(sender As Object, e As System.EventArgs) Handles txtSaleType.Text_GotFocus
        txtSaleType.TextListBefore = txtSaleType.TextBox1.Text
    End Sub

    ''' <summary>
    ''' Enter copies the highlighted list entry into the box. F3 or Alt+C opens the type master in
    ''' add mode. Alt+M or Ctrl+M opens it in modify mode for the type now in the box. Whether
    ''' purchase or sale rights and titles apply depends on the field's ListLoadType.
    ''' </summary>
    Private Sub txtSaleType_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSaleType.Text_KeyDown
        If e.KeyCode = Keys.Enter And txtSaleType.ListBox1.Visible = True Then
            txtSaleType.TextBox1.Text = txtSaleType.ListBox1.Text
        ElseIf e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Clearing Master_F3 before the dialog means a cancelled dialog leaves it empty, and
            ' the handler then exits without touching the list.
            frmSaleType2.Master_F3New = True

            Master_F3 = ""
            If txtSaleType.ListLoadType = ListLoadType.Purc_Type Then
                ' Without add rights for purchase types the handler leaves here, so the dialog
                ' never opens and the completion flag below is not set.
                If ConfUserControl.MasterDetails.PurchaseType_Add = False Then Exit Sub
                frmSaleType2.KpBackScreen1.lblTitle.Text = "Purchase Type  Master - Add"
                frmSaleType2.tmpSTPTType_Load = "PurchaseType"

            ElseIf txtSaleType.ListLoadType = ListLoadType.Sale_Type Then
                If ConfUserControl.MasterDetails.SaleType_Add = False Then Exit Sub
                frmSaleType2.KpBackScreen1.lblTitle.Text = "Sale Type  Master - Add"
                frmSaleType2.tmpSTPTType_Load = "SaleType"

            End If

            frmSaleType2.ShowDialog(Me)
            ' The new type's name comes back through Master_F3 and not from the disposed form.
            frmSaleType2.Dispose()

            If Master_F3 = "" Then Exit Sub
            ' Makes the new name the only list entry and selects it, so list and text box agree on
            ' the new type.
            txtSaleType.ListBox1.Items.Clear()
            txtSaleType.ListBox1.Items.Add(Master_F3)

            txtSaleType.ListBox1.SelectedIndex = 0
            txtSaleType.TextBox1.Text = Master_F3

            Master_F3 = ""
            Master_AltM = ""

        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If txtSaleType.ListLoadType = ListLoadType.Purc_Type Then
                If ConfUserControl.MasterDetails.PurchaseType_Modify = False Then Exit Sub
                frmSaleType2.tmpSTPTType_Load = "PurchaseType"

                frmSaleType2.KpBackScreen1.lblTitle.Text = "Modify Purchase Type Master"
                ' Passes the code of the type named in the box, so the dialog opens that record
                ' for editing.
                frmSaleType2.ModMasterCode = C_MS.MasterName2Code(txtSaleType.TextBox1.Text, MasterService.MasterType.Purchase_Type, 0)

            ElseIf txtSaleType.ListLoadType = ListLoadType.Sale_Type Then
                If ConfUserControl.MasterDetails.SaleType_Modify = False Then Exit Sub
                frmSaleType2.tmpSTPTType_Load = "SaleType"

                frmSaleType2.KpBackScreen1.lblTitle.Text = "Modify Sale Type Master"
                frmSaleType2.ModMasterCode = C_MS.MasterName2Code(txtSaleType.TextBox1.Text, MasterService.MasterType.Sale_Type, 0)

            End If
            frmSaleType2.ShowDialog(Me)
            frmSaleType2.Dispose()

            ' An empty Master_AltM after the dialog means nothing was saved, so the list and the
            ' box keep their old values.
            If Master_AltM = "" Then Exit Sub

            txtSaleType.ListBox1.Items.Clear()
            txtSaleType.ListBox1.Items.Add(Master_AltM)
            txtSaleType.ListBox1.SelectedIndex = 0

            txtSaleType.TextBox1.Text = Master_AltM


            Master_AltM = ""

        End If

        ' Reached only on paths that did not exit early: other keys, Enter, and add or modify when
        ' the dialog returned a name.
        tmptestEnter_ProcessComplete = True
    End Sub

    ''' <summary>
    ''' Reprices every filled grid row from the top down to the first row with an empty item name.
    ''' Each row gets the voucher's current price list, fresh item data and a full recalculation.
    ''' The form is disabled while this runs, and a progress bar is kept up to date.
    ''' </summary>
    Private Sub changePriceCategory()
        Dim Master_Code As Long
        Dim Itm As udtMasterItem
        Me.Enabled = False
        KpBackScreen1.ProgBar.Visible = True
        KpBackScreen1.ProgBar.Value = 1
        System.Windows.Forms.Application.DoEvents()


        ' After Exit For, Req_row holds the index of the first blank row, or RowCount if no row is
        ' blank, so it counts the rows to process.
        Dim Req_row As Integer
        For Req_row = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(Req_row).Cells(GrdTag_ItmName).Value) = 0 Then
                Exit For
            End If
        Next


        Dim Ind As Integer
        For Ind = 0 To KpGridW1.Grid.RowCount - 1
            ' A blank item name ends the list. If row 0 is blank, this loop exits at once and the
            ' division below never runs with Req_row zero.
            If Len(KpGridW1.Grid.Rows(Ind).Cells(GrdTag_ItmName).Value) = 0 Then
                Exit For
            End If

            ' Percent done. With Req_row 4 it shows 25 after row 0, 50 after row 1 and 100 after
            ' row 3.
            KpBackScreen1.ProgBar.Value = Int(((Ind + 1) / Req_row) * 100)
            System.Windows.Forms.Application.DoEvents()

            ' Writes the voucher's price list into the row first, because the item lookup below
            ' reads its price from this cell.
            KpGridW1.Grid.Rows(Ind).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.ItemMultiPriceLst
            Master_Code = C_MS.MasterName2Code(KpGridW1.Grid.Rows(Ind).Cells(GrdTag_ItmName).Value, Master1Type.ITEM_ALL, 0)
            With KpGridW1.Grid.Rows(Ind).Cells(GrdTag_ItmName)

                Itm = NewMasterService.LoadItemInfo_Vch(Master_Code, .Value, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(Ind).Cells(GrdTag_ItemMultiPriceLst).Value, False, 0, False, False, 201, "", "", "", 1)

            End With
            tmpItem_Code = Itm.MasterCode

            ' Only the list price column whose unit matches the row's chosen unit is overwritten,
            ' each time with the item's MainSalePrice in the configured price decimals.
            If KpGridW1.Grid.Rows(Ind).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(Ind).Cells(GrdTag_MainUnit).Value Then KpGridW1.Grid.Rows(Ind).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(Itm.MainSalePrice, ConfInventoryVij.ItemPriceDecimal)
            If KpGridW1.Grid.Rows(Ind).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(Ind).Cells(GrdTag_AltUnit).Value Then KpGridW1.Grid.Rows(Ind).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(Itm.MainSalePrice, ConfInventoryVij.ItemPriceDecimal)
            If KpGridW1.Grid.Rows(Ind).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(Ind).Cells(GrdTag_SubUnit).Value Then KpGridW1.Grid.Rows(Ind).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(Itm.MainSalePrice, ConfInventoryVij.ItemPriceDecimal)

            ' These routines run after the new list price is in place, so quantities, discount,
            ' mark and account posting are recalculated from it.
            GridCellEditCalculate(0, Ind, True)

            GridEditCalculate(0, Ind, True)
            UpdateRowSetting(Ind, 0, 0)
            CalculateDis(Ind, True)
            CalculateMark(Ind, True)
            UpdateRowSetting(Ind, GrdTag_AccountPost, 0)

        Next
        KpBackScreen1.ProgBar.Visible = False
        System.Windows.Forms.Application.DoEvents()

        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Reprices only the grid's current row, using the same lookup and recalculation steps as
    ''' changePriceCategory. It then calls loadProg before it enables the form again.
    ''' </summary>
    Private Sub changeItemPriceCategory()
        Dim Master_Code As Long
        Dim Itm As udtMasterItem
        Me.Enabled = False
        KpBackScreen1.ProgBar.Visible = True
        KpBackScreen1.ProgBar.Value = 10
        System.Windows.Forms.Application.DoEvents()


        Dim Req_row As Integer
        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value) = 0 Then
                Req_row = i
                Exit For
            End If
        Next

        ' The row to reprice is the current row. This value replaces whatever the loop above
        ' found.
        Req_row = KpGridW1.Grid.CurrentRow.Index
        System.Windows.Forms.Application.DoEvents()


        Master_Code = C_MS.MasterName2Code(KpGridW1.Grid.Rows(Req_row).Cells(GrdTag_ItmName).Value, Master1Type.ITEM_ALL, 0)
        With KpGridW1.Grid.Rows(Req_row).Cells(GrdTag_ItmName)

            Itm = NewMasterService.LoadItemInfo_Vch(Master_Code, .Value, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(Req_row).Cells(GrdTag_ItemMultiPriceLst).Value, False, 0, False, False, 201, "", "", "", 1)

        End With
        tmpItem_Code = Itm.MasterCode

        If KpGridW1.Grid.Rows(Req_row).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(Req_row).Cells(GrdTag_MainUnit).Value Then KpGridW1.Grid.Rows(Req_row).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(Itm.MainSalePrice, ConfInventoryVij.ItemPriceDecimal)
        If KpGridW1.Grid.Rows(Req_row).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(Req_row).Cells(GrdTag_AltUnit).Value Then KpGridW1.Grid.Rows(Req_row).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(Itm.MainSalePrice, ConfInventoryVij.ItemPriceDecimal)
        If KpGridW1.Grid.Rows(Req_row).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(Req_row).Cells(GrdTag_SubUnit).Value Then KpGridW1.Grid.Rows(Req_row).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(Itm.MainSalePrice, ConfInventoryVij.ItemPriceDecimal)

        GridCellEditCalculate(0, Req_row, True)

        GridEditCalculate(0, Req_row, True)
        UpdateRowSetting(Req_row, 0, 0)
        CalculateDis(Req_row, True)
        CalculateMark(Req_row, True)
        UpdateRowSetting(Req_row, GrdTag_AccountPost, 0)


        ' Runs after the row has been recalculated and before the progress bar is hidden.
        Call loadProg()
        KpBackScreen1.ProgBar.Visible = False
        System.Windows.Forms.Application.DoEvents()
        Me.Enabled = True

    End Sub

    Private Sub txtSaleType_Load(sender As Object, e As EventArgs) Handles txtSaleType.Load

    End Sub

    Private Sub txtSaleType_Text_Validate(sender As Object, e As System.EventArgs) Handles txtSaleType.Text_Validate

    End Sub

    ''' <summary>
    ''' Enter writes the free-text parameter into the current grid cell. It then recalculates,
    ''' refreshes the row's parameter data and moves to the next visible cell. Escape does nothing
    ''' here.
    ''' </summary>
    Private Sub txtParaOpen_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        If e.KeyCode = Keys.Escape Then

        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            ' Flags that this Enter was consumed by the overlay editor.
            EnterKey_NotValid = True

            ' Starts at the current column so focus stays put if no visible cell lies to its
            ' right. Otherwise it takes the first visible cell after it in the same row.
            Dim tmpFocusCell As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim i As Integer
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    tmpFocusCell = i
                    Exit For
                End If
            Next

            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text

            GridCellEditCalculate(GrdTag_MainQty, 0, False)

            InsertParameterSaleGrid(KpGridW1.Grid.CurrentCell.RowIndex)
            UpdateRowSetting(KpGridW1.Grid.CurrentCell.RowIndex, 0, 0)

            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpFocusCell)
            KpGridW1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The overlay editor hides itself once focus leaves it.
    ''' </summary>
    Private Sub txtParaOpen_Text_LostFocus(sender As Object, e As System.EventArgs) Handles txtParaOpen.Text_LostFocus
        txtParaOpen.Visible = False
    End Sub

    ''' <summary>
    ''' F3 or Alt+C opens the predefined-value dialog for the parameter column being edited. Enter
    ''' resolves the chosen list entry to its stored name, writes it into the grid cell and
    ''' recalculates the row.
    ''' </summary>
    Private Sub txtParaPredifine_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtParaPredifine.Text_KeyDown

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            Dim tmpPNames() As String
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Then
                ' Each parameter column has a setting string split on "@@@@@". The first part is
                ' passed to the dialog as the maximum width in characters.
                tmpPNames = Split(tmpParaSetting(0), "@@@@@")
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Then
                tmpPNames = Split(tmpParaSetting(1), "@@@@@")
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Then
                tmpPNames = Split(tmpParaSetting(2), "@@@@@")
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Then
                tmpPNames = Split(tmpParaSetting(3), "@@@@@")
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para5 Then
                tmpPNames = Split(tmpParaSetting(4), "@@@@@")
            End If


            frmParameterPreDefine.ParaMaxWidthChr = CInt(tmpPNames(0))

            ' The parameter group comes from the item code held in vchData for the current row.
            ' The dialog uses it to scope the values it offers.
            Dim tmpParID As Long = C_MS.MasterCode2ParGrpCode(vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode)
            frmParameterPreDefine.ParaMasterGrpCode = tmpParID
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then
                ' ListLoadType decides which of the five parameter slots, numbered 1 to 5, the
                ' dialog edits.
                frmParameterPreDefine.ParameterSrno = 1

            ElseIf txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then
                frmParameterPreDefine.ParameterSrno = 2


            ElseIf txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then
                frmParameterPreDefine.ParameterSrno = 3


            ElseIf txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then
                frmParameterPreDefine.ParameterSrno = 4


            ElseIf txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then
                frmParameterPreDefine.ParameterSrno = 5

            End If
            frmParameterPreDefine.FormID = FormID

            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' As with the type field, an empty Master_F3 means the dialog added nothing, and the
            ' list is left as it was.
            If Master_F3 = "" Then Exit Sub
            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(Master_F3)
            txtParaPredifine.ListBox1.SelectedIndex = 0

            txtParaPredifine.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If

        If e.KeyCode = Keys.Escape Then

        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            ' EnterKey_GridList is set only in this editor, marking that this Enter came from a
            ' grid list editor.
            EnterKey_GridList = True
            Dim tmpFocusCell As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim i As Integer
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    tmpFocusCell = i
                    Exit For
                End If
            Next

            Dim tmpParID As Long = C_MS.MasterCode2ParGrpCode(vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode)
            Dim tmpMasterGrp As MasterStuctures.udtMasterItemGrp = MasterStuctures.LoadItemGrpMaster(tmpParID)
            ' A group whose ParameterConfigType is 0 is looked up with group code -1 instead of
            ' its own code.
            If tmpMasterGrp.ParameterConfigType = 0 Then
                tmpParID = -1
            Else
            End If


            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then
                ' Turning the chosen list text into a code and back yields the stored parameter
                ' name, and that name is what goes into the text box and the cell.
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 1, 0, tmpParID))


            ElseIf txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 2, 0, tmpParID))

            ElseIf txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 3, 0, tmpParID))


            ElseIf txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 4, 0, tmpParID))


            ElseIf txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 5, 0, tmpParID))

            End If

            KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text

            ' The editor is hidden and the grid focused before the recalculation, and DoEvents
            ' lets the screen redraw first.
            txtParaPredifine.Visible = False
            KpGridW1.Focus()

            System.Windows.Forms.Application.DoEvents()

            ' The main quantity is recalculated only while the row's alternate quantity is zero.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_AltQty).Value = 0 Then
                GridCellEditCalculate(GrdTag_MainQty, 0, False)
            End If

            InsertParameterSaleGrid(KpGridW1.Grid.CurrentCell.RowIndex)

            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpFocusCell)
            KpGridW1.Focus()

            ' Unlike the free-text editor, the row setting update runs here after focus has moved
            ' to the next cell.
            UpdateRowSetting(KpGridW1.Grid.CurrentCell.RowIndex, 0, 0)

        End If
    End Sub
End Class
