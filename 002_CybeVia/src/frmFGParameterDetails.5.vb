' Builds a grid that breaks one main quantity into rows, each with its own parameter values, lot,
' tracking, narration, supplier, MRP, sale prices and main, alternate and sub quantities. The load
' handler shapes the columns from inventory configuration and the item group's parameter setup,
' loads existing rows through LoadGridModify, then sizes the form and lines up the quantity labels
' over their columns. Numbers are typed into the txtNumber editor. On Enter its key handler
' formats the value for the current column, calls GridCellEditCalculate to derive the other
' quantities, recalculates and moves to the next cell. Form fields such as ItemGrpCode, the unit
' names and the conversion factors are shared by these steps.
Partial Public Class frmFGParameterDetails
    Inherits System.Windows.Forms.Form


    Private Sub frmItemPurchaseParameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'ParameterConfigType 0-None,1-Grp,2-No

        Dim FirstEmptyColm As Integer
        Dim GridWidth As Long


        ' Column indexes come from the GrdTag_ fields, so GrdColmIndex must be greater than every
        ' one of them or the indexed lookups below go out of range.
        KpGridW1.Grid.ColumnCount = GrdColmIndex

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
        ' Doubles whatever header height the grid already has rather than setting a fixed value.
        KpGridW1.Grid.ColumnHeadersHeight = KpGridW1.Grid.ColumnHeadersHeight * 2

        KpGridW1.Grid.Columns(GrdTag_LotNumber).Name = "Lot Number"
        KpGridW1.Grid.Columns(GrdTag_TrackID).Name = "Tracking ID"
        KpGridW1.Grid.Columns(GrdTag_Narration).Name = "Narration"
        KpGridW1.Grid.Columns(GrdTag_Supplier).Name = "Supplier"

        ' Supplier visibility is set only here, while Tracking ID is set here and may be set again
        ' later.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainTrackingNo = True Then
            KpGridW1.Grid.Columns(GrdTag_TrackID).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_TrackID).Visible = False
        End If

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSupplierDetails = True Then
            KpGridW1.Grid.Columns(GrdTag_Supplier).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_Supplier).Visible = False
        End If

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
        KpGridW1.Grid.Columns(GrdTag_TrackID).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Narration).Width = 100

        KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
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

        ' Starts with every optional column hidden except Main Qty, so the configuration checks
        ' below only ever switch columns on.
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
        KpGridW1.Grid.Columns(GrdTag_AutoNumber).Visible = False


        ' Gives a fixed number of entry rows, 100 normally and a single row when Vchtype is 11.
        KpGridW1.Grid.RowCount = 100
        If Vchtype = 11 Then
            KpGridW1.Grid.RowCount = 1
        End If


        'Sr No
        For Each gRow As DataGridViewRow In KpGridW1.Grid.Rows
            ' Row headers show a 1-based serial number, so row index 0 shows "1".
            gRow.HeaderCell.Value = String.Format("{0}", gRow.Index + 1)
        Next

        Dim UDT As MasterStuctures.udtMasterItemGrp

        UDT = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)

        ' A group whose ParameterConfigType is 0 changes ItemGrpCode to -1 before the parameter
        ' configuration is loaded, and that changed code is also what txtParaPredifine receives.
        If UDT.ParameterConfigType = 0 Then ItemGrpCode = -1

        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)


        ConfigNoOfParaDefine = ConfigParam.SrNo

        txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode

        Dim i As Integer

        ' Relies on the five Param columns having consecutive indexes starting at GrdTag_Param1.
        ' For example, SrNo = 3 shows Param1 to Param3 and renames them with captions 1 to 3, and
        ' SrNo = 0 leaves every Param column hidden.
        For i = 0 To ConfigParam.SrNo - 1
            KpGridW1.Grid.Columns(GrdTag_Param1 + i).Visible = True
            If i = 0 Then KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption1
            If i = 1 Then KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption2
            If i = 2 Then KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption3
            If i = 3 Then KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption4
            If i = 4 Then KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption5
        Next

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumber = True Then
            KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainTrackingNo = True Then
            KpGridW1.Grid.Columns(GrdTag_TrackID).Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainNarration = True Then
            KpGridW1.Grid.Columns(GrdTag_Narration).Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMRP = True Then
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = True
        End If
        ' The sale price columns are hidden again so that only the configured price count decides
        ' which ones appear.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then

            ' Values 1, 2 and 3 show that many price columns, counting up from Sale Price 1. Any
            ' other value leaves all three hidden even when sales prices are maintained.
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


        ' When the main and alternate units match, the Alt Qty column stays hidden from the
        ' earlier reset and its label is hidden too.
        If MainUnit <> AltUnit Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        Else
            lblAltQty.Visible = False
        End If

        ' The same rule applies to the sub quantity, but it compares the alternate unit with the
        ' sub unit.
        If AltUnit <> SubUnit Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        Else
            lblSubQty.Visible = False
        End If

        ''--Load Grid
        LoadGridModify(ItemGridSrno)
        ' Finds the first visible column in row 0, which is used later as the starting cell. The
        ' search runs after the grid is loaded and before the final column settings, and if no
        ' column is visible the value stays 0.
        Dim tmpCellNo As Integer
        For tmpCellNo = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(0).Cells(tmpCellNo).Visible = True Then
                FirstEmptyColm = tmpCellNo
                Exit For
            End If
        Next


        GridColumnSetting()


        GridWidth = 0
        For i = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(i).Visible = True Then
                GridWidth = GridWidth + KpGridW1.Grid.Columns(i).Width
            End If
        Next

        cmdSave.Left = KpGridW1.Width - 135
        lblItem.Width = KpGridW1.Width + 50
        lblOpnStk.Width = KpGridW1.Width + 50

        lblTitle.Width = KpGridW1.Width
        ' The form width follows the grid control's width with a 70 pixel margin. The Save button
        ' then sits at half the form width, Quit sits 100 pixels to its right, and the close label
        ' sits against the right edge.
        Me.Width = KpGridW1.Width + 70


        cmdSave.Left = Me.Width / 2
        lblClose.Left = Me.Width - lblClose.Width
        cmdQuit.Left = cmdSave.Left + 100

        ' A DataGridView throws when CurrentCell is set to a hidden cell, which is why the first
        ' visible column was looked up.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(FirstEmptyColm)
        ' Each quantity label is placed over its column using that column's cell rectangle in the
        ' current row, shifted by the grid control's own Left. For a column that is not displayed,
        ' the rectangle is empty, so the label gets zero width.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        ' Shows the main quantity formatted with the configured quantity decimals.
        lblOpnStk.Text = "Main Qty : " & GlobalConstant.KPCurrencyFormat(MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)

        RecalculateGrid()

        KpGridW1.Focus()
    End Sub


    ''' <summary>
    ''' Commits the number editor's value into the current grid cell when Enter is pressed, then
    ''' moves the focus. Escape leaves everything unchanged.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        Dim ColInd As Integer
        Dim FirstVisibleCell As Integer

        If e.KeyCode = Keys.Escape Then Exit Sub

        ' Starts with the current column, so if no later column is visible FirstVisibleCell still
        ' equals the current column index.
        FirstVisibleCell = KpGridW1.Grid.CurrentCell.ColumnIndex

        ' Searches to the right in the current row, and when it finds a visible column ColInd
        ' keeps that index for the move further down.
        For ColInd = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColInd).Visible = True Then
                FirstVisibleCell = ColInd
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then

            ' Blank or zero input becomes "0.00", so the CDbl conversions below receive a numeric
            ' string.
            If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"

            ' Quantity columns are formatted with their own decimal settings: main, alternate or
            ' sub.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If

            ' MRP and the three sale price columns are always formatted to two decimals.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            End If


            ' Runs after the formatted value is stored, because GridCellEditCalculate reads the
            ' current row's cells.
            GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)

            ' Marks the key as handled and suppresses it so the grid does not also act on this
            ' Enter.
            e.Handled = True
            e.SuppressKeyPress = True
            CompInfo.EnterKey_NotValid = True

            txtNumber.Visible = False

            RecalculateGrid()


            ' Moves right to ColInd when a later visible column exists and the current column is
            ' not index 75, or when the next visible column lies beyond 75. Otherwise it goes on
            ' to the next row.
            If (Not KpGridW1.Grid.CurrentCell.ColumnIndex = FirstVisibleCell And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 75) Or FirstVisibleCell > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColInd)
                KpGridW1.Focus()
            Else
                ' On the last row there is no next row to move to, so focus goes to Save.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                    Exit Sub
                End If

                ' The next row starts at Lot Number if it is shown, otherwise Tracking ID,
                ' otherwise Param 1.
                If KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_LotNumber)
                ElseIf KpGridW1.Grid.Columns(GrdTag_TrackID).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_TrackID)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                End If


                ''Check Whether Next Row Cell Contain any values
                ''If Then Bypass Entry Page and Goto Save
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing And CDbl(lblMainQty.Text) = MainQty Then
                    cmdSave.Focus()
                    Exit Sub
                End If

                KpGridW1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills in dependent quantities for the current row after the main or alternate quantity
    ''' changes. Main Qty is never changed here.
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer)

        ' The alternate quantity is derived first because sub conversion types 0 and 1 read the
        ' Alt Qty cell just written. For example, main 2 with tmpConFAU 12 and type 0 gives alt
        ' 24, and then tmpConFSU 10 with sub type 0 gives sub 240.
        If ColNumber = GrdTag_MainQty Then
            ' Type 0 multiplies main by tmpConFAU, and any other type divides by it. For example,
            ' main 2 with a factor of 12 gives 24 or 2/12.
            If tmpAltContype = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(tmpConFAU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            End If

            ' Sub types 0 and 1 multiply or divide the alternate quantity by tmpConFSU. Type 2
            ' multiplies the main quantity, and any other value divides the main quantity.
            If tmpSubContype = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
        End If

        ' After an alternate quantity edit, only Sub Qty is recalculated, and the branch is chosen
        ' by matching tmpSubContype against text built from the unit names joined with "/".
        If ColNumber = GrdTag_AltQty Then

            ' A sub/main match multiplies main by tmpConFSU, alt/sub divides alt, main/sub divides
            ' main, and anything else multiplies alt.
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If

        End If
    End Sub

End Class
