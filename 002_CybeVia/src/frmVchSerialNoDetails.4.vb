' Saves the serial-number grid for one voucher item line into VchItemSerialNumer, and checks
' whether a serial number's quantity in ItemSerialNumer nets to zero. InsertGridChanges first
' deletes the rows already stored for the current FormID, item line (ItemGridSrno) and bin, then
' inserts one row per grid row up to the first row without a serial number. It then recomputes
' SrNoAvgPrice from the stored rows, using the price column chosen by VchSalePriceOption. Both
' methods read form-level state such as FormID, ItemCode, BINCode and the conversion factors, and
' send their SQL through C_EQ.
Partial Public Class frmVchSerialNoDetails
    Inherits System.Windows.Forms.Form





#Region "only 2 Place"

#End Region

    'grid Column Tag

    Private Function InsertCheckGridChanges_SoldSRNo(ByRef rowIndex As Integer, ByRef StartingNumber As String) As Boolean
        ' Any runtime error jumps to the empty handler, so the function returns whatever result
        ' was set before the failure, which is False in most paths.
        On Error GoTo err_exit
        Dim sql As String
        Dim RS2 As New ADODB.Recordset

        ' The default is False. Only an exact zero sum below turns it True.
        InsertCheckGridChanges_SoldSRNo = False

        ' MsgBoxString is reset on every call, whatever the outcome.
        MsgBoxString = 0

        Dim RS1 As New ADODB.Recordset
        Dim I As Integer
        I = rowIndex

        ' Sums MainQty over every ItemSerialNumer row for this serial. Single quotes in the serial
        ' are doubled so the literal stays intact.
        sql = "select  sum (MainQty) as M FROM ItemSerialNumer where SerialNo = '" & Replace(StartingNumber, "'", "''") & "'"
        RS2 = C_EQ.RunSqlQueryReturn(sql, 1)

        ' SUM yields Null when no row matches, so an unknown serial gives False. For example, rows
        ' with MainQty 1 and -1 sum to 0 and give True, while a lone row with 1 gives 1 and stays
        ' False.
        If IsDBNull(RS2("M").Value) = True Then
            InsertCheckGridChanges_SoldSRNo = False
        Else
            If RS2("M").Value = 0 Then
                InsertCheckGridChanges_SoldSRNo = True

            End If

        End If
        RS2.Close()

        Exit Function
' The handler is empty, so an error skips RS2.Close and the function falls through to End Function
' with its current result.
err_exit:


    End Function

    Private Sub InsertGridChanges()
        On Error GoTo err_exit

        Dim sql As String


        Dim sv_QrySrNo As List(Of NewGlobalConstant.Galaxy)
        Dim StrVchSlNoQry As String
        Dim RS As ADODB.Recordset
        Dim iV As Integer
        Dim S As Integer

        RS = New ADODB.Recordset
        Dim TMs As String()
        ' The delete is scoped to this FormID, item line and bin, so saving again replaces the
        ' earlier serial rows instead of duplicating them. FormID has its quotes doubled, while
        ' ItemGridSrno and BINCode are pasted in as they are.
        TMs = {"Delete from  VchItemSerialNumer where  FormID = '", Replace(FormID, "'", "''"), "' and  VchItemSN = ", ItemGridSrno, " and  bincode  = ", BINCode}

        RS = C_EQ.RunTmpSqlQueryExecute(String.Concat(TMs), 1)

        ' Rows are processed top-down. A serial cell equal to Nothing ends the loop, so any filled
        ' rows below a gap are not saved.
        For iV = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(iV).Cells(GrdTag_SerialNum).Value = Nothing Then
                Exit For
            Else
                ' Zero or non-numeric prices are written back into the grid as "0.00", so the CDbl
                ' conversions further down always get a number.
                If Val(KpGridW1.Grid.Rows(iV).Cells(GrdTag_MRP).Value) = 0 Then KpGridW1.Grid.Rows(iV).Cells(GrdTag_MRP).Value = "0.00"
                If (Val(KpGridW1.Grid.Rows(iV).Cells(GrdTag_SalePrice1).Value)) = 0 Then KpGridW1.Grid.Rows(iV).Cells(GrdTag_SalePrice1).Value = "0.00"
                If (Val(KpGridW1.Grid.Rows(iV).Cells(GrdTag_SalePrice2).Value)) = 0 Then KpGridW1.Grid.Rows(iV).Cells(GrdTag_SalePrice2).Value = "0.00"
                If Val(KpGridW1.Grid.Rows(iV).Cells(GrdTag_SalePrice3).Value) = 0 Then KpGridW1.Grid.Rows(iV).Cells(GrdTag_SalePrice3).Value = "0.00"
                ' A zero alternate or sub quantity is replaced by the item's conversion factor
                ' before saving. The grid itself is updated too, not just the stored row.
                If KpGridW1.Grid.Rows(iV).Cells(GrdTag_AltQty).Value = 0 Then KpGridW1.Grid.Rows(iV).Cells(GrdTag_AltQty).Value = AltConfactorValue
                If KpGridW1.Grid.Rows(iV).Cells(GrdTag_SubQty).Value = 0 Then KpGridW1.Grid.Rows(iV).Cells(GrdTag_SubQty).Value = SubConFactorValue
                ' A fresh column/value list is built for each row. Its order decides both the
                ' column list and the value list of the INSERT.
                sv_QrySrNo = New List(Of NewGlobalConstant.Galaxy)

                ' String fields go through KP_StringValue while numbers go in raw, because
                ' ColumnValue is concatenated into the SQL text unchanged.
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("FormID ", NewGlobalConstant.KP_StringValue(FormID)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("VchCode", tmpVchCode))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("VchType", VchType))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("VchNo", NewGlobalConstant.KP_StringValue("")))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("VchItemSN", ItemGridSrno))
                ' The serial date cell is converted by SetDateString_2_DateDDMM and then formatted
                ' by KP_DateQry for the query.
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Dated", GlobalVariables.KP_DateQry(GlobalConstant.SetDateString_2_DateDDMM(KpGridW1.Grid.Rows(iV).Cells(GrdTag_SerialDate).Value, False), 0)))

                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("ItemCode", ItemCode))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("MCCode", MCCode))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("BinCode", BINCode))
                ' GridSN is one-based, so the first grid row is stored as 1.
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("GridSN", iV + 1))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("SerialNo", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(iV).Cells(GrdTag_SerialNum).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("AutoSrNo", Val(KpGridW1.Grid.Rows(iV).Cells(GrdTag_AutoSrno).Value)))

                ' MonthVal is the month of the company's financial-year start, not the serial
                ' date.
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("MonthVal", Month(NewGlobalConstant.CompanyInfoIxdatix.FYBegin)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("WarrantyMonth", WarrantyMonth))
                ' Each serial row counts as exactly one main unit.
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("MainQty", 1.0))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("AltQty", CDbl(KpGridW1.Grid.Rows(iV).Cells(GrdTag_AltQty).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("SubQty", CDbl(KpGridW1.Grid.Rows(iV).Cells(GrdTag_SubQty).Value)))

                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("MRP", CDbl(KpGridW1.Grid.Rows(iV).Cells(GrdTag_MRP).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("SalePrice1", CDbl(KpGridW1.Grid.Rows(iV).Cells(GrdTag_SalePrice1).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("SalePrice2", CDbl(KpGridW1.Grid.Rows(iV).Cells(GrdTag_SalePrice2).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("SalePrice3", CDbl(KpGridW1.Grid.Rows(iV).Cells(GrdTag_SalePrice3).Value)))

                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Des1", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(iV).Cells(GrdTag_Desc1).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Des2", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(iV).Cells(GrdTag_Desc2).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Des3", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(iV).Cells(GrdTag_Desc3).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Des4", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(iV).Cells(GrdTag_Desc4).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Des5", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(iV).Cells(GrdTag_Desc5).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Des6", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(iV).Cells(GrdTag_Desc6).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Des7", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(iV).Cells(GrdTag_Desc7).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Des8", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(iV).Cells(GrdTag_Desc8).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Des9", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(iV).Cells(GrdTag_Desc9).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Des10", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(iV).Cells(GrdTag_Desc10).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Des11", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(iV).Cells(GrdTag_Desc11).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Des12", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(iV).Cells(GrdTag_Desc12).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Des13", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(iV).Cells(GrdTag_Desc13).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Des14", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(iV).Cells(GrdTag_Desc14).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Des15", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(iV).Cells(GrdTag_Desc15).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Des16", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(iV).Cells(GrdTag_Desc16).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Des17", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(iV).Cells(GrdTag_Desc17).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Des18", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(iV).Cells(GrdTag_Desc18).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Des19", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(iV).Cells(GrdTag_Desc19).Value)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Des20", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(iV).Cells(GrdTag_Desc20).Value)))

                ' V1 to V5 are always stored as zero from this screen.
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("V1", NewGlobalConstant.KP_DoubleValue(0, 0)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("V2", NewGlobalConstant.KP_DoubleValue(0, 0)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("V3", NewGlobalConstant.KP_DoubleValue(0, 0)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("V4", NewGlobalConstant.KP_DoubleValue(0, 0)))
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("V5", NewGlobalConstant.KP_DoubleValue(0, 0)))
                ' The supplier column holds the name shown in the grid, and MasterName2Code
                ' converts it to its stored code.
                sv_QrySrNo.Add(New NewGlobalConstant.Galaxy("Supplier", C_MS.MasterName2Code(KpGridW1.Grid.Rows(iV).Cells(GrdTag_Supplier).Value, 2)))

                StrVchSlNoQry = ""
                StrVchSlNoQry = " INSERT INTO VchItemSerialNumer ("

                ' Column names are joined with commas. The second pass below walks the same list,
                ' so each value lines up with its column.
                For S = 0 To sv_QrySrNo.Count - 1
                    If S > 0 Then
                        StrVchSlNoQry &= ","
                    End If
                    StrVchSlNoQry &= sv_QrySrNo(S).ColumnName
                Next
                StrVchSlNoQry &= ") values ( "
                For S = 0 To sv_QrySrNo.Count - 1
                    If S > 0 Then
                        StrVchSlNoQry &= ","
                    End If
                    StrVchSlNoQry &= sv_QrySrNo(S).ColumnValue
                Next
                StrVchSlNoQry &= " )"

                ' Each row is inserted on its own call. If a later row fails, the handler ends the
                ' sub and leaves the earlier rows inserted.
                C_EQ.RunTmpSqlQueryExecute(StrVchSlNoQry, 1)
            End If
        Next iV

        ' The average is sum divided by count over all rows for this FormID and item line, without
        ' a bin filter. For example, prices 100, 120 and 140 give 360 / 3 = 120. Option 0 reads
        ' SalePrice1, 1 reads SalePrice2, and 2 reads SalePrice3. Any other option leaves
        ' SrNoAvgPrice untouched.
        If VchSalePriceOption = 0 Then
            sql = "SELECT sum(SalePrice1)/ count(VchItemSN)  as AvgPrice from VchItemSerialNumer where  FormID = '" & Replace(FormID, "'", "''") & "' and  VchItemSN = " & ItemGridSrno & ""
            RS = C_EQ.RunTmpSqlQueryExecute(sql, 1)
            ' With no matching rows the sum is Null, and SrNoAvgPrice keeps its previous value.
            If Not IsDBNull(RS.Fields("AvgPrice").Value) Then
                SrNoAvgPrice = RS.Fields("AvgPrice").Value()
            End If

        ElseIf VchSalePriceOption = 1 Then
            sql = "SELECT sum(SalePrice2)/ count(VchItemSN)  as AvgPrice from VchItemSerialNumer where  FormID = '" & Replace(FormID, "'", "''") & "' and  VchItemSN = " & ItemGridSrno & ""
            RS = C_EQ.RunTmpSqlQueryExecute(sql, 1)
            If Not IsDBNull(RS.Fields("AvgPrice").Value) Then
                SrNoAvgPrice = RS.Fields("AvgPrice").Value()
            End If
        ElseIf VchSalePriceOption = 2 Then
            sql = "SELECT sum(SalePrice3)/ count(VchItemSN)  as AvgPrice  from VchItemSerialNumer where  FormID = '" & Replace(FormID, "'", "''") & "' and  VchItemSN = " & ItemGridSrno & ""
            RS = C_EQ.RunTmpSqlQueryExecute(sql, 1)
            If Not IsDBNull(RS.Fields("AvgPrice").Value) Then
                SrNoAvgPrice = RS.Fields("AvgPrice").Value()
            End If

        End If

        Exit Sub
' The empty handler swallows any error, so the caller gets no signal that the save or the average
' was cut short.
err_exit:

    End Sub
End Class
