' Two floating editors over the process grid KpGridW1 commit their values here: a process-name
' list editor (txtGridProcess) and a numeric editor (txtGridQty). The process editor can also open
' FrmProcessMaster to add a process (F3 or Alt+C) or modify one (Alt+M or Ctrl+M); the dialog
' hands back the chosen name through the shared fields Master_F3 and Master_AltM. The process is
' then committed like a plain Enter, and the row's defaults are filled from the process master.
' The numeric editor formats the typed value, recomputes Amount and refreshes the unit fields
' before GridCellEditCalculate and RecalculateGrid run. Both handlers then move the grid cursor to
' the next visible column or to the next row, and hide their editor.
Imports GALRAZO

Partial Public Class FrmProcessBOM
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Only Enter, or an add or modify dialog that returned a name, gets past the key checks to
    ''' commit the process; every other key leaves the grid untouched.
    ''' </summary>
    Private Sub txtGridProcess_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridProcess.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' A user without add rights gets no dialog and no commit.
            If ConfUserControl.MasterDetails.ProcessMaster_Add = False Then
                Exit Sub
            End If
            FrmProcessMaster.Master_F3New = True
            ' Master_F3 is cleared before the dialog opens, so an empty value afterwards means the
            ' dialog closed without returning a process.
            Master_F3 = ""
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process  Master - Add"
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            Else
                ' The returned name becomes the editor's only list entry and is selected, so the
                ' commit below reads it from ListBox1.Text.
                txtGridProcess.ListBox1.Items.Clear()
                txtGridProcess.ListBox1.Items.Add(Master_F3)
                txtGridProcess.ListBox1.SelectedIndex = 0
                txtGridProcess.TextBox1.Text = Master_F3
                Master_F3 = ""
                Master_AltM = ""
                ' Unlike Enter, this branch does not exit; control falls through to commit the new
                ' process into the current row.
                EnterKey_GridList = True
            End If
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then
                Exit Sub
            End If
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
            ' The dialog receives the code of the process currently typed in the editor, looked up
            ' by name.
            FrmProcessMaster.ModMasterCode = C_MS.MasterName2Code(txtGridProcess.TextBox1.Text, ConstMasters.ProcessMaster, 0)
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            ' An empty Master_AltM means the modify dialog returned no name, so nothing is
            ' committed.
            If Master_AltM = "" Then
                Exit Sub
            Else
                txtGridProcess.ListBox1.Items.Clear()
                txtGridProcess.ListBox1.Items.Add(Master_AltM)
                txtGridProcess.ListBox1.SelectedIndex = 0
                txtGridProcess.TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        Dim i As Integer
        Dim Sno As Integer
        Dim tmpKeycol As Integer
        Dim RowInsert As Integer
        Sno = KpGridW1.Grid.CurrentCell.ColumnIndex
        tmpKeycol = Sno
        i = 0
        ' Looks for the first visible column to the right of the current one. When one is found,
        ' Sno and i both hold it. When none is found, Sno stays at the current column and i ends
        ' at ColumnCount.
        For i = (KpGridW1.Grid.CurrentCell.ColumnIndex) + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                Sno = i
                GoTo exitfor
            End If
        Next
exitfor:
        ' The committed text always comes from the list's selected item, not from what was typed.
        txtGridProcess.TextBox1.Text = txtGridProcess.ListBox1.Text
        ' An empty process stops here, before the row is changed, leaving the list editor visible.
        If txtGridProcess.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Process Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ' The typed name is turned into a master code, and that code loads the full process record
        ' whose fields fill the row below.
        Dim udtProcessMaster As MasterStuctures.udtMasterProcess = MasterStuctures.LoadProcessMaster(C_MS.MasterName2Code(txtGridProcess.TextBox1.Text, ConstMasters.ProcessMaster, 0))
        ' When the row already holds a different process, DeleteRow is called on the row before
        ' the new name is written into it.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value <> udtProcessMaster.Name Then
            DeleteRow(KpGridW1.Grid.CurrentRow.Index)
        End If
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value = udtProcessMaster.Name

        ' Quantity, Price, Amount, Wastage and LabourCharges are filled only when blank, so values
        ' the user already entered survive a change of process. Quantity defaults to the header
        ' quantity in txtQty, and money columns default to zero with 2 decimals.
        If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPQuantityFormat(txtQty.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal) 'Qty
        If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = KPCurrencyFormat(00, 2) 'Price
        If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(00, 2) 'Amount

        If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Wastage).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Wastage).Value = KPQuantityFormat(CStr(0), GlobalConstant.ConfInventoryVij.QtyDecimal) 'Wastage
        If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LabourCharges).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LabourCharges).Value = 0 'LabourCharges
        ' Sequence, both machine columns, Bin and BaseItem are always overwritten from the process
        ' master. Bin is the default bin of the process's default machine.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessSquence).Value = udtProcessMaster.ProcessSquence
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessMC).Value = C_MS.MasterCode2Name(udtProcessMaster.DefaultMC)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = C_MS.MasterCode2Name(udtProcessMaster.DefaultMC)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = C_MS.MasterCode2Name(C_MS.MasterMC2BinDefCode(udtProcessMaster.DefaultMC))
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BaseItem).Value = "N"

        ' ProcessWorkArea 0, 1 and 2 map to In-house, Out-Side Job Work and Open Area. Any other
        ' value leaves a blank WorkArea blank, and a filled WorkArea is never replaced.
        If udtProcessMaster.ProcessWorkArea = 1 Then
            If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value = "Out-Side Job Work"
        ElseIf udtProcessMaster.ProcessWorkArea = 0 Then
            If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value = "In-house"
        ElseIf udtProcessMaster.ProcessWorkArea = 2 Then
            If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value = "Open Area"
        End If

        ' Rows after the first continue from the row above. For example, if the previous GridNo is
        ' 3 this row gets 4; a blank previous GridNo gives Val = 0, so this row gets 1.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Index > 0 Then
            ' ModeType is copied only when the same process repeats on consecutive rows; a new
            ' process starts as Input Goods.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ProcessName).Value Then
                If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ModeType).Value
            Else
                If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value = "Input Goods"
            End If
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GridNo).Value = Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_GridNo).Value) + 1
            If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Worker).Value
            If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Machine).Value
            RowInsert = 0
        Else
            ' The first row has no predecessor, so Worker and Machine come from fixed master codes
            ' and GridNo starts at 1.
            If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value = "Input Goods"
            If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value = C_MS.MasterCode2Name(1448)
            If Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value)) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value = C_MS.MasterCode2Name(1449)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GridNo).Value = 1
        End If


        ChangeGridColor()

        ' When a visible column was found to the right, the cursor moves to it. When none was
        ' found and the column is at most 85, the cursor moves to the first cell of the next row.
        If (Not KpGridW1.Grid.CurrentCell.ColumnIndex = Sno And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 85) Or Sno > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            KpGridW1.Focus()
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        End If

        ' Pending window messages are processed before and after the editor is hidden, so the
        ' cursor move and focus change are drawn first.
        Application.DoEvents()
        txtGridProcess.Visible = False
        Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Escape exits at once; any key other than Return does nothing beyond the column search.
    ''' </summary>
    Private Sub txtGrid1Qty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridQty.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        Dim i As Integer
        Dim Sno As Integer
        Sno = KpGridW1.Grid.CurrentCell.ColumnIndex
        ' This is the same next-visible-column search as in the process editor: Sno and i hold the
        ' found column, or Sno stays at the current column.
        For i = (KpGridW1.Grid.CurrentCell.ColumnIndex) + 1 To (KpGridW1.Grid.ColumnCount - 1)
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                Sno = i
                GoTo exitfor
            End If
        Next
exitfor:

        If e.KeyCode = Keys.Return Then

            ' Blank or non-numeric text commits as 1.00; a typed zero is kept.
            If Not IsNumeric(txtGridQty.TextBox1.Text) Then
                txtGridQty.TextBox1.Text = "1.00"
            End If

            ' On Cost Factor rows only the Qty column is written. The item lookup and
            ' GridCellEditCalculate below are skipped for these rows.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value = "Cost Factor" Then
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "%" Then
                        ' With a % unit the value is capped: an entry of 120 shows the message and
                        ' stores 100.00.
                        If CDbl(txtGridQty.TextBox1.Text) <= 100 Then
                            KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtGridQty.TextBox1.Text, 2)
                        Else
                            frmMsgOk.MsgImg.Image = My.Resources.cry
                            frmMsgOk.lblTitle.Text = "Invalid Wastage"
                            frmMsgOk.lblMsg.Text = " Value can 't be more than 100%."
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(100, 2)
                        End If
                    Else
                        KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtGridQty.TextBox1.Text, 2)
                    End If
                End If
            Else
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
                    ' Qty uses the configured quantity decimals, and Amount becomes Qty times the
                    ' row's Price. For example, Qty 2.5 with Price 40 gives Amount 100.00.
                    KpGridW1.Grid.CurrentCell.Value = FormatNumber(txtGridQty.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(CDbl(txtGridQty.TextBox1.Text) * CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value), 2)
                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                    KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtGridQty.TextBox1.Text, 2)
                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Price Then
                    KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtGridQty.TextBox1.Text, 2)
                    ' A new Price recomputes Amount from the row's existing Qty, so the two stay
                    ' consistent whichever column is edited.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(CDbl(txtGridQty.TextBox1.Text) * CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value), 2)
                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                    KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtGridQty.TextBox1.Text, 2)
                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Wastage Then
                    ' Only Percentage wastage is capped at 100; other wastage types take any
                    ' number.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WasteageType).Value = "Percentage" Then
                        If CDbl(txtGridQty.TextBox1.Text) <= 100 Then
                            KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtGridQty.TextBox1.Text, 2)
                        Else
                            frmMsgOk.MsgImg.Image = My.Resources.cry
                            frmMsgOk.lblTitle.Text = "Invalid Wastage"
                            frmMsgOk.lblMsg.Text = " Wastage can 't be more than 100%."
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(100, 2)
                        End If
                    Else
                        KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtGridQty.TextBox1.Text, 2)
                    End If
                End If

                Dim Item As Long
                Dim MainUOM As String
                Dim HSNFlag As Boolean
                Dim tmpSubUnitCode As Long
                Dim tmpAltUnitCode As Long
                Dim MRPDate As Date
                Dim MRPTime As Integer
                Dim udtitemMaster As GALRAZO.NewMasterService.udtMasterItem

                ' The row's item is loaded so its unit names and conversion factors are current
                ' before the grid recalculates.
                Item = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, ConstMasters.Item, 0)

                ' These ByRef arguments are set up before the item master loads, and
                ' LoadItemMaster receives them by reference.
                MainUOM = ""
                HSNFlag = False
                tmpSubUnitCode = 0
                tmpAltUnitCode = 9
                MRPDate = Nothing
                MRPTime = 0

                udtitemMaster = C_NMS.LoadItemMaster(Item, MainUOM, HSNFlag, tmpSubUnitCode, tmpAltUnitCode, MRPDate, MRPTime)

                tmpConFAU = udtitemMaster.AltConFact
                tmpConFSU = udtitemMaster.SubConFact
                ' subConType 0 to 3 picks the order of the sub-unit ratio label, Sub/Alt, Alt/Sub,
                ' Sub/Main or Main/Sub. Any other value leaves tmpSubContype as it was from an
                ' earlier item.
                If udtitemMaster.subConType = 0 Then tmpSubContype = udtitemMaster.SubUnitName & "/" & udtitemMaster.AltUnitName
                If udtitemMaster.subConType = 1 Then tmpSubContype = udtitemMaster.AltUnitName & "/" & udtitemMaster.SubUnitName
                If udtitemMaster.subConType = 2 Then tmpSubContype = udtitemMaster.SubUnitName & "/" & udtitemMaster.MainUnitName
                If udtitemMaster.subConType = 3 Then tmpSubContype = udtitemMaster.MainUnitName & "/" & udtitemMaster.SubUnitName

                ' AltConType 1 with main unit Kg and alt unit Box gives Kg/Box, and 0 gives
                ' Box/Kg. Other values leave the label unchanged.
                If udtitemMaster.AltConType = 0 Then tmpAltContype = udtitemMaster.AltUnitName & "/" & udtitemMaster.MainUnitName
                If udtitemMaster.AltConType = 1 Then tmpAltContype = udtitemMaster.MainUnitName & "/" & udtitemMaster.AltUnitName

                MainUnit = udtitemMaster.MainUnitName
                SubUnit = udtitemMaster.SubUnitName
                AltUnit = udtitemMaster.AltUnitName

                ' The form-level factor, label and unit fields are all set before this call, and
                ' the call always passes the Qty column, whichever column was edited.
                GridCellEditCalculate(GrdTag_Qty)

            End If

            ' Marking the key handled and suppressed stops the Return from reaching further key
            ' processing once the value is committed.
            e.Handled = True
            e.SuppressKeyPress = True

            EnterKey_NotValid = True

            ' Cursor movement matches the process editor, but the wrap limit here is column 75:
            ' with no visible column found at or below it, the cursor goes to column 0 of the next
            ' row.
            If (Not KpGridW1.Grid.CurrentCell.ColumnIndex = Sno And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 75) Or Sno > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If

            ' The editor is hidden before RecalculateGrid runs over the updated rows.
            txtGridQty.Visible = False
            RecalculateGrid()
        End If
    End Sub


End Class
