' Recalculates the pricing of one row in an invoice grid. It reads the row's quantities, list
' price and MRP from its cells, applies up to five discount stages and then up to five markup
' stages, and writes each stage amount, the after-discount rate, the net rate and the pre-tax line
' amount back into the same row. Each stage's kind comes from the disstructure rows of the code
' held in the row's discount or markup structure cell, read in srno order, so grid stage N uses
' the Nth returned row. The grid row is the shared state: later steps read back cells that earlier
' steps wrote, such as the after-discount rate that seeds the markups. The method ends by handing
' the row to Update_NetAmtValues, so that work starts from the values written here.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Drawing.Printing
Imports System.Management
Imports System.Math
Imports System.Data.SqlClient
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the discount, markup and net-price cells of row GridRowIndex of KpGridW1 from that
    ''' row's current input cells. GridColIndex is only passed on to Update_NetAmtValues. Both
    ''' parameters are ByRef, but neither is reassigned here.
    ''' </summary>
    Private Sub Update_DiscountValues(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)
        ' After the ReDim below this holds five slots, one per stage, with the stage kind text
        ' decoded from naturedisc. A slot left Nothing matches none of the kind tests, so that
        ' stage contributes nothing.
        Dim DisStruture() As String
        ' Parallel to DisStruture. For Percent and Percent Inc stages it names the base the
        ' percentage is taken on, decoded from ValueCalOn. Other kinds leave their slot Nothing.
        Dim DisValueOn() As String
        Dim i As Integer

        ' These Doubles start at 0 and are only assigned inside matching branches, so a stage
        ' whose kind matches nothing keeps a stage amount of 0 in the running-rate arithmetic.
        Dim DVLBasicRateOfMU, DVLDisAmt1, DVLDisAmt2, DVLDisAmt3, DVLDisAmt4, DVLDisAmt5, DVLTotalDis, DVLAfterDiscount, DVLDiscount1, DVLDiscount2, DVLDiscount3, DVLDiscount4, DVLDiscount5, DVLItemMRP, DVLItemListPriceAU, DVLMarkAmt1, DVLMarkAmt2, DVLMarkAmt3, DVLMarkAmt4, DVLMarkAmt5, DVLMarkup1, DVLMarkup2, DVLMarkup3, DVLMarkup4, DVLMarkup5 As Double
        Dim DVLDisStructureTags As String
        Dim TempFullAmt, TempContraAmt, DVLNetPriceAU, DVLMarkupAmt1, DVLMarkupAmt2, DVLMarkupAmt3, DVLMarkupAmt4, DVLMarkupAmt5 As Double
        Dim TempDisAmt1, TempDisAmt2, TempDisAmt3, TempDisAmt4, TempDisAmt5 As Double
        Dim SqlStr As String
        Dim ConFTypeAU, ConFTypeSU, ItemMainUnit, ItemAltUnit As String
        Dim ConFAU, ConFSU, ItemMainQty, ItemAltQty, ItemSubQty As Double

        Dim PerUnitSelectionValue As String
        ' The unit the row is priced in. At the end it is compared with the main, alt and sub unit
        ' names to choose which per-unit net price cell receives the result and whether the
        ' pre-tax amount is written.
        PerUnitSelectionValue = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value
        DVLDisStructureTags = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value
        ConFTypeAU = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value
        ConFTypeSU = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value
        ConFAU = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value
        ConFSU = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value

        ItemMainUnit = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value
        ItemAltUnit = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value
        Dim ItemSubUnit As String
        ItemSubUnit = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value
        Dim ItemSubUnitQty As Double
        ' ItemSubUnitQty comes from the Qty cell and is the quantity the line is priced by.
        ' Per-unit shares divide by it and the line amount multiplies by it. When it is zero, the
        ' Double divisions below yield Infinity or NaN instead of raising an exception.
        ItemSubUnitQty = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Qty).Value
        ' MainQty, AltQty and SubQty are used only by the quantity-based stage kinds, where each
        ' is multiplied by the stage value and then divided by Qty.
        ItemMainQty = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value
        ItemAltQty = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value
        ItemSubQty = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value
        Dim BTagItem As String
        BTagItem = ConFTypeAU & "||" & PerUnitSelectionValue & "||" & DVLDisStructureTags
        Dim RSTempLoop As ADODB.Recordset
        Dim DVLQueryType As Integer
        ' An empty or Nothing structure cell is set to 0, so Val always has a number to put into
        ' the query text below. The markup structure cell gets the same treatment next.
        If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisStructure).Value = Nothing Or Len(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisStructure).Value) = 0 Then
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisStructure).Value = 0
        End If
        If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkStructure).Value = Nothing Or Len(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkStructure).Value) = 0 Then
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkStructure).Value = 0
        End If
        ' ReDim without Preserve discards any kinds from an earlier pass and gives five empty
        ' slots, indexed 0 to 4. The loop below expects at most five structure rows, because a
        ' sixth would raise IndexOutOfRangeException.
        ReDim DisStruture(4)
        ReDim DisValueOn(4)
        I = 0
        RSTempLoop = New ADODB.Recordset
        ' Val reduces the cell to a number before it is concatenated into the SQL. Ordering by
        ' srno makes the row order match stage order 1 to 5.
        SqlStr = "select mastercode,discaption ,naturedisc,ValueCalOn  from disstructure where mastercode = " & Val(Convert.ToString(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisStructure).Value)) & "  order by srno"
        DVLQueryType = 1
        RSTempLoop = C_EQ.RunSqlQueryReturn(SqlStr, DVLQueryType)
        Do Until RSTempLoop.EOF
            If RSTempLoop.Fields("naturedisc").Value = 0 Then
                DisStruture(I) = "Percent"
                If RSTempLoop.Fields("ValueCalOn").Value = 0 Then
                    DisValueOn(I) = "Item Price"
                ElseIf RSTempLoop.Fields("ValueCalOn").Value = 1 Then
                    DisValueOn(I) = "Item MRP"
                ElseIf RSTempLoop.Fields("ValueCalOn").Value = 2 Then
                    DisValueOn(I) = "Item ListPrice"
                End If
            ElseIf RSTempLoop.Fields("naturedisc").Value = 6 Then 'added 10/4/2007
                DisStruture(I) = "Multiplication"
            ElseIf RSTempLoop.Fields("naturedisc").Value = 5 Then
                DisStruture(I) = "Percent Inc"
                If RSTempLoop.Fields("ValueCalOn").Value = 0 Then
                    DisValueOn(I) = "Item Price"
                ElseIf RSTempLoop.Fields("ValueCalOn").Value = 1 Then
                    DisValueOn(I) = "Item MRP"
                ElseIf RSTempLoop.Fields("ValueCalOn").Value = 2 Then
                    DisValueOn(I) = "Item ListPrice"
                End If
            ElseIf RSTempLoop.Fields("naturedisc").Value = 1 Then
                DisStruture(I) = "Amount"
            ElseIf RSTempLoop.Fields("naturedisc").Value = 2 Then
                DisStruture(I) = "Main Qty"
            ElseIf RSTempLoop.Fields("naturedisc").Value = 3 Then
                DisStruture(I) = "Alt Qty"
            ElseIf RSTempLoop.Fields("naturedisc").Value = 4 Then
                DisStruture(I) = "Sub Qty"
            End If
            RSTempLoop.MoveNext()
            I = I + 1
        Loop
        ' The recordset is closed here, and the same variable is reused for the markup structure
        ' query further down.
        RSTempLoop.Close()
        RSTempLoop = Nothing
        ' MRP and list price are read once here. The discount branches that reload the list price
        ' read the same cell, so DVLItemListPriceAU holds the list price throughout the discount
        ' phase, and every Item MRP stage uses this one MRP value.
        DVLItemMRP = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value, ConfInventoryVij.ItemPriceDecimal)
        DVLItemListPriceAU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
        TempFullAmt = ItemSubUnitQty * DVLItemListPriceAU

        ' Stage 1 starts from the list price. For Percent on Item Price, a list price of 100 and
        ' Discount1 of 10 give DisAmt1 = 100 × 10 / 100 = 10, and the running rate set after this
        ' chain becomes 90. TempContraAmt collects per-stage line totals, but it is restarted from
        ' the after-discount rate before the markups.
        If DisStruture(0) = "Percent" And DisValueOn(0) = "Item Price" Then
            DVLItemListPriceAU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
            DVLDiscount1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount1).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            DVLDisAmt1 = GlobalConstant.KPCurrencyFormat(DVLItemListPriceAU * DVLDiscount1 / 100, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(DVLDisAmt1, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemSubUnitQty * (DVLItemListPriceAU * DVLDiscount1) / 100, 2)
        ElseIf DisStruture(0) = "Percent" And DisValueOn(0) = "Item MRP" Then
            DVLDiscount1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount1).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            DVLDisAmt1 = GlobalConstant.KPCurrencyFormat(DVLItemMRP * DVLDiscount1 / 100, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(DVLDisAmt1, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + (DVLItemMRP * DVLDiscount1), 2)
        ElseIf DisStruture(0) = "Percent" And DisValueOn(0) = "Item ListPrice" Then
            DVLItemListPriceAU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
            DVLDiscount1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount1).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            DVLDisAmt1 = GlobalConstant.KPCurrencyFormat(DVLItemListPriceAU * DVLDiscount1 / 100, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(DVLDisAmt1, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ((DVLItemListPriceAU * DVLDiscount1) / 100) * ItemSubUnitQty, 2)
        ElseIf DisStruture(0) = "Percent Inc" Then
            DVLItemListPriceAU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
            DVLDiscount1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount1).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            DVLDisAmt1 = GlobalConstant.KPCurrencyFormat(DVLItemListPriceAU * DVLDiscount1 / 100, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(DVLDisAmt1, ConfInventoryVij.ItemPriceDecimal)
        ElseIf DisStruture(0) = "Main Qty" Then
            DVLItemListPriceAU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
            DVLDiscount1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount1).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            DVLDisAmt1 = GlobalConstant.KPCurrencyFormat((ItemMainQty * DVLDiscount1) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(DVLDisAmt1, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + (ItemMainQty * DVLDiscount1), 2)
        ElseIf DisStruture(0) = "Alt Qty" Then
            DVLItemListPriceAU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
            DVLDiscount1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount1).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            DVLDisAmt1 = GlobalConstant.KPCurrencyFormat((ItemAltQty * DVLDiscount1) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(DVLDisAmt1, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemAltQty * DVLDiscount1, 2)
        ElseIf DisStruture(0) = "Sub Qty" Then
            DVLItemListPriceAU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
            DVLDiscount1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount1).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            DVLDisAmt1 = GlobalConstant.KPCurrencyFormat((ItemSubQty * DVLDiscount1) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(DVLDisAmt1, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemSubQty * DVLDiscount1, 2)
        ElseIf DisStruture(0) = "Amount" Then
            DVLItemListPriceAU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
            DVLDiscount1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount1).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            DVLDisAmt1 = DVLDiscount1 / ItemSubUnitQty
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(DVLDiscount1, ConfInventoryVij.ItemPriceDecimal)
            TempDisAmt1 = GlobalConstant.KPCurrencyFormat(DVLDiscount1, 2)
        Else
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(0, ConfInventoryVij.ItemPriceDecimal)
        End If
        ' DVLBasicRateOfMU carries the running per-unit rate through all ten stages: each discount
        ' stage subtracts from it and each markup stage adds to it. Here it becomes list price
        ' minus stage 1, for example 100 − 10 = 90.
        DVLBasicRateOfMU = GlobalConstant.KPCurrencyFormat(DVLItemListPriceAU - DVLDisAmt1, ConfInventoryVij.ItemPriceDecimal)

        ' Stages 2 to 5 read their discount value before testing the kind, so the value is loaded
        ' even for an empty stage. Percent on Item Price now compounds on the already discounted
        ' rate: 90 with 5 percent gives 4.5 off and a rate of 85.5. Item ListPrice and Item MRP
        ' still take their percentage of the undiscounted base.
        DVLDiscount2 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount2).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
        If DisStruture(1) = "Percent" And DisValueOn(1) = "Item Price" Then
            DVLDisAmt2 = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU * DVLDiscount2 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemSubUnitQty * (DVLBasicRateOfMU * DVLDiscount2) / 100, 2)
        ElseIf DisStruture(1) = "Percent" And DisValueOn(1) = "Item MRP" Then
            DVLDisAmt2 = GlobalConstant.KPCurrencyFormat(DVLItemMRP * DVLDiscount2 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ((DVLItemMRP * DVLDiscount2)), 2)
        ElseIf DisStruture(1) = "Percent" And DisValueOn(1) = "Item ListPrice" Then
            DVLDisAmt2 = GlobalConstant.KPCurrencyFormat(DVLItemListPriceAU * DVLDiscount2 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ((DVLItemListPriceAU * DVLDiscount2) / 100) * ItemSubUnitQty, 2)
        ElseIf DisStruture(1) = "Percent Inc" Then
            DVLDisAmt2 = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU * DVLDiscount2 / 100, ConfInventoryVij.ItemPriceDecimal)
        ElseIf DisStruture(1) = "Main Qty" Then
            DVLDisAmt2 = GlobalConstant.KPCurrencyFormat((ItemMainQty * DVLDiscount2) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemMainQty * DVLDiscount2, 2)
        ElseIf DisStruture(1) = "Alt Qty" Then
            DVLDisAmt2 = GlobalConstant.KPCurrencyFormat((ItemAltQty * DVLDiscount2) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemAltQty * DVLDiscount2, 2)
        ElseIf DisStruture(1) = "Sub Qty" Then
            DVLDisAmt2 = GlobalConstant.KPCurrencyFormat((ItemSubQty * DVLDiscount2) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemSubQty * DVLDiscount2, 2)
        ElseIf DisStruture(1) = "Amount" Then
            DVLDisAmt2 = DVLDiscount2 / ItemSubUnitQty
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt2).Value = GlobalConstant.KPCurrencyFormat(DVLDiscount2, ConfInventoryVij.ItemPriceDecimal)
            TempDisAmt2 = GlobalConstant.KPCurrencyFormat(DVLDiscount2, 2)
        End If
        ' Written for every kind. A stage whose kind matches nothing therefore shows 0, because
        ' DVLDisAmt2 is assigned only inside the branches.
        KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt2).Value = GlobalConstant.KPCurrencyFormat(DVLDisAmt2, ConfInventoryVij.ItemPriceDecimal)
        DVLBasicRateOfMU = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU - DVLDisAmt2, ConfInventoryVij.ItemPriceDecimal)

        ' Stages 3, 4 and 5 repeat stage 2 with their own Discount, DisAmt and cell. Each one
        ' works on the rate left by the stage before it, so the order of these blocks affects the
        ' result.
        DVLDiscount3 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount3).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
        If DisStruture(2) = "Percent" And DisValueOn(2) = "Item Price" Then
            DVLDisAmt3 = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU * DVLDiscount3 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemSubUnitQty * (DVLBasicRateOfMU * DVLDiscount3) / 100, 2)
        ElseIf DisStruture(2) = "Percent" And DisValueOn(2) = "Item MRP" Then
            DVLDisAmt3 = GlobalConstant.KPCurrencyFormat(DVLItemMRP * DVLDiscount3 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + (DVLItemMRP * DVLDiscount3), 2)
        ElseIf DisStruture(2) = "Percent" And DisValueOn(2) = "Item ListPrice" Then
            DVLDisAmt3 = GlobalConstant.KPCurrencyFormat(DVLItemListPriceAU * DVLDiscount3 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + (DVLItemListPriceAU * DVLDiscount3) / 100 * ItemSubUnitQty, 2)
        ElseIf DisStruture(2) = "Percent Inc" Then
            DVLDisAmt3 = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU * DVLDiscount3 / 100, ConfInventoryVij.ItemPriceDecimal)
        ElseIf DisStruture(2) = "Main Qty" Then
            DVLDisAmt3 = GlobalConstant.KPCurrencyFormat((ItemMainQty * DVLDiscount3) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemMainQty * DVLDiscount3, 2)
        ElseIf DisStruture(2) = "Alt Qty" Then
            DVLDisAmt3 = GlobalConstant.KPCurrencyFormat((ItemAltQty * DVLDiscount3) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemAltQty * DVLDiscount3, 2)
        ElseIf DisStruture(2) = "Sub Qty" Then
            DVLDisAmt3 = GlobalConstant.KPCurrencyFormat((ItemSubQty * DVLDiscount3) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemSubQty * DVLDiscount3, 2)
        ElseIf DisStruture(2) = "Amount" Then
            DVLDisAmt3 = DVLDiscount3 / ItemSubUnitQty
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt3).Value = GlobalConstant.KPCurrencyFormat(DVLDiscount3, ConfInventoryVij.ItemPriceDecimal)
            TempDisAmt3 = GlobalConstant.KPCurrencyFormat(DVLDiscount3, 2)
        End If
        ' The cell always gets the per-unit stage amount, and the running rate then drops by the
        ' same value.
        KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt3).Value = GlobalConstant.KPCurrencyFormat(DVLDisAmt3, ConfInventoryVij.ItemPriceDecimal)
        DVLBasicRateOfMU = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU - DVLDisAmt3, ConfInventoryVij.ItemPriceDecimal)

        ' Stage 4 follows the same pattern as stage 3, starting from the rate left after three
        ' discounts.
        DVLDiscount4 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount4).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
        If DisStruture(3) = "Percent" And DisValueOn(3) = "Item Price" Then
            DVLDisAmt4 = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU * DVLDiscount4 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemSubUnitQty * (DVLBasicRateOfMU * DVLDiscount4) / 100, 2)
        ElseIf DisStruture(3) = "Percent" And DisValueOn(3) = "Item MRP" Then
            DVLDisAmt4 = GlobalConstant.KPCurrencyFormat(DVLItemMRP * DVLDiscount4 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + (DVLItemMRP * DVLDiscount4), 2)
        ElseIf DisStruture(3) = "Percent" And DisValueOn(3) = "Item ListPrice" Then
            DVLDisAmt4 = GlobalConstant.KPCurrencyFormat(DVLItemListPriceAU * DVLDiscount4 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + (DVLItemListPriceAU * DVLDiscount4) / 100 * ItemSubUnitQty, 2)
        ElseIf DisStruture(3) = "Percent Inc" Then
            DVLDisAmt4 = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU * DVLDiscount4 / 100, ConfInventoryVij.ItemPriceDecimal)
        ElseIf DisStruture(3) = "Main Qty" Then
            DVLDisAmt4 = GlobalConstant.KPCurrencyFormat((ItemMainQty * DVLDiscount4) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemMainQty * DVLDiscount4, 2)
        ElseIf DisStruture(3) = "Alt Qty" Then
            DVLDisAmt4 = GlobalConstant.KPCurrencyFormat((ItemAltQty * DVLDiscount4) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemAltQty * DVLDiscount4, 2)
        ElseIf DisStruture(3) = "Sub Qty" Then
            DVLDisAmt4 = GlobalConstant.KPCurrencyFormat((ItemSubQty * DVLDiscount4) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemSubQty * DVLDiscount4, 2)
        ElseIf DisStruture(3) = "Amount" Then
            DVLDisAmt4 = DVLDiscount4 / ItemSubUnitQty
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt4).Value = GlobalConstant.KPCurrencyFormat(DVLDiscount4, ConfInventoryVij.ItemPriceDecimal)
            TempDisAmt4 = GlobalConstant.KPCurrencyFormat(DVLDiscount4, 2)
        End If
        KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt4).Value = GlobalConstant.KPCurrencyFormat(DVLDisAmt4, ConfInventoryVij.ItemPriceDecimal)
        DVLBasicRateOfMU = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU - DVLDisAmt4, ConfInventoryVij.ItemPriceDecimal)

        ' This is the last discount stage. After it, DVLBasicRateOfMU is the fully discounted rate
        ' that the markup phase starts from.
        DVLDiscount5 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount5).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
        If DisStruture(4) = "Percent" And DisValueOn(4) = "Item Price" Then
            DVLDisAmt5 = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU * DVLDiscount5 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemSubUnitQty * (DVLBasicRateOfMU * DVLDiscount5) / 100, 2)
        ElseIf DisStruture(4) = "Percent" And DisValueOn(4) = "Item MRP" Then
            DVLDisAmt5 = GlobalConstant.KPCurrencyFormat(DVLItemMRP * DVLDiscount5 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + (DVLItemMRP * DVLDiscount5), 2)
        ElseIf DisStruture(4) = "Percent" And DisValueOn(4) = "Item ListPrice" Then
            DVLDisAmt5 = GlobalConstant.KPCurrencyFormat(DVLItemListPriceAU * DVLDiscount5 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + (DVLItemListPriceAU * DVLDiscount5) / 100 * ItemSubUnitQty, 2)
        ElseIf DisStruture(4) = "Percent Inc" Then
            DVLDisAmt5 = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU * DVLDiscount5 / 100, ConfInventoryVij.ItemPriceDecimal)
        ElseIf DisStruture(4) = "Main Qty" Then
            DVLDisAmt5 = GlobalConstant.KPCurrencyFormat((ItemMainQty * DVLDiscount5) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemMainQty * DVLDiscount5, 2)
        ElseIf DisStruture(4) = "Alt Qty" Then
            DVLDisAmt5 = GlobalConstant.KPCurrencyFormat((ItemAltQty * DVLDiscount5) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemAltQty * DVLDiscount5, 2)
        ElseIf DisStruture(4) = "Sub Qty" Then
            DVLDisAmt5 = GlobalConstant.KPCurrencyFormat((ItemSubQty * DVLDiscount5) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemSubQty * DVLDiscount5, 2)
        ElseIf DisStruture(4) = "Amount" Then
            DVLDisAmt5 = DVLDiscount5 / ItemSubUnitQty
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt5).Value = GlobalConstant.KPCurrencyFormat(DVLDiscount5, ConfInventoryVij.ItemPriceDecimal)
            TempDisAmt5 = GlobalConstant.KPCurrencyFormat(DVLDiscount5, 2)
        End If
        KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt5).Value = GlobalConstant.KPCurrencyFormat(DVLDisAmt5, ConfInventoryVij.ItemPriceDecimal)
        DVLBasicRateOfMU = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU - DVLDisAmt5, ConfInventoryVij.ItemPriceDecimal)

        ' The total is taken from the five DisAmt cells, all of which this call has just
        ' rewritten, so it sums the figures shown. For an Amount stage 1, that includes the full
        ' entered amount rather than its per-unit share. CDbl converts each cell value for the
        ' addition.
        KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TotalDis).Value = CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt2).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt3).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt4).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt5).Value)
        DVLTotalDis = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TotalDis).Value
        ' The clamp comes after the total is computed. Discounts larger than the rate still appear
        ' in full in TotalDis, while the after-discount rate stops at 0.
        If DVLBasicRateOfMU < 0 Then
            DVLBasicRateOfMU = 0
        End If
        ' The markup phase reads this cell back, so it has to be written before the markup
        ' structure is processed.
        KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AfterDiscount).Value = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU, ConfInventoryVij.ItemPriceDecimal)

        ' Markups use the same disstructure table and the same decoding, keyed by the row's markup
        ' structure code. The arrays are reallocated so that no discount kinds carry over into the
        ' markup stages.
        SqlStr = "select mastercode,discaption ,naturedisc,ValueCalOn  from disstructure where mastercode = " & Val(Convert.ToString(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkStructure).Value)) & "  order by srno"
        ReDim DisStruture(4)
        ReDim DisValueOn(4)
        I = 0
        DVLQueryType = 1
        RSTempLoop = C_EQ.RunSqlQueryReturn(SqlStr, DVLQueryType)
        ' This uses the same naturedisc and ValueCalOn mapping as the discount loop, filling the
        ' slots in srno order.
        Do Until RSTempLoop.EOF

            If RSTempLoop.Fields("naturedisc").Value = 0 Then
                DisStruture(I) = "Percent"
                If RSTempLoop.Fields("ValueCalOn").Value = 0 Then
                    DisValueOn(I) = "Item Price"
                ElseIf RSTempLoop.Fields("ValueCalOn").Value = 1 Then
                    DisValueOn(I) = "Item MRP"
                ElseIf RSTempLoop.Fields("ValueCalOn").Value = 2 Then
                    DisValueOn(I) = "Item ListPrice"
                End If
            ElseIf RSTempLoop.Fields("naturedisc").Value = 6 Then 'added 10/4/2007
                DisStruture(I) = "Multiplication"
            ElseIf RSTempLoop.Fields("naturedisc").Value = 5 Then
                DisStruture(I) = "Percent Inc"
                If RSTempLoop.Fields("ValueCalOn").Value = 0 Then
                    DisValueOn(I) = "Item Price"
                ElseIf RSTempLoop.Fields("ValueCalOn").Value = 1 Then
                    DisValueOn(I) = "Item MRP"
                ElseIf RSTempLoop.Fields("ValueCalOn").Value = 2 Then
                    DisValueOn(I) = "Item ListPrice"
                End If
            ElseIf RSTempLoop.Fields("naturedisc").Value = 1 Then
                DisStruture(I) = "Amount"
            ElseIf RSTempLoop.Fields("naturedisc").Value = 2 Then
                DisStruture(I) = "Main Qty"
            ElseIf RSTempLoop.Fields("naturedisc").Value = 3 Then
                DisStruture(I) = "Alt Qty"
            ElseIf RSTempLoop.Fields("naturedisc").Value = 4 Then
                DisStruture(I) = "Sub Qty"
            End If
            RSTempLoop.MoveNext()
            I = I + 1
        Loop
        RSTempLoop.Close()
        RSTempLoop = Nothing

        ' The running line total restarts as Qty times the after-discount cell. The discount-phase
        ' contributions do not carry into the markup phase.
        TempContraAmt = ItemSubUnitQty * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AfterDiscount).Value
        ' Markup stage 1 starts from the after-discount cell. For Percent on Item Price, a rate of
        ' 85.5 and Markup1 of 10 give MarkAmt1 = 8.55, and the running rate rises to 94.05. This
        ' branch and Multiplication also put the after-discount rate into DVLItemListPriceAU, so
        ' any later Item ListPrice markup stage takes its percentage of that rate instead of the
        ' list price.
        If DisStruture(0) = "Percent" And DisValueOn(0) = "Item Price" Then
            DVLItemListPriceAU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AfterDiscount).Value, ConfInventoryVij.ItemPriceDecimal)
            DVLMarkup1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup1).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            DVLMarkAmt1 = GlobalConstant.KPCurrencyFormat(DVLItemListPriceAU * DVLMarkup1 / 100, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(DVLMarkAmt1, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemSubUnitQty * (DVLItemListPriceAU * DVLMarkup1) / 100, 2)
        ElseIf DisStruture(0) = "Multiplication" Then
            DVLItemListPriceAU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AfterDiscount).Value, ConfInventoryVij.ItemPriceDecimal)
            DVLMarkup1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup1).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            DVLMarkAmt1 = DVLItemListPriceAU * DVLMarkup1
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(DVLMarkAmt1, ConfInventoryVij.ItemPriceDecimal)
            'For Multiplication Type Calculation  02/08/2008
            DVLBasicRateOfMU = 0
            DVLMarkupAmt1 = GlobalConstant.KPCurrencyFormat(DVLMarkup1 * TempContraAmt - TempContraAmt, 2)
        ElseIf DisStruture(0) = "Percent" And DisValueOn(0) = "Item MRP" Then
            DVLMarkup1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup1).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            DVLMarkAmt1 = GlobalConstant.KPCurrencyFormat(DVLItemMRP * DVLMarkup1 / 100, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(DVLMarkAmt1, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + (DVLItemMRP * DVLMarkup1), 2)
        ElseIf DisStruture(0) = "Percent" And DisValueOn(0) = "Item ListPrice" Then
            DVLMarkup1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup1).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            DVLMarkAmt1 = GlobalConstant.KPCurrencyFormat(DVLItemListPriceAU * DVLMarkup1 / 100, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(DVLMarkAmt1, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + (DVLItemListPriceAU * DVLMarkup1) / 100 * ItemSubUnitQty, 2)
        ElseIf DisStruture(0) = "Percent Inc" Then
            DVLMarkup1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup1).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            DVLMarkAmt1 = GlobalConstant.KPCurrencyFormat(DVLItemListPriceAU * DVLMarkup1 / 100, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(DVLMarkAmt1, ConfInventoryVij.ItemPriceDecimal)
        ElseIf DisStruture(0) = "Main Qty" Then
            DVLMarkup1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup1).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            DVLMarkAmt1 = GlobalConstant.KPCurrencyFormat((ItemMainQty * DVLMarkup1) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(DVLMarkAmt1, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemMainQty * DVLMarkup1, 2)
        ElseIf DisStruture(0) = "Alt Qty" Then
            DVLMarkup1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup1).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            DVLMarkAmt1 = GlobalConstant.KPCurrencyFormat((ItemAltQty * DVLMarkup1) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(DVLMarkAmt1, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemAltQty * DVLMarkup1, 2)
        ElseIf DisStruture(0) = "Sub Qty" Then
            DVLMarkup1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup1).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            DVLMarkAmt1 = GlobalConstant.KPCurrencyFormat((ItemSubQty * DVLMarkup1) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(DVLMarkAmt1, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemSubQty * DVLMarkup1, 2)
        ElseIf DisStruture(0) = "Amount" Then
            DVLMarkup1 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup1).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            DVLMarkAmt1 = GlobalConstant.KPCurrencyFormat(DVLMarkup1 / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(DVLMarkup1, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAmt1).Value = GlobalConstant.KPCurrencyFormat(DVLMarkup1, ConfInventoryVij.ItemPriceDecimal)
        End If

        ' Adds the stage 1 per-unit amount. For Multiplication the rate was zeroed inside the
        ' branch, so the sum equals the scaled rate.
        DVLBasicRateOfMU = DVLBasicRateOfMU + DVLMarkAmt1
        ' Stages 2 to 5 work on the rate left by the previous stage. Percent on Item Price
        ' compounds, Percent Inc also uses the running rate, and Multiplication replaces it, for
        ' example 94.05 × 2 = 188.1. Unlike the discount stages, the MarkAmt2 to MarkAmt5 cells
        ' are written only by the Amount branches.
        DVLMarkup2 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup2).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
        If DisStruture(1) = "Percent" And DisValueOn(1) = "Item Price" Then
            DVLMarkAmt2 = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU * DVLMarkup2 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemSubUnitQty * (DVLBasicRateOfMU * DVLMarkup2) / 100, 2)
        ElseIf DisStruture(1) = "Multiplication" Then
            DVLMarkAmt2 = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU * DVLMarkup2, ConfInventoryVij.ItemPriceDecimal)
            DVLBasicRateOfMU = 0
            DVLMarkupAmt2 = GlobalConstant.KPCurrencyFormat(DVLMarkup2 * TempContraAmt - TempContraAmt, 2)
        ElseIf DisStruture(1) = "Percent" And DisValueOn(1) = "Item MRP" Then
            DVLMarkAmt2 = GlobalConstant.KPCurrencyFormat(DVLItemMRP * DVLMarkup2 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ((DVLItemMRP * DVLMarkup2)), 2)
        ElseIf DisStruture(1) = "Percent" And DisValueOn(1) = "Item ListPrice" Then
            DVLMarkAmt2 = GlobalConstant.KPCurrencyFormat(DVLItemListPriceAU * DVLMarkup2 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ((DVLItemListPriceAU * DVLMarkup2) / 100) * ItemSubUnitQty, 2)
        ElseIf DisStruture(1) = "Percent Inc" Then
            DVLMarkAmt2 = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU * DVLMarkup2 / 100, ConfInventoryVij.ItemPriceDecimal)
        ElseIf DisStruture(1) = "Main Qty" Then
            DVLMarkAmt2 = GlobalConstant.KPCurrencyFormat((ItemMainQty * DVLMarkup2) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemMainQty * DVLMarkup2, 2)
        ElseIf DisStruture(1) = "Alt Qty" Then
            DVLMarkAmt2 = GlobalConstant.KPCurrencyFormat((ItemAltQty * DVLMarkup2) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + (ItemAltQty * DVLMarkup2), 2)
        ElseIf DisStruture(1) = "Sub Qty" Then
            DVLMarkAmt2 = GlobalConstant.KPCurrencyFormat((ItemSubQty * DVLMarkup2) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemSubQty * DVLMarkup2, 2)
        ElseIf DisStruture(1) = "Amount" Then
            DVLMarkAmt2 = DVLMarkup2 / ItemSubUnitQty
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt2).Value = GlobalConstant.KPCurrencyFormat(DVLMarkup2, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAmt2).Value = GlobalConstant.KPCurrencyFormat(DVLMarkup2, ConfInventoryVij.ItemPriceDecimal)
            DVLMarkupAmt2 = GlobalConstant.KPCurrencyFormat(DVLMarkup2, 2)
        End If
        ' Each markup stage adds its per-unit amount to the running rate before the next stage
        ' reads it. An empty stage adds 0.
        DVLBasicRateOfMU = DVLBasicRateOfMU + DVLMarkAmt2

        ' Stages 3 and 4 repeat stage 2 with their own Markup and MarkAmt values and the rate left
        ' by the stage before.
        DVLMarkup3 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup3).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
        If DisStruture(2) = "Percent" And DisValueOn(2) = "Item Price" Then
            DVLMarkAmt3 = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU * DVLMarkup3 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemSubUnitQty * (DVLBasicRateOfMU * DVLMarkup3) / 100, 2)
        ElseIf DisStruture(2) = "Multiplication" Then
            DVLMarkAmt3 = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU * DVLMarkup3, ConfInventoryVij.ItemPriceDecimal)
            DVLBasicRateOfMU = 0
            DVLMarkupAmt3 = GlobalConstant.KPCurrencyFormat(DVLMarkup3 * TempContraAmt - TempContraAmt, 2)
        ElseIf DisStruture(2) = "Percent" And DisValueOn(2) = "Item MRP" Then
            DVLMarkAmt3 = GlobalConstant.KPCurrencyFormat(DVLItemMRP * DVLMarkup3 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + (DVLItemMRP * DVLMarkup3), 2)
        ElseIf DisStruture(2) = "Percent" And DisValueOn(2) = "Item ListPrice" Then
            DVLMarkAmt3 = GlobalConstant.KPCurrencyFormat(DVLItemListPriceAU * DVLMarkup3 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ((DVLItemListPriceAU * DVLMarkup3) / 100) * ItemSubUnitQty, 2)
        ElseIf DisStruture(2) = "Percent Inc" Then
            DVLMarkAmt3 = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU * DVLMarkup3 / 100, ConfInventoryVij.ItemPriceDecimal)
        ElseIf DisStruture(2) = "Main Qty" Then
            DVLMarkAmt3 = GlobalConstant.KPCurrencyFormat((ItemMainQty * DVLMarkup3) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemMainQty * DVLMarkup3, 2)
        ElseIf DisStruture(2) = "Alt Qty" Then
            DVLMarkAmt3 = GlobalConstant.KPCurrencyFormat((ItemAltQty * DVLMarkup3) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + (ItemAltQty * DVLMarkup3), 2)
        ElseIf DisStruture(2) = "Sub Qty" Then
            DVLMarkAmt3 = GlobalConstant.KPCurrencyFormat((ItemSubQty * DVLMarkup3) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemSubQty * DVLMarkup3, 2)
        ElseIf DisStruture(2) = "Amount" Then
            DVLMarkAmt3 = DVLMarkup3 / ItemSubUnitQty
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt3).Value = GlobalConstant.KPCurrencyFormat(DVLMarkup3, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAmt3).Value = GlobalConstant.KPCurrencyFormat(DVLMarkup3, ConfInventoryVij.ItemPriceDecimal)
            DVLMarkupAmt3 = GlobalConstant.KPCurrencyFormat(DVLMarkup3, 2)
        End If
        DVLBasicRateOfMU = DVLBasicRateOfMU + DVLMarkAmt3

        DVLMarkup4 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup4).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
        If DisStruture(3) = "Percent" And DisValueOn(3) = "Item Price" Then
            DVLMarkAmt4 = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU * DVLMarkup4 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemSubUnitQty * (DVLBasicRateOfMU * DVLMarkup4) / 100, 2)
        ElseIf DisStruture(3) = "Multiplication" Then
            DVLMarkAmt4 = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU * DVLMarkup4, ConfInventoryVij.ItemPriceDecimal)
            DVLBasicRateOfMU = 0
            DVLMarkupAmt4 = GlobalConstant.KPCurrencyFormat(DVLMarkup4 * TempContraAmt - TempContraAmt, 2)
        ElseIf DisStruture(3) = "Percent" And DisValueOn(3) = "Item MRP" Then
            DVLMarkAmt4 = GlobalConstant.KPCurrencyFormat(DVLItemMRP * DVLMarkup4 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + (DVLItemMRP * DVLMarkup4), 2)
        ElseIf DisStruture(3) = "Percent" And DisValueOn(3) = "Item ListPrice" Then
            DVLMarkAmt4 = GlobalConstant.KPCurrencyFormat(DVLItemListPriceAU * DVLMarkup4 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ((DVLItemListPriceAU * DVLMarkup4) / 100) * ItemSubUnitQty, 2)
        ElseIf DisStruture(3) = "Percent Inc" Then
            DVLMarkAmt4 = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU * DVLMarkup4 / 100, ConfInventoryVij.ItemPriceDecimal)
        ElseIf DisStruture(3) = "Main Qty" Then
            DVLMarkAmt4 = GlobalConstant.KPCurrencyFormat((ItemMainQty * DVLMarkup4) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemMainQty * DVLMarkup4, 2)
        ElseIf DisStruture(3) = "Alt Qty" Then
            DVLMarkAmt4 = GlobalConstant.KPCurrencyFormat((ItemAltQty * DVLMarkup4) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + (ItemAltQty * DVLMarkup4), 2)
        ElseIf DisStruture(3) = "Sub Qty" Then
            DVLMarkAmt4 = GlobalConstant.KPCurrencyFormat((ItemSubQty * DVLMarkup4) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemSubQty * DVLMarkup4, 2)
        ElseIf DisStruture(3) = "Amount" Then
            DVLMarkAmt4 = DVLMarkup4 / ItemSubUnitQty
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt4).Value = GlobalConstant.KPCurrencyFormat(DVLMarkup4, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAmt4).Value = GlobalConstant.KPCurrencyFormat(DVLMarkup4, ConfInventoryVij.ItemPriceDecimal)
            DVLMarkupAmt4 = GlobalConstant.KPCurrencyFormat(DVLMarkup4, 2)
        End If
        DVLBasicRateOfMU = DVLBasicRateOfMU + DVLMarkAmt4

        ' The last markup stage reads the same rate, but its amount goes straight into the net
        ' rate below instead of back into DVLBasicRateOfMU.
        DVLMarkup5 = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup5).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
        If DisStruture(4) = "Percent" And DisValueOn(4) = "Item Price" Then
            DVLMarkAmt5 = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU * DVLMarkup5 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemSubUnitQty * (DVLBasicRateOfMU * DVLMarkup5) / 100, 2)
        ElseIf DisStruture(4) = "Multiplication" Then
            DVLMarkAmt5 = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU * DVLMarkup5, ConfInventoryVij.ItemPriceDecimal)
            DVLBasicRateOfMU = 0
            DVLMarkupAmt5 = GlobalConstant.KPCurrencyFormat(DVLMarkup5 * TempContraAmt - TempContraAmt, 2)
        ElseIf DisStruture(4) = "Percent" And DisValueOn(4) = "Item MRP" Then
            DVLMarkAmt5 = GlobalConstant.KPCurrencyFormat(DVLItemMRP * DVLMarkup5 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + (DVLItemMRP * DVLMarkup5), 2)
        ElseIf DisStruture(4) = "Percent" And DisValueOn(4) = "Item ListPrice" Then
            DVLMarkAmt5 = GlobalConstant.KPCurrencyFormat(DVLItemListPriceAU * DVLMarkup5 / 100, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ((DVLItemListPriceAU * DVLMarkup5) / 100) * ItemSubUnitQty, 2)
        ElseIf DisStruture(4) = "Percent Inc" Then
            DVLMarkAmt5 = GlobalConstant.KPCurrencyFormat(DVLBasicRateOfMU * DVLMarkup5 / 100, ConfInventoryVij.ItemPriceDecimal)
        ElseIf DisStruture(4) = "Main Qty" Then
            DVLMarkAmt5 = GlobalConstant.KPCurrencyFormat((ItemMainQty * DVLMarkup5) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemMainQty * DVLMarkup5, 2)
        ElseIf DisStruture(4) = "Alt Qty" Then
            DVLMarkAmt5 = GlobalConstant.KPCurrencyFormat((ItemAltQty * DVLMarkup5) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + (ItemAltQty * DVLMarkup5), 2)
        ElseIf DisStruture(4) = "Sub Qty" Then
            DVLMarkAmt5 = GlobalConstant.KPCurrencyFormat((ItemSubQty * DVLMarkup5) / ItemSubUnitQty, ConfInventoryVij.ItemPriceDecimal)
            TempContraAmt = GlobalConstant.KPCurrencyFormat(TempContraAmt + ItemSubQty * DVLMarkup5, 2)
        ElseIf DisStruture(4) = "Amount" Then
            DVLMarkAmt5 = DVLMarkup5 / ItemSubUnitQty
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt5).Value = GlobalConstant.KPCurrencyFormat(DVLMarkup5, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAmt5).Value = GlobalConstant.KPCurrencyFormat(DVLMarkup5, ConfInventoryVij.ItemPriceDecimal)
            DVLMarkupAmt5 = GlobalConstant.KPCurrencyFormat(DVLMarkup5, 2)
        End If
        ' Net rate is the running rate plus the stage 5 amount. A negative result is clamped to 0,
        ' which later forces a zero pre-tax amount.
        DVLNetPriceAU = DVLBasicRateOfMU + DVLMarkAmt5
        If DVLNetPriceAU < 0 Then
            DVLNetPriceAU = 0
        End If
        ' The pre-tax line amount is the net rate times Qty, for example 94.05 × 3 = 282.15. This
        ' value replaces the running TempContraAmt built up during the markup stages.
        TempContraAmt = GlobalConstant.KPCurrencyFormat(DVLNetPriceAU * ItemSubUnitQty, 2)
        'added 04 Mar 2009
        KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(DVLNetPriceAU, ConfInventoryVij.ItemPriceDecimal)
        ' Only one per-unit net price cell is written, chosen by which unit name matches the row's
        ' unit. If names coincide, the main unit is checked first. If none matches, only
        ' NetPriceAllUnit is updated.
        If PerUnitSelectionValue = ItemMainUnit Then
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(DVLNetPriceAU, ConfInventoryVij.ItemPriceDecimal)
        ElseIf PerUnitSelectionValue = ItemAltUnit Then
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(DVLNetPriceAU, ConfInventoryVij.ItemPriceDecimal)
        ElseIf PerUnitSelectionValue = ItemSubUnit Then
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(DVLNetPriceAU, ConfInventoryVij.ItemPriceDecimal)
        End If

        ' A zero net rate forces a zero amount whatever the unit. Otherwise all three unit
        ' branches store the same TempContraAmt, and a row whose unit matches none of the three
        ' keeps its previous AmtBeforTax.
        If DVLNetPriceAU = 0 Then
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(0, ConfInventoryVij.ItemPriceDecimal)
        ElseIf PerUnitSelectionValue = ItemMainUnit Then
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(TempContraAmt, ConfInventoryVij.ItemPriceDecimal)
        ElseIf PerUnitSelectionValue = ItemAltUnit Then
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(TempContraAmt, ConfInventoryVij.ItemPriceDecimal)
        ElseIf PerUnitSelectionValue = ItemSubUnit Then
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(TempContraAmt, ConfInventoryVij.ItemPriceDecimal)
        End If

        ' Called last, so Update_NetAmtValues runs with the AmtBeforTax, net price, discount and
        ' markup cells already holding this call's results.
        Update_NetAmtValues(GridRowIndex, GridColIndex)
    End Sub

End Class
