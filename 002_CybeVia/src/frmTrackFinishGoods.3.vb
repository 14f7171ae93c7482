' Sets up a finished-goods quantity grid for a voucher and keeps each row's derived quantities in
' step as the user types. On load, the column layout, names and visibility come from the inventory
' configuration flags and from Vchtype/AdjRecType. The form is then sized around the visible
' columns, the rows for vchcode are loaded, and for a new type-11 voucher with an empty first row
' tracked items are auto-picked. When a number is committed with Enter, the key handler writes it
' to the main quantity cell. GridCellEditCalculate then derives the alternate quantity, sub
' quantity and amount from the item's conversion factors and writes them to FGParameterDetails.
' The focus then moves to the next visible cell or the next row. Everything works on the grid's
' current row and the form-level FormID.
Partial Public Class frmTrackFinishGoods
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here: ColumnCount comes before any Columns(...) access, RowCount before header
    ''' numbering, and CurrentCell before CurrentRow is read for the label position. The existing
    ''' voucher rows are loaded only after the layout is final.
    ''' </summary>
    Private Sub frmTrackFinishGoods_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim UXPC As Integer
        ' Every GrdTag_ index used below must be smaller than GrdTag_ColIndex, or Columns(...)
        ' throws.
        KpGridW1.Grid.ColumnCount = GrdTag_ColIndex

        ' When AdjRecType is 41, only the pick button is hidden and Button1 keeps its designer
        ' visibility. Any other value shows the pick button and hides Button1.
        If AdjRecType = 41 Then
            cmdPickItem.Visible = False
        Else
            cmdPickItem.Visible = True
            Button1.Visible = False
        End If
        ' Vchtype values other than 4, 11, 39 and 40 leave the title at its designer text.
        If Vchtype = 4 Then
            lblTitle.Text = "Finished Goods to be Issued"
        ElseIf Vchtype = 11 Then
            lblTitle.Text = "Finished Goods to be Received"
        ElseIf Vchtype = 39 Then
            lblTitle.Text = "Finished Goods to be Received"
        ElseIf Vchtype = 40 Then
            lblTitle.Text = "Internal Challan Ref."
        End If
        KpGridW1.Grid.Columns(GrdTag_ItemName).Name = "Item Name"
        KpGridW1.Grid.Columns(GrdTag_ProcessName).Name = "Process Name"
        KpGridW1.Grid.Columns(GrdTag_Param1).Name = "Param 1"
        KpGridW1.Grid.Columns(GrdTag_Param2).Name = "Param 2"
        KpGridW1.Grid.Columns(GrdTag_Param3).Name = "Param 3"
        KpGridW1.Grid.Columns(GrdTag_Param4).Name = "Param 4"
        KpGridW1.Grid.Columns(GrdTag_Param5).Name = "Param 5"
        KpGridW1.Grid.Columns(GrdTag_LotNo).Name = "Lot No."

        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Alt Qty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Sub Qty"
        KpGridW1.Grid.Columns(GrdTag_TrackID).Name = "Tracking ID"


        ' The tracking ID column follows the work-order setting in both directions, unlike the alt
        ' and sub columns below, which are only ever hidden.
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo = True Then
            KpGridW1.Grid.Columns(GrdTag_TrackID).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_TrackID).Visible = False
        End If

        KpGridW1.Grid.Columns(GrdTag_MainUnit).Name = "Main Unit"
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Name = "Alt Unit"
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Name = "Sub Unit"
        KpGridW1.Grid.Columns(GrdTag_ConFAU).Name = "GrdTag_ConFAU"
        KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Name = "GrdTag_ConFTypeAU"
        KpGridW1.Grid.Columns(GrdTag_ConFSU).Name = "GrdTag_ConFSU"
        KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Name = "GrdTag_ConFTypeSU"
        KpGridW1.Grid.Columns(GrdTag_JobId).Name = "GrdTag_JobId"
        KpGridW1.Grid.Columns(GrdTag_DueDated).Name = "Due Date"
        KpGridW1.Grid.Columns(GrdTag_Refcode).Name = "GrdTag_Refcode"
        KpGridW1.Grid.Columns(GrdTag_Costing).Name = "Costing"
        KpGridW1.Grid.Columns(GrdTag_Amt).Name = "Amt"

        KpGridW1.Grid.Columns(GrdTag_ItemName).Width = 300
        KpGridW1.Grid.Columns(GrdTag_ProcessName).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param1).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Param2).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Param3).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Param4).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Param5).Width = 120
        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_LotNo).Width = 120

        KpGridW1.Grid.Columns(GrdTag_ItemName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ProcessName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_LotNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' Baseline visibility: item name, main quantity, main unit and due date are shown, and the
        ' parameter and lot columns start hidden.
        KpGridW1.Grid.Columns(GrdTag_ItemName).Visible = True
        KpGridW1.Grid.Columns(GrdTag_ProcessName).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_LotNo).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = True
        ' Alt and sub columns are only switched off here. When the unit feature is enabled they
        ' keep the column's default visibility.
        If GlobalConstant.ConfInventoryVij.AltUnit = False Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
        End If
        If GlobalConstant.ConfInventoryVij.SubUnit = False Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
        End If
        KpGridW1.Grid.Columns(GrdTag_Costing).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Amt).Visible = False


        KpGridW1.Grid.Columns(GrdTag_MainUnit).Visible = True
        If GlobalConstant.ConfInventoryVij.AltUnit = False Then
            KpGridW1.Grid.Columns(GrdTag_AltUnit).Visible = False
        End If
        If GlobalConstant.ConfInventoryVij.SubUnit = False Then
            KpGridW1.Grid.Columns(GrdTag_SubUnit).Visible = False
        End If
        KpGridW1.Grid.Columns(GrdTag_ConFAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFSU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_JobId).Visible = False
        KpGridW1.Grid.Columns(GrdTag_DueDated).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Refcode).Visible = False
        ' A fixed block of 10000 rows is preallocated, so row index + 1 serves as the item serial
        ' number used when saving quantities.
        KpGridW1.Grid.RowCount = 10000

        Dim GrdColIndex As Integer

        If GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
            KpGridW1.Grid.Columns(GrdTag_ProcessName).Visible = True
        End If

        ' Headers are numbered from 1 so the visible row number matches ItemSrno in
        ' FGParameterDetails.
        For Each ROW As DataGridViewRow In KpGridW1.Grid.Rows
            ' Set header cell value
            ROW.HeaderCell.Value = String.Format("{0}", ROW.Index + 1)
        Next


        ' Shows the first ConfigParam.SrNo parameter columns and renames them with the configured
        ' captions. This relies on Param1..Param5 having consecutive indices. For example, SrNo =
        ' 3 shows Param1..Param3 named ParaCaption1..ParaCaption3.
        If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
            ConfigParam = C_Config.LoadConfigParameter(-1)
            txtParaPredifine.ListParameterGrpCode_CodeAllocate = -1
            For UXPC = 0 To ConfigParam.SrNo - 1
                KpGridW1.Grid.Columns(GrdTag_Param1 + UXPC).Visible = True
                If UXPC = 0 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + UXPC).Name = ConfigParam.ParaCaption1
                End If
                If UXPC = 1 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + UXPC).Name = ConfigParam.ParaCaption2
                End If
                If UXPC = 2 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + UXPC).Name = ConfigParam.ParaCaption3
                End If
                If UXPC = 3 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + UXPC).Name = ConfigParam.ParaCaption4
                End If
                If UXPC = 4 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + UXPC).Name = ConfigParam.ParaCaption5
                End If
            Next UXPC
        End If
        ' The lot and parameter columns shown by the configuration are hidden again by the next
        ' block, whatever the configuration says.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumber = True Then KpGridW1.Grid.Columns(GrdTag_LotNo).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_LotNo).Visible = False
        Dim iMainQty As Integer
        ' Finds the first visible column in row 0, because setting CurrentCell to a hidden cell
        ' throws. Despite its name, iMainQty holds that first visible index.
        For GrdColIndex = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(0).Cells(GrdColIndex).Visible = True Then
                iMainQty = GrdColIndex
                Exit For
            End If
        Next

        ' The grid width is the sum of the visible columns plus 100, and the form is 70 wider than
        ' the grid. For example, visible widths totalling 600 give a grid of 700, a form of 770,
        ' cmdSave at 385 and cmdQuit at 485.
        Dim GrdWidth As Long
        GrdWidth = 0
        For GrdColIndex = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(GrdColIndex).Visible = True Then GrdWidth = GrdWidth + KpGridW1.Grid.Columns(GrdColIndex).Width
        Next
        KpGridW1.Width = GrdWidth + 100
        ' This position is overwritten a few lines below, when cmdSave is centred on the form.
        cmdSave.Left = KpGridW1.Width - 135

        lblItem.Width = KpGridW1.Width + 50
        lblTitle.Width = KpGridW1.Width
        Me.Width = KpGridW1.Width + 70
        ' Me.Width / 2 is a Double, and assigning it to the Integer Left rounds half to even. For
        ' example, 771 / 2 = 385.5 becomes 386.
        cmdSave.Left = Me.Width / 2
        lblClose.Left = Me.Width - lblClose.Width
        cmdQuit.Left = cmdSave.Left + 100
        ' Setting CurrentCell creates a current row, so the next lines can measure the main
        ' quantity cell. This lines lblMainQty up over that column, offset by the grid's own Left.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(iMainQty)
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        RecalculateGrid()
        KpGridW1.Focus()

        ' Centres the form horizontally on CompInfo.ScreenWidth and leaves its vertical position
        ' as it is.
        Me.Left = (CompInfo.ScreenWidth - Me.Width) / 2

        LoadGridModify(vchcode)

        ' Auto-pick runs only for an unsaved voucher (vchcode 0) of type 11 whose first item cell
        ' is empty. Len of an unset cell value is 0, so a Nothing cell also qualifies.
        If vchcode = 0 And Vchtype = 11 And Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItemName).Value) = 0 Then
            Tracking_AutoPick()
        End If

    End Sub 'end of form load

    ''' <summary>
    ''' Always works on the grid's current row. ColNumber is the column just edited and selects
    ''' which quantities are derived; it is passed ByRef but never changed.
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer)
        Dim ConfFact As GALRAZO.NewMasterService.udtMasterItem
        ' Resolves the item name in the current row to its code and loads that item's details for
        ' Dated and MCCode. The conversion factors and their types are then stored in the hidden
        ' ConF columns, so the formulas below read them from the row.
        ConfFact = C_MS.LoadItemInfo_Vch(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value, 6, 0),,,, 9, Dated,, 0,, 0, 1, MCCode)

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(ConfFact.AltConFact, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = ConfFact.AltConType
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(ConfFact.SubConFact, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = ConfFact.subConType

        ' After a main quantity edit, AltQty = factor × MainQty when the alt conversion type is 0,
        ' and MainQty ÷ factor for any other type. For example, with factor 12 and MainQty 5, type
        ' 0 gives 60 and type 1 gives 5/12.
        If ColNumber = GrdTag_MainQty Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            End If
            ' When the sub and alt units differ, SubQty is derived by sub conversion type: 0 is
            ' factor × AltQty, 1 is AltQty ÷ factor, 2 is factor × MainQty, 3 is MainQty ÷ factor.
            ' Any other type leaves SubQty unchanged. When the units are the same, SubQty simply
            ' copies AltQty.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = 3 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
            End If
        End If


        ' After an alt quantity edit only SubQty is recomputed; MainQty is not back-derived. This
        ' mapping differs from the main-quantity branch: type 0 multiplies the factor by MainQty,
        ' 2 divides MainQty by the factor, and any type other than 0–2 multiplies the factor by
        ' AltQty.
        If ColNumber = GrdTag_AltQty Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
        End If
        ' The amount is recomputed after every edit as MainQty × the hidden Costing value.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Costing).Value)

        ' Persists the three quantities of the current row to FGParameterDetails, matched by
        ' FormID and ItemSrno = row index + 1, which is the same number shown in the row header.
        ' Single quotes in FormID are doubled before being embedded in the SQL text.
        C_EQ.RunTmpSqlQueryReturn("UPDATE FGParameterDetails SET  MainQty = " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) & ", AltQty = " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) & " , SubQty = " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) & " where  FormID = '" & Replace(FormID, "'", "''") & "' and ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1 & "   ", 1)
    End Sub

    ''' <summary>
    ''' Commits the number editor's value when Enter is pressed. Escape leaves without changing the
    ''' cell or hiding the editor.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        Dim Colindex1 As Integer
        Dim CurColindex As Integer

        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        ' Looks for the next visible column to the right. If none exists, CurColindex stays on the
        ' current column and Colindex1 ends at ColumnCount after the loop finishes.
        CurColindex = KpGridW1.Grid.CurrentCell.ColumnIndex
        For Colindex1 = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Colindex1).Visible = True Then
                CurColindex = Colindex1
                Exit For
            End If
        Next


        If e.KeyCode = Keys.Enter Then

            ' Blank or non-numeric text (Val = 0) is committed as zero.
            If Val(txtNumber.TextBox1.Text) = 0 Then
                txtNumber.TextBox1.Text = "0.00"
            End If
            ' Only the main quantity column receives the editor's text here; other columns are
            ' recalculated from the row's existing values.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ' Suppressing the key stops the grid from also handling Enter.
            ' CompInfo.EnterKey_NotValid is set before the recalculation and the move.
            e.Handled = True
            e.SuppressKeyPress = True
            CompInfo.EnterKey_NotValid = True
            GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' Moves right to the next visible column when one exists and the current column is not
            ' 75, or when that next column is beyond 75. Otherwise, for example when MainQty is
            ' the last visible column, the cursor goes to the item name of the next row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> CurColindex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or CurColindex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Colindex1)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ItemName)
                KpGridW1.Focus()
            End If

            ' The editor is hidden only after the value is stored and the cursor has moved, and
            ' then the grid is recalculated.
            txtNumber.Visible = False
            RecalculateGrid()
        End If
    End Sub

End Class
