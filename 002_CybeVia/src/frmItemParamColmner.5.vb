' Rebuilds the ItemParameterDetails rows for the current bin from the grid on this form. It first
' deletes every stored row for BinCode, then walks the grid rows. For each row it checks the
' parameter cells, fills blank prices, and works out a per-unit rate from Amount and MainQty. It
' then writes one database row for each of the 15 columnar cells after GrdColumnerParam that holds
' a non-zero quantity. In each written row, the parameter slot that matches GrdColumnerParam is
' replaced by the code for that column's name. SqlText prepares every text value placed inside
' quotes in the SQL.
Partial Public Class frmItemParamColmner
    Inherits System.Windows.Forms.Form


    Private Sub InsertGridChanges()

        ' Any runtime error jumps to ErrorGen, which shows the error and ends the sub. The delete
        ' and any inserts already run stay in place.
        On Error GoTo ErrorGen
        Dim Qty As Double
        Dim AltQty As Double
        Dim SubQty As Double
        Dim TotalQty As Double
        Dim Stitem As Double
        Dim Sample As Double
        Dim Scheme As Double
        Dim BCN_SP_Rate As Double

        Dim mCount As Integer


        Dim RstDemo As ADODB.Recordset
        RstDemo = New ADODB.Recordset
        mCount = 1

        ' Clears all existing detail rows for this bin before anything is inserted, so the loop
        ' writes the full set again. BinCode is placed in the SQL without quotes.
        RstDemo = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  ItemParameterDetails where  bincode = " & BinCode & " ", 1)

        For J As Int32 = 0 To KpGridW1.Grid.Rows.Count - 1

            ' A visible parameter column with no value in this row ends the whole sub, not just
            ' this row. The delete and all inserts for earlier rows remain, and later rows are not
            ' written.
            If KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True And KpGridW1.Grid.Rows(J).Cells(GrdTag_Param1).Value = Nothing Then
                Exit Sub
            End If
            If KpGridW1.Grid.Columns(GrdTag_Param2).Visible = True And KpGridW1.Grid.Rows(J).Cells(GrdTag_Param2).Value = Nothing Then
                Exit Sub
            End If
            If KpGridW1.Grid.Columns(GrdTag_Param3).Visible = True And KpGridW1.Grid.Rows(J).Cells(GrdTag_Param3).Value = Nothing Then
                Exit Sub
            End If

            If KpGridW1.Grid.Columns(GrdTag_Param4).Visible = True And KpGridW1.Grid.Rows(J).Cells(GrdTag_Param4).Value = Nothing Then
                Exit Sub
            End If
            If KpGridW1.Grid.Columns(GrdTag_Param5).Visible = True And KpGridW1.Grid.Rows(J).Cells(GrdTag_Param5).Value = Nothing Then
                Exit Sub
            End If

            ' When the manual BCN column is shown, its value replaces the BCN cell, so the insert
            ' below writes the manual entry.
            If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                KpGridW1.Grid.Rows(J).Cells(GrdTag_BCN).Value = KpGridW1.Grid.Rows(J).Cells(GrdTag_BCN_Manual).Value
            End If
            ' Val returns 0 for blank or non-numeric text, so any such price cell becomes "0.00".
            ' This lets the CDbl calls in the insert convert it.
            If Val(KpGridW1.Grid.Rows(J).Cells(GrdTag_MRP).Value) = 0 Then
                KpGridW1.Grid.Rows(J).Cells(GrdTag_MRP).Value = "0.00"
            End If
            If Val(KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice1).Value) = 0 Then
                KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice1).Value = "0.00"
            End If
            If Val(KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice2).Value) = 0 Then
                KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice2).Value = "0.00"
            End If
            If Val(KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice3).Value) = 0 Then
                KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice3).Value = "0.00"
            End If
            ' SubQty, AltQty, Stitem, Qty, Sample and Scheme are never changed after this reset,
            ' so they are always written as 0.
            SubQty = 0
            AltQty = 0
            Stitem = 0
            Qty = 0
            Sample = 0
            Scheme = 0
            BCN_SP_Rate = 0
            TotalQty = 0
            TotalQty = KpGridW1.Grid.Rows(J).Cells(GrdTag_MainQty).Value
            If Val(KpGridW1.Grid.Rows(J).Cells(GrdTag_Amount).Value) = 0 Then
                KpGridW1.Grid.Rows(J).Cells(GrdTag_Amount).Value = "0.00"
            End If
            BCN_SP_Rate = KpGridW1.Grid.Rows(J).Cells(GrdTag_Amount).Value
            ' The rate is the amount per unit. For example, Amount 500 and MainQty 4 give 125. If
            ' MainQty is 0, the rate stays at the whole amount, 500.
            If TotalQty <> 0 Then
                BCN_SP_Rate = BCN_SP_Rate / TotalQty
            End If


            Dim ParaStr(5) As String

            ' Configuration is loaded again for each grid row with the same ItemGrpCode. SrNo sets
            ' how many parameter slots are filled. Slots at or above SrNo stay Nothing, which
            ' SqlText turns into empty text.
            ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)

            For i As Int32 = 0 To ConfigParam.SrNo - 1
                ' A predefined parameter is stored as the "@#@#@#" marker followed by the code
                ' that MasterParaName2Code returns for the cell text. A parameter that is not
                ' predefined is stored as the raw cell text.
                If i = 0 And ConfigParam.Predefine1 = 1 Then
                    ParaStr(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(J).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
                ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then
                    ParaStr(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(J).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)

                ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then
                    ParaStr(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(J).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)

                ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then
                    ParaStr(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(J).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)

                ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then
                    ParaStr(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(J).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
                Else
                    If i = 0 Then
                        ParaStr(i) = KpGridW1.Grid.Rows(J).Cells(GrdTag_Param1).Value
                    ElseIf i = 1 Then
                        ParaStr(i) = KpGridW1.Grid.Rows(J).Cells(GrdTag_Param2).Value
                    ElseIf i = 2 Then
                        ParaStr(i) = KpGridW1.Grid.Rows(J).Cells(GrdTag_Param3).Value
                    ElseIf i = 3 Then
                        ParaStr(i) = KpGridW1.Grid.Rows(J).Cells(GrdTag_Param4).Value
                    ElseIf i = 4 Then
                        ParaStr(i) = KpGridW1.Grid.Rows(J).Cells(GrdTag_Param5).Value
                    End If
                End If
            Next
            Dim ColStrValue As String
            ColStrValue = ""

            ' Each of the 15 columns after GrdColumnerParam stands for one value of that
            ' parameter, named by the column, and its cell holds a quantity. For example, if
            ' GrdColumnerParam is GrdTag_Param2 and column "M" holds 3 with a rate of 125,
            ' ParaStr(1) becomes the marker plus the code for "M", and the amount is 375. The slot
            ' is overwritten for each column, so each inserted row carries its own column's code.
            For i As Int32 = GrdColumnerParam + 1 To GrdColumnerParam + 15
                If KpGridW1.Grid.Rows(J).Cells(i).Value <> Nothing And KpGridW1.Grid.Columns(i).Visible = True Then
                    Dim DoubleColValue As Double = 0
                    Dim ColVal As Double
                    If GrdColumnerParam = GrdTag_Param1 Then
                        ParaStr(0) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(i).Name, 1, 0, ItemGrpCode)
                        ColVal = KpGridW1.Grid.Rows(J).Cells(i).Value
                    ElseIf GrdColumnerParam = GrdTag_Param2 Then
                        ParaStr(1) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(i).Name, 2, 0, ItemGrpCode)
                        ColVal = KpGridW1.Grid.Rows(J).Cells(i).Value
                    ElseIf GrdColumnerParam = GrdTag_Param3 Then
                        ParaStr(2) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(i).Name, 3, 0, ItemGrpCode)
                        ColVal = KpGridW1.Grid.Rows(J).Cells(i).Value
                    ElseIf GrdColumnerParam = GrdTag_Param4 Then
                        ParaStr(3) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(i).Name, 4, 0, ItemGrpCode)
                        ColVal = KpGridW1.Grid.Rows(J).Cells(i).Value
                    ElseIf GrdColumnerParam = GrdTag_Param5 Then
                        ParaStr(4) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(i).Name, 5, 0, ItemGrpCode)
                        ColVal = KpGridW1.Grid.Rows(J).Cells(i).Value
                    End If
                    DoubleColValue = BCN_SP_Rate * ColVal

                    ' For a Double, comparing with Nothing is a comparison with 0, so a zero
                    ' quantity writes no row and does not advance mCount.
                    If ColVal <> Nothing Then

                        ' The VALUES list is positional, so its order must match the column order
                        ' of ItemParameterDetails. Text values pass through SqlText, while numbers
                        ' are joined in directly. Dates are written as #-delimited dd-MMM-yyyy
                        ' literals. DoubleColValue fills several amount slots. The supplier name
                        ' is converted to its code. An ExpDate or ManufDate cell that CDate cannot
                        ' convert raises an error and jumps to ErrorGen.
                        RstDemo = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  ItemParameterDetails VALUES ( 0,0,0,0,'',#" & Format(Dated, "dd-MMM-yyyy") & "#,#" & Format(Dated, "dd-MMM-yyyy") & "# ,  0 ," & MCCode & "," & 0 & "," & BinCode & "," & BinSrno & " , " & mCount & ", " & ColVal & ", " & SubQty & ", " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_AltQty).Value) & " , " & AltQty & " , " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_SubQty).Value) & ", " & Stitem & " , " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_MRP).Value) & ", " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice1).Value) & ", " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice2).Value) & ", " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice3).Value) & ", '" & SqlText(KpGridW1.Grid.Rows(J).Cells(GrdTag_Narration).Value) & "' , '" & SqlText(ParaStr(0)) & "', '" & SqlText(ParaStr(1)) & "', '" & SqlText(ParaStr(2)) & "', '" & SqlText(ParaStr(3)) & "', '" & SqlText(ParaStr(4)) & "', " & Scheme & " , " & Qty & " , " & Sample & " , " & DoubleColValue & " , '" & SqlText(KpGridW1.Grid.Rows(J).Cells(GrdTag_BCN).Value) & "', 0, '" & SqlText(KpGridW1.Grid.Rows(J).Cells(GrdTag_LotNumber).Value) & "', " & GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(J).Cells(GrdTag_SupplierName).Value, 2, 0) & ", " & DoubleColValue & ",0, " & DoubleColValue & ",0," & DoubleColValue & "   , #" & Format(CDate(KpGridW1.Grid.Rows(J).Cells(GrdTag_ExpDate).Value), "dd-MMM-yyyy") & "# , #" & Format(CDate(KpGridW1.Grid.Rows(J).Cells(GrdTag_ManufDate).Value), "dd-MMM-yyyy") & "# , '" & SqlText(KpGridW1.Grid.Rows(J).Cells(GrdTag_Batch).Value) & "',0,0,0," & MCCode & "," & BinCode & ",'','','" & SqlText(KpGridW1.Grid.Rows(J).Cells(GrdTag_HSNNO).Value) & "','" & SqlText(KpGridW1.Grid.Rows(J).Cells(GrdTag_TrackingNo).Value) & "' ) ", 1)
                        ' Numbers the inserted rows 1, 2, 3 and so on across all grid rows of the
                        ' bin, not per grid row.
                        mCount += 1
                    End If
                End If
            Next

        Next

        Exit Sub

ErrorGen:
        MsgBox(Err.Description)
    End Sub

    ''' <summary>
    ''' Concatenating "" turns Nothing into empty text. Doubling single quotes keeps the value
    ''' inside its quoted SQL literal, so it's becomes it''s.
    ''' </summary>
    Private Function SqlText(ByVal Value As Object) As String
        Return CStr(Value & "").Replace("'", "''")
    End Function

End Class
