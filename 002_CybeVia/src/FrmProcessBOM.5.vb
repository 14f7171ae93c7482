' Loads a saved process BOM master into the form so it can be modified, and sets the grid's
' selection colours as focus moves. ModifyMaster_Load fills the header fields from the BOM record
' and its produced item, then fills one grid row per detail entry. Material rows and "Cost Factor"
' rows are laid out differently. When Master_Duplicate is set, it copies the source master's
' parameter rows under master code 0. It ends with RecalculateGrid. The load writes into grid rows
' by index without adding any, so the grid must already hold at least as many rows as there are
' detail entries.
Imports ADODB
Imports GALRAZO

Partial Public Class FrmProcessBOM
    Inherits System.Windows.Forms.Form

    Private Sub ModifyMaster_Load()
        Dim ItemMaster As NewMasterService.udtMasterItem
        Dim ProcessBom As MasterConfig.udtMasterProcessBOM
        Dim Process1 As MasterStuctures.udtMasterProcess
        Dim Process As MasterStuctures.udtMasterProcess
        Dim rs As Recordset
        Dim rsTmp As Recordset

        Dim SqlStr As String
        Dim IsFound As Boolean
        Dim ItemAliasName As String = ""
        Dim ItemBarcode As Long
        Dim ItemStockType As Long = 9
        Dim ItemBookFrom As Date
        Dim TotalUDF As Integer

        Dim RowCount As Integer

        ' The BOM to show is chosen by the form-level ModMasterCode, so that field must be set
        ' before this method runs.
        ProcessBom = C_MConfig.LoadProcessBOMMaster(ModMasterCode, "")

        ' Of the item master returned here, only ParameterDet is read below, where it decides
        ' whether parameter entry is offered.
        ItemMaster = C_NMS.LoadItemMaster(ProcessBom.ItemProduce, ItemAliasName, IsFound, ItemBarcode, ItemStockType, ItemBookFrom, TotalUDF)

        ' The produced item's code is kept in a form-level field, so other methods of the form can
        ' use it after loading.
        ItemtobeProduce = ProcessBom.ItemProduce
        txtName.TextBox1.Text = ProcessBom.Name
        txtAlias.TextBox1.Text = ProcessBom.AliasName
        txtItemName.TextBox1.Text = C_MS.MasterCode2Name(ProcessBom.ItemProduce)
        txtUnit.TextBox1.Text = C_MS.MasterCode2Name(ProcessBom.Unit)
        txtQty.TextBox1.Text = KPCurrencyFormat(ProcessBom.Qty, 2)

        txtEnableParameter.TextBox1.Text = MasterTrueFalse2YesNo(ProcessBom.EnableParameter)
        ' A blank creation date falls back to the company's books-from date, formatted as
        ' dd-MM-yyyy.
        If Len(Trim(ProcessBom.ProcessBOMCreationDate)) = 0 Then
            txtDate.TextBox1.Text = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
        Else
            txtDate.TextBox1.Text = ProcessBom.ProcessBOMCreationDate
        End If

        ' Parameters are offered only when both the inventory configuration and the produced item
        ' allow them. Otherwise the field is forced to "N" even if the saved BOM says yes, so the
        ' check below then hides Button1.
        If GlobalConstant.ConfInventoryVij.ParameterDetails And ItemMaster.ParameterDet Then
            txtEnableParameter.Visible = True
            Label8.Enabled = True
        Else
            txtEnableParameter.Visible = False
            Label8.Enabled = False
            txtEnableParameter.TextBox1.Text = "N"
        End If

        ' This must run after the block above, because it reads the possibly overridden "Y"/"N"
        ' text rather than the saved value.
        If txtEnableParameter.TextBox1.Text = "Y" Then
            Button1.Visible = True
        Else
            Button1.Visible = False
        End If

        ' The loop stops at UBound minus one, so the array's last element is never read. It also
        ' ends early at the first entry whose MasterCode is 0, which marks the end of the used
        ' rows. For example, with UBound 10 and MasterCode 0 at index 3, only rows 0 to 2 are
        ' filled.
        For RowCount = 0 To UBound(ProcessBom.udtGridDetails) - 1
            If ProcessBom.udtGridDetails(RowCount).MasterCode = 0 Then
                Exit For
            End If


            ' ModeType is written first because the branch below reads it back from the cell to
            ' tell cost-factor rows from material rows.
            KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_ModeType).Value = ProcessBom.udtGridDetails(RowCount).ModeType

            If KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_ModeType).Value <> "Cost Factor" Then
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_WorkArea).Value = ProcessBom.udtGridDetails(RowCount).WorkArea

                ' The process code is looked up in the process master so the row can show its name
                ' and sequence.
                Process1 = LoadProcessMaster(ProcessBom.udtGridDetails(RowCount).ProcessCode)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_ProcessName).Value = Process1.Name
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_ProcessSquence).Value = Process1.ProcessSquence
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Item).Value = C_MS.MasterCode2Name(ProcessBom.udtGridDetails(RowCount).ItemCode)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_MC).Value = C_MS.MasterCode2Name(ProcessBom.udtGridDetails(RowCount).MC)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Bin).Value = C_MS.MasterCode2Name(ProcessBom.udtGridDetails(RowCount).Bin)

                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Unit).Value = C_MS.MasterCode2Name(ProcessBom.udtGridDetails(RowCount).Unit)
                ' Quantities use the configured QtyDecimal places, while price, amount and the
                ' alternate and sub quantities always use 2 decimals.
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Qty).Value = FormatNumber(ProcessBom.udtGridDetails(RowCount).Qty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Price).Value = KPCurrencyFormat(ProcessBom.udtGridDetails(RowCount).Price, 2)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Amount).Value = KPCurrencyFormat(ProcessBom.udtGridDetails(RowCount).Amount, 2)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_MainQty).Value = FormatNumber(ProcessBom.udtGridDetails(RowCount).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(ProcessBom.udtGridDetails(RowCount).AltQty, 2)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(ProcessBom.udtGridDetails(RowCount).SubQty, 2)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_ParamYesNo).Value = MasterTrueFalse2YesNo(ProcessBom.udtGridDetails(RowCount).ParamYesNo)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Worker).Value = C_MS.MasterCode2Name(ProcessBom.udtGridDetails(RowCount).Worker)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Machine).Value = C_MS.MasterCode2Name(ProcessBom.udtGridDetails(RowCount).Machine)

                ' CostCal codes 0 to 2 become text. Any other value leaves the cell with whatever
                ' it already held.
                If ProcessBom.udtGridDetails(RowCount).CostCal = 0 Then
                    KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_CostCal).Value = "NA"
                ElseIf ProcessBom.udtGridDetails(RowCount).CostCal = 1 Then
                    KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_CostCal).Value = "Self Valuation"
                ElseIf ProcessBom.udtGridDetails(RowCount).CostCal = 2 Then
                    KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_CostCal).Value = "Input Material"
                End If

                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_LabourCharges).Value = ProcessBom.udtGridDetails(RowCount).LabourCharges
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Wastage).Value = KPCurrencyFormat(ProcessBom.udtGridDetails(RowCount).Wastage, 2)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_ProcessMC).Value = C_MS.MasterCode2Name(ProcessBom.udtGridDetails(RowCount).ProcessMC)

                ' ItemType codes 0 to 3 map to text. An unlisted code leaves the cell unchanged.
                If ProcessBom.udtGridDetails(RowCount).ItemType = 0 Then
                    KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_ItemType).Value = "Raw Material"
                End If
                If ProcessBom.udtGridDetails(RowCount).ItemType = 1 Then
                    KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_ItemType).Value = "Semi FG (Previous Process)"
                End If
                If ProcessBom.udtGridDetails(RowCount).ItemType = 2 Then
                    KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_ItemType).Value = "Stock"
                End If
                If ProcessBom.udtGridDetails(RowCount).ItemType = 3 Then
                    KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_ItemType).Value = "Next Process"
                End If

                ' WastageType codes 0 to 4 map to the wastage basis text. Other codes leave the
                ' cell unchanged.
                If ProcessBom.udtGridDetails(RowCount).WastageType = 0 Then
                    KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_WasteageType).Value = "Percentage"
                End If
                If ProcessBom.udtGridDetails(RowCount).WastageType = 1 Then
                    KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_WasteageType).Value = "Lumsum"
                End If
                If ProcessBom.udtGridDetails(RowCount).WastageType = 2 Then
                    KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_WasteageType).Value = "Per Main Qty."
                End If
                If ProcessBom.udtGridDetails(RowCount).WastageType = 3 Then
                    KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_WasteageType).Value = "Per Alt. Qty."
                End If
                If ProcessBom.udtGridDetails(RowCount).WastageType = 4 Then
                    KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_WasteageType).Value = "Per Sub Qty."
                End If

                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_BaseItem).Value = MasterTrueFalse2YesNo(ProcessBom.udtGridDetails(RowCount).BaseItem)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Remark).Value = ProcessBom.udtGridDetails(RowCount).Remark
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Remark1).Value = ProcessBom.udtGridDetails(RowCount).Remark1

            Else
                ' In cost-factor rows, Unit holds a basis code, not a master code, so it is mapped
                ' to fixed text. Code 4 maps to an empty string, and codes above 6 leave the cell
                ' unchanged.
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Item).Value = C_MS.MasterCode2Name(ProcessBom.udtGridDetails(RowCount).ItemCode)

                If ProcessBom.udtGridDetails(RowCount).Unit = 0 Then
                    KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Unit).Value = "Abs Amt"
                End If
                If ProcessBom.udtGridDetails(RowCount).Unit = 1 Then
                    KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Unit).Value = "PMU"
                End If
                If ProcessBom.udtGridDetails(RowCount).Unit = 2 Then
                    KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Unit).Value = "PAU"
                End If
                If ProcessBom.udtGridDetails(RowCount).Unit = 3 Then
                    KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Unit).Value = "%"
                End If
                If ProcessBom.udtGridDetails(RowCount).Unit = 4 Then
                    KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Unit).Value = ""
                End If
                If ProcessBom.udtGridDetails(RowCount).Unit = 5 Then
                    KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Unit).Value = "PSU"
                End If
                If ProcessBom.udtGridDetails(RowCount).Unit = 6 Then
                    KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Unit).Value = "Amt Equal To"
                End If

                ' Cost factor Qty is shown with 2 decimals. Material Qty uses
                ' GlobalConstant.ConfInventoryVij.QtyDecimal.
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Qty).Value = KPCurrencyFormat(ProcessBom.udtGridDetails(RowCount).Qty, 2)

                ' Cost-factor rows still look up their process, so they show the process name and
                ' sequence like material rows.
                Process = LoadProcessMaster(ProcessBom.udtGridDetails(RowCount).ProcessCode)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_ProcessName).Value = Process.Name
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_ProcessSquence).Value = Process.ProcessSquence

                ' Material-only columns are blanked or zeroed so a cost-factor row never shows
                ' material data.
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_WorkArea).Value = ""
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_MC).Value = ""
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Bin).Value = ""
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Price).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Amount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_ParamYesNo).Value = MasterTrueFalse2YesNo(ProcessBom.udtGridDetails(RowCount).ParamYesNo)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Worker).Value = ""
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Machine).Value = ""
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_LabourCharges).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Wastage).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_ProcessMC).Value = ""
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_ItemType).Value = ""
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_WasteageType).Value = " "

                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_BaseItem).Value = MasterTrueFalse2YesNo(ProcessBom.udtGridDetails(RowCount).BaseItem)
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Remark).Value = ""
                KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_Remark1).Value = ""
            End If
            ' GridNo is one-based: row index 0 shows serial 1.
            KpGridW1.Grid.Rows(RowCount).Cells(GrdTag_GridNo).Value = RowCount + 1
        Next

        ' In duplicate mode, the source master's parameter rows are copied with master code 0, so
        ' they travel with the copy that has not yet been saved.
        If Master_Duplicate = True Then
            rs = New Recordset

            SqlStr = "SELECT * FROM ProcessBomParameter where MasterCode = " & ModMasterCode & "  "
            rs = C_EQ.RunSqlQueryReturn(SqlStr, 1)
            rsTmp = New Recordset
            ' Any rows already stored under master code 0 are deleted first, so an earlier
            ' duplicate's parameters are not mixed with these.
            SqlStr = "Delete from  ProcessBomParameter where MasterCode=0"
            rsTmp = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)

            ' Each source parameter row becomes one INSERT built by string concatenation.
            Do While rs.EOF = False
                SqlStr = ""

                ' MasterCode is written as 0 and V2 as 0. The other columns come from the source
                ' row.
                SqlStr = "Insert into  ProcessBomParameter (Mastercode,GridSrNo,ProcessCode,ItemCode,MCCode,BinCode,SrNo,P1,P2,P3,P4,P5,V1,V2) VALUES (  "
                SqlStr = SqlStr & "0," & rs.Fields("GridSrNo").Value & " ," & rs.Fields("ProcessCode").Value & "," & rs.Fields("ItemCode").Value & "," & rs.Fields("MCCode").Value & "," & rs.Fields("BinCode").Value & ","

                ' P1 to P5 are appended to "" so a Null value becomes an empty string, and single
                ' quotes are doubled so the SQL literal stays intact; for example, 2'x is written
                ' as '2''x'. SrNo and V1 are inserted unquoted.
                SqlStr = SqlStr & " " & rs.Fields("SrNo").Value & ",'" & Replace(rs.Fields("P1").Value & "", "'", "''") & "','" & Replace(rs.Fields("P2").Value & "", "'", "''") & "','" & Replace(rs.Fields("P3").Value & "", "'", "''") & "','" & Replace(rs.Fields("P4").Value & "", "'", "''") & "','" & Replace(rs.Fields("P5").Value & "", "'", "''") & "'," & rs.Fields("V1").Value & ",0) "

                rsTmp = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)

                rs.MoveNext()
            Loop
            ' The source recordset is closed once every row has been copied.
            rs.Close()
        End If

        ' Recalculation runs only after every row is filled, so derived values reflect the
        ' complete loaded grid.
        RecalculateGrid()

    End Sub

    ''' <summary>
    ''' When a grid cell gets focus, the selection colour becomes silver and the floating edit
    ''' textboxes are hidden, so none stays over the grid.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.BackColor = Color.Transparent
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        txtGridProcess.Visible = False
        txtGridQty.Visible = False
        txtGridMode.Visible = False
        txtGridItem.Visible = False
        txtGridUnit.Visible = False
    End Sub

    ''' <summary>
    ''' The selection colour is set back to the current row's first-cell background, or to white
    ''' when that cell has no background set. CurrentRow must not be Nothing when this runs.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Style.BackColor.IsEmpty = True Then
            KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        Else
            KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Style.BackColor
        End If

    End Sub

End Class
