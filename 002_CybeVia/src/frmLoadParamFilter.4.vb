' Collects up to three filter conditions, each a field name and a value, joined by "And", "Or" or
' "End", and publishes them in GlobalVariables for other code to read after the form closes. The
' two AndOrEnd selectors reveal or hide the second and third filter rows as the user moves through
' them. Button1 converts each value according to its field and ConfigParam, then blanks any row
' that comes after an "End". Button2 resets the inputs to a single empty first row, and Label4
' closes without writing anything.
Partial Public Class frmLoadParamFilter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the shared filter state in three near-identical blocks, one per row. Each row's field
    ''' name picks how its value is stored, and only one branch per row can match. If the name
    ''' matches no branch, or a PredefineN flag is neither 0 nor 1, that row's GlobalVariables value
    ''' is not assigned and keeps whatever an earlier run left.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Field names and joiners are copied straight from the text boxes before any value is
        ' converted, so the "End" checks near the end read these saved copies.
        GlobalVariables.ParamFilterAsOn = txtFilterOn.TextBox1.Text
        GlobalVariables.ParamFilterAsOn1 = txtFilterOn1.TextBox1.Text
        GlobalVariables.ParamFilterAsOn2 = txtFilterOn2.TextBox1.Text

        GlobalVariables.ParamFilterAndOr = AndOrEnd.TextBox1.Text
        GlobalVariables.ParamFilter1AndOr = AndOrEnd1.TextBox1.Text
        ' A predefined parameter (PredefineN = 1) stores "@#@#@#" plus the code
        ' MasterParaName2Code returns for the typed name, passing the parameter number and
        ' ItemGrp. Example: field "Param2" with Predefine2 = 1 and text "Red" stores "@#@#@#"
        ' followed by the code returned for ("Red", 2, Nothing, ItemGrp). With PredefineN = 0 the
        ' typed text is stored unchanged.
        If txtFilterOn.TextBox1.Text = "Param1" And ConfigParam.Predefine1 = 1 Then
            GlobalVariables.ParamFilterValue = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtValue.TextBox1.Text, 1, Nothing, ItemGrp)
        End If
        If txtFilterOn.TextBox1.Text = "Param1" And ConfigParam.Predefine1 = 0 Then
            GlobalVariables.ParamFilterValue = txtValue.TextBox1.Text
        End If
        If txtFilterOn.TextBox1.Text = "Param2" And ConfigParam.Predefine2 = 1 Then
            GlobalVariables.ParamFilterValue = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtValue.TextBox1.Text, 2, Nothing, ItemGrp)
        End If
        If txtFilterOn.TextBox1.Text = "Param2" And ConfigParam.Predefine2 = 0 Then
            GlobalVariables.ParamFilterValue = txtValue.TextBox1.Text
        End If
        If txtFilterOn.TextBox1.Text = "Param3" And ConfigParam.Predefine3 = 1 Then
            GlobalVariables.ParamFilterValue = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtValue.TextBox1.Text, 3, Nothing, ItemGrp)
        End If
        If txtFilterOn.TextBox1.Text = "Param3" And ConfigParam.Predefine3 = 0 Then
            GlobalVariables.ParamFilterValue = txtValue.TextBox1.Text
        End If
        If txtFilterOn.TextBox1.Text = "Param4" And ConfigParam.Predefine4 = 1 Then
            GlobalVariables.ParamFilterValue = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtValue.TextBox1.Text, 4, Nothing, ItemGrp)
        End If
        If txtFilterOn.TextBox1.Text = "Param4" And ConfigParam.Predefine4 = 0 Then
            GlobalVariables.ParamFilterValue = txtValue.TextBox1.Text
        End If
        If txtFilterOn.TextBox1.Text = "Param5" And ConfigParam.Predefine5 = 1 Then
            GlobalVariables.ParamFilterValue = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtValue.TextBox1.Text, 5, Nothing, ItemGrp)
        End If
        If txtFilterOn.TextBox1.Text = "Param5" And ConfigParam.Predefine5 = 0 Then
            GlobalVariables.ParamFilterValue = txtValue.TextBox1.Text
        End If
        ' Lot No, Tracking ID and BCN take the typed text as is, with no lookup.
        If txtFilterOn.TextBox1.Text = "Lot No" Then
            GlobalVariables.ParamFilterValue = txtValue.TextBox1.Text
        End If
        If txtFilterOn.TextBox1.Text = "Tracking ID" Then
            GlobalVariables.ParamFilterValue = txtValue.TextBox1.Text
        End If
        If txtFilterOn.TextBox1.Text = "BCN" Then
            GlobalVariables.ParamFilterValue = txtValue.TextBox1.Text

        End If
        ' Supplier is the only field that goes through MasterName2Code, with 2 as its second
        ' argument and no "@#@#@#" prefix.
        If txtFilterOn.TextBox1.Text = "Supplier" Then
            GlobalVariables.ParamFilterValue = GlobalConstant.C_MS.MasterName2Code(txtValue.TextBox1.Text, 2, Nothing)
        End If
        '=================================================================

        If txtFilterOn1.TextBox1.Text = "Param1" And ConfigParam.Predefine1 = 1 Then
            ' The second row follows exactly the same rules as the first and writes
            ' ParamFilterValue1. A change to one block has to be repeated in all three.
            GlobalVariables.ParamFilterValue1 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtValue1.TextBox1.Text, 1, Nothing, ItemGrp)
        End If
        If txtFilterOn1.TextBox1.Text = "Param1" And ConfigParam.Predefine1 = 0 Then
            GlobalVariables.ParamFilterValue1 = txtValue1.TextBox1.Text
        End If
        If txtFilterOn1.TextBox1.Text = "Param2" And ConfigParam.Predefine2 = 1 Then
            GlobalVariables.ParamFilterValue1 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtValue1.TextBox1.Text, 2, Nothing, ItemGrp)
        End If
        If txtFilterOn1.TextBox1.Text = "Param2" And ConfigParam.Predefine2 = 0 Then
            GlobalVariables.ParamFilterValue1 = txtValue1.TextBox1.Text
        End If
        If txtFilterOn1.TextBox1.Text = "Param3" And ConfigParam.Predefine3 = 1 Then
            GlobalVariables.ParamFilterValue1 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtValue1.TextBox1.Text, 3, Nothing, ItemGrp)
        End If
        If txtFilterOn1.TextBox1.Text = "Param3" And ConfigParam.Predefine3 = 0 Then
            GlobalVariables.ParamFilterValue1 = txtValue1.TextBox1.Text
        End If
        If txtFilterOn1.TextBox1.Text = "Param4" And ConfigParam.Predefine4 = 1 Then
            GlobalVariables.ParamFilterValue1 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtValue1.TextBox1.Text, 4, Nothing, ItemGrp)
        End If
        If txtFilterOn1.TextBox1.Text = "Param4" And ConfigParam.Predefine4 = 0 Then
            GlobalVariables.ParamFilterValue1 = txtValue1.TextBox1.Text
        End If
        If txtFilterOn1.TextBox1.Text = "Param5" And ConfigParam.Predefine5 = 1 Then
            GlobalVariables.ParamFilterValue1 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtValue1.TextBox1.Text, 5, Nothing, ItemGrp)
        End If
        If txtFilterOn1.TextBox1.Text = "Param5" And ConfigParam.Predefine5 = 0 Then
            GlobalVariables.ParamFilterValue1 = txtValue1.TextBox1.Text
        End If
        If txtFilterOn1.TextBox1.Text = "Lot No" Then
            GlobalVariables.ParamFilterValue1 = txtValue1.TextBox1.Text
        End If
        If txtFilterOn1.TextBox1.Text = "Tracking ID" Then
            GlobalVariables.ParamFilterValue1 = txtValue1.TextBox1.Text
        End If
        If txtFilterOn1.TextBox1.Text = "BCN" Then
            GlobalVariables.ParamFilterValue1 = txtValue1.TextBox1.Text

        End If
        If txtFilterOn1.TextBox1.Text = "Supplier" Then
            GlobalVariables.ParamFilterValue1 = GlobalConstant.C_MS.MasterName2Code(txtValue1.TextBox1.Text, 2, Nothing)
        End If

        '==================================================================
        If txtFilterOn2.TextBox1.Text = "Param1" And ConfigParam.Predefine1 = 1 Then
            ' The third row follows the same rules again and writes ParamFilterValue2.
            GlobalVariables.ParamFilterValue2 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtValue2.TextBox1.Text, 1, Nothing, ItemGrp)
        End If
        If txtFilterOn2.TextBox1.Text = "Param1" And ConfigParam.Predefine1 = 0 Then
            GlobalVariables.ParamFilterValue2 = txtValue2.TextBox1.Text
        End If
        If txtFilterOn2.TextBox1.Text = "Param2" And ConfigParam.Predefine2 = 1 Then
            GlobalVariables.ParamFilterValue2 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtValue2.TextBox1.Text, 2, Nothing, ItemGrp)
        End If
        If txtFilterOn2.TextBox1.Text = "Param2" And ConfigParam.Predefine2 = 0 Then
            GlobalVariables.ParamFilterValue2 = txtValue2.TextBox1.Text
        End If
        If txtFilterOn2.TextBox1.Text = "Param3" And ConfigParam.Predefine3 = 1 Then
            GlobalVariables.ParamFilterValue2 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtValue2.TextBox1.Text, 3, Nothing, ItemGrp)
        End If
        If txtFilterOn2.TextBox1.Text = "Param3" And ConfigParam.Predefine3 = 0 Then
            GlobalVariables.ParamFilterValue2 = txtValue2.TextBox1.Text
        End If
        If txtFilterOn2.TextBox1.Text = "Param4" And ConfigParam.Predefine4 = 1 Then
            GlobalVariables.ParamFilterValue2 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtValue2.TextBox1.Text, 4, Nothing, ItemGrp)
        End If
        If txtFilterOn2.TextBox1.Text = "Param4" And ConfigParam.Predefine4 = 0 Then
            GlobalVariables.ParamFilterValue2 = txtValue2.TextBox1.Text
        End If
        If txtFilterOn2.TextBox1.Text = "Param5" And ConfigParam.Predefine5 = 1 Then
            GlobalVariables.ParamFilterValue2 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtValue2.TextBox1.Text, 5, Nothing, ItemGrp)
        End If
        If txtFilterOn2.TextBox1.Text = "Param5" And ConfigParam.Predefine5 = 0 Then
            GlobalVariables.ParamFilterValue2 = txtValue2.TextBox1.Text
        End If
        If txtFilterOn2.TextBox1.Text = "Lot No" Then
            GlobalVariables.ParamFilterValue2 = txtValue2.TextBox1.Text
        End If
        If txtFilterOn2.TextBox1.Text = "Tracking ID" Then
            GlobalVariables.ParamFilterValue2 = txtValue2.TextBox1.Text
        End If
        If txtFilterOn2.TextBox1.Text = "BCN" Then
            GlobalVariables.ParamFilterValue2 = txtValue2.TextBox1.Text

        End If
        If txtFilterOn2.TextBox1.Text = "Supplier" Then
            GlobalVariables.ParamFilterValue2 = GlobalConstant.C_MS.MasterName2Code(txtValue2.TextBox1.Text, 2, Nothing)
        End If
        '=================================================================
        If GlobalVariables.ParamFilterAndOr = "End" Then
            ' An "End" after the first row blanks both later rows, even if values were typed and
            ' converted for them above. Example: joiners "And" then "End" keep rows one and two
            ' and blank row three.
            GlobalVariables.ParamFilterAsOn1 = ""
            GlobalVariables.ParamFilterValue1 = ""
            GlobalVariables.ParamFilterAsOn2 = ""
            GlobalVariables.ParamFilterValue2 = ""
        End If
        ' This test still runs when the first joiner was "End". In that case it only blanks fields
        ' that are already empty.
        If GlobalVariables.ParamFilter1AndOr = "End" Then

            GlobalVariables.ParamFilterAsOn2 = ""
            GlobalVariables.ParamFilterValue2 = ""
        End If
        ' Closing happens only after every GlobalVariables assignment, so code that reads them
        ' once the form closes sees the finished state.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets the form for a new entry without touching GlobalVariables. Any values saved by an
    ''' earlier Button1 click stay in place until the next save.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' Even the first value box and first joiner are hidden, so only txtFilterOn is left
        ' visible for input.
        txtValue.Visible = False
        AndOrEnd.Visible = False
        txtFilterOn1.Visible = False
        Button3.Visible = False
        txtValue1.Visible = False
        AndOrEnd1.Visible = False
        txtFilterOn2.Visible = False
        Button4.Visible = False
        txtValue2.Visible = False
        ' Each TextBox1 is cleared. The ListBox1 selections that the AndOrEnd handlers test are
        ' not reset here.
        txtFilterOn.TextBox1.Text = ""
        txtValue.TextBox1.Text = ""
        AndOrEnd.TextBox1.Text = ""
        txtFilterOn1.TextBox1.Text = ""
        txtValue1.TextBox1.Text = ""
        AndOrEnd1.TextBox1.Text = ""
        txtFilterOn2.TextBox1.Text = ""
        txtValue2.TextBox1.Text = ""
        ' Re-enables the first field and cmdSave, then moves focus there so the user can start
        ' typing immediately.
        txtFilterOn.Enabled = True
        cmdSave.Enabled = True
        txtFilterOn.Focus()

    End Sub

    ''' <summary>
    ''' Closes without saving, which leaves every GlobalVariables filter field as it was before the
    ''' form opened.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reacts to the first joiner's ListBox1 selection. Note that Button1 saves the joiner from
    ''' TextBox1 instead. "End" hides everything belonging to rows two and three. "And" or "Or"
    ''' reveals only the second field name and Button3. Any other selection, including none, changes
    ''' nothing.
    ''' </summary>
    Private Sub AndOrEnd_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles AndOrEnd.Validated

        If AndOrEnd.ListBox1.Text = "End" Then
            txtFilterOn1.Visible = False
            Button3.Visible = False
            txtValue1.Visible = False
            AndOrEnd1.Visible = False
            txtFilterOn2.Visible = False
            Button4.Visible = False
            txtValue2.Visible = False
        ElseIf AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or" Then
            ' txtValue1 and AndOrEnd1 are not shown here. This handler reveals only the second
            ' field-name box and its button.
            txtFilterOn1.Visible = True
            Button3.Visible = True
            txtFilterOn1.Enabled = True
            Button3.Enabled = True
            txtFilterOn1.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Repeats the Validated logic exactly. WinForms raises Validating before Validated, so the
    ''' same show/hide and Focus call run twice each time focus leaves AndOrEnd. The CancelEventArgs
    ''' is never set, so leaving the field is never blocked.
    ''' </summary>
    Private Sub AndOrEnd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles AndOrEnd.Validating
        If AndOrEnd.ListBox1.Text = "End" Then
            txtFilterOn1.Visible = False
            Button3.Visible = False
            txtValue1.Visible = False
            AndOrEnd1.Visible = False
            txtFilterOn2.Visible = False
            Button4.Visible = False
            txtValue2.Visible = False
        ElseIf AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or" Then
            txtFilterOn1.Visible = True
            Button3.Visible = True
            txtFilterOn1.Enabled = True
            Button3.Enabled = True
            txtFilterOn1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for the second joiner, one row further down. "End" hides only the third row and
    ''' leaves row two alone. "And" or "Or" reveals the third field name and Button4, then moves
    ''' focus there.
    ''' </summary>
    Private Sub AndOrEnd1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles AndOrEnd1.Validated

        ' Row two stays visible. Only the controls after this joiner are hidden.
        If AndOrEnd1.ListBox1.Text = "End" Then

            txtFilterOn2.Visible = False
            Button4.Visible = False
            txtValue2.Visible = False
        ElseIf AndOrEnd1.ListBox1.Text = "And" Or AndOrEnd1.ListBox1.Text = "Or" Then

            ' txtValue2 is not made visible here, only the third field-name box and Button4.
            txtFilterOn2.Visible = True
            Button4.Visible = True
            txtFilterOn2.Enabled = True
            Button4.Enabled = True
            txtFilterOn2.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Duplicate of AndOrEnd1_Validated, raised first when focus leaves AndOrEnd1. It never cancels
    ''' validation.
    ''' </summary>
    Private Sub AndOrEnd1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles AndOrEnd1.Validating

        If AndOrEnd1.ListBox1.Text = "End" Then
            txtFilterOn2.Visible = False
            Button4.Visible = False
            txtValue2.Visible = False
        ElseIf AndOrEnd1.ListBox1.Text = "And" Or AndOrEnd1.ListBox1.Text = "Or" Then
            txtFilterOn2.Visible = True
            Button4.Visible = True
            txtFilterOn2.Enabled = True
            Button4.Enabled = True
            txtFilterOn2.Focus()
        End If

    End Sub

End Class
