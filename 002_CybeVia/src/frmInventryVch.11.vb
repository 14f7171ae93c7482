' Recomputes per-item GST amounts on the voucher's item grid (KpGridW1) from the bill sundries
' listed in the second grid (KpGridW2), and works out the notional amount for the current item
' row. GSTBS_2_ItemGridSetting may first clear the IGST, CGST and SGST amounts and reset the tran2
' tax adjustment column, depending on the voucher's tax settings. It then fills CGST and SGST
' amounts per item by matching rates, passes each edit to UpdateRowSetting, and ends by calling
' vchGST_check. CalculateNotional reads the per-row settings in vchData.GridInfo, and both methods
' address grid cells through the GrdTag_ column indexes.
Imports GALRAZO.MasterService
Imports GALRAZO.MasterConfig
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.InventryVoucherService


Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    'Cal only Tax 
    Private Sub GSTBS_2_ItemGridSetting()
        Dim rss1 As New ADODB.Recordset
        Dim rss2 As New ADODB.Recordset
        Dim BillSundries As udtMasterBillSundry

        Dim iRow As Integer
        Dim OtherBSundryParentCode As String
        ' Calls made while oneTimeActivate is False return at once and leave both grids and tran2
        ' untouched.
        If oneTimeActivate = False Then
            Exit Sub
        End If
        ' The reset below runs unless TaxInclu is False with TaxType 0 or 1, or TaxType is 2; in
        ' those cases the item tax amounts already in the grid are kept.
        If STypes.TaxInclu = False And STypes.TaxType = 1 Then
        ElseIf STypes.TaxInclu = False And STypes.TaxType = 0 Then
            OtherBSundryParentCode = ""
        ElseIf Not (STypes.TaxType = 2) Then
            ' Item rows are processed in order, and the loop stops at the first blank item name,
            ' so rows after a gap are not reset.
            For iRow = 0 To KpGridW1.Grid.RowCount - 1
                If Len(KpGridW1.Grid.Rows(iRow).Cells(GrdTag_ItmName).Value) = 0 Then
                    Exit For
                End If
                KpGridW1.Grid.Rows(iRow).Cells(GrdTag_IGSTAmt).Value = 0
                KpGridW1.Grid.Rows(iRow).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridW1.Grid.Rows(iRow).Cells(GrdTag_SGSTAmt).Value = 0

                ' Copies ItemAfterBSundryAdjustment into ItemAfterBSundryTaxAmtAdjustment for the
                ' row whose SrNo equals the zero-based grid index, limited to this form's rows.
                ' FormID has its single quotes doubled so it stays one SQL string literal.
                tmpQry_vchdata = "UPDATE tran2 SET ItemAfterBSundryTaxAmtAdjustment = ItemAfterBSundryAdjustment where SrNo = " & iRow & " and  FormID = '" & Replace(Me.FormID, "'", "''") & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                UpdateRowSetting(iRow, GrdTag_IGSTAmt, 0)
            Next
        End If
        Dim row As DataGridViewRow
        ' Walks the bill sundry grid until the first row with no name. Each name is turned into a
        ' master code, and that record is loaded to read BSFedAs, BSPercentAppliedOn and Nature.
        For Each row In KpGridW2.Grid.Rows

            If KpGridW2.Grid.Rows(row.Index).Cells(GrdTag_BSName).Value = Nothing Then
                Exit For
            End If

            BillSundries = LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(row.Index).Cells(GrdTag_BSName).Value, MasterType.BillSundry, 0))

            ' Item amounts change here only for sundries with BSFedAs 3 and BSPercentAppliedOn 3,
            ' and only for CGST and SGST sundries when TaxType is 1 and Region is 0.
            If BillSundries.BSFedAs = 3 Then
                If STypes.TaxType = 1 And BillSundries.BSPercentAppliedOn = 3 Then
                    If STypes.Region = 1 And BillSundries.Nature = BSNature_IGST Then
                    End If
                    If STypes.Region = 0 And BillSundries.Nature = BSNature_CGST Then
                        For iRow = 0 To KpGridW1.Grid.RowCount - 1
                            If Len(KpGridW1.Grid.Rows(iRow).Cells(GrdTag_ItmName).Value) = 0 Then
                                Exit For
                            End If
                            ' An item gets CGSTAmt = rate × ItemAfterBSundryAdjustment / 100 only
                            ' when its CGST rate exactly equals the sundry's rate. For example,
                            ' rate 9 on 1000 gives 90, passed to KPCurrencyFormat with 2 decimals.
                            ' Items at other rates keep their earlier value.
                            If KpGridW1.Grid.Rows(iRow).Cells(GrdTag_CGSTPer).Value = KpGridW2.Grid.Rows(row.Index).Cells(GrdTag_BSAtRate).Value Then
                                KpGridW1.Grid.Rows(iRow).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat((KpGridW2.Grid.Rows(row.Index).Cells(GrdTag_BSAtRate).Value * KpGridW1.Grid.Rows(iRow).Cells(GrdTag_ItemAfterBSundryAdjustment).Value) / 100, 2)
                                UpdateRowSetting(iRow, GrdTag_CGSTAmt, 0)
                            End If
                        Next
                    End If
                    If STypes.Region = 0 And BillSundries.Nature = BSNature_SGST Then
                        For iRow = 0 To KpGridW1.Grid.RowCount - 1

                            ' This loop ends at the first blank item name.
                            If Len(KpGridW1.Grid.Rows(iRow).Cells(GrdTag_ItmName).Value) = 0 Then
                                Exit For
                            End If
                            ' Uses the same exact-rate match as the CGST loop, but against the
                            ' SGST rate, so two SGST sundries at different rates each fill only
                            ' their own items.
                            If KpGridW1.Grid.Rows(iRow).Cells(GrdTag_SGSTPer).Value = KpGridW2.Grid.Rows(row.Index).Cells(GrdTag_BSAtRate).Value Then
                                KpGridW1.Grid.Rows(iRow).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat((KpGridW2.Grid.Rows(row.Index).Cells(GrdTag_BSAtRate).Value * KpGridW1.Grid.Rows(iRow).Cells(GrdTag_ItemAfterBSundryAdjustment).Value) / 100, 2)
                                UpdateRowSetting(iRow, GrdTag_SGSTAmt, 0)
                            End If
                        Next
                    End If

                ElseIf STypes.TaxType = 0 And BillSundries.BSPercentAppliedOn = 3 Then
                    If STypes.Region = 1 And BillSundries.Nature = BSNature_IGST Then
                    End If
                    If STypes.Region = 0 And BillSundries.Nature = BSNature_CGST Then
                    End If
                    If STypes.Region = 0 And BillSundries.Nature = BSNature_SGST Then
                    End If
                Else
                End If

            End If
        Next

        ' Runs the voucher GST check once the item amounts are set, passing a local flag that
        ' starts False.
        Dim oneTimeActivate_vchGST_Check As Boolean = False
        Me.vchGST_check(oneTimeActivate_vchGST_Check)
    End Sub

    Private Sub CalculateNotional()
        Dim Cal_Amount As Double = 0.0

        ' Chooses the base amount for the current item row from its NotionalCalculateOn setting: a
        ' price, MRP, list price, discounted amount, one of the quantities, or the NetAmt or
        ' TaxAmt cell. If none of these options matches, the base stays 0. The item grid must have
        ' a current row.
        If vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).NotionalCalculateOn = NotionalCalOn_ItemPrice Then
            Cal_Amount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
        End If
        If vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).NotionalCalculateOn = NotionalCalOn_ItemMRP Then
            Cal_Amount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
        End If
        If vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).NotionalCalculateOn = NotionalCalOn_ItemListPrice Then
            Cal_Amount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
        End If
        If vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).NotionalCalculateOn = NotionalCalOn_ItemDiscount Then
            Cal_Amount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value
        End If
        If vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).NotionalCalculateOn = NotionalCalOn_PerMainQty Then
            Cal_Amount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
        End If
        If vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).NotionalCalculateOn = NotionalCalOn_PerAltQty Then
            Cal_Amount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
        End If
        If vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).NotionalCalculateOn = NotionalCalOn_PerSubQty Then
            Cal_Amount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
        End If
        ' Lump sum and item amount both take NetAmt as their base.
        If vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).NotionalCalculateOn = NotionalCalOn_Lumsum Then
            Cal_Amount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
        End If

        If vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).NotionalCalculateOn = NotionalCalOn_ItemAmount Then
            Cal_Amount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
        End If
        If vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).NotionalCalculateOn = NotionalCalOn_ItemTaxableAmount Then
            Cal_Amount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TaxAmt).Value
        End If

        ' Sets NotionalAmt = NotionalPer × base / 100; for example, 5 on a base of 2000 gives 100.
        ' When the percent is 0, blank or not numeric, NotionalAmt is left as it was.
        If (Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NotionalPer).Value) > 0) Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NotionalAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NotionalPer).Value) * (Cal_Amount / 100), 2)
        End If
    End Sub


End Class
