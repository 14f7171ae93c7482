' Routes a key pressed on a cell of the KpGridW1 grid to a separate editor control placed exactly
' over that cell, so typing starts editing there rather than in the grid itself. The current
' cell's column picks the editor: ListSupplier for the supplier column, and txtParaOpen or
' txtParaPredifine for the five parameter columns, according to that parameter's ConfigParam
' setting. Price, amount and quantity columns use txtNumber, narration, lot, tracking and HSN
' columns use txtLotNarration, and the date column uses txtDate. Each branch sizes the editor to
' the cell's display rectangle, shows and focuses it, and seeds it with the typed character with
' the caret after it. The GrdTag_ column constants and ConfigParam are only read, while the editor
' controls and CompInfo.EnterKey_NotValid are written.
Imports GALRAZO.StringUDF
Imports System.Math
Partial Public Class FrmOpnJobCardOpenParam
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Runs for each key press that KpGridW1 reports on its current cell. Nothing is written to the
  ''' grid here; the handler only opens and seeds an editor. A column matched by none of the
  ''' branches below gets no editor at all, so a new editable column needs its own branch.
  ''' </summary>
  Private Sub KpGridW1_RowColKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
    ' WidParameterControlNo holds the editor kind chosen for a parameter column. RectTargetCell is
    ' the current cell's rectangle in grid coordinates, fetched again before each use.
    Dim WidParameterControlNo As Integer, RectTargetCell As Rectangle
    ' The supplier column opens the list editor, whose text is cleared first so that no earlier
    ' search text survives into the new entry.
    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName Then
      ListSupplier.TextBox1.Text = ""
      ListSupplier.TextBox1.SelectionStart = 1
      ' GetCellDisplayRectangle with cutOverflow False returns the whole cell even when it is
      ' partly scrolled out of view. Adding KpGridW1.Left and Top moves it into the coordinates of
      ' KpGridW1's parent, which lines up only while Grid sits at the top-left of KpGridW1.
      ' Example: a cell at Left 120 in a grid placed at Left 10 puts the list at Left 130.
      RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
      ListSupplier.Left = RectTargetCell.Left + KpGridW1.Left
      RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
      ListSupplier.Top = RectTargetCell.Top + KpGridW1.Top
      RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
      ListSupplier.Width = RectTargetCell.Width
      ' The list is made visible before Focus is called, since a hidden control cannot take focus.
      ListSupplier.Visible = True
      ListSupplier.Focus()
      ' The typed character becomes the whole starting text, standing in for the key the grid
      ' would otherwise have taken. SelectionStart 1 puts the caret after it, so further typing
      ' appends.
      ListSupplier.TextBox1.Text = e.KeyChar
      ListSupplier.TextBox1.SelectionStart = 1
      ' SendKeys queues a space and then a backspace to the now focused list. The net text is
      ' still the single typed character, but the control receives genuine key input, unlike the
      ' direct Text assignment above.
      SendKeys.Send(" ") : SendKeys.Send("{backspace}")
    Else
      ' The five parameter columns share one routine. Or evaluates every comparison rather than
      ' stopping at the first match, which is harmless here because each comparison only reads the
      ' column index.
      If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
        ' Predefine1 is only a starting value: the outer test guarantees that the column is one of
        ' the five, so exactly one of the following tests replaces it. Example: in the
        ' GrdTag_Param3 column, ConfigParam.Predefine3 decides the editor.
        WidParameterControlNo = ConfigParam.Predefine1
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then WidParameterControlNo = ConfigParam.Predefine1
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then WidParameterControlNo = ConfigParam.Predefine2
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then WidParameterControlNo = ConfigParam.Predefine3
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then WidParameterControlNo = ConfigParam.Predefine4
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then WidParameterControlNo = ConfigParam.Predefine5
        ' Value 0 opens free text entry in txtParaOpen, and value 1 opens the predefined list. Any
        ' other value shows no editor and falls through to the column chain below, where no branch
        ' matches a parameter column as long as the GrdTag_ values are distinct.
        If WidParameterControlNo = 0 Then
          ' Free text is loaded in proper case and is limited to the character count configured
          ' for the same parameter, for example ParaMaxChr2 for the GrdTag_Param2 column.
          txtParaOpen.TextLoadType = TextLoadType.ProperCase
          If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr1
          If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr2
          If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr3
          If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr4
          If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr5
          txtParaOpen.TextBox1.SelectionStart = 1
          ' Placement and width use the same cell-plus-grid-offset arithmetic as the supplier
          ' list.
          RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
          txtParaOpen.Left = RectTargetCell.Left + KpGridW1.Left
          RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
          txtParaOpen.Top = RectTargetCell.Top + KpGridW1.Top
          RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
          txtParaOpen.Width = RectTargetCell.Width
          txtParaOpen.Visible = True
          txtParaOpen.Focus()
          ' Unlike the two list editors, no SendKeys pair follows here. The code also carries on
          ' past the parameter block instead of exiting, and the column tests below then find no
          ' match.
          txtParaOpen.TextBox1.Text = e.KeyChar
          txtParaOpen.TextBox1.SelectionStart = 1
        ElseIf WidParameterControlNo = 1 Then
          ' The list editor is cleared first so that only the typed character remains as its
          ' starting text.
          txtParaPredifine.TextBox1.Text = ""
          txtParaPredifine.TextBox1.SelectionStart = 1
          RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
          txtParaPredifine.Left = RectTargetCell.Left + KpGridW1.Left
          RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
          txtParaPredifine.Top = RectTargetCell.Top + KpGridW1.Top
          RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
          txtParaPredifine.Width = RectTargetCell.Width
          ' ListLoadType tells the list which parameter's predefined values to offer. It is set
          ' after placement but before the control is shown and focused, for example Parameter4
          ' for the GrdTag_Param4 column.
          If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter1
          If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter2
          If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter3
          If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter4
          If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter5
          txtParaPredifine.Visible = True
          txtParaPredifine.Focus()
          txtParaPredifine.TextBox1.Text = e.KeyChar
          txtParaPredifine.TextBox1.SelectionStart = 1
          ' The same space-then-backspace pair as for the supplier list. Exit Sub then skips the
          ' column chain below.
          SendKeys.Send(" ") : SendKeys.Send("{backspace}")
          Exit Sub
        Else

        End If
      End If
      ' The MRP, price, amount, sale price and quantity columns each open the shared numeric
      ' editor txtNumber with identical placement and seeding. The branches differ only in the
      ' column they test, so a change to one usually has to be repeated in the others.
      If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
        txtNumber.TextBox1.SelectionStart = 1
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Left = RectTargetCell.Left + KpGridW1.Left
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Top = RectTargetCell.Top + KpGridW1.Top
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Width = RectTargetCell.Width
        txtNumber.Visible = True
        txtNumber.Focus()
        txtNumber.TextBox1.Text = e.KeyChar
        txtNumber.TextBox1.SelectionStart = 1
        ' CompInfo.EnterKey_NotValid is set to True by every editor opened in this chain (numeric,
        ' text and date). It is not set by the supplier list or by the two parameter editors
        ' above.
        CompInfo.EnterKey_NotValid = True
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdPrice Then
        txtNumber.TextBox1.SelectionStart = 1
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Left = RectTargetCell.Left + KpGridW1.Left
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Top = RectTargetCell.Top + KpGridW1.Top
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Width = RectTargetCell.Width
        txtNumber.Visible = True
        txtNumber.Focus()
        txtNumber.TextBox1.Text = e.KeyChar
        txtNumber.TextBox1.SelectionStart = 1
        CompInfo.EnterKey_NotValid = True
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdAmount Then
        txtNumber.TextBox1.SelectionStart = 1
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Left = RectTargetCell.Left + KpGridW1.Left
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Top = RectTargetCell.Top + KpGridW1.Top
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Width = RectTargetCell.Width
        txtNumber.Visible = True
        txtNumber.Focus()
        txtNumber.TextBox1.Text = e.KeyChar
        txtNumber.TextBox1.SelectionStart = 1
        CompInfo.EnterKey_NotValid = True
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
        txtNumber.TextBox1.SelectionStart = 1
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Left = RectTargetCell.Left + KpGridW1.Left
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Top = RectTargetCell.Top + KpGridW1.Top
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Width = RectTargetCell.Width
        txtNumber.Visible = True
        txtNumber.Focus()
        txtNumber.TextBox1.Text = e.KeyChar
        txtNumber.TextBox1.SelectionStart = 1
        CompInfo.EnterKey_NotValid = True
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then
        txtNumber.TextBox1.SelectionStart = 1
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Left = RectTargetCell.Left + KpGridW1.Left
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Top = RectTargetCell.Top + KpGridW1.Top
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Width = RectTargetCell.Width
        txtNumber.Visible = True
        txtNumber.Focus()
        txtNumber.TextBox1.Text = e.KeyChar
        txtNumber.TextBox1.SelectionStart = 1
        CompInfo.EnterKey_NotValid = True
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
        txtNumber.TextBox1.SelectionStart = 1
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Left = RectTargetCell.Left + KpGridW1.Left
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Top = RectTargetCell.Top + KpGridW1.Top
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Width = RectTargetCell.Width
        txtNumber.Visible = True
        txtNumber.Focus()
        txtNumber.TextBox1.Text = e.KeyChar
        txtNumber.TextBox1.SelectionStart = 1
        CompInfo.EnterKey_NotValid = True
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narration Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_LotNumber Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TrackingNo Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_HSNNo Then
        txtLotNarration.TextBox1.SelectionStart = 1
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtLotNarration.Left = RectTargetCell.Left + KpGridW1.Left
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtLotNarration.Top = RectTargetCell.Top + KpGridW1.Top
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtLotNarration.Width = RectTargetCell.Width
        txtLotNarration.Visible = True
        txtLotNarration.Focus()
        txtLotNarration.TextBox1.Text = e.KeyChar
        txtLotNarration.TextBox1.SelectionStart = 1
        CompInfo.EnterKey_NotValid = True
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
        txtNumber.TextBox1.SelectionStart = 1
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Left = RectTargetCell.Left + KpGridW1.Left
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Top = RectTargetCell.Top + KpGridW1.Top
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Width = RectTargetCell.Width
        txtNumber.Visible = True
        txtNumber.Focus()
        txtNumber.TextBox1.Text = e.KeyChar
        txtNumber.TextBox1.SelectionStart = 1
        CompInfo.EnterKey_NotValid = True
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
        txtNumber.TextBox1.SelectionStart = 1
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Left = RectTargetCell.Left + KpGridW1.Left
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Top = RectTargetCell.Top + KpGridW1.Top
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Width = RectTargetCell.Width
        txtNumber.Visible = True
        txtNumber.Focus()
        txtNumber.TextBox1.Text = e.KeyChar
        txtNumber.TextBox1.SelectionStart = 1
        CompInfo.EnterKey_NotValid = True
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
        txtNumber.TextBox1.SelectionStart = 1
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Left = RectTargetCell.Left + KpGridW1.Left
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Top = RectTargetCell.Top + KpGridW1.Top
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtNumber.Width = RectTargetCell.Width
        txtNumber.Visible = True
        txtNumber.Focus()
        txtNumber.TextBox1.Text = e.KeyChar
        txtNumber.TextBox1.SelectionStart = 1
        CompInfo.EnterKey_NotValid = True
      ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Date Then
        txtDate.TextBox1.Text = KpGridW1.Grid.CurrentCell.Value
        txtDate.TextBox1.SelectionStart = 1
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtDate.Left = RectTargetCell.Left + KpGridW1.Left
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtDate.Top = RectTargetCell.Top + KpGridW1.Top
        RectTargetCell = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
        txtDate.Width = RectTargetCell.Width
        txtDate.Visible = True
        txtDate.Focus()
        ' As in every other branch, the typed character becomes the editor's starting text, with
        ' the caret placed after it.
        txtDate.TextBox1.Text = e.KeyChar
        txtDate.TextBox1.SelectionStart = 1
        CompInfo.EnterKey_NotValid = True
      Else

      End If
    End If

  End Sub
End Class
