' Handles the Yes/No parameter choice on a row of the process BOM grid, then moves the cursor on.
' When the list is validated, the chosen value is written to the row's parameter cell. On a "Y"
' for an item that carries parameter details, the previous row's stored parameters may first be
' copied to this row through SavePrevParamDetail. Then, when the item group's ParameterConfigType
' is 0 or 1, one of two parameter dialogs opens with the row's item, group, bin, MC and process
' codes. Parameter rows live in the ProcessBomParameter table, keyed by GridSrNo, which here
' receives grid row indexes; focus finally moves to the next visible column or to the start of the
' next row.
Partial Public Class FrmProcessBOM
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fires after ListYesNo passes validation. Nothing is written to the grid unless both the
    ''' inventory ParameterDetails setting and the item's ParameterDet flag are set, but the cursor
    ''' move at the end runs in every case.
    ''' </summary>
    Private Sub ListYesNo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListYesNo.Validated
        Dim Tagi As Integer
        Dim Tagj As Integer
        Dim L_udt As GALRAZO.NewMasterService.udtMasterItem
        ' Tagj defaults to the current column, so that if no visible cell follows it in this row,
        ' the check near the end sends the cursor to the next row.
        Tagj = KpGridW1.Grid.CurrentCell.ColumnIndex
        Tagi = 0
        ' Scans right for the first visible cell in the current row. On a hit, Tagi and Tagj both
        ' hold its column; without one, Tagj keeps the current column. Example: from column 10,
        ' with 11 hidden and 12 visible, both become 12.
        For Tagi = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Tagi).Visible = True Then
                Tagj = Tagi
                Exit For
            End If
        Next
        Dim ItmGrp As MasterStuctures.udtMasterItemGrp
        Dim LItmgrp As Long

        ' Resolves the item name shown in the row to its master code and loads the item master
        ' record, whose ParameterDet flag gates everything below.
        L_udt = C_NMS.LoadItemMaster(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, MasterType.Item, False), "", False, 0, 9, Date.MinValue, 0)

        If GlobalConstant.ConfInventoryVij.ParameterDetails And L_udt.ParameterDet Then
            EnterKey_GridList = True
            EnterKey_NotValid = True

            ' The list's current selection becomes the text box value and is stored in the row's
            ' Yes/No parameter cell, so the grid keeps the choice after the list is hidden.
            ListYesNo.TextBox1.Text = ListYesNo.ListBox1.Text

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ParamYesNo).Value = ListYesNo.TextBox1.Text

            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ParamYesNo).Value = "Y" Then

                ' Row 0 has no predecessor, so copying is only tried from the second row on, and
                ' only when the previous row's item maps to the same parameter group code as this
                ' one.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Index > 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ParamYesNo).Value = "Y" Then
                    If C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, MasterType.Item, False)) = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Item).Value, MasterType.Item, False)) Then
                        ' Copies the previous row's stored parameters onto this row unless this
                        ' row already has some.
                        SavePrevParamDetail(KpGridW1.Grid.CurrentRow.Index - 1, KpGridW1.Grid.CurrentRow.Index)
                    End If
                End If


                EnterKey_GridList = True
                EnterKey_NotValid = True
                EnterKey_NotValid = True
                ' Parameter group code of the row's item; it selects the group record and is also
                ' handed to the dialog.
                LItmgrp = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, MasterType.Item, False))
                ItmGrp = MasterStuctures.LoadItemGrpMaster(LItmgrp)

                ' ParameterConfigType 0 takes the grid setting from the global inventory
                ' configuration, 1 from the item group itself; any other value opens no dialog.
                If ItmGrp.ParameterConfigType = 0 Then

                    ' A setting of 2 uses frmProcessBomParam2; any other value uses
                    ' frmProcessBomParam.
                    If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainParaGridSetting = 2 Then

                        ' Both dialogs receive the same inputs: main quantity, item and group
                        ' codes, the modify code, codes resolved from the bin, MC and process
                        ' names (each looked up under its own master type), the grid row index and
                        ' the display names.
                        frmProcessBomParam2.MainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                        frmProcessBomParam2.ItemMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, MasterType.Item, False)
                        frmProcessBomParam2.ItemGrpCode = LItmgrp
                        frmProcessBomParam2.ModifyCode = ModMasterCode
                        frmProcessBomParam2.BinCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value, MasterType.CostCenter, False)
                        frmProcessBomParam2.MCCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, MasterType.Agent, False)
                        frmProcessBomParam2.ProcessCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value, MasterType.Tax, False)
                        frmProcessBomParam2.GridNo = KpGridW1.Grid.CurrentRow.Index
                        frmProcessBomParam2.ItemName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value
                        frmProcessBomParam2.ProcessName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value
                        frmProcessBomParam2.MCName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value
                        frmProcessBomParam2.BINName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value
                        ' Shown modally, so the cursor move below waits until the dialog closes;
                        ' it is disposed right after.
                        frmProcessBomParam2.ShowDialog()
                        frmProcessBomParam2.Dispose()

                    Else

                        frmProcessBomParam.MainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                        frmProcessBomParam.ItemMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, MasterType.Item, False)
                        frmProcessBomParam.ItemGrpCode = LItmgrp
                        frmProcessBomParam.ModifyCode = ModMasterCode
                        frmProcessBomParam.BinCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value, MasterType.CostCenter, False)
                        frmProcessBomParam.MCCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, MasterType.Agent, False)
                        frmProcessBomParam.ProcessCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value, MasterType.Tax, False)
                        frmProcessBomParam.GridNo = KpGridW1.Grid.CurrentRow.Index
                        frmProcessBomParam.ItemName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value
                        frmProcessBomParam.ProcessName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value
                        frmProcessBomParam.MCName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value
                        frmProcessBomParam.BINName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value
                        frmProcessBomParam.ShowDialog()
                        frmProcessBomParam.Dispose()
                    End If

                ElseIf ItmGrp.ParameterConfigType = 1 Then

                    ' Same dialog choice as above, but driven by the group's own
                    ' MaintainParaGridSetting.
                    If ItmGrp.MaintainParaGridSetting = 2 Then

                        frmProcessBomParam2.MainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                        frmProcessBomParam2.ItemMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, MasterType.Item, False)
                        frmProcessBomParam2.ItemGrpCode = LItmgrp
                        frmProcessBomParam2.ModifyCode = ModMasterCode
                        frmProcessBomParam2.BinCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value, MasterType.CostCenter, False)
                        frmProcessBomParam2.MCCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, MasterType.Agent, False)
                        frmProcessBomParam2.ProcessCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value, MasterType.Tax, False)
                        frmProcessBomParam2.GridNo = KpGridW1.Grid.CurrentRow.Index
                        frmProcessBomParam2.ItemName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value
                        frmProcessBomParam2.ProcessName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value
                        frmProcessBomParam2.MCName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value
                        frmProcessBomParam2.BINName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value
                        frmProcessBomParam2.ShowDialog()
                        frmProcessBomParam2.Dispose()

                    Else

                        frmProcessBomParam.MainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                        frmProcessBomParam.ItemMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, MasterType.Item, False)
                        frmProcessBomParam.ItemGrpCode = LItmgrp
                        frmProcessBomParam.ModifyCode = ModMasterCode
                        frmProcessBomParam.BinCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value, MasterType.CostCenter, False)
                        frmProcessBomParam.MCCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, MasterType.Agent, False)
                        frmProcessBomParam.ProcessCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value, MasterType.Tax, False)
                        frmProcessBomParam.GridNo = KpGridW1.Grid.CurrentRow.Index
                        frmProcessBomParam.ItemName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value
                        frmProcessBomParam.ProcessName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value
                        frmProcessBomParam.MCName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value
                        frmProcessBomParam.BINName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value
                        frmProcessBomParam.ShowDialog()
                        frmProcessBomParam.Dispose()
                    End If

                End If

            End If

        End If


        ' Goes to column 0 of the next row when no visible column followed (the current column
        ' still equals Tagj) or the current column is 85, provided Tagj is not past 85. Otherwise
        ' it moves to the visible column found by the scan. Example: current 10 and Tagj 10 gives
        ' the next row; current 10 and Tagj 12 gives column 12 of this row. Rows(Index + 1) needs
        ' a row below the current one.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex = Tagj Or KpGridW1.Grid.CurrentCell.ColumnIndex = 85) And Tagj <= 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Tagi)
            KpGridW1.Focus()
        End If

        ' DoEvents lets queued window messages, such as those from the focus change above, run
        ' before and after the list is hidden.
        Application.DoEvents()
        ListYesNo.Visible = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Copies the ProcessBomParameter rows saved under PrevGridNo to CurrentGridNo, both grid row
    ''' indexes. It returns at once if CurrentGridNo already has rows, so a row's existing detail is
    ''' never overwritten.
    ''' </summary>
    Private Sub SavePrevParamDetail(ByVal PrevGridNo As Integer, ByVal CurrentGridNo As Integer)
        Dim L_Rs As ADODB.Recordset = New ADODB.Recordset
        Dim L_Str As String

        L_Rs = C_EQ.RunTmpSqlQueryReturn("SELECT * FROM ProcessBomParameter where GridSrNo = " & CurrentGridNo & "  ", 1)
        If L_Rs.RecordCount > 0 Then Exit Sub
        ' Clears rows for the current grid number before the copy; the check above has already
        ' found none at this point.
        L_Rs = C_EQ.RunTmpSqlQueryExecute("Delete   FROM ProcessBomParameter where GridSrNo = " & CurrentGridNo & "  ", 1)
        ' Reads the previous row's parameters; the recordset returned by this Execute call is the
        ' one walked below.
        L_Rs = C_EQ.RunTmpSqlQueryExecute("SELECT * FROM ProcessBomParameter where GridSrNo = " & PrevGridNo & "  ", 1)

        Do While Not L_Rs.EOF
            L_Str = ""
            ' Each source row is inserted again with GridSrNo replaced by CurrentGridNo. The
            ' codes, SrNo and V1 go in unquoted as numbers, and V2 is always written as 0.
            L_Str = "Insert into  ProcessBomParameter (Mastercode,GridSrNo,ProcessCode,ItemCode,MCCode,BinCode,SrNo,P1,P2,P3,P4,P5,V1,V2) VALUES (  "

            L_Str = L_Str & "" & L_Rs.Fields("Mastercode").Value & "," & CurrentGridNo & " ," & L_Rs.Fields("ProcessCode").Value & "," & L_Rs.Fields("ItemCode").Value & "," & L_Rs.Fields("MCCode").Value & "," & L_Rs.Fields("BinCode").Value & ","
            ' P1 to P5 are text. Appending an empty string turns a null field into an empty
            ' string, and each single quote is doubled, so a value 2'x becomes '2''x' in the SQL.
            L_Str = L_Str & " " & L_Rs.Fields("SrNo").Value & ",'" & Replace(L_Rs.Fields("P1").Value & "", "'", "''") & "','" & Replace(L_Rs.Fields("P2").Value & "", "'", "''") & "','" & Replace(L_Rs.Fields("P3").Value & "", "'", "''") & "','" & Replace(L_Rs.Fields("P4").Value & "", "'", "''") & "','" & Replace(L_Rs.Fields("P5").Value & "", "'", "''") & "'," & L_Rs.Fields("V1").Value & ",0) "
            C_EQ.RunTmpSqlQueryExecute(L_Str, 1)
            L_Rs.MoveNext()
        Loop
    End Sub
End Class
