' Saves and reloads the parameter-wise quantity and price rows of one item line, held in the
' FGParameterDetails table and keyed by FormID and ItemSrno. InsertGridChanges first deletes that
' line's stored records. It then walks the grid and inserts one record for each non-zero cell in
' the 15 columns after GrdColumnerParam, using that column's name as the value of the columner
' parameter. LoadGridModify reads the records back in Srno order, one per grid row, turning
' parameter codes back into names, and then calls RecalculateGrid. Escape asks before closing the
' form, and F2 runs cmdSave_Click.
Partial Public Class FrmFGParameterDetails2
    Inherits System.Windows.Forms.Form



    'Grid Columner Parameter

    Private Sub InsertGridChanges()
        Dim Rst As ADODB.Recordset
        Dim RstDelete As ADODB.Recordset
        Dim SerialNo() As String
        Dim SerialNoCount As Integer
        Dim GridRow As Integer
        Dim GridCol As Integer
        Dim GridColMax As Integer
        Dim SqlStr As String
        Dim SerNo As Integer
        Dim Para1 As String
        Dim Para2 As String
        Dim Para3 As String
        Dim Para4 As String
        Dim Para5 As String

        On Error GoTo ErrGrid
        Rst = New ADODB.Recordset
        RstDelete = New ADODB.Recordset

        SerNo = 1
        ' The delete matches only FormID and ItemSrno, while LoadGridModify also filters by
        ' Vchtype and ItemCode.
        RstDelete = C_EQ.RunTmpSqlQueryExecute("Delete from  FGParameterDetails where  FormID='" & Replace(FormID, "'", "''") & "' and ItemSrno = " & ItemGridSrno & " ", 1)
        For GridRow = 0 To KpGridW1.Grid.Rows.Count - 1
            ' The first row whose five parameter cells are all empty ends the whole save with Exit
            ' Sub, so rows below it are never written.
            If KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_Param1).Value = Nothing And KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_Param2).Value = Nothing And KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_Param3).Value = Nothing And KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_Param4).Value = Nothing And KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_Param5).Value = Nothing Then Exit Sub
            ' Val returns 0 for blank or non-numeric text, so such prices become "0.00" and the
            ' CDbl calls in the insert always get a number.
            If Val(KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_MRP).Value) = 0 Then KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_MRP).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_SalePrice1).Value) = 0 Then KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_SalePrice1).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_SalePrice2).Value) = 0 Then KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_SalePrice2).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_SalePrice3).Value) = 0 Then KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_SalePrice3).Value = "0.00"
            ' Six fresh slots, 0 to 5, for each row; the insert uses only slots 0 to 4.
            ReDim SerialNo(5)

            ' ConfigParam.SrNo sets how many parameter slots are filled, and each PredefineN flag
            ' chooses between a master code and raw text for slot N-1.
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            For SerialNoCount = 0 To ConfigParam.SrNo - 1
                ' A predefined parameter is stored as "@#@#@#" followed by its master code, looked
                ' up by parameter number 1 to 5. Example: with SrNo = 3 and only Predefine2 = 1,
                ' slot 0 holds Param1's text, slot 1 the prefixed code of Param2, and slot 2
                ' Param3's text.
                If SerialNoCount = 0 And ConfigParam.Predefine1 = 1 Then
                    SerialNo(SerialNoCount) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
                ElseIf SerialNoCount = 1 And ConfigParam.Predefine2 = 1 Then
                    SerialNo(SerialNoCount) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)
                ElseIf SerialNoCount = 2 And ConfigParam.Predefine3 = 1 Then
                    SerialNo(SerialNoCount) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)
                ElseIf SerialNoCount = 3 And ConfigParam.Predefine4 = 1 Then
                    SerialNo(SerialNoCount) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)
                ElseIf SerialNoCount = 4 And ConfigParam.Predefine5 = 1 Then
                    SerialNo(SerialNoCount) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
                Else
                    If SerialNoCount = 0 Then
                        SerialNo(SerialNoCount) = KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_Param1).Value
                    ElseIf SerialNoCount = 1 Then
                        SerialNo(SerialNoCount) = KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_Param2).Value
                    ElseIf SerialNoCount = 2 Then
                        SerialNo(SerialNoCount) = KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_Param3).Value
                    ElseIf SerialNoCount = 3 Then
                        SerialNo(SerialNoCount) = KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_Param4).Value
                    ElseIf SerialNoCount = 4 Then
                        SerialNo(SerialNoCount) = KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_Param5).Value
                    End If
                End If
            Next
            SqlStr = ""
            ' The 15 columns after GrdColumnerParam each stand for one value of the columner
            ' parameter. Example: if GrdColumnerParam is GrdTag_Param2 and a cell under a column
            ' named X holds 4, SerialNo(1) becomes the prefixed code of X and Qty becomes 4.
            GridColMax = GrdColumnerParam + 15
            For GridCol = GrdColumnerParam + 1 To GridColMax
                If KpGridW1.Grid.Rows(GridRow).Cells(GridCol).Value <> Nothing Then
                    ' Qty has no initializer, so in VB it keeps its value from the previous pass.
                    ' It is set only when GrdColumnerParam equals one of the five parameter
                    ' columns.
                    Dim Qty As Double
                    If GrdColumnerParam = GrdTag_Param1 Then
                        SerialNo(0) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(GridCol).Name, 1, 0, ItemGrpCode)
                        ' Implicit conversion to Double; non-numeric text raises an error that
                        ' jumps to ErrGrid.
                        Qty = KpGridW1.Grid.Rows(GridRow).Cells(GridCol).Value
                    ElseIf GrdColumnerParam = GrdTag_Param2 Then
                        SerialNo(1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(GridCol).Name, 2, 0, ItemGrpCode)
                        Qty = KpGridW1.Grid.Rows(GridRow).Cells(GridCol).Value
                    ElseIf GrdColumnerParam = GrdTag_Param3 Then
                        SerialNo(2) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(GridCol).Name, 3, 0, ItemGrpCode)
                        Qty = KpGridW1.Grid.Rows(GridRow).Cells(GridCol).Value
                    ElseIf GrdColumnerParam = GrdTag_Param4 Then
                        SerialNo(3) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(GridCol).Name, 4, 0, ItemGrpCode)
                        Qty = KpGridW1.Grid.Rows(GridRow).Cells(GridCol).Value
                    ElseIf GrdColumnerParam = GrdTag_Param5 Then
                        SerialNo(4) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(GridCol).Name, 5, 0, ItemGrpCode)
                        Qty = KpGridW1.Grid.Rows(GridRow).Cells(GridCol).Value
                    End If

                    ' Zero quantities produce no record.
                    If Qty <> 0 Then
                        ' The row's MainQty cell is overwritten with each non-zero Qty, so
                        ' afterwards it holds the last one. GridCellEditCalculate runs for that
                        ' column before the insert reads MainQty, AltQty and SubQty from the row.
                        KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_MainQty).Value = Qty
                        GridCellEditCalculate(GrdTag_MainQty)
                        ' A positional insert, so the value order must match the table's column
                        ' order. Quotes are doubled in text values, and numbers are joined as CDbl
                        ' results.
                        SqlStr = "Insert into  FGParameterDetails VALUES ('" & Replace(FormID, "'", "''") & "', 0," & Vchtype & "," & ItemCode & "," & ItemGridSrno & " , " & SerNo & "," & CDbl(KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_MainQty).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_AltQty).Value) & " ," & CDbl(KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_SubQty).Value) & ", " & CDbl(KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_MRP).Value) & ", " & CDbl(KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_SalePrice1).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_SalePrice2).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_SalePrice3).Value) & ",'', '" & Replace(SerialNo(0), "'", "''") & "', '" & Replace(SerialNo(1), "'", "''") & "', '" & Replace(SerialNo(2), "'", "''") & "', '" & Replace(SerialNo(3), "'", "''") & "','" & Replace(SerialNo(4), "'", "''") & "','" & Replace(Convert.ToString(KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_TrackingID).Value), "'", "''") & "', '" & Replace(Convert.ToString(KpGridW1.Grid.Rows(GridRow).Cells(GrdTag_LotNumber).Value), "'", "''") & "',0,0) "
                        Rst = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
                        ' SerNo counts 1, 2, 3 across every record inserted for the whole grid,
                        ' not per grid row.
                        SerNo = SerNo + 1
                    End If
                End If
            Next GridCol
        Next GridRow
        Exit Sub
' Any error ends the save here with a message. The delete and any inserts already run are kept.
ErrGrid:
        MsgBox(Err.Description)

        Exit Sub
    End Sub

    Private Sub LoadGridModify2(ByVal GridRowIndex As Integer)
        Dim Rst As ADODB.Recordset

        Rst = New ADODB.Recordset
        ' Only recalculates; GridRowIndex is not read.
        RecalculateGrid()
    End Sub
    ''' <summary>
    ''' Builds a date literal wrapped in # signs, with one space on each side. Because KPDate is
    ''' ByRef, an unset date is also replaced with the default in the caller's variable.
    ''' </summary>
    Public Function KP_DateQryAccess(ByRef KPDate As Date) As String

        Dim DateQuery As String
        DateQuery = ""
        If KPDate = Nothing Then
            KPDate = "01-Apr-1900"
        End If
        ' MMM gives a month abbreviation, whose text follows the current culture.
        DateQuery = " #" & Format(KPDate, "dd-MMM-yyyy") & "# "
        Return DateQuery
    End Function
    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)
        Dim Indexi As Integer
        Dim Rst As ADODB.Recordset
        Dim SqlStr As String
        Rst = New ADODB.Recordset

        ' Ordering by Srno returns records in the order InsertGridChanges numbered them.
        SqlStr = "SELECT *  FROM FGParameterDetails  where FormID='" & Replace(FormID, "'", "''") & "' and ItemSrno = " & ItemGridSrno & " and vchtype = " & Vchtype & " and ItemCode = " & ItemCode & "   order by Srno "

        Indexi = 0
        Rst = C_EQ.RunTmpSqlQueryReturn(SqlStr, 1)
        ' Each record fills the next grid row starting at 0. No rows are added, so the grid must
        ' already have enough rows, and rows past the last record keep their old values.
        Do While Rst.EOF = False
            ' Parameter codes go back to display names, the reverse of MasterParaName2Code in the
            ' save.
            KpGridW1.Grid.Rows(Indexi).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(Rst.Fields("Para1").Value)
            KpGridW1.Grid.Rows(Indexi).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(Rst.Fields("Para2").Value)
            KpGridW1.Grid.Rows(Indexi).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(Rst.Fields("Para3").Value)
            KpGridW1.Grid.Rows(Indexi).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(Rst.Fields("Para4").Value)
            KpGridW1.Grid.Rows(Indexi).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(Rst.Fields("Para5").Value)
            ' Prices are shown with 2 decimals; the quantities below use the decimal counts
            ' configured for main, alternate and sub units.
            KpGridW1.Grid.Rows(Indexi).Cells(GrdTag_MRP).Value = KPCurrencyFormat(Rst.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(Indexi).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(Rst.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(Indexi).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(Rst.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(Indexi).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(Rst.Fields("SalePrice3").Value, 2)

            KpGridW1.Grid.Rows(Indexi).Cells(GrdTag_MainQty).Value = KPQuantityFormat(Rst.Fields("MainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(Indexi).Cells(GrdTag_AltQty).Value = KPQuantityFormat(Rst.Fields("AltQty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(Indexi).Cells(GrdTag_SubQty).Value = KPQuantityFormat(Rst.Fields("SubQty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(Indexi).Cells(GrdTag_LotNumber).Value = Rst.Fields("LotNo").Value
            KpGridW1.Grid.Rows(Indexi).Cells(GrdTag_TrackingID).Value = Rst.Fields("TrackingID").Value

            Indexi = Indexi + 1
            Rst.MoveNext()
        Loop
        Rst.Close()

        ' Totals are recalculated only after every record has been placed.
        RecalculateGrid()
    End Sub

    Private Sub frmItemPurchaseParameter_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' firstActive stays True after the first activation, so later activations do nothing here.
        If firstActive = True Then
            Exit Sub
        Else
            firstActive = True
        End If
    End Sub

    Private Sub frmItemPurchaseParameter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Resetting to 0 before the dialog means only a 1 set while the dialog is open closes
            ' the form.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            ' The dialog is disposed after each use, so the next Escape shows a new instance.
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
                YesNoClick = 0
            End If
        ElseIf e.KeyCode = Keys.F2 Then
            ' F2 saves through the same handler as the Save button, passing along the key event
            ' arguments.
            cmdSave_Click(sender, e)
        End If
    End Sub
End Class
