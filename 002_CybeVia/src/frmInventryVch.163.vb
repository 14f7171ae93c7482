' Recomputes one voucher grid row's prices from its discount and markup structures, then passes
' the row on to the net-amount routine. Update_DiscountValues reads the row's quantities, unit
' names, list price, MRP and its five discount and five markup inputs. It looks up each
' structure's steps in the disstructure table, ordered by srno, and maps every step to a kind such
' as percent, fixed amount, per-quantity rate or multiplier. The five discount steps cascade down
' from the list price to the after-discount price, and the five markup steps build on that price
' to reach the net unit price. The row's net price and amount-before-tax cells are written before
' Update_NetAmtValues runs. All shared state lives in the grid row's cells, so the row must
' already hold its quantities, units and structure codes when this is called.
Imports System.Windows.Forms
Imports BarcodeLib
Imports ADODB
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing
Imports ThoughtWorks.QRCode



Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

#Region "Update_DiscountValues"
    ''' <summary>
    ''' The row and column indexes are passed ByRef but are not changed here, and GridColIndex is
    ''' only forwarded to Update_NetAmtValues. Every price is rounded through
    ''' GlobalConstant.KPCurrencyFormat with ItemPriceDecimal, and every discount or markup input
    ''' with ItemDiscountPriceDecimal. Each step therefore starts from the previous step's rounded
    ''' value, not from an exact figure.
    ''' </summary>
    Private Sub Update_DiscountValues(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)

        ' Index of the next slot to fill while a structure's rows are loaded. It is set back to
        ' zero before each of the two loading loops, so both the discount and the markup structure
        ' start filling at slot zero.
        Dim CountInt As Integer
        Dim NewItemListPrice As Double
        Dim NewDisAmt1 As Double
        Dim NewDisAmt2 As Double
        Dim NewDisAmt3 As Double
        Dim NewDisAmt4 As Double
        Dim NewDisAmt5 As Double
        Dim NewMarkAmt2 As Double
        Dim NewMarkAmt3 As Double
        Dim NewMarkAmt4 As Double
        Dim NewMarkAmt5 As Double
        ' DM2 to DM5 hold the running per-unit price after discount steps one to four. DM5 is then
        ' reused as the running price through the whole markup pass.
        Dim DM2 As Double
        Dim DM3 As Double
        Dim DM4 As Double
        Dim DM5 As Double
        ' Parallel arrays filled from the structure rows. Slot n of DisStructureFlagAgParts names
        ' the kind of step n+1. Slot n of DisStructureFlagAgValueParts names, for the two percent
        ' kinds only, which price the percentage is taken on. The same two arrays are filled again
        ' for the markup structure.
        Dim DisStructureFlagAgParts() As String
        Dim DisStructureFlagAgValueParts() As String
        ' Per1 to Per5 are the five discount inputs of the row. Depending on the kind of their
        ' step, each acts as a percentage, a whole-row amount or a rate per unit of quantity.
        Dim Per1 As Double
        Dim Per2 As Double
        Dim Per3 As Double
        Dim Per4 As Double
        Dim Per5 As Double
        Dim GridUnit As String
        Dim GrdMainUnitVchType As String
        Dim GrdAltUnitVchType As String
        Dim AgainstMainUnitPrice As Double
        Dim AgainstAltUnitPrice As Double
        Dim MainUnit As String
        Dim AltUnit As String
        Dim SubUnit As String
        Dim MainQty As Double
        Dim AltQty As Double
        Dim SubQty As Double
        Dim MainUnitPriceFlagBy As String
        Dim ItemMRPPurchase As Double

        ' Markup1 to Markup5 are the markup inputs. Markup1Amt and NewMarkAmt2 to NewMarkAmt5 are
        ' the per-unit amounts each markup step adds to the running price in DM5.
        Dim Markup1 As Double
        Dim Markup1Amt As Double
        Dim Markup2 As Double
        Dim Markup3 As Double
        Dim Markup4 As Double
        Dim Markup5 As Double
        Dim NewTotalDisAmt As Double
        ' AmtBeforTax ends as the net unit price after all discounts and markups, and AfterDis
        ' ends as that price times the row quantity.
        Dim AmtBeforTax As Double
        Dim AfterDis As Double
        Dim GridNewQty As Double
        Dim AgainstAmount As Double
        Dim Updated_AgainstAmount As Double
        Try
            ' CDbl reads a cell that holds no value as 0, but raises on text that is not a number.
            ' Such a failure ends the method in the Catch before any cell of the row has been
            ' written.
            GridUnit = CStr(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value)
            GrdMainUnitVchType = CStr(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value)
            GrdAltUnitVchType = CStr(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value)
            AgainstMainUnitPrice = CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value)
            AgainstAltUnitPrice = CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value)
            MainUnit = CStr(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value)
            AltUnit = CStr(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value)
            SubUnit = CStr(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value)
            ' GridNewQty is the quantity in the unit chosen on the row. It divides every
            ' per-quantity and fixed-amount step to give a per-unit figure. With Double division,
            ' a zero quantity gives infinity or NaN instead of raising.
            GridNewQty = CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Qty).Value)
            ' The row's quantity expressed in each of its three units. A per-quantity step
            ' multiplies its rate by one of these and then spreads the product over GridNewQty.
            MainQty = CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value)
            AltQty = CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value)
            SubQty = CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value)
            MainUnitPriceFlagBy = GrdMainUnitVchType & "||" & GridUnit & "||" & CStr(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value)
            ' An empty discount structure code is replaced with 0 in the grid itself, so the Val
            ' below yields mastercode 0 and the lookup still runs. Or evaluates both sides, and
            ' Len of a missing value is 0, so the test does not fail on an empty cell.
            If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisStructure).Value = Nothing Or Len(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisStructure).Value) = 0 Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisStructure).Value = 0
            End If
            ' Same treatment for the markup structure code, which the second lookup reads.
            If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkStructure).Value = Nothing Or Len(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkStructure).Value) = 0 Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkStructure).Value = 0
            End If

            ' An upper bound of 4 gives five slots, one per discount input, and each starts as
            ' Nothing. In VB string comparison Nothing equals empty text, so a slot no structure
            ' row fills matches no kind below and its step changes nothing.
            ReDim DisStructureFlagAgParts(4)
            ReDim DisStructureFlagAgValueParts(4)
            CountInt = 0

            Dim RSDefault_Dis As New ADODB.Recordset
            ' Val turns the row's structure code into a number before it is appended to the query.
            ' Ordering by srno makes the first row returned step one, the second row step two, and
            ' so on.
            Dim Source_Dis As String = "select mastercode,discaption ,naturedisc,ValueCalOn  from disstructure where mastercode = " & Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisStructure).Value) & "  order by srno"
            ' The recordset comes back from GlobalConstant.C_EQ and is read forward to EOF.
            RSDefault_Dis = GlobalConstant.C_EQ.RunSqlQueryReturn(Source_Dis, 1)
            ' Each structure row fills the next slot. With more than five rows, the sixth would
            ' index past the arrays and raise, and the Catch reports it.
            Do While RSDefault_Dis.EOF = False
                ' naturedisc 0 is a percentage. ValueCalOn picks its base: 0 item price, 1 MRP, 2
                ' list price. For any other ValueCalOn the value slot stays empty, so none of the
                ' percent branches below match that step.
                If RSDefault_Dis.Fields("naturedisc").Value = 0 Then
                    DisStructureFlagAgParts(CountInt) = "Percent"
                    If RSDefault_Dis.Fields("ValueCalOn").Value = 0 Then
                        DisStructureFlagAgValueParts(CountInt) = "Item Price"
                    ElseIf RSDefault_Dis.Fields("ValueCalOn").Value = 1 Then
                        DisStructureFlagAgValueParts(CountInt) = "Item MRP"
                    ElseIf RSDefault_Dis.Fields("ValueCalOn").Value = 2 Then
                        DisStructureFlagAgValueParts(CountInt) = "Item ListPrice"
                    End If
                ElseIf RSDefault_Dis.Fields("naturedisc").Value = 6 Then
                    DisStructureFlagAgParts(CountInt) = "Multiplication"
                ElseIf RSDefault_Dis.Fields("naturedisc").Value = 5 Then
                    DisStructureFlagAgParts(CountInt) = "Percent Inc"
                    If RSDefault_Dis.Fields("ValueCalOn").Value = 0 Then
                        DisStructureFlagAgValueParts(CountInt) = "Item Price"
                    ElseIf RSDefault_Dis.Fields("ValueCalOn").Value = 1 Then
                        DisStructureFlagAgValueParts(CountInt) = "Item MRP"
                    ElseIf RSDefault_Dis.Fields("ValueCalOn").Value = 2 Then
                        DisStructureFlagAgValueParts(CountInt) = "Item ListPrice"
                    End If
                ElseIf RSDefault_Dis.Fields("naturedisc").Value = 1 Then
                    DisStructureFlagAgParts(CountInt) = "Amount"
                ElseIf RSDefault_Dis.Fields("naturedisc").Value = 2 Then
                    DisStructureFlagAgParts(CountInt) = "Main Qty"
                ElseIf RSDefault_Dis.Fields("naturedisc").Value = 3 Then
                    DisStructureFlagAgParts(CountInt) = "Alt Qty"
                ElseIf RSDefault_Dis.Fields("naturedisc").Value = 4 Then
                    DisStructureFlagAgParts(CountInt) = "Sub Qty"
                End If
                ' MoveNext comes before the index increment, so CountInt equals the number of rows
                ' read when the loop ends.
                RSDefault_Dis.MoveNext()
                CountInt = CountInt + 1
            Loop
            ' The recordset is closed and released here because the same variable is reused for
            ' the markup lookup.
            RSDefault_Dis.Close()
            RSDefault_Dis = Nothing

            ' The MRP is rounded once here and serves every Item MRP step in both passes.
            ItemMRPPurchase = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            ' The list price is the base of discount step one. NewItemListPrice keeps this value
            ' through the whole discount pass and is only replaced inside some markup step-one
            ' branches.
            NewItemListPrice = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAllUnit).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            AgainstAmount = GridNewQty * NewItemListPrice

            ' Step one. A percent on Item Price and a percent on Item ListPrice are computed the
            ' same way, as a share of the list price. For example, a list price of 200 at 10 gives
            ' a per-unit discount of 20, which is also written to the first discount cell.
            If DisStructureFlagAgParts(0) = "Percent" And DisStructureFlagAgValueParts(0) = "Item Price" Then
                NewItemListPrice = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAllUnit).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Per1 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount1).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                NewDisAmt1 = GlobalConstant.KPCurrencyFormat((NewItemListPrice * Per1) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(NewDisAmt1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (GridNewQty * (NewItemListPrice * Per1) / 100), 2)
            ElseIf DisStructureFlagAgParts(0) = "Percent" And DisStructureFlagAgValueParts(0) = "Item MRP" Then
                ' A percent on the MRP takes the share of the MRP instead of the list price. With
                ' an MRP of 250 and 4 percent, the per-unit discount is 10.
                Per1 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount1).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                NewDisAmt1 = GlobalConstant.KPCurrencyFormat((ItemMRPPurchase * Per1) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(NewDisAmt1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (ItemMRPPurchase * Per1), 2)
            ElseIf DisStructureFlagAgParts(0) = "Percent" And DisStructureFlagAgValueParts(0) = "Item ListPrice" Then
                NewItemListPrice = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAllUnit).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Per1 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount1).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                NewDisAmt1 = GlobalConstant.KPCurrencyFormat((NewItemListPrice * Per1) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(NewDisAmt1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (((NewItemListPrice * Per1) / 100) * GridNewQty), 2)
            ElseIf DisStructureFlagAgParts(0) = "Percent Inc" Then
                NewItemListPrice = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAllUnit).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Per1 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount1).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                NewDisAmt1 = GlobalConstant.KPCurrencyFormat((NewItemListPrice * Per1) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(NewDisAmt1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf DisStructureFlagAgParts(0) = "Main Qty" Then
                NewItemListPrice = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAllUnit).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Per1 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount1).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                NewDisAmt1 = GlobalConstant.KPCurrencyFormat((MainQty * Per1) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(NewDisAmt1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (MainQty * Per1), 2)
            ElseIf DisStructureFlagAgParts(0) = "Alt Qty" Then
                NewItemListPrice = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAllUnit).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Per1 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount1).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                NewDisAmt1 = GlobalConstant.KPCurrencyFormat((AltQty * Per1) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(NewDisAmt1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (AltQty * Per1), 2)
            ElseIf DisStructureFlagAgParts(0) = "Sub Qty" Then
                NewItemListPrice = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAllUnit).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Per1 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount1).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                NewDisAmt1 = GlobalConstant.KPCurrencyFormat((SubQty * Per1) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(NewDisAmt1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (SubQty * Per1), 2)
            ElseIf DisStructureFlagAgParts(0) = "Amount" Then
                NewItemListPrice = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAllUnit).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Per1 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount1).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                NewDisAmt1 = (Per1) / GridNewQty
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(Per1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Per1, 2)
            Else
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(0, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' Step two starts from the list price less step one's per-unit discount. Percent steps
            ' on Item Price therefore compound: a list price of 100 at 10 percent and then 5
            ' percent gives 10 off, then 4.5 off the remaining 90, so DM3 is 85.5.
            DM2 = GlobalConstant.KPCurrencyFormat(NewItemListPrice - NewDisAmt1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' Per2 is read before the branch for every kind. A slot that matches nothing leaves
            ' NewDisAmt2 at zero, and zero is what gets written below.
            Per2 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount2).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            ' From step two on, Item Price and Percent Inc take their percentage of the reduced
            ' price DM2. Item ListPrice still uses the original list price, and Item MRP still
            ' uses the MRP.
            If DisStructureFlagAgParts(1) = "Percent" And DisStructureFlagAgValueParts(1) = "Item Price" Then
                NewDisAmt2 = GlobalConstant.KPCurrencyFormat((DM2 * Per2) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (GridNewQty * (DM2 * Per2) / 100), 2)
            ElseIf DisStructureFlagAgParts(1) = "Percent" And DisStructureFlagAgValueParts(1) = "Item MRP" Then
                NewDisAmt2 = GlobalConstant.KPCurrencyFormat((ItemMRPPurchase * Per2) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (ItemMRPPurchase * Per2), 2)
            ElseIf DisStructureFlagAgParts(1) = "Percent" And DisStructureFlagAgValueParts(1) = "Item ListPrice" Then
                NewDisAmt2 = GlobalConstant.KPCurrencyFormat((NewItemListPrice * Per2) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + ((NewItemListPrice * Per2) / 100) * GridNewQty, 2)
            ElseIf DisStructureFlagAgParts(1) = "Percent Inc" Then
                NewDisAmt2 = GlobalConstant.KPCurrencyFormat((DM2 * Per2) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf DisStructureFlagAgParts(1) = "Main Qty" Then
                NewDisAmt2 = GlobalConstant.KPCurrencyFormat((MainQty * Per2) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (MainQty * Per2), 2)
            ElseIf DisStructureFlagAgParts(1) = "Alt Qty" Then
                NewDisAmt2 = GlobalConstant.KPCurrencyFormat((AltQty * Per2) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (AltQty * Per2), 2)
            ElseIf DisStructureFlagAgParts(1) = "Sub Qty" Then
                NewDisAmt2 = GlobalConstant.KPCurrencyFormat((SubQty * Per2) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (SubQty * Per2), 2)
            ElseIf DisStructureFlagAgParts(1) = "Amount" Then
                NewDisAmt2 = (Per2) / GridNewQty
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt2).Value = GlobalConstant.KPCurrencyFormat(Per2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Per2, 2)
            End If
            ' This write runs for every kind, so the cell always shows this step's per-unit
            ' discount, or zero when the slot matched nothing.
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt2).Value = GlobalConstant.KPCurrencyFormat(NewDisAmt2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            ' Step three repeats the pattern on DM3, which is DM2 less step two's per-unit
            ' discount.
            DM3 = GlobalConstant.KPCurrencyFormat(DM2 - NewDisAmt2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Per3 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount3).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            ' With DM3 at 85.5 and Per3 at 2, a percent on Item Price takes 1.71, leaving DM4 at
            ' 83.79 before rounding.
            If DisStructureFlagAgParts(2) = "Percent" And DisStructureFlagAgValueParts(2) = "Item Price" Then
                NewDisAmt3 = GlobalConstant.KPCurrencyFormat((DM3 * Per3) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (GridNewQty * (DM3 * Per3) / 100), 2)
            ElseIf DisStructureFlagAgParts(2) = "Percent" And DisStructureFlagAgValueParts(2) = "Item MRP" Then
                NewDisAmt3 = GlobalConstant.KPCurrencyFormat((ItemMRPPurchase * Per3) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (ItemMRPPurchase * Per3), 2)
            ElseIf DisStructureFlagAgParts(2) = "Percent" And DisStructureFlagAgValueParts(2) = "Item ListPrice" Then
                NewDisAmt3 = GlobalConstant.KPCurrencyFormat((NewItemListPrice * Per3) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (((NewItemListPrice * Per3) / 100) * GridNewQty), 2)
            ElseIf DisStructureFlagAgParts(2) = "Percent Inc" Then
                NewDisAmt3 = GlobalConstant.KPCurrencyFormat((DM3 * Per3) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf DisStructureFlagAgParts(2) = "Main Qty" Then
                NewDisAmt3 = GlobalConstant.KPCurrencyFormat((MainQty * Per3) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (MainQty * Per3), 2)
            ElseIf DisStructureFlagAgParts(2) = "Alt Qty" Then
                NewDisAmt3 = GlobalConstant.KPCurrencyFormat((AltQty * Per3) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (AltQty * Per3), 2)
            ElseIf DisStructureFlagAgParts(2) = "Sub Qty" Then
                NewDisAmt3 = GlobalConstant.KPCurrencyFormat((SubQty * Per3) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (SubQty * Per3), 2)
            ElseIf DisStructureFlagAgParts(2) = "Amount" Then
                NewDisAmt3 = Per3 / GridNewQty
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt3).Value = GlobalConstant.KPCurrencyFormat(Per3, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Per3, 2)
            End If
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt3).Value = GlobalConstant.KPCurrencyFormat(NewDisAmt3, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            ' Step four works on DM4, which is DM3 less step three's per-unit discount.
            DM4 = GlobalConstant.KPCurrencyFormat(DM3 - NewDisAmt3, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Per4 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount4).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            If DisStructureFlagAgParts(3) = "Percent" And DisStructureFlagAgValueParts(3) = "Item Price" Then
                NewDisAmt4 = GlobalConstant.KPCurrencyFormat((DM4 * Per4) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (GridNewQty * (DM4 * Per4) / 100), 2)
            ElseIf DisStructureFlagAgParts(3) = "Percent" And DisStructureFlagAgValueParts(3) = "Item MRP" Then
                NewDisAmt4 = GlobalConstant.KPCurrencyFormat((ItemMRPPurchase * Per4) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (ItemMRPPurchase * Per4), 2)
            ElseIf DisStructureFlagAgParts(3) = "Percent" And DisStructureFlagAgValueParts(3) = "Item ListPrice" Then
                NewDisAmt4 = GlobalConstant.KPCurrencyFormat((NewItemListPrice * Per4) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + ((NewItemListPrice * Per4) / 100 * GridNewQty), 2)
            ElseIf DisStructureFlagAgParts(3) = "Percent Inc" Then
                NewDisAmt4 = GlobalConstant.KPCurrencyFormat((DM4 * Per4) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf DisStructureFlagAgParts(3) = "Main Qty" Then
                NewDisAmt4 = GlobalConstant.KPCurrencyFormat((MainQty * Per4) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (MainQty * Per4), 2)
            ElseIf DisStructureFlagAgParts(3) = "Alt Qty" Then
                NewDisAmt4 = GlobalConstant.KPCurrencyFormat((AltQty * Per4) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (AltQty * Per4), 2)
            ElseIf DisStructureFlagAgParts(3) = "Sub Qty" Then
                NewDisAmt4 = GlobalConstant.KPCurrencyFormat((SubQty * Per4) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (SubQty * Per4), 2)
            ElseIf DisStructureFlagAgParts(3) = "Amount" Then
                NewDisAmt4 = Per4 / GridNewQty
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt4).Value = GlobalConstant.KPCurrencyFormat(Per4, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Per4, 2)
            End If
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt4).Value = GlobalConstant.KPCurrencyFormat(NewDisAmt4, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            ' Step five works on DM5, which is DM4 less step four's per-unit discount.
            DM5 = GlobalConstant.KPCurrencyFormat(DM4 - NewDisAmt4, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Per5 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount5).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            If DisStructureFlagAgParts(4) = "Percent" And DisStructureFlagAgValueParts(4) = "Item Price" Then
                NewDisAmt5 = GlobalConstant.KPCurrencyFormat((DM5 * Per5) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (GridNewQty * (DM5 * Per5) / 100), 2)
            ElseIf DisStructureFlagAgParts(4) = "Percent" And DisStructureFlagAgValueParts(4) = "Item MRP" Then
                NewDisAmt5 = GlobalConstant.KPCurrencyFormat((ItemMRPPurchase * Per5) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (ItemMRPPurchase * Per5), 2)
            ElseIf DisStructureFlagAgParts(4) = "Percent" And DisStructureFlagAgValueParts(4) = "Item ListPrice" Then
                NewDisAmt5 = GlobalConstant.KPCurrencyFormat((NewItemListPrice * Per5) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (((NewItemListPrice * Per5) / 100) * GridNewQty), 2)
            ElseIf DisStructureFlagAgParts(4) = "Percent Inc" Then
                NewDisAmt5 = GlobalConstant.KPCurrencyFormat((DM5 * Per5) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf DisStructureFlagAgParts(4) = "Main Qty" Then
                NewDisAmt5 = GlobalConstant.KPCurrencyFormat((MainQty * Per5) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (MainQty * Per5), 2)
            ElseIf DisStructureFlagAgParts(4) = "Alt Qty" Then
                NewDisAmt5 = GlobalConstant.KPCurrencyFormat((AltQty * Per5) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (AltQty * Per5), 2)
            ElseIf DisStructureFlagAgParts(4) = "Sub Qty" Then
                NewDisAmt5 = GlobalConstant.KPCurrencyFormat((SubQty * Per5) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Updated_AgainstAmount + (SubQty * Per5), 2)
            ElseIf DisStructureFlagAgParts(4) = "Amount" Then
                NewDisAmt5 = Per5 / GridNewQty
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt5).Value = GlobalConstant.KPCurrencyFormat(Per5, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Updated_AgainstAmount = GlobalConstant.KPCurrencyFormat(Per5, 2)
            End If
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt5).Value = GlobalConstant.KPCurrencyFormat(NewDisAmt5, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' DM5 is now the unit price net of all five discounts. The total discount cell adds
            ' the five cells as they stand. When step one was a fixed amount, that total includes
            ' the whole amount, while the price was reduced only by its per-unit share.
            DM5 = GlobalConstant.KPCurrencyFormat(DM5 - NewDisAmt5, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TotalDis).Value =
                CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value) +
                CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt2).Value) +
                CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt3).Value) +
                CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt4).Value) +
                CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt5).Value)
            NewTotalDisAmt = CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TotalDis).Value)
            ' Discounts larger than the price are clamped so the after-discount price is never
            ' negative. The total discount cell keeps the unclamped sum.
            If DM5 < 0 Then
                DM5 = 0
            End If
            ' The after-discount cell must be written before the markup pass, because the markup
            ' pass reads its base price back from this cell.
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AfterDiscount).Value = GlobalConstant.KPCurrencyFormat(DM5, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' Markup steps come from the same disstructure table, keyed by the row's markup
            ' structure code. They are mapped through the same naturedisc and ValueCalOn codes
            ' into the reused slot arrays.
            Dim Source As String = "select mastercode,discaption ,naturedisc,ValueCalOn  from disstructure where mastercode = " & Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkStructure).Value) & "  order by srno"
            ' Resetting the index makes markup step one land in slot zero, as the discount steps
            ' did.
            CountInt = 0
            RSDefault_Dis = GlobalConstant.C_EQ.RunSqlQueryReturn(Source, 1)
            ' The flag arrays are cleared before this second pass, so slots the markup structure
            ' does not fill match no markup step.
            ReDim DisStructureFlagAgParts(4)
            ReDim DisStructureFlagAgValueParts(4)
            ' The same mapping and the same five-row limit apply as in the discount loop. A sixth
            ' markup row raises and ends the method in the Catch, after the discount cells have
            ' already been written.
            Do While RSDefault_Dis.EOF = False
                If RSDefault_Dis.Fields("naturedisc").Value = 0 Then
                    DisStructureFlagAgParts(CountInt) = "Percent"
                    If RSDefault_Dis.Fields("ValueCalOn").Value = 0 Then
                        DisStructureFlagAgValueParts(CountInt) = "Item Price"
                    ElseIf RSDefault_Dis.Fields("ValueCalOn").Value = 1 Then
                        DisStructureFlagAgValueParts(CountInt) = "Item MRP"
                    ElseIf RSDefault_Dis.Fields("ValueCalOn").Value = 2 Then
                        DisStructureFlagAgValueParts(CountInt) = "Item ListPrice"
                    End If
                ElseIf RSDefault_Dis.Fields("naturedisc").Value = 6 Then
                    DisStructureFlagAgParts(CountInt) = "Multiplication"
                ElseIf RSDefault_Dis.Fields("naturedisc").Value = 5 Then
                    DisStructureFlagAgParts(CountInt) = "Percent Inc"
                    If RSDefault_Dis.Fields("ValueCalOn").Value = 0 Then
                        DisStructureFlagAgValueParts(CountInt) = "Item Price"
                    ElseIf RSDefault_Dis.Fields("ValueCalOn").Value = 1 Then
                        DisStructureFlagAgValueParts(CountInt) = "Item MRP"
                    ElseIf RSDefault_Dis.Fields("ValueCalOn").Value = 2 Then
                        DisStructureFlagAgValueParts(CountInt) = "Item ListPrice"
                    End If
                ElseIf RSDefault_Dis.Fields("naturedisc").Value = 1 Then
                    DisStructureFlagAgParts(CountInt) = "Amount"
                ElseIf RSDefault_Dis.Fields("naturedisc").Value = 2 Then
                    DisStructureFlagAgParts(CountInt) = "Main Qty"
                ElseIf RSDefault_Dis.Fields("naturedisc").Value = 3 Then
                    DisStructureFlagAgParts(CountInt) = "Alt Qty"
                ElseIf RSDefault_Dis.Fields("naturedisc").Value = 4 Then
                    DisStructureFlagAgParts(CountInt) = "Sub Qty"
                End If
                RSDefault_Dis.MoveNext()
                CountInt = CountInt + 1
            Loop
            ' This recordset is also closed and released once all markup rows are mapped.
            RSDefault_Dis.Close()
            RSDefault_Dis = Nothing
            '--------------Markup Structure Calculation-------------

            AgainstAmount = GridNewQty * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AfterDiscount).Value

            ' Markup step one. A percent on Item Price adds a share of the after-discount price,
            ' which this branch loads from the cell written above. For example, 80 at 25 percent
            ' adds 20, and the result is written to the first markup amount cell.
            If DisStructureFlagAgParts(0) = "Percent" And DisStructureFlagAgValueParts(0) = "Item Price" Then
                NewItemListPrice = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AfterDiscount).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Markup1 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup1).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                Markup1Amt = GlobalConstant.KPCurrencyFormat((NewItemListPrice * Markup1) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(Markup1Amt, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + GridNewQty * (NewItemListPrice * Markup1) / 100, 2)
            ElseIf DisStructureFlagAgParts(0) = "Multiplication" Then
                NewItemListPrice = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AfterDiscount).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Markup1 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup1).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                Markup1Amt = NewItemListPrice * Markup1
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(Markup1Amt, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                DM5 = 0
                AfterDis = GlobalConstant.KPCurrencyFormat(Markup1 * AgainstAmount - AgainstAmount, 2)
            ElseIf DisStructureFlagAgParts(0) = "Percent" And DisStructureFlagAgValueParts(0) = "Item MRP" Then
                Markup1 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup1).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                Markup1Amt = GlobalConstant.KPCurrencyFormat((ItemMRPPurchase * Markup1) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(Markup1Amt, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + ItemMRPPurchase * Markup1, 2)
            ElseIf DisStructureFlagAgParts(0) = "Percent" And DisStructureFlagAgValueParts(0) = "Item ListPrice" Then
                Markup1 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup1).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                Markup1Amt = GlobalConstant.KPCurrencyFormat((NewItemListPrice * Markup1) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(Markup1Amt, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + ((NewItemListPrice * Markup1) / 100) * GridNewQty, 2)
            ElseIf DisStructureFlagAgParts(0) = "Percent Inc" Then
                Markup1 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup1).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                Markup1Amt = GlobalConstant.KPCurrencyFormat((NewItemListPrice * Markup1) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(Markup1Amt, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf DisStructureFlagAgParts(0) = "Main Qty" Then
                Markup1 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup1).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                Markup1Amt = GlobalConstant.KPCurrencyFormat((MainQty * Markup1) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(Markup1Amt, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + (MainQty * Markup1), 2)
            ElseIf DisStructureFlagAgParts(0) = "Alt Qty" Then
                Markup1 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup1).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                Markup1Amt = GlobalConstant.KPCurrencyFormat((AltQty * Markup1) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(Markup1Amt, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + (AltQty * Markup1), 2)
            ElseIf DisStructureFlagAgParts(0) = "Sub Qty" Then
                Markup1 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup1).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                Markup1Amt = GlobalConstant.KPCurrencyFormat((SubQty * Markup1) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(Markup1Amt, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + (SubQty * Markup1), 2)
            ElseIf DisStructureFlagAgParts(0) = "Amount" Then
                Markup1 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup1).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                Markup1Amt = GlobalConstant.KPCurrencyFormat((Markup1) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(Markup1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAmt1).Value = GlobalConstant.KPCurrencyFormat(Markup1, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' When slot zero matched nothing, Markup1Amt stays zero and DM5 keeps the clamped
            ' after-discount price. Otherwise DM5 becomes that price plus step one's amount, or
            ' the product alone after a multiplier.
            DM5 = DM5 + Markup1Amt
            ' Markup2 is read before the branch, unlike Markup1, which is read only inside a
            ' matching branch.
            Markup2 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup2).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            ' From step two on, Item Price and Percent Inc markups compound on the running price.
            ' For example, 80 raised by 25 percent and then by 10 percent gives 100 and then 110.
            ' In steps two to five only the fixed-amount kind writes grid cells; every other kind
            ' changes only the running price.
            If DisStructureFlagAgParts(1) = "Percent" And DisStructureFlagAgValueParts(1) = "Item Price" Then
                NewMarkAmt2 = GlobalConstant.KPCurrencyFormat((DM5 * Markup2) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + (GridNewQty * (DM5 * Markup2) / 100), 2)
            ElseIf DisStructureFlagAgParts(1) = "Multiplication" Then
                NewMarkAmt2 = GlobalConstant.KPCurrencyFormat(DM5 * Markup2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                DM5 = 0
                AfterDis = GlobalConstant.KPCurrencyFormat(Markup2 * AgainstAmount - AgainstAmount, 2)
            ElseIf DisStructureFlagAgParts(1) = "Percent" And DisStructureFlagAgValueParts(1) = "Item MRP" Then
                NewMarkAmt2 = GlobalConstant.KPCurrencyFormat((ItemMRPPurchase * Markup2) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + ItemMRPPurchase * Markup2, 2)
            ElseIf DisStructureFlagAgParts(1) = "Percent" And DisStructureFlagAgValueParts(1) = "Item ListPrice" Then
                NewMarkAmt2 = GlobalConstant.KPCurrencyFormat((NewItemListPrice * Markup2) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + ((NewItemListPrice * Markup2) / 100) * GridNewQty, 2)
            ElseIf DisStructureFlagAgParts(1) = "Percent Inc" Then
                NewMarkAmt2 = GlobalConstant.KPCurrencyFormat((DM5 * Markup2) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf DisStructureFlagAgParts(1) = "Main Qty" Then
                NewMarkAmt2 = GlobalConstant.KPCurrencyFormat((MainQty * Markup2) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + (MainQty * Markup2), 2)
            ElseIf DisStructureFlagAgParts(1) = "Alt Qty" Then
                NewMarkAmt2 = GlobalConstant.KPCurrencyFormat((AltQty * Markup2) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + (AltQty * Markup2), 2)
            ElseIf DisStructureFlagAgParts(1) = "Sub Qty" Then
                NewMarkAmt2 = GlobalConstant.KPCurrencyFormat((SubQty * Markup2) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + (SubQty * Markup2), 2)
            ElseIf DisStructureFlagAgParts(1) = "Amount" Then
                NewMarkAmt2 = (Markup2) / GridNewQty
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt2).Value = GlobalConstant.KPCurrencyFormat(Markup2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAmt2).Value = GlobalConstant.KPCurrencyFormat(Markup2, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AfterDis = GlobalConstant.KPCurrencyFormat(Markup2, 2)
            End If
            ' Running price after markup step two, the base for Item Price and Percent Inc in step
            ' three.
            DM5 = DM5 + NewMarkAmt2
            ' Step three follows the same kinds and bases as step two.
            Markup3 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup3).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            If DisStructureFlagAgParts(2) = "Percent" And DisStructureFlagAgValueParts(2) = "Item Price" Then
                NewMarkAmt3 = GlobalConstant.KPCurrencyFormat((DM5 * Markup3) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + (GridNewQty * (DM5 * Markup3) / 100), 2)
            ElseIf DisStructureFlagAgParts(2) = "Multiplication" Then
                NewMarkAmt3 = GlobalConstant.KPCurrencyFormat(DM5 * Markup3, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                DM5 = 0
                AfterDis = GlobalConstant.KPCurrencyFormat(Markup3 * AgainstAmount - AgainstAmount, 2)
            ElseIf DisStructureFlagAgParts(2) = "Percent" And DisStructureFlagAgValueParts(2) = "Item MRP" Then
                NewMarkAmt3 = GlobalConstant.KPCurrencyFormat((ItemMRPPurchase * Markup3) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + ItemMRPPurchase * Markup3, 2)
            ElseIf DisStructureFlagAgParts(2) = "Percent" And DisStructureFlagAgValueParts(2) = "Item ListPrice" Then
                NewMarkAmt3 = GlobalConstant.KPCurrencyFormat((NewItemListPrice * Markup3) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + ((NewItemListPrice * Markup3) / 100) * GridNewQty, 2)
            ElseIf DisStructureFlagAgParts(2) = "Percent Inc" Then
                NewMarkAmt3 = GlobalConstant.KPCurrencyFormat((DM5 * Markup3) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf DisStructureFlagAgParts(2) = "Main Qty" Then
                NewMarkAmt3 = GlobalConstant.KPCurrencyFormat((MainQty * Markup3) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + (MainQty * Markup3), 2)
            ElseIf DisStructureFlagAgParts(2) = "Alt Qty" Then
                NewMarkAmt3 = GlobalConstant.KPCurrencyFormat((AltQty * Markup3) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + (AltQty * Markup3), 2)
            ElseIf DisStructureFlagAgParts(2) = "Sub Qty" Then
                NewMarkAmt3 = GlobalConstant.KPCurrencyFormat((SubQty * Markup3) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + (SubQty * Markup3), 2)
            ElseIf DisStructureFlagAgParts(2) = "Amount" Then
                NewMarkAmt3 = (Markup3) / GridNewQty
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt3).Value = GlobalConstant.KPCurrencyFormat(Markup3, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAmt3).Value = GlobalConstant.KPCurrencyFormat(Markup3, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AfterDis = GlobalConstant.KPCurrencyFormat(Markup3, 2)
            End If
            ' Running price after markup step three.
            DM5 = DM5 + NewMarkAmt3

            ' Step four follows the same kinds and bases.
            Markup4 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup4).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            If DisStructureFlagAgParts(3) = "Percent" And DisStructureFlagAgValueParts(3) = "Item Price" Then
                NewMarkAmt4 = GlobalConstant.KPCurrencyFormat((DM5 * Markup4) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + (GridNewQty * (DM5 * Markup4) / 100), 2)
            ElseIf DisStructureFlagAgParts(3) = "Multiplication" Then
                NewMarkAmt4 = GlobalConstant.KPCurrencyFormat(DM5 * Markup4, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                DM5 = 0
                AfterDis = GlobalConstant.KPCurrencyFormat(Markup4 * AgainstAmount - AgainstAmount, 2)
            ElseIf DisStructureFlagAgParts(3) = "Percent" And DisStructureFlagAgValueParts(3) = "Item MRP" Then
                NewMarkAmt4 = GlobalConstant.KPCurrencyFormat((ItemMRPPurchase * Markup4) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + ItemMRPPurchase * Markup4, 2)
            ElseIf DisStructureFlagAgParts(3) = "Percent" And DisStructureFlagAgValueParts(3) = "Item ListPrice" Then
                NewMarkAmt4 = GlobalConstant.KPCurrencyFormat((NewItemListPrice * Markup4) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + ((NewItemListPrice * Markup4) / 100) * GridNewQty, 2)
            ElseIf DisStructureFlagAgParts(3) = "Percent Inc" Then
                NewMarkAmt4 = GlobalConstant.KPCurrencyFormat((DM5 * Markup4) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf DisStructureFlagAgParts(3) = "Main Qty" Then
                NewMarkAmt4 = GlobalConstant.KPCurrencyFormat((MainQty * Markup4) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + (MainQty * Markup4), 2)
            ElseIf DisStructureFlagAgParts(3) = "Alt Qty" Then
                NewMarkAmt4 = GlobalConstant.KPCurrencyFormat((AltQty * Markup4) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + (AltQty * Markup4), 2)
            ElseIf DisStructureFlagAgParts(3) = "Sub Qty" Then
                NewMarkAmt4 = GlobalConstant.KPCurrencyFormat((SubQty * Markup4) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + (SubQty * Markup4), 2)
            ElseIf DisStructureFlagAgParts(3) = "Amount" Then
                NewMarkAmt4 = (Markup4) / GridNewQty
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt4).Value = GlobalConstant.KPCurrencyFormat(Markup4, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAmt4).Value = GlobalConstant.KPCurrencyFormat(Markup4, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AfterDis = GlobalConstant.KPCurrencyFormat(Markup4, 2)
            End If
            ' Running price after markup step four.
            DM5 = DM5 + NewMarkAmt4

            ' Step five follows the same kinds and bases; its amount is added when AmtBeforTax is
            ' formed below.
            Markup5 = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup5).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            If DisStructureFlagAgParts(4) = "Percent" And DisStructureFlagAgValueParts(4) = "Item Price" Then
                NewMarkAmt5 = GlobalConstant.KPCurrencyFormat((DM5 * Markup5) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + (GridNewQty * (DM5 * Markup5) / 100), 2)
            ElseIf DisStructureFlagAgParts(4) = "Multiplication" Then
                NewMarkAmt5 = GlobalConstant.KPCurrencyFormat(DM5 * Markup5, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                DM5 = 0
                AfterDis = GlobalConstant.KPCurrencyFormat(Markup5 * AgainstAmount - AgainstAmount, 2)
            ElseIf DisStructureFlagAgParts(4) = "Percent" And DisStructureFlagAgValueParts(4) = "Item MRP" Then
                NewMarkAmt5 = GlobalConstant.KPCurrencyFormat((ItemMRPPurchase * Markup5) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + ItemMRPPurchase * Markup5, 2)
            ElseIf DisStructureFlagAgParts(4) = "Percent" And DisStructureFlagAgValueParts(4) = "Item ListPrice" Then
                NewMarkAmt5 = GlobalConstant.KPCurrencyFormat((NewItemListPrice * Markup5) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + ((NewItemListPrice * Markup5) / 100) * GridNewQty, 2)
            ElseIf DisStructureFlagAgParts(4) = "Percent Inc" Then
                NewMarkAmt5 = GlobalConstant.KPCurrencyFormat((DM5 * Markup5) / 100, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf DisStructureFlagAgParts(4) = "Main Qty" Then
                NewMarkAmt5 = GlobalConstant.KPCurrencyFormat((MainQty * Markup5) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + (MainQty * Markup5), 2)
            ElseIf DisStructureFlagAgParts(4) = "Alt Qty" Then
                NewMarkAmt5 = GlobalConstant.KPCurrencyFormat((AltQty * Markup5) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + (AltQty * Markup5), 2)
            ElseIf DisStructureFlagAgParts(4) = "Sub Qty" Then
                NewMarkAmt5 = GlobalConstant.KPCurrencyFormat((SubQty * Markup5) / GridNewQty, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AgainstAmount = GlobalConstant.KPCurrencyFormat(AgainstAmount + (SubQty * Markup5), 2)
            ElseIf DisStructureFlagAgParts(4) = "Amount" Then
                NewMarkAmt5 = (Markup5) / GridNewQty
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt5).Value = GlobalConstant.KPCurrencyFormat(Markup5, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAmt5).Value = GlobalConstant.KPCurrencyFormat(Markup5, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                AfterDis = GlobalConstant.KPCurrencyFormat(Markup5, 2)
            End If
            ' The net unit price is the running price plus step five's amount. For example, a
            ' running price of 110 with a 5 percent step five gives 115.5.
            AmtBeforTax = DM5 + NewMarkAmt5
            ' A negative result, possible with negative inputs, is clamped so the row never shows
            ' a negative net price.
            If AmtBeforTax < 0 Then
                AmtBeforTax = 0
            End If
            ' Row amount before tax is the net unit price times the row quantity, rounded to two
            ' places. For example, 95.5 × 4 gives 382.
            AfterDis = GlobalConstant.KPCurrencyFormat(AmtBeforTax * GridNewQty, 2)
            ' The all-unit net price is always written. Only the per-unit net price of the unit
            ' chosen on the row is updated, and the other two keep their earlier values. A unit
            ' matching none of the three updates none of them.
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(AmtBeforTax, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            If GridUnit = MainUnit Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(AmtBeforTax, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf GridUnit = AltUnit Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(AmtBeforTax, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf GridUnit = SubUnit Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(AmtBeforTax, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' A zero net price writes zero. Otherwise the amount is written only when the row's
            ' unit is one of its three units, and any other unit leaves the previous amount in the
            ' cell. All three matching branches write the same AfterDis.
            If AmtBeforTax = 0 Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(0, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf GridUnit = MainUnit Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(AfterDis, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf GridUnit = AltUnit Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(AfterDis, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf GridUnit = SubUnit Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(AfterDis, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            End If

            ' Runs only after the net price and amount-before-tax cells are written, so this row's
            ' new values are in place when the net-amount routine starts.
            Update_NetAmtValues(GridRowIndex, GridColIndex)
            ' Marks the end of this routine and is reached only when no step raised.
            NewGlobalConstant.status_Watch("Update_Dis end 1 ===")


        Catch ex As Exception
            ' Any failure shows a generic message and then the full exception text, and is not
            ' passed on to the caller. Cells written before the failure keep their new values, so
            ' the row can be left partly recalculated. Update_NetAmtValues is skipped in that
            ' case.
            MsgBox("Error Press H for Help~Update_DiscountValues ")
            MsgBox(ex.ToString)
        Finally
        End Try

    End Sub
#End Region

End Class
