Partial Public Class FrmWorkOrder
    Inherits System.Windows.Forms.Form

    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Any runtime error in this handler ends it silently at ERR1. No picker opens and no
        ' message is shown.
        On Error GoTo ERR1
        ' Tab, Enter and Esc (codes 9, 13, 27) are navigation keys and never open a picker.
        If Asc(e.KeyChar) = 9 Then
            Exit Sub
        End If
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then
            Exit Sub
        End If
        Dim Mitem As GALRAZO.NewMasterService.udtMasterItem
        Dim Rs As ADODB.Recordset

        Dim AlterMaster As String


        Dim Msg As String
        Dim passwd As Boolean
        passwd = False

        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefUsed).Value <> Nothing Then
            passwd = True
        End If
        If passwd = True Then
            Rs = New ADODB.Recordset
            ' A row is locked once its RefUsed cell holds a voucher code. Only the first matching
            ' reference with method 2 is looked up, to name it in the message. If no such row
            ' exists, reading Rs.Fields raises, On Error jumps to ERR1, and the key is dropped
            ' without a message.
            AlterMaster = "Select Top 1 vchno,Dated from VchItemRef where Vchcode=" & CLng(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefUsed).Value) & " and method=2"
            Rs = C_EQ.RunSqlQueryReturn(AlterMaster, 1)
            ' The voucher date is shown as dd-MM-yyyy, for example 05-03-2024.
            Msg = "References are Adjusted in Vchno: " & Trim(Rs.Fields("vchno").Value) & "  Dated : " & Format(Rs.Fields("Dated").Value, "dd-MM-yyyy") & " .Can't Allow to Modify. "
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Can't Modify"
            frmMsgOk.lblMsg.Text = Msg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.cmdSave.Enabled = True
            Me.cmdQuit.Enabled = True
            Exit Sub
        End If


        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ProcessName And passwd = False Then
            Me.txtGridProcess.TextBox1.Text = ""
            Me.txtGridProcess.TextBox1.SelectionStart = 1
            ' The display rectangle is relative to the grid. Adding KpGridW1's Left and Top places
            ' the picker over the cell in form coordinates.
            Me.txtGridProcess.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtGridProcess.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtGridProcess.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.txtGridProcess.Visible = True
            Me.txtGridProcess.Focus()
            ' The typed key becomes the first character of the picker. SelectionStart = 1 puts the
            ' caret after it so the next key appends.
            Me.txtGridProcess.TextBox1.Text = e.KeyChar
            Me.txtGridProcess.TextBox1.SelectionStart = 1
            If txtGridProcess.ListBox1.Items.Count > 0 Then
                ' Space then backspace leaves the seeded text unchanged. The keys reach the
                ' picker, which has just taken focus, so its list reacts to the first character.
                ' This is done only when the list already has entries.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            Exit Sub
        End If

        Dim CItemCode As Long
        Dim AliasName As String
        Dim Store As Boolean
        Dim Purchase_AC As Long
        Dim SalesAccount As Long
        Dim LastDate As Date
        Dim ModeEdit As Integer
        AliasName = ""
        Store = False
        Purchase_AC = 0
        SalesAccount = 9
        LastDate = Nothing
        ModeEdit = 0
        ' This item lookup runs on every key press in any column handled below the process column.
        CItemCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value(), 6, 0)
        Mitem = C_NMS.LoadItemMaster(CItemCode, AliasName, Store, Purchase_AC, SalesAccount, LastDate, ModeEdit)

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_WorkArea And passwd = False Then

            Dim Pitem As MasterStuctures.udtMasterProcess
            Pitem = MasterStuctures.LoadProcessMaster(C_MS.MasterName2Code(txtProcessBom.TextBox1.Text, 206, 0))
            ' The work-area list is rebuilt with the same three fixed entries each time it opens.
            txtGridArea.ListBox1.Items.Clear()
            txtGridArea.ListBox1.Items.Add("In-house")
            txtGridArea.ListBox1.Items.Add("OS.Job Work")
            txtGridArea.ListBox1.Items.Add("Open Area")
            txtGridArea.TextBox1.Text = ""
            txtGridArea.TextBox1.SelectionStart = 1
            txtGridArea.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGridArea.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGridArea.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            EnterKey_NotValid = True
            EnterKey_GridList = True
            ' The key is consumed here so the grid cell does not also receive it.
            e.Handled = True
            txtGridArea.Visible = True
            txtGridArea.Focus()
            txtGridArea.TextBox1.Text = e.KeyChar
            txtGridArea.TextBox1.SelectionStart = 1
            Exit Sub
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TrackingID Then
            txtLotNo.TextBox1.SelectionStart = 1
            txtLotNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtLotNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtLotNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtLotNo.Visible = True
            txtLotNo.Focus()
            txtLotNo.TextBox1.Text = e.KeyChar
            txtLotNo.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
            Exit Sub
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ModeType And passwd = False Then

            Me.txtGridMode.TextBox1.Text = ""
            Me.txtGridMode.TextBox1.SelectionStart = 1
            Me.txtGridMode.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtGridMode.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtGridMode.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.Handled = True
            Me.txtGridMode.Visible = True
            Me.txtGridMode.Focus()
            Me.txtGridMode.TextBox1.Text = e.KeyChar
            Me.txtGridMode.TextBox1.SelectionStart = 1
            Exit Sub
        End If


        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Item And passwd = False Then
            Me.ListMaster.TextBox1.Text = ""
            Me.ListMaster.TextBox1.SelectionStart = 1
            Me.ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.ListMaster.Visible = True
            Me.ListMaster.Focus()
            Me.ListMaster.TextBox1.Text = e.KeyChar
            Me.ListMaster.TextBox1.SelectionStart = 1
            If ListMaster.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            Exit Sub
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And passwd = False Then
            Me.txtGridMC.TextBox1.Text = ""
            Me.txtGridMC.TextBox1.SelectionStart = 1
            Me.txtGridMC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtGridMC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtGridMC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGridMC.Visible = True
            txtGridMC.Focus()
            txtGridMC.TextBox1.Text = e.KeyChar
            txtGridMC.TextBox1.SelectionStart = 1
            If txtGridMC.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            Exit Sub
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Bin And passwd = False Then
            ' The bin list is built for the code set in ListBinMC_CodeAllocate, so it is assigned
            ' before the picker opens.
            Me.txtGridBin.ListBinMC_CodeAllocate = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value(), 11, 0)
            Me.txtGridBin.TextBox1.Text = ""
            Me.txtGridBin.TextBox1.SelectionStart = 1
            Me.txtGridBin.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtGridBin.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtGridBin.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.Handled = True
            Me.txtGridBin.Visible = True
            Me.txtGridBin.Focus()
            Me.txtGridBin.TextBox1.Text = e.KeyChar
            Me.txtGridBin.TextBox1.SelectionStart = 1
            Exit Sub
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainUnit And passwd = False Then
            Me.txtGridUnit.TextBox1.Text = ""
            Me.txtGridUnit.TextBox1.SelectionStart = 1
            Me.txtGridUnit.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtGridUnit.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtGridUnit.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.Handled = True
            Me.txtGridUnit.Visible = True
            Me.txtGridUnit.Focus()
            Me.txtGridUnit.TextBox1.Text = e.KeyChar
            Me.txtGridUnit.TextBox1.SelectionStart = 1
            Exit Sub
        End If


        ' All four quantity columns share one text box. Whatever commits it must tell them apart
        ' by the current column.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And passwd = False Then
            Me.txtGridQty.TextBox1.Text = ""
            Me.txtGridQty.TextBox1.SelectionStart = 1
            Me.txtGridQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtGridQty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtGridQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.txtGridQty.Visible = True
            Me.txtGridQty.Focus()
            ' Val turns the typed key into a number. "7" seeds "7", and a letter or symbol seeds
            ' "0".
            Me.txtGridQty.TextBox1.Text = Val(e.KeyChar)
            Me.txtGridQty.TextBox1.SelectionStart = 1
            Exit Sub
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty And passwd = False Then
            Me.txtGridQty.TextBox1.Text = ""
            Me.txtGridQty.TextBox1.SelectionStart = 1
            Me.txtGridQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtGridQty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtGridQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.txtGridQty.Visible = True
            Me.txtGridQty.Focus()
            Me.txtGridQty.TextBox1.Text = Val(e.KeyChar)
            Me.txtGridQty.TextBox1.SelectionStart = 1
            Exit Sub
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty And passwd = False Then
            Me.txtGridQty.TextBox1.Text = ""
            Me.txtGridQty.TextBox1.SelectionStart = 1
            Me.txtGridQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtGridQty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtGridQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.txtGridQty.Visible = True
            Me.txtGridQty.Focus()
            Me.txtGridQty.TextBox1.Text = Val(e.KeyChar)
            Me.txtGridQty.TextBox1.SelectionStart = 1
            Exit Sub
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty And passwd = False Then
            Me.txtGridQty.TextBox1.Text = ""
            Me.txtGridQty.TextBox1.SelectionStart = 1
            Me.txtGridQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtGridQty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtGridQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.txtGridQty.Visible = True
            Me.txtGridQty.Focus()
            Me.txtGridQty.TextBox1.Text = Val(e.KeyChar)
            Me.txtGridQty.TextBox1.SelectionStart = 1
            Exit Sub
        End If


ERR1:
    End Sub

    ''' <summary>
    ''' F3 or Alt+C adds an MC, Alt+M or Ctrl+M modifies the one typed, and Enter commits the
    ''' selection. Any other key is ignored. Add and modify each require the matching user
    ''' permission.
    ''' </summary>
    Private Sub txtGridMC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridMC.Text_KeyDown
        Dim c1, i, c As Integer

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            ' Without the add permission the key is ignored and nothing is shown.
            If ConfUserControl.MasterDetails.MaterialCenter_Add = False Then
                Exit Sub
            End If
            frmMC.Master_F3New = True
            ' Cleared before the dialog so that a non-empty value afterwards means a new MC was
            ' saved. An empty value means the dialog was cancelled.
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "MC Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            txtGridMC.ListBox1.Items.Clear()
            txtGridMC.ListBox1.Items.Add(Master_F3)
            txtGridMC.ListBox1.SelectedIndex = 0
            txtGridMC.TextBox1.Text = Master_F3
            ' Cleared after use so a later add or modify does not pick up this name.
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        ElseIf (e.Alt And (e.KeyCode = Keys.M)) Or (e.Control And (e.KeyCode = Keys.M)) Then
            If ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then
                Exit Sub
            End If
            frmMC.KpBackScreen1.lblTitle.Text = "Modify MC Master"
            frmMC.ModMasterCode = C_MS.MasterName2Code(txtGridMC.TextBox1.Text, 11, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            ' A non-empty Master_AltM after the dialog is taken as the modified name.
            If Master_AltM = "" Then
                Exit Sub
            End If
            txtGridMC.ListBox1.Items.Clear()
            txtGridMC.ListBox1.Items.Add(Master_AltM)
            txtGridMC.ListBox1.SelectedIndex = 0
            txtGridMC.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then

        Else
            Exit Sub
        End If
        c1 = KpGridW1.Grid.CurrentCell.ColumnIndex
        c = c1
        i = 0
        ' Finds the next visible column to the right. If there is none, c1 stays on the current
        ' column. When the loop runs to the end, i is left one past the last index.
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                c1 = i
                Exit For
            End If
        Next
        ' The committed value comes from the list's selected entry, not from what was typed in the
        ' text box.
        txtGridMC.TextBox1.Text = txtGridMC.ListBox1.Text
        ' Scopes the bin picker to the chosen MC before the Bin cell is edited.
        txtGridBin.ListBinMC_CodeAllocate = C_MS.MasterName2Code(txtGridMC.TextBox1.Text, 11, 0)
        ' The MC and Bin cells are written before the empty-text check below. An empty selection
        ' still overwrites both cells before the message appears.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = C_MS.MasterCode2Name(C_MS.MasterName2Code(txtGridMC.TextBox1.Text, 11, 0))
        ' The Bin cell starts out with the same value as the MC cell.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value
        ' An empty MC name shows "No MC Found" and leaves focus in the picker.
        If txtGridMC.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No MC Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        If txtGridMC.TextBox1.Text = "" Then
            Exit Sub
        End If
        ' And binds tighter than Or, so this reads (current <> c1 And current <> 85) Or c1 > 85.
        ' When it holds, focus moves to column i. Otherwise it moves to the first cell of the next
        ' row, so column 85 acts as the last column of a row. Example: at column 3 with column 5
        ' next visible, focus moves to column 5.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> c1 And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or c1 > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            KpGridW1.Focus()
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        End If
        ' Pending messages are processed so the grid handles the cell change before the picker is
        ' hidden.
        Application.DoEvents()
        txtGridMC.Visible = False
        Application.DoEvents()
    End Sub

End Class
