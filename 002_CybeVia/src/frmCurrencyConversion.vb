''' <summary>
''' Keeps one date's currency conversion rates in a grid of four columns (currency, standard,
''' selling and buying rate). On load the date box gets the latest saved date, or a start date when
''' nothing is saved, and the grid is filled with that date's rows only when tmpModifyCurrency is
''' set. A currency cell is typed through the floating txtListMaster editor and a rate cell through
''' txtNumeric; each is laid over the current cell and writes back on Enter. Picking a currency
''' shows its last saved rates through lastCurr. Saving deletes the date's rows and inserts one per
''' filled grid row. Shortcut captions and keys are checked against ConfUserControl permissions, and
''' dialogs report their answer through the shared YesNoClick.
''' </summary>
Public Class frmCurrencyConversion
    ''' <summary>
    ''' Date whose rows are being edited. txtDate_Validated sets it from the date box, and Load
    ''' reads it when tmpModifyCurrency is True.
    ''' </summary>
    Public tmpModifyDate As Date
    ''' <summary>
    ''' When True, Load fills the grid from the rows saved for tmpModifyDate, and txtDate_Validated
    ''' skips its check that the date is already taken.
    ''' </summary>
    Public tmpModifyCurrency As Boolean
    ''' <summary>
    ''' Above zero, it shows the delete and duplicate shortcuts and makes saving require Modify
    ''' permission. The Delete shortcut refuses codes below 1390.
    ''' </summary>
    Public ModMasterCode As Long = 0
    ''' <summary>
    ''' Set to True on the copy of this form that the F12 shortcut opens.
    ''' </summary>
    Public Master_Duplicate As Boolean

    Public Sub New()
        InitializeComponent()
        ' cmdSave_Click has no Handles clause, so it is wired here once InitializeComponent has
        ' created cmdSave. The shortcut and key paths also call it directly.
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

   
    ''' <summary>
    ''' Chooses the action by the caption text of the clicked shortcut. Each action accepts two
    ''' spellings, one of which matches the captions Load sets (for example "F2/Alt S - Save").
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        Dim frm As frmCurrencyConversion
        If sender.text = "Alt F1 - Help" Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf sender.text = "Alt.F - Configuration" Or sender.text = "Alt F - Configuration" Then
            frmShortCut.lblTitle.Text = "Configuration Type"
            frmShortCut.ShowDialog(Me)
            frmShortCut.Dispose()
        ElseIf sender.text = "Show List" Or sender.text = "F11 - Show List" Then
            frmMasterList.NewMasterType = 9999
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()
        ElseIf sender.text = "Esc. - Quit" Or sender.text = "Esc - Quit" Then
            Me.Close()
        ElseIf sender.text = "F2 - Save" Or sender.text = "F2/Alt S - Save" Then
            cmdSave_Click(sender, e)
        ElseIf sender.text = "F12 Duplicate Master" Or sender.text = "F12- Copy/Duplicate" Then
            ' Opens a second, modal instance of this form that carries the same ModMasterCode and
            ' has Master_Duplicate set; it is disposed once closed.
            frm = New frmCurrencyConversion
            frm.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
            frm.ModMasterCode = ModMasterCode
            frm.Master_Duplicate = True
            frm.ShowDialog(Me)
            frm.Dispose()
        ElseIf (sender.text = "Alt. D - Delete" Or sender.text = "F8/Alt D - Delete") And ModMasterCode > 0 Then
            ' Codes below 1390 are refused as predefined. For example, 1200 only shows the
            ' message, while 1500 goes on to the yes/no question.
            If ModMasterCode < 1390 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Master ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            Else
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                ' YesNoClick stays 0 when the dialog is closed without a Yes, and 27 (the Escape
                ' key code) also cancels, so the master is kept in both cases.
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    Exit Sub
                End If
                ' The form closes right after the delete, because its master no longer exists.
                DeleteMaster(ModMasterCode, 0)
                Me.Close()
            End If
        ElseIf sender.text = "Alt. X - Activate" Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Cancel Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to Activate this Voucher ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shortcuts are looked up in ShortcutUniverse under a key made of the modifier flag's
    ''' True/False text followed by the key code. Alt+F and a plain F therefore look up different
    ''' entries.
    ''' </summary>
    Private Sub frmCurrencyConversion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If ShortcutUniverse(CStr(e.Alt) & CStr(e.KeyCode)) Or ShortcutUniverse(CStr(e.Control) & CStr(e.KeyCode)) Then

            ' Hands a matched shortcut to KpBackScreen1 by writing "True" and the key code into
            ' its ShortcutUniverse text.
            KpBackScreen1.ShortcutUniverse.Text = "True" & CStr(e.KeyCode)
        Else
            ' Plain keys are forwarded too, except while focus is in a list box or grid control,
            ' where the keys are meant for editing.
            If ActiveControl.GetType.Name <> "KPListBox" And ActiveControl.GetType.Name <> "KPGridW" Then
                KpBackScreen1.ShortcutUniverse.Text = CStr(e.KeyCode)
            End If

            ' By precedence, this reads as (Alt+D) or F8 or (Ctrl+D), and both the Delete and the
            ' Modify permission are required on top of that.
            If (e.KeyCode = Keys.D And e.Alt Or e.KeyCode = Keys.F8 Or e.KeyCode = Keys.D And e.Control) And ConfUserControl.MasterDetails.CurrencyCoversion_Delete And ConfUserControl.MasterDetails.CurrencyCoversion_Modify Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Delete ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Currency Conversion ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    Exit Sub
                End If
                ' Removes every row saved for the date in txtDate, not only the current grid row.
                C_EQ.RunSqlQueryExecute("Delete from CurrencyConver where [Date] = #" & Format(CDate(txtDate.TextBox1.Text), "yyyy-MM-dd") & "# ", 1, 0, "")
                Me.Close()
            ElseIf e.KeyCode = Keys.Escape Then
                ' Clears the names that frmCurrency hands back, so stale values do not reach a
                ' later lookup.
                GlobalConstant.Master_F3 = ""
                GlobalConstant.Master_AltM = ""
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Quit"
                frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 1 Then
                    Me.Close()
                End If
            ElseIf e.KeyCode = Keys.S And e.Control Or e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 And cmdSave.Enabled Then
                ' Saving over an existing master (ModMasterCode > 0) needs Modify permission. A
                ' new entry goes straight on to the Add check below.
                If Not (ConfUserControl.MasterDetails.CurrencyCoversion_Modify) Then
                    If ModMasterCode > 0 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.cry
                        frmMsgOk.lblTitle.Text = "Warning"
                        frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        Exit Sub
                    End If
                End If
                ' Add permission is required in every case before cmdSave_Click runs.
                If Not (ConfUserControl.MasterDetails.CurrencyCoversion_Add) Then
                    Exit Sub
                Else
                    cmdSave_Click(sender, e)
                End If

            End If

        End If

    End Sub
    Private Sub frmCurrencyConversion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Gives the back screen a reference to this form.
        KpBackScreen1.frm = Me

        ' Sizes the form to the full screen width, 112 pixels short of the screen height, placed
        ' 22 pixels from the top.
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.lblTitle.Text = "Add Currency Conversion Master"

        Dim rs As ADODB.Recordset = New ADODB.Recordset
        ' Fills the date box from the most recent saved date, falling back to RepFilterStartDate
        ' when the table is empty.
        rs = C_EQ.RunSqlQueryReturn(" select top 1 date from currencyconver order by date desc ", 1)
        If rs.RecordCount > 0 Then
            txtDate.TextBox1.Text = Format(rs.Fields("date").Value, "dd-MM-yyyy")
        Else
            txtDate.TextBox1.Text = RepFilterStartDate()
        End If

        ' Every handler relies on these column indexes: 0 is the currency name, and 1 to 3 are the
        ' standard, selling and buying rates.
        KpGridW1.Grid.ColumnCount = 4

        KpGridW1.Grid.Columns(0).Name = "Currency"
        KpGridW1.Grid.Columns(1).Name = "Standard Rate"
        KpGridW1.Grid.Columns(2).Name = "Selling Rate"
        KpGridW1.Grid.Columns(3).Name = "Buying Rate"


        KpGridW1.Width = 637
        KpGridW1.Grid.Columns(0).Width = 100
        KpGridW1.Grid.Columns(1).Width = 150
        KpGridW1.Grid.Columns(2).Width = 150
        KpGridW1.Grid.Columns(3).Width = 150
        ' The grid has a fixed 128 rows. cmdSave_Click skips any row whose currency cell is empty,
        ' so unused rows are never saved.
        KpGridW1.Grid.RowCount = 128

        KpGridW1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        For Each dgw As DataGridViewRow In KpGridW1.Grid.Rows
            ' Row headers count from 1, so row index 0 shows "1".
            dgw.HeaderCell.Value = String.Format("{0}", dgw.Index + 1)
        Next
        ' These captions must match the strings compared in KpBackScreen1_ShortCutId, or clicking
        ' them does nothing.
        KpBackScreen1.lbl_Short1.Text = "Alt F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2/Alt S - Save"
        KpBackScreen1.lbl_Short4.Text = "F8/Alt D - Delete"
        KpBackScreen1.lbl_Short5.Text = "F12- Copy/Duplicate"
        KpBackScreen1.lbl_Short6.Text = "Alt V - Paste"
        KpBackScreen1.lbl_Short7.Text = "F11 - Show List"
        KpBackScreen1.lbl_Short8.Text = "Alt F - Configuration"
        KpBackScreen1.lbl_Short8.Visible = True
        KpBackScreen1.lbl_Short7.Visible = True
        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
        KpBackScreen1.lbl_Short6.Visible = True
        KpBackScreen1.lbl_Short4.Visible = False
        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If
        If tmpModifyCurrency Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If
        ' When Modify is missing for an existing master, nothing changes here and KeyDown refuses
        ' the save instead. Otherwise, a missing Add permission disables Save and hides its
        ' caption.
        If Not (ConfUserControl.MasterDetails.CurrencyCoversion_Modify) And ModMasterCode > 0 Then
        ElseIf Not (ConfUserControl.MasterDetails.CurrencyCoversion_Add) Then

            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If
        KpBackScreen1.lbl_Short4.Visible = False
        ' The delete shortcut is shown only with both Delete and Modify permission, and only for
        ' an existing master.
        If ConfUserControl.MasterDetails.CurrencyCoversion_Delete And ConfUserControl.MasterDetails.CurrencyCoversion_Modify And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If
        If Not (ConfUserControl.MasterDetails.CurrencyCoversion_List) Then
            KpBackScreen1.lbl_Short8.Visible = False
        End If
        ' In edit mode, the rows saved for tmpModifyDate fill the grid from row 0 in srno order.
        ' The currency name comes from master1, and each rate is formatted to the configured
        ' number of decimals.
        If tmpModifyCurrency Then

            Dim rsEdit As ADODB.Recordset = New ADODB.Recordset
            ' The date is put into the SQL as a #yyyy-MM-dd# literal.
            rsEdit = C_EQ.RunSqlQueryReturn(" select srno,date,mastercode,(select name from master1 where code=currencyconver.mastercode) as currname,stdrate,sellrate,buyrate from currencyconver  where date = #" & Format(tmpModifyDate, "yyyy-MM-dd") & "# order by date,srno ", 1)
            Dim tmpDate As String
            tmpDate = "mmmmm"
            Dim ii As Integer = 0

            txtDate.TextBox1.Text = Format(tmpModifyDate, "dd-MM-yyyy")
            While Not rsEdit.EOF
                KpGridW1.Grid.Rows(ii).Cells(0).Value = rsEdit.Fields("currname").Value
                KpGridW1.Grid.Rows(ii).Cells(1).Value = FormatNumber(rsEdit.Fields("stdrate").Value, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
                KpGridW1.Grid.Rows(ii).Cells(2).Value = FormatNumber(rsEdit.Fields("sellrate").Value, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
                KpGridW1.Grid.Rows(ii).Cells(3).Value = FormatNumber(rsEdit.Fields("buyrate").Value, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)

                ii += 1
                rsEdit.MoveNext()

            End While

        End If

    End Sub

   

    ''' <summary>
    ''' Moves the cursor one column to the right from the rate columns. From Buying Rate it goes to
    ''' the next row's currency cell.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter2(ByVal sender As Object) 
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3)
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
        End If
    End Sub

    ''' <summary>
    ''' Tab (9) and Enter (13) are left to the grid and RowColEnter. Any other character opens the
    ''' editor that belongs to the current column.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If
        ' A character typed in the currency column opens txtListMaster over the cell, starting
        ' with that character.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            txtListMaster.TextBox1.Text = ""
            txtListMaster.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle is relative to the grid, so the grid's own offset is added
            ' to place the editor on the form.
            txtListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtListMaster.Visible = True
            txtListMaster.Focus()
            ' The typed key becomes the editor's first character, and the caret is placed after it
            ' so typing continues.
            txtListMaster.TextBox1.Text = e.KeyChar
            txtListMaster.TextBox1.SelectionStart = 1
            ' The list marks the first entry the key starts, as a typed key does (Enter takes the marked entry).
            txtListMaster.ListBox1.SelectedIndex = txtListMaster.ListBox1.FindString(e.KeyChar)
        End If
        ' A character typed in a rate column opens txtNumeric over the cell in the same way.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then

            txtNumeric.TextBox1.Text = ""
            txtNumeric.TextBox1.SelectionStart = 1
            txtNumeric.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumeric.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumeric.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumeric.Visible = True
            txtNumeric.Focus()
            txtNumeric.TextBox1.Text = e.KeyChar
            txtNumeric.TextBox1.SelectionStart = 1

        End If

    End Sub

    Private Sub KpGridW1_RowColKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

   

    Private Sub txtListMaster_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtListMaster.KeyDown

    End Sub

    ''' <summary>
    ''' Handles keys in the currency editor: F3 or Alt+C adds a currency, Alt+M or Ctrl+M modifies
    ''' one, and Enter commits the choice to the grid.
    ''' </summary>
    Private Sub txtListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtListMaster.Text_KeyDown
        Dim config As MasterStuctures.udtConfigAccount
        ' Adding a currency opens frmCurrency. Its new name comes back in
        ' GlobalConstant.Master_F3, and an empty value means it was cancelled.
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Then
            If Not (ConfUserControl.MasterDetails.Currency_Add) Then
                Exit Sub
            End If

            frmCurrency.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmCurrency.KpBackScreen1.lblTitle.Text = "Currency  Master - Add"
            frmCurrency.ShowDialog(Me)
            frmCurrency.Dispose()
            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            End If
            ' The list is reduced to the new name and selected, so the following Enter takes it.
            txtListMaster.ListBox1.Items.Clear()
            txtListMaster.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtListMaster.ListBox1.SelectedIndex = 0
            txtListMaster.TextBox1.Text = GlobalConstant.Master_F3
            ' tmpCurrencyConRate gets the currency's conversion rate, looked up by its master code
            ' of type 7.
            GlobalConstant.tmpCurrencyConRate = GlobalConstant.C_MS.GetCurrencyConverRate(GlobalConstant.C_MS.MasterName2Code(txtListMaster.TextBox1.Text, 7, 0), Nothing)
            ' The shared names are cleared so the next dialog starts empty.
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            EnterKey_GridList = True
            Call lastCurr(txtListMaster.TextBox1.Text)
        ElseIf e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If Not (ConfUserControl.MasterDetails.Currency_Modify) Then
                Exit Sub
            End If
            frmCurrency.KpBackScreen1.lblTitle.Text = "Modify Currency Master"
            frmCurrency.ModMasterCode = CInt(GlobalConstant.C_MS.MasterName2Code(txtListMaster.TextBox1.Text, 7, 0))
            frmCurrency.ShowDialog(Me)
            frmCurrency.Dispose()
            If GlobalConstant.Master_AltM = "" Then
                Exit Sub
            End If
            txtListMaster.ListBox1.Items.Clear()
            txtListMaster.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtListMaster.ListBox1.SelectedIndex = 0
            txtListMaster.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.tmpCurrencyConRate = GlobalConstant.C_MS.GetCurrencyConverRate(GlobalConstant.C_MS.MasterName2Code(txtListMaster.TextBox1.Text, 7, 0), Nothing)
            GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then

            e.Handled = True
            ' The list sends no Tab for this Enter: its key press (taken by the DoEvents below) would
            ' move the grid on from the Standard Rate into the next row's currency.
            txtListMaster.StopValidListAfterEnter = True
            ' The highlighted list entry becomes the text that is committed.
            txtListMaster.TextBox1.Text = txtListMaster.ListBox1.Text
            GlobalConstant.tmpCurrencyConRate = GlobalConstant.C_MS.GetCurrencyConverRate(GlobalConstant.C_MS.MasterName2Code(txtListMaster.TextBox1.Text, 7, 0), Nothing)
            ' The cursor is set back to the currency cell of the current row before the name is
            ' written.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
            KpGridW1.Grid.CurrentCell.Value = txtListMaster.TextBox1.Text
            txtListMaster.Visible = False
            ' The cursor then moves to Standard Rate, ready for the first rate.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
            KpGridW1.Focus()
            txtListMaster.ListBox1.Text = ""
            ' All three rates of the row are reset to a formatted zero, so choosing a new currency
            ' clears the rates typed earlier.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = FormatNumber(0, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = FormatNumber(0, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = FormatNumber(0, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
            ' Refreshes the side panel with this currency's last saved rates.
            Call lastCurr(txtListMaster.TextBox1.Text)
            Application.DoEvents()
        End If
    End Sub

    Private Sub KpGridW1_RowColValid(ByVal sender As Object)
        GridValueValid = True
    End Sub

    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        GridValueValid = False
        txtListMaster.Visible = False
    End Sub

    ''' <summary>
    ''' Clears the shared names and closes without asking, unlike Escape, which asks first.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        GlobalConstant.Master_F3 = ""
        GlobalConstant.Master_AltM = ""
        Me.Close()
    End Sub

    Private Sub KpGridW1_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    ''' <summary>
    ''' Moves the cursor when Enter is pressed in the grid. ColumnIndex is the column to the right
    ''' of the current one.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter

        Dim ColumnIndex As Integer
        ColumnIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1

        ' Enter on an empty currency cell opens the list editor over it, instead of moving on.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.Value = "" Then
            txtListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ' Lets pending messages run so the move is applied before the editor is shown and
            ' focused.
            Application.DoEvents()
            txtListMaster.Visible = True
            Application.DoEvents() : Application.DoEvents()
            txtListMaster.Focus()
            txtListMaster.TextBox1.Text = ""
            txtListMaster.TextBox1.SelectionStart = 1
            ' A space and a backspace open the list and leave the box empty for the key typed next.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            ' Sets the shared flag EnterKey_NotValid after the list editor is opened.
            EnterKey_NotValid = True
        ElseIf e.KeyCode = Keys.Enter Then
            ' Only Enter moves on: a key typed in a rate cell opens its editor there, Tab is the grid's.
            ' Enter on a filled currency cell refreshes the panel of last saved rates before
            ' moving right.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter Then
                Call lastCurr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value)
            End If
            ' From columns 0 to 2, Enter moves one column right; for example, Standard Rate (1)
            ' goes to Selling Rate (2). From Buying Rate it falls through to the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColumnIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 3 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColumnIndex)
                Exit Sub
            End If

            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
        End If
    End Sub

    Private Sub txtListMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtListMaster.Load

    End Sub

    Private Sub txtNumeric_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumeric.Load

    End Sub

    ''' <summary>
    ''' Commits the numeric editor on Enter. Escape returns at once and leaves both the editor and
    ''' the cell as they are.
    ''' </summary>
    Private Sub txtNumeric_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumeric.Text_KeyDown

        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If
        Dim ColumnIndex As Integer
        ColumnIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            KpGridW1.Focus()
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' The text is stored as typed. cmdSave_Click later strips the commas and reads the
            ' number with Val.
            KpGridW1.Grid.CurrentCell.Value = txtNumeric.TextBox1.Text
            txtNumeric.Visible = False
            ' The editor's text is reset to "0" after it is hidden.
            txtNumeric.TextBox1.Text = "0"
            Application.DoEvents()
            ' From Buying Rate, ColumnIndex is 4, so the cursor returns to the currency cell of
            ' the same row. Otherwise it moves one column right.
            If ColumnIndex <> 4 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColumnIndex)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
            End If
        End If

    End Sub

    Private Sub KpListDefault3_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub KpListDefault3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub KpListDefault3_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub txtDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Any error, such as a date that cannot be parsed, jumps to err_ and ends the handler quietly.
    ''' </summary>
    Private Sub txtDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate.Validated
        On Error GoTo err_
        ' The date box holds dd-MM-yyyy text, which is parsed back into tmpModifyDate here.
        tmpModifyDate = SetDateString_2_DateDDMM(txtDate.TextBox1.Text, False)
        ' When adding and the date already has saved rates, it warns and loads those rates into
        ' the grid, so a later save replaces them.
        If Not tmpModifyCurrency And C_MS.CheckCurrenctDateExist(tmpModifyDate) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Conversion exist for this date. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' Sends focus back to the date box so a different date can be chosen.
            txtDate.Focus()

            Dim rsEdit As ADODB.Recordset = New ADODB.Recordset
            rsEdit = C_EQ.RunSqlQueryReturn(" select srno,date,mastercode,(select name from master1 where code=currencyconver.mastercode) as currname,stdrate,sellrate,buyrate from currencyconver  where date = #" & Format(tmpModifyDate, "yyyy-MM-dd") & "# order by date,srno ", 1)
            Dim tmpDate As String
            tmpDate = "mmmmm"
            Dim ii As Integer = 0

            ' Fills the grid from row 0; rows past the saved count keep whatever they already
            ' held.
            While Not rsEdit.EOF
                KpGridW1.Grid.Rows(ii).Cells(0).Value = rsEdit.Fields("currname").Value
                KpGridW1.Grid.Rows(ii).Cells(1).Value = FormatNumber(rsEdit.Fields("stdrate").Value, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
                KpGridW1.Grid.Rows(ii).Cells(2).Value = FormatNumber(rsEdit.Fields("sellrate").Value, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
                KpGridW1.Grid.Rows(ii).Cells(3).Value = FormatNumber(rsEdit.Fields("buyrate").Value, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)

                ii += 1
                rsEdit.MoveNext()

            End While

        End If
err_:

    End Sub

    ' Replaces the rates saved for the date in txtDate with the grid rows that name a currency
    ' (srno from 1 in grid order; currency as its master code, type 7).
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The save date comes from the date box, not from tmpModifyDate.
        Dim D As Date = SetDateString_2_DateDDMM(txtDate.TextBox1.Text, False)
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to save this Currency Conversion ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' Without a Yes, nothing is deleted or written.
        If YesNoClick = 0 Then Exit Sub
        ' Deleting first turns the save into a replacement, so srno restarts at 1 and no rows from
        ' an earlier save remain.
        C_EQ.RunSqlQueryExecute("Delete from CurrencyConver where [Date] = " & KP_DateQry(D), 1, 0, "")
        Dim SrNo As Integer = 0
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            ' Appending "" turns an empty (Nothing) cell into "", and rows without a currency are
            ' skipped.
            If Len(R.Cells(0).Value & "") = 0 Then Continue For
            ' SrNo counts only the rows actually saved. For example, with rows 0 and 2 filled and
            ' row 1 empty, the srno values are 1 and 2.
            SrNo += 1
            ' Commas are removed before Val reads the number, and Str writes it with a period as
            ' the decimal separator. For example, "1,234.50" becomes 1234.5 and is written as "
            ' 1234.5".
            C_EQ.RunSqlQueryExecute("insert into CurrencyConver (srno, [date], mastercode, stdrate, sellrate, buyrate) values (" & SrNo & ", " & KP_DateQry(D) & ", " _
                & C_MS.MasterName2Code(R.Cells(0).Value, 7, 0) & ", " & Str(Val(Replace(R.Cells(1).Value & "", ",", ""))) & ", " _
                & Str(Val(Replace(R.Cells(2).Value & "", ",", ""))) & ", " & Str(Val(Replace(R.Cells(3).Value & "", ",", ""))) & ")", 1, 0, "")
        Next
        ' The form closes right after the inserts.
        Me.Close()
    End Sub

    Private Sub txtListMaster_Text_KeyPress(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListMaster.Text_KeyPress

    End Sub

    ''' <summary>
    ''' Fills the side panel with the most recent saved rates for curr1. When none exist, it shows
    ''' the passed name with an empty date and zero rates.
    ''' </summary>
    Private Sub lastCurr(ByVal curr1 As String)
        DD.Text = ""
        Curr.Text = curr1
        StdRate.Text = FormatNumber(0, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
        SellRate.Text = FormatNumber(0, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
        BuyRate.Text = FormatNumber(0, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)

        Dim rs As ADODB.Recordset = New ADODB.Recordset
        ' Top 1 ordered by date descending picks the latest saved entry for the currency's master
        ' code.
        rs = C_EQ.RunSqlQueryReturn("select  top 1 srno,date,mastercode,(select name from master1 where code=currencyconver.mastercode) as currname,stdrate,sellrate,buyrate from currencyconver  where mastercode=" & GlobalConstant.C_MS.MasterName2Code(curr1, 7, 0) & " order by date desc", 1)
        If rs.RecordCount > 0 Then
            ' If the query returns more than one row, each row overwrites the panel, so the last
            ' one read is what shows.
            While Not rs.EOF

                DD.Text = Format(rs.Fields("date").Value, "dd-MM-yyyy")
                Curr.Text = rs.Fields("currname").Value
                StdRate.Text = FormatNumber(rs.Fields("stdrate").Value, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
                SellRate.Text = FormatNumber(rs.Fields("sellrate").Value, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
                BuyRate.Text = FormatNumber(rs.Fields("buyrate").Value, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)

                rs.MoveNext()
            End While
        End If
    End Sub

    
End Class
