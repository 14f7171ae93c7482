' Lets the user pick tax types, taxable types and ledger accounts for a sale or purchase type from
' pop-up list controls and write each choice into the current row of the KpGridW1 grid. Pressing
' Enter in a list copies its highlighted item into the list's text box, stores it in a fixed grid
' column, hides the list and returns focus to the grid, in some handlers moving on to the next
' visible cell. The account lists also open frmAccount as a modal dialog to add (F3 or Alt+C) or
' modify (Alt+M or Ctrl+M) an account, then read the result back from the shared Master_F3 or
' Master_AltM strings. A name check on txtSaleTypeName and a save button gated by add permissions
' complete the form; tmpSTPTType_Load chooses between sale-type and purchase-type rules.
Partial Public Class frmSaleType2
    Inherits System.Windows.Forms.Form

#Region "Grid Tag"

#End Region

    ''' <summary>
    ''' Enter commits the highlighted tax type into the GrdTag_Taxtype column of the current row;
    ''' focus stays on that cell instead of advancing.
    ''' </summary>
    Private Sub ListTaxType_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListTaxType.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ListTaxType.TextBox1.Text = ListTaxType.ListBox1.Text
            ' CurrentCell is moved to the target column first, so the assignment on the next line
            ' writes the intended column whatever cell the user was on.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Taxtype)
            KpGridW1.Grid.CurrentCell.Value = ListTaxType.TextBox1.Text
            ListTaxType.Visible = False
            KpGridW1.Focus()
            ' Processes pending window messages so the hidden list and the focus change take
            ' effect before the handler returns.
            Application.DoEvents()
        End If
    End Sub


    ''' <summary>
    ''' Same commit as the tax-type list, but the value goes to the GrdTag_Type column.
    ''' </summary>
    Private Sub ListTaxable_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListTaxable.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ListTaxable.TextBox1.Text = ListTaxable.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type)
            KpGridW1.Grid.CurrentCell.Value = ListTaxable.TextBox1.Text
            ListTaxable.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
        End If
    End Sub

    Private Sub ListTaxType_Load(sender As Object, e As EventArgs) Handles ListTaxType.Load

    End Sub

    Private Sub ListSaleAcc_KeyDown(sender As Object, e As KeyEventArgs) Handles ListSaleAcc.KeyDown

    End Sub

    Private Sub ListSaleAcc_Load(sender As Object, e As EventArgs) Handles ListSaleAcc.Load

    End Sub

    ''' <summary>
    ''' Key handler for the sale-account list: add or modify an account through frmAccount, or
    ''' commit the choice with Enter and move to the next visible grid cell. The CGST, IGST and SGST
    ''' account lists repeat this logic with their own target columns.
    ''' </summary>
    Private Sub ListSaleAcc_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListSaleAcc.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' A user without add rights gets nothing; the handler exits before any later key
            ' check.
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add Then
                Exit Sub
            End If
            ' Puts frmAccount in add mode; Master_F3 is cleared first so any value present after
            ' the dialog closes comes from this dialog.
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here
            ' explicitly.
            frmAccount.Dispose()
            ' Empty Master_F3 means no account was added (for example the dialog was cancelled)
            ' and the list is left untouched.
            If Master_F3 = "" Then
                Exit Sub
            End If
            ' The list is replaced by the single new account and selected, so a following Enter
            ' commits exactly that name.
            ListSaleAcc.ListBox1.Items.Clear()
            ListSaleAcc.ListBox1.Items.Add(Master_F3)
            ListSaleAcc.ListBox1.SelectedIndex = 0
            ListSaleAcc.TextBox1.Text = Master_F3
            Master_F3 = ""
            ' Master_AltM is cleared too, so a stale modify result cannot be picked up later.
            Master_AltM = ""
        End If

        ' Modify mode is chosen by the non-empty ModMasterCode set below instead of Master_F3New.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify Then
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The name currently in the text box is turned into the code of the account to modify;
            ' the 2 and 0 arguments are passed as they stand.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(ListSaleAcc.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' Master_AltM empty after the dialog means nothing was modified, so the list keeps its
            ' items.
            If Master_AltM = "" Then
                Exit Sub
            End If
            ListSaleAcc.ListBox1.Items.Clear()
            ListSaleAcc.ListBox1.Items.Add(Master_AltM)
            ListSaleAcc.ListBox1.SelectedIndex = 0
            ListSaleAcc.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        ' Enter: commit the highlighted account into GrdTag_SaleAccount, then find where the
        ' cursor goes next.
        If e.KeyCode = Keys.Enter Then
            Dim z, sno As Integer
            ListSaleAcc.TextBox1.Text = ListSaleAcc.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleAccount)
            KpGridW1.Grid.CurrentCell.Value = ListSaleAcc.TextBox1.Text
            ListSaleAcc.Visible = False

            ' z starts at the account column, so it still equals that column when no later cell is
            ' visible.
            z = KpGridW1.Grid.CurrentCell.ColumnIndex

            ' Scans to the right for the first visible cell. On Exit For, sno equals z; if the
            ' loop runs out, VB leaves sno at ColumnCount.
            For sno = Me.KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To Me.KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(sno).Visible = True Then
                    z = sno
                    Exit For
                End If
            Next

            ' Marks the Enter key as consumed; SuppressKeyPress also stops it from raising
            ' KeyPress and KeyUp, so no other control acts on it.
            e.Handled = True
            e.SuppressKeyPress = True
            ' The shared flag is raised before focus returns to the grid, so it is already set
            ' when the grid's own handlers run.
            EnterKey_NotValid = True
            ' VB evaluates And before Or: (column <> z And column <> 75) Or z > 75. Example:
            ' account column 10, column 11 hidden, 12 visible, so z = 12, the test is true and the
            ' cursor goes to cell 12 of the same row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> z And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or z > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(sno)
                KpGridW1.Focus()
            Else
                ' Reached when no later visible cell was found and the column is at most 75, or
                ' when the column is exactly 75 with no later visible cell. The cursor wraps to
                ' the first cell of the next row.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If

            Application.DoEvents()

        End If

    End Sub

    Private Sub ListCGSTAcc_KeyDown(sender As Object, e As KeyEventArgs) Handles ListCGSTAcc.KeyDown

    End Sub

    ''' <summary>
    ''' CGST-account version of the sale-account handler; it writes to GrdTag_CGSTAccount and hides
    ''' the list only after the column scan.
    ''' </summary>
    Private Sub ListCGSTAcc_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListCGSTAcc.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add Then
                Exit Sub
            End If
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ListCGSTAcc.ListBox1.Items.Clear()
            ListCGSTAcc.ListBox1.Items.Add(Master_F3)
            ListCGSTAcc.ListBox1.SelectedIndex = 0
            ListCGSTAcc.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify Then
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The account to modify is looked up from the CGST list's text box, not from the grid
            ' cell.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(ListCGSTAcc.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            ListCGSTAcc.ListBox1.Items.Clear()
            ListCGSTAcc.ListBox1.Items.Add(Master_AltM)
            ListCGSTAcc.ListBox1.SelectedIndex = 0
            ListCGSTAcc.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            Dim z, sno As Integer
            ListCGSTAcc.TextBox1.Text = ListCGSTAcc.ListBox1.Text

            ' Moving to GrdTag_CGSTAccount before the scan makes the next-cell search start from
            ' that column, not from where the cursor was.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAccount)
            KpGridW1.Grid.CurrentCell.Value = ListCGSTAcc.TextBox1.Text

            z = KpGridW1.Grid.CurrentCell.ColumnIndex

            For sno = Me.KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To Me.KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(sno).Visible = True Then
                    z = sno
                    Exit For
                End If
            Next

            ' Hiding the list after the scan has no effect on it, because the scan reads only grid
            ' cells.
            ListCGSTAcc.Visible = False

            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> z And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or z > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(sno)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If

            Application.DoEvents()
        End If

    End Sub

    Private Sub ListIGSTAcc_KeyDown(sender As Object, e As KeyEventArgs) Handles ListIGSTAcc.KeyDown

    End Sub

    ''' <summary>
    ''' IGST-account version of the same handler; the chosen account goes to GrdTag_IGSTAccount.
    ''' </summary>
    Private Sub ListIGSTAcc_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListIGSTAcc.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add Then
                Exit Sub
            End If
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If

            ListIGSTAcc.ListBox1.Items.Clear()
            ListIGSTAcc.ListBox1.Items.Add(Master_F3)
            ListIGSTAcc.ListBox1.SelectedIndex = 0
            ListIGSTAcc.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify Then
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(ListIGSTAcc.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            ListIGSTAcc.ListBox1.Items.Clear()
            ListIGSTAcc.ListBox1.Items.Add(Master_AltM)
            ListIGSTAcc.ListBox1.SelectedIndex = 0
            ListIGSTAcc.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            Dim z, sno As Integer
            ListIGSTAcc.TextBox1.Text = ListIGSTAcc.ListBox1.Text

            ' As with CGST, the scan below starts from the IGST account column.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAccount)
            KpGridW1.Grid.CurrentCell.Value = ListIGSTAcc.TextBox1.Text

            z = KpGridW1.Grid.CurrentCell.ColumnIndex

            For sno = Me.KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To Me.KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(sno).Visible = True Then
                    z = sno
                    Exit For
                End If
            Next

            ListIGSTAcc.Visible = False

            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> z And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or z > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(sno)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If

            Application.DoEvents()
        End If

    End Sub


    Private Sub ListSGSTAcc_KeyDown(sender As Object, e As KeyEventArgs) Handles ListSGSTAcc.KeyDown

    End Sub

    ''' <summary>
    ''' This list serves three grid columns (SGST, cess and "Acess" accounts); Enter writes to
    ''' whichever of them holds the current cell.
    ''' </summary>
    Private Sub ListSGSTAcc_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListSGSTAcc.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add Then
                Exit Sub
            End If
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ListSGSTAcc.ListBox1.Items.Clear()
            ListSGSTAcc.ListBox1.Items.Add(Master_F3)
            ListSGSTAcc.ListBox1.SelectedIndex = 0
            ListSGSTAcc.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify Then
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(ListSGSTAcc.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            ListSGSTAcc.ListBox1.Items.Clear()
            ListSGSTAcc.ListBox1.Items.Add(Master_AltM)
            ListSGSTAcc.ListBox1.SelectedIndex = 0
            ListSGSTAcc.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            Dim z, sno As Integer
            ListSGSTAcc.TextBox1.Text = ListSGSTAcc.ListBox1.Text
            ' The target column is picked from the current cell's column. If it is none of the
            ' three, nothing is written, but navigation still runs from the current column.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SGSTAccount Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAccount)
                KpGridW1.Grid.CurrentCell.Value = ListSGSTAcc.TextBox1.Text

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessAccount Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessAccount)
                KpGridW1.Grid.CurrentCell.Value = ListSGSTAcc.TextBox1.Text

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AcessAccount Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessAccount)
                KpGridW1.Grid.CurrentCell.Value = ListSGSTAcc.TextBox1.Text

            End If


            ' z and the scan start from the column just written (or from the untouched current
            ' column), with the same next-cell rules as the other account lists.
            z = KpGridW1.Grid.CurrentCell.ColumnIndex

            For sno = Me.KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To Me.KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(sno).Visible = True Then
                    z = sno
                    Exit For
                End If
            Next

            ListSGSTAcc.Visible = False

            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> z And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or z > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(sno)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If

            Application.DoEvents()
        End If

    End Sub


    ''' <summary>
    ''' When a grid cell gains focus, the selection highlight is set to silver and the tax-type list
    ''' and number box are hidden, so they do not stay open over the grid.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(sender As Object, e As EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.BackColor = Color.Transparent

        ' Paired with the lost-focus handler below, which sets the selection colour back to white;
        ' the highlight therefore shows only while a grid cell has focus.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver

        ListTaxType.Visible = False
        txtNumber.Visible = False
        Application.DoEvents()

    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(sender As Object, e As EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White

    End Sub

    Private Sub KpGridW1_Load(sender As Object, e As EventArgs) Handles KpGridW1.Load

    End Sub


    Private Sub ListSGSTAcc_Load(sender As Object, e As EventArgs) Handles ListSGSTAcc.Load

    End Sub


    Private Sub txtTaxation_Load(sender As Object, e As EventArgs) Handles txtTaxation.Load

    End Sub

    Private Sub txtRegion_Load(sender As Object, e As EventArgs) Handles txtRegion.Load

    End Sub

    Private Sub txtCGST_Load(sender As Object, e As EventArgs) Handles txtCGST.Load

    End Sub

    ''' <summary>
    ''' Each change to CGST overwrites SGST with the same text, so a value typed into SGST by hand
    ''' lasts only until CGST is edited again.
    ''' </summary>
    Private Sub txtCGST_Text_Change(sender As Object, e As EventArgs) Handles txtCGST.Text_Change
        txtSGST.TextBox1.Text = txtCGST.TextBox1.Text
    End Sub

    ''' <summary>
    ''' Checks the sale or purchase type name after it is validated: a blank name gives a message,
    ''' then a duplicate check runs against the master list for the current mode.
    ''' </summary>
    Private Sub txtSaleTypeName_Validated(sender As Object, e As EventArgs) Handles txtSaleTypeName.Validated
        Dim ErrString, ErrString1 As String
        ' The blank message appears only while refreshTest is True. The check does not return, so
        ' the duplicate lookup below still runs after it.
        If Len(Trim(txtSaleTypeName.TextBox1.Text)) = 0 And refreshTest = True Then
            ' YesNoClick is reset to 0 before each message dialog.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSaleTypeName.Focus()
        End If

        ' Sale types are looked up with master type 13 and purchase types with 14; every other
        ' value of tmpSTPTType_Load counts as purchase.
        If tmpSTPTType_Load = "SaleType" Then
            ' A match counts as a duplicate only when its code differs from ModMasterCode, so
            ' renaming a record to its own name passes. Example: ModMasterCode 5 with the name
            ' mapping to 5 gives no error; mapping to 7 does.
            If C_MS.MasterName2Code(txtSaleTypeName.TextBox1.Text, 13, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtSaleTypeName.TextBox1.Text, 13, 0) Then
                ' The deactivation lookup passes the name with single quotes doubled; its result
                ' only chooses the wording of the message.
                If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtSaleTypeName.TextBox1.Text.Replace("'", "''"), 13, 0)) Then
                    ErrString = "Master Name Already Exists as Deactivated Master."
                Else
                    ErrString = "Master Name Already Exists."
                End If
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = ErrString
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtSaleTypeName.Focus()
            End If
        Else
            ' Purchase-type version of the same duplicate check, using master type 14.
            If C_MS.MasterName2Code(txtSaleTypeName.TextBox1.Text, 14, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtSaleTypeName.TextBox1.Text, 14, 0) Then
                If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtSaleTypeName.TextBox1.Text.Replace("'", "''"), 14, 0)) Then
                    ErrString1 = "Master Name Already Exists as Deactivated Master."
                Else
                    ErrString1 = "Master Name Already Exists."
                End If
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = ErrString1
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' Focus returns to the name box after the message; the typed text is left as it
                ' was.
                txtSaleTypeName.Focus()
            End If
        End If

    End Sub

    Private Sub txtAccInfo_Load(sender As Object, e As EventArgs) Handles txtAccInfo.Load

    End Sub

    Private Sub ListCGSTAcc_Load(sender As Object, e As EventArgs) Handles ListCGSTAcc.Load

    End Sub

    Private Sub ListIGSTAcc_Load(sender As Object, e As EventArgs) Handles ListIGSTAcc.Load

    End Sub

    Private Sub txtSalesAcc_Load(sender As Object, e As EventArgs) Handles txtSalesAcc.Load

    End Sub

    Private Sub KpBackScreen1_Load(sender As Object, e As EventArgs) Handles KpBackScreen1.Load

    End Sub

    Private Sub TabPage1_Click(sender As Object, e As EventArgs) Handles TabPage1.Click

    End Sub

    ''' <summary>
    ''' Saves through cmdSave_Click, but only if the user has add rights for the current mode:
    ''' SaleType_Add for sale types, PurchaseType_Add otherwise.
    ''' </summary>
    Private Sub Button31_Click(sender As Object, e As EventArgs) Handles Button31.Click
        ' VB's And does not short-circuit, so both operands are always evaluated; only the
        ' right-hand mode test decides which permission applies.
        If Not NewGlobalConstant.ConfUserControl.MasterDetails.SaleType_Add And tmpSTPTType_Load = "SaleType" Then
            Exit Sub
        End If
        If Not NewGlobalConstant.ConfUserControl.MasterDetails.PurchaseType_Add And tmpSTPTType_Load <> "SaleType" Then
            Exit Sub
        End If
        ' Focusing cmdSave first moves focus away from the active input, so that control raises
        ' its validation events (such as the name check above) before the save logic runs.
        cmdSave.Focus()
        cmdSave_Click(sender, e)
    End Sub

    Private Sub txtTaxIGST_Load(sender As Object, e As EventArgs) Handles txtTaxIGST.Load

    End Sub
End Class
