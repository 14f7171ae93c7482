' Saves the parameter grid of one voucher item line to the database and then checks the item's
' stored references against what was saved. InsertGridChanges first deletes this line's existing
' parameter detail rows. It then walks every grid row and each of the 15 quantity columns after
' the chosen parameter column, and inserts one VchItemParameterDetails record per non-zero
' quantity. Next it updates or inserts the line's VchBinItem totals from the form's quantity
' labels. Finally it deletes the Method 1 VchItemRef rows for the line when their total or their
' per-row values no longer match the new details.
Imports GALRAZO
Imports ADODB

Partial Public Class frmItemPurchaseParameter2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Relies on form state already set by the caller (FormID, ItemGridSrno, ItemCode, MCCode,
    ''' BinCode, Vchtype, ItemGrpCode, GrdColumnerParam). Any runtime error is passed back to the
    ''' caller through the err label.
    ''' </summary>
    Private Sub InsertGridChanges()
        On Error GoTo err
        Dim tmpConn1 As Recordset
        Dim tmpConn As Recordset
        Dim i As Integer
        ' Holds the quantity of the current matrix cell. It drives both the zero check and the
        ' MainQty value that is inserted.
        Dim tmpParaMC2RefCode As Double
        Dim tmpParaMC2RefCodeMC2 As Double
        ' Both totals stay 0 when their SUM query returns NULL, so "no rows" compares equal to "no
        ' rows".
        Dim tmpMainQtyParent As Double
        Dim tmpMainQtySum As Double
        'Insert Grid Data
        Dim tmpChk As Integer
        Dim tmpMC1 As String
        tmpConn = New Recordset
        tmpConn1 = New Recordset
        ' Running Srno for the inserted detail rows. It starts at 1 and grows only on an actual
        ' insert, so the numbers stay contiguous across all grid rows.
        i = 1
        ' Clears earlier details for this grid line so the loop below rebuilds them from scratch,
        ' rather than adding to them.
        tmpConn1 = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & FormID & "' and  ItemSrno = " & ItemGridSrno & " ", 1)

        If Vchtype = 30 Then
            ' For voucher type 30, RecType 41 references for this line are also cleared before the
            ' rebuild.
            C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where   FormID='" & FormID & "' and RecType=41 and ItemSrNo  In ( " & ItemGridSrno & ")  ", 1)
        End If
        'Insert Item Rate and Qty Details
        For J As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            ' Exits the whole row loop, not just this row, at the first row whose MainQty cell is
            ' empty. Rows below that point are never saved.
            If KpGridW1.Grid.Rows(J).Cells(GrdTag_MainQty).Value = Nothing Then Exit For 'Condition When No QTY
            ' Blank or zero numeric cells are set to "0.00" so the later CDbl conversions get a
            ' number. Discount and Markup are concatenated into the SQL without CDbl, so without
            ' this they could leave an empty slot in the VALUES list.
            If Val(KpGridW1.Grid.Rows(J).Cells(GrdTag_MRP).Value) = 0 Then KpGridW1.Grid.Rows(J).Cells(GrdTag_MRP).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice1).Value) = 0 Then KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice1).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice2).Value) = 0 Then KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice2).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice3).Value) = 0 Then KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice3).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(J).Cells(GrdTag_MainPrice).Value) = 0 Then KpGridW1.Grid.Rows(J).Cells(GrdTag_MainPrice).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(J).Cells(GrdTag_AltPrice).Value) = 0 Then KpGridW1.Grid.Rows(J).Cells(GrdTag_AltPrice).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(J).Cells(GrdTag_SubPrice).Value) = 0 Then KpGridW1.Grid.Rows(J).Cells(GrdTag_SubPrice).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(J).Cells(GrdTag_Discount).Value) = 0 Then KpGridW1.Grid.Rows(J).Cells(GrdTag_Discount).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(J).Cells(GrdTag_Markup).Value) = 0 Then KpGridW1.Grid.Rows(J).Cells(GrdTag_Markup).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(J).Cells(GrdTag_ListPrice).Value) = 0 Then KpGridW1.Grid.Rows(J).Cells(GrdTag_ListPrice).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(J).Cells(GrdTag_Amount).Value) = 0 Then KpGridW1.Grid.Rows(J).Cells(GrdTag_Amount).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(J).Cells(GrdTag_GrdPrice).Value) = 0 Then KpGridW1.Grid.Rows(J).Cells(GrdTag_GrdPrice).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(J).Cells(GrdTag_GrdAmount).Value) = 0 Then KpGridW1.Grid.Rows(J).Cells(GrdTag_GrdAmount).Value = "0.00"
            Dim ParamList(5) As String
            ' For voucher type 30, the Markup cell is overwritten with Wastage, and that value is
            ' what the insert stores.
            If Vchtype = 30 Then KpGridW1.Grid.Rows(J).Cells(GrdTag_Markup).Value = Wastage
            ' The group configuration sets how many parameters apply (SrNo) and which of them are
            ' predefined master parameters.
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            'Predefine Parameter Else Table Parameter
            For P As Integer = 0 To ConfigParam.SrNo - 1
                ' A predefined parameter is stored as the "@#@#@#" marker followed by the master
                ' code looked up from the cell's name. A non-predefined one is stored as the raw
                ' cell text.
                If P = 0 And ConfigParam.Predefine1 = 1 Then
                    ParamList(P) = "@#@#@#" & C_MS.MasterParaName2Code((KpGridW1.Grid.Rows(J).Cells(GrdTag_Param1).Value), 1, 0, ItemGrpCode)
                ElseIf P = 1 And ConfigParam.Predefine2 = 1 Then
                    ParamList(P) = "@#@#@#" & C_MS.MasterParaName2Code((KpGridW1.Grid.Rows(J).Cells(GrdTag_Param2).Value), 2, 0, ItemGrpCode)
                ElseIf P = 2 And ConfigParam.Predefine3 = 1 Then
                    ParamList(P) = "@#@#@#" & C_MS.MasterParaName2Code((KpGridW1.Grid.Rows(J).Cells(GrdTag_Param3).Value), 3, 0, ItemGrpCode)
                ElseIf P = 3 And ConfigParam.Predefine4 = 1 Then
                    ParamList(P) = "@#@#@#" & C_MS.MasterParaName2Code((KpGridW1.Grid.Rows(J).Cells(GrdTag_Param4).Value), 4, 0, ItemGrpCode)
                ElseIf P = 4 And ConfigParam.Predefine5 = 1 Then
                    ParamList(P) = "@#@#@#" & C_MS.MasterParaName2Code((KpGridW1.Grid.Rows(J).Cells(GrdTag_Param5).Value), 5, 0, ItemGrpCode)
                Else
                    If P = 0 Then
                        ParamList(P) = KpGridW1.Grid.Rows(J).Cells(GrdTag_Param1).Value
                    ElseIf P = 1 Then
                        ParamList(P) = KpGridW1.Grid.Rows(J).Cells(GrdTag_Param2).Value
                    ElseIf P = 2 Then
                        ParamList(P) = KpGridW1.Grid.Rows(J).Cells(GrdTag_Param3).Value
                    ElseIf P = 3 Then
                        ParamList(P) = KpGridW1.Grid.Rows(J).Cells(GrdTag_Param4).Value
                    ElseIf P = 4 Then
                        ParamList(P) = KpGridW1.Grid.Rows(J).Cells(GrdTag_Param5).Value
                    End If
                End If
            Next
            ' tmpMC1 is only reset here and is not used again in this method.
            tmpMC1 = ""
            ' The 15 columns after GrdColumnerParam form a matrix of quantities. For example, with
            ' GrdColumnerParam = 10, columns 11 to 25 are read.
            For K As Integer = GrdColumnerParam + 1 To GrdColumnerParam + 15
                If KpGridW1.Grid.Rows(J).Cells(K).Value <> Nothing Then

                    ' For the parameter that is laid out across columns, the value comes from the
                    ' column header name of K, not from the row's own cell. This overrides the
                    ' entry set by the loop above. The cell itself supplies the quantity.
                    If GrdColumnerParam = GrdTag_Param1 Then
                        ParamList(0) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(K).Name, 1, 0, ItemGrpCode)
                        tmpParaMC2RefCodeMC2 = KpGridW1.Grid.Rows(J).Cells(K).Value
                    ElseIf GrdColumnerParam = GrdTag_Param2 Then
                        ParamList(1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(K).Name, 2, 0, ItemGrpCode)
                        tmpParaMC2RefCodeMC2 = KpGridW1.Grid.Rows(J).Cells(K).Value
                    ElseIf GrdColumnerParam = GrdTag_Param3 Then
                        ParamList(2) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(K).Name, 3, 0, ItemGrpCode)
                        tmpParaMC2RefCodeMC2 = KpGridW1.Grid.Rows(J).Cells(K).Value
                    ElseIf GrdColumnerParam = GrdTag_Param4 Then
                        ParamList(3) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(K).Name, 4, 0, ItemGrpCode)
                        tmpParaMC2RefCodeMC2 = KpGridW1.Grid.Rows(J).Cells(K).Value
                    ElseIf GrdColumnerParam = GrdTag_Param5 Then
                        ParamList(4) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(K).Name, 5, 0, ItemGrpCode)
                        tmpParaMC2RefCodeMC2 = KpGridW1.Grid.Rows(J).Cells(K).Value
                    End If
                    ' When no lot number was entered, the tracking number is copied into it and is
                    ' saved as the lot.
                    If KpGridW1.Grid.Rows(J).Cells(GrdTag_LotNumber).Value = Nothing Then KpGridW1.Grid.Rows(J).Cells(GrdTag_LotNumber).Value = KpGridW1.Grid.Rows(J).Cells(GrdTag_TrackingNo).Value
                    ' Zero quantities produce no record and do not advance i.
                    If tmpParaMC2RefCodeMC2 <> 0 Then
                        Dim tmpNepaliDate As String = KP_StringValue(SetDateString_2_NepaliDateString(KpGridW1.Grid.Rows(J).Cells(GrdTag_Date).Value))
                        ' Builds a year range from the financial-year start, such as Y-(Y+1) for a
                        ' start in year Y.
                        Dim tmpFYText As String = KP_StringValue("" & Year(CompanyInfoIxdatix.FYBegin) & "-" & Year(CompanyInfoIxdatix.FYBegin) + 1 & "")
                        ' MainQty is overwritten with this cell's quantity so that the unit
                        ' conversion and the row recalculation below work on it. After the loop,
                        ' the row's MainQty holds the last non-zero matrix quantity.
                        KpGridW1.Grid.Rows(J).Cells(GrdTag_MainQty).Value = tmpParaMC2RefCodeMC2
                        ' The alternate and sub quantity columns mirror the matrix at fixed
                        ' offsets. For K = GrdColumnerParam + 3, the alternate quantity is read
                        ' from column 118 and the sub quantity from column 133.
                        Dim tmpAltQty As Double = KpGridW1.Grid.Rows(J).Cells(K - GrdColumnerParam + 115).Value
                        Dim tmpSubQty As Double = KpGridW1.Grid.Rows(J).Cells(K - GrdColumnerParam + 130).Value
                        ' Only when no alternate quantity was entered is it derived from the main
                        ' quantity. The result is written back to two decimals, and then the row
                        ' and grid totals are recomputed.
                        If tmpAltQty = 0 Then
                            GridCellCalculateAltUnit(GrdTag_MainQty, J, tmpParaMC2RefCodeMC2, tmpAltQty, tmpSubQty)
                            KpGridW1.Grid.Rows(J).Cells(K - GrdColumnerParam + 115).Value = GlobalConstant.KPCurrencyFormat(tmpAltQty, 2)
                            KpGridW1.Grid.Rows(J).Cells(K - GrdColumnerParam + 130).Value = GlobalConstant.KPCurrencyFormat(tmpSubQty, 2)
                            CalRowWise(J)
                            Call RecalculateGrid()

                        End If
                        ' The two inserts differ only in the barcode value: the BCN column when it
                        ' is visible, otherwise BCN_Manual.
                        If KpGridW1.Grid.Rows(J).Cells(GrdTag_BCN).Visible = True Then
                            ' The VALUES list is positional, so its order must match the table's
                            ' column order exactly. Dates are sent as #dd-MMM-yyyy# literals, and
                            ' text fields have their single quotes doubled.
                            tmpConn = C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "' ," & tmpVchCode & "," & Vchtype & ",0,0,'',#" & Format(CDate(KpGridW1.Grid.Rows(J).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#,#" & Format(CDate(KpGridW1.Grid.Rows(J).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "# ,  " & ItemCode & " ," & MCCode & "," & PartyCode & "," & BinCode & "," & ItemGridSrno & " , " & i & ", " & tmpParaMC2RefCodeMC2 & ", " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_MainPrice).Value) & ", " & tmpAltQty & " , " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_AltPrice).Value) & " , " & tmpSubQty & ", " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_SubPrice).Value) & " , " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_MRP).Value) & ", " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice1).Value) & ", " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice2).Value) & ", " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice3).Value) & ", '" & Replace("" & KpGridW1.Grid.Rows(J).Cells(GrdTag_Narration).Value, "'", "''") & "' , '" & Replace(ParamList(0), "'", "''") & "', '" & Replace(ParamList(1), "'", "''") & "', '" & Replace(ParamList(2), "'", "''") & "', '" & Replace(ParamList(3), "'", "''") & "', '" & Replace(ParamList(4), "'", "''") & "', " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_ListPrice).Value) & " , " & KpGridW1.Grid.Rows(J).Cells(GrdTag_Discount).Value & " , " & KpGridW1.Grid.Rows(J).Cells(GrdTag_Markup).Value & " , " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_Amount).Value) & " , '" & Replace("" & KpGridW1.Grid.Rows(J).Cells(GrdTag_BCN).Value, "'", "''") & "', 0, '" & Replace("" & KpGridW1.Grid.Rows(J).Cells(GrdTag_LotNumber).Value, "'", "''") & "', " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(J).Cells(GrdTag_SupplierName).Value, 2, 0) & " , " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_Amount).Value) & ", 0, " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_Amount).Value) & " , " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_GrdPrice).Value) & " , " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_GrdAmount).Value) & " , #" & Format(CDate(KpGridW1.Grid.Rows(J).Cells(GrdTag_ExpDate).Value), "dd-MMM-yyyy") & "# , #" & Format(CDate(KpGridW1.Grid.Rows(J).Cells(GrdTag_ManufDate).Value), "dd-MMM-yyyy") & "# , '" & Replace("" & KpGridW1.Grid.Rows(J).Cells(GrdTag_Batch).Value, "'", "''") & "', " & ProcessCode & "," & WorkingArea & "," & ModeType & "," & MCCode & "," & BinCode & ", '" & Replace("" & KpGridW1.Grid.Rows(J).Cells(GrdTag_TrackingNo).Value, "'", "''") & "'," & tmpNepaliDate & "," & tmpFYText & ",'" & Replace("" & KpGridW1.Grid.Rows(J).Cells(GrdTag_HSNNo).Value, "'", "''") & "'  ) ", 1)
                        Else
                            tmpConn = C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "' ," & tmpVchCode & "," & Vchtype & ",0,0,'',#" & Format(CDate(KpGridW1.Grid.Rows(J).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#,#" & Format(CDate(KpGridW1.Grid.Rows(J).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "# ,  " & ItemCode & " ," & MCCode & "," & PartyCode & "," & BinCode & "," & ItemGridSrno & " , " & i & ", " & tmpParaMC2RefCodeMC2 & ", " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_MainPrice).Value) & ", " & tmpAltQty & " , " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_AltPrice).Value) & " , " & tmpSubQty & ", " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_SubPrice).Value) & " , " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_MRP).Value) & ", " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice1).Value) & ", " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice2).Value) & ", " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_SalePrice3).Value) & ", '" & Replace("" & KpGridW1.Grid.Rows(J).Cells(GrdTag_Narration).Value, "'", "''") & "' , '" & Replace(ParamList(0), "'", "''") & "', '" & Replace(ParamList(1), "'", "''") & "', '" & Replace(ParamList(2), "'", "''") & "', '" & Replace(ParamList(3), "'", "''") & "', '" & Replace(ParamList(4), "'", "''") & "', " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_ListPrice).Value) & " , " & KpGridW1.Grid.Rows(J).Cells(GrdTag_Discount).Value & " , " & KpGridW1.Grid.Rows(J).Cells(GrdTag_Markup).Value & " , " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_Amount).Value) & " , '" & Replace("" & KpGridW1.Grid.Rows(J).Cells(GrdTag_BCN_Manual).Value, "'", "''") & "', 0, '" & Replace("" & KpGridW1.Grid.Rows(J).Cells(GrdTag_LotNumber).Value, "'", "''") & "', " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(J).Cells(GrdTag_SupplierName).Value, 2, 0) & " , " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_Amount).Value) & ", 0, " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_Amount).Value) & " , " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_GrdPrice).Value) & " , " & CDbl(KpGridW1.Grid.Rows(J).Cells(GrdTag_GrdAmount).Value) & " , #" & Format(CDate(KpGridW1.Grid.Rows(J).Cells(GrdTag_ExpDate).Value), "dd-MMM-yyyy") & "# , #" & Format(CDate(KpGridW1.Grid.Rows(J).Cells(GrdTag_ManufDate).Value), "dd-MMM-yyyy") & "# , '" & Replace("" & KpGridW1.Grid.Rows(J).Cells(GrdTag_Batch).Value, "'", "''") & "', " & ProcessCode & "," & WorkingArea & "," & ModeType & "," & MCCode & "," & BinCode & ", '" & Replace("" & KpGridW1.Grid.Rows(J).Cells(GrdTag_TrackingNo).Value, "'", "''") & "'," & tmpNepaliDate & "," & tmpFYText & ",'" & Replace("" & KpGridW1.Grid.Rows(J).Cells(GrdTag_HSNNo).Value, "'", "''") & "') ", 1)
                        End If

                        ' Advances the detail Srno. This is the ParaItemSrno that the reference
                        ' check below matches against.
                        i += 1
                    End If

                End If
            Next
        Next
        'Insert Para Wise Details
        Dim strLocal As String = "Select * from VchBinItem "
        Dim tmpConn1Local As ADODB.Recordset
        ' Looks up this line's bin total row by form, grid line, item, MCCode and BinCode.
        tmpConn1Local = C_EQ.RunTmpSqlQueryReturn(strLocal & " where FormID= '" & FormID & "' and GridSrNo = " & ItemGridSrno & " " & " and ItemCode = " & ItemCode & " and MasterCode1 = " & MCCode & " and MasterCode2 = " & BinCode & " ", 1)
        If tmpConn1Local.RecordCount > 0 Then
            ' The totals come from the form labels, which must hold numeric text or CDbl raises
            ' and the handler rethrows.
            C_EQ.RunTmpSqlQueryExecute("Update VchBinItem set v1=" & CDbl(Me.lblMainQty.Text) & " , v2=" & CDbl(Me.lblAltQty.Text) & " , v3=" & CDbl(Me.lblSubQty.Text) & "" & " where FormID= '" & FormID & "' and GridSrNo = " & ItemGridSrno & " " & " and ItemCode = " & ItemCode & " and MasterCode1 = " & MCCode & " and MasterCode2 = " & BinCode & " ", 1)
        Else
            ' A new row places MasterMC2BinDefCode(MCCode) in the slot where the lookup above
            ' compares BinCode, and fills v1 to v4 from the labels.
            Dim strUpdate As String = "Insert into  VchBinItem VALUES ('" & FormID & "' ," & ItemGridSrno & ",1," & ItemCode & " ," & MCCode & "," & C_MS.MasterMC2BinDefCode(MCCode) & ",0," & CDbl(Me.lblMainQty.Text) & "," & CDbl(Me.lblAltQty.Text) & "," & CDbl(Me.lblSubQty.Text) & "," & CDbl(Me.lblAmount.Text) & ",0," & CDbl(Me.lblAmount.Text) & ",0,0) "
            C_EQ.RunTmpSqlQueryExecute(strUpdate, 1)
        End If

        Dim tmpConnRef As Recordset
        ' The reference total is taken as an absolute value. For example, a sum of -12 becomes 12,
        ' so sign differences alone never count as a mismatch.
        tmpConnRef = C_EQ.RunTmpSqlQueryReturn("Select sum(MainQty) as tmpRefMain  from VchItemRef where  FormID = '" & FormID & "' and Method = 1 and ItemCode = " & ItemCode & " and ItemSrNo = " & ItemGridSrno, 1)

        If Not IsDBNull(tmpConnRef.Fields("tmpRefMain").Value) Then
            If tmpConnRef.Fields("tmpRefMain").Value < 0 Then tmpMainQtySum = tmpConnRef.Fields("tmpRefMain").Value * -1
            If tmpConnRef.Fields("tmpRefMain").Value > 0 Then tmpMainQtySum = tmpConnRef.Fields("tmpRefMain").Value
        End If
        Dim tmpConnParam As Recordset
        ' Sums the details just inserted, again made positive, for comparison with the reference
        ' total.
        tmpConnParam = C_EQ.RunTmpSqlQueryReturn("Select sum(MainQty) as tmpRefMain  from VchItemParameterDetails where  FormID = '" & FormID & "' and  ItemCode = " & ItemCode & " and ItemSrNo = " & ItemGridSrno, 1)
        If Not IsDBNull(tmpConnParam.Fields("tmpRefMain").Value) Then
            If tmpConnParam.Fields("tmpRefMain").Value < 0 Then tmpMainQtyParent = tmpConnParam.Fields("tmpRefMain").Value * -1
            If tmpConnParam.Fields("tmpRefMain").Value > 0 Then tmpMainQtyParent = tmpConnParam.Fields("tmpRefMain").Value
        End If
        ' When the totals differ, all Method 1 references for the line are dropped. For example,
        ' references totalling 10 against details totalling 12 are deleted.
        If tmpMainQtyParent <> tmpMainQtySum Then
            tmpConnRef = C_EQ.RunTmpSqlQueryReturn("delete  from VchItemRef where  FormID = '" & FormID & "' and Method = 1 and ItemCode = " & ItemCode & " and ItemSrNo = " & ItemGridSrno, 1)
        End If

        ' With matching totals, each reference is checked in ParaItemSrno order against the detail
        ' row that has the same Srno.
        tmpConnRef = C_EQ.RunTmpSqlQueryReturn("Select * from VchItemRef where  FormID = '" & FormID & "' and Method = 1 and ItemCode = " & ItemCode & " and ItemSrNo = " & ItemGridSrno & " order by ParaItemSrno", 1)
        While tmpConnRef.EOF = False
            tmpConn1 = C_EQ.RunTmpSqlQueryReturn("Select * from VchItemParameterDetails where  FormID = '" & FormID & "' and ItemCode = " & ItemCode & " and ItemSrNo = " & ItemGridSrno & " and Srno = " & tmpConnRef.Fields("ParaItemSrno").Value & " ", 1)
            ' A difference in quantity, any of the five parameters, or v4/v5/v6 against
            ' ProcessCode/WorkingArea/ModeType counts as a mismatch. If no detail row has that
            ' Srno, reading its fields raises an error, which goes to the handler.
            If (tmpConnRef.Fields("MainQty").Value <> tmpConn1.Fields("MainQty").Value) Or (tmpConnRef.Fields("Para1").Value <> tmpConn1.Fields("Para1").Value) Or (tmpConnRef.Fields("Para2").Value <> tmpConn1.Fields("Para2").Value) Or (tmpConnRef.Fields("Para3").Value <> tmpConn1.Fields("Para3").Value) Or (tmpConnRef.Fields("Para4").Value <> tmpConn1.Fields("Para4").Value) Or (tmpConnRef.Fields("Para5").Value <> tmpConn1.Fields("Para5").Value) Or (tmpConnRef.Fields("v4").Value <> tmpConn1.Fields("ProcessCode").Value) Or (tmpConnRef.Fields("v4").Value <> tmpConn1.Fields("ProcessCode").Value) Or (tmpConnRef.Fields("v5").Value <> tmpConn1.Fields("WorkingArea").Value) Or (tmpConnRef.Fields("v6").Value <> tmpConn1.Fields("ModeType").Value) Then
                ' One mismatching row invalidates every Method 1 reference of the line, not just
                ' that row.
                tmpConnRef = C_EQ.RunTmpSqlQueryReturn("delete  from VchItemRef where  FormID = '" & FormID & "' and Method = 1 and ItemCode = " & ItemCode & " and ItemSrNo = " & ItemGridSrno, 1)
                ' Returns at once, because tmpConnRef now holds the delete's result rather than
                ' the reference rows being walked.
                Exit Sub
            End If
            tmpConnRef.MoveNext()
        End While
        Exit Sub
' Rethrows with the original number, source and description. Rows already deleted or inserted in
' this call are not undone here.
err:
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Sub

End Class
