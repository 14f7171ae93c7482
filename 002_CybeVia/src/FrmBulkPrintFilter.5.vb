' Reacts to a change in any of forty selector controls, LD1 to LD40, by reshaping the controls
' that follow the changed one according to the text it now shows. The handler takes the selector's
' index n from the active control's name, not from sender. It then uses n as an offset into the
' LD, LM, LB and TB collections, touching entries n+1 to n+4 depending on the choice. Nothing
' happens while FirstTimeActive is False. Any runtime error jumps to the end label, so the handler
' exits without applying the remaining steps.
Partial Public Class FrmBulkPrintFilter
    Inherits System.Windows.Forms.Form
    Private Sub DefaultList_Text_Change(sender As Object, e As EventArgs) Handles LD40.Text_Change, LD39.Text_Change, LD38.Text_Change, LD37.Text_Change, LD36.Text_Change, LD35.Text_Change, LD34.Text_Change, LD33.Text_Change, LD32.Text_Change, LD31.Text_Change, LD30.Text_Change, LD29.Text_Change, LD28.Text_Change, LD27.Text_Change, LD26.Text_Change, LD25.Text_Change, LD24.Text_Change, LD23.Text_Change, LD22.Text_Change, LD21.Text_Change, LD20.Text_Change, LD19.Text_Change, LD18.Text_Change, LD17.Text_Change, LD16.Text_Change, LD15.Text_Change, LD14.Text_Change, LD13.Text_Change, LD12.Text_Change, LD11.Text_Change, LD10.Text_Change, LD9.Text_Change, LD8.Text_Change, LD7.Text_Change, LD6.Text_Change, LD5.Text_Change, LD4.Text_Change, LD3.Text_Change, LD2.Text_Change, LD1.Text_Change
        ' Any failure below ends the handler silently at Err_Renamefound, and steps already
        ' applied stay applied. Failures include a name that yields no digits, a null active
        ' control, or an index past the end of a collection.
        On Error GoTo err_Renamefound
        Dim flaglength As Integer
        ' While FirstTimeActive is False, text set on the selectors leaves the dependent controls
        ' as they are.
        If FirstTimeActive = False Then Exit Sub
        ' flaglength is how many index digits are read starting at the fourth character of the
        ' active control's name: one for a five-character name, two for a six-character name. For
        ' example, a six-character name whose fourth and fifth characters are "12" gives n = 12.
        ' Any other length leaves flaglength at 0, so Mid returns an empty string and CInt fails,
        ' sending control to the error label.
        If (Me.ActiveControl.Name).ToArray.Length = 5 Then flaglength = 1
        If (Me.ActiveControl.Name).ToArray.Length = 6 Then flaglength = 2

        ' Each branch recomputes n the same way, and text matching none of the branches changes
        ' nothing. Example: with n = 3 and "ONE", LM(4) is hidden and LB(4) disabled, while LM(5)
        ' is shown and LB(5) enabled.
        If LD(CInt(Mid((Me.ActiveControl.Name), 4, flaglength))).TextBox1.Text = "ONE" Then
            LM(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).Visible = False
            LB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).Enabled = False
            LM(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).Visible = True
            LB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).Enabled = True

        ElseIf LD(CInt(Mid((Me.ActiveControl.Name), 4, flaglength))).TextBox1.Text = "GROUP" Then
            ' GROUP, and Category below, do the opposite of ONE: the first following pair is shown
            ' and enabled, and the second is hidden and disabled.
            LM(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).Visible = True
            LB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).Enabled = True
            LM(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).Visible = False
            LB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).Enabled = False
        ElseIf LD(CInt(Mid((Me.ActiveControl.Name), 4, flaglength))).TextBox1.Text = "Category" Then
            LM(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).Visible = True
            LB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).Enabled = True
            LM(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).Visible = False
            LB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).Enabled = False
        ElseIf LD(CInt(Mid((Me.ActiveControl.Name), 4, flaglength))).TextBox1.Text = "ALL" Then
            ' ALL and SELECTED both hide and disable both following LM/LB pairs.
            LM(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).Visible = False
            LM(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).Visible = False
            LB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).Enabled = False
            LB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).Enabled = False
        ElseIf LD(CInt(Mid((Me.ActiveControl.Name), 4, flaglength))).TextBox1.Text = "SELECTED" Then
            LM(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).Visible = False
            LM(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).Visible = False
            LB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).Enabled = False
            LB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).Enabled = False
        ElseIf LD(CInt(Mid((Me.ActiveControl.Name), 4, flaglength))).TextBox1.Text = "Date" Then
            ' Date turns slots n+1 and n+2 into a date range. It renames the labels, narrows both
            ' boxes to 96, fills both from RepFilterStartDate() and lets them accept dates from
            ' any year.
            LB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).Text = "Start Date"
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).Width = 96
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).TextControl = RepFilterStartDate()
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).TextBox1.Text = RepFilterStartDate()
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).TextLoadType = TextLoadType.DateText
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).TextLoadDateFinYear = TextLoadDateFinYear.DateAnyYear
            LB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).Text = "End Date"
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).Width = 96
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).TextControl = RepFilterStartDate()
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).TextBox1.Text = RepFilterStartDate()
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).TextLoadType = TextLoadType.DateText
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).TextLoadDateFinYear = TextLoadDateFinYear.DateAnyYear
        ElseIf LD(CInt(Mid((Me.ActiveControl.Name), 4, flaglength))).TextBox1.Text = "Voucher" Then

            ' Voucher reuses the same two slots as a voucher-number range, widening both boxes to
            ' 150 and clearing any previous value.
            LB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).Text = "Start Voucher No."
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).Width = 150
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).TextControl = ""
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).TextBox1.Text = ""
            ' Each voucher box accepts at most 25 characters.
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).TextBox1.MaxLength = 25
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).TextLoadType = TextLoadType.NormalCase


            LB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).Text = "End Voucher No."
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).Width = 150
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).TextControl = ""
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).TextBox1.Text = ""
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).TextBox1.MaxLength = 25
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).TextLoadType = TextLoadType.NormalCase
        ElseIf LD(CInt(Mid((Me.ActiveControl.Name), 4, flaglength))).TextBox1.Text = "Date-Wise" Then
            ' Date-Wise spans four slots: LB/TB at n+1 hold the start and LB/TB at n+3 the end.
            ' The LD selectors at n+2 and n+4 are hidden so the text boxes show instead. If any
            ' collection lacks an entry at n+4, the resulting error stops the handler partway.
            LB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).Text = "Start Date"
            LD(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).Visible = False
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).Visible = True
            LB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 3).Text = "End Date"
            LD(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 4).Visible = False
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 3).Visible = True
        ElseIf LD(CInt(Mid((Me.ActiveControl.Name), 4, flaglength))).TextBox1.Text = "Month-Wise" Then
            LB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).Text = "Start Month"
            ' Month-Wise reverses Date-Wise. LD(n+2) is moved onto TB(n+1)'s position and shown
            ' while that box is hidden, so the month selector takes the box's place. LD(n+4)
            ' replaces TB(n+3) the same way. Position is copied before visibility is switched.
            LD(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).Top = TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).Top
            LD(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).Left = TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).Left
            LD(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 2).Visible = True
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 1).Visible = False
            LB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 3).Text = "End Month"
            LD(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 4).Top = TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 3).Top
            LD(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 4).Left = TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 3).Left
            LD(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 4).Visible = True
            TB(CInt(Mid((Me.ActiveControl.Name), 4, flaglength)) + 3).Visible = False
        End If
' Reached both after a normal branch and after an error, with no cleanup or message in either
' case.
Err_Renamefound:
    End Sub

End Class
