' Fills one row of the grid KpGridW1 from a stored ItemParameterDetails record, looked up either
' by BCN or by batch number, and checks BatchDetails for a batch number already recorded under
' another Srno. SetBCNInfo and SetBatchInfo each read the first matching record and turn parameter
' and supplier codes into names through C_MS. They format prices and quantities through
' GlobalConstant and write each value into the cell named by its GrdTag_ column field. Both pick
' the grid price and list price from VchSalePriceOption, and both leave the row unchanged when
' nothing matches. AlreadyBCNBatchInfo warns the user through frmMsgOk when it finds a match, then
' copies that batch's sale prices and MRP into the row.
Imports ADODB

Partial Public Class frmItemPurchaseParameter2
    Inherits System.Windows.Forms.Form

#Region "Declare Grd Tag Variable"
#End Region

    ''' <summary>
    ''' Copies the first ItemParameterDetails record whose BCN matches into row rowIndex. Parameter
    ''' and supplier codes become display names, and every price is written in display format. If no
    ''' record matches, no cell is touched.
    ''' </summary>
    Private Sub SetBCNInfo(ByVal rowIndex As Integer, ByVal BCN As String)
        'Update Param 1,Param 2......
        Dim RsTmp1 As New Recordset
        Dim SqlStr(5) As String
        ' Single quotes in the BCN are doubled so the value stays inside the SQL string literal; a
        ' BCN of AB'1 is sent as 'AB''1'. Without this, a quote in the BCN would end the literal
        ' early.
        RsTmp1 = C_EQ.RunSqlQueryReturn(" select top 1 * from ItemParameterDetails where  BCN='" & Replace(BCN, "'", "''") & "' ", 1)

        ' RecordCount of zero means the BCN is unknown, and the row keeps whatever the user
        ' already typed.
        If RsTmp1.RecordCount > 0 Then
            ' The BCN is written to both the manual-entry column and the BCN column, so the two
            ' agree after a lookup.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN_Manual).Value = RsTmp1.Fields("BCN").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = RsTmp1.Fields("BCN").Value
            ' The Para1 to Para5 columns hold parameter codes; MasterParameterCode2Name turns each
            ' into the name shown in the grid.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(RsTmp1.Fields("Para1").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(RsTmp1.Fields("Para2").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(RsTmp1.Fields("Para3").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(RsTmp1.Fields("Para4").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(RsTmp1.Fields("Para5").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Date).Value = Format(RsTmp1.Fields("Dated").Value, "dd-MM-yyyy")
            ' Every money column goes through KPCurrencyFormat with 2, so the grid shows the same
            ' precision for each price and amount.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("SalePrice3").Value, 2)

            ' The quantity cells are set to zero only when the main quantity is empty, so a
            ' quantity already entered on that row is kept. These three cells are found through
            ' CurrentRow rather than rowIndex.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If

            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("MainPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("AltPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("SubPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("ListPrice").Value, 2)
            ' Discount and markup are formatted as quantities using ItemDiscountPriceDecimal, not
            ' as currency, so their decimal count follows that setting.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = GlobalConstant.KPQuantityFormat(RsTmp1.Fields("Discount").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = GlobalConstant.KPQuantityFormat(RsTmp1.Fields("Markup").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("Amount").Value, 2)
            ' VchSalePriceOption picks the price source: 0, 1 and 2 use SalePrice1, SalePrice2 and
            ' SalePrice3, and 3 uses tmpMasterPurPrice. The chosen price overwrites the ListPrice
            ' set just above, and GrdAmount is reset to zero. Any other value leaves GrdPrice
            ' untouched and ListPrice as read from the record.
            If VchSalePriceOption = 0 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("SalePrice1").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("SalePrice1").Value, 2)
            End If
            If VchSalePriceOption = 1 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("SalePrice2").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("SalePrice2").Value, 2)
            End If
            If VchSalePriceOption = 2 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("SalePrice3").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("SalePrice3").Value, 2)
            End If
            ' Option 3 ignores the record's prices and uses the form-level tmpMasterPurPrice,
            ' which must already hold a value before this runs.
            If VchSalePriceOption = 3 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterPurPrice, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterPurPrice, 2)
            End If

            ' The record stores a supplier code; MasterCode2Name puts the supplier's name in the
            ' grid instead.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(RsTmp1.Fields("Supplier").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Narration).Value = RsTmp1.Fields("Narration").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = RsTmp1.Fields("BCN").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_LotNumber).Value = RsTmp1.Fields("LotNo").Value
        End If
    End Sub

    ''' <summary>
    ''' Works like SetBCNInfo but matches on BatchNo, and also fills the expiry and manufacturing
    ''' dates. Its default quantities are whatever remains of the form's totals, not zero.
    ''' </summary>
    Private Sub SetBatchInfo(ByVal rowIndex As Integer, ByVal BatchNo As String)
        'Update Param 1,Param 2......
        Dim RsTmp1 As New Recordset
        Dim SqlStr(5) As String
        ' Single quotes in the batch number are doubled for the same reason as in the BCN lookup.
        RsTmp1 = C_EQ.RunSqlQueryReturn(" select top 1 * from ItemParameterDetails where  BatchNo='" & Replace(BatchNo, "'", "''") & "' ", 1)
        If RsTmp1.RecordCount > 0 Then
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN_Manual).Value = RsTmp1.Fields("BCN").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = RsTmp1.Fields("BCN").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(RsTmp1.Fields("Para1").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(RsTmp1.Fields("Para2").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(RsTmp1.Fields("Para3").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(RsTmp1.Fields("Para4").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(RsTmp1.Fields("Para5").Value)
            ' BatchExpiryDateFormat 0 shows the full day-month-year date; any other value shows
            ' only the abbreviated month and the year.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchExpiryDateFormat = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(RsTmp1.Fields("ExpDated").Value, "dd-MM-yyyy")
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(RsTmp1.Fields("ExpDated").Value, "MMM-yyyy")
            End If
            ' BatchManufactureFormat follows the same rule as the expiry format: 0 gives
            ' day-month-year, anything else gives month-year.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(RsTmp1.Fields("MfgDated").Value, "dd-MM-yyyy")
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(RsTmp1.Fields("MfgDated").Value, "MMM-yyyy")
            End If
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Date).Value = Format(RsTmp1.Fields("Dated").Value, "dd-MM-yyyy")

            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("SalePrice3").Value, 2)

            ' When the main quantity is empty, each quantity defaults to the form total minus the
            ' amount shown in its label. For example, MainQty 10 with lblMainQty showing 4 fills
            ' in 6. CDbl raises an exception if a label does not hold a number.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(Me.MainQty - CDbl(lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(Me.AltQty - CDbl(lblAltQty.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(Me.SubQty - CDbl(lblSubQty.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If

            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("MainPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("AltPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("SubPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("ListPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = GlobalConstant.KPQuantityFormat(RsTmp1.Fields("Discount").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = GlobalConstant.KPQuantityFormat(RsTmp1.Fields("Markup").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("Amount").Value, 2)
            ' Same price-option choice as in SetBCNInfo: the selected sale price or
            ' tmpMasterPurPrice replaces ListPrice, and GrdAmount is cleared.
            If VchSalePriceOption = 0 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("SalePrice1").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("SalePrice1").Value, 2)
            End If
            If VchSalePriceOption = 1 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("SalePrice2").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("SalePrice2").Value, 2)
            End If
            If VchSalePriceOption = 2 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("SalePrice3").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(RsTmp1.Fields("SalePrice3").Value, 2)
            End If
            If VchSalePriceOption = 3 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterPurPrice, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterPurPrice, 2)
            End If

            ' The supplier name, narration, BCN and lot number come last and are copied straight
            ' from the record, apart from the name lookup.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(RsTmp1.Fields("Supplier").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Narration).Value = RsTmp1.Fields("Narration").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = RsTmp1.Fields("BCN").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_LotNumber).Value = RsTmp1.Fields("LotNo").Value
        End If
    End Sub

    ''' <summary>
    ''' Looks in BatchDetails for the given batch number with ItemSrno 1 on any Srno other than this
    ''' row's. If one exists, the user is warned and the row takes that batch's three sale prices
    ''' and MRP. Both parameters are ByRef, but neither is changed here.
    ''' </summary>
    Private Sub AlreadyBCNBatchInfo(ByRef rowIndex As Integer, Optional ByRef BCNBatchInfo As String = "")
        Dim RsTmp As New Recordset
        ' rowIndex + 1 is added before the & joins run, so row index 2 gives "Srno <> 3". This
        ' excludes the Srno of the row being edited so it does not match itself. Ordering by
        ' vchcode makes top 1 return the match with the lowest voucher code.
        RsTmp = C_EQ.RunSqlQueryReturn(" select top 1 BatchNo,SalePrice1,SalePrice2,SalePrice3,MRP from BatchDetails where BatchNo='" & Replace(BCNBatchInfo, "'", "''") & "' " & _
                      " and ItemSrno = 1 and Srno <> " & rowIndex + 1 & " order by vchcode", 1)
        ' Nothing happens when no other Srno carries this batch number.
        If RsTmp.RecordCount > 0 Then
            ' YesNoClick is cleared before the message box is shown.
            YesNoClick = 0
            My.Forms.frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            My.Forms.frmMsgOk.lblTitle.Text = "Invalid Data !"
            My.Forms.frmMsgOk.lblMsg.Text = "Batch No Already entered."
            My.Forms.frmMsgOk.ShowDialog(Me)
            ' Disposing the default instance after the modal dialog closes means the next use of
            ' My.Forms.frmMsgOk gets a fresh form with no leftover text or image.
            My.Forms.frmMsgOk.Dispose()
            ' The duplicate batch's stored prices replace the row's, so one batch number keeps one
            ' set of sale prices and MRP across entries.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(RsTmp.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(RsTmp.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(RsTmp.Fields("SalePrice3").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(RsTmp.Fields("MRP").Value, 2)
        End If
    End Sub

End Class
