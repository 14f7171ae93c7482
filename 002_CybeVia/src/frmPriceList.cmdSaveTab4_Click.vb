' Saves the tab-4 parameter-wise price grid into the DateWisePriceStracture table as Type 4 rows
' for the date typed in txtDate4, but only after an empty-grid check and a yes/no confirmation.
' For each grid row it builds five parameter values. A predefined parameter becomes "@#@#@#" plus
' the code from C_MS.MasterParaName2Code, and any other parameter keeps the raw cell text. It then
' looks up a row with the same date, item, type, parameters and batch, and updates it if found or
' inserts one if not. The confirmation result comes back through the shared CompInfo.YesNoClick,
' which frmMsgYesNo sets. After the loop a success message is shown and cmdTab5Up_Click runs.
Partial Public Class frmPriceList
    Inherits System.Windows.Forms.Form

    Private Sub cmdSaveTab4_Click(sender As Object, e As EventArgs) Handles cmdSaveTab4.Click
        'Changes 1
        'Save button should also have a confirmation before saving
        If GridParameter.Grid.RowCount = 0 Then
            ' Lets pending window messages run before the modal dialog opens.
            Application.DoEvents()
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "No Data Found."
            frmMsgOk.ShowDialog(Me)
            ' Disposing the default form instance means the next use of frmMsgOk creates a fresh
            ' form.
            frmMsgOk.Dispose()

            Exit Sub
        End If
        ' YesNoClick is reset to 0 first, so a dialog closed without a choice leaves 0 and counts
        ' as cancel; the values 0 and 27 both abandon the save.
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to save This Price List ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
            Exit Sub
        End If

        Dim i As Integer
        Dim FinalSQLCmd As String = ""

        Dim PVSRs As New ADODB.Recordset
        Dim pds As New ADODB.Recordset

        pds.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Rows are saved top to bottom, and the first row with an empty item code ends the loop,
        ' so any rows after it are not saved.
        For i = 0 To GridParameter.Grid.RowCount - 1
            If GridParameter.Grid.Rows(i).Cells(GrdTag_P_ItemCode).Value = Nothing Then
                Exit For
            End If
            ' The array has six slots (0 to 5), but only slots 0 to 4 go into the SQL.
            Dim ParaName(5) As String
            Dim ItemCodeVal As Long = CLng(GridParameter.Grid.Rows(i).Cells(GrdTag_P_ItemCode).Value)
            Dim ItemGrpVal As Long = CLng(GridParameter.Grid.Rows(i).Cells(GrdTag_P_ItemGrp).Value)
            Dim LedgerCode As Long
            ' LedgerCode starts as the row's item group code, which is used to load the group
            ' master.
            LedgerCode = GridParameter.Grid.Rows(i).Cells(GrdTag_P_ItemGrp).Value

            Dim ItemGrpMast As udtMasterItemGrp
            ItemGrpMast = LoadItemGrpMaster(LedgerCode)
            ' When ParameterConfigType is 0, the code lookup gets -1 instead of the group code;
            ' otherwise it gets the row's group code.
            If ItemGrpMast.ParameterConfigType = 0 Then 'Set it by Logical Mappping
                LedgerCode = -1
            Else   'Set it by physically mapped goups
            End If
            Dim J As Integer
            ' Only the first NumberofParameter slots are filled here; any slot left unset is
            ' Nothing, which concatenates into the SQL as empty text.
            For J = 0 To GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter - 1
                ' Example: with J = 2 and Predefine3 = 1, the Param3 cell text is passed with
                ' parameter number 3 and stored as "@#@#@#" followed by the returned code.
                If J = 0 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 1 Then
                    ParaName(J) = "@#@#@#" & C_MS.MasterParaName2Code(GridParameter.Grid.Rows(i).Cells(GrdTag_P_Param1).Value, 1, 0, LedgerCode)
                ElseIf J = 1 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 1 Then
                    ParaName(J) = "@#@#@#" & C_MS.MasterParaName2Code(GridParameter.Grid.Rows(i).Cells(GrdTag_P_Param2).Value, 2, 0, LedgerCode)
                ElseIf J = 2 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 1 Then
                    ParaName(J) = "@#@#@#" & C_MS.MasterParaName2Code(GridParameter.Grid.Rows(i).Cells(GrdTag_P_Param3).Value, 3, 0, LedgerCode)
                ElseIf J = 3 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 1 Then
                    ParaName(J) = "@#@#@#" & C_MS.MasterParaName2Code(GridParameter.Grid.Rows(i).Cells(GrdTag_P_Param4).Value, 4, 0, LedgerCode)
                ElseIf J = 4 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 1 Then
                    ParaName(J) = "@#@#@#" & C_MS.MasterParaName2Code(GridParameter.Grid.Rows(i).Cells(GrdTag_P_Param5).Value, 5, 0, LedgerCode)
                Else
                    ' Parameters that are not predefined are stored exactly as typed in the grid
                    ' cell.
                    If J = 0 Then
                        ParaName(J) = GridParameter.Grid.Rows(i).Cells(GrdTag_P_Param1).Value
                    ElseIf J = 1 Then
                        ParaName(J) = GridParameter.Grid.Rows(i).Cells(GrdTag_P_Param2).Value
                    ElseIf J = 2 Then
                        ParaName(J) = GridParameter.Grid.Rows(i).Cells(GrdTag_P_Param3).Value
                    ElseIf J = 3 Then
                        ParaName(J) = GridParameter.Grid.Rows(i).Cells(GrdTag_P_Param4).Value
                    ElseIf J = 4 Then
                        ParaName(J) = GridParameter.Grid.Rows(i).Cells(GrdTag_P_Param5).Value
                    End If
                End If

            Next
            ' Single quotes are doubled in all five values because each value is placed inside a
            ' quoted SQL literal; for example, O'Neil becomes O''Neil.
            For J = 0 To 4
                ParaName(J) = Replace(ParaName(J), "'", "''")
            Next
            ' When LstItemName4 is visible, rows are keyed with an empty UBCBatch; otherwise the
            ' batch comes from the grid's UBCBatch cell.
            If LstItemName4.Visible = True Then
                ' The typed date passes through SetDateString_2_DateDDMM and then getLongDate;
                ' every statement below converts it the same way, so the lookup key and the
                ' written key match.
                pds = C_EQ.RunSqlQueryReturn("SELECT *  FROM DateWisePriceStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate4.TextBox1.Text, False)) & " and ItemCode = " & ItemCodeVal & "  and Type = 4  and [Parameter1]  = '" & ParaName(0) & "'  and [Parameter2]  = '" & ParaName(1) & "'  and [Parameter3]  = '" & ParaName(2) & "'  and [Parameter4]  = '" & ParaName(3) & "'  and [Parameter5]  = '" & ParaName(4) & "' and [UBCBatch]='' ", 0)
                ' A match means this date, item, Type 4, parameter set and empty batch already has
                ' a row, so only its prices and group are overwritten: v1 = MRP and v2 to v4 =
                ' SalePrice1 to SalePrice3.
                If pds.RecordCount > 0 Then
                    'Update
                    FinalSQLCmd = "Update  DateWisePriceStracture set " & " [Type] = " & 4 & "  ,[ItemCode] = " & ItemCodeVal & " ,[ItemGrp] = " & ItemGrpVal & " ,[v1] = " & CDbl(GridParameter.Grid.Rows(i).Cells(GrdTag_P_MRP).Value) & " ,[v2] = " & CDbl(GridParameter.Grid.Rows(i).Cells(GrdTag_P_SalePrice1).Value) & " ,[v3] = " & CDbl(GridParameter.Grid.Rows(i).Cells(GrdTag_P_SalePrice2).Value) & " ,[v4]=" & CDbl(GridParameter.Grid.Rows(i).Cells(GrdTag_P_SalePrice3).Value) & "   where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate4.TextBox1.Text, False)) & " and ItemCode = " & ItemCodeVal & " and Type =4   " & " and [Parameter1]  = '" & ParaName(0) & "'  and [Parameter2]  = '" & ParaName(1) & "'  and [Parameter3]  = '" & ParaName(2) & "'  and [Parameter4]  = '" & ParaName(3) & "'  and [Parameter5]  = '" & ParaName(4) & "' and [UBCBatch]='' "
                    PVSRs = C_EQ.RunSqlQueryExecute(FinalSQLCmd, 0, 0, "")
                Else
                    'Insert
                    FinalSQLCmd = "Insert into DateWisePriceStracture  ([Type] ,[ItemCode] ,[ItemGrp] ,[Dated],VchType,PriceListType ,v1 ,v2 ,v3 ,v4 ,v5 ,v6 ,v7  ,[CompDiscount] ,[CompMarkup]  ,[Parameter1] ,[Parameter2] ,[Parameter3] ,[Parameter4] ,[Parameter5] ) "
                    FinalSQLCmd = FinalSQLCmd & " values ("
                    ' The new row gets 0 for VchType, PriceListType and v5 to v7, empty text for
                    ' CompDiscount and CompMarkup, and no UBCBatch column in this branch.
                    FinalSQLCmd = FinalSQLCmd & 4 & ", " & ItemCodeVal & "," & ItemGrpVal & "," & C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate4.TextBox1.Text, False)) & ",0 ,0 ," & CDbl(GridParameter.Grid.Rows(i).Cells(GrdTag_P_MRP).Value) & "," & CDbl(GridParameter.Grid.Rows(i).Cells(GrdTag_P_SalePrice1).Value) & " ," & CDbl(GridParameter.Grid.Rows(i).Cells(GrdTag_P_SalePrice2).Value) & "," & CDbl(GridParameter.Grid.Rows(i).Cells(GrdTag_P_SalePrice3).Value) & ",0,0,0 ,'','','" & ParaName(0) & "','" & ParaName(1) & "','" & ParaName(2) & "','" & ParaName(3) & "','" & ParaName(4) & "'  "
                    FinalSQLCmd = FinalSQLCmd & ")"
                    PVSRs = C_EQ.RunSqlQueryExecute(FinalSQLCmd, 0, 0, "")
                End If
            Else
                ' Appending "" turns a Nothing cell into empty text before the quotes are doubled.
                Dim UBCBatch As String = Replace(GridParameter.Grid.Rows(i).Cells(GrdTag_P_UBCBatch).Value & "", "'", "''")
                pds = C_EQ.RunSqlQueryReturn("SELECT *  FROM DateWisePriceStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate4.TextBox1.Text, False)) & " and ItemCode = " & ItemCodeVal & "  and Type = 4  and [Parameter1]  = '" & ParaName(0) & "'  and [Parameter2]  = '" & ParaName(1) & "'  and [Parameter3]  = '" & ParaName(2) & "'  and [Parameter4]  = '" & ParaName(3) & "'  and [Parameter5]  = '" & ParaName(4) & "' and [UBCBatch]='" & UBCBatch & "' ", 0)
                ' Same lookup-then-update-or-insert as above, but keyed on this row's batch; the
                ' update writes the same UBCBatch back.
                If pds.RecordCount > 0 Then
                    'Update
                    FinalSQLCmd = "Update  DateWisePriceStracture set " & " [Type] = " & 4 & "  ,[ItemCode] = " & ItemCodeVal & " ,[ItemGrp] = " & ItemGrpVal & " ,[v1] = " & CDbl(GridParameter.Grid.Rows(i).Cells(GrdTag_P_MRP).Value) & " ,[v2] = " & CDbl(GridParameter.Grid.Rows(i).Cells(GrdTag_P_SalePrice1).Value) & " ,[v3] = " & CDbl(GridParameter.Grid.Rows(i).Cells(GrdTag_P_SalePrice2).Value) & " ,[v4]=" & CDbl(GridParameter.Grid.Rows(i).Cells(GrdTag_P_SalePrice3).Value) & ",[UBCBatch]='" & UBCBatch & "'   where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate4.TextBox1.Text, False)) & " and ItemCode = " & ItemCodeVal & " and Type =4   " & " and [Parameter1]  = '" & ParaName(0) & "'  and [Parameter2]  = '" & ParaName(1) & "'  and [Parameter3]  = '" & ParaName(2) & "'  and [Parameter4]  = '" & ParaName(3) & "'  and [Parameter5]  = '" & ParaName(4) & "' and [UBCBatch]='" & UBCBatch & "' "
                    PVSRs = C_EQ.RunSqlQueryExecute(FinalSQLCmd, 0, 0, "")
                Else
                    'Insert
                    FinalSQLCmd = "Insert into DateWisePriceStracture  ([Type] ,[ItemCode] ,[ItemGrp] ,[Dated],VchType,PriceListType ,v1 ,v2 ,v3 ,v4 ,v5 ,v6 ,v7  ,[CompDiscount] ,[CompMarkup]  ,[Parameter1] ,[Parameter2] ,[Parameter3] ,[Parameter4] ,[Parameter5],[UBCBatch] ) "
                    FinalSQLCmd = FinalSQLCmd & " values ("
                    ' This insert lists UBCBatch as an extra column, so the new row carries the
                    ' grid's batch value.
                    FinalSQLCmd = FinalSQLCmd & 4 & ", " & ItemCodeVal & "," & ItemGrpVal & "," & C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate4.TextBox1.Text, False)) & ",0 ,0 ," & CDbl(GridParameter.Grid.Rows(i).Cells(GrdTag_P_MRP).Value) & "," & CDbl(GridParameter.Grid.Rows(i).Cells(GrdTag_P_SalePrice1).Value) & " ," & CDbl(GridParameter.Grid.Rows(i).Cells(GrdTag_P_SalePrice2).Value) & "," & CDbl(GridParameter.Grid.Rows(i).Cells(GrdTag_P_SalePrice3).Value) & ",0,0,0 ,'','','" & ParaName(0) & "','" & ParaName(1) & "','" & ParaName(2) & "','" & ParaName(3) & "','" & ParaName(4) & "','" & UBCBatch & "'  "
                    FinalSQLCmd = FinalSQLCmd & ")"
                    PVSRs = C_EQ.RunSqlQueryExecute(FinalSQLCmd, 0, 0, "")
                End If
            End If
        Next
        ' The success message appears only once, after every row has been written.
        Application.DoEvents()
        frmMsgOk.MsgImg.Image = My.Resources.smile
        frmMsgOk.lblTitle.Text = "Invalid Data !"
        frmMsgOk.lblMsg.Text = "Parameter Wise Price list saved successfully."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        ' The cmdTab5Up_Click handler runs with the same sender and event arguments once the
        ' message is closed.
        cmdTab5Up_Click(sender, e)
    End Sub

End Class
