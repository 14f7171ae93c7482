' Handles keystrokes in the popup editors that sit over the batch grid KpGridW1: the supplier
' list, the manufacturer list, the date box and the batch description list. Each Enter handler
' writes the popup's value into the current grid cell, hides the popup and moves the current cell.
' It moves right to the next visible column, to column 0 of the next row, or puts focus on cmdSave
' when the last row is finished. F3 and Alt+M or Ctrl+M open frmAccount or frmF3DefaultMaster
' modally to add or modify a master. The result comes back through the shared Master_F3 and
' Master_AltM values, which are cleared after use. Date entry also derives the expiry cell from
' the manufacture date plus ExpiryDays, and the date box's validation event reports out-of-range
' dates and shows the box again.
Partial Public Class frmItemPurchBatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A white selection back colour removes the highlight from the grid's selected cell once the
    ''' cell loses focus.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub
    Private Sub ListSupplier_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListSupplier.Load

    End Sub
    ''' <summary>
    ''' F3 adds an account, Alt+M or Ctrl+M modifies the account named in the text box, and Enter
    ''' accepts the highlighted entry. All three then fall through to the commit and move logic
    ''' below; any other key leaves the grid untouched.
    ''' </summary>
    Private Sub ListSupplier_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListSupplier.Text_KeyDown
        If e.KeyCode = Keys.F3 Then
            ' F3 does nothing unless the Account_Add permission is set.
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            ' Master_F3 is cleared before the dialog opens, so a non-empty value afterwards can
            ' only come from this dialog; if it is still empty, nothing was saved and the handler
            ' exits.
            GlobalConstant.Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' The list is cut down to the one new entry and that entry is selected, so the later
            ' copy of ListBox1.Text into the text box picks it up.
            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(Master_F3)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = GlobalConstant.Master_F3
            ' Both shared result values are cleared so that a later F3 or Alt+M cannot reuse this
            ' name.
            GlobalConstant.Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            ' Modify works only with the Account_Modify permission; the dialog is given the code
            ' that MasterName2Code returns for the typed name as an Account master.
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(ListSupplier.TextBox1.Text, ConstMasters.Account, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' An empty Master_AltM after the dialog means nothing came back, so the list and grid
            ' are left alone.
            If Master_AltM = "" Then Exit Sub
            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(Master_AltM)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
        Else
            ' Enter's branch is empty and simply falls through; every key not handled above exits
            ' here.
            Exit Sub
        End If
        Dim i As Integer
        Dim k As Integer
        Dim StartCol As Integer
        ' The scan finds the first visible cell to the right of the current one in the current
        ' row; i keeps that column for the move below. For example, with the current column at 3,
        ' column 4 hidden and column 5 visible, StartCol and i both become 5. If no column to the
        ' right is visible, StartCol keeps the current column.
        StartCol = KpGridW1.Grid.CurrentCell.ColumnIndex
        k = StartCol
        i = 0
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                StartCol = i
                Exit For
            End If
        Next
        ' The highlighted entry replaces the typed text. The supplier name cell then gets the
        ' MasterCode2Name result for the code found from that text, not the text itself.
        ListSupplier.TextBox1.Text = ListSupplier.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(C_MS.MasterName2Code(ListSupplier.TextBox1.Text, ConstMasters.Account, 0))

        ' Empty text means no entry was chosen: the message is shown and the handler stops before
        ' the grid or the popup's visibility is changed.
        If ListSupplier.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

        If ListSupplier.TextBox1.Text = "" Then Exit Sub
        ' The cursor moves right to column i when the current column differs from the found
        ' visible column and is not 85, or when the found column lies beyond 85. Otherwise the row
        ' counts as finished. For example, at column 85 with column 86 visible, StartCol is 86,
        ' which is greater than 85, so the cursor moves right; at column 85 with nothing visible
        ' to its right, StartCol stays 85 and the row ends.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex <> StartCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or StartCol > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            KpGridW1.Focus()
            ListSupplier.Visible = False
        Else
            ' On the last row there is no next row, so focus goes to the save button.
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                ListSupplier.Visible = False
                cmdSave.Focus()
            Else
                ListSupplier.Visible = False
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
                ' After moving to the next row, focus goes to cmdSave instead if that row's first
                ' cell is empty and the three quantity labels equal MainQty, AltQty and SubQty.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And lblMainQty.Text = MainQty And lblAltQty.Text = AltQty And lblSubQty.Text = SubQty Then
                    cmdSave.Focus()
                    Exit Sub
                End If
            End If
        End If
        ' DoEvents lets pending focus and paint messages run before the popup is hidden a final
        ' time.
        Application.DoEvents()
        Application.DoEvents()
        ListSupplier.Visible = False
        Application.DoEvents()
    End Sub
    Private Sub ListManufac_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListManufac.Load

    End Sub
    ''' <summary>
    ''' Mirrors the supplier handler but fills GrdTag_ManufactureName. F3 and Alt+M still use the
    ''' Account master, and in the next-row branch the list is hidden after focus moves rather than
    ''' before.
    ''' </summary>
    Private Sub ListManufac_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListManufac.Text_KeyDown
        If e.KeyCode = Keys.F3 Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ListManufac.ListBox1.Items.Clear()
            ListManufac.ListBox1.Items.Add(Master_F3)
            ListManufac.ListBox1.SelectedIndex = 0
            ListManufac.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(ListManufac.TextBox1.Text, ConstMasters.Account, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            ListManufac.ListBox1.Items.Clear()
            ListManufac.ListBox1.Items.Add(Master_AltM)
            ListManufac.ListBox1.SelectedIndex = 0
            ListManufac.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
        Else
            Exit Sub
        End If
        Dim i As Integer
        Dim k As Integer
        Dim StartCol As Integer
        StartCol = KpGridW1.Grid.CurrentCell.ColumnIndex
        k = StartCol
        i = 0
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                StartCol = i
                Exit For
            End If
        Next
        ListManufac.TextBox1.Text = ListManufac.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value = C_MS.MasterCode2Name(C_MS.MasterName2Code(ListManufac.TextBox1.Text, ConstMasters.Account, 0))

        If ListManufac.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

        If ListManufac.TextBox1.Text = "" Then Exit Sub
        If (KpGridW1.Grid.CurrentCell.ColumnIndex <> StartCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or StartCol > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            KpGridW1.Focus()
            ListManufac.Visible = False
        Else
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                ListManufac.Visible = False
                cmdSave.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
                ListManufac.Visible = False
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And lblMainQty.Text = MainQty And lblAltQty.Text = AltQty And lblSubQty.Text = SubQty Then
                    cmdSave.Focus()
                    Exit Sub
                End If
            End If
        End If
        Application.DoEvents()
        Application.DoEvents()
        ListManufac.Visible = False
        Application.DoEvents()
    End Sub
    Private Sub txtNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.Load

    End Sub
    Private Sub txtDateB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDateB.Load

    End Sub
    Private Sub txtDateB_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDateB.Text_Change

    End Sub
    Private Sub txtDateB_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateB.Text_KeyDown
        Dim StartColVch As Integer
        Dim i As Integer
        ' The next-visible-column scan runs for every key, but only Enter uses its result.
        StartColVch = KpGridW1.Grid.CurrentCell.ColumnIndex
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                StartColVch = i
                Exit For
            End If
        Next
        Dim ManuDate As DateTime
        If (e.KeyCode = Keys.Enter) Then
            ' DateInValidate_Control is cleared here and read again after the popup is hidden and
            ' DoEvents has run; if it is True by then, the cursor is not moved.
            DateInValidate_Control = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)

            KpGridW1.Focus()
            Application.DoEvents()

            ' When the date type is 1, manufacture and expiry cells store month-year text: the
            ' typed text is parsed with CDate, formatted "MMM-yyyy" and passed through
            ' ChkDateMMMYYYY. Any other type, or any other column, stores the text as typed.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufDate Then
                If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = ChkDateMMMYYYY(Format(CDate(txtDateB.TextBox1.Text), "MMM-yyyy"))
                Else
                    KpGridW1.Grid.CurrentCell.Value = txtDateB.TextBox1.Text
                End If
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpDate Then
                If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 1 Then ' this should MMM-yyyy 
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = ChkDateMMMYYYY(Format(CDate(txtDateB.TextBox1.Text), "MMM-yyyy"))
                Else
                    KpGridW1.Grid.CurrentCell.Value = txtDateB.TextBox1.Text
                End If
            Else : KpGridW1.Grid.CurrentCell.Value = txtDateB.TextBox1.Text
            End If

            ' ManuDate is rebuilt from the manufacture cell. In month-year mode "01-" is put in
            ' front, so the first day of that month is used. An empty cell in that mode leaves
            ' ManuDate at its initial value.
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 1 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ManufDate).Value & "" <> "" Then
                    ManuDate = SetDateString_2_DateDDMM(Format(CDate("01-" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ManufDate).Value), "dd-MM-yyyy"), False)
                End If
            Else
                ManuDate = SetDateString_2_DateDDMM(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ManufDate).Value, False)
            End If

            ' The expiry date is derived only when the manufacture column was edited: ManuDate
            ' plus Val(ExpiryDays) days, formatted dd-MM-yyyy for type 0 or MMM-yyyy for type 1;
            ' any other type leaves the expiry cell alone. A non-numeric ExpiryDays gives Val = 0,
            ' so expiry equals the manufacture date.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufDate Then
                If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(DateAdd("d", Val(ExpiryDays), ManuDate), "dd-MM-yyyy")
                ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = ChkDateMMMYYYY(Format(DateAdd("d", Val(ExpiryDays), ManuDate), "MMM-yyyy"))
                End If
            End If

            txtDateB.Visible = False
            Application.DoEvents()

            If DateInValidate_Control = True Then Exit Sub
            ' Same move rule as the list handlers, with one difference: when no visible column
            ' lies to the right and the column is not 85, the handler stops and the cursor stays
            ' in place. Only column 85 with nothing visible beyond it advances to column 0 of the
            ' next row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> StartColVch And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or StartColVch > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
                Exit Sub
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = StartColVch And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
                Exit Sub
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If

        End If
    End Sub
    Private Sub txtDesc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDesc.Load

    End Sub
    Private Sub txtDesc_Text_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub
    Private Sub txtDescList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescList.Load

    End Sub
    ''' <summary>
    ''' F3 opens the batch description master for this list's description slot; Escape exits; Enter
    ''' commits the highlighted entry to the current cell and moves the cursor.
    ''' </summary>
    Private Sub txtDescList_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescList.Text_KeyDown
        If e.KeyCode = Keys.F3 Then
            frmF3DefaultMaster.Master_F3New = True
            frmF3DefaultMaster.lblTitle.Text = "Batch Description Master - Add"
            ' The twenty checks map BatchDescription_1 to BatchDescription_20 one-to-one; any
            ' other load type leaves CreateF3MasterCode as it was before the dialog opens.
            If Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_1 Then frmF3DefaultMaster.CreateF3MasterCode = CybeVia.ListLoadType.BatchDescription_1
            If Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_2 Then frmF3DefaultMaster.CreateF3MasterCode = CybeVia.ListLoadType.BatchDescription_2
            If Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_3 Then frmF3DefaultMaster.CreateF3MasterCode = CybeVia.ListLoadType.BatchDescription_3
            If Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_4 Then frmF3DefaultMaster.CreateF3MasterCode = CybeVia.ListLoadType.BatchDescription_4
            If Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_5 Then frmF3DefaultMaster.CreateF3MasterCode = CybeVia.ListLoadType.BatchDescription_5
            If Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_6 Then frmF3DefaultMaster.CreateF3MasterCode = CybeVia.ListLoadType.BatchDescription_6
            If Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_7 Then frmF3DefaultMaster.CreateF3MasterCode = CybeVia.ListLoadType.BatchDescription_7
            If Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_8 Then frmF3DefaultMaster.CreateF3MasterCode = CybeVia.ListLoadType.BatchDescription_8
            If Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_9 Then frmF3DefaultMaster.CreateF3MasterCode = CybeVia.ListLoadType.BatchDescription_9
            If Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_10 Then frmF3DefaultMaster.CreateF3MasterCode = CybeVia.ListLoadType.BatchDescription_10
            If Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_11 Then frmF3DefaultMaster.CreateF3MasterCode = CybeVia.ListLoadType.BatchDescription_11
            If Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_12 Then frmF3DefaultMaster.CreateF3MasterCode = CybeVia.ListLoadType.BatchDescription_12
            If Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_13 Then frmF3DefaultMaster.CreateF3MasterCode = CybeVia.ListLoadType.BatchDescription_13
            If Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_14 Then frmF3DefaultMaster.CreateF3MasterCode = CybeVia.ListLoadType.BatchDescription_14
            If Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_15 Then frmF3DefaultMaster.CreateF3MasterCode = CybeVia.ListLoadType.BatchDescription_15
            If Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_16 Then frmF3DefaultMaster.CreateF3MasterCode = CybeVia.ListLoadType.BatchDescription_16
            If Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_17 Then frmF3DefaultMaster.CreateF3MasterCode = CybeVia.ListLoadType.BatchDescription_17
            If Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_18 Then frmF3DefaultMaster.CreateF3MasterCode = CybeVia.ListLoadType.BatchDescription_18
            If Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_19 Then frmF3DefaultMaster.CreateF3MasterCode = CybeVia.ListLoadType.BatchDescription_19
            If Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_20 Then frmF3DefaultMaster.CreateF3MasterCode = CybeVia.ListLoadType.BatchDescription_20
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
        End If
        If e.KeyCode = Keys.Escape Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            ' Marking Enter as handled and suppressed keeps the keystroke from also reaching the
            ' text box after the value is committed.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            EnterKey_GridList = True
            Dim StartColVch As Integer
            Dim i As Integer
            StartColVch = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    StartColVch = i
                    Exit For
                End If
            Next
            ' The highlighted entry is copied into the text box first, so the cell receives the
            ' list's selection and not partially typed text.
            txtDescList.TextBox1.Text = txtDescList.ListBox1.Text
            KpGridW1.Grid.CurrentCell.Value = txtDescList.TextBox1.Text
            txtDescList.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
            Application.DoEvents()

            ' The cursor moves right to column i, or the row finishes: focus goes to cmdSave on
            ' the last row, otherwise to column 0 of the next row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> StartColVch And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or StartColVch > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If

        End If
    End Sub
    Private Sub txtRefList_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRefList.TextChanged

    End Sub
    Private Sub ListMethod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMethod.Load

    End Sub
    Private Sub frmItemPurchBatch_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The form is centred in the primary screen's working area each time it is shown; for
        ' example, a 1920-wide area and an 800-wide form give X = 960 − 400 = 560.
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width / 2 - Me.Width / 2, Screen.PrimaryScreen.WorkingArea.Height / 2 - Me.Height / 2)
    End Sub
    Private Sub lblLastMRP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLastMRP.Click

    End Sub

    ''' <summary>
    ''' Only an "Error_1" report with InValidEntry set shows a message, and its text depends on the
    ''' current column. For the manufacture column the bound is TextDateEnd; for the expiry column
    ''' it is TextDateStart. Other errors and other columns are ignored.
    ''' </summary>
    Private Sub txtDateB_Text_Validvij(errString As String, InValidEntry As Boolean) Handles txtDateB.Text_Validvij
        If InValidEntry = True And errString = "Error_1" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufDate Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Manufacturing date can't be greater than Vch. date. " & Format(txtDateB.TextDateEnd, "dd-MM-yyyy")
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' Showing and focusing the date box again lets the user correct the entry in place.
            txtDateB.Visible = True
            txtDateB.Focus()
        ElseIf InValidEntry = True And errString = "Error_1" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpDate Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Expire date can't be Less than Manufacture Date. " & Format(txtDateB.TextDateStart, "dd-MM-yyyy")
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtDateB.Visible = True
            txtDateB.Focus()
        End If
    End Sub
End Class
