' Turns a main quantity into alternate and sub quantities through the item's conversion factors,
' and reloads a line's saved parameter rows into the columnar grid. OpenAlterNateWindow takes its
' default quantities from GridCellCalculateAltUnit, which needs the form's conversion fields and
' unit names set for the current item. It may prompt for each quantity, then writes both cells.
' LoadGridModify groups the saved rows into grid rows and puts each row's quantities in the column
' named by its columnar parameter value. It then recalculates the whole grid.
Partial Public Class frmItemPurchaseParameter2
    Inherits System.Windows.Forms.Form

    ' Alternate and sub quantities of MainQty by the item's conversion types, as GridCellEditCalculate
    ' works them out for the main quantity column.
    Private Sub GridCellCalculateAltUnit(ByVal ColNumber As Integer, ByVal RowIndex As Integer, ByVal MainQty As Double, ByRef AltQty As Double, ByRef SubQty As Double)
        ' A zero factor makes the alternate quantity equal the main one. Otherwise type
        ' "AltUnit/MainUnit" multiplies and any other type divides: with factor 12 and main 2,
        ' that gives 24 or 2/12 ≈ 0.1667.
        If tmpConFAU = 0 Then AltQty = MainQty Else AltQty = If(tmpAltContype = AltUnit & "/" & MainUnit, tmpConFAU * MainQty, MainQty / tmpConFAU)
        ' With no sub factor, the sub quantity follows the alternate quantity, which may itself
        ' equal the main one.
        If tmpConFSU = 0 Then
            SubQty = AltQty
        ElseIf tmpSubContype = SubUnit & "/" & MainUnit Then
            SubQty = tmpConFSU * MainQty
        ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
            SubQty = AltQty / tmpConFSU
        ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
            SubQty = MainQty / tmpConFSU
        Else
            ' Any type string not matched above multiplies the alternate quantity.
            SubQty = tmpConFSU * AltQty
        End If
    End Sub

    ' The alternate and sub quantities (cells AltCol, SubCol) of a parameter value column's main
    ' quantity: worked out from the conversion and offered for change when the item has those units.
    Private Sub OpenAlterNateWindow(ByVal RowIndex As Integer, ByVal ColIndex As Integer, ByVal AltCol As Integer, ByVal SubCol As Integer)
        Dim R As DataGridViewRow = KpGridW1.Grid.Rows(RowIndex)
        ' Commas are stripped because the cell holds formatted text and Val stops at the first
        ' comma, so "1,250" would read as 1. An empty cell reads as 0.
        Dim Main As Double = Val(Replace(R.Cells(ColIndex).Value & "", ",", ""))
        Dim A, S As Double
        GridCellCalculateAltUnit(GrdTag_MainQty, RowIndex, Main, A, S)
        ' Prompts only for a nonzero quantity of an item whose alternate unit differs from its
        ' main unit.
        If Main <> 0 And AltUnit <> MainUnit Then
            Dim T As String = InputBox(KpGridW1.Grid.Columns(ColIndex).Name & " : " & Main & " " & MainUnit & vbCrLf & "Qty in " & AltUnit, "Alt. Qty", KPQuantityFormat(A, ConfInventoryVij.AltQtyDecimal))
            If Len(Trim(T)) > 0 Then A = Val(Replace(T, ",", ""))
            If SubUnit <> AltUnit And SubUnit <> MainUnit Then
                T = InputBox(KpGridW1.Grid.Columns(ColIndex).Name & " : " & Main & " " & MainUnit & vbCrLf & "Qty in " & SubUnit, "Sub Qty", KPQuantityFormat(S, ConfInventoryVij.SubUnitDecimal))
                If Len(Trim(T)) > 0 Then S = Val(Replace(T, ",", ""))
            End If
        End If
        R.Cells(AltCol).Value = KPQuantityFormat(A, ConfInventoryVij.AltQtyDecimal)
        R.Cells(SubCol).Value = KPQuantityFormat(S, ConfInventoryVij.SubUnitDecimal)
    End Sub

    ' The line's saved parameter rows (VchItemParameterDetails of FormID, item line GridSrno, item and
    ' bin, in Srno order) back into the columnar grid: consecutive rows alike but for the columnar
    ' parameter make one grid row, each row's quantities going to the column named by its value.
    Private Sub LoadGridModify(ByVal GridSrno As Integer, ByVal ItmCode As Long, ByVal BnCode As Long)
        If GlobalConntion.KP_Tmp_Conn.State = 0 Then GlobalConntion.KP_Tmp_Conn.Open()
        Dim Cmd As New ADODB.Command
        Cmd.ActiveConnection = GlobalConntion.KP_Tmp_Conn
        Cmd.CommandText = "select * from VchItemParameterDetails where FormID = ? and ItemSrno = ? and ItemCode = ? and BinCode = ? order by Srno"
        ' Values bind in the order of the ? markers (FormID, item line, item, bin), each sent as a
        ' wide string.
        For Each V As Object In New Object() {FormID, GridSrno, ItmCode, BnCode}
            Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 0, V))
        Next
        Dim Rs As ADODB.Recordset = Cmd.Execute()
        Dim ParaCols() As Integer = {GrdTag_Param1, GrdTag_Param2, GrdTag_Param3, GrdTag_Param4, GrdTag_Param5}
        ' Index 0 to 4 of the columnar parameter among the five, or -1 when it is none of them;
        ' with -1, all five parameters are copied and quantities go to the plain cells.
        Dim ColPara As Integer = Array.IndexOf(ParaCols, GrdColumnerParam)
        Dim k As Integer = -1
        Dim LastKey As String = Nothing
        Do While Not Rs.EOF
            Dim Key As String = ""
            ' Records that differ only in the columnar parameter share a grid row (ColPara 1
            ' leaves out Para2). Fields outside this key come from the group's last record.
            For Each F As String In New String() {"Para1", "Para2", "Para3", "Para4", "Para5", "BCN", "LotNo", "BatchNo", "TrackingID", "MRP", "MainPrice", "Narration", "Dated", "Supplier"}
                If F <> "Para" & (ColPara + 1) Then Key &= Rs.Fields(F).Value & "|"
            Next
            ' The key always holds separators, so the first record moves k from -1 to 0. Since
            ' records come in Srno order, a key that recurs after a different one starts a new
            ' row.
            If Key <> LastKey Then k += 1 : LastKey = Key
            If k >= KpGridW1.Grid.RowCount Then Exit Do
            With KpGridW1.Grid.Rows(k)
                For p As Integer = 0 To 4
                    If p <> ColPara Then .Cells(ParaCols(p)).Value = C_MS.MasterParameterCode2Name(Rs.Fields("Para" & (p + 1)).Value & "")
                Next
                .Cells(GrdTag_Date).Value = Format(Rs.Fields("Dated").Value, "dd-MM-yyyy")
                .Cells(GrdTag_ManufDate).Value = Format(Rs.Fields("MfgDated").Value, "dd-MM-yyyy")
                .Cells(GrdTag_ExpDate).Value = Format(Rs.Fields("ExpDated").Value, "dd-MM-yyyy")
                .Cells(GrdTag_Batch).Value = Rs.Fields("BatchNo").Value & ""
                .Cells(GrdTag_BCN).Value = Rs.Fields("BCN").Value & ""
                .Cells(GrdTag_BCN_Manual).Value = Rs.Fields("BCN").Value & ""
                .Cells(GrdTag_LotNumber).Value = Rs.Fields("LotNo").Value & ""
                .Cells(GrdTag_TrackingNo).Value = Rs.Fields("TrackingID").Value & ""
                .Cells(GrdTag_HSNNo).Value = Rs.Fields("HSNNo").Value & ""
                .Cells(GrdTag_Narration).Value = Rs.Fields("Narration").Value & ""
                .Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(Val(Rs.Fields("Supplier").Value & ""))
                For Each P As KeyValuePair(Of Integer, String) In New Dictionary(Of Integer, String) From {{GrdTag_MRP, "MRP"}, {GrdTag_SalePrice1, "SalePrice1"}, {GrdTag_SalePrice2, "SalePrice2"}, {GrdTag_SalePrice3, "SalePrice3"}, {GrdTag_MainPrice, "MainPrice"}, {GrdTag_AltPrice, "AltPrice"}, {GrdTag_SubPrice, "SubPrice"}, {GrdTag_ListPrice, "ListPrice"}, {GrdTag_Amount, "Amount"}, {GrdTag_GrdPrice, "v4"}, {GrdTag_GrdAmount, "v3"}}
                    .Cells(P.Key).Value = KPCurrencyFormat(Val(Rs.Fields(P.Value).Value & ""), 2)
                Next
                .Cells(GrdTag_Discount).Value = KPQuantityFormat(Val(Rs.Fields("Discount").Value & ""), ConfInventoryVij.ItemDiscountPriceDecimal)
                .Cells(GrdTag_Markup).Value = KPQuantityFormat(Val(Rs.Fields("Markup").Value & ""), ConfInventoryVij.ItemDiscountPriceDecimal)
                Dim Col As Integer = -1
                If ColPara >= 0 Then
                    Dim Name As String = C_MS.MasterParameterCode2Name(Rs.Fields("Para" & (ColPara + 1)).Value & "")
                    ' The first of the 15 columns after GrdColumnerParam whose header equals the
                    ' parameter name wins; Col stays -1 when none matches.
                    For c As Integer = 1 To 15
                        If KpGridW1.Grid.Columns(GrdColumnerParam + c).Name = Name Then Col = c : Exit For
                    Next
                End If
                If Col > 0 Then
                    ' For example, Col 3 puts the main quantity in GrdColumnerParam + 3 and the
                    ' alternate and sub quantities in the third cell of each series (offset 2).
                    ' The row is recalculated after each record.
                    .Cells(GrdColumnerParam + Col).Value = KPQuantityFormat(Val(Rs.Fields("MainQty").Value & ""), ConfInventoryVij.QtyDecimal)
                    .Cells(GrdTag_AltQty1 + Col - 1).Value = KPQuantityFormat(Val(Rs.Fields("AltQty").Value & ""), ConfInventoryVij.AltQtyDecimal)
                    .Cells(GrdTag_SubQty1 + Col - 1).Value = KPQuantityFormat(Val(Rs.Fields("SubQty").Value & ""), ConfInventoryVij.SubUnitDecimal)
                    CalRowWise(k)
                Else
                    ' Without a matching column, each record overwrites the row's single quantity
                    ' cells, so the group's last record decides them.
                    .Cells(GrdTag_MainQty).Value = KPQuantityFormat(Val(Rs.Fields("MainQty").Value & ""), ConfInventoryVij.QtyDecimal)
                    .Cells(GrdTag_AltQty).Value = KPQuantityFormat(Val(Rs.Fields("AltQty").Value & ""), ConfInventoryVij.AltQtyDecimal)
                    .Cells(GrdTag_SubQty).Value = KPQuantityFormat(Val(Rs.Fields("SubQty").Value & ""), ConfInventoryVij.SubUnitDecimal)
                End If
            End With
            Rs.MoveNext()
        Loop
        RecalculateGrid()
    End Sub
End Class
