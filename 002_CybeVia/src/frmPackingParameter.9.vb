' Handles batch entry in the packing grid. When the user presses Enter in the txtName editor, the
' typed batch number is written to the current cell. SetBatchInfo then looks it up in
' ItemParameterDetails to fill the row's BCN, parameters, dates, prices, supplier and lot. If the
' main quantity is still empty afterwards, the handler fills the row from form-level master values
' instead, copying prices, dates and supplier from the row above when there is one. It then
' recalculates and moves the cursor to the next visible column or the next row.
' AlreadyBCNBatchInfo warns when BatchDetails already holds the batch on another serial line, and
' AutugenrateBCN writes a random BCN after a prefix into the current row.
Imports GALRAZO.MasterService
Partial Public Class frmPackingParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills one grid row from the first ItemParameterDetails record whose BatchNo matches. Single
    ''' quotes in the batch are doubled so the value stays inside the SQL literal. With no matching
    ''' record the row is left untouched, so the caller's empty-main-quantity check takes its
    ''' default path. Parameter and supplier codes are turned into display names through C_MS. Money
    ''' columns get two decimals, and discount and markup use ItemDiscountPriceDecimal places.
    ''' </summary>
    Private Sub SetBatchInfo(ByVal rowIndex As Integer, ByVal BatchNo As String)
        Dim RS As New ADODB.Recordset
        Dim MasterDetail() As String
        Dim tmpMsg As String
        ReDim MasterDetail(5)

        RS = GlobalConstant.C_EQ.RunSqlQueryReturn(" select top 1 * from ItemParameterDetails where  BatchNo='" & Replace(BatchNo, "'", "''") & "' ", 1)
        If RS.RecordCount > 0 Then
            ' BCN is written to both the manual and the regular BCN columns; the regular one is
            ' set again at the end of the method.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN_Manual).Value = RS.Fields("BCN").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = RS.Fields("BCN").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(RS.Fields("Para1").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(RS.Fields("Para2").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(RS.Fields("Para3").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(RS.Fields("Para4").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(RS.Fields("Para5").Value)

            ' The date columns are written to the current row rather than rowIndex; from the Enter
            ' handler both refer to the same row. A format flag of 0 gives day-month-year with
            ' digits, and any other value gives abbreviated month and year.
            If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchExpiryDateFormat = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(RS.Fields("ExpDated").Value, "dd-MM-yyyy")
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(RS.Fields("ExpDated").Value, "MMM-yyyy")
            End If
            If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(RS.Fields("MfgDated").Value, "dd-MM-yyyy")
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(RS.Fields("MfgDated").Value, "MMM-yyyy")
            End If

            ' Dated always uses day-month-year, whatever the two format flags say.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Date).Value = Format(RS.Fields("Dated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("SalePrice3").Value, 2)
            ' Quantities are filled only when the main quantity cell is empty, so amounts already
            ' on the row survive re-entering a batch. Each is the form total less the label
            ' figure, e.g. MainQty 100 with lblMainQty showing 60 gives 40, formatted to
            ' QtyDecimal places.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(MainQty - lblMainQty.Text, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(AltQty - lblAltQty.Text, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(SubQty - lblSubQty.Text, ConfInventoryVij.SubUnitDecimal)
            End If
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("MainPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("AltPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("SubPrice").Value, 2)
            ' The ListPrice read from the record stays only when VchSalePriceOption is outside 0
            ' to 3, because each of those options overwrites it below.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("ListPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = GlobalConstant.KPQuantityFormat(RS.Fields("Discount").Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = GlobalConstant.KPQuantityFormat(RS.Fields("Markup").Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("Amount").Value, 2)
            ' The sale price option picks which price becomes both the grid price and the list
            ' price. Options 0, 1 and 2 take SalePrice1, SalePrice2 and SalePrice3 from the
            ' record, and 3 takes the form's tmpMasterPurPrice. Each of these options also sets
            ' the grid amount to zero.
            If VchSalePriceOption = 0 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("SalePrice1").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("SalePrice1").Value, 2)
            End If
            If VchSalePriceOption = 1 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("SalePrice2").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("SalePrice2").Value, 2)
            End If
            If VchSalePriceOption = 2 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("SalePrice3").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("SalePrice3").Value, 2)
            End If
            If VchSalePriceOption = 3 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterPurPrice, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterPurPrice, 2)
            End If
            ' The supplier code is resolved through MasterCode2Name, while the parameter codes
            ' above use MasterParameterCode2Name.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(RS.Fields("Supplier").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Narration).Value = RS.Fields("Narration").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = RS.Fields("BCN").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_LotNumber).Value = RS.Fields("LotNo").Value
        End If
    End Sub
    ''' <summary>
    ''' Looks for the same batch number in BatchDetails on a different serial line with ItemSrno 1,
    ''' taking only the first match ordered by vchcode. Srno is compared with rowIndex + 1, so grid
    ''' row 0 skips Srno 1, row 1 skips Srno 2, and so on. On a match the user gets a modal warning,
    ''' then the row's three sale prices and MRP are overwritten with that record's values. With no
    ''' match nothing changes.
    ''' </summary>
    Private Sub AlreadyBCNBatchInfo(ByRef rowIndex As Integer, Optional ByRef BCNBatchInfo As String = "")
        Dim RS As New ADODB.Recordset
        RS = GlobalConstant.C_EQ.RunSqlQueryReturn(" select top 1 BatchNo,SalePrice1,SalePrice2,SalePrice3,MRP from BatchDetails where BatchNo='" & Replace(BCNBatchInfo, "'", "''") & _
                                               "'  and ItemSrno = 1 and Srno <> " & rowIndex + 1 & " order by vchcode", 1)
        If RS.RecordCount > 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Batch No Already entered."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("SalePrice3").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("MRP").Value, 2)
        Else

        End If
    End Sub

    ''' <summary>
    ''' Escape is ignored, and keys other than Enter pass through unchanged. Enter commits the typed
    ''' batch number, fills the row, recalculates and moves the cursor. EnterKey_NotValid is set on
    ''' every Enter before any of that work starts.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        Dim ColIdx As Integer
        Dim StkBal As GALRAZO.MasterService.udtStkBalance
        Dim SpaceCheck As Integer
        If e.KeyCode = Keys.Escape Then
        Else
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                e.Handled = True
                EnterKey_NotValid = True
                ' SpaceCheck becomes the first visible column to the right of the current one, or
                ' stays the current column when none is visible. For example, from column 10 with
                ' 11 hidden and 12 visible, it becomes 12.
                SpaceCheck = KpGridW1.Grid.CurrentCell.ColumnIndex
                For ColIdx = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColIdx).Visible = True Then
                        SpaceCheck = ColIdx
                        Exit For
                    End If
                Next
                ' The text is stored before SetBatchInfo runs, so the batch cell keeps what was
                ' typed even when no record matches.
                KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text
                SetBatchInfo(KpGridW1.Grid.CurrentRow.Index, txtName.TextBox1.Text)
                ' On a hit SetBatchInfo fills this cell when it is empty, so an empty main
                ' quantity here follows a miss. The row then gets defaults from the form's master
                ' values.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(MainQty - lblMainQty.Text, ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(AltQty - lblAltQty.Text, ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(SubQty - lblSubQty.Text, ConfInventoryVij.SubUnitDecimal)

                    ' Expiry uses ExpDated and manufacture uses Dated, both under the same format
                    ' flags that SetBatchInfo applies.
                    If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchExpiryDateFormat = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(ExpDated, "dd-MM-yyyy")
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(ExpDated, "MMM-yyyy")
                    End If
                    If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(Dated, "dd-MM-yyyy")
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(Dated, "MMM-yyyy")
                    End If

                    ' All three sale prices start from tmpMasterSalePrice, list and grid prices
                    ' start from tmpMasterPurPrice, and discount and markup start at zero.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(tmpMasterMrp, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterPurPrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterPurPrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)
                    ' From the second row on, sale prices, MRP, both dates and supplier are copied
                    ' from the row above, replacing the master defaults just written. The first
                    ' row keeps the master defaults.
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalePrice1).Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalePrice2).Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalePrice3).Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ManufDate).Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ExpDate).Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                    End If
                    ' Column recalculation runs only on this default path, while RecalculateGrid
                    ' below runs on every Enter.
                    GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
                End If
                RecalculateGrid()

                ' This reads current column is not SpaceCheck and (current column is not 85 or
                ' SpaceCheck > 85); when true, the cursor moves to the next visible column found
                ' above.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> SpaceCheck And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or SpaceCheck > 85) Then
                    ' Moving to SpaceCheck keeps the user on the same row. Focusing the grid takes
                    ' focus from txtName, whose LostFocus handler then hides it.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(SpaceCheck)
                    KpGridW1.Focus()
                Else
                    ' With no visible column left on the row, the last row sends focus to Save.
                    ' Otherwise the next row's Batch, ManufDate or ExpDate becomes current,
                    ' whichever comes first in that order and is visible. If none is visible,
                    ' Param1 is used.
                    If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                        cmdSave.Focus()
                    Else
                        If KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Batch)
                        Else
                            If KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True Then
                                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ManufDate)
                            Else
                                If KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True Then
                                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ExpDate)
                                Else

                                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                                    KpGridW1.Focus()
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the editor whenever it loses focus, so both a committed entry and an abandoned one
    ''' close it.
    ''' </summary>
    Private Sub txtName_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Text_LostFocus

        txtName.Visible = False
    End Sub
    ''' <summary>
    ''' Writes the prefix plus a random suffix into the current row's BCN, padding until the total
    ''' reaches AutonumberWidth. For example, prefix "AB" with width 8 needs 6 suffix characters.
    ''' When the width does not exceed the prefix length, the loop ends at once and only the prefix
    ''' is written.
    ''' </summary>
    Private Sub AutugenrateBCN(ByRef prefix As String, ByRef AutonumberWidth As Integer)
        Dim rchars As Char() = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789".ToCharArray()
        Dim rchar_numbers As Char() = "0123456789".ToCharArray()
        Dim objRandom As New Random()
        Dim strRandom As String = String.Empty
        ' In alphanumeric mode a pass adds a character only when Next(0, 2) returns 0, so roughly
        ' half the passes add nothing; the character comes from 26 letters and 10 digits. Numeric
        ' mode adds one digit per pass. Since every pass adds at most one character, the suffix
        ' stops at exactly the required length.
        Do Until strRandom.Length >= AutonumberWidth - Len(prefix)
            If tmpAlphanumeric_Type = True Then
                If objRandom.Next(0, 2) = 0 Then
                    strRandom += rchars(objRandom.Next(0, rchars.Length))
                End If
            End If
            If tmpAlphanumeric_Type = False Then
                strRandom += rchar_numbers(objRandom.Next(0, rchar_numbers.Length))
            End If
        Loop
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = prefix + strRandom
    End Sub


End Class
