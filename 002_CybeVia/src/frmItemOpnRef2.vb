''' <summary>
''' Lets the user split an item's main, alternate and sub quantities and its amount across material
''' centers in a grid, and writes that split to the MasterMCItem table. The public item totals,
''' units and conversion factors are only read here, so they must be filled before the grid is used.
''' A printable key opens the ListMaster picker on the center column or the txtNumber editor on a
''' number column. Enter in either popup writes the cell, derives linked columns through
''' GridCellEditCalculate, refreshes the total labels through RecalculateGrid and moves to the next
''' visible column or the next row. The total labels are shared state: a new row is prefilled with
''' the item totals minus them, and once they match the item totals the save button takes focus.
''' InsertGridMCChanges rebuilds the table from the grid, and LoadGridBinModify reads it back.
''' </summary>
Public Class frmItemOpnRef2
    Dim lastVisible_Colindex As Integer
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Dim GridLast_Colindex As Boolean
    ''' <summary>
    ''' Factor linking main and alternate quantities; tmpAltContype decides whether the main
    ''' quantity is multiplied or divided by it.
    ''' </summary>
    Public tmpConFAU As Double
    ''' <summary>
    ''' Factor for the sub quantity; tmpSubContype decides whether it scales the main or the
    ''' alternate quantity, and whether by multiplying or dividing.
    ''' </summary>
    Public tmpConFSU As Double
    ''' <summary>
    ''' Compared with AltUnit &amp; "/" &amp; MainUnit; on a match alternate = main × tmpConFAU,
    ''' otherwise alternate = main ÷ tmpConFAU.
    ''' </summary>
    Public tmpAltContype As String
    ''' <summary>
    ''' Compared with the strings "Sub/Main", "Alt/Sub" and "Main/Sub" built from the unit fields to
    ''' pick the sub-quantity formula.
    ''' </summary>
    Public tmpSubContype As String
    Public ItemName As String
    ''' <summary>
    ''' Item totals being split; a new row's default is each total minus the matching label total.
    ''' </summary>
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double
    ''' <summary>
    ''' Divided by MainQty to give the rate per main unit used for row amounts.
    ''' </summary>
    Public MainAmount As Double
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String
    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double
    Public tmpItemAmount As Double
    ''' <summary>
    ''' Grid column indexes; column 0 holds the center name and columns 1 to 4 the numbers, which
    ''' the key handlers and GridCellEditCalculate rely on.
    ''' </summary>
    Dim GrdTag_MC As Integer = 0
    Dim GrdTag_MainQty As Integer = 1
    Dim GrdTag_AltQty As Integer = 2
    Dim GrdTag_SubQty As Integer = 3
    Dim GrdTag_Amount As Integer = 4
    Dim tmpGrdIndex As Integer = 5

    ''' <summary>
    ''' The Load and save handlers are attached here, so adding a Handles clause to either would
    ''' make it run twice.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmItemOpnRef2_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    ''' <summary>
    ''' Escape asks through the shared frmMsgYesNo dialog, which reports through the global
    ''' YesNoClick; it is reset to 0 first so that only an explicit 1 closes the form.
    ''' </summary>
    Private Sub frmItemOpnRef2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds MasterMCItem from the grid and fills the shared udtItemMCRef array row by row.
    ''' </summary>
    Private Sub InsertGridMCChanges()
        ' Any error jumps to ErrPart and ends the method without a message; rows already inserted
        ' stay in the table.
        On Error GoTo ErrPart
        Dim I As Integer
        Dim RsTmp As ADODB.Recordset
        Dim udtItemMC As MasterStuctures.udtMasterMC
        RsTmp = New ADODB.Recordset
        ' The whole table is cleared first so that it ends up holding exactly the grid rows; bin
        ' rows of centers that drop out are removed after the loop.
        RsTmp = C_EQ.RunTmpSqlQueryExecute("Delete from  MasterMCItem ", 1)
        For I = 0 To KpGridW1.Grid.Rows.Count - 1
            ' The first row with an empty center cell ends the loop, so rows below a gap are not
            ' saved.
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_MC).Value = Nothing Then Exit For
            ' SrNo is 1-based (grid row 0 gives 1), and LoadGridBinModify orders on it to restore
            ' the same row order.
            udtItemMCRef(I).SrNo = I + 1
            udtItemMCRef(I).MC = C_MS.MasterName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_MC).Value, 11, 0)
            udtItemMCRef(I).MainQty = KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value
            udtItemMCRef(I).AltQty = KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value
            udtItemMCRef(I).SubQty = KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value
            udtItemMCRef(I).Amt = KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value
            udtItemMC = LoadMCMaster(udtItemMCRef(I).MC)
            ' Bins are enabled for a row only when both the global inventory setting and that
            ' center's master enable them.
            If GlobalConstant.ConfInventoryVij.EnableBin = True And udtItemMC.EnableBin = True Then
                udtItemMCRef(I).EnableBin = True
            Else
                udtItemMCRef(I).EnableBin = False
            End If
            ' Values go in positionally: serial, center code, main, alternate, sub, amount, two
            ' zeros and the bin flag, so the table's column order must match.
            RsTmp = C_EQ.RunTmpSqlQueryExecute("Insert into  MasterMCItem VALUES (" & udtItemMCRef(I).SrNo & "," & udtItemMCRef(I).MC & "," & udtItemMCRef(I).MainQty & "," & udtItemMCRef(I).AltQty & "," & udtItemMCRef(I).SubQty & "," & udtItemMCRef(I).Amt & ",0,0, " & udtItemMCRef(I).EnableBin & ") ", 1)
        Next
        '__________________________________________________________________________
        'To Handle Deleting the MC
        '--------------------------
        RsTmp = C_EQ.RunTmpSqlQueryExecute("delete from masterbinitem where mastercode1 not in (select mastercode1 from mastermcitem )", 1)
        Exit Sub
ErrPart:
    End Sub
    ''' <summary>
    ''' Loads MasterMCItem rows in SrNo order into grid rows 0, 1, 2 and so on, so the grid must
    ''' already have at least that many rows. Fields v1 to v4 fill the main, alternate, sub and
    ''' amount columns with their configured decimals.
    ''' </summary>
    Private Sub LoadGridBinModify(ByVal GridRowIndex As Integer)
        Dim RsTmp As ADODB.Recordset

        RsTmp = New ADODB.Recordset
        Dim tmpStr As String

        tmpStr = "SELECT *  FROM MasterMCItem order by SrNo "
        Dim count As Integer = 0
        RsTmp = C_EQ.RunTmpSqlQueryExecute(tmpStr, 1)
        While RsTmp.EOF = False
            KpGridW1.Grid.Rows(count).Cells(GrdTag_MC).Value = C_MS.MasterCode2Name(RsTmp.Fields("MasterCode1").Value)
            KpGridW1.Grid.Rows(count).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(RsTmp.Fields("v1").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(count).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(RsTmp.Fields("v2").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(count).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(RsTmp.Fields("v3").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(count).Cells(GrdTag_Amount).Value = KPCurrencyFormat(RsTmp.Fields("v4").Value, 2)
            count = count + 1
            RsTmp.MoveNext()
        End While
        RsTmp.Close()
    End Sub

    Private Sub ListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMaster.Text_KeyDown
        ' F3 or Alt+C adds a center if the user may. frmMC returns the new name through the global
        ' Master_F3, which is cleared first so that empty means cancelled.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.MaterialCenter_Add = False Then
                Exit Sub
            End If
            frmMC.Master_F3New = True
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "Material Center  Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ' The list is reduced to the single new name so the shared tail below picks it.
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then Exit Sub
            'Modify Master
            frmMC.KpBackScreen1.lblTitle.Text = "Modify Matarial Center Master"
            frmMC.ModMasterCode = C_MS.MasterName2Code(ListMaster.TextBox1.Text, 11, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Not Master_AltM = "" Then
                ListMaster.ListBox1.Items.Clear()
                ListMaster.ListBox1.Items.Add(Master_AltM)
                ListMaster.ListBox1.SelectedIndex = 0
                ListMaster.TextBox1.Text = Master_AltM
                Master_AltM = ""
            Else
                Exit Sub
            End If
        ElseIf e.KeyCode <> Keys.Return Then
            Exit Sub
        End If
        ' Shared tail for Enter, add and modify: the selected entry goes into the current cell and
        ' the picker is emptied and hidden.
        ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
        KpGridW1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
        KpGridW1.Focus()
        ListMaster.TextBox1.Text = ""
        ListMaster.ListBox1.Items.Clear()
        ListMaster.Visible = False
        ' Prefills only a row whose main quantity is empty, using the unallocated remainder; for
        ' example MainQty 100 with lblMainQty "60" gives 40, and likewise for alternate, sub and
        ' amount.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat((MainQty - lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat((AltQty - lblAltQty.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((SubQty - lblSubQty.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat((MainAmount - lblAmount.Text), 2)
        End If

        RecalculateGrid()
        KpGridW1.Focus()
        ' Focus moves to column 1 so the user can adjust the prefilled main quantity.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Selection is shown silver only while a cell has focus, and CellLostFocus turns it white; any
    ''' open picker is hidden.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        ListMaster.Visible = False
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Closes without the confirmation that Escape asks for.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True 'Sets drag to true
        ' Stores the cursor's offset from the form corner; MouseMove subtracts it again so the
        ' form follows the cursor without jumping.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left 'Sets locations
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        'The actual moving part
        If drag Then 'checks if the mouse is down since only one button can drag
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub


    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object) Handles KpGridW1.Row_DeleteRow

    End Sub
    ''' <summary>
    ''' Handles navigation and command keys in the grid, and opens the picker on an empty center
    ''' cell.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim RetValue As Integer
        Dim FirstVisColIndex As Integer
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.ShiftKey Then Exit Sub
        ' After the delete handler, the F9 branch below recalculates the totals and leaves.
        If e.KeyCode = Keys.F9 Then
            KpGridW1_Row_DeleteRow(sender)
        End If
        'For New MC ----------
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            If ConfUserControl.MasterDetails.MaterialCenter_Add = False Then
                Exit Sub
            End If
            frmMC.Master_F3New = True
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "Material Center  Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
            KpGridW1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
            KpGridW1.Focus()
            ListMaster.Visible = False
            Master_F3 = ""
            Master_AltM = ""
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat((MainQty - lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat((AltQty - lblAltQty.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((SubQty - lblSubQty.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat((MainAmount - lblAmount.Text), 2)
            End If
            RecalculateGrid()
            KpGridW1.Focus()
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
            System.Windows.Forms.Application.DoEvents()
            e.SuppressKeyPress = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) Then
            If ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then Exit Sub
            'Modify Master
            frmMC.KpBackScreen1.lblTitle.Text = "Modify Material Center"
            frmMC.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.CurrentCell.Value, 11, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Not Master_AltM = "" Then
                ListMaster.ListBox1.Items.Clear()
                ListMaster.ListBox1.Items.Add(Master_AltM)
                ListMaster.ListBox1.SelectedIndex = 0
                ListMaster.TextBox1.Text = Master_AltM
                Master_AltM = ""
            Else
                Exit Sub
            End If
            'End For New MC ----------
        ElseIf e.KeyCode = Keys.F9 Then
            RecalculateGrid()
            Exit Sub
        Else
            ' Finds the first visible column to the right. If there is none, RetValue keeps the
            ' current index and the loop leaves FirstVisColIndex at ColumnCount.
            RetValue = KpGridW1.Grid.CurrentCell.ColumnIndex
            For FirstVisColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(FirstVisColIndex).Visible = True Then
                    RetValue = FirstVisColIndex
                    Exit For
                End If
            Next
            ' Enter on an empty center cell opens the picker over that cell instead of moving on.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Return And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value) = 0 Then
                ListMaster.TextBox1.Text = ""
                ListMaster.TextBox1.SelectionStart = 1

                ' The cell rectangle is relative to the grid, so the grid's own offset is added to
                ' place the popup in form coordinates.
                ListMaster.Left = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)).Left + KpGridW1.Left
                ListMaster.Top = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)).Top + KpGridW1.Top
                ListMaster.Width = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)).Width

                ListMaster.Visible = True
                ListMaster.Focus()
                ListMaster.TextBox1.Text = ""
                ListMaster.TextBox1.SelectionStart = 1
                If ListMaster.ListBox1.Items.Count > 0 Then
                    ' Typing and erasing a space makes the picker see a text change while its box
                    ' stays empty.
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                e.SuppressKeyPress = True
                Exit Sub
            End If
        End If

        If e.KeyCode = Keys.Return Then


            ' And binds before Or. With columns 1 to 4 visible, Enter in column 1 sets RetValue to
            ' 2 and moves right. In column 4 RetValue stays 4, so focus wraps to column 0 of the
            ' next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> RetValue And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or RetValue > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(FirstVisColIndex)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                ' If the new row has no center and every label equals its item total, the split is
                ' complete and focus jumps to save; VB converts the label text for the numeric
                ' comparison.
                If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And lblMainQty.Text = MainQty And lblAltQty.Text = AltQty And lblSubQty.Text = SubQty And lblAmount.Text = MainAmount) Then
                    cmdSave.Focus()
                End If
            End If
        End If
        ' Every key reaching this point is marked handled so the grid does not act on it as well.
        e.Handled = True
    End Sub

    Private Sub ListMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMaster.Load

    End Sub

    ''' <summary>
    ''' Commits the number typed in the popup editor into the current cell, derives linked columns
    ''' and moves on like the grid's Enter.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If
        Dim RetValue As Integer
        RetValue = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim FirstVisColIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
        For FirstVisColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(FirstVisColIndex).Visible = True Then
                RetValue = FirstVisColIndex
                Exit For
            End If
        Next
        If e.KeyCode = Keys.Return Then
            ' Val gives 0 for empty or non-numeric leading text, so such input becomes 0.00 before
            ' conversion.
            If Val(txtNumber.TextBox1.Text) = 0 Then
                txtNumber.TextBox1.Text = "0.00"
            End If
            ' Decimals follow the column: main and alternate use their own settings, and any other
            ' column, amount included, uses the sub-unit setting.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CType(txtNumber.TextBox1.Text, Double), GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CType(txtNumber.TextBox1.Text, Double), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            Else
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CType(txtNumber.TextBox1.Text, Double), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
            ' Must run before the move below, because GridCellEditCalculate works on CurrentRow
            ' and the move can change it to the next row.
            GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)

            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True

            If KpGridW1.Grid.CurrentCell.ColumnIndex <> RetValue And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or RetValue > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(FirstVisColIndex)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            ' Totals are refreshed only after the editor is hidden and the new value is written.
            txtNumber.Visible = False
            RecalculateGrid()
        End If
    End Sub

    ''' <summary>
    ''' Turns a typed character into an edit: the picker for the center column or the number editor
    ''' for a quantity or amount column.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = 9 Then
            Exit Sub
        End If

        ' Tab and Enter are left to RowColEnter, which handles navigation.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)).Left + KpGridW1.Left
            ListMaster.Top = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)).Top + KpGridW1.Top
            ListMaster.Width = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)).Width
            ListMaster.Visible = True
            ListMaster.Focus()
            ' The picker is seeded with the typed character and the caret placed after it so
            ' typing continues naturally.
            ListMaster.TextBox1.Text = e.KeyChar
            ListMaster.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Then
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)).Left + KpGridW1.Left
            txtNumber.Top = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)).Top + KpGridW1.Top
            txtNumber.Width = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            ' The editor starts with the typed character, so the first keystroke replaces the old
            ' value instead of appending to it.
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
        End If
    End Sub

    ''' <summary>
    ''' Recomputes dependent cells of the current row after an edit; only main or alternate quantity
    ''' edits change anything.
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer)

        If ColNumber = GrdTag_MainQty Then
            ' For example, with tmpConFAU 12 and main 2, a match gives an alternate of 24;
            ' otherwise it gives 2 ÷ 12.
            If tmpAltContype = AltUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat((tmpConFAU * (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value)), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) / tmpConFAU), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            End If
            ' Amount is the item rate times this row's quantity; for example MainAmount 500 and
            ' MainQty 100 give a rate of 5, so a main quantity of 40 gives 200. Only main-quantity
            ' edits change the amount.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(((MainAmount / MainQty) * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), 2)
            'sub Unit Cal
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                ' "Sub/Main" scales main by tmpConFSU, "Alt/Sub" divides alternate, "Main/Sub"
                ' divides main, and any other type multiplies alternate; the alternate-based cases
                ' read the value computed just above, so that order must stay.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                If tmpSubContype = AltUnit & "/" & SubUnit Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) / tmpConFSU), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then    'double main/sub unit issue
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
            End If
        End If
        ' Editing the alternate quantity recomputes only the sub quantity with the same four
        ' rules; main and amount keep their values.
        If ColNumber = GrdTag_AltQty Then
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                If tmpSubContype = AltUnit & "/" & SubUnit Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) / tmpConFSU), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((tmpConFSU * (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value)), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
            End If
        End If
    End Sub


    Private Sub txtNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.Load

    End Sub

    Private Sub cmdSave_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.GotFocus
        ' Tints the save button while it has focus; LostFocus restores the default color.
        cmdSave.BackColor = Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(225, Byte), Integer))
    End Sub

    Private Sub cmdSave_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.LostFocus
        cmdSave.BackColor = System.Windows.Forms.Control.DefaultBackColor
    End Sub

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' These label texts are the running allocated totals: the new-row prefill subtracts them
        ' from the item totals, and Enter navigation compares them with those totals to decide
        ' when to focus save.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
    End Sub
End Class
