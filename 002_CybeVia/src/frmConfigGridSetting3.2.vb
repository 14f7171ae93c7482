' Lets the user rearrange, resize and hide the columns of a voucher series' grid. ShowGridSetting
' loads the series' GridSetting rows in two ways: as columns of the preview grid KpGridV1, and as
' rows of the setup grid KpGridV2, one row per column. cmdUp and cmdDown swap a setup row with its
' nearest visible neighbour. They copy the setup rows back to the preview columns, call T1, and
' rebuild the setup rows from the preview, renumbering positions. grdCal then shows the total
' visible width. cmdSave confirms, copies the setup rows into udtudtGridSets and calls
' UpdateGridConfig. The shared fields tmpGrdIndex (column count) and tmpSeriesCode tie these steps
' together.
Option Explicit On

Imports GALRAZO

Partial Public Class frmConfigGridSetting3
    Inherits System.Windows.Forms.Form


    Private Sub frmConfigGridSetting_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' KpGridV2 gets focus last, so the setup grid is the one left focused whenever the form is
        ' activated.
        KpGridV1.Focus()
        KpGridV2.Focus()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Escape asks before closing, and F2 saves through the same confirmation path as the Save
    ''' button.
    ''' </summary>
    Private Sub frmConfigGridSetting_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' YesNoClick is reset first, so a dialog closed without an answer counts as No. Only a
            ' value of 1 set by frmMsgYesNo closes the form.
            CompInfo.YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If CompInfo.YesNoClick = 1 Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' FindString returns -1 when no item starts with the text, so an unmatched search clears the
    ''' list selection instead of keeping the old one.
    ''' </summary>
    Private Sub txtSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyUp
        ListBox1.SelectedIndex = ListBox1.FindString(txtSearch.Text)
    End Sub
    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        ' Enter shows the field found in the list again, as Button3 does.
        If e.KeyCode = Keys.Enter And ListBox1.SelectedIndex >= 0 Then Button3_Click_1(sender, e)
    End Sub

    ''' <summary>
    ''' Reads the series' GridSetting rows into the preview grid KpGridV1, copies them to the setup
    ''' grid through G1, and adds field type (cell 5) and default sequence (cell 6) for cmdSave.
    ''' </summary>
    Private Sub frmConfigGridSetting3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Fills the field-type choices with the same three strings that ShowGridSetting writes
        ' into cell 5 and cmdSave maps back to Grid_FieldType.
        ListPriceOn.ListBox1.Items.Clear()
        ListPriceOn.ListBox1.Items.AddRange(New Object() {"Fixed", "Variable", "Semi-Variable"})
        txtColHeaderHeight.TextBox1.Text = ConfVoucherSeries.ColHeight
        ' SrNo gives the stored order of the columns, as opposed to the DefSeq order used by Reset
        ' Default.
        ShowGridSetting("SrNo")
        SetupGrid_Trans()
    End Sub

    ''' <summary>
    ''' Reset Default: every column back to its default place (DefSeq) and width.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' With DefSeq as the order, ShowGridSetting also takes widths from the Defwidth field
        ' instead of Width, so both the order and the sizes are reset.
        ShowGridSetting("DefSeq")
    End Sub

    ''' <summary>
    ''' Rebuilds both grids from GridSetting for tmpSeriesCode, sorted by the field named in
    ''' P_Order. It must run before the up, down and save handlers, because they index rows and
    ''' columns by tmpGrdIndex.
    ''' </summary>
    Private Sub ShowGridSetting(ByVal P_Order As String)
        Dim Rs As ADODB.Recordset = C_EQ.RunSqlQueryReturn("select * from GridSetting where SeriesCode = " & tmpSeriesCode & " order by " & P_Order, 1)
        ' With no rows for the series, both grids and tmpGrdIndex keep whatever they held before.
        If Rs.RecordCount = 0 Then Exit Sub
        tmpGrdIndex = Rs.RecordCount
        ' Clears the current cell before RowCount and ColumnCount change, so the grid is not left
        ' pointing at a cell that may be removed.
        KpGridV2.Grid.CurrentCell = Nothing
        KpGridV1.Grid.ColumnCount = tmpGrdIndex
        ' Setup columns: 0 Caption, 1 Width, 2 Position, 3 Visible, 4 Field, 5 Field Type, 6 Def.
        ' Seq. The up, down and save handlers rely on these indexes.
        KpGridV2.Grid.ColumnCount = 7
        KpGridV2.Grid.RowCount = tmpGrdIndex
        Dim Caps() As String = {"Caption", "Width", "Position", "Visible", "Field", "Field Type", "Def. Seq."}
        For I As Integer = 0 To 6
            KpGridV2.Grid.Columns(I).Name = Caps(I)
            ' Only Caption, Width and Field Type are shown. Position, Visible, Field and Def. Seq.
            ' stay hidden but are still read and written by the other handlers.
            KpGridV2.Grid.Columns(I).Visible = (I = 0 Or I = 1 Or I = 5)
        Next
        ' Field types and default sequences are buffered by record order and written after G1,
        ' once the setup rows exist.
        Dim FldType(tmpGrdIndex - 1) As String, DefSeq(tmpGrdIndex - 1) As Double
        For I As Integer = 0 To tmpGrdIndex - 1
            KpGridV1.Grid.Columns(I).Name = Rs.Fields("Caption").Value & ""
            ' A grid column is at least 5 wide (its MinimumWidth), also for a stored 0.
            KpGridV1.Grid.Columns(I).Width = Math.Max(5, Val(Rs.Fields(If(P_Order = "DefSeq", "Defwidth", "Width")).Value & ""))
            KpGridV1.Grid.Columns(I).Tag = Rs.Fields("GridID").Value & ""
            ' Accepts both numeric and text flags, since Val("True") is 0. For example, "-1" gives
            ' Val -1, which is visible. "True" fails the Val test but passes the UCase test. An
            ' empty or null value ("" after & "") is hidden.
            KpGridV1.Grid.Columns(I).Visible = Val(Rs.Fields("Visible").Value & "") <> 0 Or UCase(Rs.Fields("Visible").Value & "") = "TRUE"
            ' Any FldType other than Fixed or Variable, including empty, is shown as
            ' Semi-Variable.
            FldType(I) = "Semi-Variable"
            If Val(Rs.Fields("FldType").Value & "") = Grid_FieldType.Fixed Then FldType(I) = "Fixed"
            If Val(Rs.Fields("FldType").Value & "") = Grid_FieldType.Variable Then FldType(I) = "Variable"
            DefSeq(I) = Val(Rs.Fields("DefSeq").Value & "")
            Rs.MoveNext()
        Next
        G1()
        For I As Integer = 0 To tmpGrdIndex - 1
            KpGridV2.Grid.Rows(I).Cells(5).Value = FldType(I)
            KpGridV2.Grid.Rows(I).Cells(6).Value = DefSeq(I)
            KpGridV2.Grid.Rows(I).Tag = KpGridV1.Grid.Columns(I).Tag
        Next
        T1()
        ' Refreshes the total visible width label after loading.
        grdCal()
    End Sub

    ''' <summary>
    ''' Stores the setup grid the way frmConfigGridSetting4 does: one udtudtGridSets entry per
    ''' column, then UpdateGridConfig for the series.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Grid Setting ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' Anything other than a Yes answer leaves the grids and the stored setting untouched.
        If CompInfo.YesNoClick = 0 Then Exit Sub
        ReDim udtudtGridSets(tmpGrdIndex)
        For i As Integer = 0 To KpGridV1.Grid.ColumnCount - 1
            ' Srno is the row index, so the saved column order is the current order of the setup
            ' rows.
            udtudtGridSets(i).Srno = i
            udtudtGridSets(i).Caption = KpGridV2.Grid.Rows(i).Cells(0).Value
            udtudtGridSets(i).SeriesCode = tmpSeriesCode
            udtudtGridSets(i).Width = KpGridV2.Grid.Rows(i).Cells(1).Value
            udtudtGridSets(i).GrdTagNameID = KpGridV2.Grid.Rows(i).Cells(4).Value
            ' Visibility is taken from the row's Visible property, which the up and down rebuilds
            ' keep equal to cell 3.
            udtudtGridSets(i).Visible = KpGridV2.Grid.Rows(i).Visible
            ' A cell 5 text matching none of the three strings leaves FieldType at whatever the
            ' new array element holds.
            If KpGridV2.Grid.Rows(i).Cells(5).Value = "Fixed" Then udtudtGridSets(i).FieldType = Grid_FieldType.Fixed
            If KpGridV2.Grid.Rows(i).Cells(5).Value = "Variable" Then udtudtGridSets(i).FieldType = Grid_FieldType.Variable
            If KpGridV2.Grid.Rows(i).Cells(5).Value = "Semi-Variable" Then udtudtGridSets(i).FieldType = Grid_FieldType.SemiVariable
        Next
        ' Val turns a non-numeric header height into 0.
        ConfVoucherSeries.ColHeight = Val(txtColHeaderHeight.TextBox1.Text)
        UpdateGridConfig(tmpSeriesCode)
        Me.Close()
    End Sub

    Private Sub txtSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress
        ' Enter (13) is left alone here. txtSearch_KeyDown handles it.
        If Asc(e.KeyChar) = 13 Then

        Else
            ' With the caret at the start, the old text is dropped, so typing there starts a new
            ' search instead of inserting before it.
            If txtSearch.SelectionStart = 0 Then
                txtSearch.Text = ""
            End If
            ' KeyPress runs before the key reaches the text, so the lookup adds the typed
            ' character itself.
            If e.KeyChar <> vbBack Then
                ListBox1.SelectedIndex = ListBox1.FindString(txtSearch.Text & e.KeyChar)
                If ListBox1.SelectedIndex = -1 Then
                    ' Swallows a key that would make the text match no list item. For example,
                    ' with "Amount" listed and "Am" typed, pressing x looks for "Amx", finds
                    ' nothing and discards the x, so the box only holds prefixes of list items.
                    e.KeyChar = Chr(0)
                End If
            Else
                ' On Backspace the text still has its last character here. txtSearch_KeyUp
                ' searches again after the deletion.
                ListBox1.SelectedIndex = ListBox1.FindString(txtSearch.Text)
            End If
        End If
    End Sub

    Private Sub SetGrdItem()
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub KpGridV1_Load(sender As Object, e As System.EventArgs)

    End Sub

    Private Sub KpGridV2_Grid_CellGotFocus(sender As Object, e As System.EventArgs) Handles KpGridV2.Grid_CellGotFocus
        ' Marks the current value as not yet checked whenever a setup cell is entered.
        GridValueValid = False
        KpGridV2.BackColor = Color.Transparent
        ' The selection is silver while a setup cell has focus and turns white when it loses
        ' focus, so the highlight only shows while the user works in the grid.
        KpGridV2.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    Private Sub KpGridV2_Grid_CellLostFocus(sender As Object, e As System.EventArgs) Handles KpGridV2.Grid_CellLostFocus
        KpGridV2.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub KpGridV2_Load(sender As Object, e As System.EventArgs) Handles KpGridV2.Load
        KpGridV2.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' Writes the sum of the widths of the visible preview columns to lblGrd. For example, widths
    ''' 100 and 60 visible with 80 hidden give 160.
    ''' </summary>
    Private Sub grdCal()
        Dim r As Integer

        lblGrd.Text = 0
        For r = 0 To (tmpGrdIndex - 1)
            If KpGridV1.Grid.Columns(r).Visible = True Then
                If KpGridV1.Grid.Columns(r).Visible = True Then
                    ' String + Integer makes VB add numerically (the label text is converted to a
                    ' number), so the label holds a running sum, not concatenated text.
                    lblGrd.Text = lblGrd.Text + KpGridV1.Grid.Columns(r).Width
                End If
            End If
        Next
        Exit Sub
    End Sub

    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        ' Rows 0 and 1 cannot move up. Row 1 would land on row 0.
        If KpGridV2.Grid.CurrentRow.Index <= 1 Then
            KpGridV2.Grid.Focus()
            Exit Sub
        End If
        Dim idxBefore As Integer
        Dim r As Integer
        Dim MyC0 As String
        Dim MyC1 As Double
        Dim MyC2 As Integer
        Dim MyC3 As Boolean
        Dim MyC4 As String
        Dim i, j As Integer

        ' Keeps the five moving cells of the current row so they can be written into the target
        ' row after it is overwritten.
        idxBefore = KpGridV2.Grid.CurrentRow.Index
        MyC0 = CStr(KpGridV2.Grid.Rows(idxBefore).Cells(0).Value)
        MyC1 = CDbl(KpGridV2.Grid.Rows(idxBefore).Cells(1).Value)
        MyC2 = CInt(KpGridV2.Grid.Rows(idxBefore).Cells(2).Value)
        MyC3 = CBool(KpGridV2.Grid.Rows(idxBefore).Cells(3).Value)
        MyC4 = CStr(KpGridV2.Grid.Rows(idxBefore).Cells(4).Value)

        For r = 1 To (tmpGrdIndex - 1)
            ' If no visible row lies above, nothing is moved.
            If (idxBefore - r) < 0 Then Exit Sub
            If (KpGridV2.Grid.Rows((idxBefore - r)).Visible) = True Then
                Exit For
            End If
        Next
        ' If the loop ran to its end without finding a visible row, r is tmpGrdIndex and greater
        ' than idxBefore, so this check ends the move.
        If (idxBefore - r) < 0 Then Exit Sub
        ' A column whose Position is 0 is never swapped, so it keeps the first place.
        If KpGridV2.Grid.Rows(idxBefore - r).Cells(2).Value = 0 Then Exit Sub
        ' Only cells 0 to 4 move. Field Type, Def. Seq. and the row Tag stay with the row index.
        ' For example, moving row 4 up past a hidden row 3 swaps rows 4 and 2.
        KpGridV2.Grid.Rows(idxBefore).Cells(0).Value = KpGridV2.Grid.Rows((idxBefore - r)).Cells(0).Value
        KpGridV2.Grid.Rows(idxBefore).Cells(1).Value = KpGridV2.Grid.Rows((idxBefore - r)).Cells(1).Value
        KpGridV2.Grid.Rows(idxBefore).Cells(2).Value = KpGridV2.Grid.Rows((idxBefore - r)).Cells(2).Value
        KpGridV2.Grid.Rows(idxBefore).Cells(3).Value = KpGridV2.Grid.Rows((idxBefore - r)).Cells(3).Value
        KpGridV2.Grid.Rows(idxBefore).Cells(4).Value = KpGridV2.Grid.Rows((idxBefore - r)).Cells(4).Value

        ' Moves the current cell to the target row, so the moved column stays selected for a
        ' further click.
        KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(idxBefore - r).Cells(0)
        KpGridV2.Grid.Rows(idxBefore - r).Cells(0).Value = MyC0
        KpGridV2.Grid.Rows(idxBefore - r).Cells(1).Value = MyC1
        KpGridV2.Grid.Rows(idxBefore - r).Cells(2).Value = MyC2
        KpGridV2.Grid.Rows(idxBefore - r).Cells(3).Value = MyC3
        KpGridV2.Grid.Rows(idxBefore - r).Cells(4).Value = MyC4

        'update grid1 
        For i = 0 To tmpGrdIndex - 1
            ' Pushes the swapped order, widths and visibility into the preview columns before T1
            ' runs.
            KpGridV1.Grid.Columns(i).Name = KpGridV2.Grid.Rows(i).Cells(0).Value
            KpGridV1.Grid.Columns(i).Width = KpGridV2.Grid.Rows(i).Cells(1).Value
            KpGridV1.Grid.Columns(i).Visible = KpGridV2.Grid.Rows(i).Cells(3).Value
            KpGridV1.Grid.Columns(i).Tag = KpGridV2.Grid.Rows(i).Cells(4).Value
        Next
        T1()
        j = 0
        ' Rebuilds the setup rows from the preview columns after T1. Position is renumbered 0, 1,
        ' 2 … and each row is hidden when its column is hidden.
        For i = 0 To tmpGrdIndex - 1
            KpGridV2.Grid.Rows(j).Cells(0).Value = KpGridV1.Grid.Columns(i).Name
            KpGridV2.Grid.Rows(j).Cells(1).Value = KpGridV1.Grid.Columns(i).Width
            KpGridV2.Grid.Rows(j).Cells(2).Value = i
            KpGridV2.Grid.Rows(j).Visible = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(j).Cells(3).Value = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(j).Cells(4).Value = KpGridV1.Grid.Columns(i).Tag
            j = j + 1
        Next
        grdCal()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Calls T1, then rebuilds the setup rows from the preview columns the same way the up and down
    ''' handlers do.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim r As Integer
        Dim MyDisStruc As MasterConfig.udtMasterDisStruc

        T1()

        ' Loads the discount structure for tmpItemMark_Acc into a local that nothing below reads.
        MyDisStruc = C_MConfig.LoadDisStruct(tmpItemMark_Acc)

        r = 0
        For i = 0 To tmpGrdIndex - 1
            KpGridV2.Grid.Rows(r).Cells(0).Value = KpGridV1.Grid.Columns(i).Name
            KpGridV2.Grid.Rows(r).Cells(1).Value = KpGridV1.Grid.Columns(i).Width
            KpGridV2.Grid.Rows(r).Cells(2).Value = i
            KpGridV2.Grid.Rows(r).Visible = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(r).Cells(3).Value = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(r).Cells(4).Value = KpGridV1.Grid.Columns(i).Tag
            r = r + 1
        Next
        grdCal()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Same rebuild as CheckBox2_CheckedChanged, but loads the structure for tmpItemDis_Acc.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim r As Integer
        Dim MyDisStruc As MasterConfig.udtMasterDisStruc

        T1()

        MyDisStruc = C_MConfig.LoadDisStruct(tmpItemDis_Acc)

        r = 0
        For i = 0 To tmpGrdIndex - 1
            KpGridV2.Grid.Rows(r).Cells(0).Value = KpGridV1.Grid.Columns(i).Name
            KpGridV2.Grid.Rows(r).Cells(1).Value = KpGridV1.Grid.Columns(i).Width
            KpGridV2.Grid.Rows(r).Cells(2).Value = i
            KpGridV2.Grid.Rows(r).Visible = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(r).Cells(3).Value = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(r).Cells(4).Value = KpGridV1.Grid.Columns(i).Tag
            r = r + 1
        Next
        grdCal()
        Exit Sub
    End Sub

    Private Sub renumGrid()
        Dim r, clsNo, itemNo, specDisc, totalAmt, clnp,
        crg1, crg2, cmt, cmt1, cmt2, rdg,
        rdg1, rdg2, clp, clp1, clp2, reg,
        reg1, reg2, pry, pry1, pry2, sty,
        sty1, sty2, lnk, lnk1, lnk2, trm,
        trm1, trm2 As Integer
        clsNo = 5
        itemNo = 6
        specDisc = 7
        totalAmt = 8
        clnp = 9
        crg1 = 10
        crg2 = 11
        cmt = 12
        cmt1 = 13
        cmt2 = 14
        rdg = 15
        rdg1 = 16
        rdg2 = 17
        clp = 18
        clp1 = 19
        clp2 = 20
        reg = 21
        reg1 = 22
        reg2 = 23
        pry = 24
        pry1 = 25
        pry2 = 26
        sty = 27
        sty1 = 28
        sty2 = 29
        lnk = 30
        lnk1 = 31
        lnk2 = 32
        trm = 33
        trm1 = 34
        trm2 = 35

    End Sub

    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        ' Row 0 is not moved down. With the Position-0 check below, the first column keeps its
        ' place.
        If KpGridV2.Grid.CurrentRow.Index = 0 Then
            KpGridV2.Grid.Focus()
            Exit Sub
        End If
        Dim idxBefore As Integer
        Dim r As Integer
        Dim MyC0 As String
        Dim MyC1 As Double
        Dim MyC2 As Integer
        Dim MyC3 As Boolean
        Dim MyC4 As String
        Dim i, j As Integer

        idxBefore = KpGridV2.Grid.CurrentRow.Index
        MyC0 = CStr(KpGridV2.Grid.Rows(idxBefore).Cells(0).Value)
        MyC1 = CDbl(KpGridV2.Grid.Rows(idxBefore).Cells(1).Value)
        MyC2 = CInt(KpGridV2.Grid.Rows(idxBefore).Cells(2).Value)
        MyC3 = CBool(KpGridV2.Grid.Rows(idxBefore).Cells(3).Value)
        MyC4 = CStr(KpGridV2.Grid.Rows(idxBefore).Cells(4).Value)

        If KpGridV2.Grid.CurrentRow.Index = KpGridV2.Grid.RowCount Then
            KpGridV2.Grid.Focus()
            Exit Sub
        End If
        ' Searches down for the next visible row. Because idxBefore is at least 1, the offset
        ' reaches RowCount (equal to tmpGrdIndex) within the loop, so running past the last row
        ' always ends the move here.
        For r = 1 To (tmpGrdIndex - 1)
            If (idxBefore + r) = KpGridV2.Grid.RowCount Then Exit Sub
            If (KpGridV2.Grid.Rows((idxBefore + r)).Visible) = True Then
                Exit For
            End If
        Next

        ' Same rule as moving up: a row whose Position is 0 is never swapped.
        If KpGridV2.Grid.Rows(idxBefore + r).Cells(2).Value = 0 Then Exit Sub

        ' Swaps cells 0 to 4 with the next visible row. Cells 5 and 6 and the row Tag stay where
        ' they are.
        KpGridV2.Grid.Rows(idxBefore).Cells(0).Value = KpGridV2.Grid.Rows(idxBefore + r).Cells(0).Value
        KpGridV2.Grid.Rows(idxBefore).Cells(1).Value = KpGridV2.Grid.Rows(idxBefore + r).Cells(1).Value
        KpGridV2.Grid.Rows(idxBefore).Cells(2).Value = KpGridV2.Grid.Rows(idxBefore + r).Cells(2).Value
        KpGridV2.Grid.Rows(idxBefore).Cells(3).Value = KpGridV2.Grid.Rows(idxBefore + r).Cells(3).Value
        KpGridV2.Grid.Rows(idxBefore).Cells(4).Value = KpGridV2.Grid.Rows(idxBefore + r).Cells(4).Value


        KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(idxBefore + r).Cells(0)
        KpGridV2.Grid.Rows(idxBefore + r).Cells(0).Value = MyC0
        KpGridV2.Grid.Rows(idxBefore + r).Cells(1).Value = MyC1
        KpGridV2.Grid.Rows(idxBefore + r).Cells(2).Value = MyC2
        KpGridV2.Grid.Rows(idxBefore + r).Cells(3).Value = MyC3
        KpGridV2.Grid.Rows(idxBefore + r).Cells(4).Value = MyC4

        'update grid1 
        For i = 0 To tmpGrdIndex - 1
            ' Copies the swapped setup rows back into the preview columns, calls T1, then
            ' renumbers the setup rows from the preview, exactly as cmdUp does.
            KpGridV1.Grid.Columns(i).Name = KpGridV2.Grid.Rows(i).Cells(0).Value
            KpGridV1.Grid.Columns(i).Width = KpGridV2.Grid.Rows(i).Cells(1).Value
            KpGridV1.Grid.Columns(i).Visible = KpGridV2.Grid.Rows(i).Cells(3).Value
            KpGridV1.Grid.Columns(i).Tag = KpGridV2.Grid.Rows(i).Cells(4).Value
        Next
        T1()
        j = 0
        For i = 0 To tmpGrdIndex - 1
            KpGridV2.Grid.Rows(j).Cells(0).Value = KpGridV1.Grid.Columns(i).Name
            KpGridV2.Grid.Rows(j).Cells(1).Value = KpGridV1.Grid.Columns(i).Width
            KpGridV2.Grid.Rows(j).Cells(2).Value = i
            KpGridV2.Grid.Rows(j).Visible = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(j).Cells(3).Value = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(j).Cells(4).Value = KpGridV1.Grid.Columns(i).Tag
            j = j + 1
        Next
        grdCal()
    End Sub

End Class
