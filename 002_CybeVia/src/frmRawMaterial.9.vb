' Handles key and validation events of the editors laid over KpGridW1's rows: quantity and price
' entry, unit pick, job ID and due date checks, and process-master lookups. On Enter, the quantity
' editor writes the typed value into the current cell and derives the dependent quantity or price
' columns from unit conversion factors. It then moves the current cell to the next visible column
' or the next row, hides itself and calls RecalculateGrid. Failed checks show the shared frmMsgOk
' dialog, set EnterKey_NotValid and keep focus on the failing editor. The process-master editor
' opens FrmProcessMaster modally and reads the result back through the shared Master_F3 and
' Master_AltM fields.
Partial Public Class frmRawMaterial
    Inherits System.Windows.Forms.Form

    Private Sub txtGrid1Qty_Text_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtGrid1Qty.Text_KeyDown

        Dim ProPerIndex, i As Integer

        ' Escape leaves before anything is written, so the cell keeps its old value.
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        ProPerIndex = KpGridW1.Grid.CurrentCell.ColumnIndex

        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                ProPerIndex = i
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then

            ' The typed quantity is copied to MainQty, AltQty and SubQty first, so the alt and sub
            ' quantities keep that number when no conversion type text matches below.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtGrid1Qty.TextBox1.Text, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value

                ' The conversion type is matched as the text "unit/unit". With AltUnit X and
                ' MainUnit Y, the text "X/Y" multiplies by ConFAU and "Y/X" divides. For example,
                ' 10 main with a factor of 12 gives 120 or 0.83 before formatting.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value) Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value) Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                End If

                ' The sub quantity is tried against the alt unit first, so it is derived from the
                ' AltQty just recomputed above. Reordering these blocks would base it on the plain
                ' copied value.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value) Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)

                Else

                    ' Fallback when the sub type names the main unit instead of the alt unit. If
                    ' neither form matches, SubQty keeps the copied quantity.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value) Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                    End If
                End If


            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Then

                ' The price path formats to 2 decimals and compares against GrdTag_Unit rather
                ' than GrdTag_MainUnit. ListPriceAU is set before ListPriceSU because every
                ' ListPriceSU formula reads it.
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtGrid1Qty.TextBox1.Text, 2)
                ' For example, with ListPriceMU 120 and ConFAU 12, the text "Alt/Unit" gives an
                ' alt price of 10 and "Unit/Alt" gives 1440.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value) Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value) Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)
                End If

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value) Then
                    ' The sub price scales the alt price by the quantity ratio. An alt price of 10
                    ' with AltQty 5 and SubQty 50 gives 1. This needs a nonzero SubQty.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value), 2)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) Then
                    ' With an "alt/sub" type, the sub price is the alt price times ConFSU.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value), 2)
                Else

                    ' A "unit/sub" type uses the same quantity-ratio formula as the "sub/unit"
                    ' case above.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value), 2)
                    Else
                        ' For any other type text, the alt price is divided by ConFSU.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value), 2)
                    End If
                End If
            End If

            ' Marking the key handled and suppressed keeps the Enter press from reaching the
            ' editor textbox after the value has been taken.
            e.Handled = True
            e.SuppressKeyPress = True

            ' This is the same form-wide flag the job ID and due date checks below raise on
            ' failure.
            EnterKey_NotValid = True

            ' The editor moves right to the next visible cell in the same row. It wraps to column
            ' 0 of the following row when no later visible column was found and the column is at
            ' or below 75. The wrap requires a row after the current one.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> ProPerIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or ProPerIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            ' The editor is hidden before RecalculateGrid, so the recalculation sees the values
            ' written above.
            txtGrid1Qty.Visible = False
            RecalculateGrid()

        End If

    End Sub
    ''' <summary>
    ''' Return commits the unit chosen in the editor's list. Any other key is ignored here.
    ''' </summary>
    Private Sub txtUnit_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUnit.Text_KeyDown
        If e.KeyCode = Keys.Return Then
            Dim ColIndex, ProPerIndex, i As Integer


            ProPerIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            ColIndex = ProPerIndex

            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    ProPerIndex = i
                    Exit For
                End If
            Next

            ' The list selection overwrites the typed text, so what the user typed only matters
            ' through the list.
            txtUnit.TextBox1.Text = txtUnit.ListBox1.Text

            ' Cell 2 gets the name looked up back from the code of the chosen name under master
            ' type 8. This runs before the empty check, so an empty selection still writes the
            ' lookup result.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.C_MS.MasterName2Code(txtUnit.TextBox1.Text, 8, 0))
            ' An empty unit shows the shared message dialog, then exits with the editor still
            ' shown and the cell not advanced. YesNoClick is reset before each dialog.
            If txtUnit.TextBox1.Text = "" Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "No Unit Found"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            End If
            If txtUnit.TextBox1.Text = "" Then Exit Sub
            ' Same navigation rule as the quantity editor, with 85 in place of 75.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> ProPerIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or ProPerIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            ' Pending messages are processed on both sides of hiding the editor, after focus has
            ' moved to the grid.
            Application.DoEvents()
            txtUnit.Visible = False
            Application.DoEvents()
        End If
    End Sub
    Private Sub KpGridW1_Load(sender As System.Object, e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub ListMaster_Load(sender As System.Object, e As System.EventArgs) Handles ListMaster.Load

    End Sub

    Private Sub txtGrid1Qty_Load(sender As System.Object, e As System.EventArgs) Handles txtGrid1Qty.Load

    End Sub

    Private Sub txtJobID_Load(sender As System.Object, e As System.EventArgs) Handles txtJobID.Load

    End Sub

    ''' <summary>
    ''' The row number passed to the duplicate check is one-based (Index + 1). The message shown is
    ''' whatever ErrorMsg holds after the check returns.
    ''' </summary>
    Private Sub txtJobID_Text_Validate(ByVal sender As System.Object) Handles txtJobID.Text_Validate

        Dim ErrorMsg As String = Nothing

        If CheckVchItem_JobIDDuplicate(ErrorMsg, PartyCode, Vchcode, Vchtype, txtJobID.TextBox1.Text, KpGridW1.Grid.CurrentRow.Index + 1, "Direct") = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = ErrorMsg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            EnterKey_NotValid = True
            ' On a duplicate, the editor text goes back to JobId and focus returns to the editor
            ' so the value can be re-entered.
            txtJobID.TextBox1.Text = JobId
            txtJobID.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub txtDueDate_Load(sender As System.Object, e As System.EventArgs) Handles txtDueDate.Load

    End Sub
    Private Sub txtDueDate_Text_Validvij(ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtDueDate.Text_Validvij
        ' Only the "Error_1" code with InValidEntry set is handled. Other error codes pass
        ' silently. The message shows TextDateStart as dd-MM-yyyy.
        If InValidEntry = True And errString = "Error_1" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "JobID Due date can't be Less than Vch date of  " & Format(txtDueDate.TextDateStart, "dd-MM-yyyy")
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' The editor is kept visible and focused so the user stays on the date after the
            ' dialog closes.
            txtDueDate.Visible = True
            EnterKey_NotValid = True
            txtDueDate.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub cmdDefItem_Click(sender As System.Object, e As System.EventArgs) Handles cmdDefItem.Click
        ' Unlike the job ID check, the row index is passed zero-based. Focus returns to the grid
        ' afterwards.
        Call DefItemAltDSetting(ItemCode, KpGridW1.Grid.CurrentRow.Index)
        KpGridW1.Focus()
    End Sub

    Private Sub txtUnit_Load(sender As System.Object, e As System.EventArgs) Handles txtUnit.Load

    End Sub

    Private Sub txtProcessMaster_Load(sender As System.Object, e As System.EventArgs) Handles txtProcessMaster.Load

    End Sub

    Private Sub txtProcessMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProcessMaster.Text_KeyDown

        ' F3 or Alt+C adds a process master, but only when the user's ProcessMaster_Add permission
        ' is set. Master_F3 is cleared before the dialog, so an empty value afterwards means
        ' nothing was added.
        If (e.KeyCode = Keys.F3) Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.ProcessMaster_Add = False Then Exit Sub
            FrmProcessMaster.Master_F3New = True

            Master_F3 = ""
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process Master - Add"
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If Master_F3 = "" Then Exit Sub

            ' The list is reduced to the single new entry and selected, so the editor shows
            ' exactly that master. EnterKey_GridList is then raised and both shared result fields
            ' are cleared for the next use.
            txtProcessMaster.ListBox1.Items.Clear()
            txtProcessMaster.ListBox1.Items.Add(Master_F3)
            txtProcessMaster.ListBox1.SelectedIndex = 0
            txtProcessMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""

            EnterKey_GridList = True
        End If


        ' Alt+M or Ctrl+M opens the same dialog for modify, gated by ProcessMaster_Modify. The
        ' current text is resolved to its code under master type 6.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then Exit Sub
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
            FrmProcessMaster.ModMasterCode = C_MS.MasterName2Code(txtProcessMaster.TextBox1.Text, 6, 0)
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            ' Master_AltM is read as the dialog's result. An empty value leaves the editor
            ' unchanged, and a value replaces the list with that one entry before the field is
            ' cleared.
            If Master_AltM = "" Then Exit Sub

            txtProcessMaster.ListBox1.Items.Clear()
            txtProcessMaster.ListBox1.Items.Add(Master_AltM)
            txtProcessMaster.ListBox1.SelectedIndex = 0
            txtProcessMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

    End Sub

End Class
