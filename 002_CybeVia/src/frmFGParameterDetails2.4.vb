' Sets up a grid form for entering finished-goods parameter detail rows, then handles number entry
' cell by cell. On load it builds fixed columns and hides most of them. It then turns columns on
' from the item group's parameter configuration, the global inventory settings and whether the
' item's units differ. After that it applies the layout stored in ParamColumnConfig and sizes the
' form to the visible columns. LoadColumnerField sets GrdColumnerParam, and CalRowWise reads it to
' sum a row's value columns into Main Qty each time Enter commits a value in the number editor.
Partial Public Class FrmFGParameterDetails2
    Inherits System.Windows.Forms.Form

    Private Sub frmItemPurchaseParameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Every GrdTag_* index used below must be less than GrdColmIndex, or the Columns(...)
        ' lookups throw.
        KpGridW1.Grid.ColumnCount = GrdColmIndex

        ' These names are only defaults: the Param columns are renamed from the configured
        ' captions further down, and LoadColumnerField can rename positional columns again.
        KpGridW1.Grid.Columns(GrdTag_Param1).Name = "Param 1"
        KpGridW1.Grid.Columns(GrdTag_Param2).Name = "Param 2"
        KpGridW1.Grid.Columns(GrdTag_Param3).Name = "Param 3"
        KpGridW1.Grid.Columns(GrdTag_Param4).Name = "Param 4"
        KpGridW1.Grid.Columns(GrdTag_Param5).Name = "Param 5"
        KpGridW1.Grid.Columns(GrdTag_MRP).Name = "MRP"
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = "Sale Price 1"
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = "Sale Price 2"
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = "Sale Price 3"
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Alt Qty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Sub Qty"
        ' The header height is doubled from whatever it is at this point, so it has to run only
        ' once per load.
        KpGridW1.Grid.ColumnHeadersHeight = KpGridW1.Grid.ColumnHeadersHeight * 2
        KpGridW1.Grid.Columns(GrdTag_LotNumber).Name = "Lot Number"
        KpGridW1.Grid.Columns(GrdTag_TrackingID).Name = "Tracking No"

        ' These widths are defaults that LoadColumnerField may replace with the Width stored for
        ' each column row.
        KpGridW1.Grid.Columns(GrdTag_Param1).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5).Width = 150
        KpGridW1.Grid.Columns(GrdTag_MRP).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = 100
        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_LotNumber).Width = 100
        KpGridW1.Grid.Columns(GrdTag_TrackingID).Width = 100


        KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' Price and quantity columns are right-aligned like numbers, while the Param columns hold
        ' text and stay left-aligned.
        KpGridW1.Grid.Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Only Main Qty starts visible; the configuration checks below switch the others on.
        ' Tracking No is not touched here and keeps its default visibility.
        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MRP).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = True
        KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = False

        ' Entry starts with one row, and the loop gives every existing row a 1-based number in its
        ' header cell.
        KpGridW1.Grid.RowCount = 1

        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            R.HeaderCell.Value = String.Format("{0}", R.Index + 1)
        Next

        Dim ItemGrpInfo As MasterStuctures.udtMasterItemGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)

        ' A group whose ParameterConfigType is 0 falls back to the shared code -1. This overwrites
        ' ItemGrpCode for the rest of the form, so the config, the predefined-value list and the
        ' SQL in LoadColumnerField all use -1.
        If ItemGrpInfo.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        End If

        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        ' ConfigParam.SrNo is treated as the count of defined parameters; for example, SrNo = 3
        ' shows Param 1 to 3 with ParaCaption1 to 3. Counts above 5 reach no branch, and 0 leaves
        ' every Param column hidden.
        ConfigNoOfParaDefine = ConfigParam.SrNo

        txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode

        For CntJ As Integer = 0 To ConfigParam.SrNo - 1
            If CntJ = 0 Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param1).Name = ConfigParam.ParaCaption1
            End If
            If CntJ = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param2).Name = ConfigParam.ParaCaption2
            End If
            If CntJ = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param3).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param3).Name = ConfigParam.ParaCaption3
            End If
            If CntJ = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param4).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param4).Name = ConfigParam.ParaCaption4
            End If
            If CntJ = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param5).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Param5).Name = ConfigParam.ParaCaption5
            End If
        Next

        ' Lot Number and MRP appear only when the global inventory settings ask to maintain them.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumber = True Then
            KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = True
        End If
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMRP = True Then
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = True
        End If

        ' The sale price columns are hidden again first, then NumberofPriceFld (1, 2 or 3) shows
        ' that many; any other count shows none.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True
            End If
        End If

        ' Alt Qty is compared with the main unit, but Sub Qty is compared with the alt unit. When
        ' the units match, the matching label is hidden instead.
        If MainUnit <> AltUnit Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        Else
            lblAltQty.Visible = False
        End If

        If AltUnit <> SubUnit Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        Else
            lblSubQty.Visible = False
        End If

        ' This must come after the Param captions are set, because LoadColumnerField matches PName
        ' against those column names to pick the columnar parameter.
        Call LoadColumnerField()

        Call LoadGridModifyColumner(ItemGridSrno)
        ' The initial current cell is the first visible cell in row 0. If no cell is visible,
        ' StartCellIndex stays 0.
        Dim StartCellIndex As Integer
        For CntI As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(0).Cells(CntI).Visible = True Then
                StartCellIndex = CntI
                Exit For
            End If
        Next


        ' The grid is sized to the sum of the visible column widths, capped at ScreenWidth - 300.
        Dim TmpGridWidth As Long = 0
        For CntI As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(CntI).Visible = True Then
                TmpGridWidth += KpGridW1.Grid.Columns(CntI).Width
            End If
        Next

        If (ScreenWidth - 300) < TmpGridWidth Then
            TmpGridWidth = ScreenWidth - 300
        End If

        KpGridW1.Width = CInt(TmpGridWidth + 80)
        cmdSave.Left = KpGridW1.Width - 135
        lblItem.Width = KpGridW1.Width + 50
        lblOpnStk.Width = KpGridW1.Width + 50
        lblTitle.Width = KpGridW1.Width

        ' Example: visible widths 150 + 100 + 100 = 350 give a grid of 430, a form of 500, Save at
        ' 250 and Quit at 350.
        Me.Width = KpGridW1.Width + 70

        cmdSave.Left = CInt(Me.Width / 2)
        lblClose.Left = Me.Width - lblClose.Width
        cmdQuit.Left = cmdSave.Left + 100

        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(StartCellIndex)

        lblMainQty.Left = KpGridW1.Grid.Width - 150
        lblMainQty.Width = 150

        ' The alt and sub quantity labels are collapsed to zero width, leaving Main Qty as the
        ' only total label placed over the grid.
        lblAltQty.Left = 0
        lblAltQty.Width = 0
        lblSubQty.Left = 0
        lblSubQty.Width = 0


        ' The opening stock label shows MainQty using the quantity decimal setting.
        lblOpnStk.Text = "Main Qty : " & KPCurrencyFormat(MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)

        RecalculateGrid()
        KpGridW1.Focus()

    End Sub

    ''' <summary>
    ''' Applies the stored column layout for grid 2 to the grid's columns by position, and detects
    ''' whether one parameter is shown as columns instead of as its own column.
    ''' </summary>
    Private Sub LoadColumnerField()

        Dim ColmIndex As Integer = 0
        Dim rs_A As New ADODB.Recordset
        Dim stSQL_A As String

        rs_A.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The inner Top 1 with Code Desc picks the larger of ItemGrpCode and -1 that has any rows,
        ' so a group-specific layout overrides the -1 default. PName is the Name on that code's
        ' GridNo -1, SrNo -1 row. SrNo is limited to 4 through 84, plus 94.
        stSQL_A = "Select *," & _
                "(Select   Top 1  tb1.Name  From ParamColumnConfig as Tb1   Where  Tb1.GridNo=-1 and Tb1.Srno=-1  and Tb1.Code=ParamColumnConfig.Code )as PName " & _
                " From ParamColumnConfig Where GridNO=2 " & _
                "   and  ((SrNo>3  and SrNo<=84 ) Or (SrNo=94) ) " & _
                "   and Code In (  Select Top 1  Tb2.Code From  ParamColumnConfig as Tb2   Where Tb2.Code In (-1," & ItemGrpCode & ") " & _
                " Order By Tb2.Code Desc    ) " & _
                "  Order By SrNo"
        ColmIndex = 0
        rs_A = C_EQ.RunSqlQueryReturn(stSQL_A, 1)
        ' An empty result leaves the grid as the load set it, and GrdColumnerParam keeps its
        ' previous value.
        If rs_A.RecordCount = 0 Then
        Else

            ' Rows map to grid columns by position, not by SrNo: the first row goes to column 1,
            ' the next to column 2, and so on. A missing SrNo therefore shifts every later row one
            ' column left.
            While rs_A.EOF = False
                ' A blank Name hides the column at that position instead of renaming it.
                If Trim(rs_A.Fields("Name").Value).Length > 0 Then
                    ' Rows with SrNo 4, 20, 36, 52, 68, 84 or 94 keep the column's existing name.
                    ' Only their width is applied.
                    If Val(rs_A.Fields("SrNo").Value) <> 4 And Val(rs_A.Fields("SrNo").Value) <> 20 And Val(rs_A.Fields("SrNo").Value) <> 36 And Val(rs_A.Fields("SrNo").Value) <> 52 And Val(rs_A.Fields("SrNo").Value) <> 68 And Val(rs_A.Fields("SrNo").Value) <> 84 And Val(rs_A.Fields("SrNo").Value) <> 94 Then
                        KpGridW1.Grid.Columns(ColmIndex + 1).Name = rs_A.Fields("Name").Value
                    End If
                    ' SrNo 84 sets the Main Qty width and SrNo 94 sets the Lot Number width,
                    ' whatever position they fall at. All other rows size their positional column.
                    If Val(rs_A.Fields("SrNo").Value) = 84 Then
                        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = Val(rs_A.Fields("Width").Value)
                    ElseIf Val(rs_A.Fields("SrNo").Value) = 94 Then
                        KpGridW1.Grid.Columns(GrdTag_LotNumber).Width = Val(rs_A.Fields("Width").Value)
                    Else
                        KpGridW1.Grid.Columns(ColmIndex + 1).Width = Val(rs_A.Fields("Width").Value)
                    End If
                Else
                    KpGridW1.Grid.Columns(ColmIndex + 1).Visible = False
                End If
                ColmIndex += 1
                rs_A.MoveNext()
            End While

            ' PName comes from the same code for every row, so reading it from the first row is
            ' enough.
            rs_A.MoveFirst()

            ' When PName equals one of the Param column names, that column is hidden and
            ' GrdColumnerParam points at it. If several Param columns match, the last match (the
            ' highest Param number) wins.
            If Trim(rs_A.Fields("PName").Value) = KpGridW1.Grid.Columns(GrdTag_Param1).Name Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
                GrdColumnerParam = GrdTag_Param1
            End If

            If Trim(rs_A.Fields("PName").Value) = KpGridW1.Grid.Columns(GrdTag_Param2).Name Then
                KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
                GrdColumnerParam = GrdTag_Param2
            End If

            If Trim(rs_A.Fields("PName").Value) = KpGridW1.Grid.Columns(GrdTag_Param3).Name Then
                KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
                GrdColumnerParam = GrdTag_Param3
            End If

            If Trim(rs_A.Fields("PName").Value) = KpGridW1.Grid.Columns(GrdTag_Param4).Name Then
                KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
                GrdColumnerParam = GrdTag_Param4
            End If

            If Trim(rs_A.Fields("PName").Value) = KpGridW1.Grid.Columns(GrdTag_Param5).Name Then
                KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False
                GrdColumnerParam = GrdTag_Param5
            End If

        End If

    End Sub

    ''' <summary>
    ''' Commits the number typed in the editor to the current cell when Enter is pressed, then moves
    ''' on to the next cell.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        Dim ColIdx As Integer
        ' Escape returns before any value is written or the selection moves.
        If e.KeyCode = Keys.Escape Then Exit Sub
        ' StartGridcol becomes the next visible column to the right in the current row. If there
        ' is none, it stays at the current column. ColIdx is reused when moving below.
        Dim StartGridcol As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        For ColIdx = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColIdx).Visible = True Then
                StartGridcol = ColIdx
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then
            ' Blank or non-numeric text gives Val = 0. It is replaced with "0.00", so for example
            ' an empty box becomes "0.00" before CDbl runs.
            If Val(txtNumber.TextBox1.Text) = 0 Then
                txtNumber.TextBox1.Text = "0.00"
            End If

            ' Each quantity column uses its own decimal setting and prices use 2 decimals. Any
            ' other column, such as the columnar value columns, uses the main quantity decimals.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            Else
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            ' The row sum runs first, so Main Qty is already updated when GridCellEditCalculate
            ' runs for the edited column.
            CalRowWise(KpGridW1.Grid.CurrentRow.Index)
            GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)

            ' Marking the key handled stops the Enter from also reaching the grid's own key
            ' handling.
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True
            ' And binds tighter than Or, so this reads (current <> StartGridcol And current <> 75)
            ' Or StartGridcol > 75. Example: from column 5 with column 7 the next visible one,
            ' ColIdx is 7 and focus moves there. From the last visible column, StartGridcol equals
            ' the current column, so focus goes to Param 1 on the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> StartGridcol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or StartGridcol > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColIdx)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                KpGridW1.Focus()
            End If
            ' Hiding the editor before the regrid leaves the grid cell as the only visible copy of
            ' the value.
            txtNumber.Visible = False
            RecalculateGrid()
        End If
    End Sub

    ' In the columnar layout (one parameter's values as columns GrdColumnerParam+1 to +15) the row's main quantity
    ' is the sum of its value columns.
    Private Sub CalRowWise(ByVal RowIndex As Integer)
        ' GrdColumnerParam stays 0 unless LoadColumnerField matched a parameter, and then there is
        ' nothing to sum.
        If GrdColumnerParam = 0 Then Exit Sub
        Dim M As Double
        ' Commas are stripped and & "" turns an empty cell into text, so cells holding "1,200",
        ' nothing and "50" sum to 1250. Whatever was in Main Qty is overwritten.
        For k As Integer = 1 To 15
            M += Val(Replace(KpGridW1.Grid.Rows(RowIndex).Cells(GrdColumnerParam + k).Value & "", ",", ""))
        Next
        KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(M, GlobalConstant.ConfInventoryVij.QtyDecimal)
    End Sub
End Class
