' Two handlers for the item grid of an inventory voucher form, both of which return early while
' Cmd is "Save" or "Update" and send any exception to HandleError. The column-enter handler acts
' only in voucher mode: when the colItem column is entered it reloads the item group autocomplete,
' caches the group id in gItemGroup and may apply a user-wise item filter, then moves the net
' amount caret and refreshes the tax percentage grids. The item handler compares the current
' TempGrid cell with the selected entry of TempItemList and may generate a new item code before
' trying LoadItemDetailInGrid. If that load does not succeed, it checks the group and item against
' a discontinued list, loads the group, fills TmpItems and reads the item record to set
' TmpIsLiquor. The handlers share cmbItemGroup, the form-level Tmp fields and the Cn connection.
Imports System.Data.SqlClient


Imports System.Net.Mail
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports System.Math
Imports BarcodeLib.Barcode

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs when a dgvItem column is entered; the guards below stop it during save or update and
    ''' outside voucher mode.
    ''' </summary>
    Private Async Sub GridColEnter_Item_WithoutEdit_A()

        Try

            If Cmd = "Save" Or Cmd = "Update" Then Exit Sub
            If Not (isVoucherMode()) Then Exit Sub
            With dgvItem
                If .Columns(.CurrentCell.ColumnIndex).Name = "colItem" Then
                    ' With "All Items" the autocomplete lists every flagged group outside the
                    ' Fixed Assets category; otherwise it lists only the group named in the combo,
                    ' with the name passed through SqlQuote before being embedded.
                    SqlToComboAutoComplete(cmbItemGroup, "Select NAME From ITEM_GROUP WITH (NOLOCK)  Where " & IIf(cmbItemGroup.Text = "All Items", "  IG_CATEGORY<>'Fixed Assets' and  ITEM_GROUP.field1='True' ", "ITEM_GROUP.field1='True' and NAME='" & SqlQuote(cmbItemGroup.Text) & "'"), "", 0, False, True)
                    gItemGroup = GetSqlValue(Cn, "Select ITEM_GID From ITEM_GROUP WITH (NOLOCK)  Where NAME='" & SqlQuote(cmbItemGroup.Text) & "'", 0)
                    If MakeUserwiseItemFilter = True Then
                        lblAddItemGridColEnter.Visible = False
                        ' The label is hidden first and then passed to SetUserwiseItemFilter; the
                        ' extra condition keeps only ITEM rows whose group name equals the combo
                        ' text.
                        SetUserwiseItemFilter(Cn, "ITEM", FilterItem, True, lblAddItemGridColEnter.Visible, " '" & SqlQuote(cmbItemGroup.Text) & "' IN( SELECT NAME FROM ITEM_GROUP WITH (NOLOCK) Where Item_Group.ITEM_GID=ITEM.ITEM_GID)")

                    End If
                    If gblnAddItemInVoucher = True Then
                        ' When items may be added from the voucher, this shows the label again
                        ' after the filter step, overriding the hide above.
                        lblAddItemGridColEnter.Visible = True

                        If Not (Cmd = "Update" Or Cmd = "Save") Then

                            LblItemGroup.Visible = False
                            ' The text is updated even though the label stays hidden, so it is
                            ' ready whenever the label is shown.
                            LblItemGroup.Text = "Selected Item Group :" & cmbItemGroup.Text


                            Label127.Visible = False

                        End If
                    End If


                End If
                If Not isVoucherMode() Then
                    If dgvItem.CurrentCell IsNot Nothing AndAlso dgvItem.CurrentCell.ColumnIndex = 31 Then txtItemNetAmount.SelectionStart = 0
                Else
                    ' Column index 35 is checked in voucher mode and 31 otherwise; in either case
                    ' the caret of txtItemNetAmount moves to the start.
                    If dgvItem.CurrentCell IsNot Nothing AndAlso dgvItem.CurrentCell.ColumnIndex = 35 Then txtItemNetAmount.SelectionStart = 0
                    ' Each tax percentage grid is refreshed only when its own global flag is on.
                    If gblnSVatTaxApply = True Then
                        Set_SVatPerGrid()
                    End If
                    If gblnServiceTaxentry = True Then
                        Set_ServiceTaxPerGrid()
                    End If

                End If
            End With

        Catch myerror As Exception
            ' An Async Sub has no caller that could catch an exception, so failures are reported
            ' here with the form name and connection.
            HandleError("GridColEnter_Item_WithoutEdit", Me.Name, myerror, Cn)
        End Try
    End Sub


    Private Async Sub Async_Item_WithoutEdit()

        Try
            If Cmd = "Save" Or Cmd = "Update" Then Exit Sub

            Dim dr As SqlClient.SqlDataReader
            ' VoucherNo_KeyEnter is reset on every run that gets past the Save/Update guard.
            VoucherNo_KeyEnter = False
            If TempGrid Is Nothing Then Exit Sub
            If TempGrid.CurrentCell Is Nothing Then Exit Sub
            If dgvItem.CurrentCell Is Nothing Then Exit Sub
            With TempGrid
                ' A colItem cell with no selection in TempItemList leaves nothing to load.
                If (.Columns(.CurrentCell.ColumnIndex).Name = "colItem" And TempItemList.SelectedIndex = -1) Then
                    Exit Sub
                End If

                If TempGrid Is Nothing Then Exit Sub
                If TempGrid.CurrentCell Is Nothing Then Exit Sub

                If TempGrid.CurrentRow Is Nothing Then Exit Sub
                If TempGrid.CurrentRow.Cells(TempGrid.CurrentCell.ColumnIndex) Is Nothing Then Exit Sub
                If TempGrid.CurrentRow.Cells(TempGrid.CurrentCell.ColumnIndex).Value Is Nothing Then Exit Sub
                ' Continues only when the trimmed cell value equals the selected ITEM; for
                ' example, the cell "Soap " and the list entry "Soap" match.
                If (.Columns(.CurrentCell.ColumnIndex).Name = "colItem") And TempItemList.SelectedIndex <> -1 And Trim(TempGrid.CurrentRow.Cells(TempGrid.CurrentCell.ColumnIndex).Value) = Trim(TempItemList.SelectedItem("ITEM")) Then
                    ' Row index 0 never triggers automatic item code generation.
                    If TempGrid.CurrentRow.Index <> 0 Then
                        If IsAutoItemCodeEnabled = True Then
                            If dgvItem.CurrentRow.Cells("gColItemName").Value <> "" Then
                                If Cmd = "Add" Then
                                    ' In Add mode, a missing or non-numeric SelectedValue is
                                    ' forced to "0" before getMaxCodeForItem is called.
                                    If CblItemCode.SelectedValue Is Nothing Then
                                        CblItemCode.SelectedValue = "0"
                                    Else
                                        If IsNumeric(CblItemCode.SelectedValue) = False Then CblItemCode.SelectedValue = "0"
                                    End If
                                    getMaxCodeForItem()
                                End If
                            End If
                        End If
                    End If
                    ' A True result from LoadItemDetailInGrid ends the method; otherwise control
                    ' falls through to the group checks below.
                    If LoadItemDetailInGrid(dgvItem.CurrentRow, TempItemList.SelectedItem("ITEM")) = True Then Exit Sub
                End If
            End With

            If TempGrid Is Nothing Then Exit Sub
            If TempGrid.CurrentCell Is Nothing Then Exit Sub
            ' The group combo is taken from the row's gColGroup cell, so the queries that follow
            ' use the row's group rather than whatever the user last picked.
            cmbItemGroup.Text = TempGrid.CurrentRow.Cells("gColGroup").Value

            ' A count above zero means this item is blocked for the group: a message is shown, the
            ' item name cell is set to a single space and the method stops.
            If GetSqlValue(0, Cn, "Select count(Item) From Item_group_discontinued  WITH (NOLOCK) where Item_group='" & SqlQuote(cmbItemGroup.Text) & "' and Item='" & SqlQuote(TempItemList.SelectedItem("ITEM")) & "'", 0) > 0 Then
                MsgBox("Item Group : " & cmbItemGroup.Text & " already blocked for " & TempItemList.SelectedItem("ITEM"), MsgBoxStyle.Information)
                TempGrid.CurrentRow.Cells("gColItemName").Value = " "
                Exit Sub
            End If

            ' TmpItemGroup is captured before the empty check, so it may be stored as an empty
            ' string.
            TmpItemGroup = cmbItemGroup.Text
            If cmbItemGroup.Text = "" Then Exit Sub
            If TempGrid.CurrentRow Is Nothing Then Exit Sub
            If TempGrid.CurrentRow.Cells("GcolGroup") Is Nothing Then Exit Sub
            If TempGrid.CurrentRow.Cells("GcolGroup").Value Is Nothing Then Exit Sub
            If TempGrid.CurrentRow.Cells("GcolGroup").Value <> Nothing Then LoadItemGroup(TempGrid.CurrentRow.Cells("GcolGroup").Value)
            ' TmpItems holds the grid's list string for the current column, split on "| ".
            TmpItems = Split(GetListStringFromGrid(TempGrid, TempGrid.CurrentCell.ColumnIndex, ListColumns(TempGrid, TempGrid.CurrentCell.ColumnIndex)), "| ")


            ' Because M_CST and M_ED use INNER JOIN, an item without matching rows in them returns
            ' nothing and TmpIsLiquor stays False; the item language subquery is added only when
            ' chkItemLang is checked.
            Dim SqlCmd As New SqlClient.SqlCommand("Select ITEM.*, ITEM.ITEM [ITEM Name],Isnull(AC_MASTER_VAT.NAME,' ') [VAT A/c]," & IIf(chkItemLang.Checked = True, "(Select Top 1 Item_lang.Item_lang from item_lang With (NoLock) Where Item_lang.Item_gid=Item.Item_gid),", "") & "  M_CST.NAME as Cst, M_ED.NAME as Ed,Isnull(M_TCS.NAME,' ')  as [TCS A/c], UNITS.ABBREVIATION,Isnull(BRAND_MASTER.NAME,' ') Brand, Isnull(AC_MASTER.NAME,' ') [Income_A/c], Isnull(IT.NAME,' ') [tariff Classification],  Isnull(Pur.NAME,' ') [Purchase Ledger],Isnull(Mf.Name,' ') Manufacturer,Isnull(g2.NAME,' ') As SIZE,Isnull(I_S.NAME,' ') As Classification,Isnull(Disp.NAME,' ') As Display,Isnull(ITEM.PAYTO,'') As [Pay To] From Item" & _
                                                        " LEFT JOIN UNITS WITH (NOLOCK) ON ITEM.UNIT = UNITS.UNIT_GID" & _
                                                        " LEFT JOIN ITEM_GROUP WITH (NOLOCK) ON ITEM.ITEM_GID = ITEM_GROUP.ITEM_GID" & _
                                                       " LEFT JOIN TARIFF_CLASSIFICATION IT WITH (NOLOCK) ON Item.tariff_gid=IT.TARIFF_GID " & _
                                                       " LEFT JOIN ITEM_GROUP Pur WITH (NOLOCK) ON Item.Purchase_gid=Pur.ITEM_GID " & _
                                                       " LEFT JOIN Manuf_list Mf WITH (NOLOCK) ON Item.Manufacturer_gid=Mf.Manuf_Gid " & _
                                                       " LEFT JOIN item_size_master g2 WITH (NOLOCK) ON Item.SIZE_GID=g2.item_size_id " & _
                                                       " LEFT JOIN item_group_list I_S WITH (NOLOCK) ON Item.Classification_gid=I_S.classificaiton_id" & _
                                                       " LEFT JOIN item_display_list as  Disp WITH (NOLOCK)  ON Item.Display=Disp.display_id " & _
                                                       " LEFT JOIN BRAND_MASTER WITH (NOLOCK) ON ITEM.BRAND_GID = BRAND_MASTER.BRAND_GID" & _
                                                       " LEFT JOIN AC_MASTER WITH (NOLOCK) ON ITEM.ACGRP_GID = AC_MASTER.AC_GID" & _
                                                       " LEFT JOIN AC_MASTER AC_MASTER_VAT WITH (NOLOCK) ON Item.VATAc_gid=AC_MASTER_VAT.AC_GID" & _
                                                       " INNER JOIN M_CST WITH (NOLOCK) ON ITEM.CST_GID = M_CST.CST_GID" & _
                                                       " INNER JOIN M_ED WITH (NOLOCK) ON ITEM.ED_GID = M_ED.ED_GID" & _
                                                       " LEFT JOIN M_TCS WITH (NOLOCK) ON ITEM.TCS_GID = M_TCS.TCS_GID" & _
                                                       " Where ITEM.ITEM_GID = @ItemGid", Cn)
            ' The @ItemGid value comes from GetItemListsFromGroup, converted to a string.
            SqlCmd.Parameters.AddWithValue("@ItemGid", CStr(GetItemListsFromGroup(TempItemList.SelectedItem("ITEM_GID"), TmpItemGroup, AllItems:=False)))

            ' CommandTimeout is measured in seconds, so this allows 60000 seconds.
            SqlCmd.CommandTimeout = 60000
            dr = SqlCmd.ExecuteReader
            TmpIsLiquor = False
            If dr.Read Then
                ' VB's And evaluates both sides; the flag is True only when Pack_Qty and Pack_Unit
                ' are both non-blank, so Pack_Qty "12" with an empty Pack_Unit gives False.
                TmpIsLiquor = dr("Pack_Qty").ToString.Trim <> "" And dr("Pack_Unit").ToString.Trim <> ""
            End If
            ' Closing the reader frees Cn for the next command on the same connection.
            dr.Close()

        Catch myerror As Exception
            HandleError("Async_Item_WithoutEdit", Me.Name, myerror, Cn)
        End Try

    End Sub

End Class
