' Lets the user enter a list of items to plan in a four-column grid (item, tracking ID,
' BOM/process, quantity), one item per row, by floating a matching editor control over the current
' cell. Pressing Enter on an empty cell, or typing a character in the grid, opens the editor for
' that column. Pressing Enter in the editor writes its text back into the cell and moves to the
' next visible column, or to the first column of the next row. Committing an item also fills a
' default tracking ID and quantity, and reloads the BOM/process choices for that item from
' master1. The caller sets the public fields before showing the form, because Load reads AskForBOM
' and the item and quantity steps read VchNo, FormID and WindowTypeWorkOrder.
Option Strict Off
Partial Public Class FrmMRP_ItemPlanning

    Public ReportFilters As New ArrayList
    ''' <summary>
    ''' When True, pressing Enter in the quantity cell calls CheckItemParameter with the row's
    ''' tracking ID, BOM/process and quantity.
    ''' </summary>
    Public WindowTypeWorkOrder As Boolean
    ''' <summary>
    ''' Only the value "MRP" is tested: it makes an item commit fill an empty tracking ID from
    ''' getMaxTrackingID.
    ''' </summary>
    Public FormID As String
    ''' <summary>
    ''' When not empty, an item commit fills an empty tracking ID with VchNo, a dash and the 1-based
    ''' row number.
    ''' </summary>
    Public VchNo As String
    Public ModVchCode As String
    Public ReportId As String
    ''' <summary>
    ''' Read once in Load to show or hide the BOM/process column, so it has to be set before the
    ''' form loads.
    ''' </summary>
    Public AskForBOM As Boolean
    Dim LastMRPTrackID As Long

    ''' <summary>
    ''' Button2, cell-got-focus and txtProcessBom key-down are hooked here with AddHandler; every
    ''' other event in the class is bound through a Handles clause.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Button2.Click, AddressOf Button2_Click
        AddHandler KpGridW1.Grid_CellGotFocus, AddressOf KpGridW1_Grid_CellGotFocus
        AddHandler txtProcessBom.Text_KeyDown, AddressOf txtProcessBom_Text_KeyDown
    End Sub

#Region "Drag_Form"
    ''' <summary>
    ''' mousex and mousey keep the cursor's offset from the form's top-left corner for the whole
    ''' drag, so the form moves with the cursor instead of snapping its corner under it.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Example: form Left 100 and cursor X 130 give mousex 30; if the cursor later moves to X
        ' 200, MouseMove sets Left to 170.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        ' The form moves only while the button is held, since MouseUp clears drag.
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub
#End Region

    ''' <summary>
    ''' Bound to Label4, not lblClose. It sets the shared YesNoClick to 0 before closing, as Escape
    ''' and Button3 also do.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label4.Click
        YesNoClick = 0
        Me.Close()
    End Sub

    Private Sub FrmMRP_ItemPlanning_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            YesNoClick = 0
            Me.Close()
        End If
        ' F2 runs whatever Button2's Click handlers do, the same as clicking the button.
        If e.KeyCode = Keys.F2 Then
            Button2.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Sets the selection back colour to white, so selected cells show no coloured highlight once a
    ''' cell loses focus.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellLostFocus(sender As Object, e As EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Returns 2 or 1 to pick the parameter-grid style for the item's group. A ParameterConfigType
    ''' of 0 defers to the inventory-wide MaintainParaGridSetting, and 1 uses the group's own
    ''' setting; in both cases a setting of 2 gives 2 and anything else gives 1. Any other
    ''' ParameterConfigType leaves the result at 0.
    ''' </summary>
    Private Function ParamWindowType(P_ItemName As String) As Integer
        Dim lintItemGrpCode As Long, lItemConfType As Integer
        Dim udtItemGrpMaster As MasterStuctures.udtMasterItemGrp

        ' The item name becomes a master code, then its parent group code, which selects the group
        ' record loaded below.
        lintItemGrpCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(P_ItemName, 6, 0))
        lItemConfType = 0


        udtItemGrpMaster = MasterStuctures.LoadItemGrpMaster(lintItemGrpCode)
        If udtItemGrpMaster.ParameterConfigType = 0 Then
            If ConfInventoryVij.udtInvParameterDet.MaintainParaGridSetting = 2 Then
                lItemConfType = 2
            Else
                lItemConfType = 1
            End If
        ElseIf udtItemGrpMaster.ParameterConfigType = 1 Then
            If udtItemGrpMaster.MaintainParaGridSetting = 2 Then
                lItemConfType = 2
            Else
                lItemConfType = 1
            End If
        End If
        ParamWindowType = lItemConfType
    End Function

    ''' <summary>
    ''' Column indexes of the grid. Load creates tmpGrdIndex (4) columns, so these four must stay
    ''' distinct and within 0 to 3.
    ''' </summary>
    Dim GrdTag_ItemName As Integer = 0
    Dim GrdTag_TrackingID As Integer = 1
    Dim GrdTag_BomProcess As Integer = 2
    Dim GrdTag_Qty As Integer = 3
    Dim tmpGrdIndex As Integer = 4

    ''' <summary>
    ''' Enter on an empty item, tracking ID, BOM/process or quantity cell floats that column's
    ''' editor over the cell instead of moving. Enter on a filled cell advances to the next visible
    ''' cell.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As Object, e As KeyEventArgs) Handles KpGridW1.RowColEnter

        ' Len of an unset cell value (Nothing) is 0, so a cell that was never filled counts as
        ' empty here.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName And e.KeyCode = Keys.Enter And
          Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value) = 0 Then
            ' Sets the shared EnterKey_NotValid flag and suppresses the key, so the grid does not
            ' also act on this Enter.
            EnterKey_NotValid = True
            e.SuppressKeyPress = True

            txtItemList.TextBox1.Text = ""
            txtItemList.TextBox1.SelectionStart = 1
            ' The cell rectangle is relative to the grid, so the grid's own Left and Top are added
            ' to place the editor over the cell in the grid's parent coordinates.
            txtItemList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtItemList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtItemList.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtItemList.Visible = True
            txtItemList.Focus()
            txtItemList.TextBox1.Text = ""
            txtItemList.TextBox1.SelectionStart = 1

            ' The editor has focus by now, so this space reaches it as if the user had started
            ' typing.
            SendKeys.Send(" ")

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BomProcess And e.KeyCode = Keys.Enter And
          Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BomProcess).Value) = 0 Then
            ' Same overlay steps as the item column, using txtProcessBom, whose list is filled
            ' when the row's item is committed.
            EnterKey_NotValid = True
            e.SuppressKeyPress = True

            txtProcessBom.TextBox1.Text = ""
            txtProcessBom.TextBox1.SelectionStart = 1
            txtProcessBom.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtProcessBom.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtProcessBom.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtProcessBom.Visible = True
            txtProcessBom.Focus()
            txtProcessBom.TextBox1.Text = ""
            txtProcessBom.TextBox1.SelectionStart = 1

            SendKeys.Send(" ")

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And e.KeyCode = Keys.Enter And
        Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) = 0 Then
            ' Quantity is edited in txtNumber; its Enter handler formats the value on the way
            ' back.
            EnterKey_NotValid = True
            e.SuppressKeyPress = True

            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1

            SendKeys.Send(" ")

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TrackingID And e.KeyCode = Keys.Enter And
      Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingID).Value) = 0 Then
            ' The tracking ID column is edited with txtDescription.
            EnterKey_NotValid = True
            e.SuppressKeyPress = True

            txtDescription.TextBox1.Text = ""
            txtDescription.TextBox1.SelectionStart = 1
            txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDescription.Visible = True
            txtDescription.Focus()
            txtDescription.TextBox1.Text = ""
            txtDescription.TextBox1.SelectionStart = 1

            SendKeys.Send(" ")

        ElseIf e.KeyCode = Keys.Enter Then

            ' With work-order mode on, Enter on a filled quantity cell sends the row's tracking
            ' ID, BOM/process and quantity to CheckItemParameter before moving on.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And WindowTypeWorkOrder = True Then
                Call CheckItemParameter(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingID).Value,
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BomProcess).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value)
            End If

            ' Despite its name, tmpRowIndex holds a column index: it starts at the current column
            ' and becomes the first visible column to the right, if there is one.
            Dim tmpRowIndex As Integer
            Dim tmpColIndex As Integer
            tmpRowIndex = KpGridW1.Grid.CurrentCell.ColumnIndex

            ' After Exit For, tmpColIndex equals the found column. Without a match it ends at
            ' ColumnCount, but tmpRowIndex then still equals the current column, so the Else
            ' branch is taken.
            For tmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColIndex).Visible = True Then
                    tmpRowIndex = tmpColIndex
                    Exit For
                End If
            Next

            ' And binds tighter than Or, so this reads (moved And current<>75) Or found>75; with
            ' the four columns from Load only the first part can hold. Example with AskForBOM
            ' False: from tracking ID (1), column 2 is hidden and 3 is visible, so the cursor
            ' jumps to quantity. From quantity (3) nothing lies to the right, so the cursor goes
            ' to column 0 of the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpRowIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or tmpRowIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColIndex)

            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If

        End If

    End Sub

    ''' <summary>
    ''' A printable key in one of the four columns opens that column's editor seeded with the typed
    ''' character, so the first keystroke is kept. Tab (9) and Enter (13) are left to the grid.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
        Else
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName Then
                txtItemList.TextBox1.SelectionStart = 1
                txtItemList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtItemList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtItemList.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtItemList.Visible = True
                txtItemList.Focus()
                ' The typed character becomes the editor text, and SelectionStart 1 puts the caret
                ' after it.
                txtItemList.TextBox1.Text = e.KeyChar
                txtItemList.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BomProcess Then
                txtProcessBom.TextBox1.SelectionStart = 1
                txtProcessBom.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtProcessBom.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtProcessBom.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtProcessBom.Visible = True
                txtProcessBom.Focus()
                txtProcessBom.TextBox1.Text = e.KeyChar
                txtProcessBom.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
                ' A space then a backspace reach the focused editor, leaving only the seeded
                ' character while still feeding it key input; only the BOM/process editor gets
                ' this.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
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

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TrackingID Then
                txtDescription.TextBox1.SelectionStart = 1
                txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDescription.Visible = True
                txtDescription.Focus()
                txtDescription.TextBox1.Text = e.KeyChar
                txtDescription.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Commits the text typed in txtDescription to the tracking ID cell, refocuses the grid and
    ''' advances with the same next-visible-column rule as RowColEnter.
    ''' </summary>
    Private Sub txtDescription_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescription.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDescription.Visible = False
            ' The text is written back only if the current cell is still in the tracking ID
            ' column; otherwise it is dropped, though the editor is still hidden.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TrackingID Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingID)
                KpGridW1.Grid.CurrentCell.Value = txtDescription.TextBox1.Text
            End If
            KpGridW1.Focus()

            If e.KeyCode = Keys.Enter Then

                Dim tmpRowIndex As Integer
                Dim tmpColIndex As Integer
                tmpRowIndex = KpGridW1.Grid.CurrentCell.ColumnIndex

                For tmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColIndex).Visible = True Then
                        tmpRowIndex = tmpColIndex
                        Exit For
                    End If
                Next

                If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpRowIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or tmpRowIndex > 75 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColIndex)

                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Commits txtNumber to the quantity cell as KPCurrencyFormat returns it with 2, then runs the
    ''' work-order check and moves on as RowColEnter does.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNumber.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            txtNumber.Visible = False
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If
            KpGridW1.Focus()

            If e.KeyCode = Keys.Enter Then

                ' The check reads the quantity just written, so it has to come after the
                ' write-back above.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And WindowTypeWorkOrder = True Then
                    Call CheckItemParameter(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingID).Value,
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BomProcess).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value)
                End If

                Dim tmpRowIndex As Integer
                Dim tmpColIndex As Integer
                tmpRowIndex = KpGridW1.Grid.CurrentCell.ColumnIndex

                For tmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColIndex).Visible = True Then
                        tmpRowIndex = tmpColIndex
                        Exit For
                    End If
                Next

                If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpRowIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or tmpRowIndex > 75 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColIndex)

                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If

            End If

        End If
    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        YesNoClick = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' F3 or Alt+C adds a new item through frmItem, Alt+M or Ctrl+M modifies the typed one, and
    ''' Enter commits; any other key returns at once. A successful add or modify falls through to
    ''' Shift, so the new or changed item is committed to the grid just as with Enter.
    ''' </summary>
    Private Sub txtItemList_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtItemList.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' With no add rights the key does nothing.
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmItem.Master_F3New = True
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog()
            frmItem.Dispose()
            ' frmItem's result is read from the shared Master_F3. If it is still empty, nothing
            ' was added and the editor stays open.
            If Master_F3 = "" Then Exit Sub
            txtItemList.ListBox1.Items.Clear()
            txtItemList.ListBox1.Items.Add(Master_F3)
            txtItemList.ListBox1.SelectedIndex = 0
            txtItemList.TextBox1.Text = Master_F3
            ' Master_F3 and Master_AltM are cleared after use, so a later dialog does not see
            ' stale names.
            Master_F3 = ""
            Master_AltM = ""
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The item to modify is looked up by the name currently in the editor.
            frmItem.ModMasterCode = C_MS.MasterName2Code(txtItemList.TextBox1.Text, 6, 0)
            frmItem.ShowDialog()
            frmItem.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtItemList.ListBox1.Items.Clear()
            txtItemList.ListBox1.Items.Add(Master_AltM)
            txtItemList.ListBox1.SelectedIndex = 0
            txtItemList.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
            GoTo Shift
        Else
            Exit Sub
        End If
Shift:
        txtItemList.Visible = False

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemName Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName)
            ' The typed text is mapped to its master code and back, so the cell gets the name
            ' stored for that code rather than the raw text.
            KpGridW1.Grid.CurrentCell.Value = C_MS.MasterCode2Name(C_MS.MasterName2Code(txtItemList.TextBox1.Text, 6, 0))
            ' An existing tracking ID is kept. + binds tighter than &, so the row number is
            ' computed first: VchNo "A7" on row index 2 gives "A7-3".
            If VchNo <> "" Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingID).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingID).Value = VchNo & "-" & KpGridW1.Grid.CurrentRow.Index + 1
                End If
            End If
            ' With FormID "MRP", an empty tracking ID comes from getMaxTrackingID with the 1-based
            ' row number. If VchNo already filled the cell, this step is skipped.
            If FormID = "MRP" Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingID).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingID).Value = getMaxTrackingID(KpGridW1.Grid.CurrentRow.Index + 1)
                End If
            End If
        End If

        ' An empty quantity defaults to KPCurrencyFormat(0, 2). After that, Enter on the cell
        ' advances rather than opening txtNumber, though typing still opens it.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPCurrencyFormat(0, 2)
        End If

        Dim SQLstring As String, rs_Data As New ADODB.Recordset
        ' Selects master1 rows of type 15 or 208 whose v1 is the chosen item's code; their names
        ' feed the BOM/process editor.
        SQLstring = "select * from master1 where mastertype in (15,208) and v1= " & C_MS.MasterName2Code(txtItemList.TextBox1.Text, 6, 0) & ""
        rs_Data = C_EQ.RunSqlQueryReturn(SQLstring, 1)

        ' Cleared each time, so the list holds only the choices for the item just committed.
        txtProcessBom.ListBox1.Items.Clear()

        If rs_Data.RecordCount > 0 Then
            Do While rs_Data.EOF = False
                txtProcessBom.ListBox1.Items.Add(rs_Data.Fields("Name").Value)
                ' An alias is added as a second entry only when it is neither null nor blank.
                If Not IsDBNull(rs_Data.Fields("Alias").Value) Then
                    If Len(Trim(rs_Data.Fields("Alias").Value)) > 0 Then
                        txtProcessBom.ListBox1.Items.Add(rs_Data.Fields("Alias").Value)
                    End If
                End If
                rs_Data.MoveNext()
            Loop
        End If

        KpGridW1.Focus()

        ' The same next-visible-column move as in RowColEnter, starting from the item column.
        Dim tmpRowIndex As Integer
        Dim tmpColIndex As Integer
        tmpRowIndex = KpGridW1.Grid.CurrentCell.ColumnIndex

        For tmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColIndex).Visible = True Then
                tmpRowIndex = tmpColIndex
                Exit For
            End If
        Next

        If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpRowIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or tmpRowIndex > 75 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColIndex)

        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
        End If

        KpGridW1.Focus()

    End Sub

    Private Sub txtProcessBom_Load(sender As Object, e As EventArgs) Handles txtProcessBom.Load

    End Sub

    ''' <summary>
    ''' Gives the grid its four GrdTag columns; the BOM/process column is asked for only when the
    ''' caller sets AskForBOM.
    ''' </summary>
    Private Sub FrmMRP_ItemPlanning_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' tmpGrdIndex is 4, giving exactly the indexes 0 to 3 named by the GrdTag fields.
        KpGridW1.Grid.ColumnCount = tmpGrdIndex
        KpGridW1.Grid.Columns(GrdTag_ItemName).Name = "Item Name"
        KpGridW1.Grid.Columns(GrdTag_ItemName).Width = 300
        KpGridW1.Grid.Columns(GrdTag_TrackingID).Name = "Tracking ID"
        KpGridW1.Grid.Columns(GrdTag_BomProcess).Name = "BOM / Process"
        KpGridW1.Grid.Columns(GrdTag_BomProcess).Visible = AskForBOM
        KpGridW1.Grid.Columns(GrdTag_Qty).Name = "Qty."
        KpGridW1.Grid.Columns(GrdTag_Qty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The row count is fixed at 100.
        KpGridW1.Grid.RowCount = 100
        ' Editing starts in the item column of the first row.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_ItemName)
    End Sub
End Class
