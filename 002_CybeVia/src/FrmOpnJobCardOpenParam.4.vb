' Saves the job-card parameter grid into the OpenJobCardOpnParam table and loads it back, so a
' grid can be written out and restored. InsertGridChanges empties the table, then writes one
' record per grid row in order, giving each the row position plus one as Srno. LoadGridModify
' reads the table ordered by Srno, so each record returns to the grid row it came from, and then
' calls RecalculateGrid. Both methods use the form's grid column tags, and the insert also uses
' form-level values such as ItemCode, PartyCode, Vchtype and the unit names. The Activated handler
' only sets the firstActive flag.
Partial Public Class FrmOpnJobCardOpenParam
    Inherits System.Windows.Forms.Form

    Private Sub InsertGridChanges()
        ' Any runtime error jumps to err1, which ends the method without a message, so rows
        ' inserted before the failure stay in the table and later rows are skipped.
        On Error GoTo err1
        Dim Result As Boolean
        Dim xsql As String, tmpSql As String
        Dim j As Integer
        Dim AdoRs As New ADODB.Recordset, AdoRsTmp As New ADODB.Recordset
        Dim ParameterCode() As String
        Dim BatchNo, StockCode As Long, rs As Integer

        ' Every run starts from an empty table, so the table holds only the rows saved by the
        ' latest call.
        AdoRs = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  OpenJobCardOpnParam", 1)

        For j = 0 To KpGridW1.Grid.Rows.Count - 1
            ' The first row whose five parameter cells are all Nothing ends the save, so rows
            ' below a fully blank row are never written.
            If KpGridW1.Grid.Rows(j).Cells(GrdTag_Param1).Value = Nothing And KpGridW1.Grid.Rows(j).Cells(GrdTag_Param2).Value = Nothing And KpGridW1.Grid.Rows(j).Cells(GrdTag_Param3).Value = Nothing And KpGridW1.Grid.Rows(j).Cells(GrdTag_Param4).Value = Nothing And KpGridW1.Grid.Rows(j).Cells(GrdTag_Param5).Value = Nothing Then Exit For

            'How to Take care of Blank Values

            If Val(KpGridW1.Grid.Rows(j).Cells(GrdTag_MRP).Value) = 0 Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_MRP).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(j).Cells(GrdTag_SalePrice1).Value) = 0 Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_SalePrice1).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(j).Cells(GrdTag_SalePrice2).Value) = 0 Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_SalePrice2).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(j).Cells(GrdTag_SalePrice3).Value) = 0 Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_SalePrice3).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(j).Cells(GrdTag_MainPrice).Value) = 0 Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_MainPrice).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(j).Cells(GrdTag_AltPrice).Value) = 0 Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_AltPrice).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(j).Cells(GrdTag_SubPrice).Value) = 0 Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_SubPrice).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(j).Cells(GrdTag_Amount).Value) = 0 Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_Amount).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(j).Cells(GrdTag_GrdPrice).Value) = 0 Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_GrdPrice).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(j).Cells(GrdTag_GrdAmount).Value) = 0 Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_GrdAmount).Value = "0.00"
            End If

            ' Re-dimensioned for every row, giving six empty slots (0 to 5) and clearing codes
            ' from the previous row. Any slot the config loop does not fill is joined into the SQL
            ' as empty text.
            ReDim ParameterCode(5)

            ' Blank quantities are set to "0" so the CDbl tests below do not fail and the zero
            ' checks skip the division.
            If Trim(Convert.ToString(KpGridW1.Grid.Rows(j).Cells(GrdTag_MainQty).Value)) = "" Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_MainQty).Value = "0"
            End If
            If Trim(Convert.ToString(KpGridW1.Grid.Rows(j).Cells(GrdTag_AltQty).Value)) = "" Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_AltQty).Value = "0"
            End If
            If Trim(Convert.ToString(KpGridW1.Grid.Rows(j).Cells(GrdTag_SubQty).Value)) = "" Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_SubQty).Value = "0"
            End If

            ' Unit prices come from the row amount divided by each non-zero quantity. For example,
            ' GrdAmount 100 with MainQty 4 gives MainPrice 25, and AltQty 0 leaves AltPrice as it
            ' was. These prices stay in the grid only, because the insert writes GrdPrice to the
            ' Price column.
            If CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_MainQty).Value) <> 0 Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_MainPrice).Value = CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_GrdAmount).Value) / CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_MainQty).Value)
            End If
            If CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_AltQty).Value) <> 0 Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_AltPrice).Value = CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_GrdAmount).Value) / CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_AltQty).Value)
            End If
            If CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_SubQty).Value) <> 0 Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_SubPrice).Value = CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_GrdAmount).Value) / CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_SubQty).Value)
            End If


            ' The config for ItemGrpCode is loaded again for every row. SrNo limits how many of
            ' the five parameter slots are filled.
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

            For rs = 0 To ConfigParam.SrNo - 1

                ' For slot n (0 to 4), if the matching PredefineN flag is 1, the cell text goes
                ' through MasterParaName2Code with parameter number n+1 and gets the "@#@#@#"
                ' prefix. Otherwise the raw cell value is stored. If SrNo is above 5, the extra
                ' passes match no branch and assign nothing.
                If rs = 0 And ConfigParam.Predefine1 = 1 Then
                    ParameterCode(rs) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(j).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
                ElseIf rs = 1 And ConfigParam.Predefine2 = 1 Then
                    ParameterCode(rs) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(j).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)
                ElseIf rs = 2 And ConfigParam.Predefine3 = 1 Then
                    ParameterCode(rs) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(j).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)
                ElseIf rs = 3 And ConfigParam.Predefine4 = 1 Then
                    ParameterCode(rs) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(j).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)
                ElseIf rs = 4 And ConfigParam.Predefine5 = 1 Then
                    ParameterCode(rs) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(j).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
                Else
                    If rs = 0 Then
                        ParameterCode(rs) = KpGridW1.Grid.Rows(j).Cells(GrdTag_Param1).Value
                    ElseIf rs = 1 Then
                        ParameterCode(rs) = KpGridW1.Grid.Rows(j).Cells(GrdTag_Param2).Value
                    ElseIf rs = 2 Then
                        ParameterCode(rs) = KpGridW1.Grid.Rows(j).Cells(GrdTag_Param3).Value
                    ElseIf rs = 3 Then
                        ParameterCode(rs) = KpGridW1.Grid.Rows(j).Cells(GrdTag_Param4).Value
                    ElseIf rs = 4 Then
                        ParameterCode(rs) = KpGridW1.Grid.Rows(j).Cells(GrdTag_Param5).Value
                    End If
                End If

            Next

            ' Blank cells get defaults before the SQL is built. The date comes from Dated and the
            ' tracking number from VchNo.
            If KpGridW1.Grid.Rows(j).Cells(GrdTag_Date).Value = Nothing Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
            End If
            If KpGridW1.Grid.Rows(j).Cells(GrdTag_TrackingNo).Value = Nothing Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_TrackingNo).Value = VchNo
            End If
            ' This runs after the tracking default, so an empty lot number picks up the tracking
            ' number, even when that number was itself just defaulted from VchNo.
            If KpGridW1.Grid.Rows(j).Cells(GrdTag_LotNumber).Value = Nothing Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_LotNumber).Value = KpGridW1.Grid.Rows(j).Cells(GrdTag_TrackingNo).Value
            End If

            xsql = " Insert into  OpenJobCardOpnParam  ([Dated],[VchType],[VchCode],[ItemSrno],[Srno],[VchNo]"
            xsql = xsql & ",[ItemCode],[MCCode],[PartyCode],[Bincode]"
            xsql = xsql & ",[RecType],[AdjRectype]"
            xsql = xsql & ",[MainQty],[MainUnit],[AltQty],[AltUnit],[SubQty],[SubUnit]"
            xsql = xsql & ",[MRP],[SP1],[SP2],[SP3],[Price],[Amount]"
            xsql = xsql & ",[Narr],[Para1],[Para2],[Para3],[Para4],[Para5],[BCN],[LotNo],[TrackId],[HSNNo]"
            xsql = xsql & ",[NepaliDate],[NepaliFY])"
            ' The date cell is parsed back with CDate and placed between # signs as a date
            ' literal. Srno is j+1, which keeps the grid order that LoadGridModify relies on.
            ' VchNo is written as an empty string.
            xsql = xsql & " VALUES (#" & Format(CDate(KpGridW1.Grid.Rows(j).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "# ," & Vchtype & ", " & tmpVchCode & "," & ItemGridSrno & "," & j + 1 & ",''"
            ' RecType and AdjRectype are both written as 53 for every row.
            xsql = xsql & "," & ItemCode & "," & MCCode & "," & PartyCode & "," & BinCode & ",53,53"
            ' Unit names are turned into codes with MasterName2Code using type 8, so the stored
            ' units follow the form's MainUnit, AltUnit and SubUnit rather than anything in the
            ' row.
            xsql = xsql & "," & CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_MainQty).Value) & ", " & C_MS.MasterName2Code(MainUnit, 8, 0) & ", " & CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_AltQty).Value) & " , " & C_MS.MasterName2Code(AltUnit, 8, 0) & " , " & CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_SubQty).Value) & ", " & C_MS.MasterName2Code(SubUnit, 8, 0) & " "
            ' GrdPrice goes into Price and GrdAmount into Amount. The Amount cell and the derived
            ' unit prices are not written.
            xsql = xsql & "," & CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_MRP).Value) & ", " & CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_SalePrice1).Value) & ", " & CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_SalePrice2).Value) & ", " & CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_SalePrice3).Value) & ", " & CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_GrdPrice).Value) & " , " & CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_GrdAmount).Value) & ""
            ' Text values are wrapped in single quotes with each embedded quote doubled, so names
            ' such as O'Neil stay inside one SQL literal. BCN, NepaliDate and NepaliFY are written
            ' empty.
            xsql = xsql & ",'" & Replace(Convert.ToString(KpGridW1.Grid.Rows(j).Cells(GrdTag_Narration).Value), "'", "''") & "' , '" & Replace(ParameterCode(0), "'", "''") & "', '" & Replace(ParameterCode(1), "'", "''") & "', '" & Replace(ParameterCode(2), "'", "''") & "', '" & Replace(ParameterCode(3), "'", "''") & "', '" & Replace(ParameterCode(4), "'", "''") & "','', '" & Replace(Convert.ToString(KpGridW1.Grid.Rows(j).Cells(GrdTag_LotNumber).Value), "'", "''") & "','" & Replace(Convert.ToString(KpGridW1.Grid.Rows(j).Cells(GrdTag_TrackingNo).Value), "'", "''") & "','" & Replace(Convert.ToString(KpGridW1.Grid.Rows(j).Cells(GrdTag_HSNNo).Value), "'", "''") & "','','') "
            C_EQ.RunTmpSqlQueryExecute(xsql, 1)

        Next
        Exit Sub
err1:

    End Sub

    Private Sub LoadGridModify(GridRowIndex As Integer)
        Dim AdoRs As New ADODB.Recordset, sumAmount As Double, sumQty, sumAltQty As Double
        Dim Sqlstr As String, TmpDate As String, TmpBlank As String
        Dim TotalAmount As Double, TotalQty, i As Integer, TotalAltQty As Double
        ' Rows come back sorted by Srno, so record k (counting from 0) fills grid row k. The grid
        ' must already have at least as many rows as the table has records.
        Sqlstr = "SELECT *  FROM OpenJobCardOpnParam order by Srno "
        i = 0
        AdoRs = C_EQ.RunTmpSqlQueryReturn(Sqlstr, 1)
        sumAmount = 0
        sumQty = 0
        sumAltQty = 0

        Do While AdoRs.EOF = False

            ' A null parameter column leaves that grid cell with whatever value it already held
            ' instead of clearing it.
            If IsDBNull(AdoRs.Fields("Para1").Value) = False Then
                ' Stored parameter codes are turned back into display names with
                ' MasterParameterCode2Name.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(AdoRs.Fields("Para1").Value)
            End If
            If IsDBNull(AdoRs.Fields("Para2").Value) = False Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(AdoRs.Fields("Para2").Value)
            End If
            If IsDBNull(AdoRs.Fields("Para3").Value) = False Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(AdoRs.Fields("Para3").Value)
            End If
            If IsDBNull(AdoRs.Fields("Para4").Value) = False Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(AdoRs.Fields("Para4").Value)
            End If
            If IsDBNull(AdoRs.Fields("Para5").Value) = False Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(AdoRs.Fields("Para5").Value)
            End If
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Date).Value = Format(AdoRs.Fields("Dated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value = KPCurrencyFormat(AdoRs.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(AdoRs.Fields("SP1").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(AdoRs.Fields("SP2").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(AdoRs.Fields("SP3").Value, 2)
            ' Each quantity uses its own decimal setting from ConfInventoryVij, while prices and
            ' amounts always use 2 decimals.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPQuantityFormat(AdoRs.Fields("MainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AdoRs.Fields("AltQty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(AdoRs.Fields("SubQty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' The one stored Amount fills both the Amount and GrdAmount cells. MainPrice, AltPrice
            ' and SubPrice are not loaded here and are left for RecalculateGrid to derive.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value = KPCurrencyFormat(AdoRs.Fields("Amount").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(AdoRs.Fields("Price").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(AdoRs.Fields("Amount").Value, 2)

            ' The supplier name is looked up from PartyCode, which is converted with CLng, so a
            ' null PartyCode makes this conversion fail.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(CLng(AdoRs.Fields("PartyCode").Value))
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Narration).Value = AdoRs.Fields("Narr").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNumber).Value = AdoRs.Fields("LotNo").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TrackingNo).Value = AdoRs.Fields("TrackId").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_HSNNo).Value = AdoRs.Fields("HSNNo").Value
            i = i + 1
            AdoRs.MoveNext()
        Loop
        AdoRs.Close()
        ' Totals and derived columns are rebuilt only after every record has been placed in the
        ' grid.
        RecalculateGrid()
    End Sub

    Private Sub frmItemPurchaseParameter_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Only the first activation sets firstActive. Every later activation returns at once, and
        ' neither path does any other work here.
        If firstActive = True Then
            Exit Sub
        End If
        firstActive = True
    End Sub
End Class
