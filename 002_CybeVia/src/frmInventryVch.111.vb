' Handles keyboard and focus events for a floating number box (txtNumber) laid over the item grid
' KpGridW1, and for the bill-sundry grid KpGridW2 on the inventory voucher form. The number box
' hides itself and returns focus to KpGridW1 on Enter, Escape or focus loss. KpGridW2's
' RowColEnter dispatches keys to several paths: tax (F4), row delete (F9), a lookup list
' (ListBSMaster), adding or modifying a master through frmBSundry2, an account-posting dialog
' (frmVchBSAccounts) and Enter navigation between cells. State passes through shared fields:
' Master_F3 and Master_AltM carry a name back from frmBSundry2, udtVchBSAccounts is filled before
' frmVchBSAccounts opens and read after it closes, and tmptestEnter_ProcessComplete is set once a
' key has been handled.
Imports AxWBCXCLib.AxWbcxc
Imports System.Data.SqlClient
Imports GALRAZO
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        ' And binds tighter than Or here. Ctrl+M counts only on "Slab No.", and Alt+M counts
        ' whenever the text is not exactly "Slab No.". Ctrl+J, F6 and Alt+3/4/5 always count. Any
        ' other Enter or Escape hides the box and returns focus to the item grid; Enter then goes to the grid's Enter
        ' path with the typed value. Other keys are typing.
        If (txtNumber.TextBox1.Text = "Slab No.") And (e.KeyData = (Keys.Control + Keys.M)) Or
            ((e.Alt And e.KeyCode = Keys.M) And (txtNumber.TextBox1.Text.ToUpper = "ITEM DESCRIPTION" Or
            txtNumber.TextBox1.Text.ToUpper = "DESCRIPTION" Or txtNumber.TextBox1.Text <> "Slab No.")) Or
            (e.KeyData = (Keys.Control + Keys.J)) Or (e.KeyData = (Keys.F6)) _
            Or (e.Alt And e.KeyCode = Keys.D3) Or (e.Alt And e.KeyCode = Keys.D4) Or (e.Alt And e.KeyCode = Keys.D5) Then

        ElseIf e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Escape Then
            txtNumber.Visible = False
            KpGridW1.Focus()
            ' Passes the number box as sender together with the same key arguments, so the grid
            ' handler sees the Enter or Escape that closed the box.
            KpGridW1_RowColEnter(txtNumber, e)
        End If

    End Sub

    ''' <summary>
    ''' Val reads only a leading number, so "abc" or an empty box becomes "0.00", while "12abc" is
    ''' left as typed because Val gives 12. A typed "0" is also rewritten to "0.00".
    ''' </summary>
    Private Sub txtNumber_Text_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtNumber.Text_LostFocus
        If (Val(txtNumber.TextBox1.Text) = 0) Then txtNumber.TextBox1.Text = "0.00"
        ' While WaitAsyncEnterResponse is set, the text is still normalised but the box stays
        ' shown and focus is not moved to the grid.
        If WaitAsyncEnterResponse Then Exit Sub
        txtNumber.Visible = False
        KpGridW1.Focus()
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para1).Visible Or
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para2).Visible Or
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para3).Visible Or
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para4).Visible Or
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para5).Visible Then
        End If


        ' Lets pending window messages, such as the focus change above, be processed before the
        ' handler returns.
        Application.DoEvents()
    End Sub

    Private Sub txtNumber_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Load

    End Sub
    ''' <summary>
    ''' Runs when a cell of the bill-sundry grid gets focus: it applies the side-ways layout for the
    ''' "Tax Summary" tab, then hides the other floating editors so that only the grid is active.
    ''' </summary>
    Private Sub KpGridW2_Grid_CellGotFocus1(sender As Object, e As EventArgs) Handles KpGridW2.Grid_CellGotFocus
        Dim CHK_TaxPara As Integer = 0
        Dim OCtaxBSTab As Integer = 0
        ' Scans the tabs from the first one and stops at the first whose caption is exactly "Tax
        ' Summary". If no tab has that caption, SideWaysSetting is not called.
        For a As Integer = OCtaxBSTab To TabControl1.TabCount - 1
            If Me.TabControl1.TabPages(a).Text = "Tax Summary" Then
                CHK_TaxPara = a
                SideWaysSetting(CHK_TaxPara, KpGridW2)
                Exit For
            End If
        Next


        txtNumber.Visible = False
        KpGridW2.BackColor = Color.Transparent
        ' Silver marks the selection while the grid has focus. The matching lost-focus handler
        ' resets it to White.
        KpGridW2.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        ListBSMaster.Visible = False
        txtBunNumeric.Visible = False


    End Sub
    Private Sub KpGridW2_Grid_CellLostFocus1(sender As Object, e As EventArgs) Handles KpGridW2.Grid_CellLostFocus
        KpGridW2.Grid.DefaultCellStyle.SelectionBackColor = Color.White

    End Sub
    ''' <summary>
    ''' Key dispatcher for the bill-sundry grid. Escape does nothing, and F4 runs the tax button
    ''' only while that button is visible. Every other key first runs F9 delete and the previous-row
    ''' check, then goes to one of the lookup, add, modify or navigation paths below.
    ''' </summary>
    Private Sub KpGridW2_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW2.RowColEnter
        If e.KeyCode = Keys.Enter Then
        End If
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.F4 And cmdTaxF4.Visible = True Then
            cmdTaxF4_Click(sender, e)
        Else
            If e.KeyCode = Keys.F9 Then
                KpGridW2_Row_DeleteRow(sender)
            End If
            ' A row may not follow a blank one. For example, on row index 3 the row above (index
            ' 2, header "3") is checked, and the message shows "S.No. - 3", which is that row's
            ' 1-based number.
            If KpGridW2.Grid.CurrentRow.Index > 0 Then
                If Strings.Len(KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentCell.RowIndex - 1).Cells(GrdTag_BSName).Value) = 0 Then

                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Invalid  Bill Sundry Name (S.No. - " & KpGridW2.Grid.CurrentRow.Index & ")"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    tmptestEnter_ProcessComplete = True
                    KpGridW2.Focus()
                    Exit Sub
                End If
            End If


            ' Enter on an empty name cell opens the lookup list exactly over that cell. Its
            ' position is the cell's display rectangle shifted by the grid's own Left and Top
            ' within the form.
            If KpGridW2.Grid.CurrentCell.ColumnIndex = GrdTag_BSName And e.KeyCode = Keys.Enter And
                        Strings.Len(KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSName).Value) = 0 Then

                ListBSMaster.TextBox1.Text = ""
                ListBSMaster.TextBox1.SelectionStart = 1
                ListBSMaster.Left = (KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Left) + KpGridW2.Left
                ListBSMaster.Top = (KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Top) + KpGridW2.Top
                ListBSMaster.Width = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Width
                ListBSMaster.Visible = True
                ListBSMaster.Focus()
                ListBSMaster.TextBox1.Text = ""
                ListBSMaster.TextBox1.SelectionStart = 1
                ' When the list has entries, a space is typed and then erased, so the box ends
                ' empty after receiving keystrokes.
                If ListBSMaster.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If

            ElseIf KpGridW2.Grid.CurrentCell.ColumnIndex = GrdTag_BSName And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True Or e.KeyCode = Keys.C And e.Alt = True) Then
                If (ConfUserControl.MasterDetails.BillSundry_Add = False) Then Exit Sub

                frmBSundry2.Master_F3New = True
                ' Master_F3 is cleared before the dialog, so a non-empty value afterwards is a
                ' name that the dialog wrote back. If it is still empty, the dialog was left
                ' without one and nothing changes.
                Master_F3 = ""
                frmBSundry2.KpBackScreen1.lblTitle.Text = "BillSundry  Master - Add"

                frmBSundry2.ShowDialog(Me)
                frmBSundry2.Dispose()
                If Master_F3 = "" Then Exit Sub

                ListBSMaster.ListBox1.Items.Clear()
                ListBSMaster.ListBox1.Items.Add(Master_F3)
                ListBSMaster.ListBox1.SelectedIndex = 0
                ListBSMaster.TextBox1.Text = Master_F3
                KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value = Master_F3
                Master_F3 = ""
                Master_AltM = ""
                EnterKey_GridList = True
                e.SuppressKeyPress = True
                ' Turns the name into a code (type 9) and back again, so the cell receives the
                ' master's stored name rather than the text as typed.
                ListBSMaster.TextBox1.Text = C_MS.MasterCode2Name(C_MS.MasterName2Code(ListBSMaster.ListBox1.Text, 9, 0))
                ' If the cell already held a different name, the row is removed and a new row is
                ' inserted at that position. All row headers are then renumbered to index+1, so
                ' the serial numbers stay in sequence.
                If KpGridW2.Grid.CurrentCell.Value <> ListBSMaster.TextBox1.Text And
                                Len(KpGridW2.Grid.CurrentCell.Value) > 0 Then
                    KpGridW2.Grid.Rows.RemoveAt(KpGridW2.Grid.CurrentRow.Index)
                    KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.CurrentRow.Index)
                    KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index - 1).Cells(0)
                    For Each r As DataGridViewRow In KpGridW2.Grid.Rows
                        r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
                    Next
                    KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(0)
                End If
                KpGridW2.Grid.CurrentCell.Value = ListBSMaster.TextBox1.Text
                KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSName)
                Dim myAsyncTask As New Task(Sub()
                                            End Sub)

                myAsyncTask.RunSynchronously()
                ' The new row is handed to BSundry_EditCalculate and then to vchGST_check before
                ' focus returns to the grid.
                BSundry_EditCalculate(KpGridW2.Grid.CurrentRow.Index, 0, True)
                vchGST_check(False)

                tmptestEnter_ProcessComplete = True
                KpGridW2.Focus()

            ElseIf KpGridW2.Grid.CurrentCell.ColumnIndex = GrdTag_BSName And ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) Then
                If (ConfUserControl.MasterDetails.BillSundry_Modify = False) Then Exit Sub
                frmBSundry2.KpBackScreen1.lblTitle.Text = "Modify BillSundry Master"

                frmBSundry2.ModMasterCode = C_MS.MasterName2Code(KpGridW2.Grid.CurrentCell.Value, 9, 0)
                frmBSundry2.ShowDialog(Me)
                frmBSundry2.Dispose()
                If Master_AltM = "" Then Exit Sub

                ListBSMaster.ListBox1.Items.Clear()
                ListBSMaster.ListBox1.Items.Add(Master_AltM)
                ListBSMaster.ListBox1.SelectedIndex = 0
                ListBSMaster.TextBox1.Text = Master_AltM
                KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value = Master_AltM
                Master_AltM = ""
                EnterKey_GridList = True
                e.SuppressKeyPress = True
                ListBSMaster.TextBox1.Text = C_MS.MasterCode2Name(C_MS.MasterName2Code(ListBSMaster.ListBox1.Text, 9, 0))
                If KpGridW2.Grid.CurrentCell.Value <> ListBSMaster.TextBox1.Text And
                                Len(KpGridW2.Grid.CurrentCell.Value) > 0 Then
                    KpGridW2.Grid.Rows.RemoveAt(KpGridW2.Grid.CurrentRow.Index)
                    KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.CurrentRow.Index)
                    KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index - 1).Cells(0)

                    For Each r As DataGridViewRow In KpGridW2.Grid.Rows
                        r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
                    Next
                    KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(0)
                End If
                KpGridW2.Grid.CurrentCell.Value = ListBSMaster.TextBox1.Text
                KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSName)
                UpdateBSunRowSetting(KpGridW2.Grid.CurrentRow.Index, KpGridW2.Grid.CurrentCell.ColumnIndex, False)
                KpGridW2.Focus()
            Else

                Dim Fix_Columns As Integer
                Dim CurrentColID As Integer = KpGridW2.Grid.CurrentCell.ColumnIndex
                Fix_Columns = CurrentColID
                Dim I As Integer
                For I = KpGridW2.Grid.CurrentCell.ColumnIndex + 1 To KpGridW2.Grid.ColumnCount - 1
                    If KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                        CurrentColID = I
                        Exit For
                    End If
                Next
                Dim MasterUdt As MasterConfig.udtMasterBillSundry
                ' Enter on column 0 jumps straight to the amount column when the row's
                ' GrdTag_BSPerRs cell is not "%". Enter on column 1 always does.
                If KpGridW2.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter And KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSPerRs).Value <> "%" Then
                    I = GrdTag_BSAmount
                End If
                If KpGridW2.Grid.CurrentCell.ColumnIndex = 1 And e.KeyCode = Keys.Enter Then
                    I = GrdTag_BSAmount
                End If
                If e.KeyCode = Keys.Enter Then

                    ' Loads the master named in the row's GrdTag_ItmName cell. The listed voucher
                    ' types use its Sale flags, and all other types use its Pur flags.
                    MasterUdt = MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, 9, 0))
                    If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or
                        InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or
                        InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then

                        ' The posting dialog opens only from column 0, and only when all four
                        ' adjust or special flags are False. Inside this branch both inner tests
                        ' therefore hold, so SaleAcc and PartyAcc are both set True.
                        If KpGridW2.Grid.CurrentCell.ColumnIndex = 0 And (Not MasterUdt.SaleAdjustInAmt And Not MasterUdt.SaleSpcAccHere) _
                            And (Not MasterUdt.SaleAdjustPartyAmt And Not MasterUdt.SaleSpcPartyHere) Then
                            If Not MasterUdt.SaleAdjustInAmt And Not MasterUdt.SaleSpcAccHere Then
                                udtVchBSAccounts.SaleAcc = True
                            Else
                                udtVchBSAccounts.SaleAcc = False
                            End If
                            If Not MasterUdt.SaleAdjustPartyAmt And Not MasterUdt.SaleSpcPartyHere Then
                                udtVchBSAccounts.PartyAcc = True
                            Else
                                udtVchBSAccounts.PartyAcc = False
                            End If
                            ' Blank or non-numeric posting cells are set to 0 before being copied
                            ' into udtVchBSAccounts.
                            If Val(KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSAccountPost).Value) = 0 Then KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSAccountPost).Value = 0
                            If Val(KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_AccountPartyPost).Value) = 0 Then KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_AccountPartyPost).Value = 0

                            udtVchBSAccounts.SalesAccPost = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSAccountPost).Value
                            udtVchBSAccounts.PartyAccPost = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_AccountPartyPost).Value
                            frmVchBSAccounts.lblTitle.Text = "Bill Sundry : " & KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSName).Value & " ;  Srno : " & ((KpGridW2.Grid.CurrentRow.Index) + 1)
                            frmVchBSAccounts.ShowDialog(Me)
                            frmVchBSAccounts.Dispose()
                            ' The values chosen in the dialog are copied back into the row, and
                            ' the row settings are refreshed from the party-post column.
                            KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSAccountPost).Value = udtVchBSAccounts.SalesAccPost
                            KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_AccountPartyPost).Value = udtVchBSAccounts.PartyAccPost
                            UpdateBSunRowSetting(KpGridW2.Grid.CurrentRow.Index, GrdTag_AccountPartyPost, False)
                        End If
                    Else
                        If KpGridW2.Grid.CurrentCell.ColumnIndex = 0 And (Not MasterUdt.PurAdjustInAmt And Not MasterUdt.PurSpcAccHere) _
                            And (Not MasterUdt.PurAdjustPartyAmt And Not MasterUdt.PurSpcPartyHere) Then
                            If Not MasterUdt.PurAdjustInAmt And Not MasterUdt.PurSpcAccHere Then
                                udtVchBSAccounts.SaleAcc = True
                            Else
                                udtVchBSAccounts.SaleAcc = False
                            End If
                            If Not MasterUdt.PurAdjustPartyAmt And Not MasterUdt.PurSpcPartyHere Then
                                udtVchBSAccounts.PartyAcc = True
                            Else
                                udtVchBSAccounts.PartyAcc = False
                            End If
                            ' Same steps as the sale branch above, driven by the Pur flags.
                            If Val(KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSAccountPost).Value) = 0 Then KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSAccountPost).Value = 0
                            If Val(KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_AccountPartyPost).Value) = 0 Then KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_AccountPartyPost).Value = 0

                            udtVchBSAccounts.SalesAccPost = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSAccountPost).Value
                            udtVchBSAccounts.PartyAccPost = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_AccountPartyPost).Value
                            frmVchBSAccounts.lblTitle.Text = "Bill Sundry : " & KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSName).Value & " ;  Srno : " & ((KpGridW2.Grid.CurrentRow.Index) + 1)
                            frmVchBSAccounts.ShowDialog(Me)
                            frmVchBSAccounts.Dispose()
                            KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSAccountPost).Value = udtVchBSAccounts.SalesAccPost
                            KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_AccountPartyPost).Value = udtVchBSAccounts.PartyAccPost
                            UpdateBSunRowSetting(KpGridW2.Grid.CurrentRow.Index, GrdTag_AccountPartyPost, False)
                        End If
                    End If

                    If KpGridW2.Grid.CurrentCell.ColumnIndex <> CurrentColID And KpGridW2.Grid.CurrentCell.ColumnIndex <> 85 Or CurrentColID > 85 Then

                        KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(I)

                        tmptestEnter_ProcessComplete = True
                    Else
                        ' On the last visible column, Enter moves to column 0 of the next row. On
                        ' the final row the current cell stays where it is.
                        If KpGridW2.Grid.CurrentRow.Index + 1 < KpGridW2.Grid.RowCount Then KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index + 1).Cells(0)
                        tmptestEnter_ProcessComplete = True
                    End If
                End If
            End If
        End If

    End Sub
End Class
