' Lists the master1 records of one chosen master type in a three-column grid (name, a Y/N value
' taken from b44, a remark from t99), lets the user edit the Y/N and remark cells, and writes
' every row back to master1. The type selector's Leave handler fills the group list, and Enter on
' the status list runs SetupGrid_Master to query and fill the grid. Typing in the grid floats
' txtName or ListYesNo over the current cell, and their Enter handlers write the value into the
' cell and move the cursor on. Button1, or Alt+S or F2, updates each grid row by code.
' SetupGrid_Master sets k and LoadedMasterType, which the navigation handlers and the save then
' read.
Imports ADODB.Recordset
Imports ADODB.Connection
Public Class frmMasterBlockDeactive
    ''' <summary>
    ''' k is the row cursor while loading and equals the grid's row count afterwards; the navigation
    ''' handlers compare against k - 1, the last row index, to detect the final row.
    ''' </summary>
    Dim tmpCol, tmpRow, k As Integer
    Dim b As Integer
    ''' <summary>
    ''' Set from the type selector each time the grid is loaded, so the save can resolve names with
    ''' the same master type the rows were queried with.
    ''' </summary>
    Dim LoadedMasterType As String = ""
    Dim ConfInv As MasterStuctures.udtConfigInventory
    Dim ConfAcct As MasterStuctures.udtConfigAccount
    Dim ConfMisc As MasterStuctures.udtConfigMisc

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' The Load event is wired here after InitializeComponent, so the form's controls already
        ' exist when the load handler runs.
        AddHandler Load, AddressOf frmMasterBlockDeactive_Load
    End Sub

    Private Sub frmMasterBlockDeactive_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' YesNoClick is cleared first because the dialog reports the user's choice through it;
        ' only the value 1 closes the form.
        If e.KeyCode = Keys.Escape Then
            CompInfo.YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If CompInfo.YesNoClick = 1 Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.S And e.Alt = True Or e.KeyCode = Keys.F2 Then
            Button1_Click(sender, e)
        End If

    End Sub

    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        If e.KeyCode = 13 Then

            ' The shared flag is set before focus moves back to the grid.
            CompInfo.EnterKey_NotValid = True
            txtName.Visible = False
            ' The typed text always lands in column 2 (the remark) of the current row, wherever
            ' the cursor was.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
            KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text
            ' After the line above the current cell is column 2, so the first branch does not
            ' apply; on any row but the last (index k - 1) the cursor jumps to column 0 of the
            ' next row. For example, with k = 5, Enter on row 2 moves to row 3, and on row 4 the
            ' cursor stays put.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 2 And KpGridW1.Grid.CurrentCell.RowIndex <> k - 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.RowIndex <> k - 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    Private Sub ListYesNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListYesNo.Text_KeyDown
        If e.KeyCode = 13 Then
            ListYesNo.Visible = False
            ' The highlighted list entry becomes the text, so Enter commits the current list
            ' selection rather than whatever was typed.
            ListYesNo.TextBox1.Text = ListYesNo.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
            KpGridW1.Grid.CurrentCell.Value = ListYesNo.TextBox1.Text
            ' Choosing N also blanks the remark in column 2, so a row set to N is saved with an
            ' empty t99.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "N" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
            End If
            ' The current cell is column 1 here, and every row index is below k, so this branch
            ' moves the cursor right to the remark cell of the same row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 2 And KpGridW1.Grid.CurrentCell.RowIndex <> k Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.RowIndex <> k - 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' Entering column 1 while it is blank opens the Y/N picker over that cell; rows loaded
        ' from the database always hold Y or N, so this fires only on blank cells.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "" Then
            ListYesNo.TextBox1.Text = ""
            ListYesNo.TextBox1.SelectionStart = 1
            ' The picker is positioned from the cell's display rectangle, which is relative to the
            ' grid, so the grid's own Left and Top are added to place it in form coordinates.
            ListYesNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListYesNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListYesNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListYesNo.Visible = True
            ListYesNo.Focus()
            ListYesNo.TextBox1.Text = ""
            ListYesNo.TextBox1.SelectionStart = 1
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex <> 2 And KpGridW1.Grid.CurrentCell.RowIndex <> k Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
            KpGridW1.Focus()
        ElseIf KpGridW1.Grid.CurrentCell.RowIndex <> k - 1 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        Else
            Button1.Focus()
        End If
       
    End Sub

    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress

        ' Tab, Enter and Escape are left to the grid's own navigation and never open an editor.
        If Asc(e.KeyChar) = 9 Then
            Exit Sub
        ElseIf Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then
            Exit Sub
        End If

        ' A printable key in column 2 opens txtName over the cell, seeded with that key so the
        ' first character typed is not lost; column 0, the name, opens no editor.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then


            ' Proper-case loading is set before the text is cleared and seeded.
            txtName.TextLoadType = TextLoadType.ProperCase
            txtName.TextBox1.Text = ""
            txtName.TextBox1.SelectionStart = 1

            txtName.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtName.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtName.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            txtName.Visible = True

            txtName.Focus()
            txtName.TextBox1.Text = e.KeyChar
            ' The caret is placed after the seeded character so further typing appends to it.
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
        ' Moving to any cell hides both floating editors, so an edit abandoned by clicking
        ' elsewhere is never written to the grid.
        CompInfo.GridValueValid = False
        ListYesNo.Visible = False
        txtName.Visible = False
        ' Silver marks the selection only while the grid has focus; the lost-focus handler turns
        ' it white, hiding the highlight once focus leaves.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        ' DoEvents lets the hidden editors and the new colour repaint before the handler returns.
        Application.DoEvents()
    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub SetupGrid_Master()
        Dim rstMasterType As ADODB.Recordset
        Dim strSQL As String
        Dim strSQLAllActive As String
        Dim ctr As Integer
        k = 0
        ' Remembered here so the save can map names to codes with this type even if the selector
        ' is changed after loading.
        LoadedMasterType = KpListDefault1.TextBox1.Text
        strSQL = ""
        strSQLAllActive = " "
        ' The status list's highlighted item is copied into its text first, so the filter follows
        ' the current selection.
        KpListDefault2.TextBox1.Text = KpListDefault2.ListBox1.Text
        ' All and any unrecognised text add no status condition; Activated keeps b44 = 0 rows and
        ' Deactivated keeps b44 = -1 rows.
        If KpListDefault2.TextBox1.Text = "All" Then
            strSQLAllActive = " "
        ElseIf KpListDefault2.TextBox1.Text = "Activated" Then
            strSQLAllActive = " and B44=0 "
        ElseIf KpListDefault2.TextBox1.Text = "Deactivated" Then
            strSQLAllActive = " and B44=-1 "
        End If

       


        rstMasterType = New ADODB.Recordset
        ' Each selector text maps to one fixed mastertype number; the same mapping is repeated in
        ' Button1_Click and both must change together.
        If KpListDefault1.TextBox1.Text = "Account" Then
            ' Account, Item and Material Center can be narrowed to one parent group; the group
            ' name is turned into a code using the group's own master type (1, 5 or 10), matching
            ' the lists the Leave handler loads.
            If KpListDefault3.TextBox1.Text = "All" Then

                strSQL = "select name,b44,t99 from master1 where mastertype=" & 2 & " " & strSQLAllActive & " order by name"
            Else
                strSQL = "select name,b44,t99 from master1 where mastertype=" & 2 & " and parentgrp = " & GlobalConstant.C_MS.MasterName2Code(KpListDefault3.TextBox1.Text, 1) & " " & strSQLAllActive & " order by name"
            End If

        ElseIf KpListDefault1.TextBox1.Text = "Account Group" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 1 & " " & strSQLAllActive & "  order by name"

        ElseIf KpListDefault1.TextBox1.Text = "Item" Then
            If KpListDefault3.TextBox1.Text = "All" Then
                strSQL = "select name,b44,t99 from master1 where mastertype=" & 6 & " " & strSQLAllActive & "  order by name"

            Else
                strSQL = "select name,b44,t99 from master1 where mastertype=" & 6 & " and parentgrp = " & GlobalConstant.C_MS.MasterName2Code(KpListDefault3.TextBox1.Text, 5) & " " & strSQLAllActive & "  order by name"
            End If
        ElseIf KpListDefault1.TextBox1.Text = "Item Group" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 5 & " " & strSQLAllActive & "  order by name"

        ElseIf KpListDefault1.TextBox1.Text = "Material Center" Then
            If KpListDefault3.TextBox1.Text = "All" Then
                strSQL = "select name,b44,t99 from master1 where mastertype=" & 11 & " " & strSQLAllActive & "  order by name"

            Else
                strSQL = "select name,b44,t99 from master1 where mastertype=" & 11 & " and parentgrp = " & GlobalConstant.C_MS.MasterName2Code(KpListDefault3.TextBox1.Text, 10) & " " & strSQLAllActive & "  order by name"
            End If
        ElseIf KpListDefault1.TextBox1.Text = "Material Center Group" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 10 & " " & strSQLAllActive & "  order by name"

        ElseIf KpListDefault1.TextBox1.Text = "Unit" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 8 & " " & strSQLAllActive & "  order by name"

        ElseIf KpListDefault1.TextBox1.Text = "Unit Conversion" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 16 & " " & strSQLAllActive & "  order by name"

        ElseIf KpListDefault1.TextBox1.Text = "Bill Sundry" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 9 & " " & strSQLAllActive & "  order by name"

        ElseIf KpListDefault1.TextBox1.Text = "Sale Type" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 13 & " " & strSQLAllActive & "  order by name"
        ElseIf KpListDefault1.TextBox1.Text = "Purchase Type" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 14 & " " & strSQLAllActive & "  order by name"
        ElseIf KpListDefault1.TextBox1.Text = "Tax Category" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 25 & " " & strSQLAllActive & "  order by name"
        ElseIf KpListDefault1.TextBox1.Text = "Account Category" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 101 & "  " & strSQLAllActive & "  order by name"
        ElseIf KpListDefault1.TextBox1.Text = "Account Category Group" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 113 & "  " & strSQLAllActive & " order by name"
        ElseIf KpListDefault1.TextBox1.Text = "Item Category" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 103 & "  " & strSQLAllActive & " order by name"
        ElseIf KpListDefault1.TextBox1.Text = "Item Category Group" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 102 & "  " & strSQLAllActive & " order by name"
        ElseIf KpListDefault1.TextBox1.Text = "Std.Narration" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 116 & " " & strSQLAllActive & "  order by name"
        ElseIf KpListDefault1.TextBox1.Text = "TDS Category" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 201 & " " & strSQLAllActive & "  order by name"
        ElseIf KpListDefault1.TextBox1.Text = "Salesman" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 19 & " " & strSQLAllActive & "  order by name"
        ElseIf KpListDefault1.TextBox1.Text = "Discount Structure" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 30 & " " & strSQLAllActive & "  order by name"
        ElseIf KpListDefault1.TextBox1.Text = "Markup Structure" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 31 & " " & strSQLAllActive & "  order by name"
        ElseIf KpListDefault1.TextBox1.Text = "Contact" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 109 & " " & strSQLAllActive & "  order by name"
        ElseIf KpListDefault1.TextBox1.Text = "Contact Group" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 110 & " " & strSQLAllActive & "  order by name"

        ElseIf KpListDefault1.TextBox1.Text = "Currency" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 7 & " " & strSQLAllActive & "  order by name"
        ElseIf KpListDefault1.TextBox1.Text = "State" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 56 & "  " & strSQLAllActive & " order by name"
        ElseIf KpListDefault1.TextBox1.Text = "City" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 114 & "  " & strSQLAllActive & " order by name"
        ElseIf KpListDefault1.TextBox1.Text = "Country" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 55 & "  " & strSQLAllActive & " order by name"
        ElseIf KpListDefault1.TextBox1.Text = "Transport" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 70 & "  " & strSQLAllActive & " order by name"
        ElseIf KpListDefault1.TextBox1.Text = "Bin" Then
            strSQL = "select name,b44,t99 from master1 where mastertype=" & 130 & "  " & strSQLAllActive & " order by name"


        End If

        ctr = 1


        rstMasterType = GlobalConstant.C_EQ.RunSqlQueryReturn(strSQL, 1)
        If rstMasterType.RecordCount > 0 Then
            ' The row count is set from RecordCount before the loop, and each record then fills
            ' row k, so row index and record order match the name ordering of the query.
            KpGridW1.Grid.RowCount = rstMasterType.RecordCount
            Do Until rstMasterType.EOF
                ' The bar shows the share of records already reached; ctr starts at 1, so with 4
                ' records it reads 25, 50, 75, 100, and with 3 records 33.33 and 66.67 are rounded
                ' on assignment to 33 and 67.
                KpBackScreen1.ProgBar.Value = (ctr / rstMasterType.RecordCount) * 100
                KpBackScreen1.ProgBar.Visible = True
                ctr += 1
                Threading.Thread.Sleep(1)
                ' DoEvents between short sleeps lets the progress bar repaint during long loads.
                Application.DoEvents()
                Threading.Thread.Sleep(1)

                KpGridW1.Grid.Rows(k).Cells(0).Value = rstMasterType.Fields("name").Value
                ' Only -1 shows as Y; 0 or any other stored value shows as N.
                If rstMasterType.Fields("b44").Value = -1 Then
                    KpGridW1.Grid.Rows(k).Cells(1).Value = "Y"
                Else
                    KpGridW1.Grid.Rows(k).Cells(1).Value = "N"
                End If

                KpGridW1.Grid.Rows(k).Cells(2).Value = rstMasterType.Fields("t99").Value

                k = k + 1
                rstMasterType.MoveNext()
            Loop
        Else
            ' With no matching records the grid is emptied and focus goes to Button1.
            KpGridW1.Grid.RowCount = 0
            Button1.Focus()
        End If
        KpBackScreen1.ProgBar.Visible = False
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub KpListDefault1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpListDefault1.Leave
        Dim strsql2 As String
        Dim rst2 As ADODB.Recordset
        ' Only Account, Item and Material Center show the group list; it is filled with names of
        ' master type 1, 5 or 10, their respective group types.
        If KpListDefault1.TextBox1.Text = "Account" Then
            Label3.Enabled = True
            KpListDefault3.Visible = True
            strsql2 = ""
            strsql2 = "select name from master1 where mastertype=1 order by name"

        ElseIf KpListDefault1.TextBox1.Text = "Item" Then
            Label3.Enabled = True
            KpListDefault3.Visible = True
            strsql2 = ""
            strsql2 = "select name from master1 where mastertype=5 order by name"

        ElseIf KpListDefault1.TextBox1.Text = "Material Center" Then
            Label3.Enabled = True
            KpListDefault3.Visible = True
            strsql2 = ""
            strsql2 = "select name from master1 where mastertype=10 order by name"
        Else
            Label3.Enabled = False
            KpListDefault3.Visible = False

            strsql2 = ""
            ' For other types the list is hidden and still refilled with the names of master type
            ' 0, so it never keeps the previous type's groups.
            strsql2 = "select name from master1 where mastertype=0 order by name"
        End If

        rst2 = New ADODB.Recordset
        rst2 = GlobalConstant.C_EQ.RunSqlQueryReturn(strsql2, 1)
        KpListDefault3.ListBox1.Items.Clear()
        ' All is always the first entry; SetupGrid_Master compares against this exact text to skip
        ' the parent-group condition.
        KpListDefault3.ListBox1.Items.Add("All")
        If rst2.RecordCount > 0 Then
            Do Until rst2.EOF
                KpListDefault3.ListBox1.Items.Add(rst2.Fields("name").Value)
                rst2.MoveNext()
            Loop
        End If


        ' Focus moves on to the next visible selector, the group list when shown, otherwise the
        ' status list.
        If KpListDefault3.Visible = False Then
            KpListDefault2.Focus()
        Else
            KpListDefault3.Focus()
        End If
    End Sub

   
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The button stays disabled for the whole save, since the DoEvents calls in the loop would
        ' otherwise let a second click start another save.
        Button1.Enabled = False
        Dim strsql2 As String
        Dim mt As Integer
        mt = 0
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Deactive Master List ?"
        frmMsgYesNo.ShowDialog()
        frmMsgYesNo.Dispose()
        ' Both 0 (no answer) and 27 are treated as a refusal; the button is re-enabled and nothing
        ' is written.
        If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
            Button1.Enabled = True
            Exit Sub
        Else
            ' The grid rows belong to the type they were loaded with.
            KpListDefault1.TextBox1.Text = LoadedMasterType
            ' This mapping mirrors the one in SetupGrid_Master; a blank or unrecognised type
            ' leaves mt at 0.
            If KpListDefault1.TextBox1.Text = "Account" Then
                mt = 2
            ElseIf KpListDefault1.TextBox1.Text = "Account Group" Then
                mt = 1
            ElseIf KpListDefault1.TextBox1.Text = "Item" Then
                mt = 6
            ElseIf KpListDefault1.TextBox1.Text = "Item Group" Then
                mt = 5
            ElseIf KpListDefault1.TextBox1.Text = "Material Center" Then
                mt = 11
            ElseIf KpListDefault1.TextBox1.Text = "Material Center Group" Then
                mt = 10
            ElseIf KpListDefault1.TextBox1.Text = "Unit" Then
                mt = 8
            ElseIf KpListDefault1.TextBox1.Text = "Unit Conversion" Then
                mt = 16
            ElseIf KpListDefault1.TextBox1.Text = "Bill Sundry" Then
                mt = 9
            ElseIf KpListDefault1.TextBox1.Text = "Sale Type" Then
                mt = 13
            ElseIf KpListDefault1.TextBox1.Text = "Purchase Type" Then
                mt = 14
            ElseIf KpListDefault1.TextBox1.Text = "Tax Category" Then
                mt = 25
            ElseIf KpListDefault1.TextBox1.Text = "Account Category" Then
                mt = 101
            ElseIf KpListDefault1.TextBox1.Text = "Account Category Group" Then
                mt = 113
            ElseIf KpListDefault1.TextBox1.Text = "Item Category" Then
                mt = 103
            ElseIf KpListDefault1.TextBox1.Text = "Item Category Group" Then
                mt = 102
            ElseIf KpListDefault1.TextBox1.Text = "Std.Narration" Then
                mt = 116
            ElseIf KpListDefault1.TextBox1.Text = "TDS Category" Then
                mt = 201
            ElseIf KpListDefault1.TextBox1.Text = "Salesman" Then
                mt = 19
            ElseIf KpListDefault1.TextBox1.Text = "Discount Structure" Then
                mt = 30
            ElseIf KpListDefault1.TextBox1.Text = "Markup Structure" Then
                mt = 31
            ElseIf KpListDefault1.TextBox1.Text = "Contact" Then
                mt = 109
            ElseIf KpListDefault1.TextBox1.Text = "Contact Group" Then
                mt = 110
            ElseIf KpListDefault1.TextBox1.Text = "Currency" Then
                mt = 7
            ElseIf KpListDefault1.TextBox1.Text = "State" Then
                mt = 56
            ElseIf KpListDefault1.TextBox1.Text = "City" Then
                mt = 114
            ElseIf KpListDefault1.TextBox1.Text = "Country" Then
                mt = 55
            ElseIf KpListDefault1.TextBox1.Text = "Transport" Then
                mt = 70
            ElseIf KpListDefault1.TextBox1.Text = "Bin" Then
                mt = 130
            ElseIf KpListDefault1.TextBox1.Text = "" Then
                mt = 0
            End If

            Dim ctr As Integer
            ctr = 1
            ' Every grid row is written, changed or not, each with its own UPDATE statement.
            For b As Integer = 0 To KpGridW1.Grid.RowCount - 1
                KpBackScreen1.ProgBar.Value = (ctr / KpGridW1.Grid.RowCount) * 100
                KpBackScreen1.ProgBar.Visible = True
                ctr += 1
                Threading.Thread.Sleep(1)
                Application.DoEvents()
                Threading.Thread.Sleep(1)

                ' Each row's name is resolved to its code with mt; the remark is concatenated with
                ' an empty string so an empty cell becomes "", and single quotes are doubled, so
                ' O'Neil is sent as O''Neil.
                strsql2 = "update master1 set b44=" & GlobalConstant.MasterYesNo2TrueFalse(KpGridW1.Grid.Rows(b).Cells(1).Value) & _
                                ",t99='" & Replace(KpGridW1.Grid.Rows(b).Cells(2).Value & "", "'", "''") & "' where code=" & _
                                GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(b).Cells(0).Value, mt) & ""
                GlobalConstant.C_EQ.RunSqlQueryExecute(strsql2, 1)

            Next
        End If
        ' The form closes after a confirmed save, including when the grid has no rows.
        KpBackScreen1.ProgBar.Visible = False
        Button1.Enabled = True
        Me.Close()

    End Sub

    
    Private Sub KpListDefault2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpListDefault2.Text_KeyDown
        ' Enter on the status list is what loads the grid; changing the type or group alone does
        ' not reload it.
        If e.KeyCode = 13 Then
            SetupGrid_Master()

        End If
    End Sub

    Private Sub KpListDefault1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpListDefault1.Text_KeyDown
        ' The flag is set on every key pressed in the type selector, not only on Enter.
        CompInfo.EnterKey_NotValid = True
        If e.KeyCode = 13 Then

        End If
    End Sub

End Class
