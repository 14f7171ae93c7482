' Maintains the hsncodedesc table, which pairs an HSN/SAC code and a unit code with a description,
' through an editable grid. On load the form first adds any code/unit pairs found in master1 that
' the table lacks, with empty descriptions, then shows the rows whose description is not blank.
' Typing in a grid cell opens an overlay editor for that column, placed over the cell. Enter in
' the overlay writes the value to the cell and moves the current cell right, or to column 0 of the
' next row; losing focus just hides the overlay. Save rebuilds the whole table from the grid's
' rows.
Imports ADODB
Partial Public Class frmUpdateHSNDesc
    Public Sub New()
        InitializeComponent()
        ' AddHandler runs after InitializeComponent because KpGridW1 only exists once the designer
        ' code has created it.
        AddHandler KpGridW1.RowColEnter, AddressOf KpGridW1_RowColEnter
    End Sub

    Private Sub frmUpdateHSNDesc_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
        Exit Sub
    End Sub

    Private Sub frmUpdateHSNDesc_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Rs88, Rs, Rs1 As Recordset
        ' First seeding pass, which yields one row per distinct t50 among master1 rows with
        ' mastertype 2 and b7 = -1. Each code is paired with unit code 455.
        Dim s33 As String = "Select t50 from master1 where mastertype=2 and b7=-1 group by t50 "

        Dim ms3 As String
        Dim msItemHsn, strs As String
        Dim sa As String
        Dim strc As String
        Dim mshsn As String
        Dim Rs89 As Recordset
        Dim sc As String
        Rs88 = New Recordset
        Rs88 = C_EQ.RunSqlQueryReturn(s33, 1)
        If Rs88.RecordCount > 0 Then
            While Not Rs88.EOF
                mshsn = ""
                ' A null t50 becomes an empty string, so it is still looked up and may be inserted
                ' as an empty code.
                If Not IsDBNull(Rs88.Fields("t50").Value) Then mshsn = CStr(Rs88.Fields("t50").Value)
                strs = "select hsncode from hsncodedesc where hsncode='" & Replace(mshsn, "'", "''") & "' and unit=455"
                Rs = New Recordset
                Rs = C_EQ.RunSqlQueryReturn(strs, 1)
                ' An existing (code, 455) row is skipped, so a description already entered
                ' survives. Only missing pairs get an empty description.
                If Rs.RecordCount > 0 Then
                    GoTo NextRec
                End If
                ' Single quotes are doubled so that a code such as 12'3 is written as '12''3' and
                ' stays a valid SQL literal.
                sa = "insert into hsncodedesc values('" & Replace(mshsn, "'", "''") & "',455,'')"
                C_EQ.RunSqlQueryExecute(sa, 1, 0, "")
NextRec:        Rs88.MoveNext()
            End While
        End If
        '*****      2.0 **********----Solar panel,cycle rikshaw,flying ash--*******
        ms3 = "Select v1,t5 from master1 where mastertype=6  group by v1,t5 "
        ' The second pass does the same for mastertype 6, but each distinct (v1, t5) row supplies
        ' both the unit code and the HSN. One HSN can therefore appear under several units.
        Rs1 = New Recordset
        Rs1 = C_EQ.RunSqlQueryReturn(ms3, 1)
        If Rs1.RecordCount > 0 Then
            While Not Rs1.EOF
                msItemHsn = ""
                If Not IsDBNull(Rs1.Fields("t5").Value) Then msItemHsn = CStr(Rs1.Fields("t5").Value)
                ' v1 is concatenated without quotes, so it is used in the SQL as a numeric
                ' literal.
                strc = "select hsncode from hsncodedesc where hsncode='" & Replace(msItemHsn, "'", "''") & "' and unit=" & Rs1.Fields("v1").Value & ""
                Rs89 = New Recordset
                Rs89 = C_EQ.RunSqlQueryReturn(strc, 1)
                If Rs89.RecordCount > 0 Then
                    GoTo NextRec1
                End If
                sc = "insert into hsncodedesc values('" & Replace(msItemHsn, "'", "''") & "'," & Rs1.Fields("v1").Value & ",'')"
                C_EQ.RunSqlQueryExecute(sc, 1, 0, "")
NextRec1:       Rs1.MoveNext()
            End While
        End If

        With KpBackScreen1
            .frm = Me
            Me.Height = CompInfo.ScreenHeight - 112
            Me.Width = CompInfo.ScreenWidth
            Me.Left = 0
            Me.Top = 22

            KpBackScreen1.Left = 0
            KpBackScreen1.Top = 0
            KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
            KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
            KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
            KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
            Me.BackColor = Color.FromArgb(235, 235, 250)
            KpBackScreen1.lblTitle.Text = "Update HSN/SAC Description"

            ' The unit list starts hidden, and CellGotFocus hides it again each time a grid cell
            ' gains focus.
            KpListUnit.Visible = False


            KpGridW1.Grid.ColumnCount = 3
            KpGridW1.Grid.Columns(0).Name = "HSN/SAC"
            KpGridW1.Grid.Columns(1).Name = "Unit Name"
            KpGridW1.Grid.Columns(2).Name = "Description"

            KpGridW1.Width = 735
            KpGridW1.Grid.Columns(0).Width = 150
            KpGridW1.Grid.Columns(1).Width = 150
            KpGridW1.Grid.Columns(2).Width = 350

            ' The grid has a fixed pool of 999 rows. The loaders fill it from row 0, and Save
            ' scans it until the first blank HSN cell.
            KpGridW1.Grid.RowCount = 999
            KpGridW1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            KpGridW1.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            KpGridW1.Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        End With

        Dim dr As DataGridViewRow
        For Each dr In KpGridW1.Grid.Rows
            ' Row headers are 1-based, so the row with index 0 is labelled "1".
            dr.HeaderCell.Value = String.Format("{0}", dr.Index + 1)
        Next

        ' At load, only rows with a non-empty description are shown; Button3 shows every row.
        Dim s4 As String = "Select hsncode,unit,description from hsncodedesc where description<>''  order by hsncode"
        Rs = New Recordset
        Rs = C_EQ.RunSqlQueryReturn(s4, 1)

        If Rs.RecordCount > 0 Then
            ' Record i, in hsncode order, fills grid row i. Rows past the record count stay blank.
            For i = 0 To Rs.RecordCount - 1
                KpGridW1.Grid.Rows(i).Cells(0).Value = Rs.Fields("hsncode").Value
                ' The stored unit code is shown as its master name. Save converts the name back
                ' with MasterName2Code.
                KpGridW1.Grid.Rows(i).Cells(1).Value = C_MS.MasterCode2Name(Rs.Fields("unit").Value)
                KpGridW1.Grid.Rows(i).Cells(2).Value = Rs.Fields("description").Value
                Rs.MoveNext()
            Next
        End If
        Exit Sub

    End Sub

    Private Sub KpGridW1_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Any runtime error jumps to dberror, and the handler then ends without a message.
        On Error GoTo dberror
        If Asc(e.KeyChar) = 9 Then Exit Sub
        ' Tab (9), Enter (13) and Escape (27) are left to the grid's own navigation and do not
        ' open an editor.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub
        '------------------------------------------For HSN Code Column-----------------------------------------
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            ' For the HSN/SAC column, the overlay's Left and Top are the cell's display rectangle
            ' plus the grid's own position, because that rectangle is relative to the grid. The
            ' pressed key is then set as the editor's text with the caret after it, so the
            ' keystroke that opened the editor is kept.
            txtHSNCode.TextLoadType = TextLoadType.ProperCase
            txtHSNCode.TextBox1.Text = ""
            txtHSNCode.TextBox1.SelectionStart = 1
            txtHSNCode.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtHSNCode.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtHSNCode.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtHSNCode.Visible = True
            txtHSNCode.Focus()
            txtHSNCode.TextBox1.Text = e.KeyChar
            txtHSNCode.TextBox1.SelectionStart = 1
            Exit Sub
        End If
        '------------------------------------------For Unit Column-----------------------------------------
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            ' For the Unit Name column, the list overlay is positioned and seeded with the pressed
            ' character in the same way.
            txtListUnit.TextBox1.Text = ""
            txtListUnit.TextBox1.SelectionStart = 1
            txtListUnit.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtListUnit.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtListUnit.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtListUnit.Visible = True
            txtListUnit.Focus()
            txtListUnit.TextBox1.Text = e.KeyChar
            txtListUnit.TextBox1.SelectionStart = 1
            ' A space is typed and then erased, so the focused list control receives real
            ' keystrokes while its text stays equal to the seeded character.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            Exit Sub
        End If
        '------------------------------------------For Description Column-----------------------------------------
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
            ' For the Description column, the overlay behaves the same as the HSN editor.
            txtDescripition.TextLoadType = TextLoadType.ProperCase
            txtDescripition.TextBox1.Text = ""
            txtDescripition.TextBox1.SelectionStart = 1
            txtDescripition.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDescripition.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDescripition.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDescripition.Visible = True
            txtDescripition.Focus()
            txtDescripition.TextBox1.Text = e.KeyChar
            txtDescripition.TextBox1.SelectionStart = 1
            Exit Sub
        End If
        Exit Sub
dberror:
    End Sub
    Private Sub KpListUnit_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles KpListUnit.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' The list's selected item replaces the typed text before it is written to the grid.
            KpListUnit.TextBox1.Text = KpListUnit.ListBox1.Text
            ' The value always goes to column 1 of the current row, whichever column was current.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
            KpGridW1.Grid.CurrentCell.Value = KpListUnit.TextBox1.Text
            KpListUnit.Visible = False
            KpGridW1.Focus()
            KpListUnit.ListBox1.Text = ""
            Application.DoEvents()
        End If
        Exit Sub
    End Sub

    Private Sub KpGridW1_Grid_CellGotFocus(sender As Object, e As EventArgs) Handles KpGridW1.Grid_CellGotFocus

        ' Each cell focus change clears the shared GridValueValid flag and hides the unit list.
        CompInfo.GridValueValid = False
        KpListUnit.Visible = False

        Exit Sub
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        Close()
    End Sub

    ''' <summary>
    ''' Reloads every row, including those with empty descriptions. Rows are overwritten from row 0,
    ''' and rows past the record count keep their earlier contents.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim Rs As Recordset
        Dim s4 As String = "Select hsncode,unit,description from hsncodedesc order by hsncode"
        Rs = New Recordset
        Rs = C_EQ.RunSqlQueryReturn(s4, 1)

        If Rs.RecordCount > 0 Then
            For i = 0 To Rs.RecordCount - 1
                KpGridW1.Grid.Rows(i).Cells(0).Value = Rs.Fields("hsncode").Value
                KpGridW1.Grid.Rows(i).Cells(1).Value = C_MS.MasterCode2Name(Rs.Fields("unit").Value)
                KpGridW1.Grid.Rows(i).Cells(2).Value = Rs.Fields("description").Value
                Rs.MoveNext()
            Next
        End If
        Exit Sub
    End Sub
    Private Sub KpGridV1_RowColKeyPress(sender As Object, e As KeyPressEventArgs)
    End Sub
    Private Sub KpGridV1_RowColValid(sender As Object)
    End Sub
    Private Sub KpGridV1_RowColEnter2(sender As Object)
    End Sub

    Private Sub KpGridV1_RowColKeyDown(sender As Object, e As KeyEventArgs)
    End Sub

    Private Sub KpGridV1_Grid_CellGotFocus(sender As Object, e As EventArgs)
    End Sub
    Private Sub KpGridW1_Load(sender As Object, e As EventArgs) Handles KpGridW1.Load
        Exit Sub
    End Sub

    Private Sub txtHSNCode_Load(sender As Object, e As EventArgs) Handles txtHSNCode.Load
        Exit Sub
    End Sub

    Private Sub txtHSNCode_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHSNCode.Text_KeyDown
        Dim lCount As Integer
        Dim lColumn As Integer
        Dim lBackupColoumn As Integer

        If e.KeyCode = Keys.Enter Then
            CompInfo.EnterKey_NotValid = True

            ' Enter on an empty editor commits nothing and leaves the overlay open.
            If txtHSNCode.TextBox1.Text = "" Then Exit Sub

            KpGridW1.Grid.CurrentCell.Value = txtHSNCode.TextBox1.Text
            lColumn = KpGridW1.Grid.CurrentCell.ColumnIndex
            lBackupColoumn = lColumn

            ' Finds the first visible column to the right of the current one. From column 0,
            ' column 1 is visible, so lColumn becomes 1. From column 2 nothing follows, so lColumn
            ' stays 2.
            For lCount = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(lCount).Visible = True Then
                    lColumn = lCount
                    Exit For
                End If
            Next lCount

            ' Keys.Return and Keys.Enter have the same value, so this block runs on every Enter
            ' that gets this far.
            If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Or e.KeyCode = Keys.Return Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Numeric" And lColumn = 3 Then
                    '--------------------------------------------------------------------------------------------------------------------------
                    If KpGridW1.Grid.Rows.Count <> KpGridW1.Grid.CurrentRow.Index + 1 Then  '<<---IF THE CURRENT CELL IS NOT IN THE LAST ROW
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then  '''If The CurrentCell is already in the Last Row
                        cmdSave.Focus()
                        Exit Sub
                    End If '--------------------------------------------------------------------------------------------------------------------------
                    txtHSNCode.Visible = False
                    KpGridW1.Focus()
                    Application.DoEvents()
                    Exit Sub
                End If

                ' And binds tighter than Or here. From column 0 with lColumn 1 the test is true,
                ' so the cursor moves to column 1 of the same row. When lColumn equals the current
                ' column, it moves to column 0 of the next row.
                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> lColumn) And KpGridW1.Grid.CurrentCell.ColumnIndex <> 76 Or lColumn > 76 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(lColumn)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            End If
            ' DoEvents lets pending focus and repaint messages run before the handler returns.
            txtHSNCode.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
        End If

        Exit Sub
    End Sub

    Private Sub txtDescripition_Load(sender As Object, e As EventArgs) Handles txtDescripition.Load
        Exit Sub
    End Sub

    ''' <summary>
    ''' Mirrors the HSN editor. Because no visible column follows column 2, Enter here commits the
    ''' text and moves to column 0 of the next row.
    ''' </summary>
    Private Sub txtDescripition_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDescripition.Text_KeyDown
        Dim lCount As Integer
        Dim lColumn As Integer
        Dim lBackupColoumn As Integer

        If e.KeyCode = Keys.Enter Then
            CompInfo.EnterKey_NotValid = True

            If txtDescripition.TextBox1.Text = "" Then Exit Sub

            KpGridW1.Grid.CurrentCell.Value = txtDescripition.TextBox1.Text
            lColumn = KpGridW1.Grid.CurrentCell.ColumnIndex
            lBackupColoumn = lColumn

            For lCount = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(lCount).Visible = True Then
                    lColumn = lCount
                    Exit For
                End If
            Next lCount

            If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Or e.KeyCode = Keys.Return Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Numeric" And lColumn = 3 Then
                    '--------------------------------------------------------------------------------------------------------------------------
                    If KpGridW1.Grid.Rows.Count <> KpGridW1.Grid.CurrentRow.Index + 1 Then  '<<---IF THE CURRENT CELL IS NOT IN THE LAST ROW
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then  '''If The CurrentCell is already in the Last Row
                        cmdSave.Focus()
                        Exit Sub
                    End If '--------------------------------------------------------------------------------------------------------------------------
                    txtDescripition.Visible = False
                    KpGridW1.Focus()
                    Application.DoEvents()
                    Exit Sub
                End If

                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> lColumn) And KpGridW1.Grid.CurrentCell.ColumnIndex <> 76 Or lColumn > 76 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(lColumn)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            End If
            txtDescripition.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' Losing focus hides the editor without writing its text, so an edit that was not committed is
    ''' dropped.
    ''' </summary>
    Private Sub txtDescripition_Text_LostFocus(sender As Object, e As EventArgs) Handles txtDescripition.Text_LostFocus
        txtDescripition.Visible = False
    End Sub
    Private Sub txtHSNCode_Text_LostFocus(sender As Object, e As EventArgs) Handles txtHSNCode.Text_LostFocus
        txtHSNCode.Visible = False
    End Sub
    Private Sub txtListUnit_Load(sender As Object, e As EventArgs) Handles txtListUnit.Load
    End Sub

    ''' <summary>
    ''' lColumn is computed on every key, but only Enter uses it.
    ''' </summary>
    Private Sub txtListUnit_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtListUnit.Text_KeyDown
        Dim lCount As Integer
        Dim lColumn As Integer
        Dim lBackupColoumn As Integer

        lColumn = KpGridW1.Grid.CurrentCell.ColumnIndex
        lBackupColoumn = lColumn

        For lCount = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(lCount).Visible = True Then
                lColumn = lCount
                Exit For
            End If
        Next lCount

        If e.KeyCode = Keys.Enter Then
            ' Sets the shared EnterKey_GridList and EnterKey_NotValid flags for the grid control's
            ' Enter handling.
            CompInfo.EnterKey_GridList = True
            CompInfo.EnterKey_NotValid = True
            ' The list's selected text is committed, not whatever was typed.
            KpGridW1.Grid.CurrentCell.Value = txtListUnit.ListBox1.Text
            txtListUnit.Visible = False
            KpGridW1.Focus()
            ' From the unit column (1), lColumn is 2, so the cursor moves to Description. From
            ' column 2 it moves to column 0 of the next row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> lColumn) And KpGridW1.Grid.CurrentCell.ColumnIndex <> 2 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(lColumn)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            Application.DoEvents()
        End If
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim sq As String
        Dim lRow As Integer
        ' The table is emptied first, so afterwards it holds exactly the saved grid rows.
        ' Blank-description rows hidden at load are removed until the next load seeds
        ' master-derived pairs again.
        C_EQ.RunSqlQueryExecute("Delete from hsncodedesc", 1, 0, "")
        For lRow = 0 To KpGridW1.Grid.RowCount - 1
            ' Saving stops at the first row whose HSN cell is empty; any rows below that gap are
            ' not written.
            If Len(KpGridW1.Grid.Rows(lRow).Cells(0).Value) = 0 Then
                Exit Sub
            Else
                ' The insert lists no column names, so values go in table column order: code, then
                ' unit, then description.
                sq = "insert into hsncodedesc values("
                sq = sq & "'" & Replace("" & KpGridW1.Grid.Rows(lRow).Cells(0).Value, "'", "''") & "',"
                ' The unit name is turned back into a code and inserted without quotes, as a
                ' number.
                sq = sq & "" & C_MS.MasterName2Code(KpGridW1.Grid.Rows(lRow).Cells(1).Value, 8, 0) & ","
                ' Prefixing "" turns an empty cell into an empty string before the quotes are
                ' doubled.
                sq = sq & "'" & Replace("" & KpGridW1.Grid.Rows(lRow).Cells(2).Value, "'", "''")
                sq = sq & "'" & ")"
                C_EQ.RunSqlQueryExecute(sq, 1, 0, "")
            End If
        Next lRow
    End Sub

    Private Sub txtListUnit_LostFocus(sender As Object, e As EventArgs)
    End Sub
End Class
