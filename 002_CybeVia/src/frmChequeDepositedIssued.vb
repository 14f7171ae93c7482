''' <summary>
''' Edits a list of cheque and other instrument entries in a grid and writes them back to one of two
''' shared arrays, picked by tmpChequeDeposite: udtMasterChequeDepositeOpn when True,
''' udtMasterChequeIssuedOpn otherwise. Load fills the grid from the chosen array up to its first
''' entry with SrNo 0. cmdSave_Click checks the rows, copies them back with the same SrNo 0 end
''' marker, then closes the form. Cells are not edited in place: a key press on a cell shows one of
''' six overlay controls over it, and that control's Enter handler writes the value into the cell
''' and moves the cursor on. grdCal keeps Label1 showing the sum of the amount column, and
''' GetInstString and GetInstNo convert instrument codes to and from their labels.
''' </summary>
Public Class frmChequeDepositedIssued
    ''' <summary>
    ''' Picks which shared array Load reads and cmdSave_Click writes. Nothing in this form changes
    ''' it, so it must be set before the form loads.
    ''' </summary>
    Public tmpChequeDeposite As Boolean
    ''' <summary>
    ''' Escape closes the form even when saving is disabled. While cmdSave is disabled the save
    ''' shortcuts are ignored; otherwise Ctrl+S, Alt+S and F2 run the same save as clicking the
    ''' button.
    ''' </summary>
    Private Sub frmChequeDeposited_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If cmdSave.Enabled = False Then
            Exit Sub
        End If
        If (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And cmdSave.Enabled = True) Then
            cmdSave_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Turns a stored instrument code into the label shown in column 4. Codes 1 to 8 have labels;
    ''' any other code, including 0, gives "--N.A.--". It is the inverse of GetInstNo, so a row
    ''' saved as "CHQ" is stored as 3 and loads back as "CHQ".
    ''' </summary>
    Private Function GetInstString(ByVal P_InstStr As Long) As String
        GetInstString = ""
        Select Case P_InstStr
            Case 1
                GetInstString = "RTGS"
            Case 2
                GetInstString = "NEFT"
            Case 3
                GetInstString = "CHQ"
            Case 4
                GetInstString = "P.O."
            Case 5
                GetInstString = "D.D."
            Case 6
                GetInstString = "ECS"
            Case 7
                GetInstString = "A2A"
            Case 8
                GetInstString = "Other"
            Case Else
                GetInstString = "--N.A.--"
        End Select
    End Function

    ''' <summary>
    ''' Turns a column 4 label back into its stored code, matching the exact text. "--N.A.--", a
    ''' blank cell and any unlisted text all fall to Case Else and give 0, which GetInstString shows
    ''' again as "--N.A.--".
    ''' </summary>
    Private Function GetInstNo(ByVal P_InstStr As String) As Long
        GetInstNo = 0
        Select Case P_InstStr
            Case "RTGS"
                GetInstNo = 1

            Case "NEFT"
                GetInstNo = 2
            Case "CHQ"
                GetInstNo = 3
            Case "P.O."
                GetInstNo = 4
            Case "D.D."
                GetInstNo = 5
            Case "ECS"
                GetInstNo = 6
            Case "A2A"
                GetInstNo = 7
            Case "Other"
                GetInstNo = 8
            Case Else
                GetInstNo = 0
        End Select
    End Function
    Private Sub frmChequeDeposited_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every handler in this form reaches cells by column index, so this order is fixed: 0
        ' date, 1 voucher number, 2 account, 3 amount, 4 instrument type, 5 instrument number, 6
        ' narration.
        KpGridW1.Grid.ColumnCount = 7
        KpGridW1.Grid.Columns(0).Name = "Date"
        KpGridW1.Grid.Columns(1).Name = "Vch. No."
        KpGridW1.Grid.Columns(2).Name = "Account"
        KpGridW1.Grid.Columns(3).Name = "Amount (Rs.)"
        KpGridW1.Grid.Columns(4).Name = "Inst. Type"
        KpGridW1.Grid.Columns(5).Name = "Inst. No."
        KpGridW1.Grid.Columns(6).Name = "Short Narration"

        KpGridW1.Width = 1000
        KpGridW1.Grid.Columns(0).Width = 100
        KpGridW1.Grid.Columns(1).Width = 100
        KpGridW1.Grid.Columns(2).Width = 250
        KpGridW1.Grid.Columns(3).Width = 150
        KpGridW1.Grid.Columns(4).Width = 100
        KpGridW1.Grid.Columns(5).Width = 80
        KpGridW1.Grid.Columns(6).Width = 140


        ' The grid starts with 128 empty rows. The entries are the rows before the first one with
        ' a blank date, which is the stopping rule cmdSave_Click uses.
        KpGridW1.Grid.RowCount = 128
        KpGridW1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


        '--For grid row numbering
        Dim row As DataGridViewRow
        ' Row headers show 1-based numbers, the same numbering used in the duplicate-entry
        ' message.
        For Each row In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next

        Label1.Text = KPCurrencyFormat(0, 2)
        Label1.TextAlign = ContentAlignment.MiddleRight
        Label1.Width = KpGridW1.Grid.Columns(3).Width
        ' The labels are added so that each one's list index equals its GetInstNo code: "--N.A.--"
        ' at 0 through "Other" at 8.
        ListInstType.ListBox1.Items.Clear()
        ListInstType.ListBox1.Items.Add("--N.A.--")
        ListInstType.ListBox1.Items.Add("RTGS")
        ListInstType.ListBox1.Items.Add("NEFT")
        ListInstType.ListBox1.Items.Add("CHQ")
        ListInstType.ListBox1.Items.Add("P.O.")
        ListInstType.ListBox1.Items.Add("D.D.")
        ListInstType.ListBox1.Items.Add("ECS")
        ListInstType.ListBox1.Items.Add("A2A")
        ListInstType.ListBox1.Items.Add("Other")

        ' Array entry i fills grid row i, stopping at the first SrNo of 0. cmdSave_Click writes
        ' that 0 after the last saved row, so the same rows come back when the form is reopened.
        ' Account codes become names through MasterCode2Name, and instrument codes become labels.
        If tmpChequeDeposite = True Then
            If IsArray(udtMasterChequeDepositeOpn) = True Then
                For RowIndex = 0 To UBound(udtMasterChequeDepositeOpn)
                    If udtMasterChequeDepositeOpn(RowIndex).SrNo = 0 Then
                        Exit For
                    End If
                    With udtMasterChequeDepositeOpn(RowIndex)
                        KpGridW1.Grid.Rows(RowIndex).Cells(0).Value = Format(.EntryDate, "dd-MM-yyyy")
                        KpGridW1.Grid.Rows(RowIndex).Cells(1).Value = .Vchno
                        KpGridW1.Grid.Rows(RowIndex).Cells(2).Value = MasterCode2Name(.MasterCode2)
                        KpGridW1.Grid.Rows(RowIndex).Cells(3).Value = KPCurrencyFormat(.Amount, 2)
                        KpGridW1.Grid.Rows(RowIndex).Cells(4).Value = GetInstString(.InstType)
                        KpGridW1.Grid.Rows(RowIndex).Cells(5).Value = .InstNo
                        KpGridW1.Grid.Rows(RowIndex).Cells(6).Value = .Narration
                    End With
                Next
            End If
        Else
            If IsArray(udtMasterChequeIssuedOpn) = True Then
                For RowIndex = 0 To UBound(udtMasterChequeIssuedOpn)
                    If udtMasterChequeIssuedOpn(RowIndex).SrNo = 0 Then
                        Exit For
                    End If
                    With udtMasterChequeIssuedOpn(RowIndex)
                        KpGridW1.Grid.Rows(RowIndex).Cells(3).Value = KPCurrencyFormat(.Amount, 2)
                        KpGridW1.Grid.Rows(RowIndex).Cells(0).Value = Format(.EntryDate, "dd-MM-yyyy")
                        KpGridW1.Grid.Rows(RowIndex).Cells(1).Value = .Vchno
                        KpGridW1.Grid.Rows(RowIndex).Cells(2).Value = MasterCode2Name(.MasterCode2)
                        KpGridW1.Grid.Rows(RowIndex).Cells(4).Value = GetInstString(.InstType)
                        KpGridW1.Grid.Rows(RowIndex).Cells(5).Value = .InstNo
                        KpGridW1.Grid.Rows(RowIndex).Cells(6).Value = .Narration
                    End With
                Next
            End If
        End If
        ' Shows the total of the amounts just loaded.
        grdCal()
    End Sub

    ''' <summary>
    ''' Deleting a row shifts the amounts, so the total is worked out again.
    ''' </summary>
    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object) Handles KpGridW1.Row_DeleteRow
        grdCal()
    End Sub

    ''' <summary>
    ''' Handles keys that the grid reports on its current cell. F9 recomputes the total. The account
    ''' shortcuts fill column 2. Enter on an empty account or type cell opens a picker; any other
    ''' Enter moves the cursor on.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter

        If e.KeyCode = Keys.F9 Then
            grdCal()
        End If
        ' A new frmAccount is made on every call. It returns its result through the shared
        ' Master_F3 and Master_AltM, not through the form.
        Dim frmAdd As New frmAccount
        ' F3 or Alt+C in the account column opens the account form in add mode. Master_F3 is
        ' cleared first, so if it is still empty afterwards no account was added and the cell is
        ' left alone. Otherwise the new name goes into the cell and both shared results are
        ' cleared.
        If ((e.KeyCode = Keys.F3) Or (e.KeyCode = Keys.C And e.Alt)) And (KpGridW1.Grid.CurrentCell.ColumnIndex = 2) Then
            frmAdd.Master_F3New = True
            Master_F3 = ""
            frmAdd.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAdd.ShowDialog(Me)
            frmAdd.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            KpGridW1.Grid.CurrentCell.Value = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            KpGridW1.Focus()

        End If
        ' Alt+M or Ctrl+M opens the account form without the add flag. A non-empty Master_AltM
        ' afterwards is put into the account cell.
        If ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) And (KpGridW1.Grid.CurrentCell.ColumnIndex = 2) Then
            frmAdd.ShowDialog(Me)
            frmAdd.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            KpGridW1.Grid.CurrentCell.Value = Master_AltM
            Master_AltM = ""
            KpGridW1.Focus()
        End If

        ' Enter on an empty account cell opens the ListMaster picker. GetCellDisplayRectangle is
        ' measured from the grid, so KpGridW1's Left and Top are added to lay the overlay over the
        ' cell. An account cell that is already filled falls to the Else branch and the cursor
        ' just moves on.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value) = 0 Then
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            ListMaster.Visible = True
            ListMaster.Focus()
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 4 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(4).Value) = 0 Then
            ' Same as the account picker, but for an empty instrument type cell and ListInstType.
            ' A space is then sent as a keystroke to the list control once it has focus.
            ListInstType.TextBox1.Text = ""
            ListInstType.TextBox1.SelectionStart = 1
            ListInstType.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListInstType.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListInstType.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListInstType.Visible = True
            ListInstType.Focus()
            ListInstType.TextBox1.Text = ""
            ListInstType.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        Else
            ' Enter on an empty date cell fills it with CompanyInfoIxdatix.BooksFrom as dd-MM-yyyy
            ' before moving on, so a row can take that date without typing.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing Then
                KpGridW1.Grid.CurrentCell.Value = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
            End If
            ' Enter moves one column right. From column 6 it moves to column 0 of the next row, if any.
            If e.KeyCode = Keys.Enter Then
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> 6 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridW1.Focus()
                    grdCal()
                ElseIf KpGridW1.Grid.CurrentRow.Index < KpGridW1.Grid.RowCount - 1 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                    grdCal()
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Adds column 3 over every grid row into Label1. The running total is kept only as the label's
    ''' text, so each step reads the last formatted total back with CDbl and adds the cell's value.
    ''' An empty cell holds Nothing, which CDbl turns into 0. For example, rows holding 1500 and
    ''' 250.5 leave Label1 showing KPCurrencyFormat(1750.5, 2).
    ''' </summary>
    Private Sub grdCal()
        Label1.Text = KPCurrencyFormat(0, 2)

        For k = 0 To KpGridW1.Grid.RowCount - 1

            Label1.Text = KPCurrencyFormat(CDbl(Label1.Text) + CDbl(KpGridW1.Grid.Rows(k).Cells(3).Value), 2)

        Next
    End Sub

    ''' <summary>
    ''' A typed key on a cell starts editing. The overlay for that column is laid over the cell,
    ''' focused and given the typed character as its text, so the key that began the edit is kept.
    ''' SelectionStart 1 puts the caret after that character.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress

        ' Tab (9) and Enter (13) do not start an edit; they are left to navigation.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then 'TAB
            Exit Sub
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then

            ' This BooksFrom text is replaced a few lines later by the typed character, so the
            ' date editor starts out holding only that character.
            txtDate.TextBox1.Text = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
            txtDate.TextBox1.SelectionStart = 1

            txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDate.Visible = True
            txtDate.Focus()
            txtDate.TextBox1.Text = e.KeyChar
            txtDate.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then

            txtVchno.TextBox1.SelectionStart = 1
            txtVchno.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtVchno.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtVchno.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtVchno.Visible = True
            txtVchno.Focus()
            txtVchno.TextBox1.Text = e.KeyChar
            txtVchno.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True

        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then

            ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True
            ListMaster.Focus()
            ListMaster.TextBox1.Text = e.KeyChar
            ListMaster.TextBox1.SelectionStart = 1
            ' A space followed by a backspace leaves the picker's text as the typed character but
            ' sends key events to the control.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")

        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then

            txtAmt.TextBox1.SelectionStart = 1
            txtAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtAmt.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtAmt.Visible = True
            txtAmt.Focus()
            txtAmt.TextBox1.Text = e.KeyChar
            ' This total still uses the cell's old value. The new amount is counted only once
            ' txtAmt's Enter handler writes it into the cell.
            grdCal()
            txtAmt.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 4 Then

            ListInstType.TextBox1.SelectionStart = 1
            ListInstType.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListInstType.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListInstType.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListInstType.Visible = True
            ListInstType.Focus()
            ListInstType.TextBox1.Text = e.KeyChar
            ListInstType.TextBox1.SelectionStart = 1

            SendKeys.Send(" ")
            EnterKey_NotValid = True

        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 5 Then
            ' No instrument number is taken when the type is "--N.A.--". Columns 5 and 6 share
            ' txtShortNarration, whose Enter handler writes into whichever cell is current.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(4).Value = "--N.A.--" Then Exit Sub
            txtShortNarration.TextBox1.SelectionStart = 1
            txtShortNarration.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtShortNarration.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtShortNarration.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtShortNarration.Visible = True
            txtShortNarration.Focus()
            txtShortNarration.TextBox1.Text = e.KeyChar
            txtShortNarration.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 6 Then
            txtShortNarration.TextBox1.SelectionStart = 1
            txtShortNarration.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtShortNarration.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtShortNarration.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtShortNarration.Visible = True
            txtShortNarration.Focus()
            txtShortNarration.TextBox1.Text = e.KeyChar
            txtShortNarration.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True

        End If

        grdCal()
    End Sub

    Private Sub KpListDefault3_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Whenever a grid cell gets focus, all six overlays are hidden. An editor left without
    ''' pressing Enter therefore disappears and its text is dropped; only Enter handlers write to
    ''' cells.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus

        ' The selection shows in silver while a cell has focus; CellLostFocus sets it back to
        ' white.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        KpGridW1.BackColor = Color.Transparent
        GridValueValid = False

        ListInstType.Visible = False
        txtDate.Visible = False
        ListMaster.Visible = False
        txtVchno.Visible = False
        txtAmt.Visible = False
        txtShortNarration.Visible = False
    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus

        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White

    End Sub

    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks the rows first and writes nothing unless every check passes. Each failure shows
    ''' frmMsgOk and returns with the arrays unchanged. After a successful write the form closes.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim RowIndex, index As Integer
        Dim CurrencyAmt, EntryDate, Vchno, Account, InstType, InstNo, Narration As String
        Dim CurrencyAmt1, EntryDate1, Vchno1, Account1, InstType1, InstNo1, Narration1 As String
        Dim rowCount As Integer
        rowCount = KpGridW1.Grid.RowCount
        'Check for Zero Currency Amount Entry is Done by user
        For index = 0 To rowCount - 1
            ' The first row with a blank date ends the entries; filled rows after it are neither
            ' checked nor saved. When this loop ends, index holds that row's number, or RowCount
            ' when no date is blank. The duplicate check below uses index as its upper bound.
            If Len(KpGridW1.Grid.Rows(index).Cells(0).Value) = 0 Then
                Exit For
            End If
            ' A row whose amount text Val reads as 0 stops the save, and focus goes back to the
            ' grid.
            If Val(KpGridW1.Grid.Rows(index).Cells(3).Value) = 0 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Zero Currency Amount Not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If

            ' Len only catches an empty account. The trimmed check in the next loop also rejects
            ' an account made only of spaces, and moves the cursor to that row.
            If Len(KpGridW1.Grid.Rows(index).Cells(2).Value) = 0 Then

                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Account Name Not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If
        Next
        ' Compares each row with every later row before index. All seven trimmed texts must match,
        ' and amounts are compared as formatted text. For example, if rows 2 and 5 are identical,
        ' the message reads "Row Nos. 5." and the cursor moves to the fifth row.
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then
                Exit For
            End If
            EntryDate = Trim(KpGridW1.Grid.Rows(i).Cells(0).Value)
            Vchno = Trim(KpGridW1.Grid.Rows(i).Cells(1).Value)
            Account = Trim(KpGridW1.Grid.Rows(i).Cells(2).Value)
            CurrencyAmt = Trim(KpGridW1.Grid.Rows(i).Cells(3).Value)
            InstType = Trim(KpGridW1.Grid.Rows(i).Cells(4).Value)
            InstNo = Trim(KpGridW1.Grid.Rows(i).Cells(5).Value)
            Narration = Trim(KpGridW1.Grid.Rows(i).Cells(6).Value)


            If Trim(KpGridW1.Grid.Rows(i).Cells(2).Value) = "" Then

                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank account name not allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                ' The cursor goes to the date cell of the row with the blank account, so the user
                ' lands on the row to fix.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(0)
                Exit Sub
            End If

            'Value for Variable 
            For RowIndex = i + 1 To index - 1
                EntryDate1 = Trim(KpGridW1.Grid.Rows(RowIndex).Cells(0).Value)
                Vchno1 = Trim(KpGridW1.Grid.Rows(RowIndex).Cells(1).Value)
                Account1 = Trim(KpGridW1.Grid.Rows(RowIndex).Cells(2).Value)
                CurrencyAmt1 = Trim(KpGridW1.Grid.Rows(RowIndex).Cells(3).Value)
                InstType1 = Trim(KpGridW1.Grid.Rows(RowIndex).Cells(4).Value)
                InstNo1 = Trim(KpGridW1.Grid.Rows(RowIndex).Cells(5).Value)
                Narration1 = Trim(KpGridW1.Grid.Rows(RowIndex).Cells(6).Value)

                If InstType = InstType1 And InstNo = InstNo1 And EntryDate = EntryDate1 And Vchno = Vchno1 And Account = Account1 And CurrencyAmt = CurrencyAmt1 And _
                    Narration = Narration1 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()

                    frmMsgOk.lblTitle.Text = "Invalid Data !"

                    frmMsgOk.lblMsg.Text = "Duplicate Entry at Row Nos. " & RowIndex + 1 & "."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowIndex).Cells(0)
                    Exit Sub
                End If
            Next
        Next

        'validation procedure End Here
        'Data Write execute
        If tmpChequeDeposite = True Then
            ' Each row is copied to the array entry with the same index, and SrNo is set to the
            ' 1-based row number. At the first blank-date row, that entry and every later one get
            ' SrNo 0, which marks the end of the list for Load. For example, with rows 0 to 2
            ' filled, entries 0 to 2 get SrNo 1 to 3 and entries 3 onward get 0.
            For i = 0 To KpGridW1.Grid.RowCount - 1

                If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then
                    If IsArray(udtMasterChequeDepositeOpn) = True Then
                        For j = i To UBound(udtMasterChequeDepositeOpn)
                            udtMasterChequeDepositeOpn(j).SrNo = 0
                        Next
                    End If
                    Exit For
                End If

                udtMasterChequeDepositeOpn(i).SrNo = i + 1
                ' Amount and EntryDate take the cell text directly, so any conversion to the
                ' entry's field types is implicit.
                udtMasterChequeDepositeOpn(i).Amount = KpGridW1.Grid.Rows(i).Cells(3).Value
                udtMasterChequeDepositeOpn(i).EntryDate = KpGridW1.Grid.Rows(i).Cells(0).Value
                udtMasterChequeDepositeOpn(i).Vchno = KpGridW1.Grid.Rows(i).Cells(1).Value
                ' Names and labels go back to codes: the account through MasterName2Code and the
                ' instrument type through GetInstNo, where "--N.A.--" becomes 0.
                udtMasterChequeDepositeOpn(i).MasterCode2 = MasterName2Code(KpGridW1.Grid.Rows(i).Cells(2).Value, 2)
                udtMasterChequeDepositeOpn(i).InstType = GetInstNo(KpGridW1.Grid.Rows(i).Cells(4).Value)
                udtMasterChequeDepositeOpn(i).InstNo = KpGridW1.Grid.Rows(i).Cells(5).Value
                udtMasterChequeDepositeOpn(i).Narration = KpGridW1.Grid.Rows(i).Cells(6).Value
            Next
        Else
            ' The same copy and end marker as the deposited branch, written to the issued array.
            For i = 0 To KpGridW1.Grid.RowCount - 1

                If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then
                    If IsArray(udtMasterChequeIssuedOpn) = True Then
                        For j = i To UBound(udtMasterChequeIssuedOpn)
                            udtMasterChequeIssuedOpn(j).SrNo = 0
                        Next
                    End If
                    Exit For
                End If
                udtMasterChequeIssuedOpn(i).SrNo = i + 1
                udtMasterChequeIssuedOpn(i).EntryDate = KpGridW1.Grid.Rows(i).Cells(0).Value
                udtMasterChequeIssuedOpn(i).Vchno = KpGridW1.Grid.Rows(i).Cells(1).Value
                udtMasterChequeIssuedOpn(i).MasterCode2 = MasterName2Code(KpGridW1.Grid.Rows(i).Cells(2).Value, 2)
                udtMasterChequeIssuedOpn(i).Amount = KpGridW1.Grid.Rows(i).Cells(3).Value
                udtMasterChequeIssuedOpn(i).InstType = GetInstNo(KpGridW1.Grid.Rows(i).Cells(4).Value)
                udtMasterChequeIssuedOpn(i).InstNo = KpGridW1.Grid.Rows(i).Cells(5).Value
                udtMasterChequeIssuedOpn(i).Narration = KpGridW1.Grid.Rows(i).Cells(6).Value
            Next
        End If


        ' Reached only after a full write, so when the form closes the chosen array holds the
        ' grid's entries.
        Me.Close()

    End Sub


    Private Sub KpGridV1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

    End Sub

    Private Sub KpGridV1_RowColValid(ByVal sender As Object)

    End Sub
    Private Sub KpGridV1_RowColEnter2(ByVal sender As Object)

    End Sub
    Private Sub KpGridV1_RowColKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub
    Private Sub KpGridV1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub txtDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDate.Load

    End Sub
    ''' <summary>
    ''' On Enter the date text goes unchanged into column 0 of the current row. SuppressKeyPress
    ''' stops the Enter from also producing a key press. The overlay is then hidden and focus
    ''' returns to the grid. The current cell has just been set to column 0, so the move below
    ''' always goes to column 1. Other keys only edit the overlay.
    ''' </summary>
    Private Sub txtDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDate.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            txtDate.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
            KpGridW1.Grid.CurrentCell.Value = txtDate.TextBox1.Text
            txtDate.Visible = False
            KpGridW1.Focus()
            If e.KeyCode = Keys.Enter Then
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> 6 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridW1.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
            Application.DoEvents()
        End If
    End Sub
    Private Sub ListMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMaster.Load

    End Sub

    ''' <summary>
    ''' F3 or Alt+C adds an account; Alt+M or Ctrl+M opens the account form. When either returns a
    ''' name, the list is cut down to that one item and selected, so the commit below writes it. Any
    ''' other key except Enter returns early and is left to the picker.
    ''' </summary>
    Private Sub ListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMaster.Text_KeyDown
        Dim frmAdd As New frmAccount

        If (e.KeyCode = Keys.F3) Or (e.KeyCode = Keys.C And e.Alt) Then

            frmAdd.Master_F3New = True
            Master_F3 = ""
            frmAdd.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAdd.ShowDialog(Me)
            frmAdd.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If

            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""

        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            frmAdd.ShowDialog(Me)
            frmAdd.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If

            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""

        ElseIf e.KeyCode <> Keys.Enter Then

            Exit Sub

        End If
        ' The commit writes the selected list item, not the typed text, into column 2.
        EnterKey_NotValid = True
        EnterKey_GridList = True
        e.SuppressKeyPress = True
        ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
        ListMaster.Visible = False
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
        KpGridW1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
        ListMaster.Visible = False
        KpGridW1.Focus()
        ' When the commit is reached through F3 or Alt+M the key is not Enter. The value is still
        ' written, but the cursor stays on the account cell.
        If e.KeyCode = Keys.Enter Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 6 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
        Application.DoEvents()

    End Sub
    Private Sub txtVchno_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVchno.Load

    End Sub
    ''' <summary>
    ''' Works like the date editor but for column 1: Enter writes the voucher text and moves to
    ''' column 2.
    ''' </summary>
    Private Sub txtVchno_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVchno.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            txtVchno.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
            KpGridW1.Grid.CurrentCell.Value = txtVchno.TextBox1.Text
            txtVchno.Visible = False
            KpGridW1.Focus()
            If e.KeyCode = Keys.Enter Then
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> 6 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridW1.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
            Application.DoEvents()
        End If
    End Sub
    Private Sub txtAmt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmt.Load

    End Sub
    ''' <summary>
    ''' Enter writes the amount into column 3. Numeric text is stored as KPCurrencyFormat of its
    ''' value, so "1500" becomes KPCurrencyFormat(1500, 2). Any other text is stored as
    ''' KPCurrencyFormat(0, 2). grdCal runs after every key, so the total includes the new amount
    ''' once it is written.
    ''' </summary>
    Private Sub txtAmt_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAmt.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            txtAmt.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3)
            If IsNumeric(txtAmt.TextBox1.Text) Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtAmt.TextBox1.Text), 2)
            Else
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(0, 2)
            End If
            txtAmt.Visible = False
            KpGridW1.Focus()
            If e.KeyCode = Keys.Enter Then
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> 6 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridW1.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
            Application.DoEvents()
        End If
        grdCal()
    End Sub
    Private Sub txtShortNarration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtShortNarration.Load

    End Sub
    Private Sub txtShortNarration_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShortNarration.LostFocus

    End Sub

    ''' <summary>
    ''' Writes into whichever cell is current, so this one editor serves both columns 5 and 6. From
    ''' column 5 the cursor moves to 6. From column 6 it moves to column 0 of the next row, but only
    ''' if there is one.
    ''' </summary>
    Private Sub txtShortNarration_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtShortNarration.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            txtShortNarration.Visible = False
            KpGridW1.Grid.CurrentCell.Value = txtShortNarration.TextBox1.Text
            txtShortNarration.Visible = False
            KpGridW1.Focus()
            If e.KeyCode = Keys.Enter Then
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> 6 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridW1.Focus()
                ElseIf KpGridW1.Grid.CurrentRow.Index < KpGridW1.Grid.RowCount - 1 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
            Application.DoEvents()
        End If
    End Sub
    Private Sub ListInstType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListInstType.Load

    End Sub
    ''' <summary>
    ''' Enter writes the selected list item into column 4. Picking "--N.A.--" jumps two columns to
    ''' the narration, skipping the instrument number; any other type moves to column 5. The current
    ''' cell is column 4 here, so the ColumnIndex &lt;&gt; 6 tests always hold.
    ''' </summary>
    Private Sub ListInstType_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListInstType.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            ListInstType.TextBox1.Text = ListInstType.ListBox1.Text
            ListInstType.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(4)
            KpGridW1.Grid.CurrentCell.Value = ListInstType.TextBox1.Text
            ListInstType.Visible = False
            KpGridW1.Focus()

            If e.KeyCode = Keys.Enter Then
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> 6 And ListInstType.TextBox1.Text = "--N.A.--" Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 2)
                    KpGridW1.Focus()
                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex <> 6 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridW1.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Inserting a row shifts the amounts, so the total is worked out again.
    ''' </summary>
    Private Sub KpGridW1_Row_InsertRow(ByVal sender As Object) Handles KpGridW1.Row_InsertRow
        grdCal()
    End Sub

    ''' <summary>
    ''' When the narration editor's text box loses focus the editor is hidden, and the cell keeps
    ''' its old value unless Enter already wrote the new one.
    ''' </summary>
    Private Sub txtShortNarration_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShortNarration.Text_LostFocus
        txtShortNarration.Visible = False
    End Sub

    Private Sub ListInstType_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListInstType.Text_LostFocus

    End Sub
End Class
