' Shows a dialog grid for entering rows of up to three configured field values, putting each row's
' values into a configured formula, and keeping running totals in labels lined up with the
' columns. Load reads the voucher-series configuration for tmpSeries into VchSer, then sizes and
' captions columns 0 to 2 from it and hides result column 3. It then refills rows from
' MasterStuctures.udtAddFieldMultiple_Details at index tmpItemGridSrno and calls ReCalculate.
' ReCalculate writes each row's formula result into column 3 and folds every counted input column,
' and the result column, into label totals with one configured operator. The key handler moves the
' cursor across visible columns, fills a cell from the F4 list, and reruns ReCalculate on F9.
Imports System.Drawing.Drawing2D
Public Class frmAddFldMultiple
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Series number passed to LoadVoucherSeriesConfig in Load; set it before the form loads,
    ''' because the column layout, formula and operator all come from that configuration.
    ''' </summary>
    Public tmpSeries As Long
    Public FormID As String
    ''' <summary>
    ''' Index into MasterStuctures.udtAddFieldMultiple_Details whose saved Info rows Load copies
    ''' into the grid; it must be set before the form loads.
    ''' </summary>
    Public tmpItemGridSrno As Integer
    Public tmpItemDesFld As Integer
    Public tmpMaxDesChar As Integer
    ''' <summary>
    ''' When False, ReCalculate zeroes and hides the result total and its caption, whatever
    ''' SpcFormula holds.
    ''' </summary>
    Public tmpNotReure As Boolean


    Public OKButtonClickYes As Boolean

    ''' <summary>
    ''' Filled in Load and read throughout ReCalculate; ReCalculate also resizes its AFields array
    ''' to slots 0 to 2, and that change stays on VchSer for later calls.
    ''' </summary>
    Public VchSer As GALRAZO.ConfigurationInfo.udtVoucherSeriesConfig

    Private Sub frmAddFldMultiple_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Must run first: every later step in Load and in ReCalculate reads VchSer.
        VchSer = GlobalConstant.C_Config.LoadVoucherSeriesConfig(Me.tmpSeries, "")
        ' Columns 0 to 2 hold the entered field values and column 3 holds each row's formula
        ' result, so the grid needs exactly four columns and a fixed set of 100 rows.
        Me.KpGridW1.Grid.ColumnCount = 4
        Me.KpGridW1.Grid.RowCount = 100

        Application.DoEvents()

        Dim Rw As DataGridViewRow

        Dim iCount As Integer

        ' Row headers are 1-based, so the row at index 0 is labelled 1 and the last of the 100
        ' rows is labelled 100.
        For Each Rw In Me.KpGridW1.Grid.Rows
            Rw.HeaderCell.Value = String.Format("{0}", Rw.Index + 1)
        Next

        Me.KpGridW1.Width = 480
        ' Hides every column from NoofAddFld up to 3. With NoofAddFld 2, columns 2 and 3 are
        ' hidden and 0 and 1 stay visible; with 0, all four are hidden; with 4 or more, the loop
        ' does not run.
        For iCount = Val(VchSer.udtMasterConfigAddFld.NoofAddFld) To 3
            Me.KpGridW1.Grid.Columns(iCount).Visible = False
        Next

        ' Sorting is turned off so rows keep their index order, which the load step relies on to
        ' map row n to saved Info(n) and which the "-" and "/" totals rely on because they depend
        ' on order.
        For iCount = 0 To Me.KpGridW1.Grid.ColumnCount - 1
            Me.KpGridW1.Grid.Columns(iCount).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' The result column is hidden in every configuration; its values still feed the result
        ' total in ReCalculate.
        Me.KpGridW1.Grid.Columns(3).Visible = False

        ' Walks the configured fields in order and stops at the first one whose Caption is
        ' Nothing, so no caption, width or label layout is applied to that field or to any field
        ' after it.
        For iCount = 0 To Val(VchSer.udtMasterConfigAddFld.NoofAddFld) - 1
            If VchSer.udtMasterConfigAddFld.AFields(iCount).Caption = Nothing Then
                Exit For
            Else
                Me.KpGridW1.Grid.Columns(iCount).Name = VchSer.udtMasterConfigAddFld.AFields(iCount).Caption

                ' Column widths are chosen so the visible input columns fill about the same space:
                ' one column at 392, two at 196 each (392), three at 130 each (390). Column 3 is
                ' set to zero width.
                If VchSer.udtMasterConfigAddFld.NoofAddFld = 1 Then
                    Me.KpGridW1.Grid.Columns(iCount).Width = 392
                    Me.KpGridW1.Grid.Columns(3).Width = 0
                    If VchSer.udtMasterConfigAddFld.AFields(iCount).PickItemInfo = True Then
                        Me.KpGridW1.Grid.Columns(iCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        Me.KpGridW1.Grid.Columns(iCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    End If
                    lblAddFld1.Visible = True
                    lblAddFld2.Visible = False
                    lblAddFld3.Visible = False
                    ' Each label is placed under its column by taking the cell's display rectangle
                    ' in the current row, which is relative to the grid, and adding the grid's
                    ' Left to convert it to form coordinates.
                    Me.lblAddFld1.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(0, Me.KpGridW1.Grid.CurrentRow.Index, False).Left + Me.KpGridW1.Left
                    Me.lblAddFld1.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(0, Me.KpGridW1.Grid.CurrentRow.Index, False).Width
                    Me.lblAddFld2.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(1, Me.KpGridW1.Grid.CurrentRow.Index, False).Left + Me.KpGridW1.Left
                    Me.lblAddFld2.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(1, Me.KpGridW1.Grid.CurrentRow.Index, False).Width
                    Me.lblAddFld3.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(2, Me.KpGridW1.Grid.CurrentRow.Index, False).Left + Me.KpGridW1.Left
                    Me.lblAddFld3.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(2, Me.KpGridW1.Grid.CurrentRow.Index, False).Width
                End If
                If VchSer.udtMasterConfigAddFld.NoofAddFld = 2 Then
                    Me.lblAddFld1.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(0, Me.KpGridW1.Grid.CurrentRow.Index, False).Left + Me.KpGridW1.Left
                    Me.lblAddFld1.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(0, Me.KpGridW1.Grid.CurrentRow.Index, False).Width
                    Me.lblAddFld2.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(1, Me.KpGridW1.Grid.CurrentRow.Index, False).Left + Me.KpGridW1.Left
                    Me.lblAddFld2.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(1, Me.KpGridW1.Grid.CurrentRow.Index, False).Width
                    Me.lblAddFld3.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(2, Me.KpGridW1.Grid.CurrentRow.Index, False).Left + Me.KpGridW1.Left
                    Me.lblAddFld3.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(2, Me.KpGridW1.Grid.CurrentRow.Index, False).Width

                    Me.KpGridW1.Grid.Columns(iCount).Width = 196
                    Me.KpGridW1.Grid.Columns(3).Width = 0
                    Me.KpGridW1.Grid.Columns(iCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    If VchSer.udtMasterConfigAddFld.AFields(iCount).PickItemInfo = True Then
                        Me.KpGridW1.Grid.Columns(iCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        Me.KpGridW1.Grid.Columns(iCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    End If
                    lblAddFld1.Visible = True
                    lblAddFld2.Visible = True
                    lblAddFld3.Visible = False
                    ' These positions are read after the column width has been changed above, so
                    ' the labels follow the resized column edges.
                    Me.lblAddFld1.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(0, Me.KpGridW1.Grid.CurrentRow.Index, False).Left + Me.KpGridW1.Left
                    Me.lblAddFld1.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(0, Me.KpGridW1.Grid.CurrentRow.Index, False).Width
                    Me.lblAddFld2.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(1, Me.KpGridW1.Grid.CurrentRow.Index, False).Left + Me.KpGridW1.Left
                    Me.lblAddFld2.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(1, Me.KpGridW1.Grid.CurrentRow.Index, False).Width
                    Me.lblAddFld3.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(2, Me.KpGridW1.Grid.CurrentRow.Index, False).Left + Me.KpGridW1.Left
                    Me.lblAddFld3.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(2, Me.KpGridW1.Grid.CurrentRow.Index, False).Width

                End If
                If VchSer.udtMasterConfigAddFld.NoofAddFld = 3 Then
                    Me.lblAddFld1.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(0, Me.KpGridW1.Grid.CurrentRow.Index, False).Left + Me.KpGridW1.Left
                    Me.lblAddFld1.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(0, Me.KpGridW1.Grid.CurrentRow.Index, False).Width
                    Me.lblAddFld2.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(1, Me.KpGridW1.Grid.CurrentRow.Index, False).Left + Me.KpGridW1.Left
                    Me.lblAddFld2.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(1, Me.KpGridW1.Grid.CurrentRow.Index, False).Width
                    Me.lblAddFld3.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(2, Me.KpGridW1.Grid.CurrentRow.Index, False).Left + Me.KpGridW1.Left
                    Me.lblAddFld3.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(2, Me.KpGridW1.Grid.CurrentRow.Index, False).Width

                    ' Three input columns at 130 each take 390 pixels of the 480-wide grid.
                    Me.KpGridW1.Grid.Columns(iCount).Width = 130
                    Me.KpGridW1.Grid.Columns(3).Width = 0
                    Me.KpGridW1.Grid.Columns(iCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    If VchSer.udtMasterConfigAddFld.AFields(iCount).PickItemInfo = True Then
                        Me.KpGridW1.Grid.Columns(iCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        Me.KpGridW1.Grid.Columns(iCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    End If
                    lblAddFld1.Visible = True
                    lblAddFld2.Visible = True
                    lblAddFld3.Visible = True
                    Me.lblAddFld1.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(0, Me.KpGridW1.Grid.CurrentRow.Index, False).Left + Me.KpGridW1.Left
                    Me.lblAddFld1.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(0, Me.KpGridW1.Grid.CurrentRow.Index, False).Width
                    Me.lblAddFld2.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(1, Me.KpGridW1.Grid.CurrentRow.Index, False).Left + Me.KpGridW1.Left
                    Me.lblAddFld2.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(1, Me.KpGridW1.Grid.CurrentRow.Index, False).Width
                    Me.lblAddFld3.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(2, Me.KpGridW1.Grid.CurrentRow.Index, False).Left + Me.KpGridW1.Left
                    Me.lblAddFld3.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(2, Me.KpGridW1.Grid.CurrentRow.Index, False).Width
                End If

                Me.KpGridW1.Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' PickItemInfo decides alignment: fields marked True are right-aligned, like
                ' numbers. The same flag decides whether ReCalculate puts the field into the
                ' formula and adds it into a total.
                If VchSer.udtMasterConfigAddFld.AFields(iCount).PickItemInfo = True Then
                    Me.KpGridW1.Grid.Columns(iCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Else
                    Me.KpGridW1.Grid.Columns(iCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End If

                ' lblCopyTo is lined up with result column 3, in the same way as the field labels.
                Me.lblCopyTo.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(3, Me.KpGridW1.Grid.CurrentRow.Index, False).Left + Me.KpGridW1.Left
                Me.lblCopyTo.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(3, Me.KpGridW1.Grid.CurrentRow.Index, False).Width
            End If
        Next

        ' Sets the result column's name; the input columns are named after their captions in the
        ' loop above.
        Me.KpGridW1.Grid.Columns(3).Name = "Copy Result"

        For Each Rw In Me.KpGridW1.Grid.Rows
            Rw.HeaderCell.Value = String.Format("{0}", Rw.Index + 1)
        Next

        ' Copies saved rows back into the grid, one Info element per grid row. If Info is Nothing,
        ' no row is filled and the loop just runs to its end.
        For iCount = 0 To Me.KpGridW1.Grid.RowCount - 1

            If Not IsNothing(MasterStuctures.udtAddFieldMultiple_Details(Me.tmpItemGridSrno).Info) Then
                ' Loading also stops after the last saved element, so Info(iCount) is always in
                ' range and the array held in MasterStuctures is left as it was saved.
                If iCount > UBound(MasterStuctures.udtAddFieldMultiple_Details(Me.tmpItemGridSrno).Info) Then Exit For

                Me.KpGridW1.Grid.Rows(iCount).Cells(0).Value = MasterStuctures.udtAddFieldMultiple_Details(Me.tmpItemGridSrno).Info(iCount).AddfldNumber1
                Me.KpGridW1.Grid.Rows(iCount).Cells(1).Value = MasterStuctures.udtAddFieldMultiple_Details(Me.tmpItemGridSrno).Info(iCount).AddfldNumber2
                Me.KpGridW1.Grid.Rows(iCount).Cells(2).Value = MasterStuctures.udtAddFieldMultiple_Details(Me.tmpItemGridSrno).Info(iCount).AddfldNumber3

                ' Len of Nothing is 0, so an Info element whose three fields are all empty ends
                ' the load, and saved elements after it are not shown.
                If Len(Me.KpGridW1.Grid.Rows(iCount).Cells(0).Value) = 0 And Len(Me.KpGridW1.Grid.Rows(iCount).Cells(1).Value) = 0 And Len(Me.KpGridW1.Grid.Rows(iCount).Cells(2).Value) = 0 Then
                    Exit For
                End If
            End If

        Next

        ' Fills the result column and every total from the values just loaded.
        ReCalculate()
    End Sub

    ''' <summary>
    ''' Recomputes everything from the grid: first each row's formula result into column 3, then one
    ''' label total per counted input column plus a result total, then label visibility, formatting
    ''' and the caption. It runs once at the end of Load and again on each F9.
    ''' </summary>
    Private Sub ReCalculate()

        ' Labels start from "0.00"; if DefOperatorValue is none of + - * /, no later step changes
        ' them and they keep this text.
        Me.lblAddFld1.Text = "0.00"
        Me.lblAddFld2.Text = "0.00"
        Me.lblAddFld3.Text = "0.00"
        Me.lblCopyTo.Text = "0.00"

        Dim FormulaStr As String = VchSer.udtMasterConfigAddFld.FormulaString

        Dim IRw As Integer
        Dim ICol As Integer
        Dim RetV As Object
        For IRw = 0 To Me.KpGridW1.Grid.RowCount - 1

            ' Makes sure AFields has slots 0 to 2, so the fixed indexes used below stay in range.
            ' Preserve keeps existing entries, and any entries past index 2 are dropped. The
            ' visibility loop at the end depends on UBound being 2.
            ReDim Preserve VchSer.udtMasterConfigAddFld.AFields(2)

            ' The formula is reloaded for every row because Replace removes the L1 to L3
            ' placeholders; without this, the next row would see the previous row's numbers
            ' instead of the placeholders.
            FormulaStr = VchSer.udtMasterConfigAddFld.FormulaString

            ' A row whose three input cells are all empty has its result cleared, and the pass
            ' moves on to the rows after it.
            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value) = 0 And Len(Me.KpGridW1.Grid.Rows(IRw).Cells(1).Value) = 0 And Len(Me.KpGridW1.Grid.Rows(IRw).Cells(2).Value) = 0 Then
                Me.KpGridW1.Grid.Rows(IRw).Cells(3).Value = Nothing
                Continue For
            End If

            ' An empty string compares equal to Nothing here, so a blank cell gets BlankDefValue.
            ' Values are wrapped in parentheses so a cell holding an expression keeps its own
            ' order of operations. With formula "L1*L2" and cells 12 and 3, the text becomes
            ' "(12)*(3)" and column 3 gets 36. If a field's PickItemInfo is False, its placeholder
            ' is left in the text as it is.
            If (Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value <> Nothing And VchSer.udtMasterConfigAddFld.AFields(0).PickItemInfo = True) Then
                FormulaStr = Replace(FormulaStr, "L1", "(" & Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value & ")")
            ElseIf VchSer.udtMasterConfigAddFld.AFields(0).PickItemInfo = True Then
                FormulaStr = Replace(FormulaStr, "L1", "(" & VchSer.udtMasterConfigAddFld.BlankDefValue & ")")
            End If

            If (Me.KpGridW1.Grid.Rows(IRw).Cells(1).Value <> Nothing And VchSer.udtMasterConfigAddFld.AFields(1).PickItemInfo = True) Then
                FormulaStr = Replace(FormulaStr, "L2", "(" & Me.KpGridW1.Grid.Rows(IRw).Cells(1).Value & ")")
            ElseIf VchSer.udtMasterConfigAddFld.AFields(1).PickItemInfo = True Then
                FormulaStr = Replace(FormulaStr, "L2", "(" & VchSer.udtMasterConfigAddFld.BlankDefValue & ")")
            End If

            If (Me.KpGridW1.Grid.Rows(IRw).Cells(2).Value <> Nothing And VchSer.udtMasterConfigAddFld.AFields(2).PickItemInfo = True) Then
                FormulaStr = Replace(FormulaStr, "L3", "(" & Me.KpGridW1.Grid.Rows(IRw).Cells(2).Value & ")")
            ElseIf VchSer.udtMasterConfigAddFld.AFields(2).PickItemInfo = True Then
                FormulaStr = Replace(FormulaStr, "L3", "(" & VchSer.udtMasterConfigAddFld.BlankDefValue & ")")
            End If

            ' Only a non-empty formula is evaluated; if the formula is empty, the row's result
            ' cell keeps whatever it already held.
            If FormulaStr <> vbNullString Or FormulaStr <> "" Then
                ' Commas are stripped so grouped numbers such as "1,250" evaluate as 1250.
                ' DataTable.Compute raises an exception for text it cannot parse, such as a
                ' placeholder left unreplaced; such a row is treated like a DBNull result.
                Try
                    RetV = (New DataTable).Compute(Replace(FormulaStr, ",", ""), Nothing)
                Catch ex As InvalidExpressionException
                    RetV = DBNull.Value
                End Try

                ' A DBNull result, including the caught-exception case, is written as 0, so every
                ' evaluated row ends up with a number in column 3.
                If Not IsDBNull(RetV) Then Me.KpGridW1.Grid.Rows(IRw).Cells(3).Value = RetV Else Me.KpGridW1.Grid.Rows(IRw).Cells(3).Value = 0

            End If
        Next

        ' Each total starts from the identity of its operator: 1 for multiply and divide, 0 for
        ' add and subtract, so the first counted cell sets the total by itself.
        If VchSer.udtMasterConfigAddFld.DefOperatorValue = "*" Or VchSer.udtMasterConfigAddFld.DefOperatorValue = "/" Then
            Me.lblAddFld1.Text = 1
            Me.lblAddFld2.Text = 1
            Me.lblAddFld3.Text = 1
            Me.lblCopyTo.Text = 1
        ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "+" Or VchSer.udtMasterConfigAddFld.DefOperatorValue = "-" Then
            Me.lblAddFld1.Text = 0
            Me.lblAddFld2.Text = 0
            Me.lblAddFld3.Text = 0
            Me.lblCopyTo.Text = 0
        End If

        ' The number of configured fields decides which input columns are totalled: three fields
        ' total columns 0 to 2, two fields total 0 and 1, and one field totals only 0. Only
        ' columns whose PickItemInfo is True are counted.
        If Val(VchSer.udtMasterConfigAddFld.NoofAddFld) = 3 Then

            For IRw = 0 To Me.KpGridW1.Grid.RowCount - 1

                If VchSer.udtMasterConfigAddFld.AFields(0).PickItemInfo = True Then
                    ' Only non-empty cells are counted. The cell text itself goes through
                    ' DataTable.Compute with commas removed, so a cell holding "1,200" adds 1200,
                    ' and one holding "2*3" counts as 6. A cell holding "0" is counted, so with
                    ' "*" it makes that total 0.
                    If Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value <> Nothing Or Val(Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value) > 0 Then
                        RetV = (New DataTable).Compute(Replace(Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value, ",", ""), Nothing)
                        If VchSer.udtMasterConfigAddFld.DefOperatorValue = "*" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value) > 0 Then Me.lblAddFld1.Text = Me.lblAddFld1.Text * RetV

                        ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "/" Then

                            ' Division runs in row order from a seed of 1: with cells 2 and 4 the
                            ' label becomes 0.5, then 0.125. The label text is turned back into a
                            ' number on each step.
                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value) > 0 Then Me.lblAddFld1.Text = Me.lblAddFld1.Text / RetV

                        ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "+" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value) > 0 Then Me.lblAddFld1.Text = CDbl(Me.lblAddFld1.Text) + RetV

                        ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "-" Then

                            ' For "-", each cell is subtracted from the running total in row order.
                            ' With seed 0 and cells 5, 3, 1 the total goes -5, then -8, then -9.
                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value) > 0 Then Me.lblAddFld1.Text = CDbl(Me.lblAddFld1.Text) - RetV

                        End If
                    End If
                End If

            Next

            ' The same fold as above, applied to column 1 and stored in lblAddFld2.
            For IRw = 0 To Me.KpGridW1.Grid.RowCount - 1
                If VchSer.udtMasterConfigAddFld.AFields(1).PickItemInfo = True Then
                    If Me.KpGridW1.Grid.Rows(IRw).Cells(1).Value <> Nothing Or Val(Me.KpGridW1.Grid.Rows(IRw).Cells(1).Value) > 0 Then
                        RetV = (New DataTable).Compute(Replace(Me.KpGridW1.Grid.Rows(IRw).Cells(1).Value, ",", ""), Nothing)
                        If VchSer.udtMasterConfigAddFld.DefOperatorValue = "*" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(1).Value) > 0 Then Me.lblAddFld2.Text = Me.lblAddFld2.Text * RetV

                        ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "/" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(1).Value) > 0 Then Me.lblAddFld2.Text = Me.lblAddFld2.Text / RetV

                        ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "+" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(1).Value) > 0 Then Me.lblAddFld2.Text = CDbl(Me.lblAddFld2.Text) + RetV

                        ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "-" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(1).Value) > 0 Then Me.lblAddFld2.Text = CDbl(Me.lblAddFld2.Text) - RetV

                        End If
                    End If
                End If

            Next

            ' The same fold, applied to column 2 and stored in lblAddFld3; only the three-field
            ' configuration reaches this loop.
            For IRw = 0 To Me.KpGridW1.Grid.RowCount - 1
                If VchSer.udtMasterConfigAddFld.AFields(2).PickItemInfo = True Then
                    If Me.KpGridW1.Grid.Rows(IRw).Cells(2).Value <> Nothing Or Val(Me.KpGridW1.Grid.Rows(IRw).Cells(2).Value) > 0 Then
                        RetV = (New DataTable).Compute(Replace(Me.KpGridW1.Grid.Rows(IRw).Cells(2).Value, ",", ""), Nothing)
                        If VchSer.udtMasterConfigAddFld.DefOperatorValue = "*" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(2).Value) > 0 Then Me.lblAddFld3.Text = Me.lblAddFld3.Text * RetV

                        ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "/" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(2).Value) > 0 Then Me.lblAddFld3.Text = Me.lblAddFld3.Text / RetV

                        ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "+" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(2).Value) > 0 Then Me.lblAddFld3.Text = CDbl(Me.lblAddFld3.Text) + RetV

                        ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "-" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(2).Value) > 0 Then Me.lblAddFld3.Text = CDbl(Me.lblAddFld3.Text) - RetV

                        End If
                    End If
                End If
            Next
        End If


        ' With two fields, only columns 0 and 1 are totalled, with the same rules as in the
        ' three-field branch.
        If Val(VchSer.udtMasterConfigAddFld.NoofAddFld) = 2 Then

            For IRw = 0 To Me.KpGridW1.Grid.RowCount - 1
                If VchSer.udtMasterConfigAddFld.AFields(0).PickItemInfo = True Then
                    If Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value <> Nothing Or Val(Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value) > 0 Then
                        RetV = (New DataTable).Compute(Replace(Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value, ",", ""), Nothing)
                        If VchSer.udtMasterConfigAddFld.DefOperatorValue = "*" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value) > 0 Then Me.lblAddFld1.Text = Me.lblAddFld1.Text * RetV

                        ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "/" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value) > 0 Then Me.lblAddFld1.Text = Me.lblAddFld1.Text / RetV

                        ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "+" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value) > 0 Then Me.lblAddFld1.Text = CDbl(Me.lblAddFld1.Text) + RetV

                        ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "-" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value) > 0 Then Me.lblAddFld1.Text = CDbl(Me.lblAddFld1.Text) - RetV

                        End If
                    End If
                End If
            Next

            For IRw = 0 To Me.KpGridW1.Grid.RowCount - 1
                If VchSer.udtMasterConfigAddFld.AFields(1).PickItemInfo = True Then
                    If Me.KpGridW1.Grid.Rows(IRw).Cells(1).Value <> Nothing Or Val(Me.KpGridW1.Grid.Rows(IRw).Cells(1).Value) > 0 Then
                        RetV = (New DataTable).Compute(Replace(Me.KpGridW1.Grid.Rows(IRw).Cells(1).Value, ",", ""), Nothing)
                        If VchSer.udtMasterConfigAddFld.DefOperatorValue = "*" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(1).Value) > 0 Then Me.lblAddFld2.Text = Me.lblAddFld2.Text * RetV

                        ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "/" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(1).Value) > 0 Then Me.lblAddFld2.Text = Me.lblAddFld2.Text / RetV

                        ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "+" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(1).Value) > 0 Then Me.lblAddFld2.Text = CDbl(Me.lblAddFld2.Text) + RetV

                        ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "-" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(1).Value) > 0 Then Me.lblAddFld2.Text = CDbl(Me.lblAddFld2.Text) - RetV

                        End If
                    End If
                End If

            Next

        End If

        ' With one field, only column 0 is totalled.
        If Val(VchSer.udtMasterConfigAddFld.NoofAddFld) = 1 Then

            For IRw = 0 To Me.KpGridW1.Grid.RowCount - 1
                If VchSer.udtMasterConfigAddFld.AFields(0).PickItemInfo = True Then
                    If Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value <> Nothing Or Val(Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value) > 0 Then
                        RetV = (New DataTable).Compute(Replace(Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value, ",", ""), Nothing)
                        If VchSer.udtMasterConfigAddFld.DefOperatorValue = "*" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value) > 0 Then Me.lblAddFld1.Text = Me.lblAddFld1.Text * RetV

                        ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "/" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value) > 0 Then Me.lblAddFld1.Text = Me.lblAddFld1.Text / RetV

                        ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "+" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value) > 0 Then Me.lblAddFld1.Text = CDbl(Me.lblAddFld1.Text) + RetV

                        ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "-" Then

                            If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(0).Value) > 0 Then Me.lblAddFld1.Text = CDbl(Me.lblAddFld1.Text) - RetV

                        End If
                    End If
                End If

            Next

        End If

        ' The result total folds column 3 with the same operator in every configuration, so it is
        ' computed from the per-row results written in the first pass.
        For IRw = 0 To Me.KpGridW1.Grid.RowCount - 1
            If Me.KpGridW1.Grid.Rows(IRw).Cells(3).Value <> Nothing Or Val(Me.KpGridW1.Grid.Rows(IRw).Cells(3).Value) > 0 Then
                RetV = (New DataTable).Compute(Replace(Me.KpGridW1.Grid.Rows(IRw).Cells(3).Value, ",", ""), Nothing)
                If VchSer.udtMasterConfigAddFld.DefOperatorValue = "*" Then

                    If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(3).Value) > 0 Then Me.lblCopyTo.Text = Me.lblCopyTo.Text * RetV

                ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "/" Then

                    If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(3).Value) > 0 Then Me.lblCopyTo.Text = Me.lblCopyTo.Text / RetV

                ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "+" Then

                    If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(3).Value) > 0 Then Me.lblCopyTo.Text = CDbl(Me.lblCopyTo.Text) + RetV

                ElseIf VchSer.udtMasterConfigAddFld.DefOperatorValue = "-" Then

                    If Len(Me.KpGridW1.Grid.Rows(IRw).Cells(3).Value) > 0 Then Me.lblCopyTo.Text = CDbl(Me.lblCopyTo.Text) - RetV

                End If
            End If
        Next

        ' Visibility is rebuilt from PickItemInfo alone, so a field label shows only when its
        ' field is counted in the formula and totals. This overrides the visibility set in Load.
        Me.lblAddFld1.Visible = False
        Me.lblAddFld2.Visible = False
        Me.lblAddFld3.Visible = False

        For ICol = 0 To UBound(VchSer.udtMasterConfigAddFld.AFields)
            If VchSer.udtMasterConfigAddFld.AFields(ICol).PickItemInfo = True Then
                If ICol = 0 Then
                    lblAddFld1.Visible = True
                End If
                If ICol = 1 Then
                    lblAddFld2.Visible = True
                End If
                If ICol = 2 Then
                    lblAddFld3.Visible = True
                End If
            End If
        Next

        ' The result total is formatted to match the quantity it is meant for, using the decimal
        ' setting for Main Qty, Alt Qty or Sub Qty. Any other target is formatted as currency with
        ' 2 decimals.
        If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then
            Me.lblCopyTo.Text = KPQuantityFormat(Me.lblCopyTo.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
        ElseIf VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Then
            Me.lblCopyTo.Text = KPQuantityFormat(Me.lblCopyTo.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        ElseIf VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Then
            Me.lblCopyTo.Text = KPQuantityFormat(Me.lblCopyTo.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        Else
            Me.lblCopyTo.Text = KPCurrencyFormat(Me.lblCopyTo.Text, 2)
        End If

        ' The result total is shown only when both tmpNotReure and SpcFormula are True; otherwise
        ' it is zeroed and hidden together with its caption.
        If tmpNotReure = False Or VchSer.udtMasterConfigAddFld.SpcFormula = False Then
            Me.lblCopyTo.Text = 0
            Me.lblCopyTo.Visible = False
            Me.lblResultTo.Visible = False
        End If

        ' The caption is built after the zeroing above, so when the total is hidden its text ends
        ' in "(0)".
        Me.lblResultTo.Text = "Result to : " & VchSer.udtMasterConfigAddFld.FormulaStringThrough & "  (" & Me.lblCopyTo.Text & ")"

    End Sub

    ''' <summary>
    ''' Handles one key press in the grid. Escape, Up and Shift do nothing; F4 fills the current
    ''' input cell from the pick list; F9 reruns ReCalculate. Any other key moves the cursor to the
    ''' next visible column to the right, or, at the last one, to the first cell of the next row.
    ''' When the row is empty, focus moves to cmdSave instead.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim Irow As Integer
        Dim icol As Integer

        Dim iCol1 As Integer
        Dim iCol2 As Integer

        If e.KeyCode = Keys.Escape Then
            Exit Sub
        ElseIf e.KeyCode = Keys.Up Or e.KeyCode = Keys.ShiftKey Then
            Exit Sub
        ElseIf Me.KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 26
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            Me.KpGridW1.Grid.CurrentCell.Value = Master_AltM
            Exit Sub
        ElseIf Me.KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 27
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            Me.KpGridW1.Grid.CurrentCell.Value = Master_AltM
            Exit Sub
        ElseIf Me.KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 28
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            Me.KpGridW1.Grid.CurrentCell.Value = Master_AltM
            Exit Sub
        ElseIf e.KeyCode = Keys.F9 Then
            ReCalculate()
            Exit Sub
        End If

        ' Finds the first visible column to the right of the current one. If there is none, icol
        ' stays on the current column, which sends control to the end-of-row branch below.
        icol = Me.KpGridW1.Grid.CurrentCell.ColumnIndex
        iCol1 = icol

        For iCol2 = Me.KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To Me.KpGridW1.Grid.ColumnCount - 1
            If Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(iCol2).Visible = True Then
                icol = iCol2
                Exit For
            End If
        Next

        ' When a visible column to the right was found, the loop exited with iCol2 equal to icol,
        ' so the cursor moves to that cell in the same row.
        If Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> icol And Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or icol > 75 Then
            Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(iCol2)
        Else
            ' At the last visible column: if the row's input cells are empty, the cursor goes back
            ' to column 0 and focus moves to cmdSave, ending entry; if column 0 holds a value, the
            ' cursor moves down a row.
            If Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing Then
                If Me.KpGridW1.Grid.ColumnCount = 1 Then
                    If Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing Then
                        Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(0)
                        cmdSave.Focus()
                    End If
                End If
                If Me.KpGridW1.Grid.ColumnCount = 2 Then
                    If Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = Nothing Then
                        Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(0)
                        cmdSave.Focus()
                    End If
                End If
                If Me.KpGridW1.Grid.ColumnCount = 3 Then
                    If Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = Nothing And Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = Nothing Then
                        Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(0)
                        cmdSave.Focus()
                    End If
                End If
                ' Column 3 holds the computed result, so only the three input cells decide whether
                ' the row counts as empty.
                If Me.KpGridW1.Grid.ColumnCount = 4 Then
                    If Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = Nothing And Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = Nothing Then
                        Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(0)
                        cmdSave.Focus()
                    End If
                End If
            ElseIf Me.KpGridW1.Grid.CurrentRow.Index < Me.KpGridW1.Grid.RowCount - 1 Then
                ' Moves to column 0 of the next row; on the last of the 100 rows the cursor stays
                ' where it is.
                Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
        End If

    End Sub

End Class
