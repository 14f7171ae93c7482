' Handles the price-list form's item-wise grid editing, and switches each of two tabs between
' filter entry and grid entry. Choosing a price type fills in the latest effective date. When
' multi-price-list mode is configured, it also fills the price-list names from Configuration2. A
' down button locks the filters and loads a grid, and an up button unlocks them and empties the
' grid. Typing into an editable grid cell opens one of two overlay textboxes over that cell.
' Pressing Enter there writes the value back and moves to the next visible column, the next row or
' the save button, the same path Enter takes in the grid itself.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports VBPrinter = VB6.Printer
Imports System.IO.Ports
Imports System.IO.Compression
Partial Public Class frmPriceList
   Inherits System.Windows.Forms.Form

   'UPGRADE_WARNING: Event LstPriceType1.Text_Change may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
   Private Sub LstPriceType1_Text_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LstPriceType1.Text_Change

       ' Reacts to the price type changing. Any text other than "Sales" is treated as purchase
       ' when choosing the date and the list visibility. The list is filled only when the text is
       ' exactly "Sales" or "Purchase". Cmp starts at 0, so when no configuration row matches, the
       ' list is cleared and left empty.
       Dim TJ As Integer
       Dim Rs As ADODB.Recordset
       Dim Sql As String
       Dim PTR As ADODB.Recordset
       Dim Sql1, Sql2 As String
       Dim PTR1 As ADODB.Recordset
       Dim PT As ADODB.Recordset
       Dim Cmp As Integer
       Rs = New ADODB.Recordset
       Rs.CursorLocation = CursorLocationEnum.adUseClient

       If LstPriceType1.TextBox1.Text = "Sales" Then
           ' Takes the newest date stored for type 1 with VchType 0; when no such row exists the
           ' date box keeps whatever text it already had.
           Rs = C_EQ.RunSqlQueryReturn("select  distinct top 1 dated from DateWisePriceStracture where type=1 and VchType=0 order by dated desc  ", 0)
           If Rs.RecordCount > 0 Then txtDate1.TextBox1.Text = Format(Rs.Fields("dated").Value, "dd-MM-yyyy")

           ' The price-list selector and its label are shown only when the sales price mode is
           ' multi-price-list; the purchase branch below checks the purchase setting instead.
           If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList = True Then  '=======CF8 CASE: PML 
               LstPriceList1.Visible = True
               Label3.Enabled = True
           Else
               LstPriceList1.Visible = False
               Label3.Enabled = False
           End If
       Else
           ' Same lookup as the sales branch, but for VchType 1.
           Rs = C_EQ.RunSqlQueryReturn("select  distinct top 1 dated from DateWisePriceStracture where type=1 and VchType=1 order by dated desc  ", 0)
           If Rs.RecordCount > 0 Then txtDate1.TextBox1.Text = Format(Rs.Fields("dated").Value, "dd-MM-yyyy")

           If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList = True Then  '=======CF8 CASE: PML 
               LstPriceList1.Visible = True
               Label3.Enabled = True
           Else
               LstPriceList1.Visible = False
               Label3.Enabled = False
           End If
       End If

       ' Without multi-price-list mode there is nothing more to fill, so the list's current
       ' contents are left as they are.
       If LstPriceList1.Visible = False Then Exit Sub

       PT = New ADODB.Recordset

       If LstPriceType1.TextBox1.Text = "Sales" Then
           ' v2 holds the count used for the sales price-list names; if several rows match, the
           ' loop below keeps the last row's value.
           Sql = "select v2 from Configuration2 where Mastercode = 6 and mastertype = 5"
           PT = C_EQ.RunSqlQueryReturn(Sql, 1)
           If PT.RecordCount > 0 Then
               Do Until PT.EOF

                   Cmp = PT.Fields("v2").Value

                   PT.MoveNext()
               Loop
           End If
           ' Cleared before refilling so that repeated price-type changes do not append the same
           ' names again.
           LstPriceList1.ListBox1.Items.Clear()
           If Cmp > 0 Then
               ' The loop runs Cmp + 1 times over columns T1 onward. For example, v2 = 3 reads T1,
               ' T2, T3 and T4, adding one entry for each returned row of each column.
               For TJ = 1 To Cmp + 1
                   Sql2 = "select T" & TJ & " from Configuration2 where Mastercode = 6 and mastertype = 5"
                   PTR = New ADODB.Recordset
                   PTR = C_EQ.RunSqlQueryReturn(Sql2, 1)
                   If PTR.RecordCount > 0 Then
                       Do Until PTR.EOF
                           LstPriceList1.ListBox1.Items.Add(PTR.Fields("T" & TJ & "").Value)
                           PTR.MoveNext()
                       Loop
                   End If
               Next
           End If
       ElseIf LstPriceType1.TextBox1.Text = "Purchase" Then
           ' Purchase reads its count from v4 instead of v2.
           Sql = "select v4 from Configuration2 where Mastercode = 6 and mastertype = 5"
           PT = C_EQ.RunSqlQueryReturn(Sql, 1)
           If PT.RecordCount > 0 Then
               Do Until PT.EOF

                   Cmp = PT.Fields("v4").Value

                   PT.MoveNext()
               Loop
           End If
           LstPriceList1.ListBox1.Items.Clear()
           If Cmp > 0 Then
               For TJ = 1 To Cmp + 1
                   Dim n As Integer
                   ' Purchase names start 25 columns further on, so with v4 = 2 the loop reads
                   ' T26, T27 and T28.
                   n = TJ + 25
                   Sql1 = "select T" & n & " from Configuration2 where Mastercode = 6 and mastertype = 5"
                   PTR1 = New ADODB.Recordset
                   PTR1 = C_EQ.RunSqlQueryReturn(Sql1, 1)

                   If PTR1.RecordCount > 0 Then
                       Do Until PTR1.EOF

                           LstPriceList1.ListBox1.Items.Add(PTR1.Fields("T" & n & "").Value)
                           PTR1.MoveNext()
                       Loop
                   End If
               Next

           End If
       End If
   End Sub

   ''' <summary>
   ''' Only moves focus to the quit button.
   ''' </summary>
   Private Sub Button8_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button8.Click

       CmdQuit.Focus()
   End Sub

   'UPGRADE_WARNING: Event LstPriceType1.Load may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
   Private Sub LstPriceType1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LstPriceType1.Load

   End Sub

   'UPGRADE_WARNING: Event cmdTab1Down.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
   Private Sub cmdTab1Down_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTab1Down.Click

       ' Switches tab 1 from filter entry to grid entry. The filter controls are disabled before
       ' Grid_Load_Tab1 runs, and only cmdTab1Up enables them again. Button9 and Button10 are
       ' visible only while the grid is active.
       GridItemWise.Enabled = True
       LstItemRange1.Enabled = False
       txtTab1Item.Enabled = False
       Label22.Enabled = False
       LstPriceType1.Enabled = False
       LstItemGrp1.Enabled = False
       LstPriceType1.Enabled = False
       LstPriceList1.Enabled = False
       txtDate1.Enabled = False
       Grid_Load_Tab1()
       cmdTab1Up.Visible = True
       cmdTab1Down.Visible = False
       Button9.Visible = True
       Button10.Visible = True
   End Sub

   'UPGRADE_WARNING: Event cmdTab1Up.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
   Private Sub cmdTab1Up_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTab1Up.Click

       ' Reverses cmdTab1Down. Setting RowCount to 0 discards the loaded rows, so the grid is
       ' empty until the next Down loads it again. Focus returns to the item range.
       GridItemWise.Enabled = False
       LstItemRange1.Enabled = True
       Label22.Enabled = True
       LstPriceType1.Enabled = True
       txtTab1Item.Enabled = True
       LstItemGrp1.Enabled = True
       LstPriceType1.Enabled = True
       LstPriceList1.Enabled = True
       txtDate1.Enabled = True
       cmdTab1Down.Visible = True
       cmdTab1Up.Visible = False
       LstItemRange1.Focus()
       ' Rows are cleared after the filters are re-enabled, so the filters and the grid never both
       ' stay active.
       GridItemWise.Grid.RowCount = 0
       Button9.Visible = False
       Button10.Visible = False
   End Sub

   ''' <summary>
   ''' Whenever a cell takes focus, any overlay editor left open is hidden and GridValueValid is
   ''' reset. DoEvents lets the silver selection colour paint at once.
   ''' </summary>
   Private Sub GridItemWise_Grid_CellGotFocus(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles GridItemWise.Grid_CellGotFocus
       GridValueValid = False
       txtItemNumber.Visible = False
       txtItemDisMark.Visible = False
       GridItemWise.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
       Application.DoEvents()
   End Sub

   ''' <summary>
   ''' Puts the selection colour back to white when the cell loses focus, undoing the silver set in
   ''' CellGotFocus.
   ''' </summary>
   Private Sub GridItemWise_Grid_CellLostFocus(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles GridItemWise.Grid_CellLostFocus
       GridItemWise.Grid.DefaultCellStyle.SelectionBackColor = Color.White
   End Sub

   ''' <summary>
   ''' Tab (9) and Enter (13) are left to the navigation handlers. For each editable column, the
   ''' typed character opens an overlay editor: txtItemNumber for price columns and txtItemDisMark
   ''' for discount, markup and commission. The editor is placed on the cell's display rectangle.
   ''' GridItemWise's Left and Top are added because that rectangle is measured inside the grid.
   ''' </summary>
   Private Sub GridItemWise_RowColKeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles GridItemWise.RowColKeyPress
       If Asc(eventArgs.KeyChar) = 9 Or Asc(eventArgs.KeyChar) = 13 Then Exit Sub

       If GridItemWise.Grid.CurrentCell.ColumnIndex = GrdTag_I_MRP Then
           txtItemNumber.TextBox1.SelectionStart = 1
           txtItemNumber.Left = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Left + GridItemWise.Left
           txtItemNumber.Top = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Top + GridItemWise.Top
           txtItemNumber.Width = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Width

           txtItemNumber.Visible = True
           txtItemNumber.Focus()
           ' The keystroke that started the edit becomes the editor's first character. Setting
           ' SelectionStart to 1 after assigning the text puts the caret after that character, so
           ' pressing 5 then 0 gives "50".
           txtItemNumber.TextBox1.Text = CStr(eventArgs.KeyChar)
           txtItemNumber.TextBox1.SelectionStart = 1
           ' Shared flag that the Enter handlers of both editors also raise.
           EnterKey_NotValid = True
       End If

       If GridItemWise.Grid.CurrentCell.ColumnIndex = GrdTag_I_SalePrice Then
           txtItemNumber.TextBox1.SelectionStart = 1
           txtItemNumber.Left = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Left + GridItemWise.Left
           txtItemNumber.Top = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Top + GridItemWise.Top
           txtItemNumber.Width = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Width
           txtItemNumber.Visible = True
           txtItemNumber.Focus()
           txtItemNumber.TextBox1.Text = CStr(eventArgs.KeyChar)
           txtItemNumber.TextBox1.SelectionStart = 1
           EnterKey_NotValid = True
       End If

       If GridItemWise.Grid.CurrentCell.ColumnIndex = GrdTag_I_PurchasePrice Then
           txtItemNumber.TextBox1.SelectionStart = 1
           txtItemNumber.Left = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Left + GridItemWise.Left
           txtItemNumber.Top = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Top + GridItemWise.Top
           txtItemNumber.Width = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Width
           txtItemNumber.Visible = True
           txtItemNumber.Focus()
           txtItemNumber.TextBox1.Text = CStr(eventArgs.KeyChar)
           txtItemNumber.TextBox1.SelectionStart = 1
           EnterKey_NotValid = True
       End If

       If GridItemWise.Grid.CurrentCell.ColumnIndex = GrdTag_I_SelfEvaluationPrice Then
           txtItemNumber.TextBox1.SelectionStart = 1
           txtItemNumber.Left = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Left + GridItemWise.Left
           txtItemNumber.Top = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Top + GridItemWise.Top
           txtItemNumber.Width = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Width
           txtItemNumber.Visible = True
           txtItemNumber.Focus()
           txtItemNumber.TextBox1.Text = CStr(eventArgs.KeyChar)
           txtItemNumber.TextBox1.SelectionStart = 1
           EnterKey_NotValid = True
       End If

       If GridItemWise.Grid.CurrentCell.ColumnIndex = GrdTag_I_MinSalesPrice Then
           txtItemNumber.TextBox1.SelectionStart = 1
           txtItemNumber.Left = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Left + GridItemWise.Left
           txtItemNumber.Top = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Top + GridItemWise.Top
           txtItemNumber.Width = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Width
           txtItemNumber.Visible = True
           txtItemNumber.Focus()
           txtItemNumber.TextBox1.Text = CStr(eventArgs.KeyChar)
           txtItemNumber.TextBox1.SelectionStart = 1
           EnterKey_NotValid = True
       End If
       ' Discount, markup and commission use txtItemDisMark, whose Enter handler stores the text
       ' without currency formatting.
       If GridItemWise.Grid.CurrentCell.ColumnIndex = GrdTag_I_CompoundDiscount Then
           txtItemDisMark.TextBox1.SelectionStart = 1
           txtItemDisMark.Left = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Left + GridItemWise.Left
           txtItemDisMark.Top = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Top + GridItemWise.Top
           txtItemDisMark.Width = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Width
           txtItemDisMark.Visible = True
           txtItemDisMark.Focus()
           txtItemDisMark.TextBox1.Text = CStr(eventArgs.KeyChar)
           txtItemDisMark.TextBox1.SelectionStart = 1
           EnterKey_NotValid = True
       End If

       If GridItemWise.Grid.CurrentCell.ColumnIndex = GrdTag_I_CompoundMarkup Then
           txtItemDisMark.TextBox1.SelectionStart = 1
           txtItemDisMark.Left = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Left + GridItemWise.Left
           txtItemDisMark.Top = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Top + GridItemWise.Top
           txtItemDisMark.Width = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Width
           txtItemDisMark.Visible = True
           txtItemDisMark.Focus()
           txtItemDisMark.TextBox1.Text = CStr(eventArgs.KeyChar)
           txtItemDisMark.TextBox1.SelectionStart = 1
           EnterKey_NotValid = True
       End If

       ' The notional field is numeric, so it uses txtItemNumber like the price columns.
       If GridItemWise.Grid.CurrentCell.ColumnIndex = GrdTag_I_NotionalField Then
           txtItemNumber.TextBox1.SelectionStart = 1
           txtItemNumber.Left = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Left + GridItemWise.Left
           txtItemNumber.Top = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Top + GridItemWise.Top
           txtItemNumber.Width = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Width
           txtItemNumber.Visible = True
           txtItemNumber.Focus()
           txtItemNumber.TextBox1.Text = CStr(eventArgs.KeyChar)
           txtItemNumber.TextBox1.SelectionStart = 1
           EnterKey_NotValid = True
       End If

       If GridItemWise.Grid.CurrentCell.ColumnIndex = GrdTag_I_Commission Then
           txtItemDisMark.TextBox1.SelectionStart = 1
           txtItemDisMark.Left = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Left + GridItemWise.Left
           txtItemDisMark.Top = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Top + GridItemWise.Top
           txtItemDisMark.Width = GridItemWise.Grid.GetCellDisplayRectangle(GridItemWise.Grid.CurrentCell.ColumnIndex, GridItemWise.Grid.CurrentCell.RowIndex, False).Width
           txtItemDisMark.Visible = True
           txtItemDisMark.Focus()
           txtItemDisMark.TextBox1.Text = CStr(eventArgs.KeyChar)
           txtItemDisMark.TextBox1.SelectionStart = 1
           EnterKey_NotValid = True
       End If


   End Sub

   ''' <summary>
   ''' Enter in the grid moves to the next visible cell in the row. On the last column it goes to
   ''' column 0 of the next row, and on the last row to the save button. F9 is let through
   ''' untouched.
   ''' </summary>
   Private Sub GridItemWise_RowColEnter(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles GridItemWise.RowColEnter

       Dim J As Integer
       Dim lastcol As Integer
       Dim CC As Integer
       If eventArgs.KeyCode = System.Windows.Forms.Keys.F9 Then Exit Sub        ''Press F9 to Save

       If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
           lastcol = GridItemWise.Grid.CurrentCell.ColumnIndex
           CC = lastcol
           ' Scans right for the first visible cell in the current row; if none is found, lastcol
           ' stays on the current column.
           For J = GridItemWise.Grid.CurrentCell.ColumnIndex + 1 To GridItemWise.Grid.ColumnCount - 1

               If GridItemWise.Grid.Rows(GridItemWise.Grid.CurrentRow.Index).Cells(J).Visible = True Then
                   lastcol = J
                   Exit For
               End If
           Next

           ' And binds tighter than Or, so this reads (current <> lastcol And current <> 75) Or
           ' (lastcol > 75 And current <> lastcol). A move happens only when a visible column was
           ' found. J then equals lastcol because Exit For left it there. For example, from column
           ' 3 with column 4 hidden and column 5 visible, J = 5 and the cursor lands on column 5.
           If (GridItemWise.Grid.CurrentCell.ColumnIndex <> lastcol) And (GridItemWise.Grid.CurrentCell.ColumnIndex <> 75) Or (lastcol > 75 And GridItemWise.Grid.CurrentCell.ColumnIndex <> lastcol) Then
               GridItemWise.Grid.CurrentCell = GridItemWise.Grid.Rows(GridItemWise.Grid.CurrentRow.Index).Cells(J)
           ElseIf (GridItemWise.Grid.CurrentRow.Index + 1) = GridItemWise.Grid.RowCount Then
               cmdSaveTab1.Focus()
           Else
               ' Otherwise wraps to the first column of the following row.
               GridItemWise.Grid.CurrentCell = GridItemWise.Grid.Rows(GridItemWise.Grid.CurrentRow.Index + 1).Cells(0)
           End If
       End If
   End Sub

   ''' <summary>
   ''' On Enter, commits a price typed in the txtItemNumber overlay and then moves on by the same
   ''' rule as GridItemWise_RowColEnter. The next visible column is found first, while CurrentCell
   ''' is still the edited cell, and the value is written to that same cell.
   ''' </summary>
   Private Sub txtItemNumber_Text_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtItemNumber.Text_KeyDown
       Dim lastcol As Integer
       Dim J As Integer

       If eventArgs.KeyCode = Windows.Forms.Keys.Enter Then
           lastcol = GridItemWise.Grid.CurrentCell.ColumnIndex
           For J = GridItemWise.Grid.CurrentCell.ColumnIndex + 1 To GridItemWise.Grid.ColumnCount - 1

               If GridItemWise.Grid.Rows(GridItemWise.Grid.CurrentRow.Index).Cells(J).Visible = True Then
                   lastcol = J
                   Exit For
               End If
           Next

           EnterKey_NotValid = True
           EnterKey_GridList = True
           ' Suppressing the key press stops the Enter from also reaching the textbox.
           eventArgs.SuppressKeyPress = True
           txtItemNumber.Visible = False

           ' Each listed price column stores the text passed through
           ' GlobalConstant.KPCurrencyFormat with argument 2; a column not listed here keeps its
           ' old value.
           If GridItemWise.Grid.CurrentCell.ColumnIndex = GrdTag_I_MRP Then
               GridItemWise.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat((txtItemNumber.TextBox1.Text), 2)

           ElseIf GridItemWise.Grid.CurrentCell.ColumnIndex = GrdTag_I_SalePrice Then
               GridItemWise.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat((txtItemNumber.TextBox1.Text), 2)

           ElseIf GridItemWise.Grid.CurrentCell.ColumnIndex = GrdTag_I_PurchasePrice Then
               GridItemWise.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat((txtItemNumber.TextBox1.Text), 2)

           ElseIf GridItemWise.Grid.CurrentCell.ColumnIndex = GrdTag_I_SelfEvaluationPrice Then
               GridItemWise.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat((txtItemNumber.TextBox1.Text), 2)

           ElseIf GridItemWise.Grid.CurrentCell.ColumnIndex = GrdTag_I_MinSalesPrice Then
               GridItemWise.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtItemNumber.TextBox1.Text, 2)


           ElseIf GridItemWise.Grid.CurrentCell.ColumnIndex = GrdTag_I_NotionalField Then
               GridItemWise.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtItemNumber.TextBox1.Text, 2)
           End If

           txtItemNumber.Visible = False
           GridItemWise.Focus()

           ' Same three-way move as GridItemWise_RowColEnter, using J from the scan above as the
           ' target column.
           If (GridItemWise.Grid.CurrentCell.ColumnIndex <> lastcol) And (GridItemWise.Grid.CurrentCell.ColumnIndex <> 75) Or (lastcol > 75 And GridItemWise.Grid.CurrentCell.ColumnIndex <> lastcol) Then
               GridItemWise.Grid.CurrentCell = GridItemWise.Grid.Rows(GridItemWise.Grid.CurrentRow.Index).Cells(J)
               GridItemWise.Focus()
           ElseIf (GridItemWise.Grid.CurrentRow.Index + 1) = GridItemWise.Grid.RowCount Then
               cmdSaveTab1.Focus()

           Else
               GridItemWise.Grid.CurrentCell = GridItemWise.Grid.Rows(GridItemWise.Grid.CurrentRow.Index + 1).Cells(0)
               GridItemWise.Focus()

           End If
           ' DoEvents lets the grid repaint the committed value and the new current cell before
           ' the handler returns.
           Application.DoEvents()
       End If
   End Sub

   ''' <summary>
   ''' Same commit-and-advance sequence as txtItemNumber_Text_KeyDown, for the discount, markup and
   ''' commission overlay.
   ''' </summary>
   Private Sub txtItemDisMark_Text_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtItemDisMark.Text_KeyDown
       Dim lastcol As Integer
       Dim J As Integer

       If eventArgs.KeyCode = Windows.Forms.Keys.Enter Then
           lastcol = GridItemWise.Grid.CurrentCell.ColumnIndex
           ' Finds the next visible column before the write, while CurrentCell still points at the
           ' edited cell.
           For J = GridItemWise.Grid.CurrentCell.ColumnIndex + 1 To GridItemWise.Grid.ColumnCount - 1

               If GridItemWise.Grid.Rows(GridItemWise.Grid.CurrentRow.Index).Cells(J).Visible = True Then
                   lastcol = J
                   Exit For
               End If
           Next

           EnterKey_NotValid = True
           EnterKey_GridList = True
           eventArgs.SuppressKeyPress = True
           txtItemDisMark.Visible = False

           If GridItemWise.Grid.CurrentCell.ColumnIndex = GrdTag_I_CompoundDiscount Then
               ' Stored as the raw typed text, unlike the price columns, which are formatted
               ' first.
               GridItemWise.Grid.CurrentCell.Value = (txtItemDisMark.TextBox1.Text)

           ElseIf GridItemWise.Grid.CurrentCell.ColumnIndex = GrdTag_I_CompoundMarkup Then
               GridItemWise.Grid.CurrentCell.Value = (txtItemDisMark.TextBox1.Text)

           ElseIf GridItemWise.Grid.CurrentCell.ColumnIndex = GrdTag_I_Commission Then
               GridItemWise.Grid.CurrentCell.Value = (txtItemDisMark.TextBox1.Text)
           End If

           txtItemDisMark.Visible = False
           GridItemWise.Focus()

           ' Moves right, to the next row's first column, or to the save button, by the same rule
           ' as the price editor.
           If (GridItemWise.Grid.CurrentCell.ColumnIndex <> lastcol) And (GridItemWise.Grid.CurrentCell.ColumnIndex <> 75) Or (lastcol > 75 And GridItemWise.Grid.CurrentCell.ColumnIndex <> lastcol) Then
               GridItemWise.Grid.CurrentCell = GridItemWise.Grid.Rows(GridItemWise.Grid.CurrentRow.Index).Cells(J)
               GridItemWise.Focus()
           ElseIf (GridItemWise.Grid.CurrentRow.Index + 1) = GridItemWise.Grid.RowCount Then
               cmdSaveTab1.Focus()
           Else
               GridItemWise.Grid.CurrentCell = GridItemWise.Grid.Rows(GridItemWise.Grid.CurrentRow.Index + 1).Cells(0)
               GridItemWise.Focus()
           End If
           Application.DoEvents()
       End If
   End Sub

   ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
   '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
   '   Tab 2 Bulk Price Alteration
   '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

   'UPGRADE_WARNING: Event cmdTab2Up.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
   Private Sub cmdTab2Up_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTab2Up.Click

       ' Tab 2 version of cmdTab1Up: enables the item name and date again, clears the GridSerialNo
       ' rows and returns focus to the item name.
       GridSerialNo.Enabled = False
       LstItemName2.Enabled = True
       txtDate2.Enabled = True
       cmdTab2Down.Visible = True
       cmdTab2Up.Visible = False
       LstItemName2.Focus()
       GridSerialNo.Grid.RowCount = 0
   End Sub

   'UPGRADE_WARNING: Event cmdTab2Down.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
   Private Sub cmdTab2Down_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTab2Down.Click

       ' Locks the item name and date before Grid_SrnoLoad_Tab2 fills GridSerialNo; cmdTab2Up is
       ' the only way back to editing them.
       GridSerialNo.Enabled = True
       LstItemName2.Enabled = False
       txtDate2.Enabled = False
       Grid_SrnoLoad_Tab2()
       cmdTab2Up.Visible = True
       cmdTab2Down.Visible = False
   End Sub

End Class
