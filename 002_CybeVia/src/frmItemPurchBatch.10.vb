' Checks a batch number typed into the batch grid against batches already in use for the current
' item and, when a match is found, fills that grid row from the stored batch record.
' AlreadyBatchInfo first looks for the batch elsewhere in the voucher being entered, then in saved
' batch records, and hands off to SetBatchInfo once it decides the row is an append to an existing
' batch. Both methods do nothing unless FirstTimeActive is True. They share the form state
' ItemCode, ItemGridSrno, FormID, Vchcode and the quantity labels, and write directly into
' KpGridW1 cells addressed by the GrdTag_ column indexes.
Partial Public Class frmItemPurchBatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs two lookups in order and stops at the first hit; if neither finds the batch, the row is
    ''' left exactly as typed and is treated as a new batch.
    ''' </summary>
    Private Sub AlreadyBatchInfo(ByRef rowIndex As Integer)
        If FirstTimeActive = False Then Exit Sub

        Dim rsTmp As ADODB.Recordset
        rsTmp = New ADODB.Recordset

        Dim SqlStr As String
        ' The batch number is read from the grid's current row, while results are written to
        ' rowIndex. The last condition excludes only the row itself: grid rows are 0-based but
        ' srno is 1-based, so row 2 is excluded as srno 3, and only within the same ItemSrno.
        SqlStr = _
            " select top 1 BatchNo,SalePrice1,SalePrice2,SalePrice3,MRP " & _
                ",ListPrice from vchBatchDetails where  FormID = '" & Replace(FormID, "'", "''") & "'" & _
                " and  MasterCode2 = " & ItemCode & _
                " and BatchNo='" & Replace(Convert.ToString(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value), "'", "''") & "'" & _
                " and ((ItemSrno = " & ItemGridSrno & " and srno <> " & rowIndex + 1 & " )" & _
                        "  or ItemSrno <> " & ItemGridSrno & ")" & _
                "  order by vchcode"

        ' This lookup goes through RunTmpSqlQueryReturn; the saved-record check below uses
        ' RunSqlQueryReturn.
        rsTmp = C_EQ.RunTmpSqlQueryReturn(SqlStr, 1)
        ' A batch repeated within the entry is only reported, with no choice offered, and the row
        ' is forced to append to it.
        If rsTmp.RecordCount > 0 Then

            ' YesNoClick is reset before each dialog so a stale answer from an earlier prompt
            ' cannot carry over.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Batch No Already entered."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            ' Discount and markup are zeroed and the grid price is set to the list price, so the
            ' row starts from the stored list price rather than any earlier edits.
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_Method).Value = "Append Batch"
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice3").Value, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(rsTmp.Fields("ListPrice").Value, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_Discount).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_Markup).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(rsTmp.Fields("ListPrice").Value, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_MRP).Value = KPCurrencyFormat(rsTmp.Fields("MRP").Value, 2)

            ' SetBatchInfo queries BatchDetails again and overwrites the prices just set with that
            ' table's values, and also fills dates, names, quantities and amounts.
            SetBatchInfo(rowIndex, KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_Name).Value)
            Exit Sub
        End If

        ' Accepts saved batches from other vouchers, or any record with vchtype 0, so the voucher
        ' being edited does not match its own saved batches.
        SqlStr = _
            " select top 1 BatchNo,SalePrice1,SalePrice2,SalePrice3,MRP,ListPrice from BatchDetails where (vchcode <> " & Vchcode & " or vchtype = 0 )" & _
                " and  MasterCode2 = " & ItemCode & _
                " and BatchNo='" & Replace(Convert.ToString(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value), "'", "''") & "' " & _
                "  order by vchcode"
        rsTmp = C_EQ.RunSqlQueryReturn(SqlStr, 1)
        If rsTmp.RecordCount > 0 Then

            ' Because YesNoClick is 0 before the dialog, closing it without choosing Yes counts as
            ' No.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Duplicate Data !"
            frmMsgYesNo.lblMsg.Text = "Duplicate Batch. Do you want to append it?"
            frmMsgYesNo.cmdOk.Text = "Yes"
            frmMsgYesNo.cmdCancel.Text = "No"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            If YesNoClick = 0 Then
                ' Column 0 is not cleared; every later column of the row is blanked so the user
                ' must enter the batch again.
                For j = 1 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Rows.Item(rowIndex).Cells(j).Value = ""
                Next
                KpGridW1.Focus()
                Exit Sub
            End If
            ' Same fill as the in-voucher case above, reached only after the user agrees to
            ' append.
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_Method).Value = "Append Batch"
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice3").Value, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(rsTmp.Fields("ListPrice").Value, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_Discount).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_Markup).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(rsTmp.Fields("ListPrice").Value, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_MRP).Value = KPCurrencyFormat(rsTmp.Fields("MRP").Value, 2)

            SetBatchInfo(rowIndex, KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_Name).Value)

            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Fills a row from the first BatchDetails record of this item with this batch number. If there
    ''' is no record, the row is left unchanged.
    ''' </summary>
    Private Sub SetBatchInfo(ByRef rowIndex As Integer, ByRef BatchNo As String)
        ' The existing summary holds; the other fields below are filled only when a record exists.
        If FirstTimeActive = False Then Exit Sub

        Dim rsTmp As ADODB.Recordset
        rsTmp = New ADODB.Recordset

        Dim SqlStr As String
        ' The ORDER BY with top 1 picks the record with the lowest vchcode when the same batch
        ' appears on several vouchers.
        SqlStr = " select top 1 ExpDated,MfgDated,ManufactureName,SupplierName,BatchNo,SalePrice1,SalePrice2,SalePrice3,MRP" & _
               ",ListPrice from BatchDetails where  MasterCode2 = " & ItemCode & _
               " and BatchNo='" & Replace(BatchNo, "'", "''") & "' " & _
               "  order by vchcode"

        rsTmp = C_EQ.RunSqlQueryReturn(SqlStr, 1)
        If rsTmp.RecordCount > 0 Then

            ' Format type 1 shows month and year only, for example Mar-2025; any other value shows
            ' the full dd-MM-yyyy date.
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 1 Then
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_ExpDate).Value = Format(rsTmp.Fields("ExpDated").Value, "MMM-yyyy")
            Else
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_ExpDate).Value = Format(rsTmp.Fields("ExpDated").Value, "dd-MM-yyyy")
            End If

            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 1 Then
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_ManufDate).Value = Format(rsTmp.Fields("MfgDated").Value, "MMM-yyyy")
            Else
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_ManufDate).Value = Format(rsTmp.Fields("MfgDated").Value, "dd-MM-yyyy")
            End If

            ' The batch record stores manufacturer and supplier as master codes, so they are
            ' turned into names for display.
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_ManufactureName).Value = _
                                        C_MS.MasterCode2Name(rsTmp.Fields("ManufactureName").Value)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SupplierName).Value = _
                                        C_MS.MasterCode2Name(rsTmp.Fields("SupplierName").Value)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SalePrice1).Value = _
                                        KPCurrencyFormat(rsTmp.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SalePrice2).Value = _
                                        KPCurrencyFormat(rsTmp.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SalePrice3).Value = _
                                        KPCurrencyFormat(rsTmp.Fields("SalePrice3").Value, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_ListPrice).Value = _
                                         KPCurrencyFormat(rsTmp.Fields("ListPrice").Value, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_Discount).Value = _
                                        KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_Markup).Value = _
                                        KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_GrdPrice).Value = _
                                        KPCurrencyFormat(rsTmp.Fields("ListPrice").Value, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_MRP).Value = _
                                        KPCurrencyFormat(rsTmp.Fields("MRP").Value, 2)
            ' Each quantity is the item total minus the label text, which is converted implicitly
            ' to a number. For example, MainQty 10 with lblMainQty showing 6 gives 4, which is
            ' what is left to place in this batch.
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_MainQty).Value = _
                    KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_AltQty).Value = _
                    KPQuantityFormat(AltQty - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SubQty).Value = _
                    KPQuantityFormat(SubQty - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' Amount uses the freshly formatted MainQty cell, converted back to a number. A list
            ' price of 25 and a remaining quantity of 4 gives 100.00, and the same value goes into
            ' both GrdAmount and Amount.
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_GrdAmount).Value = _
                     KPCurrencyFormat(rsTmp.Fields("ListPrice").Value * KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_MainQty).Value, 2)
            KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_Amount).Value = _
                    KPCurrencyFormat(rsTmp.Fields("ListPrice").Value * KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_MainQty).Value, 2)

        End If
    End Sub

End Class
