' Edits the field layout of a composite barcode structure, which is stored as the Master1 and
' atComposite rows described below. Picking a structure and pressing Enter leads to LoadStructure,
' which fills the settings boxes and splits the saved fields between the header grid (KpGridW1)
' and the body grid (KpGridW2). Entering a field count trims its grid to that many rows. Enter in
' the width and alignment editors then walks the cursor from field to width to alignment to the
' next row, ending on Save. Save rewrites the Master1 row and replaces every atComposite row of
' the structure, both keyed by the code StructureCode finds from the name in the list.
Partial Public Class FrmComposite
    ' A structure is its Master1 row (type 1102: T1 structure type, T2 delimiter choice, T3 delimiter
    ' text, T4 item separator, V1/V2 header/body field counts) and its atComposite rows in D2 order
    ' (C1 field, D1 width, C2 alignment, C3 padding, C4 H header or B body), as barcode printing reads them.
    Private Sub FrmComposite_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Both grids get the same columns and headings, so header and body fields are edited and
        ' saved alike.
        For Each G As KPGridW In New KPGridW() {KpGridW1, KpGridW2}
            G.Grid.ColumnCount = GrdTag_ColumnCount
            G.Grid.Columns(GrdTag_Column).HeaderText = "Field"
            G.Grid.Columns(GrdTag_Width).HeaderText = "Width"
            G.Grid.Columns(GrdTag_AlignMent).HeaderText = "Alignment"
            G.Grid.Columns(GrdTag_Column).Width = 300
        Next
        KPA_Load(txtAlignment, e)
        KPA_Load(txtAlignment2, e)
        SetCompoNents()
        ShowList()
    End Sub

    Private Function StructureCode() As Long
        ' Looks up the structure by its trimmed name among type 1102 masters; with no match the
        ' function falls through and returns 0, which Save takes as no structure picked.
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select Code From Master1 Where MasterType = 1102 And Name = ?", 1, Trim(KpListBox1.TextBox1.Text))
        If Not Rs.EOF Then Return Val(Rs.Fields("Code").Value & "")
    End Function

    ' F3 adds a structure, Alt/Ctrl+M renames the shown one, Enter opens it (Go).
    Private Sub KpListBox1_Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F3 Then
            ' Cleared before the dialog, so only a name set while it is open counts; if it is
            ' still empty afterwards, the list is not refreshed.
            Master_F3 = ""
            FrmAddNew.P_MasterType = 1102
            FrmAddNew.P_InputMode = 1
            FrmAddNew.ShowDialog(Me)
            If Master_F3 = "" Then Exit Sub
            ShowList()
            KpListBox1.TextControl = Master_F3
            ' Cleared again so the next F3 does not take this name for a new one.
            Master_F3 = ""
        ElseIf (e.Alt Or e.Control) And e.KeyCode = Keys.M Then
            ' Renaming needs a shown name to pass to the dialog as the one to change.
            If Trim(KpListBox1.TextBox1.Text) = "" Then Exit Sub
            Master_AltM = ""
            FrmAddNew.P_MasterType = 1102
            FrmAddNew.P_InputMode = 2
            FrmAddNew.P_Name = KpListBox1.TextBox1.Text
            FrmAddNew.ShowDialog(Me)
            If Master_AltM = "" Then Exit Sub
            ShowList()
            KpListBox1.TextControl = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
            Button6_Click(sender, e)
        End If
    End Sub

    ' The picked structure's saved settings and fields into the screen.
    Private Sub LoadStructure()
        ' Every cell of both grids is blanked first, so a structure with fewer fields than the
        ' last one shown does not keep leftover rows.
        For Each G As KPGridW In New KPGridW() {KpGridW1, KpGridW2}
            For Each R As DataGridViewRow In G.Grid.Rows
                For C As Integer = 0 To GrdTag_ColumnCount - 1
                    R.Cells(C).Value = Nothing
                Next
            Next
        Next
        Dim Code As Long = StructureCode()
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select * From Master1 Where Code = ?", 1, Code)
        If Rs.EOF Then Exit Sub
        ' An empty T1 or T2 leaves the picker on its current choice instead of blanking it.
        If Rs.Fields("T1").Value & "" <> "" Then KpListDefault1.TextControl = Rs.Fields("T1").Value & ""
        If Rs.Fields("T2").Value & "" <> "" Then KpListDefault2.TextControl = Rs.Fields("T2").Value & ""
        KpTextBox1.TextControl = Rs.Fields("T3").Value & ""
        KpTextBox4.TextControl = Rs.Fields("T4").Value & ""
        ' A stored count of 0 shows as an empty box rather than "0".
        KpTextBox2.TextControl = IIf(Val(Rs.Fields("V1").Value & "") = 0, "", Val(Rs.Fields("V1").Value & ""))
        KpTextBox3.TextControl = IIf(Val(Rs.Fields("V2").Value & "") = 0, "", Val(Rs.Fields("V2").Value & ""))
        Rs = GlobalConstant.KP_Query("Select * From atComposite Where FCode = ? Order By D2", 1, Code)
        Dim Row1, Row2 As Integer
        While Not Rs.EOF
            ' Any C4 other than "B", blank included, counts as a header field.
            Dim G As KPGridW = IIf(Rs.Fields("C4").Value & "" = "B", KpGridW2, KpGridW1)
            ' Header and body rows are filled by separate counters: with D2 order H, B, H the
            ' fields land on header rows 0 and 1 and on body row 0.
            Dim R As Integer = IIf(G Is KpGridW2, Row2, Row1)
            ' A field beyond the grid's rows is dropped, though its counter still advances.
            If R < G.Grid.RowCount Then
                G.Grid.Rows(R).Cells(GrdTag_Column).Value = Rs.Fields("C1").Value & ""
                ' A width of 0 is left blank, as separator structures save it.
                If Val(Rs.Fields("D1").Value & "") <> 0 Then G.Grid.Rows(R).Cells(GrdTag_Width).Value = Val(Rs.Fields("D1").Value & "")
                G.Grid.Rows(R).Cells(GrdTag_AlignMent).Value = Rs.Fields("C2").Value & ""
            End If
            If G Is KpGridW2 Then Row2 += 1 Else Row1 += 1
            Rs.MoveNext()
        End While
    End Sub

    ' Enter on a field count: at most 20 fields; the grid keeps that many rows and editing starts on its first field.
    Private Sub SetFieldRows(ByVal Box As KPTextBox, ByVal G As KPGridW)
        ' Val turns non-numeric text into 0, so "abc" or "" fails the check just as "0" or "25"
        ' does.
        If Val(Box.TextBox1.Text) < 1 Or Val(Box.TextBox1.Text) > 20 Then
            MsgBox("No. of Fields should be 1 to 20 ...", MsgBoxStyle.Information)
            Box.Focus()
            Exit Sub
        End If
        ' Rows from the count onward are blanked: a count of 5 keeps rows 0 to 4, and when the
        ' grid has no more rows than the count nothing is cleared.
        For R As Integer = Val(Box.TextBox1.Text) To G.Grid.RowCount - 1
            For C As Integer = 0 To GrdTag_ColumnCount - 1
                G.Grid.Rows(R).Cells(C).Value = Nothing
            Next
        Next
        G.Grid.CurrentCell = G.Grid.Rows(0).Cells(GrdTag_Column)
        G.Focus()
    End Sub

    Private Sub MaxLabels()
        ' Does for the header count what Enter in the body count box does below.
        SetFieldRows(KpTextBox2, KpGridW1)
    End Sub

    Private Sub KpTextBox3_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then SetFieldRows(KpTextBox3, KpGridW2)
    End Sub

    ' The field picker keeps its list on the entry that starts with the typed text, the one Enter stores.
    Private Sub PickTyped(ByVal L As KPListDefault)
        ' FindString gives the first entry starting with the text, ignoring case, or -1.
        Dim I As Integer = L.ListBox1.FindString(Trim(L.TextBox1.Text))
        ' Empty text or no match leaves the current selection as it is.
        If I >= 0 And Trim(L.TextBox1.Text) <> "" Then L.ListBox1.SelectedIndex = I
    End Sub

    Private Sub txtColumns_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        PickTyped(txtColumns)
    End Sub

    Private Sub txtColumns2_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        PickTyped(txtColumns2)
    End Sub

    ' Enter stores the width and moves to the row's alignment; Escape leaves the cell as it was.
    Private Sub WidthKey(ByVal Box As KPTextBox, ByVal G As KPGridW, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Escape hides the editor without writing the cell.
        If e.KeyCode = Keys.Escape Then Box.Visible = False : G.Focus() : Exit Sub
        If e.KeyCode <> Keys.Enter Then Exit Sub
        ' The key press is suppressed so Enter is not handled again by the box or the grid behind
        ' it.
        e.SuppressKeyPress = True
        EnterKey_NotValid = True
        ' Val keeps the leading number, so "12mm" stores 12 and text without a number stores 0.
        G.Grid.Rows(G.Grid.CurrentRow.Index).Cells(GrdTag_Width).Value = Val(Box.TextBox1.Text)
        Box.Visible = False
        ' The cursor moves along the same row to its alignment cell.
        G.Grid.CurrentCell = G.Grid.Rows(G.Grid.CurrentRow.Index).Cells(GrdTag_AlignMent)
        G.Focus()
    End Sub

    Private Sub txtWidth_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        WidthKey(txtWidth, KpGridW1, e)
    End Sub

    Private Sub txtWidth2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        WidthKey(txtWidth2, KpGridW2, e)
    End Sub

    ' Enter stores the alignment and moves to the next row's field, or to Save after the last counted row.
    Private Sub AlignKey(ByVal L As KPListDefault, ByVal G As KPGridW, ByVal Count As KPTextBox, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then L.Visible = False : G.Focus() : Exit Sub
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        EnterKey_NotValid = True
        ' The alignment is stored as the picker's text, without being checked against its list.
        G.Grid.Rows(G.Grid.CurrentRow.Index).Cells(GrdTag_AlignMent).Value = L.TextBox1.Text
        L.Visible = False
        ' With a count of 3, Enter on row index 2 gives 3 >= 3 and goes to Save; on rows 0 and 1
        ' it moves down to the next row's field.
        If G.Grid.CurrentRow.Index + 1 >= Val(Count.TextBox1.Text) Then
            CmdConfigure.Focus()
        Else
            G.Grid.CurrentCell = G.Grid.Rows(G.Grid.CurrentRow.Index + 1).Cells(GrdTag_Column)
            G.Focus()
        End If
    End Sub

    Private Sub txtAlignment_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        AlignKey(txtAlignment, KpGridW1, KpTextBox2, e)
    End Sub

    Private Sub txtAlignment2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        AlignKey(txtAlignment2, KpGridW2, KpTextBox3, e)
    End Sub

    ' Save: the structure's settings into its Master1 row and its fields into atComposite.
    Private Sub CmdConfigure_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Code As Long = StructureCode()
        ' Code 0 means the name in the list matches no structure.
        If Code = 0 Then MsgBox("Select Structure ...", MsgBoxStyle.Information) : KpListBox1.Focus() : Exit Sub
        ' Only the header count is checked here; the body count is used as typed.
        If Val(KpTextBox2.TextBox1.Text) < 1 Or Val(KpTextBox2.TextBox1.Text) > 20 Then MsgBox("No. of Fields should be 1 to 20 ...", MsgBoxStyle.Information) : KpTextBox2.Focus() : Exit Sub
        ' The body part is saved only while the body grid is shown; otherwise T4 is stored empty,
        ' V2 as 0, and no body rows are written.
        Dim Body As Boolean = KpGridW2.Visible
        ' Only the structure type with exactly this text keeps the delimiter choice in T2, and its
        ' fields are saved with width 0.
        Dim Separated As Boolean = (KpListDefault1.TextControl = "Seperator Components")
        ' T3 keeps the delimiter text only while its box is shown.
        GlobalConstant.KP_Query("Update Master1 Set T1 = ?, T2 = ?, T3 = ?, T4 = ?, V1 = ?, V2 = ? Where Code = ?", 1, KpListDefault1.TextControl, IIf(Separated, KpListDefault2.TextControl, ""), IIf(KpTextBox1.Visible, KpTextBox1.TextBox1.Text, ""), IIf(Body, KpTextBox4.TextBox1.Text, ""), Val(KpTextBox2.TextBox1.Text), IIf(Body, Val(KpTextBox3.TextBox1.Text), 0), Code)
        ' All of the structure's field rows are deleted and then written again from the grids, so
        ' a field cleared on screen leaves the table too.
        GlobalConstant.KP_Query("Delete From atComposite Where FCode = ?", 1, Code)
        ' SrNo runs on from header to body, so every header field gets a lower D2 than any body
        ' field.
        Dim SrNo As Integer = 0
        For Each Part As Object() In New Object() {New Object() {"H", KpGridW1, KpTextBox2}, New Object() {"B", KpGridW2, KpTextBox3}}
            If Part(0) = "B" And Not Body Then Exit For
            Dim G As KPGridW = Part(1)
            ' Rows are read up to the entered count, but never past the grid's last row.
            For R As Integer = 0 To Math.Min(Val(CType(Part(2), KPTextBox).TextBox1.Text), G.Grid.RowCount) - 1
                Dim Fld As String = G.Grid.Rows(R).Cells(GrdTag_Column).Value & ""
                ' Blank field rows are skipped without using a number: header rows "A", "", "C"
                ' are saved as D2 1 and 2.
                If Fld = "" Then Continue For
                SrNo += 1
                ' C3, the padding, is always written empty.
                GlobalConstant.KP_Query("Insert Into atComposite (FCode, D2, C4, C1, D1, C2, C3) Values (?, ?, ?, ?, ?, ?, ?)", 1, Code, SrNo, Part(0), Fld, IIf(Separated, 0, Val(G.Grid.Rows(R).Cells(GrdTag_Width).Value & "")), G.Grid.Rows(R).Cells(GrdTag_AlignMent).Value & "", "")
            Next
        Next
        MsgBox("Composite Structure Saved ...", MsgBoxStyle.Information)
        KpListBox1.Focus()
    End Sub
End Class
