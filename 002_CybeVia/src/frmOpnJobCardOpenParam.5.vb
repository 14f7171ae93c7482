' Builds and drives a grid for entering per-row parameter details (parameters, quantities, prices,
' lot, supplier, narration) for one item, showing only the columns that the inventory and
' item-group configuration switch on. The load handler names, sizes and hides every column, then
' re-shows columns by configuration flags and unit differences, calls LoadGridModify to fill the
' rows, and sizes the form and total labels around the visible columns. The key handler offers
' quit on Escape, save on F2, and a copy/paste on F12 that stores a voucher code and grid serial
' number in Temp_VchCode and Temp_GridSrNo and later reloads rows from them. Dialog results come
' back through the shared YesNoClick flag, which each branch sets before showing a dialog and
' reads afterwards.
Partial Public Class FrmOpnJobCardOpenParam
    Inherits System.Windows.Forms.Form

#Region " Keyboard Accessability "
    ''' <summary>
    ''' Handles form-level keys, so the form must receive keys before its controls for these
    ''' shortcuts to fire while the grid has focus.
    ''' </summary>
    Private Sub frmItemPurchaseParameter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' YesNoClick is reset to 0 first, so the form closes only if the dialog sets it to 1.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            ' Disposing the default dialog instance makes the next reference build a fresh one, so
            ' captions and images set here do not carry into later prompts.
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
                YesNoClick = 0
            End If
        ElseIf e.KeyCode = Keys.F12 Then
            ' Preset to 1, so the Copy branch runs unless the dialog changes the flag; any value
            ' other than 0 or 1 falls through both branches and does nothing.
            YesNoClick = 1
            frmMsgYesNo.MsgImg.Image = My.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Paste."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Paste"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                ' Copy only remembers which voucher and grid serial number to reload later; no
                ' cell values are taken from the grid here.
                Temp_VchCode = Vchcode
                Temp_GridSrNo = ItemGridSrno
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Copied Successfully !"
                frmMsgOk.lblMsg.Text = "Parameter Details Copied Successfully !"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            ElseIf YesNoClick = 0 Then
                ' A Temp_VchCode of -1 means nothing has been copied yet, so paste stops here and
                ' the grid is left untouched.
                If Temp_VchCode = -1 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "Can't Paste"
                    frmMsgOk.lblMsg.Text = "Please copy parameter first !"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                End If
                Dim i As Integer
                Dim j As Integer
                Dim k As Integer
                Dim ChkCnt As Integer
                ' Finds the first visible column, which serves as the key column for spotting
                ' filled rows; ChkCnt stays 0 if no column is visible.
                For j = 0 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(0).Cells(j).Visible = True Then ChkCnt = j : Exit For
                Next
                For i = 0 To KpGridW1.Grid.RowCount - 1
                    ' Filled rows are taken to be contiguous from the top, so clearing stops at
                    ' the first row whose key cell is empty (Len of Nothing is 0); rows below that
                    ' gap are not cleared.
                    If Len(KpGridW1.Grid.Rows(i).Cells(ChkCnt).Value) = 0 Then Exit For
                    ' Every column is cleared, hidden ones included, so no old value survives into
                    ' the reload.
                    For k = 0 To KpGridW1.Grid.ColumnCount - 1
                        KpGridW1.Grid.Rows(i).Cells(k).Value = Nothing
                    Next k
                Next i
                ' Refills the cleared grid from the copied grid serial number, so paste replaces
                ' the current rows rather than merging with them.
                LoadGridModify(CInt(Temp_GridSrNo))
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.F2 Then
            ' F2 follows the same rule as the button: no save when cmdSave is disabled, for
            ' example after DisableParameter was set.
            If Not cmdSave.Enabled = True Then Exit Sub
            cmdSave_Click(sender, e)
        End If
    End Sub
#End Region

#Region " Load Form "
    ''' <summary>
    ''' Column setup must finish before LoadGridModify runs, and form sizing must come after it,
    ''' because sizing reads the final visibility and widths of the columns.
    ''' </summary>
    Private Sub frmItemPurchaseParameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Irow As Integer
        Dim Msrno As Integer
        Dim ColumnWie As Long
        Dim TabIndex As Integer
        Dim ItemGrp As MasterStuctures.udtMasterItemGrp
        ' Restricts the date box to the company's books-from date and the configured date format.
        txtDate.TextDateBefore = CompanyInfoIxdatix.BooksFrom
        txtDate.TextLoadDateFormat = ConfDefaultInfoVij.DateFormat
        lblAmount.Visible = False
        lblGrdAmt.Visible = False
        ' The GrdTag_* constants index into a grid of colomIndex columns, so each tag must stay
        ' below colomIndex.
        KpGridW1.Grid.ColumnCount = colomIndex
        KpGridW1.Grid.Columns.Item(GrdTag_Date).Name = "Date"
        KpGridW1.Grid.Columns.Item(GrdTag_Param1).Name = "Param 1"
        KpGridW1.Grid.Columns.Item(GrdTag_Param2).Name = "Param 2"
        KpGridW1.Grid.Columns.Item(GrdTag_Param3).Name = "Param 3"
        KpGridW1.Grid.Columns.Item(GrdTag_Param4).Name = "Param 4"
        KpGridW1.Grid.Columns.Item(GrdTag_Param5).Name = "Param 5"
        KpGridW1.Grid.Columns.Item(GrdTag_MRP).Name = "MRP"
        ' Sale price headers come from configuration, so their captions can differ between
        ' installations.
        KpGridW1.Grid.Columns.Item(GrdTag_SalePrice1).Name = ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1
        KpGridW1.Grid.Columns.Item(GrdTag_SalePrice2).Name = ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName2
        KpGridW1.Grid.Columns.Item(GrdTag_SalePrice3).Name = ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName3
        KpGridW1.Grid.Columns.Item(GrdTag_MainQty).Name = "Main Qty"
        KpGridW1.Grid.Columns.Item(GrdTag_AltQty).Name = "Alt Qty"
        KpGridW1.Grid.Columns.Item(GrdTag_SubQty).Name = "Sub Qty"
        KpGridW1.Grid.Columns.Item(GrdTag_MainPrice).Name = "Main Price"
        KpGridW1.Grid.Columns.Item(GrdTag_AltPrice).Name = "Alt Price"
        KpGridW1.Grid.Columns.Item(GrdTag_SubPrice).Name = "Sub Price"
        KpGridW1.Grid.ColumnHeadersHeight = KpGridW1.Grid.ColumnHeadersHeight * 2
        KpGridW1.Grid.Columns.Item(GrdTag_Amount).Name = "Amount"
        KpGridW1.Grid.Columns.Item(GrdTag_GrdPrice).Name = "Price"
        KpGridW1.Grid.Columns.Item(GrdTag_GrdAmount).Name = "Amount"
        KpGridW1.Grid.Columns.Item(GrdTag_LotNumber).Name = "Lot Number"
        KpGridW1.Grid.Columns.Item(GrdTag_TrackingNo).Name = "Tracking No"
        KpGridW1.Grid.Columns.Item(GrdTag_SupplierName).Name = "Supplier Name"
        KpGridW1.Grid.Columns.Item(GrdTag_Narration).Name = "Narration"
        KpGridW1.Grid.Columns.Item(GrdTag_HSNNo).Name = "HSN No"
        KpGridW1.Grid.Columns.Item(GrdTag_HSNNo).Visible = False
        '//////////// Added For Grid Column Order ////////////////////////

        If ListPriceAppliedOn = 0 Then
            ' The grid price header shows the unit the list price applies to; for example, with
            ' ListPriceAppliedOn = 1 it reads "Price (" & AltUnit & ")". Any other value keeps the
            ' plain "Price" header.
            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Name = "Price (" & MainUnit & ")"
        ElseIf ListPriceAppliedOn = 1 Then
            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Name = "Price (" & AltUnit & ")"
        ElseIf ListPriceAppliedOn = 2 Then
            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Name = "Price (" & SubUnit & ")"
        End If
        ' Each column is given a fixed width of 100, so the grid width computed further down is
        ' 100 times the number of visible columns.
        KpGridW1.Grid.Columns(GrdTag_Date).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param1).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param2).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param3).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param4).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param5).Width = 100
        KpGridW1.Grid.Columns(GrdTag_MRP).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = 100
        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 100

        KpGridW1.Grid.Columns.Item(GrdTag_MainPrice).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_AltPrice).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_SubPrice).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Amount).Width = 100
        KpGridW1.Grid.Columns(GrdTag_GrdPrice).Width = 100
        KpGridW1.Grid.Columns(GrdTag_GrdAmount).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_SupplierName).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_Narration).Width = 100
        KpGridW1.Grid.Columns(GrdTag_LotNumber).Width = 100
        KpGridW1.Grid.Columns(GrdTag_TrackingNo).Width = 100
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
        KpGridW1.Grid.Columns(GrdTag_GrdPrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_GrdAmount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Tracking number visibility is settled here and is not touched by the hide-all block that
        ' follows.
        KpGridW1.Grid.Columns(GrdTag_TrackingNo).Visible = False
        If ConfInventoryVij.udtInvParameterDet.MaintainTrackingNo = True Then
            KpGridW1.Grid.Columns(GrdTag_TrackingNo).Visible = True
        End If


        ' Every other data column is hidden except Main Qty. The configuration checks below turn
        ' columns back on, so a column shows only when its flag asks for it.
        KpGridW1.Grid.Columns(GrdTag_Date).Visible = False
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
        KpGridW1.Grid.Columns(GrdTag_MainPrice).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltPrice).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubPrice).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Amount).Visible = False
        KpGridW1.Grid.Columns(GrdTag_GrdPrice).Visible = False
        KpGridW1.Grid.Columns(GrdTag_GrdAmount).Visible = False
        KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SupplierName).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Narration).Visible = False

        ' A fixed 100 rows are created up front, and the row headers are numbered from 1 to 100.
        KpGridW1.Grid.RowCount = 100
        KpGridW1.Grid.ColumnHeadersHeight = 23

        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
        TabIndex = 0
        For Irow = 0 To KpGridW1.Grid.ColumnCount - 1
            ' Sorting is turned off so rows keep their entry order; the paste clearing loop
            ' depends on filled rows staying together at the top.
            KpGridW1.Grid.Columns(Irow).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' The item group is loaded so its ParameterConfigType can be checked.
        ItemGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
        ' When ParameterConfigType is 0, ItemGrpCode is replaced with -1 before both the parameter
        ' config load and the predefined-parameter list use it.
        If ItemGrp.ParameterConfigType = 0 Then ItemGrpCode = -1

        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        ' Param columns are addressed as GrdTag_Param1 + Irow, so they must be consecutive. For
        ' example, with SrNo = 3, Param1 to Param3 are shown with captions ParaCaption1 to
        ' ParaCaption3, and Param4 and Param5 stay hidden.
        For Irow = 0 To ConfigParam.SrNo - 1
            KpGridW1.Grid.Columns(GrdTag_Param1 + Irow).Visible = True
            If Irow = 0 Then KpGridW1.Grid.Columns(GrdTag_Param1 + Irow).Name = ConfigParam.ParaCaption1
            If Irow = 1 Then KpGridW1.Grid.Columns(GrdTag_Param1 + Irow).Name = ConfigParam.ParaCaption2
            If Irow = 2 Then KpGridW1.Grid.Columns(GrdTag_Param1 + Irow).Name = ConfigParam.ParaCaption3
            If Irow = 3 Then KpGridW1.Grid.Columns(GrdTag_Param1 + Irow).Name = ConfigParam.ParaCaption4
            If Irow = 4 Then KpGridW1.Grid.Columns(GrdTag_Param1 + Irow).Name = ConfigParam.ParaCaption5
        Next
        If ConfInventoryVij.udtInvParameterDet.MaintainSupplierDetails = True Then KpGridW1.Grid.Columns(GrdTag_SupplierName).Visible = True
        If ConfInventoryVij.udtInvParameterDet.MaintainLotNumber = True Then KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = True
        If ConfInventoryVij.udtInvParameterDet.MaintainMRP = True Then KpGridW1.Grid.Columns(GrdTag_MRP).Visible = True
        If ConfInventoryVij.udtInvParameterDet.MaintainNarration = True Then KpGridW1.Grid.Columns(GrdTag_Narration).Visible = True
        If ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt = True Then
            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Visible = True
            KpGridW1.Grid.Columns(GrdTag_GrdAmount).Visible = True
            lblGrdAmt.Visible = True
        End If
        ' Sale price columns are hidden again so that only NumberofPriceFld decides them. A value
        ' of 2 shows SalePrice1 and SalePrice2, and any value outside 1 to 3 shows none.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False
        If ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
            If ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True

            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True

            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True
            End If
        End If

        ' An extra quantity column appears only when its unit differs from the unit before it.
        ' Otherwise its total label is hidden instead.
        If Not MainUnit = AltUnit Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        Else
            lblAltQty.Visible = False
        End If
        If Not AltUnit = SubUnit Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        Else
            lblSubQty.Visible = False
        End If
        ' Rows are loaded only after all columns are set up, so the values land in their final
        ' columns.
        LoadGridModify(MCSrno)

        ' Cell visibility in row 0 follows column visibility, so this finds the first visible
        ' column, which gets the initial focus.
        For Irow = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(0).Cells(Irow).Visible = True Then TabIndex = Irow : Exit For
        Next

        ' The grid is sized to the total width of its visible columns, capped at ScreenWidth -
        ' 100. For example, 7 visible columns give 700, which is kept on a screen 1366 wide
        ' because the cap there is 1266.
        ColumnWie = 0
        For Irow = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(Irow).Visible Then ColumnWie = ColumnWie + KpGridW1.Grid.Columns(Irow).Width
        Next
        If ColumnWie < ScreenWidth - 100 Then
            KpGridW1.Width = ColumnWie
        Else
            KpGridW1.Width = ScreenWidth - 100
        End If

        ' The form width is grid width + 70, and cmdSave ends at half the form width, which
        ' overrides the first placement. With a grid of 700, the form is 770 wide, Save sits at
        ' 385 and Quit at 485.
        cmdSave.Left = KpGridW1.Width - 135
        lblItem.Width = KpGridW1.Width + 50
        lblOpnStk.Width = KpGridW1.Width + 50
        lblTitle2.Width = KpGridW1.Width
        Me.Width = KpGridW1.Width + 70
        cmdSave.Left = Me.Width / 2
        lblClose2.Left = Me.Width - lblClose2.Width
        cmdQuit.Left = cmdSave.Left + 100
        ' The current cell must be set before the label alignment below, because CurrentRow comes
        ' from CurrentCell.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(TabIndex)
        ' Each total label is lined up under its column by taking the cell's rectangle inside the
        ' grid and adding KpGridW1.Left to place it on the form. A hidden or undisplayed column
        ' returns an empty rectangle, giving that label a width of 0.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblGrdAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblGrdAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Width
        ' Recalculation runs after the rows are loaded and the labels are placed, so it sees the
        ' loaded values.
        RecalculateGrid()
        KpGridW1.Focus()
        ' DisableParameter works as a one-shot flag: it disables saving for this opening only and
        ' is then cleared, so the next opening can save again.
        If DisableParameter = True Then
            cmdSave.Enabled = False
            DisableParameter = False
        End If
    End Sub
#End Region

End Class
