' Lets the user drag the form around by its title label and loads the saved reference rows for one
' item into the grid. The three mouse handlers share the drag flag and the mousex/mousey offsets:
' a press sets them, a move uses them, and a release clears the flag. LoadGridBinModify picks one
' SQL filter from the current record type, voucher type and consumed-item flag. It copies each
' matching VchItemRef record into the next grid row, then calls RecalculateGrid.
Imports ADODB
Imports System.Data.SqlClient
Imports GALRAZO

Partial Public Class frmVchItemAdjRef
    Inherits System.Windows.Forms.Form


    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Stores the gap between the cursor and the form's edge at the moment of the press. For
        ' example, a cursor at X 500 over a form whose Left is 300 gives mousex 200.
        mousex = Windows.Forms.Cursor.Position.X - Left
        mousey = Windows.Forms.Cursor.Position.Y - Top

    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            ' Subtracting the stored gap keeps the same point of the label under the cursor.
            ' Continuing the example, moving the cursor to X 520 sets Left to 320.
            Top = Windows.Forms.Cursor.Position.Y - mousey
            Left = Windows.Forms.Cursor.Position.X - mousex

        End If

    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        ' Clearing the flag stops later mouse moves over the label from moving the form.
        drag = False
    End Sub

    Private Sub LoadGridBinModify()
        Dim ProductionItemList As Recordset
        ProductionItemList = New Recordset
        Dim QryItem As String
        ' Doubles any single quote so FormID stays inside its SQL string literal; for example, O'K
        ' becomes O''K. ItemMasterCode and RectypeAdjustID are joined in without quotes, so they
        ' must be numeric.
        Dim SqlFormID As String = Replace(FormID, "'", "''")

        ' The branches are tested from the top and the first match wins, so the order matters. For
        ' example, RectypeAdjustID 3 with Vchtype 8 fails every earlier test and reaches the
        ' AdjustmentConsumedItem branches.
        If RectypeAdjustID = 54 Then
            QryItem = "SELECT *  FROM VchItemRef where FormID = '" & SqlFormID & "' and  ItemCode =  " & ItemMasterCode & " and AdjRecType = " & RectypeAdjustID & " order by Refcode,SrNo "
        ElseIf RectypeAdjustID = 3 And (Vchtype = 5 Or Vchtype = 31 Or Vchtype = 13 Or Vchtype = 42) Then
            QryItem = "SELECT *  FROM VchItemRef where FormID = '" & SqlFormID & "' and (method = 2 or method = 3) and ItemCode =  " & ItemMasterCode & " and AdjRecType = " & RectypeAdjustID & " order by Refcode,SrNo "
        ElseIf RectypeAdjustID = 4 And Vchtype = 42 Then
            QryItem = "SELECT *  FROM VchItemRef where FormID = '" & SqlFormID & "' and (method = 2 or method = 3) and ItemCode =  " & ItemMasterCode & " and AdjRecType = " & RectypeAdjustID & " order by Refcode,SrNo "
        ElseIf RectypeAdjustID = 50 And Vchtype = 8 Then
            ' For record type 50, Vchtype 8 selects ItemSrNo above 1000, while any other voucher
            ' type falls to the next branch, which selects ItemSrNo below 1000.
            QryItem = "SELECT *  FROM VchItemRef where FormID = '" & SqlFormID & "' and ItemSrNo > 1000 and method = 2 and  ItemCode =  " & ItemMasterCode & " and AdjRecType = " & RectypeAdjustID & " order by Refcode,SrNo "
        ElseIf RectypeAdjustID = 50 Then
            QryItem = "SELECT *  FROM VchItemRef where FormID = '" & SqlFormID & "' and ItemSrNo < 1000 and method = 2 and  ItemCode =  " & ItemMasterCode & " and AdjRecType = " & RectypeAdjustID & " order by Refcode,SrNo "
        ElseIf AdjustmentConsumedItem And Vchtype = 8 Then
            ' Unlike the branches above, these two filter on Rectype rather than AdjRecType. They
            ' also split on v6: 2 for consumed items and 1 otherwise.
            QryItem = "SELECT *  FROM VchItemRef where FormID = '" & SqlFormID & "' and ItemSrNo > 1000 and method = 2 and v6=2 and ItemCode =  " & ItemMasterCode & " and Rectype = " & RectypeAdjustID & " order by Refcode,SrNo "
        ElseIf AdjustmentConsumedItem = False And Vchtype = 8 Then
            QryItem = "SELECT *  FROM VchItemRef where FormID = '" & SqlFormID & "' and ItemSrNo < 1000 and method = 2 and v6=1 and ItemCode =  " & ItemMasterCode & " and Rectype = " & RectypeAdjustID & " order by Refcode,SrNo "
        ElseIf (RectypeAdjustID = 4 Or RectypeAdjustID = 3) And Vchtype = 42 Then
            QryItem = "SELECT *  FROM VchItemRef where FormID = '" & SqlFormID & "' and ItemSrNo < 1000 and method = 3 and  ItemCode =  " & ItemMasterCode & " " & " order by Refcode,SrNo "
        Else
            QryItem = "SELECT *  FROM VchItemRef where FormID = '" & SqlFormID & "' and method = 2 and ItemCode =  " & ItemMasterCode & " and Rectype = " & RectypeAdjustID & " order by Refcode,SrNo "

        End If
        Dim i As Integer = 0
        ProductionItemList = C_EQ.RunTmpSqlQueryExecute(QryItem, 1)
        ' Rows are addressed by index, not added, so the grid must already hold at least as many
        ' rows as the query returns. Records arrive sorted by Refcode and then SrNo, which sets
        ' the row order.
        Do While ProductionItemList.EOF = False

            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefCode).Value = ProductionItemList.Fields("RefCode").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value = ProductionItemList.Fields("ItemSrno").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefNo).Value = ProductionItemList.Fields("RefNo").Value

            KpGridW1.Grid.Rows(i).Cells(GrdTag_V1).Value = ProductionItemList.Fields("V1").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_V2).Value = ProductionItemList.Fields("V2").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_V3).Value = ProductionItemList.Fields("V3").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_V4).Value = ProductionItemList.Fields("V4").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_V5).Value = ProductionItemList.Fields("V5").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_V6).Value = ProductionItemList.Fields("V6").Value

            KpGridW1.Grid.Rows(i).Cells(GrdTag_T1).Value = ProductionItemList.Fields("T1").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_T2).Value = ProductionItemList.Fields("T2").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_T3).Value = ProductionItemList.Fields("T3").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_T4).Value = ProductionItemList.Fields("T4").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_T5).Value = ProductionItemList.Fields("T5").Value

            ' Quantities are formatted using the decimal places configured for each unit kind,
            ' while the amount below is fixed at 2 places.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(ProductionItemList.Fields("MainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(ProductionItemList.Fields("AltQty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(ProductionItemList.Fields("SubQty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            ' Parameter codes stored in the record are shown as their master names.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(ProductionItemList.Fields("Para1").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(ProductionItemList.Fields("Para2").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(ProductionItemList.Fields("Para3").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(ProductionItemList.Fields("Para4").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(ProductionItemList.Fields("Para5").Value)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value = KPCurrencyFormat(ProductionItemList.Fields("Amount").Value, 2)
            ' The stored due date is converted by SetDate_2_RomanNepali before it is displayed.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Date).Value = SetDate_2_RomanNepali(ProductionItemList.Fields("DueDate").Value)

            i += 1
            ProductionItemList.MoveNext()
        Loop
        ProductionItemList.Close()
        ' Runs only after every record has been copied and the recordset closed, so the
        ' recalculation sees the fully loaded grid.
        RecalculateGrid()
    End Sub

End Class
