' Stores and checks batch details for one item line of a voucher form, kept in the VchBatchDetails
' table. InsertGridChanges first removes the rows saved under the form's FormID, item serial and
' bin code, then writes one row per grid line from the batch grid. Running it again for the same
' item therefore replaces the earlier batch rows rather than adding to them. AlreadyBatchInfo
' looks up a batch number already saved under the same FormID and copies its stored prices into a
' grid row. SqlText prepares every text value that both methods place inside quoted SQL literals.
Imports ADODB

Partial Public Class frmItemSalesBatch
    Inherits System.Windows.Forms.Form

    'For Copy,Paste and Batch Grid Entry

    'Inv Common

    'Inventory GridGroup


    Private Function SqlText(ByVal Value As Object) As String
        ' Joining the value with an empty string turns Nothing into an empty string instead of
        ' failing, so any grid cell can be passed in.
        Dim Text As String = CStr(Value & "")
        ' Doubling each single quote lets the text sit inside a quoted SQL literal, so O'Neil
        ' becomes O''Neil.
        Return Text.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Writes the grid's batch lines for the item line given by the form-level FormID, ItemGridSrno
    ''' and BinCode values, with ItemCode, MCCode, Vchcode and Vchtype written into every row.
    ''' </summary>
    Private Sub InsertGridChanges()
        ' On any error the method stops and raises the error to the caller. The delete stays done,
        ' and only the rows inserted before the failing one are kept.
        On Error GoTo ERR1
        Dim RecTmp As New Recordset
        Dim I As Integer
        Dim PurPrice, AltPrice, SubPrice As Double
        Dim Buffer, BufferDate1 As Date
        Dim BufferDate2 As Date
        ' The delete uses the same three keys that each insert below writes, so only this item
        ' line's previous batch rows are cleared before the grid is saved again.
        RecTmp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchBatchDetails where  FormID = '" & SqlText(FormID) & "' and  ItemSrno = " & ItemGridSrno & " and  bincode  = " & BinCode, 1)
        For I = 0 To KpGridW1.Grid.Rows.Count - 1

            ' The first row with no batch name ends the whole method, so any filled rows below a
            ' blank one are not written.
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_Name).Value = Nothing Then Exit Sub

            ' Manufacture and expiry dates follow configured types: type 0 reads the cell as a
            ' full day-month date, and type 1 treats the cell as month and year. For any other
            ' type, the variable keeps the previous row's value, or the Date default on the first
            ' row.
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 0 Then
                BufferDate1 = SetDateString_2_DateDDMM(KpGridW1.Grid.Rows(I).Cells(GrdTag_ManufDate).Value, False)
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 1 Then
                ' Prefixing "01-" turns a month-year entry into the first day of that month, so
                ' "03-2025" is read as 01-03-2025.
                BufferDate1 = SetDateString_2_DateDDMM("01-" & KpGridW1.Grid.Rows(I).Cells(GrdTag_ManufDate).Value, False)
            End If
            ' The DateWise cell supplies the Dated column and is always read as a full date.
            BufferDate2 = SetDateString_2_DateDDMM(KpGridW1.Grid.Rows(I).Cells(GrdTag_DateWise).Value, False)
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 0 Then
                Buffer = SetDateString_2_DateDDMM(KpGridW1.Grid.Rows(I).Cells(GrdTag_ExpDate).Value, False)
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 1 Then
                Buffer = SetDateString_2_DateDDMM("01-" & KpGridW1.Grid.Rows(I).Cells(GrdTag_ExpDate).Value, False)
            End If

            PurPrice = 0
            AltPrice = 0
            SubPrice = 0
            ' Each unit price is the row amount spread over that unit's quantity. For example, an
            ' amount of 500 with a main qty of 20 gives 25. A quantity of zero keeps the price 0.
            If Val(KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value) <> 0 Then PurPrice = KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value / KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value
            ' Unlike the Val checks, these divisions and the CDbl conversions below use the raw
            ' cell values. A non-numeric quantity or amount raises an error, which goes to ERR1
            ' and is raised again to the caller.
            If Val(KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value) <> 0 Then AltPrice = KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value / KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value
            If Val(KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value) <> 0 Then SubPrice = KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value / KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value
            Dim StrBatchDetails As String = ""

            StrBatchDetails = "Insert into  VchBatchDetails (FormID ,Vchcode, Vchtype, " &
                   "Method, VchNo, Dated, ExpDated, MfgDated, BatchNo, MasterCode1, MasterCode2, " &
                   "BinCode, ItemSrno, Srno, MainQty, MainPrice, AltQty, AltPrice, SubQty, " &
                   "SubPrice, MRP, SalePrice1, SalePrice2, SalePrice3, Narration, DrugLic1, " &
                   "DrugLic2, ManufactureName, SupplierName,"
            StrBatchDetails = StrBatchDetails & " Desc1, Desc2, Desc3, Desc4, Desc5, " &
                   "Desc6, Desc7, Desc8, Desc9, Desc10, Desc11, Desc12, Desc13, Desc14, Desc15, " &
                   "Desc16, Desc17, Desc18, Desc19, Desc20, V1, V2, V3, V4, " &
                   "V5, ListPrice, Discount, Markup, GrdPrice, GrdAmount,[NepaliDate],[NepaliFY],AutoNo)"
            ' The numeric keys go in unquoted, and VchNo is written as an empty string. Dates are
            ' formatted as dd-MMM-yyyy between # signs, which mark date literals in this SQL.
            StrBatchDetails = StrBatchDetails & "  VALUES ( '" & SqlText(FormID) & "' , " _
                    & Vchcode & "," & Vchtype & ",'" &
                    SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Method).Value) & "','" & "" &
                    "',#" & Format(BufferDate2, "dd-MMM-yyyy") & "#,#" &
                    Format(Buffer, "dd-MMM-yyyy") & "#,#" & Format(BufferDate1, "dd-MMM-yyyy") & "# , '" &
                    SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Name).Value) & "' ," &
                    MCCode & "," & ItemCode & ", " & BinCode & "," &
                    ItemGridSrno & "," &
                    I + 1 & "," &
                    CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value) & "," & PurPrice & "," & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value) & "," & AltPrice & ", " & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value) & "," & SubPrice & ", " &
                    CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_MRP).Value) & ", " &
                    CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice1).Value) & ", " &
                    CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice2).Value) & ", " &
                    CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice3).Value) & ", '" &
                    SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Narr).Value) & "', '" &
                    SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_DrugLic1).Value) & "', '" &
                    SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_DrugLic2).Value) & "' , " _
                    & C_MS.MasterName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_ManufactureName).Value, 2, 0) & ", "
            StrBatchDetails = StrBatchDetails & C_MS.MasterName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_SupplierName).Value, 2, 0) & ","

            StrBatchDetails = StrBatchDetails & " '" _
                   & SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc1).Value) & "', '" &
                   SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc2).Value) & "', '" &
                   SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc3).Value) & "', '" &
                   SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc4).Value) & "', '" &
                   SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc5).Value) & "', '" &
                   SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc6).Value) & "', '" &
                   SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc7).Value) & "', '" &
                   SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc8).Value) & "', '" &
                   SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc9).Value) & "', '" &
                   SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc10).Value) & "', '" &
                   SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc11).Value) & "', '" &
                   SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc12).Value) & "', '" &
                   SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc13).Value) & "', '" &
                   SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc14).Value) & "', '" &
                   SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc15).Value) & "', '" &
                   SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc16).Value) & "', '" &
                   SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc17).Value) & "', '" &
                   SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc18).Value) & "', '" &
                   SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc19).Value) & "', '" &
                   SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_Desc20).Value) & "' ," & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value) & "," &
                 CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value) & ","
            ' The last three values leave NepaliDate and NepaliFY empty and set AutoNo to 0.
            StrBatchDetails = StrBatchDetails & "  " & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value) & "," & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_GrdPrice).Value) & "," & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value) & "," & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_ListPrice).Value) & "," & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_Discount).Value) & "," & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_Markup).Value) & "," & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_GrdPrice).Value) & "," & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value) & ",'','',0"
            StrBatchDetails = StrBatchDetails & "   ) "
            ' Each row is executed as soon as it is built, so rows are written one at a time
            ' rather than as a single batch.
            C_EQ.RunTmpSqlQueryExecute(StrBatchDetails, 1)
        Next
        Exit Sub
ERR1:
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub txtName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.Load

    End Sub

    ''' <summary>
    ''' Looks up the batch number typed in the current row, but writes any found prices into the row
    ''' given by rowIndex. The two must be the same row for the prices to land beside the name that
    ''' was checked.
    ''' </summary>
    Private Sub AlreadyBatchInfo(ByRef rowIndex As Integer)
        Dim RecTmp As New Recordset
        ' Ordering by vchcode and taking the top 1 picks the matching record with the lowest
        ' voucher code when the batch exists more than once.
        RecTmp = C_EQ.RunTmpSqlQueryReturn(" select top 1 BatchNo,SalePrice1,SalePrice2,SalePrice3,MRP from VchBatchDetails " &
               "where  FormID = '" & SqlText(FormID) & "' and  BatchNo='" & SqlText(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value) & "' " &
               "order by vchcode", 1)
        ' A matching batch is reported to the user but still accepted. Its stored sale prices and
        ' MRP then replace whatever the row held.
        If RecTmp.RecordCount > 0 Then
            ''As there is no use of Critical Bin allocation , Now display MRP ,Sale1,2,3

            YesNoClick = 0
            My.Forms.frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            My.Forms.frmMsgOk.lblTitle.Text = "Invalid Data !"
            My.Forms.frmMsgOk.lblMsg.Text = "Batch No Already entered."
            My.Forms.frmMsgOk.ShowDialog(Me)
            ' Disposing the default My.Forms instance makes the next use of frmMsgOk create a new
            ' dialog.
            My.Forms.frmMsgOk.Dispose()
            ''Sale price
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(RecTmp.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(RecTmp.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(RecTmp.Fields("SalePrice3").Value, 2)
            ''MRP
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = KPCurrencyFormat(RecTmp.Fields("MRP").Value, 2)
        End If
    End Sub
End Class
