''' <summary>
''' Lets the user load accounts, account groups, items or item groups into a grid and save their
''' block settings back to MasterHelp. Grid columns 0 to 3 hold the name, a Y/N block flag, block
''' notes and a voucher-type list. The selectors txtMasterType, txtRange, txtSelectOne/txtSelectGrp
''' and txtBlockType shape the query, and pressing Enter in txtBlockType runs SetupGrid_Master,
''' which fills the grid and records the loaded type in GridMasterType. Typing into column 1 or 2
''' opens an overlay editor (ListYesNo or txtName) over the cell; Enter in it writes the value back
''' and moves on, and a Y flag opens frmSelectVchtype, which exchanges the voucher-type list through
''' the shared BlockVchType variable. Saving (Button1, Alt+S or F2) asks for confirmation through
''' frmMsgYesNo, then updates or inserts one MasterHelp row per grid row and closes the form.
''' </summary>
Public Class frmMasterBlock
    Dim tmpCol As Integer
    Dim tmpRow As Integer
    ''' <summary>
    ''' SetupGrid_Master resets k to 0 and adds 1 per loaded record, so after a load it equals the
    ''' number of grid rows; the Enter handlers compare the current row with k - 1 to detect the
    ''' last row.
    ''' </summary>
    Dim k As Integer
    Dim b As Integer
    ''' <summary>
    ''' Master type text the grid was last loaded for by SetupGrid_Master; the save resolves names
    ''' under it.
    ''' </summary>
    Dim GridMasterType As String

    ''' <summary>
    ''' Attaches frmMasterBlock_Load to the Load event once the designer controls exist, instead of
    ''' using a Handles clause.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmMasterBlock_Load
    End Sub

    ''' <summary>
    ''' Escape asks before closing, and Alt+S or F2 runs the same save path as clicking Button1.
    ''' VB's And binds tighter than Or, so the condition reads (S with Alt) or F2, and F2 saves
    ''' whatever modifiers are held.
    ''' </summary>
    Private Sub frmMasterBlock_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' YesNoClick is cleared before the prompt, so a leftover value from an earlier dialog
            ' is not read as a yes; only 1 closes the form.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            ' Disposing the default instance after each use means the next prompt gets a new form
            ' whose image and labels are set again.
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 Then
            Call Button1_Click(sender, e)
        End If
    End Sub

    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        'WHEN USER PRESSES ENTER
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            txtName.Visible = False
            ' Column 2 is made current before writing, so the typed text always lands in the notes
            ' cell of the current row.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
            KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text
            ' The current cell is column 2 at this point, so the choice depends on the row. On any
            ' row but the last (k - 1), focus goes to column 0 of the next row; on the last row it
            ' goes to Button1, ready to save.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 2 And KpGridW1.Grid.CurrentCell.RowIndex <> k - 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.RowIndex <> k - 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            Else
                Button1.Focus()
            End If
        Else
        End If
    End Sub

    Private Sub ListYesNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListYesNo.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ListYesNo.Visible = False
            ' Copies the highlighted list entry into the text box, and from there into the flag
            ' cell.
            ListYesNo.TextBox1.Text = ListYesNo.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
            KpGridW1.Grid.CurrentCell.Value = ListYesNo.TextBox1.Text
            ' LIST FOR VOUCHER TYPE WHEN CONTROL ENTERED IN VYES
            BlockVchType = ""
            BlockVchType = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value
            If KpGridW1.Grid.CurrentCell.Value = "Y" Then
                frmSelectVchtype.ShowDialog()
                frmSelectVchtype.Dispose()
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = BlockVchType
            Else
                ' Any flag other than "Y" resets column 3 to "-1,-10", the same value
                ' SetupGrid_Master stores when BV is null.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "-1,-10"
            End If
            ' The current cell is column 1 here, and every row index is below k, so the first
            ' branch runs and focus moves to column 2 of the same row for the notes.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 2 And KpGridW1.Grid.CurrentCell.RowIndex <> k Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.RowIndex <> k - 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs when the grid's current cell changes or a key is pressed in it. Column 1 with an empty
    ''' flag opens the Y/N list at once; otherwise only Enter is acted on.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter

        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "" Then
            ListYesNo.TextBox1.Text = ""
            ListYesNo.TextBox1.SelectionStart = 1
            ' The cell's display rectangle is offset by KpGridW1's position so the overlay covers
            ' the cell exactly, with the same width.
            ListYesNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListYesNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListYesNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListYesNo.Visible = True
            ListYesNo.Focus()
            ListYesNo.TextBox1.Text = ""
            ListYesNo.TextBox1.SelectionStart = 1
        Else
            If e.KeyCode = Keys.Enter Then
                ' LIST FOR VOUCHER TYPE WHEN CONTROL ENTERED IN VYES
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Y" And KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
                    BlockVchType = ""
                    BlockVchType = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value
                    frmSelectVchtype.ShowDialog()
                    frmSelectVchtype.Dispose()
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = BlockVchType
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "N" And KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "-1,-10"
                End If

                ' Columns 0 and 1 advance one cell to the right, because every row index is below
                ' k. Column 2 wraps to column 0 of the next row, or to Button1 on the last row.
                ' For example, Enter at row 3, column 2 with k = 4 focuses Button1.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> 2 And KpGridW1.Grid.CurrentCell.RowIndex <> k Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridW1.Focus()
                ElseIf KpGridW1.Grid.CurrentCell.RowIndex <> k - 1 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                Else
                    Button1.Focus()
                End If

            Else
            End If
        End If
    End Sub

    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Asc of the typed character equals the Keys value for Tab (9), Enter (13) and Escape
        ' (27), so these keys open no editor. Only column 2 or 1 turns a printable key into an
        ' overlay.
        If Asc(e.KeyChar) = Keys.Tab Then
        ElseIf Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Enter Or Asc(e.KeyChar) = Keys.Escape Then
            'NOTHING HAPPENS WHEN ONE OF THE THREE KEY IS PRESSED 
        ElseIf Me.KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
            ' The overlay text box is seeded with the character that opened it, and the caret is
            ' placed after it, so the first keystroke is kept rather than lost.
            txtName.TextLoadType = TextLoadType.ProperCase
            txtName.TextBox1.Text = ""
            txtName.TextBox1.SelectionStart = 1
            txtName.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtName.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtName.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtName.Visible = True
            txtName.Focus()
            txtName.TextBox1.Text = e.KeyChar
            txtName.TextBox1.SelectionStart = 1
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            ListYesNo.TextBox1.Text = ""
            ListYesNo.TextBox1.SelectionStart = 1
            ListYesNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListYesNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListYesNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListYesNo.Visible = True
            ListYesNo.Focus()
            ListYesNo.TextBox1.Text = e.KeyChar
            ListYesNo.TextBox1.SelectionStart = 1
        Else
        End If
    End Sub

    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ' Both overlays are hidden whenever a grid cell gets focus, so leaving an editor without
        ' Enter drops its text and leaves no stale overlay on screen.
        GridValueValid = False
        ListYesNo.Visible = False
        txtName.Visible = False
        ' The selection shows silver only while the grid has focus and turns white when it loses
        ' focus; DoEvents lets the repaint happen at once.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Builds one query from the master type, range and block filter, then fills the grid row by
    ''' row. BM, BN and BV come from correlated MasterHelp subqueries, so a master with no
    ''' MasterHelp row still appears, with null settings.
    ''' </summary>
    Private Sub SetupGrid_Master()
        k = 0
        GridMasterType = txtMasterType.TextBox1.Text
        Dim SqlQryResult As ADODB.Recordset
        Dim sql As String
        Dim sql1 As String
        sql1 = " "
        ' The highlighted list entry is copied into the text box first, so the filter uses what is
        ' shown in the list.
        txtBlockType.TextBox1.Text = txtBlockType.ListBox1.Text
        If txtBlockType.TextBox1.Text = "All" Then
            sql1 = " "
        ElseIf txtBlockType.TextBox1.Text = "UnBlocked" Then
            ' UnBlocked keeps masters whose MasterHelp blockmaster is 0; Blocked keeps any
            ' non-zero value. "All" adds no condition.
            sql1 = " and code in (select mastercode from masterhelp where blockmaster=0) "
        ElseIf txtBlockType.TextBox1.Text = "Blocked" Then
            sql1 = " and code in (select mastercode from masterhelp where blockmaster<>0) "
        End If
        SqlQryResult = New ADODB.Recordset
        sql = ""


        ' Master type codes used here: Account 2, Account Group 1, Item 6, Item Group 5. The save
        ' maps GridMasterType to the same numbers.
        If txtMasterType.TextBox1.Text = "Account" Then
            If txtRange.TextBox1.Text = "All" Then
                sql = "select code,name,(select mh1.BlockMaster from masterhelp as mh1 where mh1.mastercode=master1.code) as BM,"
                sql = sql + "(select mh2.BlockNotes from masterhelp as mh2 where mh2.mastercode=master1.code) as BN,"
                sql = sql + "(select mh3.BlockVchType from masterhelp as mh3 where mh3.mastercode=master1.code)  as BV "
                sql = sql + "from master1 where mastertype=" & 2 & " " & sql1 & " order by name"
            ElseIf txtRange.TextBox1.Text = "One" Then
                sql = "select code,name,(select mh1.BlockMaster from masterhelp as mh1 where mh1.mastercode=master1.code) as BM,"
                sql = sql + "(select mh2.BlockNotes from masterhelp as mh2 where mh2.mastercode=master1.code) as BN,"
                sql = sql + "(select mh3.BlockVchType from masterhelp as mh3 where mh3.mastercode=master1.code)  as BV "
                ' "One" resolves the selected name to a code under type 2 and matches that single
                ' code.
                sql = sql + "from master1 where mastertype=" & 2 & " " & sql1 & " and code=" & _
                                                             C_MS.MasterName2Code(txtSelectOne.TextBox1.Text, 2, 0) & " order by name"
            ElseIf txtRange.TextBox1.Text = "Group" Then
                sql = "select code,name,(select mh1.BlockMaster from masterhelp as mh1 where mh1.mastercode=master1.code) as BM,"
                sql = sql + "(select mh2.BlockNotes from masterhelp as mh2 where mh2.mastercode=master1.code) as BN,"
                sql = sql + "(select mh3.BlockVchType from masterhelp as mh3 where mh3.mastercode=master1.code)  as BV "
                ' "Group" resolves the group name under the group type (1 for accounts, 5 for
                ' items) and matches it against parentgrp.
                sql = sql + "from master1 where mastertype=" & 2 & " " & sql1 & " and parentgrp=" & _
                                                                   C_MS.MasterName2Code(txtSelectGrp.TextBox1.Text, 1, 0) & " order by name"

            End If
        ElseIf txtMasterType.TextBox1.Text = "Account Group" Then
            sql = "select code,name,(select mh1.BlockMaster from masterhelp as mh1 where mh1.mastercode=master1.code) as BM,"
            sql = sql + "(select mh2.BlockNotes from masterhelp as mh2 where mh2.mastercode=master1.code) as BN,"
            sql = sql + "(select mh3.BlockVchType from masterhelp as mh3 where mh3.mastercode=master1.code)  as BV "
            sql = sql + "from master1 where mastertype=" & 1 & " " & sql1 & " order by name"
        ElseIf txtMasterType.TextBox1.Text = "Item" Then
            If txtRange.TextBox1.Text = "All" Then
                sql = "select code,name,(select mh1.BlockMaster from masterhelp as mh1 where mh1.mastercode=master1.code) as BM,"
                sql = sql + "(select mh2.BlockNotes from masterhelp as mh2 where mh2.mastercode=master1.code) as BN,"
                sql = sql + "(select mh3.BlockVchType from masterhelp as mh3 where mh3.mastercode=master1.code)  as BV "
                sql = sql + "from master1 where mastertype=" & 6 & " " & sql1 & " order by name"
            ElseIf txtRange.TextBox1.Text = "One" Then
                sql = "select code,name,(select mh1.BlockMaster from masterhelp as mh1 where mh1.mastercode=master1.code) as BM,"
                sql = sql + "(select mh2.BlockNotes from masterhelp as mh2 where mh2.mastercode=master1.code) as BN,"
                sql = sql + "(select mh3.BlockVchType from masterhelp as mh3 where mh3.mastercode=master1.code)  as BV "
                sql = sql + "from master1 where mastertype=" & 6 & " " & sql1 & " and code=" & _
                                                           C_MS.MasterName2Code(txtSelectOne.TextBox1.Text, 6, 0) & " order by name"
            ElseIf txtRange.TextBox1.Text = "Group" Then
                sql = "select code,name,(select mh1.BlockMaster from masterhelp as mh1 where mh1.mastercode=master1.code) as BM,"
                sql = sql + "(select mh2.BlockNotes from masterhelp as mh2 where mh2.mastercode=master1.code) as BN,"
                sql = sql + "(select mh3.BlockVchType from masterhelp as mh3 where mh3.mastercode=master1.code)  as BV "
                sql = sql + "from master1 where mastertype=" & 6 & " " & sql1 & " and parentgrp=" & _
                                                             C_MS.MasterName2Code(txtSelectGrp.TextBox1.Text, 5, 0) & " order by name"

            End If
        ElseIf txtMasterType.TextBox1.Text = "Item Group" Then
            sql = "select code,name,(select mh1.BlockMaster from masterhelp as mh1 where mh1.mastercode=master1.code) as BM,"
            sql = sql + "(select mh2.BlockNotes from masterhelp as mh2 where mh2.mastercode=master1.code) as BN,"
            sql = sql + "(select mh3.BlockVchType from masterhelp as mh3 where mh3.mastercode=master1.code)  as BV "
            sql = sql + "from master1 where mastertype=" & 5 & " " & sql1 & " order by name"
        ElseIf txtMasterType.TextBox1.Text = "" Then
        End If
        SqlQryResult = C_EQ.RunSqlQueryReturn(sql, 1)
        Dim RowCnt As Integer
        RowCnt = 1

        ' Setting RowCount to 0 clears the previous load; sizing it to RecordCount afterwards
        ' makes Rows(k) exist for every record the loop reads. An empty result leaves the grid
        ' empty, and the loop does not run because EOF is already true.
        KpGridW1.Grid.RowCount = 0
        If SqlQryResult.RecordCount > 0 Then
            KpGridW1.Grid.RowCount = SqlQryResult.RecordCount
        End If

        While Not SqlQryResult.EOF
            ' RowCnt starts at 1 and is read before it is incremented, so 4 records show 25, 50,
            ' 75 and 100; with 3 records, CInt rounding gives 33, 67 and 100.
            KpBackScreen1.ProgBar.Value = CInt((RowCnt / SqlQryResult.RecordCount) * 100)
            KpBackScreen1.ProgBar.Visible = True
            RowCnt = RowCnt + 1
            ' The short sleeps and DoEvents let the progress bar repaint during the load.
            Threading.Thread.Sleep(1)
            Application.DoEvents()
            Threading.Thread.Sleep(1)
            KpGridW1.Grid.Rows(k).Cells(0).Value = SqlQryResult.Fields("name").Value
            If Not IsDBNull(SqlQryResult.Fields("BM").Value) Then
                ' Only -1 shows as "Y". A null or any other value, including other non-zero values
                ' that the Blocked filter accepts, shows as "N".
                If SqlQryResult.Fields("BM").Value = -1 Then
                    KpGridW1.Grid.Rows(k).Cells(1).Value = "Y"
                Else
                    KpGridW1.Grid.Rows(k).Cells(1).Value = "N"
                End If
            Else
                KpGridW1.Grid.Rows(k).Cells(1).Value = "N"
            End If
            ' A null BN leaves the notes cell unset on the freshly sized row.
            If Not IsDBNull(SqlQryResult.Fields("BN").Value) Then
                KpGridW1.Grid.Rows(k).Cells(2).Value = SqlQryResult.Fields("BN").Value
            End If
            If Not IsDBNull(SqlQryResult.Fields("BV").Value) Then
                KpGridW1.Grid.Rows(k).Cells(3).Value = SqlQryResult.Fields("BV").Value
            Else
                'DBNULL CONTAINS MEANS ALL 
                KpGridW1.Grid.Rows(k).Cells(3).Value = "-1,-10"
            End If
            ' k doubles as the row index for the next record and, after the loop, as the row
            ' count.
            k = k + 1
            SqlQryResult.MoveNext()
        End While
        KpBackScreen1.ProgBar.Visible = False

    End Sub

    ''' <summary>
    ''' Closes the form without saving; grid edits are dropped.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub KpListDefault2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBlockType.Leave

    End Sub

    ''' <summary>
    ''' Saves every grid row, not only the edited ones, under the master type the grid was loaded
    ''' for, then closes the form.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim CntRow As Integer
        Dim SqlQryResult As ADODB.Recordset
        Dim sql As String
        Dim SelectType As Integer
        SelectType = 0
        ' Button1 stays disabled through the confirmation and the DoEvents loop, and is re-enabled
        ' on cancel or after the loop.
        Button1.Enabled = False
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Block Master List?"
        frmMsgYesNo.ShowDialog()
        frmMsgYesNo.Dispose()

        ' A result of 0 or 27 cancels; any other value goes ahead with the save.
        If YesNoClick = 0 Or YesNoClick = 27 Then
            Button1.Enabled = True
            Exit Sub
        Else
            ' GridMasterType is used rather than the live selector, so changing txtMasterType
            ' after loading still resolves names under the loaded type.
            If GridMasterType = "Account" Then
                SelectType = 2
            ElseIf GridMasterType = "Account Group" Then
                SelectType = 1
            ElseIf GridMasterType = "Item" Then
                SelectType = 6
            ElseIf GridMasterType = "Item Group" Then
                SelectType = 5
            ElseIf GridMasterType = "" Then
                SelectType = 0
            End If

            CntRow = 1
            For RowCnt As Integer = 0 To KpGridW1.Grid.RowCount - 1
                KpBackScreen1.ProgBar.Value = CInt((CntRow / KpGridW1.Grid.RowCount) * 100)
                KpBackScreen1.ProgBar.Visible = True
                CntRow = CntRow + 1
                Threading.Thread.Sleep(1)
                Application.DoEvents()
                Threading.Thread.Sleep(1)
                sql = ""
                SqlQryResult = New ADODB.Recordset
                ' Rows are matched back to MasterHelp by name only, resolved under the master type
                ' the grid was loaded for.
                sql = "select * from MasterHelp where Mastercode=" & C_MS.MasterName2Code(KpGridW1.Grid.Rows(RowCnt).Cells(0).Value, SelectType, 0) & ""
                SqlQryResult = C_EQ.RunSqlQueryReturn(sql, 1)
                ' An existing MasterHelp row for the code gets its three block columns updated.
                ' Otherwise a new row is inserted with the type code, MC1 "-1,-10", the block
                ' values, DeactivateMaster 0 and empty DeactivateNotes.
                If SqlQryResult.RecordCount > 0 Then
                    ' Single quotes in the notes and voucher list are doubled, so they stay inside
                    ' the SQL string literals.
                    sql = "update MasterHelp set BlockMaster=" & _
                           MasterYesNo2TrueFalse(KpGridW1.Grid.Rows(RowCnt).Cells(1).Value) & ",BlockNotes='" & _
                           Replace(CStr(KpGridW1.Grid.Rows(RowCnt).Cells(2).Value), "'", "''") & "',BlockVchType='" & _
                           Replace(CStr(KpGridW1.Grid.Rows(RowCnt).Cells(3).Value), "'", "''") & "' where Mastercode=" & _
                           C_MS.MasterName2Code(KpGridW1.Grid.Rows(RowCnt).Cells(0).Value, SelectType, 0) & ""
                Else
                    ' PUT IN MASTERHELP
                    sql = "Insert into MasterHelp ([Mastercode],[Mastertype],[MC1],[BlockMaster],[BlockNotes],[BlockVchType],[DeactivateMaster],[DeactivateNotes]) values (" & _
                          C_MS.MasterName2Code(KpGridW1.Grid.Rows(RowCnt).Cells(0).Value, SelectType, 0) & "," & SelectType & ",'-1,-10'," & MasterYesNo2TrueFalse(KpGridW1.Grid.Rows(RowCnt).Cells(1).Value) & ",'" & Replace(CStr(KpGridW1.Grid.Rows(RowCnt).Cells(2).Value), "'", "''") & "','" & Replace(CStr(KpGridW1.Grid.Rows(RowCnt).Cells(3).Value), "'", "''") & "',0,'')"
                End If
                ' Each row's statement runs on its own, one per grid row.
                C_EQ.RunSqlQueryExecute(sql, 1, 0, "")

            Next
            KpBackScreen1.ProgBar.Visible = False
            Button1.Enabled = True
            ' The form closes after the last row is written.
            Me.Close()
        End If
    End Sub

    Private Sub KpListDefault2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBlockType.Text_KeyDown
        ' Enter in the block-type field is what triggers a load, so the master type, range and
        ' selection must be set before it.
        If e.KeyCode = Keys.Enter Then
            SetupGrid_Master()
        End If

    End Sub

    Private Sub txtRange_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRange.Text_Change
        ' The group types have no range, so these controls are left as they are; for the others,
        ' the range picks which selector (txtSelectOne or txtSelectGrp) and label are active.
        If txtMasterType.TextBox1.Text = "Account Group" Or txtMasterType.TextBox1.Text = "Item Group" Then

        Else
            If txtRange.TextBox1.Text = "All" Then
                txtSelectOne.Visible = False
                txtSelectGrp.Visible = False
                Label5.Enabled = False
                Label6.Enabled = False
            ElseIf txtRange.TextBox1.Text = "One" Then
                txtSelectOne.Visible = True
                txtSelectGrp.Visible = False
                Label5.Enabled = True
                Label6.Enabled = False
            ElseIf txtRange.TextBox1.Text = "Group" Then
                txtSelectOne.Visible = False
                txtSelectGrp.Visible = True
                Label5.Enabled = False
                Label6.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtMasterType_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMasterType.Text_Change
        ' Account and Item point the selectors at matching list sources (group list and single
        ' list) and show the range control. Every other type hides the range, both selectors and
        ' their labels, since SetupGrid_Master ignores range for groups.
        If txtMasterType.TextBox1.Text = "Account" Then
            txtSelectGrp.ListLoadType = ListLoadType.AccountGrp
            txtSelectOne.ListLoadType = ListLoadType.Account
            Label4.Enabled = True
            txtRange.Visible = True
        ElseIf txtMasterType.TextBox1.Text = "Item" Then
            txtSelectGrp.ListLoadType = ListLoadType.ItemGrp
            txtSelectOne.ListLoadType = ListLoadType.Item
            Label4.Enabled = True
            txtRange.Visible = True
        Else
            Label4.Enabled = False
            txtRange.Visible = False
            txtSelectOne.Visible = False
            txtSelectGrp.Visible = False
            Label5.Enabled = False
            Label6.Enabled = False
        End If
    End Sub

End Class
