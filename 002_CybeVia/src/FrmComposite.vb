''' <summary>
''' Collects, in two parallel grids, rows of column name, width and alignment, each cell edited
''' through an overlay picker control laid over it. Typing or pressing Enter in a KpGridW1 cell
''' shows txtColumns, txtAlignment or txtWidth on that cell, and KpGridW2 does the same with the
''' ...2 pickers. Enter in a column picker writes its selection back and moves on, and the row
''' counts typed in KpTextBox2 and KpTextBox3 decide when focus jumps to CmdConfigure. SetCompoNents
''' fills both column pickers from letter names or PrintCategory field names, chosen by P_R1 and
''' P_BaCdeType, which must be set before it runs. Saved entries come from master1 rows of type
''' 1102, and that list is reloaded after FrmAddNew closes.
''' </summary>
Public Class FrmComposite
    ''' <summary>
    ''' Read only by SetCompoNents to pick the PrintCategory query; only the three exact strings in
    ''' the trailing comment produce one.
    ''' </summary>
    Public P_BaCdeType As String     '  Item Master Based /Account Master Based/Inventory Voucher Based
    ''' <summary>
    ''' A value of 2 makes SetCompoNents offer letter names instead of database fields; a value of 1
    ''' makes the column keypress handlers follow the sent space with a backspace.
    ''' </summary>
    Public P_R1 As Long

    Dim P_First As Boolean
    ''' <summary>
    ''' Grid column indexes shared by both grids: 0 holds the column name, 1 the width and 2 the
    ''' alignment. The Enter navigation only searches forward as far as GrdTag_AlignMent.
    ''' </summary>
    Dim GrdTag_Column As Integer = 0
    Dim GrdTag_Width As Integer = 1
    Dim GrdTag_AlignMent As Integer = 2
    Dim GrdTag_ColumnCount As Integer = 3
    ''' <summary>
    ''' Set to True each time a grid keypress opens an overlay editor; nothing in this form sets it
    ''' back.
    ''' </summary>
    Dim P_Bool As Boolean = False

    ''' <summary>
    ''' These handlers are attached only after InitializeComponent, because the controls must exist
    ''' first; the remaining handlers are bound through Handles clauses.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf FrmComposite_Load
        AddHandler KpListBox1.Text_KeyDown, AddressOf KpListBox1_Me_KeyDown
        AddHandler txtWidth.Text_KeyDown, AddressOf txtWidth_Text_KeyDown
        AddHandler txtAlignment.Text_KeyDown, AddressOf txtAlignment_Text_KeyDown
        AddHandler txtColumns.Text_Change, AddressOf txtColumns_Text_Change
        AddHandler Button6.Click, AddressOf Button6_Click
        AddHandler CmdConfigure.Click, AddressOf CmdConfigure_Click
        AddHandler KpTextBox3.Text_KeyDown, AddressOf KpTextBox3_Text_KeyDown
        AddHandler txtWidth2.Text_KeyDown, AddressOf txtWidth2_Text_KeyDown
        AddHandler txtColumns2.Text_Change, AddressOf txtColumns2_Text_Change
        AddHandler txtAlignment2.Text_KeyDown, AddressOf txtAlignment2_Text_KeyDown
    End Sub

    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Dispose()
    End Sub
    Private Sub CmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdQuit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Form-level shortcuts: F2 runs Configure and Escape quits. They reach here from a focused
    ''' child control only when the form's KeyPreview is on.
    ''' </summary>
    Private Sub FrmComposite_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then Call CmdConfigure_Click(sender, e)
        If (e.KeyCode = Keys.Escape) Then Call CmdQuit_Click(sender, e)

    End Sub
    Private Function GetVal(ByVal P_Val As Object) As String
        ' Turns a database null into an empty string so that string code never sees DBNull.
        If IsDBNull(P_Val) Then Return "" Else Return CStr(P_Val)
    End Function
    ''' <summary>
    ''' Rebuilds the lists of both column pickers so they always hold the same names in the same
    ''' order, and resets their typed text.
    ''' </summary>
    Private Sub SetCompoNents()
        txtColumns.ListBox1.Items.Clear()
        txtColumns2.ListBox1.Items.Clear()
        txtColumns.TextControl = ""
        txtColumns2.TextControl = ""
        ' The letter branch needs no database access.
        If Val(P_R1) = 2 Then
            txtColumns.LoadListOnly = True
            Dim I As Short
            ' First pass adds the 26 single letters A through Z.
            I = Asc("A")
            Do
                txtColumns.ListBox1.Items.Add(ChrW(I))
                txtColumns2.ListBox1.Items.Add(ChrW(I))
                I = I + 1
            Loop Until I > Asc("Z")

            ' The outer letter stops at Asc("Z") - 17 = 73, which is "I", so the pairs run AA
            ' through IZ: 9 × 26 = 234 entries after the 26 singles, 260 in all.
            I = Asc("A")
            Do
                Dim J As Short
                J = Asc("A")
                Do
                    txtColumns.ListBox1.Items.Add(ChrW(I) & ChrW(J))
                    txtColumns2.ListBox1.Items.Add(ChrW(I) & ChrW(J))
                    J = J + 1
                Loop Until J > Asc("Z")
                I = I + 1
            Loop Until I > Asc("Z") - 17

        Else

            ' Only txtColumns gets LoadListOnly, in this branch and the letter branch alike;
            ' txtColumns2 keeps whatever its designer setting is.
            txtColumns.LoadListOnly = True
            txtColumns.ListBox1.Items.Clear()
            Dim rs As New ADODB.Recordset
            Dim str As String = ""
            ' Item and Account bases limit the list to their own category plus 'Company Fields';
            ' the inventory basis takes every category. Any other P_BaCdeType leaves str empty.
            If P_BaCdeType = "Item Master Based" Then
                str = " Select   FieldName    from PrintCategory Where    TiTle  In( 'Item', 'Company Fields')    Order By  FieldName"
            ElseIf P_BaCdeType = "Account Master Based" Then
                str = " Select   FieldName    from PrintCategory Where    TiTle  In( 'Account', 'Company Fields')    Order By  FieldName"
            ElseIf P_BaCdeType = "Inventory Voucher Based" Then
                str = " Select   FieldName    from PrintCategory     Order By  FieldName"
            End If
            ' Runs on the shared KP_Conn connection, and the recordset is closed once both lists
            ' are filled.
            rs.Open(str, KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockBatchOptimistic)

            ' Each FieldName goes to both pickers inside the same loop step, which keeps the two
            ' lists identical in the query's name order.
            Do While Not rs.EOF
                txtColumns.ListBox1.Items.Add(rs.Fields("FieldName").Value.ToString)
                txtColumns2.ListBox1.Items.Add(rs.Fields("FieldName").Value.ToString)
                rs.MoveNext()
            Loop
            rs.Close()

        End If
    End Sub
    Private Sub KPE_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim P_Str As KPListDefault = CType(sender, KPListDefault)

    End Sub
    ''' <summary>
    ''' Replaces the sender's list with the three alignment choices. The sender must be a
    ''' KPListDefault or the CType throws.
    ''' </summary>
    Private Sub KPA_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim P_Str As KPListDefault = CType(sender, KPListDefault)
        P_Str.ListBox1.Items.Clear()
        P_Str.ListBox1.Items.Add("Left")
        P_Str.ListBox1.Items.Add("Center")
        P_Str.ListBox1.Items.Add("Right")
    End Sub

    ''' <summary>
    ''' Opens FrmAddNew modally as an entry screen for master type 1102. The two properties are set
    ''' on its default instance before ShowDialog so that the dialog sees them when it loads.
    ''' </summary>
    Private Sub PickBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PickBackColor.Click
        FrmAddNew.P_MasterType = 1102
        FrmAddNew.P_InputMode = 1
        FrmAddNew.ShowDialog(Me)
        ' Runs only after the dialog closes, so anything it just saved shows up in KpListBox1,
        ' whose query filters on the same 1102.
        ShowList()
        KpListBox1.Focus()

    End Sub

    ''' <summary>
    ''' The delimiter text box and its label are shown only while this option is checked.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        If CType(sender, System.Windows.Forms.RadioButton).Checked Then
            KpTextBox1.Visible = True
            lblDelimeter.Visible = True
        Else
            KpTextBox1.Visible = False
            lblDelimeter.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Only the text box is toggled here, opposite to this button's state; lblDelimeter keeps
    ''' whatever RadioButton4's handler last set.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        If Not CType(sender, System.Windows.Forms.RadioButton).Checked Then
            KpTextBox1.Visible = True
        Else
            KpTextBox1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Handles a key on KpGridW1. Enter on an empty column-name or alignment cell opens that cell's
    ''' picker. Every other case moves to the next visible editable cell, the next row, or
    ''' CmdConfigure after the last counted row.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim I, cl, I1 As Integer
        ' Len of an unset cell value is 0, so both empty and never-filled cells open the picker.
        ' If the cell already has a value, Enter falls through to the navigation below instead.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Column And e.KeyCode = Keys.Enter _
                                                                 And Len(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Column).Value) = 0 Then

            txtColumns.TextBox1.Text = ""

            txtColumns.TextBox1.SelectionStart = 1
            ' Cell rectangles are relative to the inner Grid. Adding KpGridW1's Left and Top maps
            ' them into the coordinates of KpGridW1's container, so the picker lands exactly over
            ' the cell.
            txtColumns.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtColumns.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtColumns.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtColumns.Visible = True
            txtColumns.Focus()

            ' Lets the focus change finish before the caret is placed and keys are sent; SendKeys
            ' goes to whichever control has focus at that moment.
            Application.DoEvents()
            txtColumns.TextBox1.SelectionStart = 1
            ' A space and then a backspace give the focused picker an edit that leaves its text
            ' empty. This is skipped when its list has no items.
            If txtColumns.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If

            ' Sets the shared EnterKey_NotValid flag before returning. The picker's own Enter
            ' handler sets it again when the value is committed.
            EnterKey_NotValid = True
            Application.DoEvents()
            Exit Sub

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AlignMent And e.KeyCode = Keys.Enter _
                                                                 And Len(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AlignMent).Value) = 0 Then
            txtAlignment.TextBox1.Text = ""
            txtAlignment.TextBox1.SelectionStart = 1
            txtAlignment.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtAlignment.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtAlignment.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtAlignment.Visible = True
            txtAlignment.Focus()
            Application.DoEvents()
            txtAlignment.TextBox1.SelectionStart = 1
            If txtAlignment.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            EnterKey_NotValid = True
            Application.DoEvents()
            Exit Sub

        End If
        ' Finds the next visible cell to the right, up to the alignment column. Example: on column
        ' 0 with width visible, I1 = 1 is visible, so cl = 1 and the loop exits with I1 = 1. On
        ' column 2 the loop never runs, so cl stays 2 and I1 ends at 3.
        cl = KpGridW1.Grid.CurrentCell.ColumnIndex
        For I1 = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To GrdTag_AlignMent
            If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(I1).Visible Then
                cl = I1
                Exit For
            End If
        Next
        If e.KeyCode = Keys.Enter Then
            ' When the width column is hidden, a row holds only a column name, so Enter goes
            ' straight down a row. It goes to CmdConfigure once the row count in KpTextBox2 is
            ' reached.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Column And (Not (KpGridW1.Grid.Columns(GrdTag_Width).Visible)) Then
                ' Row indexes are zero-based. With KpTextBox2 holding "3", row index 2 gives 2 + 1
                ' = 3 and counts as the last row.
                If KpGridW1.Grid.CurrentRow.Index + 1 = Val(KpTextBox2.TextBox1.Text) Then
                    CmdConfigure.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Column)
                    KpGridW1.Focus()
                End If
                Exit Sub

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex <> cl Then
                ' I1 is safe to use here because the loop exited early exactly when cl changed,
                ' which leaves I1 equal to cl.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(I1)
            ElseIf KpGridW1.Grid.CurrentRow.Index + 1 = Val(KpTextBox2.TextBox1.Text) Then
                ' On the last counted row, focus moves on to CmdConfigure only when the row below
                ' has no column name. Otherwise editing continues into that row.
                If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Column).Value = Nothing Then
                    CmdConfigure.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Column)
                End If
                Exit Sub
            Else
                ' Past the last visible column of a row that is not the last one, Enter wraps to
                ' column 0 of the next row.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Column)
            End If


        End If
        ' Every path that reaches here, non-Enter keys included, marks the key as handled. The
        ' early exits above skip this.
        e.Handled = True


    End Sub
    ''' <summary>
    ''' Typing a character in a KpGridW1 cell opens the picker for that column over the cell and
    ''' seeds it with the typed character.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Column Then
            P_Bool = True

            txtColumns.TextBox1.SelectionStart = 1
            txtColumns.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtColumns.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtColumns.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtColumns.Visible = True
            txtColumns.Focus()

            Application.DoEvents()
            ' The text is set only after DoEvents has let the picker take focus, and the caret is
            ' placed after the single seeded character.
            txtColumns.TextBox1.Text = CStr(e.KeyChar)
            txtColumns.TextBox1.SelectionStart = 1
            If txtColumns.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                ' The sent space is taken back with a backspace only when P_R1 is 1. For other
                ' values the space stays after the typed character.
                If Val(P_R1) = 1 Then SendKeys.Send("{backspace}")
                ' The short sleep and DoEvents give the queued keys time to be processed before
                ' the handler returns.
                System.Threading.Thread.Sleep(2)
                Application.DoEvents()
            End If
            EnterKey_NotValid = True
            Application.DoEvents()
            Exit Sub

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AlignMent Then
            P_Bool = True
            txtAlignment.TextBox1.SelectionStart = 1

            txtAlignment.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtAlignment.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtAlignment.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtAlignment.Visible = True
            txtAlignment.Focus()
            ' Unlike the column branch, no DoEvents runs before seeding. The text is written again
            ' after the space is queued, and the queued keys are only processed at the DoEvents
            ' below.
            txtAlignment.TextBox1.Text = CStr(e.KeyChar)
            txtAlignment.TextBox1.SelectionStart = 1
            If txtAlignment.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                txtAlignment.TextBox1.Text = CStr(e.KeyChar)
            End If
            EnterKey_NotValid = True
            Application.DoEvents()
            Exit Sub

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Width Then
            P_Bool = True
            txtWidth.TextBox1.SelectionStart = 1

            txtWidth.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtWidth.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtWidth.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtWidth.Visible = True
            txtWidth.Focus()
            ' Only a numeric character seeds the width editor. For example "7" starts it at "7",
            ' while "a" opens it empty. No keys are sent for this editor.
            If IsNumeric(e.KeyChar) Then

                txtWidth.TextBox1.Text = CStr(e.KeyChar)
            Else
                txtWidth.TextBox1.Text = ""
            End If
            txtWidth.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
            Exit Sub


        End If
    End Sub

    ''' <summary>
    ''' Handles keys in KpGridW1's column picker. Enter commits the choice and advances, and Escape
    ''' is ignored here.
    ''' </summary>
    Private Sub txtColumns_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtColumns.Text_KeyDown
        If e.KeyCode = Keys.Escape Then Exit Sub
        ' Backspace on an already empty picker is swallowed so it does nothing further.
        If e.KeyCode = Keys.Back And txtColumns.TextBox1.Text.Length = 0 Then
            e.SuppressKeyPress = True
            Exit Sub
        End If


        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            EnterKey_GridList = True
            ' The cell gets the list's selected item text, not the typed text, so a selection must
            ' exist for a name to be stored.
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Column).Value = txtColumns.ListBox1.Text
            txtColumns.Visible = False
            KpGridW1.Focus()
            ' The two DoEvents let the picker hide and the grid regain focus before CurrentCell is
            ' changed.
            Application.DoEvents()
            Application.DoEvents()
            ' With widths hidden, the same last-row rule as the grid's Enter handler applies,
            ' checked against KpTextBox2. With widths shown, focus moves to the width cell of the
            ' same row.
            If (Not KpGridW1.Grid.Columns(GrdTag_Width).Visible) Then
                If KpGridW1.Grid.CurrentRow.Index + 1 = Val(KpTextBox2.TextBox1.Text) Then
                    CmdConfigure.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Column)
                    KpGridW1.Focus()
                End If
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Width)
                KpGridW1.Focus()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Replaces the list with the two component modes.
    ''' </summary>
    Private Sub KpListDefault1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListDefault1.Load
        KpListDefault1.ListBox1.Items.Clear()
        KpListDefault1.ListBox1.Items.Add("Fixed Width Component")
        KpListDefault1.ListBox1.Items.Add("Seperator Components")
    End Sub

    ''' <summary>
    ''' Replaces the list with the two delimiter modes.
    ''' </summary>
    Private Sub KpListDefault2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListDefault2.Load
        KpListDefault2.ListBox1.Items.Clear()
        KpListDefault2.ListBox1.Items.Add("Enter Key As Delimeter")
        KpListDefault2.ListBox1.Items.Add("Configured Delimeter")
    End Sub

    Private Sub KpListDefault1_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpListDefault1.Text_KeyDown
        ' Enter re-runs SetControls with the current choice.
        If e.KeyCode = Keys.Enter Then SetControls()

    End Sub

    ''' <summary>
    ''' Enter re-runs SetControls, the same as for the component mode list.
    ''' </summary>
    Private Sub KpListDefault2_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpListDefault2.Text_KeyDown
        If e.KeyCode = Keys.Enter Then SetControls()
    End Sub

    Private Sub KpTextBox2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpTextBox2.Load

    End Sub

    Private Sub KpTextBox2_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpTextBox2.Text_KeyDown
        ' KpTextBox2's numeric value is also the row count that KpGridW1's navigation checks;
        ' Enter here calls MaxLabels.
        If e.KeyCode = Keys.Enter Then MaxLabels()

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Me.Close()
    End Sub
    Private Sub txtWidth_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWidth.Load

    End Sub

    Private Sub txtAlignment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAlignment.Load

    End Sub

    ''' <summary>
    ''' Same Enter handling as KpGridW1_RowColEnter, but with the ...2 pickers and KpTextBox3 as the
    ''' row count. Both grids end on the same CmdConfigure button.
    ''' </summary>
    Private Sub KpGridW2_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW2.RowColEnter
        Dim I, cl, I1 As Integer
        If KpGridW2.Grid.CurrentCell.ColumnIndex = GrdTag_Column And e.KeyCode = Keys.Enter _
                                                                 And Len(KpGridW2.Grid.Rows.Item(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_Column).Value) = 0 Then

            txtColumns2.TextBox1.Text = ""

            txtColumns2.TextBox1.SelectionStart = 1
            txtColumns2.Left = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Left + KpGridW2.Left
            txtColumns2.Top = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Top + KpGridW2.Top
            txtColumns2.Width = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Width
            txtColumns2.Visible = True
            txtColumns2.Focus()

            Application.DoEvents()
            txtColumns2.TextBox1.SelectionStart = 1
            If txtColumns2.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If

            EnterKey_NotValid = True
            Application.DoEvents()
            Exit Sub

        ElseIf KpGridW2.Grid.CurrentCell.ColumnIndex = GrdTag_AlignMent And e.KeyCode = Keys.Enter _
                                                                 And Len(KpGridW2.Grid.Rows.Item(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_AlignMent).Value) = 0 Then
            txtAlignment2.TextBox1.Text = ""
            txtAlignment2.TextBox1.SelectionStart = 1
            txtAlignment2.Left = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Left + KpGridW2.Left
            txtAlignment2.Top = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Top + KpGridW2.Top
            txtAlignment2.Width = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Width
            txtAlignment2.Visible = True
            txtAlignment2.Focus()
            Application.DoEvents()
            txtAlignment2.TextBox1.SelectionStart = 1
            If txtAlignment2.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            EnterKey_NotValid = True
            Application.DoEvents()
            Exit Sub

        End If
        cl = KpGridW2.Grid.CurrentCell.ColumnIndex
        For I1 = KpGridW2.Grid.CurrentCell.ColumnIndex + 1 To GrdTag_AlignMent
            If KpGridW2.Grid.Rows.Item(KpGridW2.Grid.CurrentRow.Index).Cells(I1).Visible Then
                cl = I1
                Exit For
            End If
        Next
        If e.KeyCode = Keys.Enter Then
            If KpGridW2.Grid.CurrentCell.ColumnIndex = GrdTag_Column And (Not (KpGridW2.Grid.Columns(GrdTag_Width).Visible)) Then
                ' Val of KpTextBox3's text; a non-numeric entry gives 0, and no row index + 1
                ' equals 0.
                If KpGridW2.Grid.CurrentRow.Index + 1 = Val(KpTextBox3.TextBox1.Text) Then
                    CmdConfigure.Focus()
                Else
                    KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows.Item(KpGridW2.Grid.CurrentRow.Index + 1).Cells(GrdTag_Column)
                    KpGridW2.Focus()
                End If
                Exit Sub

            ElseIf KpGridW2.Grid.CurrentCell.ColumnIndex <> cl Then
                KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows.Item(KpGridW2.Grid.CurrentRow.Index).Cells(I1)
            ElseIf KpGridW2.Grid.CurrentRow.Index + 1 = Val(KpTextBox3.TextBox1.Text) Then
                If KpGridW2.Grid.Rows.Item(KpGridW2.Grid.CurrentRow.Index + 1).Cells(GrdTag_Column).Value = Nothing Then
                    CmdConfigure.Focus()
                Else
                    KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows.Item(KpGridW2.Grid.CurrentRow.Index + 1).Cells(GrdTag_Column)
                End If
                Exit Sub
            Else
                KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows.Item(KpGridW2.Grid.CurrentRow.Index + 1).Cells(GrdTag_Column)
            End If


        End If
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Same keypress handling as KpGridW1_RowColKeyPress, including the P_R1 = 1 backspace rule,
    ''' applied to KpGridW2 and its ...2 editors.
    ''' </summary>
    Private Sub KpGridW2_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW2.RowColKeyPress
        If KpGridW2.Grid.CurrentCell.ColumnIndex = GrdTag_Column Then
            P_Bool = True

            txtColumns2.TextBox1.SelectionStart = 1
            txtColumns2.Left = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Left + KpGridW2.Left
            txtColumns2.Top = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Top + KpGridW2.Top
            txtColumns2.Width = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Width
            txtColumns2.Visible = True
            txtColumns2.Focus()

            Application.DoEvents()
            txtColumns2.TextBox1.Text = CStr(e.KeyChar)
            txtColumns2.TextBox1.SelectionStart = 1
            If txtColumns2.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                If Val(P_R1) = 1 Then SendKeys.Send("{backspace}")
                System.Threading.Thread.Sleep(2)
                Application.DoEvents()
            End If
            EnterKey_NotValid = True
            Application.DoEvents()
            Exit Sub

        ElseIf KpGridW2.Grid.CurrentCell.ColumnIndex = GrdTag_AlignMent Then
            P_Bool = True
            txtAlignment2.TextBox1.SelectionStart = 1

            txtAlignment2.Left = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Left + KpGridW2.Left
            txtAlignment2.Top = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Top + KpGridW2.Top
            txtAlignment2.Width = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Width
            txtAlignment2.Visible = True
            txtAlignment2.Focus()
            txtAlignment2.TextBox1.Text = CStr(e.KeyChar)
            txtAlignment2.TextBox1.SelectionStart = 1
            If txtAlignment2.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                txtAlignment2.TextBox1.Text = CStr(e.KeyChar)
            End If
            EnterKey_NotValid = True
            Application.DoEvents()
            Exit Sub

        ElseIf KpGridW2.Grid.CurrentCell.ColumnIndex = GrdTag_Width Then
            P_Bool = True
            txtWidth2.TextBox1.SelectionStart = 1

            txtWidth2.Left = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Left + KpGridW2.Left
            txtWidth2.Top = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Top + KpGridW2.Top
            txtWidth2.Width = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Width
            txtWidth2.Visible = True
            txtWidth2.Focus()
            If IsNumeric(e.KeyChar) Then

                txtWidth2.TextBox1.Text = CStr(e.KeyChar)
            Else
                txtWidth2.TextBox1.Text = ""
            End If
            txtWidth2.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
            Exit Sub


        End If
    End Sub
    ''' <summary>
    ''' Same commit-and-advance logic as txtColumns_Text_KeyDown, writing into KpGridW2 and counting
    ''' rows against KpTextBox3.
    ''' </summary>
    Private Sub txtColumns2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtColumns2.Text_KeyDown
        If e.KeyCode = Keys.Escape Then Exit Sub
        If e.KeyCode = Keys.Back And txtColumns2.TextBox1.Text.Length = 0 Then
            e.SuppressKeyPress = True
            Exit Sub
        End If


        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            EnterKey_GridList = True
            KpGridW2.Grid.Rows.Item(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_Column).Value = txtColumns2.ListBox1.Text
            txtColumns2.Visible = False
            KpGridW2.Focus()
            Application.DoEvents()
            Application.DoEvents()
            If (Not KpGridW2.Grid.Columns(GrdTag_Width).Visible) Then
                If KpGridW2.Grid.CurrentRow.Index + 1 = Val(KpTextBox3.TextBox1.Text) Then
                    CmdConfigure.Focus()
                Else
                    KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows.Item(KpGridW2.Grid.CurrentRow.Index + 1).Cells(GrdTag_Column)
                    KpGridW2.Focus()
                End If
            Else
                KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows.Item(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_Width)
                KpGridW2.Focus()
            End If
        End If
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub
    ' The saved composite structures (masters of type 1102) in KpListBox1's list, as FrmMainBarCode lists its formats.
    Private Sub ShowList()
        ' Loads names already ordered by the query; the list is cleared first so that repeated
        ' calls do not duplicate entries.
        Dim P_Recordset As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("Select name From master1 Where MasterType=1102 Order By Name", 1)
        KpListBox1.ListBox1.Items.Clear()
        ' Each Name value is added as returned from the recordset, one item per master1 row.
        While P_Recordset.EOF = False
            KpListBox1.ListBox1.Items.Add(P_Recordset.Fields("Name").Value)
            P_Recordset.MoveNext()
        End While
    End Sub
End Class
