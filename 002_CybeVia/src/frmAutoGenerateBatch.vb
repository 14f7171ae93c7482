Public Class frmAutoGenerateBatch
    ''' <summary>
    ''' Escape closes the form without saving. Alt+S or F2 runs the same routine as the save button,
    ''' which also closes the form.
    ''' </summary>
    Private Sub frmAutoGenerateBatch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2) Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Order matters here: the columns and the ten rows must exist before stored rows and default
    ''' layouts are written by index. The frequency text must also be set before the default-layout
    ''' checks read it.
    ''' </summary>
    Private Sub frmAutoGenerateBatch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtStartNo.Focus()
        ' The four columns are component, character width, pad character and alignment, and
        ' cmdSave_Click reads them back by these same indices 0 to 3.
        KpGridW1.Grid.ColumnCount = 4
        KpGridW1.Grid.Columns(0).Name = "Component"
        KpGridW1.Grid.Columns(0).Width = 150
        KpGridW1.Grid.Columns(1).Name = "Chr"
        KpGridW1.Grid.Columns(1).Width = 80
        KpGridW1.Grid.Columns(2).Name = "PadChr"
        KpGridW1.Grid.Columns(2).Width = 80
        KpGridW1.Grid.Columns(3).Name = "Alignment"
        KpGridW1.Grid.Columns(3).Width = 120

        KpGridW1.Grid.Height = 161

        KpGridW1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' These are the choices offered by the pick list that RowColEnter and RowColKeyPress open
        ' over column 0. ListAlign supplies the Left and Right choices for column 3.
        ListMethod.ListBox1.Items.Add("ITEM_ALIAS")
        ListMethod.ListBox1.Items.Add("MC_ALIAS")
        ListMethod.ListBox1.Items.Add("PARTY_ALIAS")
        ListMethod.ListBox1.Items.Add("DAY")
        ListMethod.ListBox1.Items.Add("MONTH")
        ListMethod.ListBox1.Items.Add("YEAR")
        ListMethod.ListBox1.Items.Add("AUTO_NUM")
        ListMethod.ListBox1.Items.Add("IGRP_ALIAS")
        ListAlign.ListBox1.Items.Add("Left")
        ListAlign.ListBox1.Items.Add("Right")

        ' There are ten fixed rows. Loading and the default layouts fill them from index 0, and
        ' saving stops at the first row with no component.
        KpGridW1.Grid.RowCount = 10

        txtFrequency.ListBox1.Items.Add("Daily")
        txtFrequency.ListBox1.Items.Add("Monthly")
        txtFrequency.ListBox1.Items.Add("Yearly")
        ' Yearly is the preset. The stored frequency below replaces it only when the stored value
        ' is 0, 1 or 2.
        txtFrequency.TextBox1.Text = "Yearly"
        txtFrequency.ListBox1.Text = "Yearly"
        ' A stored starting number of 0 is shown as 1, the same rule txtStartNo_Text_Validate
        ' applies when the user edits the field.
        txtStartNo.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvBatchDet.AutoGenerateStartingNumber
        If txtStartNo.TextBox1.Text = 0 Then
            txtStartNo.TextBox1.Text = 1
        End If

        ' The frequency codes are 0 for Daily, 1 for Monthly and 2 for Yearly, and cmdSave_Click
        ' maps the text back to the same codes.
        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.AutoGenerateFrequency = 0 Then
            txtFrequency.TextBox1.Text = "Daily"
        End If
        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.AutoGenerateFrequency = 1 Then
            txtFrequency.TextBox1.Text = "Monthly"
        End If
        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.AutoGenerateFrequency = 2 Then
            txtFrequency.TextBox1.Text = "Yearly"
        End If
        ' Row headers are numbered from 1, so row index 0 shows "1" and index 9 shows "10".
        For Each Row As DataGridViewRow In KpGridW1.Grid.Rows
            Row.HeaderCell.Value = String.Format("{0}", Row.Index + 1)
        Next

        Dim a As Integer = 0
        Dim rsTemp11 As ADODB.Recordset
        ' Stored components are read in Srno order. cmdSave_Click writes Srno as the row index
        ' plus one, so the saved order comes back unchanged. The itemcode filter is the same one
        ' used by the delete and the inserts on save.
        rsTemp11 = GlobalConstant.C_EQ.RunSqlQueryReturn("select * from BatchStructure where itemcode=1518 order by Srno ", 1)
        While Not rsTemp11.EOF
            ' The counter a tracks the next grid row to fill, one row per record, starting at row
            ' 0.
            KpGridW1.Grid.Rows(a).Cells(0).Value = rsTemp11.Fields("Component").Value
            KpGridW1.Grid.Rows(a).Cells(1).Value = rsTemp11.Fields("ChrWidth").Value
            KpGridW1.Grid.Rows(a).Cells(2).Value = rsTemp11.Fields("PadChr").Value
            KpGridW1.Grid.Rows(a).Cells(3).Value = rsTemp11.Fields("Alignment").Value
            a = a + 1
            rsTemp11.MoveNext()
        End While
        rsTemp11.Close()

        ' A default is filled in only when the first component cell is still empty after the
        ' query, meaning no rows are stored. The Yearly default is YEAR with width 2, then
        ' AUTO_NUM with width 9, both right-aligned with pad value 0, for a total width of 2 + 9 =
        ' 11.
        If KpGridW1.Grid.Rows(0).Cells(0).Value = "" And txtFrequency.TextBox1.Text = "Yearly" Then
            KpGridW1.Grid.Rows(0).Cells(0).Value = "YEAR"
            KpGridW1.Grid.Rows(0).Cells(1).Value = 2
            KpGridW1.Grid.Rows(0).Cells(2).Value = 0
            KpGridW1.Grid.Rows(0).Cells(3).Value = "Right"
            KpGridW1.Grid.Rows(1).Cells(0).Value = "AUTO_NUM"
            KpGridW1.Grid.Rows(1).Cells(1).Value = 9
            KpGridW1.Grid.Rows(1).Cells(2).Value = 0
            KpGridW1.Grid.Rows(1).Cells(3).Value = "Right"
        End If
        ' The Monthly default puts MONTH before YEAR and AUTO_NUM, for widths 2 + 2 + 9 = 13.
        If KpGridW1.Grid.Rows(0).Cells(0).Value = "" And txtFrequency.TextBox1.Text = "Monthly" Then
            KpGridW1.Grid.Rows(0).Cells(0).Value = "MONTH"
            KpGridW1.Grid.Rows(0).Cells(1).Value = 2
            KpGridW1.Grid.Rows(0).Cells(2).Value = 0
            KpGridW1.Grid.Rows(0).Cells(3).Value = "Right"
            KpGridW1.Grid.Rows(1).Cells(0).Value = "YEAR"
            KpGridW1.Grid.Rows(1).Cells(1).Value = 2
            KpGridW1.Grid.Rows(1).Cells(2).Value = 0
            KpGridW1.Grid.Rows(1).Cells(3).Value = "Right"
            KpGridW1.Grid.Rows(2).Cells(0).Value = "AUTO_NUM"
            KpGridW1.Grid.Rows(2).Cells(1).Value = 9
            KpGridW1.Grid.Rows(2).Cells(2).Value = 0
            KpGridW1.Grid.Rows(2).Cells(3).Value = "Right"
        End If

        ' The Daily default is DAY, MONTH, YEAR and then AUTO_NUM, for widths 2 + 2 + 2 + 9 = 15.
        If KpGridW1.Grid.Rows(0).Cells(0).Value = "" And txtFrequency.TextBox1.Text = "Daily" Then
            KpGridW1.Grid.Rows(0).Cells(0).Value = "DAY"
            KpGridW1.Grid.Rows(0).Cells(1).Value = 2
            KpGridW1.Grid.Rows(0).Cells(2).Value = 0
            KpGridW1.Grid.Rows(0).Cells(3).Value = "Right"
            KpGridW1.Grid.Rows(1).Cells(0).Value = "MONTH"
            KpGridW1.Grid.Rows(1).Cells(1).Value = 2
            KpGridW1.Grid.Rows(1).Cells(2).Value = 0
            KpGridW1.Grid.Rows(1).Cells(3).Value = "Right"
            KpGridW1.Grid.Rows(2).Cells(0).Value = "YEAR"
            KpGridW1.Grid.Rows(2).Cells(1).Value = 2
            KpGridW1.Grid.Rows(2).Cells(2).Value = 0
            KpGridW1.Grid.Rows(2).Cells(3).Value = "Right"
            KpGridW1.Grid.Rows(3).Cells(0).Value = "AUTO_NUM"
            KpGridW1.Grid.Rows(3).Cells(1).Value = 9
            KpGridW1.Grid.Rows(3).Cells(2).Value = 0
            KpGridW1.Grid.Rows(3).Cells(3).Value = "Right"
        End If
        ' Focus ends on the frequency field, which overrides the earlier focus on txtStartNo.
        txtFrequency.Focus()
    End Sub

    ''' <summary>
    ''' KpTextBox1 is the free-text overlay for columns 1 (width) and 2 (pad character). On Enter,
    ''' the typed text goes into the current row's cell only when the grid's current column is 1 or
    ''' 2. The overlay is then hidden and the cursor moves on.
    ''' </summary>
    Private Sub KpTextBox1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpTextBox1.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key press keeps this Enter from being handled again after the
            ' overlay is hidden. Both flags are set before focus returns to the grid.
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            KpTextBox1.Visible = False
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
                KpGridW1.Grid.CurrentCell.Value = KpTextBox1.TextBox1.Text
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
                KpGridW1.Grid.CurrentCell.Value = KpTextBox1.TextBox1.Text
            End If
            KpTextBox1.Visible = False
            KpGridW1.Focus()
            If e.KeyCode = Keys.Enter Then
                ' The cursor advances to the right within the row, from column 0, 1 or 2. From
                ' column 3 it moves to column 0 of the next row. For example, committing a width
                ' in column 1 leaves the cursor on column 2 of the same row.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> 3 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridW1.Focus()
                Else
                    If KpGridW1.Grid.CurrentRow.Index <= 10 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                        KpGridW1.Focus()
                    End If
                End If
            End If
            ' DoEvents lets the pending focus and repaint messages run before the handler returns.
            Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' On Enter, the item highlighted in ListMethod is copied into its text box and then into
    ''' column 0 of the current row. The list is hidden and the cursor moves to column 1.
    ''' </summary>
    Private Sub ListMethod_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMethod.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            ListMethod.TextBox1.Text = ListMethod.ListBox1.Text

            ' The current cell is forced to column 0 so the component always lands in that column.
            ' As a result, the advance below always goes to column 1 of the same row.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
            KpGridW1.Grid.CurrentCell.Value = ListMethod.TextBox1.Text
            ListMethod.Visible = False
            KpGridW1.Focus()
            If e.KeyCode = Keys.Enter Then
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> 3 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridW1.Focus()
                Else
                    If KpGridW1.Grid.CurrentRow.Index <= 10 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                        KpGridW1.Focus()
                    End If
                End If
            End If
            Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' On Enter, the item highlighted in ListAlign is written into column 3 of the current row.
    ''' Because the current cell is set to column 3, the advance always takes the Else branch toward
    ''' the next row.
    ''' </summary>
    Private Sub ListAlign_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListAlign.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            ListAlign.TextBox1.Text = ListAlign.ListBox1.Text

            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3)
            KpGridW1.Grid.CurrentCell.Value = ListAlign.TextBox1.Text
            ListAlign.Visible = False
            KpGridW1.Focus()
            If e.KeyCode = Keys.Enter Then
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> 3 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridW1.Focus()
                Else
                    ' The cursor moves down only when a next row exists. On the last of the ten
                    ' rows (index 9), it stays on column 3.
                    If KpGridW1.Grid.CurrentRow.Index < KpGridW1.Grid.Rows.Count - 1 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                        KpGridW1.Focus()
                    End If
                End If
            End If
            Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Any cell taking focus hides the text overlay, so the overlay is never left over a cell it
    ''' was not opened for.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        GridValueValid = False
        KpTextBox1.Visible = False
    End Sub
    ''' <summary>
    ''' On Enter, an empty column 0 or column 3 opens its pick list over the cell. Any other case
    ''' just advances like the overlay handlers do. A filled component or alignment can therefore
    ''' only be changed by typing a character, which RowColKeyPress handles.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        If (KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value) = 0) Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            ListMethod.TextBox1.Text = ""
            ListMethod.TextBox1.SelectionStart = 1
            ' The cell rectangle is relative to the grid, so adding KpGridW1's Left and Top places
            ' the overlay over the cell in the grid's container. The overlay width matches the
            ' cell width.
            ListMethod.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMethod.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMethod.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMethod.Visible = True
            ListMethod.Focus()
            ListMethod.TextBox1.Text = ""
            ListMethod.TextBox1.SelectionStart = 1
            ' A space keystroke is queued and reaches the list that now has focus, not the grid.
            SendKeys.Send(Chr(32))
        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = 3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value) = 0) Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            ListAlign.TextBox1.Text = ""
            ListAlign.TextBox1.SelectionStart = 1
            ListAlign.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListAlign.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListAlign.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListAlign.Visible = True
            ListAlign.Focus()
            ListAlign.TextBox1.Text = ""
            ListAlign.TextBox1.SelectionStart = 1
            SendKeys.Send(Chr(32))

        ElseIf e.KeyCode = Keys.Enter Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 3 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index < KpGridW1.Grid.Rows.Count - 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Tab (9) and Enter (13) are ignored here and left to RowColEnter. Any other character opens
    ''' the overlay for the current column, seeded with that character so typing continues there.
    ''' For example, typing "3" on column 1 opens KpTextBox1 showing "3" with the caret after it.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
        Else
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                ListMethod.TextBox1.Text = ""
                ListMethod.TextBox1.SelectionStart = 1
                ListMethod.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListMethod.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListMethod.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListMethod.Visible = True
                ListMethod.Focus()
                ListMethod.TextBox1.Text = e.KeyChar
                ' SelectionStart 1 places the caret after the single seeded character, so the next
                ' keystroke is appended to it.
                ListMethod.TextBox1.SelectionStart = 1
            End If
            ' Columns 1 and 2 share KpTextBox1. Its Enter handler uses the grid's current column
            ' to decide which cell receives the text.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
                KpTextBox1.TextBox1.SelectionStart = 1
                KpTextBox1.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                KpTextBox1.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                KpTextBox1.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                KpTextBox1.Visible = True
                KpTextBox1.Focus()
                KpTextBox1.TextBox1.Text = e.KeyChar
                KpTextBox1.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
                KpTextBox1.TextBox1.SelectionStart = 1
                KpTextBox1.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                KpTextBox1.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                KpTextBox1.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                KpTextBox1.Visible = True
                KpTextBox1.Focus()
                KpTextBox1.TextBox1.Text = e.KeyChar
                KpTextBox1.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
            ' Column 3 opens ListAlign seeded with the typed character, for example "R" when the
            ' user starts typing Right.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then
                ListAlign.TextBox1.Text = ""
                ListAlign.TextBox1.SelectionStart = 1
                ListAlign.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListAlign.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListAlign.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width


                ListAlign.Visible = True
                ListAlign.Focus()
                ListAlign.TextBox1.Text = e.KeyChar

                ListAlign.TextBox1.SelectionStart = 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' The start number and frequency code are written into the shared configuration first. Then
    ''' every stored row for the itemcode is deleted and the grid rows are inserted again in order.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        GlobalConstant.ConfInventoryVij.udtInvBatchDet.AutoGenerateStartingNumber = txtStartNo.TextBox1.Text

        ' Frequency text other than Daily, Monthly or Yearly leaves the previous frequency code
        ' unchanged.
        If txtFrequency.TextBox1.Text = "Daily" Then
            GlobalConstant.ConfInventoryVij.udtInvBatchDet.AutoGenerateFrequency = 0
        End If
        If txtFrequency.TextBox1.Text = "Monthly" Then
            GlobalConstant.ConfInventoryVij.udtInvBatchDet.AutoGenerateFrequency = 1
        End If
        If txtFrequency.TextBox1.Text = "Yearly" Then
            GlobalConstant.ConfInventoryVij.udtInvBatchDet.AutoGenerateFrequency = 2
        End If


        ' The delete-then-insert replaces the whole stored structure, so a row not inserted below
        ' is no longer stored after saving.
        Call C_EQ.RunSqlQueryExecute("Delete from  BatchStructure where itemcode=1518", 1, 0, "")

        For i As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            ' Saving stops at the first row with no component, and rows below that gap are
            ' dropped. For example, with rows 0 and 1 filled, row 2 empty and row 3 filled, only
            ' two rows are saved, with Srno 1 and 2.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then Exit For

            ' The columns are written in order: itemcode, Srno (i + 1), component, width, pad
            ' character and alignment. Val turns the width into a number, so "9x" is stored as 9
            ' and empty or non-numeric text as 0. Single quotes are doubled so that text
            ' containing an apostrophe is stored as typed.
            Call C_EQ.RunSqlQueryExecute("Insert into  BatchStructure VALUES (1518," & i + 1 & ",'" & Replace("" & KpGridW1.Grid.Rows(i).Cells(0).Value, "'", "''") & "'," & Val("" & KpGridW1.Grid.Rows(i).Cells(1).Value) & ",'" & Replace("" & KpGridW1.Grid.Rows(i).Cells(2).Value, "'", "''") & "','" & Replace("" & KpGridW1.Grid.Rows(i).Cells(3).Value, "'", "''") & "' )", 1, 0, "")

        Next
        Me.Close()
    End Sub


    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Val returns 0 for empty text, non-numeric text and zero alike, so "", "abc" and "0" all
    ''' become 1.
    ''' </summary>
    Private Sub txtStartNo_Text_Validate(ByVal sender As Object) Handles txtStartNo.Text_Validate
        If Val(txtStartNo.TextBox1.Text) = 0 Then
            txtStartNo.TextBox1.Text = 1
        End If
    End Sub

    Private Sub txtFrequency_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFrequency.Load

    End Sub
End Class
