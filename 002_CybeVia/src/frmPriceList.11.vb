' Handles the Down button on the price-list parameter tab: it copies the entered item, parameters,
' batch and prices into the next empty row of GridParameter, then writes every filled grid row
' into DateWisePriceStracture. Each row is saved with Type 4 for the date in txtDate4. An existing
' row with the same date, item, parameters and batch is updated; otherwise a new row is inserted.
' Parameters marked as predefined in ConfInventoryVij are stored as "@#@#@#" plus a master code,
' and the rest are stored as raw text. At the end the entry boxes are reset and cmdTab4Up_Click is
' called.
Imports ADODB
Imports ADODB.DataTypeEnum
Imports System.Drawing.Printing
Imports System.Data.DataTable
Imports System.Data.OleDb

Partial Public Class frmPriceList
    Inherits System.Windows.Forms.Form

#Region "Fundamental Form Functions"

    Private Sub cmdTab4Down_Click(sender As Object, e As EventArgs) Handles cmdTab4Down.Click
        ' Enables the grid and reloads it with Grid_ParaLoad_Tab4 before the new row is appended,
        ' so the save loop below runs over the reloaded rows plus this entry.
        GridParameter.Enabled = True
        Grid_ParaLoad_Tab4()


        'Check Validation
        LstItemName4.Enabled = False : txtDate4.Enabled = False : txtUBCBatchNo.Enabled = False

        ' The whole entry area is locked and the Up button is shown before any validation. If a
        ' check below exits early, the form is left in this state and no row is added.
        txtPara5Open1.Enabled = False
        txtPara5Open2.Enabled = False
        txtPara5Open3.Enabled = False
        txtPara5Open4.Enabled = False
        txtPara5Open5.Enabled = False
        txtPara5Predine1.Enabled = False
        txtPara5Predine2.Enabled = False
        txtPara5Predine3.Enabled = False
        txtPara5Predine4.Enabled = False
        txtPara5Predine5.Enabled = False

        txtTab5MRP.Enabled = False
        txtApplyOn1.Enabled = False
        txtTab5SalePrice.Enabled = False
        txtTab5SalePrice2.Enabled = False
        txtTab5SalePrice3.Enabled = False
        txtTab5Discount.Enabled = False
        txtTab5Markup.Enabled = False
        cmdTab4Up.Visible = True
        cmdTab4Down.Visible = False

        ' A missing item name only blocks the save when the item list is visible. When it is
        ' hidden, the item name comes from Label10 instead.
        If LstItemName4.TextBox1.Text = "" And LstItemName4.Visible = True Then
            Exit Sub
        End If

        If txtUBCBatchNo.TextBox1.Text = "" And txtUBCBatchNo.Visible = True Then
            Exit Sub
        End If
        ' Only the MRP and the three sale prices must be numeric, because the save loop passes
        ' them through CDbl. Discount and markup are not checked here.
        If Not (IsNumeric(txtTab5MRP.TextBox1.Text) And IsNumeric(txtTab5SalePrice.TextBox1.Text) And IsNumeric(txtTab5SalePrice2.TextBox1.Text) And IsNumeric(txtTab5SalePrice3.TextBox1.Text)) Then
            Exit Sub
        End If
        ' A hidden open-text parameter is cleared so that stale text cannot reach the grid.
        If txtPara5Open1.Visible = False Then
            txtPara5Open1.TextBox1.Text = ""
        End If
        If txtPara5Open2.Visible = False Then
            txtPara5Open2.TextBox1.Text = ""
        End If
        If txtPara5Open3.Visible = False Then
            txtPara5Open3.TextBox1.Text = ""
        End If
        If txtPara5Open4.Visible = False Then
            txtPara5Open4.TextBox1.Text = ""
        End If
        If txtPara5Open5.Visible = False Then
            txtPara5Open5.TextBox1.Text = ""
        End If
        ' When a predefined picker is visible, its text overrides the matching open box. After
        ' these steps the Open boxes alone hold the final parameter values that are copied into
        ' the grid.
        If txtPara5Predine1.Visible = True Then
            txtPara5Open1.TextBox1.Text = txtPara5Predine1.TextBox1.Text
        End If
        If txtPara5Predine2.Visible = True Then
            txtPara5Open2.TextBox1.Text = txtPara5Predine2.TextBox1.Text
        End If
        If txtPara5Predine3.Visible = True Then
            txtPara5Open3.TextBox1.Text = txtPara5Predine3.TextBox1.Text
        End If
        If txtPara5Predine4.Visible = True Then
            txtPara5Open4.TextBox1.Text = txtPara5Predine4.TextBox1.Text
        End If
        If txtPara5Predine5.Visible = True Then
            txtPara5Open5.TextBox1.Text = txtPara5Predine5.TextBox1.Text
        End If

        Dim j As Integer
        Dim k As Integer
        Dim xTemp As String

        j = 0
        k = 0

        ' GridParameterRowCount is form-level state shared with the grid loader. Raising it by one
        ' makes sure the grid has at least one blank row to receive the new entry.
        GridParameterRowCount = GridParameterRowCount + 1
        GridParameter.Grid.RowCount = GridParameterRowCount

        ' Counts filled rows from the top and stops at the first row whose item name is blank.
        ' That row's index, j, is where the entry is written. Example: rows 0 and 1 are filled and
        ' row 2 is blank, so j becomes 2.
        For k = 0 To GridParameter.Grid.RowCount - 1
            If Len(Trim(GridParameter.Grid.Rows(k).Cells(GrdTag_P_ItemName).Value)) > 0 Then
                j = j + 1
            Else
                Exit For
            End If
        Next

        ' The item name comes from the list box in item mode, or from the trimmed Label10 caption
        ' otherwise. The same text is then turned into an item code and a parameter-group code for
        ' the row.
        If LstItemName4.Visible = True Then
            xTemp = LstItemName4.TextBox1.Text
        Else
            xTemp = Trim(Label10.Text)
        End If

        GridParameter.Grid.Rows(j).Cells(GrdTag_P_ItemName).Value = xTemp

        GridParameter.Grid.Rows(j).Cells(GrdTag_P_Param1).Value = txtPara5Open1.TextBox1.Text
        GridParameter.Grid.Rows(j).Cells(GrdTag_P_Param2).Value = txtPara5Open2.TextBox1.Text
        GridParameter.Grid.Rows(j).Cells(GrdTag_P_Param3).Value = txtPara5Open3.TextBox1.Text
        GridParameter.Grid.Rows(j).Cells(GrdTag_P_Param4).Value = txtPara5Open4.TextBox1.Text
        GridParameter.Grid.Rows(j).Cells(GrdTag_P_Param5).Value = txtPara5Open5.TextBox1.Text

        GridParameter.Grid.Rows(j).Cells(GrdTag_P_MRP).Value = txtTab5MRP.TextBox1.Text
        GridParameter.Grid.Rows(j).Cells(GrdTag_P_SalePrice1).Value = txtTab5SalePrice.TextBox1.Text
        GridParameter.Grid.Rows(j).Cells(GrdTag_P_SalePrice2).Value = txtTab5SalePrice2.TextBox1.Text
        GridParameter.Grid.Rows(j).Cells(GrdTag_P_SalePrice3).Value = txtTab5SalePrice3.TextBox1.Text
        GridParameter.Grid.Rows(j).Cells(GrdTag_P_CompoundDiscount).Value = txtTab5Discount.TextBox1.Text
        GridParameter.Grid.Rows(j).Cells(GrdTag_P_CompoundMarkup).Value = txtTab5Markup.TextBox1.Text

        ' The item code and group code are looked up from the name through C_MS. The save loop
        ' below reads these cells, not the name.
        GridParameter.Grid.Rows(j).Cells(GrdTag_P_ItemCode).Value = GlobalConstant.C_MS.MasterName2Code(xTemp, 6, 0)
        GridParameter.Grid.Rows(j).Cells(GrdTag_P_ItemGrp).Value = GlobalConstant.C_MS.MasterCode2ParGrpCode(GlobalConstant.C_MS.MasterName2Code(xTemp, 6, 0))
        GridParameter.Grid.Rows(j).Cells(GrdTag_P_UBCBatch).Value = txtUBCBatchNo.TextBox1.Text

        Dim InsertSql As String = ""
        Dim SQLTEST__Rs As New ADODB.Recordset

        Dim w_rs As New ADODB.Recordset, w_SqlStr As String
        Dim w_EqualTo As Integer, w_RecInserted As Integer, w_BackColor As String

        w_rs.CursorLocation = CursorLocationEnum.adUseClient

        ' strConditions holds one value per parameter for the current row. ReDim(5) gives indexes
        ' 0 to 5, but only 0 to 4 go into the SQL.
        Dim strConditions() As String
        ReDim strConditions(5)

        ' Every grid row is written on each click, not only the new one, until the first row that
        ' has no item code.
        For j = 0 To GridParameter.Grid.RowCount - 1
            If GridParameter.Grid.Rows(j).Cells(GrdTag_P_ItemCode).Value = Nothing Then Exit For
            ' Re-dimensioning clears the previous row's values. Slots beyond NumberofParameter
            ' stay unset and enter the SQL as empty strings.
            ReDim strConditions(5)
            Dim CurGrid_ItemGrpCode As Long = GridParameter.Grid.Rows(j).Cells(GrdTag_P_ItemGrp).Value
            Dim UDT_ThisGrp As MasterStuctures.udtMasterItemGrp = MasterStuctures.LoadItemGrpMaster(CurGrid_ItemGrpCode)
            ' For an item group whose ParameterConfigType is 0, the lookup below is passed -1
            ' instead of the group code.
            If UDT_ThisGrp.ParameterConfigType = 0 Then
                CurGrid_ItemGrpCode = -1
            End If

            ' For each configured parameter position m, if that position is set as predefined
            ' (PredefineN = 1), the grid text is turned into a master code through
            ' MasterParaName2Code. The code takes the parameter number (m + 1) and the group code,
            ' and gets the "@#@#@#" prefix. Otherwise the grid text is used as it stands.
            For m = 0 To ConfInventoryVij.udtInvParameterDet.NumberofParameter - 1

                If m = 0 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 1 Then
                    strConditions(m) = "@#@#@#" & C_MS.MasterParaName2Code(GridParameter.Grid.Rows(j).Cells(GrdTag_P_Param1).Value, 1, 0, CurGrid_ItemGrpCode)
                ElseIf m = 1 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 1 Then
                    strConditions(m) = "@#@#@#" & C_MS.MasterParaName2Code(GridParameter.Grid.Rows(j).Cells(GrdTag_P_Param2).Value, 2, 0, CurGrid_ItemGrpCode)
                ElseIf m = 2 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 1 Then
                    strConditions(m) = "@#@#@#" & C_MS.MasterParaName2Code(GridParameter.Grid.Rows(j).Cells(GrdTag_P_Param3).Value, 3, 0, CurGrid_ItemGrpCode)
                ElseIf m = 3 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 1 Then
                    strConditions(m) = "@#@#@#" & C_MS.MasterParaName2Code(GridParameter.Grid.Rows(j).Cells(GrdTag_P_Param4).Value, 4, 0, CurGrid_ItemGrpCode)
                ElseIf m = 4 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 1 Then
                    strConditions(m) = "@#@#@#" & C_MS.MasterParaName2Code(GridParameter.Grid.Rows(j).Cells(GrdTag_P_Param5).Value, 5, 0, CurGrid_ItemGrpCode)
                Else
                    If m = 0 Then
                        strConditions(m) = GridParameter.Grid.Rows(j).Cells(GrdTag_P_Param1).Value
                    ElseIf m = 1 Then
                        strConditions(m) = GridParameter.Grid.Rows(j).Cells(GrdTag_P_Param2).Value
                    ElseIf m = 2 Then
                        strConditions(m) = GridParameter.Grid.Rows(j).Cells(GrdTag_P_Param3).Value
                    ElseIf m = 3 Then
                        strConditions(m) = GridParameter.Grid.Rows(j).Cells(GrdTag_P_Param4).Value
                    ElseIf m = 4 Then
                        strConditions(m) = GridParameter.Grid.Rows(j).Cells(GrdTag_P_Param5).Value
                    End If
                End If
            Next

            ' Doubles every single quote so that parameter text such as "10' pipe" stays inside
            ' its SQL string literal.
            For m = 0 To UBound(strConditions)
                strConditions(m) = Replace(strConditions(m), "'", "''")
            Next

            ' Item mode (list visible) stores prices with an empty UBCBatch. Batch mode stores
            ' them against the batch number held in the grid row. The two modes never match each
            ' other's rows.
            If LstItemName4.Visible = True Then
                ' This lookup uses the same key as the update's WHERE clause: date, item code,
                ' Type 4, the five parameters and an empty batch. Because of this the choice
                ' between update and insert stays consistent.
                w_SqlStr = "SELECT *  FROM DateWisePriceStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate4.TextBox1.Text, False)) & " and ItemCode = " & GridParameter.Grid.Rows(j).Cells(GrdTag_P_ItemCode).Value & "  and Type = 4  and [Parameter1]  = '" & strConditions(0) & "'  and [Parameter2]  = '" & strConditions(1) & "'  and [Parameter3]  = '" & strConditions(2) & "'  and [Parameter4]  = '" & strConditions(3) & "'  and [Parameter5]  = '" & strConditions(4) & "' and [UBCBatch]='' "
                w_EqualTo = 0 : w_BackColor = ""
                w_rs = C_EQ.RunSqlQueryReturn(w_SqlStr, w_EqualTo)
                ' A match means the key row exists, so only its prices v1 to v4 are rewritten. The
                ' key columns are set to the values they already hold.
                If w_rs.RecordCount > 0 Then
                    InsertSql = "Update  DateWisePriceStracture set " & _
                        " [Type] = " & CStr(4) & _
                        "  ,[ItemCode] = " & GridParameter.Grid.Rows(j).Cells(GrdTag_P_ItemCode).Value & _
                        " ,[ItemGrp] = " & GridParameter.Grid.Rows(j).Cells(GrdTag_P_ItemGrp).Value & _
                        " ,[v1] = " & CDbl(GridParameter.Grid.Rows(j).Cells(GrdTag_P_MRP).Value) & _
                        " ,[v2] = " & CDbl(GridParameter.Grid.Rows(j).Cells(GrdTag_P_SalePrice1).Value) & _
                        " ,[v3] = " & CDbl(GridParameter.Grid.Rows(j).Cells(GrdTag_P_SalePrice2).Value) & _
                        " ,[v4]=" & CDbl(GridParameter.Grid.Rows(j).Cells(GrdTag_P_SalePrice3).Value) & _
                        ",UBCBatch=''" & _
                        "   where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate4.TextBox1.Text, False)) & "" & _
                        " and ItemCode = " & GridParameter.Grid.Rows(j).Cells(GrdTag_P_ItemCode).Value & _
                        " and Type =4    and [Parameter1]  = '" & strConditions(0) & "'  and [Parameter2]  = '" & strConditions(1) & "'  and [Parameter3]  = '" & strConditions(2) & "'  and [Parameter4]  = '" & strConditions(3) & "'  and [Parameter5]  = '" & strConditions(4) & "' and [UBCBatch]='' "
                    w_EqualTo = 0 : w_RecInserted = 0 : w_BackColor = ""
                    SQLTEST__Rs = C_EQ.RunSqlQueryExecute(InsertSql, w_EqualTo, w_RecInserted, w_BackColor)
                Else
                    ' A new row is inserted with VchType and PriceListType set to 0, v5 to v7 set
                    ' to 0, and empty CompDiscount and CompMarkup. The discount and markup grid
                    ' cells are not written by either branch.
                    InsertSql = "Insert into DateWisePriceStracture  ([Type] ,[ItemCode] ,[ItemGrp] ,[Dated],VchType,PriceListType ,v1 ,v2 ,v3 ,v4 ,v5 ,v6 ,v7  ,[CompDiscount] ,[CompMarkup]  ,[Parameter1] ,[Parameter2] ,[Parameter3] ,[Parameter4] ,[Parameter5],[UBCBatch] ) "
                    InsertSql = InsertSql & " values ("
                    ' The date is written unquoted. It is the value that getLongDate returns for
                    ' the DD/MM text in txtDate4, the same value used in the lookup.
                    InsertSql = InsertSql & CStr(4) & ", " & GridParameter.Grid.Rows(j).Cells(GrdTag_P_ItemCode).Value & "," & GridParameter.Grid.Rows(j).Cells(GrdTag_P_ItemGrp).Value & "," & C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate4.TextBox1.Text, False)) & ",0 ,0 ,"
                    InsertSql = InsertSql & CDbl(GridParameter.Grid.Rows(j).Cells(GrdTag_P_MRP).Value) & "," & CDbl(GridParameter.Grid.Rows(j).Cells(GrdTag_P_SalePrice1).Value) & " ," & CDbl(GridParameter.Grid.Rows(j).Cells(GrdTag_P_SalePrice2).Value) & "," & CDbl(GridParameter.Grid.Rows(j).Cells(GrdTag_P_SalePrice3).Value) & ",0,0,0 ,'','','" & strConditions(0) & "','" & strConditions(1) & "','" & strConditions(2) & "','" & strConditions(3) & "','" & strConditions(4) & "',''  "
                    InsertSql = InsertSql & ")"
                    w_RecInserted = 0 : w_EqualTo = 0 : w_BackColor = ""
                    SQLTEST__Rs = C_EQ.RunSqlQueryExecute(InsertSql, w_RecInserted, w_EqualTo, w_BackColor)
                End If
            Else
                ' Same lookup as item mode, but the batch text from the grid row is compared after
                ' its quotes are doubled. Appending "" turns a Nothing cell into an empty string
                ' before Replace runs.
                w_SqlStr = "SELECT *  FROM DateWisePriceStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate4.TextBox1.Text, False)) & " and ItemCode = " & GridParameter.Grid.Rows(j).Cells(GrdTag_P_ItemCode).Value & "  and Type = 4  and [Parameter1]  = '" & strConditions(0) & "'  and [Parameter2]  = '" & strConditions(1) & "'  and [Parameter3]  = '" & strConditions(2) & "'  and [Parameter4]  = '" & strConditions(3) & "'  and [Parameter5]  = '" & strConditions(4) & "' and [UBCBatch]='" & Replace(GridParameter.Grid.Rows(j).Cells(GrdTag_P_UBCBatch).Value & "", "'", "''") & "' "
                w_EqualTo = 0 : w_BackColor = ""
                w_rs = C_EQ.RunSqlQueryReturn(w_SqlStr, w_EqualTo)
                ' A match rewrites prices v1 to v4 and writes the batch value back unchanged, as
                ' in item mode.
                If w_rs.RecordCount > 0 Then
                    InsertSql = "Update  DateWisePriceStracture set " & _
                        " [Type] = " & CStr(4) & _
                        "  ,[ItemCode] = " & GridParameter.Grid.Rows(j).Cells(GrdTag_P_ItemCode).Value & _
                        " ,[ItemGrp] = " & GridParameter.Grid.Rows(j).Cells(GrdTag_P_ItemGrp).Value & _
                        " ,[v1] = " & CDbl(GridParameter.Grid.Rows(j).Cells(GrdTag_P_MRP).Value) & _
                        " ,[v2] = " & CDbl(GridParameter.Grid.Rows(j).Cells(GrdTag_P_SalePrice1).Value) & _
                        " ,[v3] = " & CDbl(GridParameter.Grid.Rows(j).Cells(GrdTag_P_SalePrice2).Value) & _
                        " ,[v4]=" & CDbl(GridParameter.Grid.Rows(j).Cells(GrdTag_P_SalePrice3).Value) & _
                        ",[UBCBatch]='" & Replace(GridParameter.Grid.Rows(j).Cells(GrdTag_P_UBCBatch).Value & "", "'", "''") & "'" & _
                        "   where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate4.TextBox1.Text, False)) & "" & _
                        " and ItemCode = " & GridParameter.Grid.Rows(j).Cells(GrdTag_P_ItemCode).Value & _
                        " and Type =4    and [Parameter1]  = '" & strConditions(0) & "'  and [Parameter2]  = '" & strConditions(1) & "'  and [Parameter3]  = '" & strConditions(2) & "'  and [Parameter4]  = '" & strConditions(3) & "'  and [Parameter5]  = '" & strConditions(4) & "' and [UBCBatch]='" & Replace(GridParameter.Grid.Rows(j).Cells(GrdTag_P_UBCBatch).Value & "", "'", "''") & "' "
                    w_EqualTo = 0 : w_RecInserted = 0 : w_BackColor = ""
                    SQLTEST__Rs = C_EQ.RunSqlQueryExecute(InsertSql, w_EqualTo, w_RecInserted, w_BackColor)
                Else
                    ' The insert mirrors the item-mode insert, except that UBCBatch holds the
                    ' row's quote-doubled batch text.
                    InsertSql = "Insert into DateWisePriceStracture  ([Type] ,[ItemCode] ,[ItemGrp] ,[Dated],VchType,PriceListType ,v1 ,v2 ,v3 ,v4 ,v5 ,v6 ,v7  ,[CompDiscount] ,[CompMarkup]  ,[Parameter1] ,[Parameter2] ,[Parameter3] ,[Parameter4] ,[Parameter5],[UBCBatch] ) "
                    InsertSql = InsertSql & " values ("
                    InsertSql = InsertSql & CStr(4) & ", " & GridParameter.Grid.Rows(j).Cells(GrdTag_P_ItemCode).Value & "," & GridParameter.Grid.Rows(j).Cells(GrdTag_P_ItemGrp).Value & "," & C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate4.TextBox1.Text, False)) & ",0 ,0 ,"
                    InsertSql = InsertSql & CDbl(GridParameter.Grid.Rows(j).Cells(GrdTag_P_MRP).Value) & "," & CDbl(GridParameter.Grid.Rows(j).Cells(GrdTag_P_SalePrice1).Value) & " ," & CDbl(GridParameter.Grid.Rows(j).Cells(GrdTag_P_SalePrice2).Value) & "," & CDbl(GridParameter.Grid.Rows(j).Cells(GrdTag_P_SalePrice3).Value) & ",0,0,0 ,'','','" & strConditions(0) & "','" & strConditions(1) & "','" & strConditions(2) & "','" & strConditions(3) & "','" & strConditions(4) & "','" & Replace(GridParameter.Grid.Rows(j).Cells(GrdTag_P_UBCBatch).Value & "", "'", "''") & "'  "
                    InsertSql = InsertSql & ")"
                    w_RecInserted = 0 : w_EqualTo = 0 : w_BackColor = ""
                    SQLTEST__Rs = C_EQ.RunSqlQueryExecute(InsertSql, w_RecInserted, w_EqualTo, w_BackColor)
                End If
            End If
        Next
        ' After saving, the parameter boxes are emptied and the price boxes are reset to "0.00",
        ' ready for the next entry.
        txtPara5Open1.TextBox1.Text = ""
        txtPara5Open2.TextBox1.Text = ""
        txtPara5Open3.TextBox1.Text = ""
        txtPara5Open4.TextBox1.Text = ""
        txtPara5Open5.TextBox1.Text = ""

        txtTab5MRP.TextBox1.Text = "0.00"
        txtTab5SalePrice.TextBox1.Text = "0.00"
        txtTab5SalePrice2.TextBox1.Text = "0.00"
        txtTab5SalePrice3.TextBox1.Text = "0.00"
        txtTab5Discount.TextBox1.Text = "0.00"
        txtTab5Markup.TextBox1.Text = "0.00"

        ' The Up handler is called directly with the same sender and arguments, the same as if the
        ' Up button had been clicked. Focus then goes back to the item list or the batch box,
        ' depending on the mode.
        cmdTab4Up_Click(sender, e)
        If LstItemName4.Visible Then
            LstItemName4.Focus()
        Else
            txtUBCBatchNo.Focus()
        End If
        ' Processes pending window messages so that the cleared boxes and the focus change show at
        ' once.
        Application.DoEvents()
    End Sub

#End Region

End Class
