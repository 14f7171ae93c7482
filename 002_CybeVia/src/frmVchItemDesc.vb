''' <summary>
''' Lets the user edit up to twenty description lines for one row of tmpUdtVchInfo and works out as
''' many as three formula results from those lines. The caller sets the public fields (VchSer,
''' tmpItemDesFld, tmpMaxDesChar, tmpItemGridSrno, tmpNotReure) before the form is shown. Load
''' builds the TB and LB arrays, fills the lines from the row and runs the three recalculations.
''' When any line loses focus, every line is recased and all formulas are worked out again. F4 on a
''' line opens a pick list, and save (the button, F2 or Alt+S) recalculates and writes the lines and
''' the Res values back to the same row.
''' </summary>
Public Class frmVchItemDesc


    ''' <summary>
    ''' tmpMaxDesChar of zero or less leaves each box's designer length alone. tmpItemDesFld sets
    ''' how many lines are visible and is clamped to 20 in ShowFormula. tmpItemGridSrno picks the
    ''' row for both loading and saving, so it must not change while the form is open.
    ''' </summary>
    Public tmpMaxDesChar, tmpItemDesFld, tmpItemGridSrno As Integer
    ''' <summary>
    ''' Read by Load and by every recalculation for captions, formulas, the blank default and the
    ''' formula switches, so it must be assigned before the form is shown.
    ''' </summary>
    Public VchSer As GALRAZO.ConfigurationInfo.udtVoucherSeriesConfig
    ''' <summary>
    ''' When False, ShowFormula forces all three results to 0 and hides their labels, so nothing but
    ''' zeros is saved.
    ''' </summary>
    Public tmpNotReure As Boolean
    ''' <summary>
    ''' Built in Load in the order txtDes1 to txtDes20, so TB(I) is line I+1. Every handler that
    ''' loops over it depends on Load having run first.
    ''' </summary>
    Private TB() As KPTextBox
    Private LD() As KPListDefault
    Private LM() As KPListBox
    ''' <summary>
    ''' Parallel to TB: LB(I) is the caption of TB(I).
    ''' </summary>
    Private LB() As Label

    ''' <summary>
    ''' Load, KeyDown and the save click are wired here rather than through Handles. Load must fire
    ''' before any line event, because the arrays are only created there.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.KeyDown, AddressOf frmVchItemDesc_KeyDown
        AddHandler Me.Load, AddressOf frmVchItemDesc_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub frmVchItemDesc_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub txtDes2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDes2.Load

    End Sub

    Private Sub txtDes2_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDes2.Text_Change

    End Sub

    Private Sub txtDes1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDes1.GotFocus

    End Sub

    ''' <summary>
    ''' Shared by all twenty lines. Whichever line loses focus, every line is passed through
    ''' UppercaseFirstLetter, not just the sender. All three results are then recomputed so the
    ''' labels follow each edit.
    ''' </summary>
    Private Sub txtDes2_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDes1.Text_LostFocus, txtDes11.Text_LostFocus, txtDes12.Text_LostFocus, txtDes13.Text_LostFocus, txtDes14.Text_LostFocus, txtDes15.Text_LostFocus, txtDes16.Text_LostFocus, txtDes17.Text_LostFocus, txtDes18.Text_LostFocus, txtDes19.Text_LostFocus, txtDes2.Text_LostFocus, txtDes20.Text_LostFocus, txtDes3.Text_LostFocus, txtDes4.Text_LostFocus, txtDes5.Text_LostFocus, txtDes6.Text_LostFocus, txtDes7.Text_LostFocus, txtDes8.Text_LostFocus, txtDes9.Text_LostFocus, txtDes10.Text_LostFocus
        Dim I As Integer

        For I = 0 To 19
            TB(I).TextBox1.Text = UppercaseFirstLetter(TB(I).TextBox1.Text)
        Next
        Call Recalculate()
        Call Recalculate2()
        Call Recalculate3()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove

    End Sub

    Private Sub txtDes1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDes1.Load

    End Sub

    Private Sub txtDes4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDes4.Load

    End Sub

    Private Sub txtDes1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes1.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 6
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtDes1.TextBox1.Text = Master_AltM
        Else
        End If

    End Sub

    Private Sub txtDes2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes2.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 7
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtDes2.TextBox1.Text = Master_AltM
        Else
        End If

    End Sub

    Private Sub txtDes3_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes3.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 8
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtDes3.TextBox1.Text = Master_AltM
        Else
        End If

    End Sub

    Private Sub txtDes4_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes4.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 9
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtDes4.TextBox1.Text = Master_AltM
        Else
        End If

    End Sub

    Private Sub txtDes5_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes5.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 10
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtDes5.TextBox1.Text = Master_AltM
        Else
        End If

    End Sub

    Private Sub txtDes6_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes6.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 11
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtDes6.TextBox1.Text = Master_AltM
        Else
        End If

    End Sub

    Private Sub txtDes7_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes7.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 12
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtDes7.TextBox1.Text = Master_AltM
        Else
        End If

    End Sub

    Private Sub txtDes8_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes8.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 13
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtDes8.TextBox1.Text = Master_AltM
        Else
        End If

    End Sub

    Private Sub txtDes9_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes9.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 14
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtDes9.TextBox1.Text = Master_AltM
        Else
        End If

    End Sub

    Private Sub txtDes10_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes10.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 15
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtDes10.TextBox1.Text = Master_AltM
        Else
        End If

    End Sub

    Private Sub txtDes11_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes11.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 16
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtDes11.TextBox1.Text = Master_AltM
        Else
        End If

    End Sub

    Private Sub txtDes12_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes12.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 17
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtDes12.TextBox1.Text = Master_AltM
        Else
        End If

    End Sub

    Private Sub txtDes13_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes13.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 18
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtDes13.TextBox1.Text = Master_AltM
        Else
        End If

    End Sub

    Private Sub txtDes14_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes14.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 19
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtDes14.TextBox1.Text = Master_AltM
        Else
        End If

    End Sub

    Private Sub txtDes15_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes15.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 20
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtDes15.TextBox1.Text = Master_AltM
        Else
        End If

    End Sub

    Private Sub txtDes16_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes16.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 21
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtDes16.TextBox1.Text = Master_AltM
        Else
        End If

    End Sub

    Private Sub txtDes17_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes17.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 22
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtDes17.TextBox1.Text = Master_AltM
        Else
        End If

    End Sub

    Private Sub txtDes18_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes18.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 23
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtDes18.TextBox1.Text = Master_AltM
        Else
        End If

    End Sub

    Private Sub txtDes19_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes19.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 24
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtDes19.TextBox1.Text = Master_AltM
        Else
        End If

    End Sub

    ''' <summary>
    ''' Last line in the series; id 25 is the top of the 6 to 25 range.
    ''' </summary>
    Private Sub txtDes20_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes20.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 25
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtDes20.TextBox1.Text = Master_AltM
        Else
        End If

    End Sub

    Private Sub txtDes3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDes3.Load

    End Sub

    ' The three formula results, copied to TotalCopy, TotalCopy2 and TotalCopy3 on save.
    Private Res(2) As Double

    ''' <summary>
    ''' The arrays are filled first because everything else indexes them. Hidden lines are still
    ''' loaded here and saved back in cmdSave_Click, so their values pass through unchanged.
    ''' </summary>
    Private Sub frmVchItemDesc_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        TB = New KPTextBox() {txtDes1, txtDes2, txtDes3, txtDes4, txtDes5, txtDes6, txtDes7, txtDes8, txtDes9, txtDes10, txtDes11, txtDes12, txtDes13, txtDes14, txtDes15, txtDes16, txtDes17, txtDes18, txtDes19, txtDes20}
        LB = New Label() {lblDes1, lblDes2, lblDes3, lblDes4, lblDes5, lblDes6, lblDes7, lblDes8, lblDes9, lblDes10, lblDes11, lblDes12, lblDes13, lblDes14, lblDes15, lblDes16, lblDes17, lblDes18, lblDes19, lblDes20}
        Dim AF() As GALRAZO.ConfigurationInfo.udtMConfigAddFldRowSet = VchSer.udtMasterConfigDesFld.AFields
        ' Only the configured number of lines is shown; each takes its caption from the series setup
        ' and the line's current text from the calling form's row.
        For I As Integer = 0 To 19
            TB(I).Visible = I < tmpItemDesFld : LB(I).Visible = I < tmpItemDesFld
            ' The designer caption is kept when AF is Nothing, shorter than this line, or has an
            ' empty caption.
            If AF IsNot Nothing AndAlso I <= UBound(AF) AndAlso Len(AF(I).Caption) > 0 Then LB(I).Text = AF(I).Caption
            If tmpMaxDesChar > 0 Then TB(I).TextMaxLength = tmpMaxDesChar
            ' Reads ItemDesc(0) to ItemDesc(19), so the row's ItemDesc array needs at least twenty
            ' entries.
            TB(I).TextBox1.Text = tmpUdtVchInfo(tmpItemGridSrno).ItemDesc(I).DesciptionValue
        Next
        ' Run once on load so the result labels match the stored lines before any edit.
        Call Recalculate()
        Call Recalculate2()
        Call Recalculate3()
    End Sub

    ''' <summary>
    ''' Escape closes without writing anything back. F2 or Alt+S goes through the same path as the
    ''' save button.
    ''' </summary>
    Private Sub frmVchItemDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F2 Or (e.KeyCode = Keys.S And e.Alt = True) Then cmdSave_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Writes the lines and the three formula results back to the caller's row in tmpUdtVchInfo.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Recomputed here because pressing F2 while still typing in a line raises no lost-focus
        ' event, so Res could otherwise be out of date.
        Call Recalculate()
        Call Recalculate2()
        Call Recalculate3()
        ' All twenty lines are written, including hidden ones, which keep the values loaded into
        ' them.
        For I As Integer = 0 To 19
            tmpUdtVchInfo(tmpItemGridSrno).ItemDesc(I).DesciptionValue = TB(I).TextBox1.Text
        Next
        tmpUdtVchInfo(tmpItemGridSrno).TotalCopy = Res(0)
        tmpUdtVchInfo(tmpItemGridSrno).TotalCopy2 = Res(1)
        tmpUdtVchInfo(tmpItemGridSrno).TotalCopy3 = Res(2)
        Me.Close()
    End Sub

    Private Sub Recalculate()
        ' Each Recalculate ties one Res slot to its formula text, its target name and its label;
        ' the second and third differ only in these arguments.
        ShowFormula(0, VchSer.udtMasterConfigDesFld.FormulaString, VchSer.udtMasterConfigDesFld.FormulaStringThrough, lblResultTo)
    End Sub
    Private Sub Recalculate2()
        ShowFormula(1, VchSer.udtMasterConfigDesFld.FormulaString2, VchSer.udtMasterConfigDesFld.FormulaStringThrough2, lblResultTo2)
    End Sub
    Private Sub Recalculate3()
        ShowFormula(2, VchSer.udtMasterConfigDesFld.FormulaString3, VchSer.udtMasterConfigDesFld.FormulaStringThrough3, lblResultTo3)
    End Sub

    ''' <summary>
    ''' Evaluates formula number Idx (placeholders L1 to L20 stand for the lines marked as values;
    ''' a blank line takes BlankDefValue) and shows it as "Result to : target (value)". Formulas
    ''' beyond NoofFormula, or all of them when the item needs no sizing or SpcFormula is off, give 0
    ''' and are hidden.
    ''' </summary>
    Private Sub ShowFormula(ByVal Idx As Integer, ByVal FormulaStr As String, ByVal Through As String, ByVal lblResult As Label)
        Dim AF() As GALRAZO.ConfigurationInfo.udtMConfigAddFldRowSet = VchSer.udtMasterConfigDesFld.AFields
        Dim RetV As Object
        ' Reset first, so a blank formula or a DBNull result leaves 0 rather than the last value.
        Res(Idx) = 0
        ' Replaced from L20 down so that L1 does not match the start of L10 to L19.
        For I As Integer = Math.Min(tmpItemDesFld, 20) - 1 To 0 Step -1
            ' Only lines flagged PickItemInfo are substituted. A placeholder for any other line is
            ' left in the formula text as written.
            If AF IsNot Nothing AndAlso I <= UBound(AF) AndAlso AF(I).PickItemInfo = True Then
                If Len(Trim(TB(I).TextBox1.Text)) > 0 Then
                    ' The parentheses keep a line's own expression grouped. For example, L1*L2
                    ' with L1 = "2+3" and L2 = "4" becomes (2+3)*(4), which gives 20, not 14.
                    FormulaStr = Replace(FormulaStr, "L" & (I + 1), "(" & TB(I).TextBox1.Text & ")")
                Else
                    ' Val turns the blank default into a number, and a non-numeric default gives
                    ' 0. A default of "1" becomes (1).
                    FormulaStr = Replace(FormulaStr, "L" & (I + 1), "(" & Val(VchSer.udtMasterConfigDesFld.BlankDefValue) & ")")
                End If
            End If
        Next
        If Len(Trim(FormulaStr)) > 0 Then
            ' Commas are stripped from the whole expression after substitution, so a line typed as
            ' 1,250 is read as 1250. DataTable.Compute then evaluates the arithmetic.
            RetV = (New DataTable).Compute(Replace(FormulaStr, ",", ""), Nothing)
            ' CDbl brings Integer or Decimal results from Compute to Double.
            If Not IsDBNull(RetV) Then Res(Idx) = CDbl(RetV)
        End If
        ' The formula is still evaluated before this check, then zeroed. For example, with
        ' NoofFormula = 2 only Idx 0 and 1 can show; Idx 2 is set to 0 and its label hidden.
        If tmpNotReure = False Or VchSer.udtMasterConfigDesFld.SpcFormula = False Or Idx >= VchSer.udtMasterConfigDesFld.NoofFormula Then
            Res(Idx) = 0 : lblResult.Visible = False
        Else
            lblResult.Visible = True
        End If
        Dim Shown As String
        ' The three quantity targets use the inventory decimal settings. Any other Through value,
        ' including an empty one, is formatted as currency with two decimals.
        If Through = "Main Qty" Then
            Shown = KPQuantityFormat(Res(Idx), GlobalConstant.ConfInventoryVij.QtyDecimal)
        ElseIf Through = "Alt Qty" Then
            Shown = KPQuantityFormat(Res(Idx), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        ElseIf Through = "Sub Qty" Then
            Shown = KPQuantityFormat(Res(Idx), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        Else
            Shown = KPCurrencyFormat(Res(Idx), 2)
        End If
        ' The label text is refreshed even when hidden, so it is already current if a later call
        ' makes it visible.
        lblResult.Text = "Result to : " & Through & "  (" & Shown & ")"
    End Sub
End Class
