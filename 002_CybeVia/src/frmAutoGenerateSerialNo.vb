' Edits how automatic serial numbers are built: a start number, a reset frequency (Daily, Monthly
' or Yearly) and an ordered list of components, each with a character count, a pad character and
' an alignment. Load reads the stored start number and frequency from
' GlobalConstant.ConfInventoryVij.udtInvSerialNoDet and the component rows from SerialAutoGenrate,
' and seeds a default layout when the first row is empty. Grid cells are edited through floating
' editors: grid key events place ListMethod, KpTextBox1 or ListAlign over the current cell, and
' their Enter handlers write the value back and move the cell on. Save writes the settings to the
' global structure and the Config table, then rebuilds SerialAutoGenrate and SerialNumerStructure
' from the grid rows.
Imports ADODB
Public Class frmAutoGenerateSerialNo
    ''' <summary>
    ''' Escape closes without saving. Alt+S or F2 calls cmdSave_Click directly, passing the key
    ''' event args as its EventArgs, so keyboard and button saves follow one path that ends by
    ''' closing the form.
    ''' </summary>
    Private Sub frmAutoGenerateSerialNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()

        End If
        If (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            Call cmdSave_Click(sender, e)

        End If
    End Sub

    Private Sub frmAutoGenerateSerialNo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtStartNo.Focus()

        ' The four columns match, by position, the four fields read from SerialAutoGenrate and the
        ' four values inserted on save: component, character count, pad character and alignment.
        Me.KpGridW1.Grid.ColumnCount = 4
        Me.KpGridW1.Grid.Columns(0).Name = "Component"
        Me.KpGridW1.Grid.Columns(0).Width = 150
        Me.KpGridW1.Grid.Columns(1).Name = "Chr"
        Me.KpGridW1.Grid.Columns(1).Width = 80
        Me.KpGridW1.Grid.Columns(2).Name = "PadChr"
        Me.KpGridW1.Grid.Columns(2).Width = 80
        Me.KpGridW1.Grid.Columns(3).Name = "Alignment"
        Me.KpGridW1.Grid.Columns(3).Width = 120
        KpGridW1.Grid.Height = 161

        Me.KpGridW1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.KpGridW1.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridW1.Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridW1.Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


        ' These are the component names ListMethod offers for column 0. The default layouts below
        ' use the same strings (DAY, MONTH, YEAR, AUTO_NUM).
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

        ' The row count is fixed at ten, and both save loops walk these rows in order.
        KpGridW1.Grid.RowCount = 10

        txtFrequency.ListBox1.Items.Add("Daily")
        txtFrequency.ListBox1.Items.Add("Monthly")
        txtFrequency.ListBox1.Items.Add("Yearly")
        txtFrequency.TextBox1.Text = "Yearly"
        txtFrequency.ListBox1.Text = "Yearly"
        ' The stored start number is shown, and zero becomes 1, the same rule
        ' txtStartNo_Text_Validate applies to later edits.
        txtStartNo.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.AutoGenerateStartingNumber
        If (txtStartNo.TextBox1.Text = 0) Then
            txtStartNo.TextBox1.Text = 1
        End If

        ' Frequency codes 0, 1 and 2 map to Daily, Monthly and Yearly, the reverse of the mapping
        ' in cmdSave_Click. Any other stored code leaves the Yearly default set above.
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.AutoGenerateFrequency = 0 Then
            txtFrequency.TextBox1.Text = "Daily"
        End If
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.AutoGenerateFrequency = 1 Then
            txtFrequency.TextBox1.Text = "Monthly"
        End If
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.AutoGenerateFrequency = 2 Then
            txtFrequency.TextBox1.Text = "Yearly"
        End If
        Dim mnum As Integer

        ' Header numbers are 1-based, matching the position value i + 1 that save writes into
        ' SerialNumerStructure.
        For Each row As DataGridViewRow In Me.KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
        mnum = 0
        Dim mRs As ADODB.Recordset
        ' Each record fills the next grid row in read order, and fields 0 to 3 go into columns 0
        ' to 3 by position, so the table's column order must match the grid's.
        mRs = GlobalConstant.C_EQ.RunSqlQueryExecute("select * from SerialAutoGenrate", 1, 0, "")
        Do While Not mRs.EOF
            KpGridW1.Grid.Rows(mnum).Cells(0).Value = mRs.Fields(0).Value
            KpGridW1.Grid.Rows(mnum).Cells(1).Value = mRs.Fields(1).Value
            KpGridW1.Grid.Rows(mnum).Cells(2).Value = mRs.Fields(2).Value
            KpGridW1.Grid.Rows(mnum).Cells(3).Value = mRs.Fields(3).Value


            mnum = mnum + 1
            Call mRs.MoveNext()
        Loop
        ' An empty first Component cell (VB compares Nothing as equal to "") means no saved
        ' layout, so a default is seeded from the frequency. For Yearly this is YEAR with 2
        ' characters, then AUTO_NUM with 9, both padded with 0 and right-aligned.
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
        ' The Monthly default puts a 2-character MONTH ahead of YEAR, so AUTO_NUM moves to the
        ' third row.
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
        ' The Daily default adds DAY ahead of MONTH and YEAR, giving four rows with AUTO_NUM last.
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
        ' Focus ends on the frequency box, which overrides the earlier focus call on txtStartNo.
        txtFrequency.Focus()
    End Sub

    ''' <summary>
    ''' KpTextBox1 is the floating text editor shared by columns 1 (Chr) and 2 (PadChr). On Enter it
    ''' stores its text in the current cell, hides itself and moves the current cell on, like the
    ''' other editors' Enter handlers.
    ''' </summary>
    Private Sub KpTextBox1_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpTextBox1.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            ' Suppressing the key press stops the Enter from being handled again as a character
            ' after the value is committed.
            e.SuppressKeyPress = True
            KpTextBox1.Visible = False


            ' Only columns 1 and 2 receive the typed text. If the current cell is in any other
            ' column, nothing is written, but the cell still advances.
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
                ' The cell advances one column to the right within the row, so committing Chr
                ' lands on PadChr and committing PadChr lands on Alignment.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> 3 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridW1.Focus()

                Else
                    If KpGridW1.Grid.CurrentRow.Index <= 10 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                        KpGridW1.Focus()

                    Else
                    End If
                End If
            End If
            ' DoEvents lets the queued focus and current-cell changes be processed before the
            ' handler returns.
            Application.DoEvents()

        End If
    End Sub

    ''' <summary>
    ''' ListMethod is the drop-down for column 0. On Enter, its highlighted list item becomes both
    ''' its text and the Component value.
    ''' </summary>
    Private Sub ListMethod_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMethod.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            ListMethod.TextBox1.Text = ListMethod.ListBox1.Text
            ' The current cell is forced to column 0 before the write, so the advance step below
            ' always moves to column 1 (Chr) of the same row.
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

                    Else
                    End If
                End If
            End If
            Application.DoEvents()

        End If
    End Sub
    ''' <summary>
    ''' ListAlign is the drop-down for column 3. Because the current cell is forced to column 3, the
    ''' advance step always takes the wrap branch, moving to the next row's Component cell.
    ''' </summary>
    Private Sub ListAlign_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListAlign.Text_KeyDown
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
                    ' With ten rows, Enter on row index 8 moves to row 9, while on row 9, the last
                    ' row, the current cell stays put.
                    If KpGridW1.Grid.CurrentRow.Index < KpGridW1.Grid.RowCount - 1 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                        KpGridW1.Focus()

                    Else
                    End If
                End If
            End If
            Application.DoEvents()

        End If
    End Sub
    ''' <summary>
    ''' Whenever a grid cell gains focus, the floating text editor is hidden and GridValueValid is
    ''' cleared, so an editor is not left over a cell the user has moved away from.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        GridValueValid = False
        KpTextBox1.Visible = False
    End Sub

    ''' <summary>
    ''' Handles Enter pressed on the grid itself. An empty Component or Alignment cell opens the
    ''' matching drop-down over that cell instead of moving; otherwise Enter moves right, or wraps
    ''' from Alignment to the next row. Len of an unset cell is 0, so cells that were never filled
    ''' count as empty.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value) = 0 Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            ListMethod.TextBox1.Text = ""
            ListMethod.TextBox1.SelectionStart = 1
            ' The cell rectangle is measured relative to the grid, so adding KpGridW1.Left and Top
            ' converts it to the coordinates of the grid's container. The editor lines up with the
            ' cell only when it shares that container.
            ListMethod.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMethod.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMethod.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMethod.Visible = True
            ListMethod.Focus()
            ListMethod.TextBox1.Text = ""
            ListMethod.TextBox1.SelectionStart = 1
            ' A space keystroke is queued to the drop-down that has just taken focus.
            SendKeys.Send(" ")

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value) = 0 Then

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
            SendKeys.Send(" ")


        ElseIf e.KeyCode = Keys.Enter Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 3 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridW1.Focus()

            Else
                ' Enter on the Alignment column wraps to the first column of the next row, when there is one.
                If KpGridW1.Grid.CurrentRow.Index < KpGridW1.Grid.RowCount - 1 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If

            End If

        Else
        End If
    End Sub

    ''' <summary>
    ''' Typing any character other than Tab (9) or Enter (13) in a cell opens that column's editor
    ''' and seeds it with the typed character. For example, typing 3 in a Chr cell shows KpTextBox1
    ''' containing "3" over the cell, and Enter then stores "3".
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
                ListMethod.TextBox1.SelectionStart = 1
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then

                ' The caret is placed both before and after the seeded text is written, so it ends
                ' up after the typed character and further typing appends to it.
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
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then
                ListAlign.TextBox1.Text = ""
                ListAlign.TextBox1.SelectionStart = 1
                ListAlign.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListAlign.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListAlign.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListAlign.Visible = True
                ListAlign.Focus()
                ' ListAlign's Enter handler stores the highlighted list item, not this seeded
                ' text, so the typed character serves only to start the lookup.
                ListAlign.TextBox1.Text = (e.KeyChar)
                ListAlign.TextBox1.SelectionStart = 1
            End If
        End If

    End Sub
    
  
    ''' <summary>
    ''' Copies the start number and frequency code into the global structure, then writes them to
    ''' Config. It then empties and refills SerialAutoGenrate and the SerialNumerStructure rows for
    ''' item code 1405 from the grid, and closes the form.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.AutoGenerateStartingNumber = txtStartNo.TextBox1.Text
        If txtFrequency.TextBox1.Text = "Daily" Then GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.AutoGenerateFrequency = 0
        If txtFrequency.TextBox1.Text = "Monthly" Then GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.AutoGenerateFrequency = 1
        If txtFrequency.TextBox1.Text = "Yearly" Then GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.AutoGenerateFrequency = 2
        Dim udtConfData As MasterStuctures.udtConfigMisc
        udtConfData.MasterCode = 5
        udtConfData.MasterType = 5
        Dim sSQL As String = ""
        sSQL = " "
        Dim M_RsRecordset As New ADODB.Recordset

        ' The start number is concatenated unquoted from the text box into v13, and the frequency
        ' code (0, 1 or 2) into v14, in the Config row whose mastercode is 5.
        sSQL = "UPDATE Config SET  MasterCode = 5 , MasterType = 5 ,[v13]=" & GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.AutoGenerateStartingNumber & ",[v14]=" & GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.AutoGenerateFrequency & "  where mastercode =  5 "
        M_RsRecordset = GlobalConstant.C_EQ.RunSqlQueryExecute(sSQL, 1, 0, "")
        ' The delete followed by inserts makes the table an exact copy of the grid rows, in grid
        ' order.
        M_RsRecordset = GlobalConstant.C_EQ.RunSqlQueryExecute("Delete from  SerialAutoGenrate", 1, 0, "")
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            ' The first row with no Component ends the loop, so only the unbroken run of rows from
            ' the top is stored. A row placed below a blank row is not saved.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then GoTo 5000
            ' Appending "" turns an unset cell into an empty string, and Replace doubles single
            ' quotes so each value fits inside its SQL literal. The values are inserted by
            ' position, in grid column order.
            M_RsRecordset = GlobalConstant.C_EQ.RunSqlQueryExecute("Insert into  SerialAutoGenrate" & " " & "VALUES ('" & Replace(KpGridW1.Grid.Rows(i).Cells(0).Value & "", "'", "''") & "','" & Replace(KpGridW1.Grid.Rows(i).Cells(1).Value & "", "'", "''") & "','" & Replace(KpGridW1.Grid.Rows(i).Cells(2).Value & "", "'", "''") & "','" & Replace(KpGridW1.Grid.Rows(i).Cells(3).Value & "", "'", "''") & "' )", 1, 0, "")
        Next
5000:
        M_RsRecordset = GlobalConstant.C_EQ.RunSqlQueryExecute("Delete from  SerialNumerStructure where itemcode=1405", 1, 0, "")
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then GoTo 5010
            ' Here the position is written as i + 1 and Chr goes through Val, so it is stored as a
            ' number: "2" becomes 2, and non-numeric text becomes 0.
            M_RsRecordset = GlobalConstant.C_EQ.RunSqlQueryExecute("Insert into  SerialNumerStructure" & " " & "VALUES (1405," & i + 1 & ",'" & Replace(KpGridW1.Grid.Rows(i).Cells(0).Value & "", "'", "''") & "'," & Val(KpGridW1.Grid.Rows(i).Cells(1).Value & "") & ",'" & Replace(KpGridW1.Grid.Rows(i).Cells(2).Value & "", "'", "''") & "','" & Replace(KpGridW1.Grid.Rows(i).Cells(3).Value & "", "'", "''") & "' )", 1, 0, "")


        Next
5010:
        ' The form closes only after both tables have been rewritten.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without saving, the same as Escape.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Val treats blank or non-numeric text as 0, which resets the field to 1. Text such as "12x"
    ''' gives 12 and is left as typed.
    ''' </summary>
    Private Sub txtStartNo_Text_Validate(ByVal sender As Object) Handles txtStartNo.Text_Validate
        If Val(txtStartNo.TextBox1.Text) = 0 Then
            txtStartNo.TextBox1.Text = 1
        End If
    End Sub
End Class
