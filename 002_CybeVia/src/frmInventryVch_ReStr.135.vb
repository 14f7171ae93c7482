' Saves one row of the consumed-items grid into the temporary tran2 table, then keeps the related
' stock-reference rows and the form's totals in step with it. UpdateRowSetting_Consumed first
' recalculates the edited cell. It then makes sure a tran2 record exists for the row's key, which
' is the grid row index plus 1000 under the form's FormID, and fills that record through two
' UPDATE statements built from column/value pairs read off the grid. Quantities and amounts are
' stored negated or as entered, depending on the voucher type held in InventryVchtype. Afterwards
' it adjusts matching VchItemRef quantities, reloads the row, reruns the GST and total
' calculations around recbillsun, and writes parameter and serial data, using form-level state
' such as FormID, vchData, tmpCurrencyConRate, GlobalTmpNotionalCalOn and tmpUdtVchInfo
' throughout.
Imports System.Data.OleDb
Imports ADODB.DataTypeEnum
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes grid row GridRowIndex into tran2 and refreshes everything that depends on it.
    ''' GridColIndex is the column just edited and only decides whether the row is recalculated
    ''' before saving. The method returns nothing and works only through the database, the grid and
    ''' the form's own recalculation routines.
    ''' </summary>
    Private Sub UpdateRowSetting_Consumed(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer, Optional ByRef ItemTaxCat As Long = 0)
        ' i is the loop counter for both UPDATE builders; the second loop starts it again at 0.
        Dim i As Integer = 0
        ' A row without an item name is left untouched: nothing is inserted, updated or
        ' recalculated. Len of Nothing is 0 in Visual Basic, so a cell with no value also ends the
        ' method here.
        If Len(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value) = 0 Then Exit Sub
        ' Only an edit to a column placed after the item-name column triggers
        ' GridEditCalculate_Consumed. That call runs before any cell is read below, so the stored
        ' values are those left after the recalculation. An edit to the item name itself, or to an
        ' earlier column, saves the row as it stands.
        If GridColIndex > GrdTag_ItmName Then GridEditCalculate_Consumed(GridColIndex, 0)
        Dim Sql As String = ""
        Dim rsTmp As New ADODB.Recordset
        ' tran2 rows for this grid use SrNo = GridRowIndex + 1000 under this form's FormID, so
        ' grid row 3 maps to SrNo 1003. The same key is used by the insert, by both UPDATEs and by
        ' LoadDataFromInsertGrid_Consumed at the end, so all of them must agree.
        Sql = "Select * from tran2 where  FormID = '" & FormID & "' and srno = " & (GridRowIndex + 1000)
        rsTmp = C_EQ.RunTmpSqlQueryReturn(Sql)
        ' When no record exists yet, a skeleton row is inserted holding only the key, the series
        ' code and the voucher type, with the last two written unquoted as numbers. This has to
        ' come first, because the UPDATE statements below only change existing rows and would
        ' affect nothing otherwise. If a record already exists, it is reused and its columns are
        ' overwritten.
        If rsTmp.RecordCount = 0 Then
            Sql = "Insert into  tran2 (FormID,SrNo,SeriesCode,TranType) VALUES "
            Sql = Sql & " ('" & FormID & "'," & (GridRowIndex + 1000) & ", " & vchData.SeriesCode & ", " & InventryVchtype & "  )"
            rsTmp = C_EQ.RunTmpSqlQueryExecute(Sql)
        End If

        ' The multi-currency tax and net amounts are derived here as the base-currency cells times
        ' tmpCurrencyConRate, so a tax of 180 at a rate of 0.0125 gives 2.25. They are written
        ' back into the grid before the second UPDATE reads those cells, so this step has to stay
        ' ahead of that read.
        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt_MultiCurr).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value * tmpCurrencyConRate
        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt_MultiCurr).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value * tmpCurrencyConRate

        ' Each Galaxy holds a column name and a value that is pasted verbatim after "name = " in
        ' the UPDATE text, so every value must already be usable as a SQL literal. Numbers go in
        ' as they are, while the text columns wrapped by hand below add their own quotes.
        Dim ColEntries As New List(Of Galaxy)

        ' SrNo and SeriesCode are rewritten with the key and the current series, so the record
        ' matches the voucher even when it was created on an earlier call.
        ColEntries.Add(New Galaxy("SrNo", KP_LongValue((GridRowIndex + 1000))))
        ColEntries.Add(New Galaxy("SeriesCode", KP_LongValue((vchData.SeriesCode))))
        ColEntries.Add(New Galaxy("TrackID", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_TrackingID).Value)))
        ColEntries.Add(New Galaxy("TranType", (InventryVchtype)))
        ' Names shown in the grid are turned into master codes by C_MS.MasterName2Code, with the
        ' master list chosen by the MasterNo argument. The record stores the codes here, and the
        ' second UPDATE adds the plain names as ItemName, ItemGrpName and MCName.
        ColEntries.Add(New Galaxy("ItemCode", C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, MasterNo.Inventory, 0)))
        ' Dates are wrapped in # delimiters as date literals. The month is written as a name, so
        ' the text does not depend on day/month order. VchDualDate is formatted the same way.
        ColEntries.Add(New Galaxy("VchDate", "#" & Strings.Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
        ColEntries.Add(New Galaxy("VchDualDate", "#" & Strings.Format(vchData.VchDualDate, "dd-MMM-yyyy") & "#"))
        ' Each text column passes through KP_StringValue and each numeric one through KP_LongValue
        ' or KP_DoubleValue; the helper's output is used as the SQL literal for its column.
        ColEntries.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
        ColEntries.Add(New Galaxy("MatCentCode", C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MC).Value, MasterNo.MaterialCentre, 0)))
        ColEntries.Add(New Galaxy("MainUnit", C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value, MasterNo.UnitMaster, 0)))
        ColEntries.Add(New Galaxy("AltUnit", C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value, MasterNo.UnitMaster, 0)))
        ColEntries.Add(New Galaxy("SubUnit", C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value, MasterNo.UnitMaster, 0)))

        ColEntries.Add(New Galaxy("ItemSrno", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemSrno).Value)))
        ' NotionalCalculateOn comes from the shared GlobalTmpNotionalCalOn value, not from the
        ' row, so every row saved while it holds a given value gets that same setting.
        ColEntries.Add(New Galaxy("NotionalCalculateOn", GlobalTmpNotionalCalOn))
        ' The tran2 column GrdTag_Unit receives the code of the row's unit. PerUnitSelection is
        ' looked up in the same unit master.
        ColEntries.Add(New Galaxy("GrdTag_Unit", C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value, MasterNo.UnitMaster, 0)))
        ColEntries.Add(New Galaxy("PerUnitSelection", C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value, MasterNo.UnitMaster, 0)))
        ColEntries.Add(New Galaxy("ItemAlias", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Alias).Value)))
        ColEntries.Add(New Galaxy("AliasSelected", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMasterAlias).Value)))
        ColEntries.Add(New Galaxy("ItemPriceCategory", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PriceCategory).Value)))
        ColEntries.Add(New Galaxy("ItemDisStrature", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_DisStructure).Value)))
        ColEntries.Add(New Galaxy("ItemMarkStrature", KP_LongValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkStructure).Value)))
        ColEntries.Add(New Galaxy("AddFld1", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemAddFld1).Value)))
        ColEntries.Add(New Galaxy("AddFld2", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemAddFld2).Value)))
        ColEntries.Add(New Galaxy("AddFld3", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemAddFld3).Value)))
        ColEntries.Add(New Galaxy("ItemMRP", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value)))

        ' For these voucher types the quantities, free quantities and amount are stored with their
        ' sign flipped, so MainQty 5 in the grid is saved as -5 and a net amount of 250 as -250.
        ' The grid keeps the positive figures; only tran2 holds the negated ones.
        If InventryVchtype = ConsumedVchType.SaleOrderCancel Or InventryVchtype = ConsumedVchType.MaterialIssue Or _
          InventryVchtype = ConsumedVchType.MaterialReceive Or InventryVchtype = ConsumedVchType.IssueNote Or _
          InventryVchtype = ConsumedVchType.ReceiptNote Or InventryVchtype = ConsumedVchType.Sales Or _
          InventryVchtype = ConsumedVchType.Purchase Or InventryVchtype = ConsumedVchType.PurchaseChallan Then

            ColEntries.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * -1)))
            ColEntries.Add(New Galaxy("FreeMU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeQty).Value * -1)))
            ColEntries.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * -1)))
            ColEntries.Add(New Galaxy("FreeAU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value * -1)))
            ColEntries.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value * -1)))
            ColEntries.Add(New Galaxy("FreeSU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value * -1)))
            ColEntries.Add(New Galaxy("FreeQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeQty).Value * -1)))
            ColEntries.Add(New Galaxy("Amount", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value * -1)))

        ElseIf InventryVchtype = ConsumedVchType.SaleReturn Then

            ' SaleReturn is treated like the types above for these eight columns: each value is
            ' multiplied by -1 before it is saved.
            ColEntries.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * -1)))
            ColEntries.Add(New Galaxy("FreeMU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeQty).Value * -1)))
            ColEntries.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * -1)))
            ColEntries.Add(New Galaxy("FreeAU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value * -1)))
            ColEntries.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value * -1)))
            ColEntries.Add(New Galaxy("FreeSU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value * -1)))
            ColEntries.Add(New Galaxy("FreeQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeQty).Value * -1)))
            ColEntries.Add(New Galaxy("Amount", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value * -1)))

        ElseIf InventryVchtype = ConsumedVchType.MaterialReceive Or InventryVchtype = ConsumedVchType.IssueNote Or _
          InventryVchtype = ConsumedVchType.ReceiptNote Or InventryVchtype = ConsumedVchType.Sales Or _
          InventryVchtype = ConsumedVchType.Purchase Or InventryVchtype = ConsumedVchType.PurchaseChallan Then


            ' In this branch the grid values are saved with their sign unchanged.
            ColEntries.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value)))
            ColEntries.Add(New Galaxy("FreeMU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value)))
            ColEntries.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value)))
            ColEntries.Add(New Galaxy("FreeAU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value)))
            ColEntries.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value)))
            ColEntries.Add(New Galaxy("FreeSU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value)))
            ColEntries.Add(New Galaxy("FreeQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeQty).Value)))
            ColEntries.Add(New Galaxy("Amount", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value)))

        End If

        ' The remaining pricing columns are saved as entered whatever the voucher type; only the
        ' quantity, free quantity and amount columns above depend on the type.
        ColEntries.Add(New Galaxy("ListPriceMU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceMU).Value)))
        ColEntries.Add(New Galaxy("ConFAU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value)))
        ' The same account-posting cell is looked up twice, once in the AC_Group master and once
        ' in the AccountPosting master, and fills two different columns.
        ColEntries.Add(New Galaxy("AccPostName", C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AccountPost).Value, MasterNo.AC_Group, 0)))
        ColEntries.Add(New Galaxy("ItemAccountPost", C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AccountPost).Value, MasterNo.AccountPosting, 0)))
        ' ConFTypeAU is stored as a direction code by comparing the cell's text with the two unit
        ' names joined by "/". With alternate unit Box and main unit Pcs, "Box/Pcs" gives 0 and
        ' "Pcs/Box" gives 1. Any other text adds no entry, so the column keeps whatever value the
        ' record already had.
        If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
            ColEntries.Add(New Galaxy("ConFTypeAU", (0)))
        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
            ColEntries.Add(New Galaxy("ConFTypeAU", (1)))
        End If
        ColEntries.Add(New Galaxy("ListPriceAU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAU).Value)))
        ColEntries.Add(New Galaxy("ConFSU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value)))

        ' ConFTypeSU uses the same text test against four unit pairings: sub/alt gives 0, alt/sub
        ' gives 1, sub/main gives 2 and main/sub gives 3. With sub unit Pcs and main unit Box,
        ' "Box/Pcs" yields 3. Unmatched text leaves the stored value as it was.
        If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
            ColEntries.Add(New Galaxy("ConFTypeSU", (0)))
        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
            ColEntries.Add(New Galaxy("ConFTypeSU", (1)))
        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
            ColEntries.Add(New Galaxy("ConFTypeSU", (2)))
        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
            ColEntries.Add(New Galaxy("ConFTypeSU", (3)))
        End If

        ColEntries.Add(New Galaxy("ListPriceSU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceSU).Value)))
        ColEntries.Add(New Galaxy("ListPriceAllUnit", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAllUnit).Value)))

        ' BCN is quoted by hand and each apostrophe is doubled, so a value such as A'B is written
        ' as 'A''B' and stays one literal. Convert.ToString turns Nothing into an empty string,
        ' which gives ''.
        ColEntries.Add(New Galaxy("BCN", "'" & Convert.ToString(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BCN).Value).Replace("'", "''") & "'"))

        ' The five parameter texts follow the same quoting rule as BCN.
        ColEntries.Add(New Galaxy("Para1", "'" & Convert.ToString(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Para1).Value).Replace("'", "''") & "'"))
        ColEntries.Add(New Galaxy("Para2", "'" & Convert.ToString(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Para2).Value).Replace("'", "''") & "'"))
        ColEntries.Add(New Galaxy("Para3", "'" & Convert.ToString(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Para3).Value).Replace("'", "''") & "'"))
        ColEntries.Add(New Galaxy("Para4", "'" & Convert.ToString(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Para4).Value).Replace("'", "''") & "'"))
        ColEntries.Add(New Galaxy("Para5", "'" & Convert.ToString(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Para5).Value).Replace("'", "''") & "'"))

        ' The GST percentages and amounts are written here and again below under the GSTIGST,
        ' GSTCGST and GSTSGST names, from the same cells. After this UPDATE both column sets hold
        ' equal values.
        ColEntries.Add(New Galaxy("IGSTPer", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value)))
        ColEntries.Add(New Galaxy("CGSTPer", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value)))
        ColEntries.Add(New Galaxy("SGSTPer", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value)))
        ColEntries.Add(New Galaxy("IGSTAmt", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value)))
        ColEntries.Add(New Galaxy("CGSTAmt", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value)))
        ColEntries.Add(New Galaxy("SGSTAmt", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value)))

        ColEntries.Add(New Galaxy("DisAmt1", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value)))
        ColEntries.Add(New Galaxy("Discount1", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount1).Value)))
        ColEntries.Add(New Galaxy("DisAmt2", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt2).Value)))
        ColEntries.Add(New Galaxy("Discount2", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount2).Value)))
        ColEntries.Add(New Galaxy("DisAmt3", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt3).Value)))
        ColEntries.Add(New Galaxy("Discount3", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount3).Value)))
        ColEntries.Add(New Galaxy("DisAmt4", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt4).Value)))
        ColEntries.Add(New Galaxy("Discount4", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount4).Value)))
        ColEntries.Add(New Galaxy("DisAmt5", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt5).Value)))
        ColEntries.Add(New Galaxy("Discount5", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount5).Value)))
        ' TotalDiscount and AfterDiscount are copied from their own cells rather than recomputed
        ' from the five discount entries, so they carry whatever the grid calculation left there.
        ColEntries.Add(New Galaxy("TotalDiscount", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_TotalDis).Value)))
        ColEntries.Add(New Galaxy("AfterDiscount", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AfterDiscount).Value)))

        ColEntries.Add(New Galaxy("Markup1", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup1).Value)))
        ColEntries.Add(New Galaxy("Markamt1", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt1).Value)))
        ColEntries.Add(New Galaxy("Markup2", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup2).Value)))
        ColEntries.Add(New Galaxy("Markamt2", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt2).Value)))
        ColEntries.Add(New Galaxy("Markup3", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup3).Value)))
        ColEntries.Add(New Galaxy("Markamt3", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt3).Value)))
        ColEntries.Add(New Galaxy("Markup4", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup4).Value)))
        ColEntries.Add(New Galaxy("Markamt4", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt4).Value)))
        ColEntries.Add(New Galaxy("Markup5", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup5).Value)))
        ColEntries.Add(New Galaxy("Markamt5", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt5).Value)))

        ' TotalMarkup is likewise taken from its own cell as it stands.
        ColEntries.Add(New Galaxy("TotalMarkup", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_TotalMrk).Value)))

        ColEntries.Add(New Galaxy("NetPriceAllUnit", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value)))
        ColEntries.Add(New Galaxy("NetPriceMU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceMU).Value)))
        ColEntries.Add(New Galaxy("NetPriceAU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAU).Value)))
        ColEntries.Add(New Galaxy("NetPriceSU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceSU).Value)))
        ColEntries.Add(New Galaxy("AmtBeforeTax", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value)))
        ColEntries.Add(New Galaxy("GSTIGST", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value)))
        ColEntries.Add(New Galaxy("GSTIGST_AMT", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value)))
        ColEntries.Add(New Galaxy("CessIGSTPer", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value)))
        ColEntries.Add(New Galaxy("CessIGSTAmt", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value)))
        ColEntries.Add(New Galaxy("ACessIGSTPer", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value)))
        ColEntries.Add(New Galaxy("ACessIGSTAmt", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)))
        ColEntries.Add(New Galaxy("GSTCGST", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value)))
        ColEntries.Add(New Galaxy("GSTCGST_AMT", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value)))
        ColEntries.Add(New Galaxy("GSTSGST", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value)))
        ColEntries.Add(New Galaxy("GSTSGST_AMT", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value)))
        ColEntries.Add(New Galaxy("TaxAmt", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value)))

        ColEntries.Add(New Galaxy("NetAmt", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value)))
        ColEntries.Add(New Galaxy("HSNCode", "'" & Convert.ToString(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_HSNCode).Value).Replace("'", "''") & "'"))
        ' This method always writes TaxType as 0.
        ColEntries.Add(New Galaxy("TaxType", (0)))

        ' The twenty description columns come from tmpUdtVchInfo at the same index as the grid
        ' row, using slots 0 to 19. That array must hold an entry for GridRowIndex with at least
        ' twenty ItemDesc elements before this runs, or the index access fails.
        ColEntries.Add(New Galaxy("Desc1", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(0).DesciptionValue)))
        ColEntries.Add(New Galaxy("Desc2", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(1).DesciptionValue)))
        ColEntries.Add(New Galaxy("Desc3", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(2).DesciptionValue)))
        ColEntries.Add(New Galaxy("Desc4", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(3).DesciptionValue)))
        ColEntries.Add(New Galaxy("Desc5", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(4).DesciptionValue)))
        ColEntries.Add(New Galaxy("Desc6", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(5).DesciptionValue)))
        ColEntries.Add(New Galaxy("Desc7", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(6).DesciptionValue)))
        ColEntries.Add(New Galaxy("Desc8", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(7).DesciptionValue)))
        ColEntries.Add(New Galaxy("Desc9", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(8).DesciptionValue)))
        ColEntries.Add(New Galaxy("Desc10", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(9).DesciptionValue)))
        ColEntries.Add(New Galaxy("Desc11", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(10).DesciptionValue)))
        ColEntries.Add(New Galaxy("Desc12", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(11).DesciptionValue)))
        ColEntries.Add(New Galaxy("Desc13", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(12).DesciptionValue)))
        ColEntries.Add(New Galaxy("Desc14", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(13).DesciptionValue)))
        ColEntries.Add(New Galaxy("Desc15", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(14).DesciptionValue)))
        ColEntries.Add(New Galaxy("Desc16", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(15).DesciptionValue)))
        ColEntries.Add(New Galaxy("Desc17", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(16).DesciptionValue)))
        ColEntries.Add(New Galaxy("Desc18", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(17).DesciptionValue)))
        ColEntries.Add(New Galaxy("Desc19", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(18).DesciptionValue)))
        ColEntries.Add(New Galaxy("Desc20", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(19).DesciptionValue)))

        ' The first statement is assembled as "UPDATE tran2 set A = x,B = y,...", with a comma
        ' before every entry after the first, and is then limited to this row's SrNo and FormID.
        Sql = ""
        Sql = Sql & "UPDATE tran2 set "
        For i = 0 To ColEntries.Count - 1
            If i > 0 Then Sql = Sql & ","
            Sql = Sql & ColEntries(i).ColumnName & " = " & ColEntries(i).ColumnValue
        Next
        ' The WHERE clause uses the same SrNo/FormID pair as the lookup and the insert above, so
        ' the record found or created there is the one changed.
        Sql = Sql & " where SrNo = " & (GridRowIndex + 1000) & "  and FormID = '" & FormID & "'"
        ' This first UPDATE has to run before the list is cleared, because ColEntries is reused
        ' for the second batch of columns.
        C_EQ.RunTmpSqlQueryExecute(Sql)
        ColEntries.Clear()
        ' Val reads leading digits and ignores what follows, so "12 abc" gives 12 and empty text
        ' gives 0. The salesman, applied, currency-code, account and price-list columns are read
        ' this way rather than through KP_DoubleValue.
        ColEntries.Add(New Galaxy("Saleman1", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Saleman1).Value)))
        ColEntries.Add(New Galaxy("Saleman2", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Saleman2).Value)))
        ColEntries.Add(New Galaxy("Saleman3", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Saleman3).Value)))
        ColEntries.Add(New Galaxy("SalemanMode1", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanMode1).Value)))
        ColEntries.Add(New Galaxy("SalemanMode2", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanMode2).Value)))
        ColEntries.Add(New Galaxy("SalemanMode3", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanMode3).Value)))
        ColEntries.Add(New Galaxy("SalemanPer1", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanPer1).Value)))
        ColEntries.Add(New Galaxy("SalemanPer2", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanPer2).Value)))
        ColEntries.Add(New Galaxy("SalemanPer3", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanPer3).Value)))
        ColEntries.Add(New Galaxy("SalemanAmt1", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanAmt1).Value)))
        ColEntries.Add(New Galaxy("SalemanAmt2", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanAmt2).Value)))
        ColEntries.Add(New Galaxy("SalemanAmt3", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanAmt3).Value)))
        ColEntries.Add(New Galaxy("SpcSalemanApplied1", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanApplied1).Value)))
        ColEntries.Add(New Galaxy("SpcSalemanApplied2", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanApplied2).Value)))
        ColEntries.Add(New Galaxy("SpcSalemanApplied3", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanApplied3).Value)))

        ' These multi-currency columns read their cells as they stand, except TaxAmt_MultiCurr and
        ' NetAmt_MultiCurr, which were computed at the top of this method.
        ColEntries.Add(New Galaxy("AmtBeforTax_MultiCurr", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax_MultiCurr).Value)))
        ColEntries.Add(New Galaxy("IGSTAmt_MultiCurr", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt_MultiCurr).Value)))
        ColEntries.Add(New Galaxy("CessIGSTAmt_MultiCurr", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value)))
        ColEntries.Add(New Galaxy("ACessIGSTAmt_MultiCurr", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value)))
        ColEntries.Add(New Galaxy("CGSTAmt_MultiCurr", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt_MultiCurr).Value)))
        ColEntries.Add(New Galaxy("SGSTAmt_MultiCurr", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt_MultiCurr).Value)))
        ColEntries.Add(New Galaxy("TaxAmt_MultiCurr", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt_MultiCurr).Value)))
        ColEntries.Add(New Galaxy("NetAmt_MultiCurr", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt_MultiCurr).Value)))
        ColEntries.Add(New Galaxy("CurrencyCode", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_CurrencyCode).Value)))
        ColEntries.Add(New Galaxy("CurrencyRate", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_CurrencyRate).Value)))
        ' The discount and markup account columns take Val of their cells. A name in one of these
        ' cells would be stored as 0, because Val finds no leading digits, unlike the
        ' account-posting cell above, which is converted from a name to a code.
        ColEntries.Add(New Galaxy("DiscountAccount1", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_DiscountAccountName1).Value)))
        ColEntries.Add(New Galaxy("DiscountAccount2", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_DiscountAccountName2).Value)))
        ColEntries.Add(New Galaxy("DiscountAccount3", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_DiscountAccountName3).Value)))
        ColEntries.Add(New Galaxy("DiscountAccount4", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_DiscountAccountName4).Value)))
        ColEntries.Add(New Galaxy("DiscountAccount5", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_DiscountAccountName5).Value)))
        ColEntries.Add(New Galaxy("MarkupAccount1", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAccountName1).Value)))
        ColEntries.Add(New Galaxy("MarkupAccount2", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAccountName2).Value)))
        ColEntries.Add(New Galaxy("MarkupAccount3", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAccountName3).Value)))
        ColEntries.Add(New Galaxy("MarkupAccount4", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAccountName4).Value)))
        ColEntries.Add(New Galaxy("MarkupAccount5", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAccountName5).Value)))
        ColEntries.Add(New Galaxy("DiscountAmount1", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_DiscountAmt1).Value)))
        ColEntries.Add(New Galaxy("DiscountAmount2", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_DiscountAmt2).Value)))
        ColEntries.Add(New Galaxy("DiscountAmount3", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_DiscountAmt3).Value)))
        ColEntries.Add(New Galaxy("DiscountAmount4", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_DiscountAmt4).Value)))
        ColEntries.Add(New Galaxy("DiscountAmount5", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_DiscountAmt5).Value)))
        ColEntries.Add(New Galaxy("MarkupAmount1", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAmt1).Value)))
        ColEntries.Add(New Galaxy("MarkupAmount2", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAmt2).Value)))
        ColEntries.Add(New Galaxy("MarkupAmount3", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAmt3).Value)))
        ColEntries.Add(New Galaxy("MarkupAmount4", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAmt4).Value)))
        ColEntries.Add(New Galaxy("MarkupAmount5", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAmt5).Value)))

        'Add Gst Tax
        ColEntries.Add(New Galaxy("ItemOrginalTaxCategory_IGST", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_OrginalTaxCategory_IGST).Value)))
        ColEntries.Add(New Galaxy("ItemOrginalTaxCategory_CGST", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_OrginalTaxCategory_CGST).Value)))
        ColEntries.Add(New Galaxy("ItemOrginalTaxCategory_SGST", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_OrginalTaxCategory_SGST).Value)))

        ColEntries.Add(New Galaxy("AccPostTax_IGST", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AccPostTax_IGST).Value)))
        ColEntries.Add(New Galaxy("AccPostTax_CGST", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AccPostTax_CGST).Value)))
        ColEntries.Add(New Galaxy("AccPostTax_SGST", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AccPostTax_SGST).Value)))
        ColEntries.Add(New Galaxy("ItemAfterBSundryAdjustment", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemAfterBSundryAdjustment).Value)))
        ColEntries.Add(New Galaxy("ItemMultiPriceLst", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMultiPriceLst).Value)))
        ' These two adjustment columns are set to 0 on every save of the row, whatever they held
        ' before.
        ColEntries.Add(New Galaxy("ItemAfterBSundryTaxAmtAdjustment", 0))
        ColEntries.Add(New Galaxy("ItemNoAffectBSundry", 0))
        ' The reference-group name is stored as its BR_Category master code, while its credit days
        ' go through Val as a plain number.
        ColEntries.Add(New Galaxy("GrdTag_RefGrp", C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_RefGrp).Value, MasterNo.BR_Category, 0)))
        ColEntries.Add(New Galaxy("GrdTag_RefGrpCreditDays", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_RefGrpCreditDays).Value)))

        ' For these types, which here also include MaterialReceipt, the dual-unit totals and the
        ' bill quantities are negated. Main 5 with free 1 is stored as MainQtyPlusFreeQty -6; each
        ' part is negated before the sum, which gives the same result as negating the total.
        If InventryVchtype = ConsumedVchType.SaleOrderCancel Or InventryVchtype = ConsumedVchType.MaterialIssue Or _
          InventryVchtype = ConsumedVchType.MaterialReceive Or InventryVchtype = ConsumedVchType.IssueNote Or _
          InventryVchtype = ConsumedVchType.ReceiptNote Or InventryVchtype = ConsumedVchType.Sales Or _
          InventryVchtype = ConsumedVchType.Purchase Or InventryVchtype = ConsumedVchType.PurchaseChallan Or InventryVchtype = ConsumedVchType.MaterialReceipt Then

            'Add For Reports Getting Dual Unit Qty
            ColEntries.Add(New Galaxy("MainQtyPlusFreeQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * -1) + KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value * -1)))
            ColEntries.Add(New Galaxy("AltQtyPlusFreeQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * -1) + KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value * -1)))
            ColEntries.Add(New Galaxy("SubQtyPlusFreeQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value * -1) + KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value * -1)))
            'End Add

            'Add For Qty (B)
            ColEntries.Add(New Galaxy("BillMainQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillMainQty).Value * -1)))
            ColEntries.Add(New Galaxy("BillAltQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillAltQty).Value * -1)))
            ColEntries.Add(New Galaxy("BillSubQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillSubQty).Value * -1)))
            ColEntries.Add(New Galaxy("BillFreeMU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeMU).Value * -1)))
            ColEntries.Add(New Galaxy("BillFreeAU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeAU).Value * -1)))
            ColEntries.Add(New Galaxy("BillFreeSU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeSU).Value * -1)))
            ColEntries.Add(New Galaxy("BillMainPlusFreeMU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillMainQty).Value * -1) + KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeMU).Value * -1)))
            ColEntries.Add(New Galaxy("BillAltPlusFreeAU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillAltQty).Value * -1) + KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeAU).Value * -1)))
            ColEntries.Add(New Galaxy("BillSubPlusFreeSU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillSubQty).Value * -1) + KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeSU).Value * -1)))
            'End Add

            'Add For Actual Qty
            ColEntries.Add(New Galaxy("QCMainQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_QC_MainQty).Value)))
            ColEntries.Add(New Galaxy("QCAltQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_QC_AltQty).Value)))
            ColEntries.Add(New Galaxy("QCSubQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_QC_SubQty).Value)))
            'End Add

        ElseIf InventryVchtype = ConsumedVchType.MaterialReceive Or InventryVchtype = ConsumedVchType.IssueNote Or _
          InventryVchtype = ConsumedVchType.ReceiptNote Or InventryVchtype = ConsumedVchType.Sales Or _
              InventryVchtype = ConsumedVchType.Purchase Or InventryVchtype = ConsumedVchType.PurchaseChallan Or InventryVchtype = ConsumedVchType.SaleReturn Or InventryVchtype = ConsumedVchType.MaterialIssue Or InventryVchtype = ConsumedVchType.PurchaseReturn Then


            'Add For Reports Getting Dual Unit Qty
            ColEntries.Add(New Galaxy("MainQtyPlusFreeQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value)))
            ColEntries.Add(New Galaxy("AltQtyPlusFreeQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) + KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value)))
            ColEntries.Add(New Galaxy("SubQtyPlusFreeQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) + KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value)))
            'End Add

            'Add For Qty (B)
            ColEntries.Add(New Galaxy("BillMainQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillMainQty).Value)))
            ColEntries.Add(New Galaxy("BillAltQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillAltQty).Value)))
            ColEntries.Add(New Galaxy("BillSubQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillSubQty).Value)))
            ColEntries.Add(New Galaxy("BillFreeMU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeMU).Value)))
            ColEntries.Add(New Galaxy("BillFreeAU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeAU).Value)))
            ColEntries.Add(New Galaxy("BillFreeSU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeSU).Value)))
            ColEntries.Add(New Galaxy("BillMainPlusFreeMU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillMainQty).Value) + KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeMU).Value)))
            ColEntries.Add(New Galaxy("BillAltPlusFreeAU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillAltQty).Value) + KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeAU).Value)))
            ColEntries.Add(New Galaxy("BillSubPlusFreeSU", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillSubQty).Value) + KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeSU).Value)))
            'End Add

            'Add For Actual Qty
            ColEntries.Add(New Galaxy("QCMainQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_QC_MainQty).Value)))
            ColEntries.Add(New Galaxy("QCAltQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_QC_AltQty).Value)))
            ColEntries.Add(New Galaxy("QCSubQty", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_QC_SubQty).Value)))
            'End Add

        End If

        ' Names are stored as the text shown in the grid, next to the codes written by the first
        ' UPDATE.
        ColEntries.Add(New Galaxy("ItemName", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value)))
        ColEntries.Add(New Galaxy("ItemGrpName", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemGRP).Value)))
        ColEntries.Add(New Galaxy("MCName", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MC).Value)))

        ColEntries.Add(New Galaxy("ItemCostPriceBSundryAdjustment", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount2).Value)))
        ' The notional amount and percentage go in as the grid holds them, alongside the shared
        ' NotionalCalculateOn setting written earlier.
        ColEntries.Add(New Galaxy("NotionalAmt", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NotionalAmt).Value)))
        ColEntries.Add(New Galaxy("NotionalPer", KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NotionalPer).Value)))

        ' The second UPDATE is built the same way as the first and targets the same SrNo and
        ' FormID row.
        Sql = ""
        Sql = Sql & "UPDATE tran2 set "
        For i = 0 To ColEntries.Count - 1
            If i > 0 Then Sql = Sql & ","
            Sql = Sql & ColEntries(i).ColumnName & " = " & ColEntries(i).ColumnValue
        Next
        Sql = Sql & " where SrNo = " & (GridRowIndex + 1000) & "  and FormID = '" & FormID & "'"
        ' After this statement every tran2 column this method writes has been stored. The rest of
        ' the method adjusts VchItemRef and refreshes the form.
        C_EQ.RunTmpSqlQueryExecute(Sql)


        'Add In Stock Kepping (2019-03-05)
        Sql = "Select count(RefCode) as cRef  from VchItemRef where ItemSrNo = " & (GridRowIndex + 1) & " and FormID = '" & FormID & "' and Method = 1 and ItemCode = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, MasterNo.Inventory, 0)
        rsTmp = C_EQ.RunTmpSqlQueryReturn(Sql)
        ' Quantities are copied only when exactly one Method 1 reference matches; with none or
        ' several, the references are left as they are. Each copied figure is main plus free in
        ' its unit and is not negated, so main 5 and free 1 gives MainQty 6.
        If rsTmp.Fields("cRef").Value = 1 Then
            ' CDbl needs numbers in these six cells: text that is not a number, including empty
            ' text, makes it raise a conversion error at this point.
            Dim TempMainQtyPlusFreeQty As Double = CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value)
            Dim TempAltQtyPlusFreeQty As Double = CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value)
            Dim TempSubQtyPlusFreeQty As Double = CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value)
            C_EQ.RunTmpSqlQueryExecute("update VchItemRef set MainQty =" & TempMainQtyPlusFreeQty & ", AltQty =" & TempAltQtyPlusFreeQty & ", SubQty = " & TempSubQtyPlusFreeQty & "     where ItemSrNo = " & (GridRowIndex + 1) & " and Method = 1 and ItemCode = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, MasterNo.Inventory, 0) & "  and FormID = '" & FormID & "'")
        End If
        ' Method 2 references are matched by form and item code only, with no item position, so a
        ' save of any grid row holding the same item reaches them. Again, only a single matching
        ' reference is changed.
        rsTmp = C_EQ.RunTmpSqlQueryReturn("Select count(RefCode) as cRef  from VchItemRef where  FormID = '" & FormID & "' and Method = 2 and ItemCode = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, MasterNo.Inventory, 0))
        If rsTmp.Fields("cRef").Value = 1 Then
            ' The sums are built the same way as for Method 1: main plus free in each unit, with
            ' the grid's sign.
            Dim TempMainQtyPlusFreeQty As Double = CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value)
            Dim TempAltQtyPlusFreeQty As Double = CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value)
            Dim TempSubQtyPlusFreeQty As Double = CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value)
            C_EQ.RunTmpSqlQueryExecute("update VchItemRef set MainQty =" & TempMainQtyPlusFreeQty & ", AltQty =" & TempAltQtyPlusFreeQty & ", SubQty = " & TempSubQtyPlusFreeQty & "     where Method = 2 and ItemCode = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, MasterNo.Inventory, 0) & "  and FormID = '" & FormID & "'")
        End If
        'End Add In Stock Kepping

        LoadDataFromInsertGrid_Consumed(GridRowIndex + 1000)
        ' The row's GST settings, the GST tax and the form total labels are recomputed in this
        ' order, each call passing True.
        UpdateGSTSetting(GridRowIndex, 0, True)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)

        ' recbillsun(0, 0) runs between two passes of the GST and total steps, so the second pass
        ' works on whatever state it leaves behind.
        recbillsun(0, 0)

        ' The second pass repeats the same three calls, so the labels shown at the end are the
        ' ones computed after recbillsun.
        UpdateGSTSetting(GridRowIndex, 0, True)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)
        ' Parameter and serial data are keyed on the grid's current cell row plus 1000 rather than
        ' on GridRowIndex, so they follow whichever row holds the current cell. The grid needs a
        ' current cell here for RowIndex to be read.
        InsertParameterSaleGrid_Consumed(KpGridConsumed.Grid.CurrentCell.RowIndex + 1000)
        InsertSerialSaleGrid(KpGridConsumed.Grid.CurrentCell.RowIndex + 1000)
    End Sub

End Class
