' Moves an item's parameter rows between the form's grid and the FGParameterDetails table, and
' handles the form's keyboard commands. InsertGridChanges replaces the stored rows for the current
' FormID and ItemGridSrno with the grid contents. LoadGridModify reads those rows back into the
' grid in Srno order and turns stored codes into display names. Both build SQL by joining strings,
' pass text values through SqlText, and depend on FormID, ItemGridSrno, Vchtype, ItemCode and
' ItemGrpCode being set first. The key handler lets the Alt+R copy run only into an empty grid
' whose item group matches the source item.
Imports GALRAZO
Imports GALRAZO.MasterService
Imports GALRAZO.ConfigurationInfo
Imports GALRAZO.irror
Partial Public Class frmFGParameterDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns any value into text for a quoted SQL literal. Joining with "" turns Nothing into an
    ''' empty string, and each single quote is doubled, so O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal Value As Object) As String
        Return CStr(Value & "").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Saves by deleting the stored rows first and then inserting the grid rows one by one, so the
    ''' table holds them in grid order as Srno 1, 2, 3 and so on.
    ''' </summary>
    Private Sub InsertGridChanges()
        ' Any exception ends the save without a message to the user.
        Try

            Dim rst As New ADODB.Recordset
            Dim rstConfigs As New ADODB.Recordset
            Dim i As Integer
            Dim Tmpstr As String
            Dim SQLQuery As String
            Dim mParaCode() As String
            Dim N As Integer

            ' The delete filters only on FormID and ItemSrno, which is wider than the load query;
            ' that query also filters on Vchtype and ItemCode.
            rst = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  FGParameterDetails where  FormID = '" & SqlText(FormID) & "' and  ItemSrno = " & ItemGridSrno & " ", 1)

            For i = 0 To KpGridW1.Grid.Rows.Count - 1

                ' The first row whose five parameter cells all compare equal to Nothing ends the
                ' whole save, so rows below it are not written even if they are filled.
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = Nothing And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value = Nothing And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value = Nothing And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value = Nothing And KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value = Nothing Then
                    Exit Sub
                End If

                ' Val returns 0 for blank or non-numeric text, so such cells are reset to zero
                ' text. This keeps the CDbl calls in the insert from failing on an empty cell.
                If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value = "0.00"

                If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value = "0.00"
                If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value = "0.00"
                If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value = "0.00"
                If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = "0"
                If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = "0"
                If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = "0"

                ' Has six slots, indexes 0 to 5, but only 0 to 4 are filled. A slot past the
                ' configured count stays Nothing, which SqlText writes as an empty string.
                ReDim mParaCode(5)

                ' The configuration is reloaded for every row, though it depends only on
                ' ItemGrpCode.
                ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)

                With ConfigParam

                    ' SrNo sets how many of the five parameters are used; with SrNo = 3, Param4
                    ' and Param5 are stored as empty strings.
                    For N = 0 To .SrNo - 1

                        ' A parameter flagged as predefined is stored as the "@#@#@#" marker plus
                        ' the code that MasterParaName2Code finds for the cell's name at position
                        ' 1 to 5. An unflagged parameter keeps the cell's raw text.
                        If N = 0 And ConfigParam.Predefine1 = 1 Then
                            mParaCode(N) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
                        ElseIf N = 1 And ConfigParam.Predefine2 = 1 Then
                            mParaCode(N) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)
                        ElseIf N = 2 And ConfigParam.Predefine3 = 1 Then
                            mParaCode(N) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)
                        ElseIf N = 3 And ConfigParam.Predefine4 = 1 Then
                            mParaCode(N) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)
                        ElseIf N = 4 And ConfigParam.Predefine5 = 1 Then
                            mParaCode(N) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
                        Else
                            If N = 0 Then mParaCode(N) = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value
                            If N = 1 Then mParaCode(N) = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value
                            If N = 2 Then mParaCode(N) = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value
                            If N = 3 Then mParaCode(N) = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value
                            If N = 4 Then mParaCode(N) = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value
                        End If

                    Next

                End With


                ' Values are positional, so their order must match the table's columns: FormID, a
                ' literal 0, voucher type, item, item grid serial, 1-based row number, three
                ' quantities, MRP, three sale prices, narration, five parameters, tracking ID, lot
                ' number, supplier code from MasterName2Code, and the row's auto number. Numeric
                ' values are joined without quotes.
                Tmpstr = "Insert into  FGParameterDetails VALUES ('" & SqlText(FormID) & "' , 0," & Vchtype & "," & ItemCode & "," & ItemGridSrno & " , " & i + 1 & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value) & " ," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value) & ",'" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Narration).Value) & "', '" & SqlText(mParaCode(0)) & "', '" & SqlText(mParaCode(1)) & "', '" & SqlText(mParaCode(2)) & "', '" & SqlText(mParaCode(3)) & "','" & SqlText(mParaCode(4)) & "','" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_TrackID).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNumber).Value) & "'," & GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Supplier).Value, 2, 0) & " ," & KpGridW1.Grid.Rows(i).Cells(GrdTag_AutoNumber).Value & ") "
                'Main entry
                rst = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(Tmpstr, 1)

            Next

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Only recalculates the grid as it stands; nothing is read from the database here.
    ''' </summary>
    Private Sub LoadGridModify2(ByVal GridRowIndex As Integer)
        Dim rst As New ADODB.Recordset

        RecalculateGrid()


    End Sub
    ''' <summary>
    ''' Rebuilds the grid from the FGParameterDetails rows for this form, item grid serial, voucher
    ''' type and item. Srno order makes grid row i match the Srno that InsertGridChanges wrote.
    ''' </summary>
    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)
        Dim rst As New ADODB.Recordset
        Dim SQLQuery As String
        Dim i As Integer


        SQLQuery = "SELECT *  FROM FGParameterDetails  where  FormID = '" & SqlText(FormID) & "' and   ItemSrno = " & ItemGridSrno & " and vchtype = " & Vchtype & " and ItemCode = " & ItemCode & "   order by Srno "

        i = 0

        rst = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(SQLQuery, 1)

        Do While Not rst.EOF



            ' The row count is set from RecordCount on each pass, so the grid has room for every
            ' record before row i is written. An empty result leaves the grid's rows as they were.
            KpGridW1.Grid.RowCount = rst.RecordCount

            ' Stored parameter values, including any "@#@#@#"-prefixed codes, go to
            ' MasterParameterCode2Name to get the text shown in the grid.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = GlobalConstant.C_MS.MasterParameterCode2Name(rst.Fields("Para1").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value = GlobalConstant.C_MS.MasterParameterCode2Name(rst.Fields("Para2").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value = GlobalConstant.C_MS.MasterParameterCode2Name(rst.Fields("Para3").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value = GlobalConstant.C_MS.MasterParameterCode2Name(rst.Fields("Para4").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value = GlobalConstant.C_MS.MasterParameterCode2Name(rst.Fields("Para5").Value)

            ' Prices show two decimals; the quantities below use the decimal places configured for
            ' main, alternate and sub units.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value = KPCurrencyFormat(rst.Fields("MRP").Value, 2)


            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(rst.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(rst.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(rst.Fields("SalePrice3").Value, 2)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPQuantityFormat(rst.Fields("MainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(rst.Fields("AltQty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(rst.Fields("SubQty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNumber).Value = rst.Fields("LotNo").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TrackID).Value = rst.Fields("TrackingID").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Narration).Value = rst.Fields("Narration").Value

            ' The supplier is stored as a code and shown as its name, the reverse of the
            ' MasterName2Code lookup used when saving.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Supplier).Value = GlobalConstant.C_MS.MasterCode2Name(rst.Fields("Supplier").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AutoNumber).Value = rst.Fields("AutoNo").Value


            i = i + 1
            rst.MoveNext()

        Loop
        rst.Close()

        ' Recalculation runs after all rows are loaded, and the row headers are then numbered from
        ' 1.
        RecalculateGrid()

        For Each dr As DataGridViewRow In KpGridW1.Grid.Rows
            dr.HeaderCell.Value = String.Format("{0}", dr.Index + 1)
        Next

    End Sub
    Private Sub frmItemPurchaseParameter_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Sets firstActive to True on the first activation; once it is True, activation does
        ' nothing here.
        If firstActive = True Then
        Else
            firstActive = True

        End If
    End Sub


    ''' <summary>
    ''' Escape asks before closing, Alt+R copies parameters through LoadDataAltR after two checks,
    ''' and F2 saves.
    ''' </summary>
    Private Sub frmItemPurchaseParameter_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            ' YesNoClick is cleared before the dialog, so the form closes only if the value is 1
            ' after the dialog returns.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            If YesNoClick = 1 Then
                Close()
                YesNoClick = 0
            End If

        ElseIf e.Alt = True And e.KeyCode = Keys.R Then
            Dim PResult As Boolean

            Dim I As Integer
            Dim DefPartY As Long
            Dim ParaX As Long
            Dim SQLQuery As String
            Dim IGT As udtMasterItemGrp


            ' Starts True, so an empty grid skips the loop and still gets the warning below.
            PResult = True


            ' Stops at the first row with any parameter filled. PResult ends False only if every
            ' row is blank.
            For I = 0 To KpGridW1.Grid.Rows.Count - 1

                If KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value = Nothing And KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value = Nothing And KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value = Nothing And KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value = Nothing And KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value = Nothing Then
                    PResult = False
                Else
                    PResult = True
                    Exit For
                End If

            Next

            If PResult = True Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Warning"
                frmMsgOk.lblMsg.Text = "Some Records Already Exist."
                frmMsgOk.ShowDialog()
                frmMsgOk.Dispose()

                Exit Sub
            End If


            DefPartY = 0
            ParaX = 0

            Dim rst As New ADODB.Recordset

            ' Takes the first item saved in VchItemParameterDetails for this voucher line; if
            ' there is none, DefPartY keeps 0.
            SQLQuery = "SELECT  top 1 itemcode  FROM VchItemParameterDetails  where  FormID = '" & SqlText(FormID) & "' and   ItemSrno = " & ItemGridSrno & " and vchtype = " & Vchtype & "  order by Srno "

            rst = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(SQLQuery, 1)

            If rst.RecordCount > 0 Then DefPartY = GlobalConstant.C_MS.MasterCode2ParGrpCode(rst.Fields("itemcode").Value)
            rst.Close()
            ParaX = GlobalConstant.C_MS.MasterCode2ParGrpCode(ItemCode)

            ' A group whose ParameterConfigType is 0 is marked -1, so two such groups compare
            ' equal. For example, groups 12 and 15 that both have type 0 become -1 and -1, and the
            ' copy proceeds.
            IGT = LoadItemGrpMaster(DefPartY)
            If IGT.ParameterConfigType = 0 Then DefPartY = -1
            IGT = LoadItemGrpMaster(ParaX)
            If IGT.ParameterConfigType = 0 Then ParaX = -1

            ' The copy goes ahead only when both items resolve to the same parameter group, or
            ' both to -1.
            If ParaX <> DefPartY Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Warning"
                frmMsgOk.lblMsg.Text = "Item Group is Different."
                frmMsgOk.ShowDialog()
                frmMsgOk.Dispose()

                Exit Sub
            End If


            LoadDataAltR()

        ElseIf e.KeyCode = Keys.F2 Then
            ' The key event's arguments are passed on as the click handler's EventArgs.
            Call cmdSave_Click(sender, e)
        End If

    End Sub


End Class
