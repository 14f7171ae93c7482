' Handles the keyboard shortcuts for a material-consumption grid form, builds and lays out that
' grid when the form loads, and lets the window be moved by dragging its title label. On load,
' columns are created from the GrdTag_ index constants, then named, sized, hidden and aligned. The
' wastage columns are shown according to the voucher type and the job-work settings, and 100
' numbered rows are created. Total labels are then lined up under their columns, existing rows are
' loaded, the first row may be filled from a master record, and the totals are recalculated.
' Dragging relies on the shared fields drag, mousex and mousey: MouseDown sets them, MouseMove
' reads them and MouseUp clears the flag.
Imports SqlRowid
Imports GALRAZO

Partial Public Class frmMatConInJobWork
    Inherits System.Windows.Forms.Form

#Region "Form Event"
    Private Sub frmMatConInJobWork_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape is handled in two stages: if any pop-up editor or list is open, Escape only hides
        ' all of them, and only when none is visible does a later Escape close the form.
        If e.KeyCode = Keys.Escape And (txtUnit.Visible Or txtGrid1Qty.Visible Or txtRemarks.Visible Or ListMaster.Visible Or RefList.Visible Or txtRefList.Visible) = True Then
            txtUnit.Visible = False
            txtGrid1Qty.Visible = False
            txtRemarks.Visible = False
            ListMaster.Visible = False
            RefList.Visible = False
            txtRefList.Visible = False

        Else
            If e.KeyCode = Keys.Escape Then
                Me.Close()
            End If
            ' And binds tighter than Or, so this reads as (Ctrl+S) or (Alt+S) or F2, and any of
            ' the three triggers the same save handler as the button.
            If e.KeyCode = Keys.S And e.Control Or e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 Then
                Call cmdSave_Click(sender, e)
            End If
        End If
    End Sub

    Private Sub frmMatConInJobWork_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sFontName As String
        Dim iFontSizeConst As Single
        Dim strFontStyle As String
        Dim fntFontStyle As FontStyle
        iFontSizeConst = 8
        sFontName = "Tahoma"
        strFontStyle = "BOLD"
        KpGridW1.Grid.Font = New System.Drawing.Font(sFontName, iFontSizeConst, System.Drawing.FontStyle.Bold)

        ' ColumnCount is set from tmpGrdIndex, so every GrdTag_ constant used below must be
        ' smaller than it, or Columns(...) throws ArgumentOutOfRangeException.
        KpGridW1.Grid.ColumnCount = tmpGrdIndex
        KpGridW1.Grid.Columns(GrdTag_ItmName).Name = "Item"
        KpGridW1.Grid.Columns(GrdTag_JobID).Name = "Job ID"
        KpGridW1.Grid.Columns(GrdTag_Unit).Name = "Unit"
        KpGridW1.Grid.Columns(GrdTag_PendingQty).Name = "Pending Qty"
        KpGridW1.Grid.Columns(GrdTag_ConsumedQty).Name = "Qty Consumed"
        KpGridW1.Grid.Columns(GrdTag_TotalAmt).Name = "Total Amt"
        KpGridW1.Grid.Columns(GrdTag_WastagePer).Name = "Wastage %"
        KpGridW1.Grid.Columns(GrdTag_WastageQty).Name = "Wastage Qty"
        KpGridW1.Grid.Columns(GrdTag_WastageAmt).Name = "Wastage Amt"
        KpGridW1.Grid.Columns(GrdTag_Remarks).Name = "Remark"
        KpGridW1.Grid.Columns(GrdTag_Refcode).Name = "Refcode"
        KpGridW1.Grid.Columns(GrdTag_Par1).Name = "GrdTag_Par1"
        KpGridW1.Grid.Columns(GrdTag_Par2).Name = "GrdTag_Par2"
        KpGridW1.Grid.Columns(GrdTag_Par3).Name = "GrdTag_Par3"
        KpGridW1.Grid.Columns(GrdTag_Par4).Name = "GrdTag_Par4"
        KpGridW1.Grid.Columns(GrdTag_Par5).Name = "GrdTag_Par5"
        KpGridW1.Grid.Columns(GrdTag_TrackingId).Name = "GrdTag_TrackingId"
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "GrdTag_MainQty"
        KpGridW1.Grid.Columns(GrdTag_MainUnit).Name = "GrdTag_MainUnit"
        KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Name = "GrdTag_ListPriceMU"
        KpGridW1.Grid.Columns(GrdTag_ConFAU).Name = "GrdTag_ConFAU"
        KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Name = "GrdTag_ConFTypeAU"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "GrdTag_AltQty"
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Name = "GrdTag_AltUnit"
        KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Name = "GrdTag_ListPriceAU"
        KpGridW1.Grid.Columns(GrdTag_ConFSU).Name = "GrdTag_ConFSU"
        KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Name = "GrdTag_ConFTypeSU"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "GrdTag_SubQty"
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Name = "GrdTag_SubUnit"
        KpGridW1.Grid.Columns(GrdTag_Date).Name = "GrdTag_Date"
        KpGridW1.Grid.Columns(GrdTag_ProcessID).Name = "GrdTag_ProcessID"
        KpGridW1.Grid.Columns(GrdTag_Rectype).Name = "GrdTag_Rectype"
        KpGridW1.Grid.Columns(GrdTag_ItmName).Width = 150
        KpGridW1.Grid.Columns(GrdTag_JobID).Width = 80
        KpGridW1.Grid.Columns(GrdTag_Unit).Width = 90
        KpGridW1.Grid.Columns(GrdTag_PendingQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ConsumedQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_TotalAmt).Width = 100
        KpGridW1.Grid.Columns(GrdTag_WastagePer).Width = 90
        KpGridW1.Grid.Columns(GrdTag_WastageQty).Width = 90
        KpGridW1.Grid.Columns(GrdTag_WastageAmt).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Remarks).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Par1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Par2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Par3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Par4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Par5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_TrackingId).Visible = False

        ' For voucher type 11 the job-work-in setting decides whether wastage is shown, and for
        ' types 4 and 39 the job-work-out setting decides. For any other Vchtype neither block
        ' runs, and the three wastage columns stay visible as created.
        If GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_MaintainWastage = False And Vchtype = 11 Then
            KpGridW1.Grid.Columns(GrdTag_WastagePer).Visible = False
            KpGridW1.Grid.Columns(GrdTag_WastageQty).Visible = False
            KpGridW1.Grid.Columns(GrdTag_WastageAmt).Visible = False
        ElseIf GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_MaintainWastage = True And Vchtype = 11 Then
            KpGridW1.Grid.Columns(GrdTag_WastagePer).Visible = True
            KpGridW1.Grid.Columns(GrdTag_WastageQty).Visible = True
            KpGridW1.Grid.Columns(GrdTag_WastageAmt).Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_MaintainWastage = False And (Vchtype = 4 Or Vchtype = 39) Then
            KpGridW1.Grid.Columns(GrdTag_WastagePer).Visible = False
            KpGridW1.Grid.Columns(GrdTag_WastageQty).Visible = False
            KpGridW1.Grid.Columns(GrdTag_WastageAmt).Visible = False
        ElseIf GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_MaintainWastage = True And (Vchtype = 4 Or Vchtype = 39) Then
            KpGridW1.Grid.Columns(GrdTag_WastagePer).Visible = True
            KpGridW1.Grid.Columns(GrdTag_WastageQty).Visible = True
            KpGridW1.Grid.Columns(GrdTag_WastageAmt).Visible = True
        End If

        KpGridW1.Grid.Columns(GrdTag_Refcode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MainUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFSU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Date).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ProcessID).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Rectype).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Visible = False

        ' Alignment is set by raw position 0 to 9, not by GrdTag_ constant, so it matches the
        ' visible columns only while the constants keep that order: text columns left, numeric
        ' columns right.
        KpGridW1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Creating 100 blank rows here means Rows(0) and CurrentRow exist for the label placement
        ' and the first-row check below.
        KpGridW1.Grid.RowCount = 100


        ' Each total label is placed under its column by taking the cell's rectangle in grid
        ' coordinates and adding the grid's Left. For example, a cell Left of 430 with
        ' KpGridW1.Left of 12 gives a label Left of 442. If the column is hidden, the rectangle is
        ' empty, so the label gets the grid's Left and zero width.
        lblWastageQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_WastageQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblWastageQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_WastageQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblTotalAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_TotalAmt, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblTotalAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_TotalAmt, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_ConsumedQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_ConsumedQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblWastageAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_WastageAmt, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblWastageAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_WastageAmt, KpGridW1.Grid.CurrentRow.Index, False).Width

        Dim Row As DataGridViewRow
        For Each Row In KpGridW1.Grid.Rows
            ' Row headers are one-based, so row index 0 shows "1" and the last of the 100 rows
            ' shows "100".
            Row.HeaderCell.Value = String.Format("{0}", Row.Index + 1)
            KpGridW1.Grid.Columns(GrdTag_PendingQty).DefaultCellStyle.BackColor = Color.FromArgb(195, 195, 195)
        Next
        ' Existing rows are loaded before the first-row check below, so the auto-fill only happens
        ' when nothing has been loaded into row 0.
        LoadGridBinModify()
        Dim udtMaterItm As New NewMasterService.udtMasterItem

        ' The item master decides which code drives the auto-fill: the tagged BOM process when
        ' EnableTagBomProcessBOM is set, otherwise ItemCode itself.
        udtMaterItm = GlobalConstant.C_NMS.LoadItemMaster(ItemCode)
        If udtMaterItm.EnableTagBomProcessBOM = True Then
            ' Auto-fill requires an empty item and pending quantity in row 0 (Len of Nothing is 0)
            ' and a code above zero after a name round trip in master type 15. Because And does
            ' not short-circuit, the master lookups run even when row 0 is filled.
            If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_PendingQty).Value) = 0 And MasterName2Code(MasterCode2Name(udtMaterItm.TagBomProcessBOM), 15) > 0 Then
                F4Setting(MasterName2Code(MasterCode2Name(udtMaterItm.TagBomProcessBOM), 15), 0)
            End If
        Else
            If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_PendingQty).Value) = 0 And MasterName2Code(MasterCode2Name(ItemCode), 15) > 0 Then
                F4Setting(MasterName2Code(MasterCode2Name(ItemCode), 15), 0)
            End If
        End If
        ' Totals are recomputed last, so the labels reflect both loaded and auto-filled rows.
        RecalculateGrid()
    End Sub

#End Region
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        ' Stores the cursor's offset from the form's top-left in screen coordinates. For example,
        ' a cursor at 500,300 with the form at 420,250 gives mousex 80 and mousey 50.
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        ' Keeps that offset fixed while the cursor moves, so with the offsets above, moving the
        ' cursor to 600,320 places the form at 520,270.
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        ' Clearing the flag stops later mouse moves over the label from moving the form until the
        ' next MouseDown.
        drag = False
    End Sub
End Class
