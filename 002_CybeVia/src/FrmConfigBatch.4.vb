' Two form routines read database rows and turn them into the look and contents of the batch grid
' KpGridW1. GridColumnSetting runs through the columnconfig rows of type Batch_Opn to set the grid
' width, the column widths and the grid font. LoadGridBatchModify copies the BatchDetails records
' for the current BinCode into grid rows one by one. The first routine works on column layout and
' the second on cell values, and both address columns by the shared GrdTag_ indexes, so the two
' routines must agree on them.
Imports ADODB
Imports GALRAZO
Partial Public Class FrmConfigBatch
    Inherits System.Windows.Forms.Form

#Region "Declaration"

#Region "Grid Tag"



#End Region

#End Region

    ''' <summary>
    ''' Each columnconfig row holds a tag name and a width field, and the code reads that width
    ''' field as a column width, a font flag or a font size depending on the tag. The grid font is
    ''' built only after the loop, so the font rows may come in any order within the result.
    ''' </summary>
    Private Sub GridColumnSetting()
        ' These defaults apply when no font rows exist, so an empty result gives a 9 point bold
        ' Tahoma font and leaves the widths as they are.
        Dim FontSize1 As Single = 9
        Dim FontStyle1 As String = "BOLD"
        Dim GridRecordset As New Recordset
        GridRecordset = C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='Batch_Opn'", 1)
        ' Each row is handled on its own, so if a tag name appears twice the later row in the
        ' result wins. Rows whose tag name matches no branch are skipped.
        Do Until GridRecordset.EOF
            ' The outer control's width comes straight from the stored number, which can differ
            ' from the sum of the column widths.
            If GridRecordset.Fields("tagname").Value = "Grid_Width_Opn" Then
                KpGridW1.Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "Grid_Font_Type" Then
                ' A stored 0 means bold and any other number means regular, so a stored 1 gives a
                ' regular font.
                If GridRecordset.Fields("Width").Value = 0 Then
                    FontStyle1 = "BOLD"
                Else
                    FontStyle1 = "REGULAR"
                End If
            ElseIf GridRecordset.Fields("tagname").Value = "Grid_Font_Size" Then
                ' Val reads the leading number and gives 0 for text that does not start with one;
                ' for example, "10.5pt" gives 10.5. The Font constructor below does not take a size
                ' of 0, so such a value keeps the current size.
                If Val(GridRecordset.Fields("Width").Value) > 0 Then FontSize1 = Val(GridRecordset.Fields("Width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Name" Then
                ' Each remaining tag maps to one GrdTag_ column index, and the stored width is
                ' read with Val, so a row holding "120" makes that column 120 wide. Adding a grid
                ' column needs both a new branch here and a matching columnconfig row.
                KpGridW1.Grid.Columns(GrdTag_Name).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_ManufDate" Then
                KpGridW1.Grid.Columns(GrdTag_ManufDate).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_ExpDate" Then
                KpGridW1.Grid.Columns(GrdTag_ExpDate).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_MRP" Then
                KpGridW1.Grid.Columns(GrdTag_MRP).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_SalePrice1" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_SalePrice2" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_SalePrice3" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_MainQty" Then
                KpGridW1.Grid.Columns(GrdTag_MainQty).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_AltQty" Then
                KpGridW1.Grid.Columns(GrdTag_AltQty).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_SubQty" Then
                KpGridW1.Grid.Columns(GrdTag_SubQty).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Amount" Then
                KpGridW1.Grid.Columns(GrdTag_Amount).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_ManufactureName" Then
                KpGridW1.Grid.Columns(GrdTag_ManufactureName).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_SupplierName" Then
                KpGridW1.Grid.Columns(GrdTag_SupplierName).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Narr" Then
                KpGridW1.Grid.Columns(GrdTag_Narr).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Desc1" Then
                KpGridW1.Grid.Columns(GrdTag_Desc1).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Desc2" Then
                KpGridW1.Grid.Columns(GrdTag_Desc2).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Desc3" Then
                KpGridW1.Grid.Columns(GrdTag_Desc3).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Desc4" Then
                KpGridW1.Grid.Columns(GrdTag_Desc4).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Desc5" Then
                KpGridW1.Grid.Columns(GrdTag_Desc5).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Desc6" Then
                KpGridW1.Grid.Columns(GrdTag_Desc6).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Desc7" Then
                KpGridW1.Grid.Columns(GrdTag_Desc7).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Desc8" Then
                KpGridW1.Grid.Columns(GrdTag_Desc8).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Desc9" Then
                KpGridW1.Grid.Columns(GrdTag_Desc9).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Desc10" Then
                KpGridW1.Grid.Columns(GrdTag_Desc10).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Desc11" Then
                KpGridW1.Grid.Columns(GrdTag_Desc11).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Desc12" Then
                KpGridW1.Grid.Columns(GrdTag_Desc12).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Desc13" Then
                KpGridW1.Grid.Columns(GrdTag_Desc13).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Desc14" Then
                KpGridW1.Grid.Columns(GrdTag_Desc14).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Desc15" Then
                KpGridW1.Grid.Columns(GrdTag_Desc15).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Desc16" Then
                KpGridW1.Grid.Columns(GrdTag_Desc16).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Desc17" Then
                KpGridW1.Grid.Columns(GrdTag_Desc17).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Desc18" Then
                KpGridW1.Grid.Columns(GrdTag_Desc18).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Desc19" Then
                KpGridW1.Grid.Columns(GrdTag_Desc19).Width = Val(GridRecordset.Fields("width").Value)
            ElseIf GridRecordset.Fields("tagname").Value = "GrdTag_B_Opn_Desc20" Then
                KpGridW1.Grid.Columns(GrdTag_Desc20).Width = Val(GridRecordset.Fields("width").Value)
            End If
            ' The cursor must advance on every pass, including rows that match no tag; otherwise
            ' the loop never reaches EOF.
            GridRecordset.MoveNext()
        Loop
        ' The recordset is closed before the font is built, because the font needs only the two
        ' local values collected in the loop.
        GridRecordset.Close()
        ' FontStyle1 only ever holds "BOLD" or "REGULAR", so one of these two branches always
        ' runs. With a stored size of 11 and a flag of 0, the grid gets 11 point bold Tahoma.
        If FontStyle1 = "BOLD" Then
            KPGridW1.Grid.Font = New Font("Tahoma", FontSize1, FontStyle.Bold)
            KPGridW1.Grid.Font = New Font("Tahoma", FontSize1, FontStyle.Bold)
            KPGridW1.Grid.Font = New Font("Tahoma", FontSize1, FontStyle.Bold)
            KPGridW1.Grid.Font = New Font("Tahoma", FontSize1, FontStyle.Bold)
            KPGridW1.Grid.Font = New Font("Tahoma", FontSize1, FontStyle.Bold)
            KPGridW1.Grid.Font = New Font("Tahoma", FontSize1, FontStyle.Bold)
        ElseIf FontStyle1 = "REGULAR" Then
            KPGridW1.Grid.Font = New Font("Tahoma", FontSize1, FontStyle.Regular)
            KPGridW1.Grid.Font = New Font("Tahoma", FontSize1, FontStyle.Regular)
            KPGridW1.Grid.Font = New Font("Tahoma", FontSize1, FontStyle.Regular)
            KPGridW1.Grid.Font = New Font("Tahoma", FontSize1, FontStyle.Regular)
            KPGridW1.Grid.Font = New Font("Tahoma", FontSize1, FontStyle.Regular)
            KPGridW1.Grid.Font = New Font("Tahoma", FontSize1, FontStyle.Regular)
        End If
    End Sub
    ''' <summary>
    ''' The records are written into rows that are already in the grid, addressed by position from
    ''' 0, so the grid must hold at least as many rows as there are matching records before this
    ''' runs. No rows are added here.
    ''' </summary>
    Private Sub LoadGridBatchModify(ByVal GridRowIndex As Integer)
        Dim I As Integer
        Dim RecSet As New Recordset
        Dim str1 As String
        ' Only records with vchcode 0 and vchtype 0 for the current BinCode are read. Sorting by
        ' SrNo makes grid row 0 hold the lowest serial number, row 1 the next and so on.
        str1 = "SELECT *  FROM BatchDetails  where vchcode = 0 and vchtype = 0 and  bincode = " & BinCode & " order by SrNo "
        I = 0
        RecSet = C_EQ.RunTmpSqlQueryExecute(str1, 1)
        Do While RecSet.EOF = False
            ' The BatchNo field goes into the column that GridColumnSetting sizes under the Name
            ' tag.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Name).Value = RecSet.Fields("BatchNo").Value
            ' The date display format follows the inventory setting: type 0 shows day, month and
            ' year, and type 1 shows a short month name and year. With any other type, the cell
            ' keeps whatever it held before. The same rule applies to the expiry date below.
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 0 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ManufDate).Value = Format(RecSet.Fields("MfgDated").Value, "dd-MM-yyyy")
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 1 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ManufDate).Value = Format(RecSet.Fields("MfgDated").Value, "MMM-yyyy")
            End If
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 0 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ExpDate).Value = Format(RecSet.Fields("ExpDated").Value, "dd-MM-yyyy")
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 1 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ExpDate).Value = Format(RecSet.Fields("ExpDated").Value, "MMM-yyyy")
            End If
            ' Prices are formatted to a fixed 2 decimals.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(RecSet.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(RecSet.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(RecSet.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(RecSet.Fields("SalePrice3").Value, 2)
            ' Each quantity uses its own decimal setting, so the main, alternate and sub units can
            ' show different precision.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(RecSet.Fields("MainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(RecSet.Fields("AltQty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(RecSet.Fields("SubQty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Narr).Value = RecSet.Fields("Narration").Value
            ' The Amount column is filled from the v3 field.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(RecSet.Fields("v3").Value, 2)
            ' The manufacturer and supplier fields hold codes that are passed through
            ' C_MS.MasterCode2Name before display. A null code skips the lookup and leaves the
            ' cell unchanged.
            If IsDBNull(RecSet.Fields("ManufactureName").Value) = False Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ManufactureName).Value = C_MS.MasterCode2Name(RecSet.Fields("ManufactureName").Value)
            End If
            If IsDBNull(RecSet.Fields("SupplierName").Value) = False Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(RecSet.Fields("SupplierName").Value)
            End If
            ' The twenty free description fields are copied as stored, with no formatting, each to
            ' the column of the same number.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc1).Value = RecSet.Fields("Desc1").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc2).Value = RecSet.Fields("Desc2").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc3).Value = RecSet.Fields("Desc3").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc4).Value = RecSet.Fields("Desc4").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc5).Value = RecSet.Fields("Desc5").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc6).Value = RecSet.Fields("Desc6").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc7).Value = RecSet.Fields("Desc7").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc8).Value = RecSet.Fields("Desc8").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc9).Value = RecSet.Fields("Desc9").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc10).Value = RecSet.Fields("Desc10").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc11).Value = RecSet.Fields("Desc11").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc12).Value = RecSet.Fields("Desc12").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc13).Value = RecSet.Fields("Desc13").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc14).Value = RecSet.Fields("Desc14").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc15).Value = RecSet.Fields("Desc15").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc16).Value = RecSet.Fields("Desc16").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc17).Value = RecSet.Fields("Desc17").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc18).Value = RecSet.Fields("Desc18").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc19).Value = RecSet.Fields("Desc19").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc20).Value = RecSet.Fields("Desc20").Value
            ' AutoNo is kept in its own grid column so that each row carries the record's number
            ' along with its values.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_AutoNumber).Value = RecSet.Fields("AutoNo").Value
            I = I + 1
            RecSet.MoveNext()
        Loop
        ' The loop ends at EOF, so a bin with no matching records leaves the grid untouched.
        RecSet.Close()
    End Sub

End Class
