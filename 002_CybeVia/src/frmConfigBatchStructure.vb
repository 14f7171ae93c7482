''' <summary>
''' Edits a batch-number structure master: an ordered list of up to ten components, each with a
''' character width, pad character and alignment, held in the four columns of KpGridW1.Grid. Callers
''' set ModMasterCode (above zero to edit an existing master), Master_F3New and Frequecy before the
''' form loads, because the Load handler reads them either to fill the grid from
''' LoadMasterBatchStrature or to seed a Yearly, Monthly or Daily preset. Cells are never typed into
''' directly. Grid key handlers place an overlay editor (ListMethod, txtNumber, txtPadChr or
''' ListAlign) over the current cell, and each overlay's Enter handler writes the value back and
''' moves the cell pointer on. cmdSave_Click checks the name and requires AUTO_NUM to be present and
''' last, then packs the rows into a MasterDetails and passes it to SaveAllMaster.
''' </summary>
Public Class frmConfigBatchStructure
    ''' <summary>
    ''' Drag state for moving the form by its title label. drag is true only between MouseDown and
    ''' MouseUp, and mousex/mousey hold the cursor's offset from the form's left and top edges,
    ''' captured at MouseDown.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Set by the caller. When it is true and the master is new, a successful save returns the name
    ''' through Master_F3, clears this flag and closes the form.
    ''' </summary>
    Public Master_F3New As Boolean
    ''' <summary>
    ''' Code of the master being edited, with zero meaning a new master. The duplicate-name checks
    ''' also compare against it, so a master may keep its own current name.
    ''' </summary>
    Public ModMasterCode As Long
    ''' <summary>
    ''' Read only in Load and only for a new master. "Yearly", "Monthly" and "Daily" each choose a
    ''' preset structure, and any other value leaves the grid empty.
    ''' </summary>
    Public Frequecy As String

#Region "Right Panel Move"
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' The offset is fixed at press time. Example: cursor X 500 with form Left 420 gives mousex
        ' 80.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            ' Subtracting the stored offset keeps the same point of the label under the cursor.
            ' Continuing the example, cursor X 600 sets Left to 520.
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub
#End Region

    ''' <summary>
    ''' Runs four checks in order, each showing frmMsgOk and returning with cmdSave re-enabled: the
    ''' name is not blank, the name is not used by another master, an AUTO_NUM row exists, and
    ''' AUTO_NUM is the last filled row. After a Yes confirmation, the filled rows are copied into a
    ''' MasterDetails and saved. Where the form goes next depends on ModMasterCode and Master_F3New.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim I As Integer

        ' Duplicate names are checked in txtName_Validated and again below.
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

        '-- Duplicate Master
        If C_MS.MasterName2Code(txtName.TextBox1.Text, 172, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, 172, 0) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If

        Dim blnIsAutoNum As Boolean = False

        ' Reads rows top to bottom and stops at the first row whose Component cell is empty, so
        ' components placed after a gap are never considered here or when the data is packed
        ' below.
        For I = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(I).Cells(0).Value = Nothing Then Exit For
            If KpGridW1.Grid.Rows(I).Cells(0).Value = "AUTO_NUM" Then blnIsAutoNum = True
        Next

        If blnIsAutoNum = False Then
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

        For I = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(I).Cells(0).Value = Nothing Then Exit For
        Next

        If KpGridW1.Grid.Rows(I - 1).Cells(0).Value <> "AUTO_NUM" Then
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

        ' YesNoClick is cleared before the dialog opens, so a dialog closed without setting it is
        ' treated like No. Escape is also treated as cancel.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Master ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Or YesNoClick = Keys.Escape Then
            cmdSave.Enabled = True
            Exit Sub
        End If

        ' Both buttons are disabled while saving. The F2 handler checks cmdSave.Enabled, so it
        ' cannot start a second save during this one.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False

        Dim udtBatchMaster As New MasterDetails
        udtBatchMaster.Code = ModMasterCode
        udtBatchMaster.Name = txtName.TextBox1.Text

        ' Packs the rows using the same stop-at-first-empty rule as the checks above. Cells 1 to 3
        ' are copied as stored, which may be numbers from the presets or text from the overlay
        ' editors.
        For I = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(I).Cells(0).Value = Nothing Then Exit For
            ' ReDim Preserve keeps existing entries and sets the upper bound to one past the row
            ' being written. Example: after row 2 the array has indexes 0 to 3, and the last slot
            ' stays unfilled.
            ReDim Preserve udtBatchMaster.udtItmBatchGridStracture(I + 1)
            udtBatchMaster.udtItmBatchGridStracture(I).Component = KpGridW1.Grid.Rows(I).Cells(0).Value
            udtBatchMaster.udtItmBatchGridStracture(I).ChrWidth = KpGridW1.Grid.Rows(I).Cells(1).Value
            udtBatchMaster.udtItmBatchGridStracture(I).PadChr = KpGridW1.Grid.Rows(I).Cells(2).Value
            udtBatchMaster.udtItmBatchGridStracture(I).Alignment = KpGridW1.Grid.Rows(I).Cells(3).Value
        Next
        ' The same 172 is passed to MasterName2Code in the duplicate checks, so the name lookup
        ' and the save refer to the same kind of master.
        SaveAllMaster(udtBatchMaster, 172)

        '-- Modifying Master
        If ModMasterCode > 0 Then
            ' Edit mode returns the saved name through Master_AltM and closes the form.
            Master_AltM = udtBatchMaster.Name
            Me.Close()
        Else
            '-- Master F3
            If Master_F3New Then
                ' Opened to create a master on demand, so the new name is handed back through
                ' Master_F3. The flag is cleared before the form closes.
                Master_F3 = udtBatchMaster.Name
                Master_F3New = False
                Me.Close()
                Exit Sub
            Else
                '-- Master Loading through Menu
                txtName.TextBox1.Text = ""
                '-- Start New
                cmdSave.Enabled = True
                ' Opened from the menu, the form stays open for another entry. Only the name box
                ' is cleared; the grid rows keep the values just saved.
                cmdQuit.Enabled = True
                txtName.Focus()
            End If
        End If
    End Sub

    Private Sub frmConfigBatchStructure_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' F2 acts as the Save button, but only while cmdSave is enabled, so it follows the same
        ' lockout as the button.
        If e.KeyCode = Keys.F2 Then If cmdSave.Enabled = False Then Exit Sub Else cmdSave_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Builds the four grid columns, fills the two pick lists and fixes the grid at ten numbered
    ''' rows. It then either loads the master being edited or, for a new master, seeds a preset
    ''' chosen by Frequecy. ModMasterCode and Frequecy must be set before the form is shown.
    ''' </summary>
    Private Sub frmConfigBatchStructure_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.txtName.Focus()
        '-- Setting Grid
        With KpGridW1.Grid
            ' Column order matters: every handler addresses cells by index, with 0 as Component, 1
            ' as Chr Width, 2 as PadChr and 3 as Alignment.
            .ColumnCount = 4
            .Columns.Item(0).Name = "Component"
            .Columns(0).Width = 210
            .Columns.Item(1).Name = "Chr Width"
            .Columns.Item(1).Width = 80
            .Columns.Item(2).Name = "PadChr"
            .Columns.Item(2).Width = 80
            .Columns.Item(3).Name = "Alignment"
            .Columns.Item(3).Width = 120
            .Columns.Item(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns.Item(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns.Item(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        ' These strings are the only values ListMethod offers for column 0. The save checks and
        ' the edit locks compare against "AUTO_NUM", "DAY", "MONTH" and "YEAR" exactly as written
        ' here.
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

        With KpGridW1.Grid
            ' The structure is limited to these ten rows; nothing in the form adds rows later.
            .RowCount = 10
        End With
        '-- Row Count
        Dim row As DataGridViewRow
        For Each row In KpGridW1.Grid.Rows
            ' Header cells are numbered from 1, so row index 0 shows as 1.
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next

        '-- If Modifying Master 
        If ModMasterCode > 0 Then ModifyMaster_Load()

        '-- If Start New
        '-- Yearly
        If ModMasterCode = 0 And Frequecy = "Yearly" Then
            ' Each preset ends with AUTO_NUM at width 9, so it passes both AUTO_NUM checks in
            ' cmdSave_Click unchanged. Date parts use width 2, pad 0 and Right, the same defaults
            ' ListMethod applies when one is picked. Example: Monthly gives MONTH(2), YEAR(2),
            ' AUTO_NUM(9).
            KpGridW1.Grid.Rows(0).Cells(0).Value = "YEAR"
            KpGridW1.Grid.Rows(0).Cells(1).Value = 2
            KpGridW1.Grid.Rows(0).Cells(2).Value = 0
            KpGridW1.Grid.Rows(0).Cells(3).Value = "Right"
            KpGridW1.Grid.Rows(1).Cells(0).Value = "AUTO_NUM"
            KpGridW1.Grid.Rows(1).Cells(1).Value = 9
            KpGridW1.Grid.Rows(1).Cells(2).Value = 0
            KpGridW1.Grid.Rows(1).Cells(3).Value = "Right"

        End If
        '-- Monthly
        If ModMasterCode = 0 And Frequecy = "Monthly" Then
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
        '-- Daily
        If ModMasterCode = 0 And Frequecy = "Daily" Then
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

        ' Selection starts white, so no cell looks highlighted until the grid gets focus and
        ' CellGotFocus switches to silver.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White

    End Sub

    ''' <summary>
    ''' Copies a saved structure into the grid row by row. It stops at the first entry with an empty
    ''' Component, the same stopping rule the save loop uses when packing rows.
    ''' </summary>
    Private Sub ModifyMaster_Load()
        Dim udtBatchMaster As udtItemBatchStracture

        udtBatchMaster = LoadMasterBatchStrature(ModMasterCode)
        txtName.TextBox1.Text = udtBatchMaster.Name

        ' Entries are placed into grid rows by the same index, so the saved order becomes the row
        ' order.
        For I = 0 To UBound(udtBatchMaster.gridSetting) - 1
            If udtBatchMaster.gridSetting(I).Component = Nothing Then Exit Sub
            KpGridW1.Grid.Rows(I).Cells(0).Value = udtBatchMaster.gridSetting(I).Component
            KpGridW1.Grid.Rows(I).Cells(1).Value = udtBatchMaster.gridSetting(I).ChrWidth
            KpGridW1.Grid.Rows(I).Cells(2).Value = udtBatchMaster.gridSetting(I).PadChr
            KpGridW1.Grid.Rows(I).Cells(3).Value = udtBatchMaster.gridSetting(I).Alignment
        Next
    End Sub

    ''' <summary>
    ''' Enter handler for the pad-character overlay. It writes the typed text into column 1 or 2 of
    ''' the current row, hides the overlay, returns focus to the grid and moves the pointer one
    ''' column to the right. Keys other than Enter are left to the overlay.
    ''' </summary>
    Private Sub KpTextBox1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPadChr.Text_KeyDown

        If e.KeyCode <> Keys.Enter Then Exit Sub
        EnterKey_NotValid = True
        EnterKey_GridList = True
        e.SuppressKeyPress = True
        txtPadChr.Visible = False
        ' The overlay is written only into the column that was current when it opened, so a value
        ' typed for PadChr cannot land in the Width column.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
            KpGridW1.Grid.CurrentCell.Value = txtPadChr.TextBox1.Text
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
            KpGridW1.Grid.CurrentCell.Value = txtPadChr.TextBox1.Text
        End If
        txtPadChr.Visible = False
        KpGridW1.Focus()
        '-- Code To move Cell Pointer
        If e.KeyCode = Keys.Enter Then
            ' After a write to column 1 or 2, the pointer moves one column to the right. The
            ' next-row branch runs only when the current column is 3.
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
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Enter handler for the component list. It writes the selected list item into column 0, then
    ''' overwrites the width, pad and alignment cells with defaults for that component. The pointer
    ''' then moves to the Chr Width column of the same row.
    ''' </summary>
    Private Sub ListMethod_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMethod.Text_KeyDown

        If e.KeyCode <> Keys.Enter Then Exit Sub
        EnterKey_NotValid = True
        EnterKey_GridList = True
        e.SuppressKeyPress = True
        ' The list's selected item is used rather than whatever was typed, so column 0 always
        ' receives one of the strings added in Load.
        ListMethod.TextBox1.Text = ListMethod.ListBox1.Text
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
        KpGridW1.Grid.CurrentCell.Value = ListMethod.TextBox1.Text
        ListMethod.Visible = False
        KpGridW1.Focus()
        ' These defaults apply whenever one of these components is picked, replacing earlier
        ' values, as their pad and alignment cannot be edited afterwards. Example: AUTO_NUM
        ' becomes width 9, pad 0, Right.
        If KpGridW1.Grid.CurrentCell.Value = "AUTO_NUM" Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = 9
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "Right"
        ElseIf (KpGridW1.Grid.CurrentCell.Value = "DAY" Or KpGridW1.Grid.CurrentCell.Value = "MONTH" Or KpGridW1.Grid.CurrentCell.Value = "YEAR") Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = 2
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "Right"
        Else
            ' Alias components get width 1 and Left alignment. Their pad cell is left as it was,
            ' so the pad stays editable for them.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = 1
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "Left"
        End If

        '-- Code To move Cell Pointer
        If e.KeyCode = Keys.Enter Then
            ' The current cell is column 0 at this point, so this branch always moves the pointer
            ' to column 1.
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
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Enter handler for the alignment list. It writes the selected item ("Left" or "Right") into
    ''' column 3 and then moves to the first cell of the next row.
    ''' </summary>
    Private Sub ListAlign_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListAlign.Text_KeyDown

        If e.KeyCode <> Keys.Enter Then Exit Sub
        EnterKey_NotValid = True
        EnterKey_GridList = True
        e.SuppressKeyPress = True
        ListAlign.TextBox1.Text = ListAlign.ListBox1.Text
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3)
        KpGridW1.Grid.CurrentCell.Value = ListAlign.TextBox1.Text
        ListAlign.Visible = False
        KpGridW1.Focus()

        '-- Code To move Cell Pointer
        If e.KeyCode = Keys.Enter Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 3 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridW1.Focus()
            Else
                ' The pointer moves down only while a next row exists. On the tenth row it stays
                ' on column 3.
                If KpGridW1.Grid.CurrentRow.Index < KpGridW1.Grid.Rows.Count - 1 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' While the grid has focus, the selected cell is shown in silver, and any pad overlay still
    ''' visible is hidden. GridValueValid is reset on each focus entry.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.BackColor = Color.Transparent
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        GridValueValid = False
        txtPadChr.Visible = False
    End Sub

    ''' <summary>
    ''' Restores the white selection colour set in Load, so no cell looks selected while focus is
    ''' elsewhere.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Handles Enter on a grid cell. On an empty Component or Alignment cell it opens the matching
    ''' pick list over that cell. Otherwise it moves the pointer right, or to the start of the next
    ''' row from column 3. The key is suppressed when a list opens, so the grid does not also act on
    ''' it.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter

        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value) = 0 Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            ListMethod.TextBox1.Text = ""
            ListMethod.TextBox1.SelectionStart = 1
            '-- Set Location
            ListMethod.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMethod.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top

            ListMethod.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMethod.Visible = True
            ListMethod.Focus()
            ListMethod.TextBox1.Text = ""
            ListMethod.TextBox1.SelectionStart = 1
            ' After focus moves to ListMethod, a space keystroke is sent to it, the same way the
            ' alignment branch below does.
            System.Windows.Forms.SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value) = 0 Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            ListAlign.TextBox1.Text = ""
            ListAlign.TextBox1.SelectionStart = 1
            '-- Set Location
            ListAlign.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListAlign.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top

            ListAlign.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListAlign.Visible = True
            ListAlign.Focus()
            ListAlign.TextBox1.Text = ""
            ListAlign.TextBox1.SelectionStart = 1
            System.Windows.Forms.SendKeys.Send(" ")
        ElseIf e.KeyCode = Keys.Return Then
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
    ''' Handles a typed character on a grid cell. It opens the overlay editor for the current
    ''' column, seeded with that character, unless the row's component locks that column. Locked
    ''' cells show a message and get no editor.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab and Enter characters are ignored. Their character codes (9 and 13) equal the
        ' Keys.Tab and Keys.Enter values they are compared with, and Enter is handled by
        ' RowColEnter.
        If Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Enter Then Exit Sub

        '-- Method
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            ' Typing on column 0 always opens the component list, whatever the row holds, because
            ' the lock checks below cover only columns 1 to 3.
            ListMethod.TextBox1.Text = ""
            ListMethod.TextBox1.SelectionStart = 1
            '-- Set Location
            ListMethod.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMethod.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top

            ListMethod.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMethod.Visible = True
            ListMethod.Focus()
            ListMethod.TextBox1.Text = e.KeyChar
            ListMethod.TextBox1.SelectionStart = 1
        End If

        '-- Chr Width not change for DAY, MONTH, YEAR
        If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "DAY" Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "MONTH" Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "YEAR") And (KpGridW1.Grid.CurrentCell.ColumnIndex = 1) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Can't Change !"
            frmMsgOk.lblMsg.Text = "Component Width can not be changed."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If

        '-- PADCHR not change for DAY, MONTH, YEAR, AUTO_NUM
        If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "AUTO_NUM" Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "DAY" Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "MONTH" Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "YEAR") And (KpGridW1.Grid.CurrentCell.ColumnIndex = 2) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Can't Change !"
            frmMsgOk.lblMsg.Text = "Component PadChr can not be changed."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If

        '-- Alignment not change for DAY, MONTH, YEAR, AUTO_NUM
        If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "AUTO_NUM" Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "DAY" Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "MONTH" Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "YEAR") And (KpGridW1.Grid.CurrentCell.ColumnIndex = 3) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Can't Change !"
            frmMsgOk.lblMsg.Text = "Component Alignment can not be changed."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If

        '-- Chr Width
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            ' Opens the number overlay over the width cell. Its value is written back by
            ' txtNumber_Text_KeyDown.
            txtNumber.TextBox1.SelectionStart = 1
            '-- Set Location
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top

            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        '-- Padchar
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
            ' Opens the pad overlay over the pad cell, seeded with the typed character. Its value
            ' is written back by KpTextBox1_Text_KeyDown.
            txtPadChr.TextBox1.SelectionStart = 1
            '-- Set Location
            txtPadChr.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtPadChr.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top


            txtPadChr.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtPadChr.Visible = True
            txtPadChr.Focus()
            txtPadChr.TextBox1.Text = e.KeyChar
            txtPadChr.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        '-- Alignment
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then
            ' Opens the alignment list over the alignment cell, seeded with the typed character.
            ' ListAlign_Text_KeyDown writes the selected item, not the typed text.
            ListAlign.TextBox1.Text = ""
            ListAlign.TextBox1.SelectionStart = 1
            '-- Set Location
            ListAlign.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListAlign.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top

            ListAlign.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListAlign.Visible = True
            ListAlign.Focus()
            ListAlign.TextBox1.Text = e.KeyChar
            ListAlign.TextBox1.SelectionStart = 1
        End If
    End Sub

    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter handler for the width overlay. It follows the same steps as the pad overlay: write to
    ''' column 1 or 2 of the current row, hide the overlay, refocus the grid and move one column
    ''' right.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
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
        '-- Code To move Cell Pointer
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
        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Sub txtName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.Load

    End Sub

    ''' <summary>
    ''' Runs when focus leaves the name box. It shows the same blank-name and duplicate-name
    ''' messages as cmdSave_Click and refocuses the box, but does not block the save path, so
    ''' cmdSave_Click repeats both checks.
    ''' </summary>
    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated

        If Len(Trim(txtName.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Structure Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If

        '-- Duplicate Master
        If C_MS.MasterName2Code(txtName.TextBox1.Text, 172, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, 172, 0) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
    End Sub

  
End Class
