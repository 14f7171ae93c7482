''' <summary>
''' Lets a user define a serial-number structure as an ordered list of components and save it under
''' a name. Each component has a character width, a pad character and an alignment. On Load the
''' four-column grid is set up and filled either from a stored structure, when ModMasterCode is
''' positive, or with a date-based default chosen by Frequecy. A key typed in a grid cell opens a
''' floating picker or text box over that cell, and the editor's Enter handler writes the value back
''' and moves to the next cell. Save checks the name, requires AUTO_NUM to be present and last, asks
''' for confirmation, then passes the rows up to the first empty one to SaveAllMaster as a
''' MasterDetails record.
''' </summary>
Public Class frmConfigSerialNoStructure
    ''' <summary>
    ''' True only between MouseDown and MouseUp on the title label, so MouseMove moves the form only
    ''' while the button is held.
    ''' </summary>
    Dim drag As Boolean
    ''' <summary>
    ''' Offset of the cursor from the form's top-left corner at the start of a drag, so the form
    ''' keeps the grab point under the cursor instead of jumping its corner to it.
    ''' </summary>
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' When True for a new entry, a successful save returns the name through Master_F3 and closes
    ''' the form instead of clearing it for another entry.
    ''' </summary>
    Public Master_F3New As Boolean
    ''' <summary>
    ''' Zero means a new structure; a positive code loads that stored structure on Load, is written
    ''' into the saved record, and makes a successful save close the form.
    ''' </summary>
    Public ModMasterCode As Long
    ''' <summary>
    ''' Only "Yearly", "Monthly" and "Daily" are matched on Load, and only when ModMasterCode is
    ''' zero; any other value leaves the grid empty.
    ''' </summary>
    Public Frequecy As String

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Stores cursor position minus form position; for example, cursor at screen X 500 with the
        ' form's Left at 420 gives mousex 80. Each Point only carries the one coordinate that is
        ' read back.
        mousex = (New Point With {.X = Windows.Forms.Cursor.Position.X - Me.Left}).X
        mousey = (New Point With {.Y = Windows.Forms.Cursor.Position.Y - Me.Top}).Y
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Dim point As New Point
            point.X = Windows.Forms.Cursor.Position.X
            point.Y = Windows.Forms.Cursor.Position.Y
            ' Subtracting the stored offset keeps the grab point under the cursor: cursor X 600
            ' with mousex 80 puts the form's Left at 520.
            point.X = point.X - mousex
            point.Y = point.Y - mousey
            Me.Top = point.Y
            Me.Left = point.X
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        ' Clearing the flag here is what stops later MouseMove events from moving the form.
        drag = False
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Every failed check re-enables cmdSave and exits before anything is saved, so the user
        ' can correct the entry and try again.
        If Len(Trim(txtName.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If

        Dim i As Integer
        Dim AutoNoFind As Boolean = False
        ' Scans only up to the first row whose component cell is empty, so an AUTO_NUM placed
        ' after a gap is not seen and is reported as missing.
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then Exit For
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "AUTO_NUM" Then AutoNoFind = True

        Next
        If AutoNoFind = False Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Invalid Structure. Missing Auto Number component."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If

        ' The loop leaves i at the first empty row, or at Rows.Count when no row is empty, so i -
        ' 1 is the last filled row. The check above guarantees that row 0 is filled, so i is at
        ' least 1 here.
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then Exit For
        Next
        ' Example: rows YEAR, AUTO_NUM, then an empty row give i = 2, and row 1 passes. Rows
        ' MONTH, AUTO_NUM, YEAR fail because row 2 is YEAR.
        If KpGridW1.Grid.Rows(i - 1).Cells(0).Value <> "AUTO_NUM" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Auto No. component must be last component of structure."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If

        ' YesNoClick is reset before the dialog opens; afterwards a value of 0 or 27 is treated as
        ' a refusal and nothing is saved.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Master ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()

        If YesNoClick = 0 Or YesNoClick = 27 Then
            cmdSave.Enabled = True
            Exit Sub
        End If
        ' Both buttons stay disabled while the save runs, and the F2 shortcut checks
        ' cmdSave.Enabled, so F2 cannot start a second save meanwhile.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False

        Dim MasterEntry As New GlobalConstant.MasterDetails()

        MasterEntry.Code = ModMasterCode
        MasterEntry.Name = txtName.TextBox1.Text

        ' The same first-empty-row rule used in validation decides which rows are saved. ReDim
        ' Preserve sizes the array to i + 2 slots, so after the loop one unfilled slot sits past
        ' the last component.
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then Exit For
            ReDim Preserve MasterEntry.udtItmSrNoGridStracture(i + 1)
            MasterEntry.udtItmSrNoGridStracture(i).Component = KpGridW1.Grid.Rows(i).Cells(0).Value
            MasterEntry.udtItmSrNoGridStracture(i).ChrWidth = KpGridW1.Grid.Rows(i).Cells(1).Value
            MasterEntry.udtItmSrNoGridStracture(i).PadChr = KpGridW1.Grid.Rows(i).Cells(2).Value
            MasterEntry.udtItmSrNoGridStracture(i).Alignment = KpGridW1.Grid.Rows(i).Cells(3).Value
        Next

        Call MasterStuctures.SaveAllMaster(MasterEntry, 131)
        ' Editing an existing structure closes the form and leaves the saved name in Master_AltM.
        If ModMasterCode > 0 Then
            Master_AltM = MasterEntry.Name
            Me.Close()
        Else
            ' A new entry opened with Master_F3New set returns its name through Master_F3 and
            ' clears the flag before closing.
            If Master_F3New = True Then
                Master_F3 = MasterEntry.Name
                Me.Master_F3New = False
                Me.Close()
            Else    ' Fresh new Master Entry
                ' Otherwise the form stays open for another entry. Only the name is cleared, so
                ' the grid still holds the structure just saved.
                txtName.TextBox1.Text = ""
                cmdSave.Enabled = True
                cmdQuit.Enabled = True
                txtName.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Escape closes the form and F2 runs the same save as the button. F2 is ignored while cmdSave
    ''' is disabled, which covers the time between confirmation and the end of a save.
    ''' </summary>
    Private Sub frmConfigSerialNoStructure_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        If e.KeyCode = Keys.F2 Then
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmConfigSerialNoStructure_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim r As DataGridViewRow
        txtName.Focus()
        ' The rest of the form addresses these four columns by index: 0 is the component, 1 the
        ' width, 2 the pad character and 3 the alignment.
        Me.KpGridW1.Grid.ColumnCount = 4
        KpGridW1.Grid.Columns(0).Name = "Component"
        KpGridW1.Grid.Columns(0).Width = 210
        KpGridW1.Grid.Columns(1).Name = "Chr Width"
        KpGridW1.Grid.Columns(1).Width = 80
        KpGridW1.Grid.Columns(2).Name = "PadChr"
        KpGridW1.Grid.Columns(2).Width = 80
        KpGridW1.Grid.Columns(3).Name = "Alignment"
        KpGridW1.Grid.Columns(3).Width = 120

        KpGridW1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' These are the only components the picker offers. Save requires AUTO_NUM, and the key
        ' handlers give DAY, MONTH, YEAR and AUTO_NUM fixed formats.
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

        ' The grid is fixed at ten rows, numbered 1 to 10 in their header cells, which limits a
        ' structure to ten components.
        KpGridW1.Grid.RowCount = 10
        For Each r In KpGridW1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next

        ' A stored structure is loaded first. The defaults below apply only when ModMasterCode is
        ' zero, so they never overwrite it.
        If ModMasterCode > 0 Then ModifyMaster_Load()

        ' Each default ends with AUTO_NUM at width 9, so it passes the save checks as it stands.
        ' The date parts use width 2, pad 0 and Right, the same values the component picker sets
        ' for them.
        If ModMasterCode = 0 And Frequecy = "Yearly" Then   'Year Structure
            KpGridW1.Grid.Rows(0).Cells(0).Value = "YEAR"
            KpGridW1.Grid.Rows(0).Cells(1).Value = 2
            KpGridW1.Grid.Rows(0).Cells(2).Value = 0
            KpGridW1.Grid.Rows(0).Cells(3).Value = "Right"

            KpGridW1.Grid.Rows(1).Cells(0).Value = "AUTO_NUM"
            KpGridW1.Grid.Rows(1).Cells(1).Value = 9
            KpGridW1.Grid.Rows(1).Cells(2).Value = 0
            KpGridW1.Grid.Rows(1).Cells(3).Value = "Right"
        End If
        If ModMasterCode = 0 And Frequecy = "Monthly" Then   'Month Structure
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
        If ModMasterCode = 0 And Frequecy = "Daily" Then   'Daily Structure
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

    End Sub

    ''' <summary>
    ''' Copies a stored structure into the grid row by row and stops at the first entry with no
    ''' component. The loop bound is UBound - 1, so the last slot of the array is never read.
    ''' </summary>
    Private Sub ModifyMaster_Load()
        Dim i As Integer
        Dim MasterEntry As MasterStuctures.udtItemSrNumberStracture
        MasterEntry = MasterStuctures.LoadMasterSrNumberStrature(ModMasterCode)

        txtName.TextBox1.Text = MasterEntry.Name
        For i = 0 To UBound(MasterEntry.gridSetting) - 1
            If MasterEntry.gridSetting(i).Component = Nothing Then Exit For
            KpGridW1.Grid.Rows(i).Cells(0).Value = MasterEntry.gridSetting(i).Component
            KpGridW1.Grid.Rows(i).Cells(1).Value = MasterEntry.gridSetting(i).ChrWidth
            KpGridW1.Grid.Rows(i).Cells(2).Value = MasterEntry.gridSetting(i).PadChr
            KpGridW1.Grid.Rows(i).Cells(3).Value = MasterEntry.gridSetting(i).Alignment
        Next

    End Sub

    ''' <summary>
    ''' Handles Enter in the pad-character editor. The editor's text is written into the current
    ''' cell, column 1 or 2, whichever is current, and RowColKeyPress opens this editor for column
    ''' 2. Suppressing the key keeps this Enter from reaching the key-press stage.
    ''' </summary>
    Private Sub KpTextBox1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPadChr.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            txtPadChr.Visible = False

            If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
                KpGridW1.Grid.CurrentCell.Value = txtPadChr.TextBox1.Text
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
                KpGridW1.Grid.CurrentCell.Value = txtPadChr.TextBox1.Text
            End If

            txtPadChr.Visible = False
            KpGridW1.Focus()

            ' After the value is committed, Enter moves one column to the right, or from the
            ' alignment column to the component cell of the next row.
            If e.KeyCode = Keys.Enter Then
                If Not KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridW1.Focus()
                Else
                    If KpGridW1.Grid.CurrentRow.Index <= 10 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                        KpGridW1.Focus()
                    End If
                End If
            End If

            ' DoEvents lets the pending focus and cell-change messages run before the handler
            ' returns.
            Application.DoEvents()

        End If
    End Sub

    ''' <summary>
    ''' Handles Enter in the component picker. The text box takes the list's selected item, so the
    ''' component stored in column 0 comes from the list rather than from the typed text.
    ''' </summary>
    Private Sub ListMethod_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMethod.Text_KeyDown

        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            ListMethod.TextBox1.Text = ListMethod.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
            KpGridW1.Grid.CurrentCell.Value = ListMethod.TextBox1.Text
            ListMethod.Visible = False
            KpGridW1.Focus()
            ' AUTO_NUM gets its default width only while the width is still empty, so picking it
            ' again keeps its width. Its pad and alignment, and the date parts' width, pad and
            ' alignment, are always set to their fixed values.
            ' Any other component always gets width 1 and Left, and its pad character is left
            ' alone. RowColKeyPress blocks typing into the fixed cells of AUTO_NUM and date rows,
            ' so these are the values those rows keep.
            If KpGridW1.Grid.CurrentCell.Value = "AUTO_NUM" Then
                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = 9
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "Right"
            ElseIf (KpGridW1.Grid.CurrentCell.Value = "DAY" Or KpGridW1.Grid.CurrentCell.Value = "MONTH" Or KpGridW1.Grid.CurrentCell.Value = "YEAR") Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = 2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "Right"
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = 1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "Left"

            End If

            ' The current cell is column 0 at this point, so Enter always moves on to the width
            ' cell of the same row.
            If e.KeyCode = Keys.Enter Then
                If Not KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then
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
    ''' Handles Enter in the alignment picker and writes the selected item into column 3. The
    ''' current cell is then column 3, so only the else branch runs: it moves to the next row's
    ''' component cell, or stays put on the last row.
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
                If Not KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridW1.Focus()
                Else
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
    ''' Hides the pad-character editor whenever a grid cell gains focus, so it doesn't stay over a
    ''' cell it is no longer editing.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        GridValueValid = False
        txtPadChr.Visible = False
    End Sub

    ''' <summary>
    ''' Enter on an empty component or alignment cell opens the matching picker over that cell;
    ''' Enter on any other cell just moves on. A filled component or alignment cell is not reopened
    ''' by Enter; typing a character in it does that, through RowColKeyPress.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value) = 0 Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            ListMethod.TextBox1.Text = ""
            ListMethod.TextBox1.SelectionStart = 1
            ' The cell's displayed rectangle is offset by the grid's position on the form so the
            ' picker covers the cell exactly; for example, a cell Left of 5 in a grid at Left 20
            ' gives a picker Left of 25.
            ListMethod.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMethod.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMethod.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMethod.Visible = True
            ListMethod.Focus()
            ListMethod.TextBox1.Text = ""
            ListMethod.TextBox1.SelectionStart = 1
            ' SendKeys queues a space keystroke, which goes to the picker because it now has
            ' focus.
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
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then
                If KpGridW1.Grid.CurrentRow.Index < KpGridW1.Grid.Rows.Count - 1 Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridW1.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Any key except Tab (9) and carriage return (13) opens an editor for the current column, with
    ''' the typed character as its first text. On DAY, MONTH and YEAR rows the width, pad and
    ''' alignment are locked; on AUTO_NUM rows the pad and alignment are locked but the width can
    ''' still be typed.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then Exit Sub


        ' The component picker opens for column 0 whatever the row's component is; the locks below
        ' only cover columns 1 to 3.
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

        ' The locks are checked before the width editor branch, so a locked width never opens
        ' txtNumber. Each lock shows a message and exits without opening any editor.
        If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "DAY" Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "MONTH" Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "YEAR") And KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Can't Change !"
            frmMsgOk.lblMsg.Text = "Component Width can not be changed."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        ElseIf (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "AUTO_NUM" Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "DAY" Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "MONTH" Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "YEAR") And KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Can't Change !"
            frmMsgOk.lblMsg.Text = "Component PadChr can not be changed."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub

        ElseIf (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "AUTO_NUM" Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "DAY" Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "MONTH" Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "YEAR") And KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Can't Change !"
            frmMsgOk.lblMsg.Text = "Component Alignment can not be changed."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then

            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
        ' These later checks run only when no lock branch exited. The current cell has a single
        ' column, so at most one editor opens.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then

            txtPadChr.TextBox1.SelectionStart = 1
            txtPadChr.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtPadChr.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtPadChr.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtPadChr.Visible = True
            txtPadChr.Focus()
            txtPadChr.TextBox1.Text = e.KeyChar
            txtPadChr.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        ' The alignment picker opens with the typed character as its text, in the same way the
        ' component picker does for column 0.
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
    End Sub

    ''' <summary>
    ''' Closes the form from the title bar without saving.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub ListMethod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMethod.Load

    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub txtPadChr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPadChr.Load

    End Sub

    Private Sub txtNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.Load

    End Sub

    ''' <summary>
    ''' Handles Enter in the width editor. The text is stored in the current cell as typed, then
    ''' Enter moves on to the pad-character column of the same row.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            txtNumber.Visible = False
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
                KpGridW1.Grid.CurrentCell.Value = txtNumber.TextBox1.Text
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
                KpGridW1.Grid.CurrentCell.Value = txtNumber.TextBox1.Text
            End If
            txtNumber.Visible = False
            KpGridW1.Focus()
            If e.KeyCode = Keys.Enter Then
                If Not KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then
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
End Class
