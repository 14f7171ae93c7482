''' <summary>
''' Edits the additional-field setup of a voucher series: how many fields there are, one
''' three-column grid row per field (caption, Y/N pick flag, transfer target), and the formula
''' settings that combine picked rows. Load copies the stored values from
''' NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld into the controls. Setting the field
''' count first resizes the grid through txtNoAddFld_Text_Change, and only then are the rows filled.
''' A key typed in a grid cell opens an overlay editor over that cell; Enter there writes the value
''' into the cell and copies every grid row into AFields of that same structure. Save runs all its
''' checks before writing to the stored structures, then copies the form into both
''' NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld and
''' GlobalConstant.udtMasterConfigAddFld and closes. The formula controls are shown or hidden
''' according to whether any row has "Y" in its pick column.
''' </summary>
Public Class frmAddFldConfig
#Region "Common Variables"
    ''' <summary>
    ''' Set by the caller; Save stores it as MasterCode in both structures.
    ''' </summary>
    Public ModSeriesCode As Long
    Dim udtMasterItemAddFldChr As Integer ' character width of an additional field
    Public DescAddFld As Integer
    ''' <summary>
    ''' Read in Load: with this or ItemMArkupON True, the value-through and formula-through lists
    ''' get "Item List Price", and this flag alone adds "Discount 1", so it must be set before the
    ''' form is shown.
    ''' </summary>
    Public ItemDiscountOn As Boolean
    ''' <summary>
    ''' Adds "Markup 1" to the same two lists when True; like ItemDiscountOn it is read only in
    ''' Load.
    ''' </summary>
    Public ItemMArkupON As Boolean

    ''' <summary>
    ''' False until the first Activated event. txtEnableMultiline_Text_Change returns early while it
    ''' is False, so the multiline value that Load puts into the control raises no warning.
    ''' </summary>
    Dim firstTimeActive As Boolean

    Dim tmpudtMasterConfigAddFld As GlobalConstant.udtMConfigAddFld
    ''' <summary>
    ''' Grid row count as last set by txtNoAddFld_Text_Change. The overlay editors use it as the
    ''' upper bound when resizing AFields, so a grid of 3 rows gives indexes 0 to 3 and every row
    ''' index fits.
    ''' </summary>
    Dim tmpNoAddFld As Integer
#End Region

    Public Sub New()
        InitializeComponent()
        ' txtNoAddFld_Text_Change has no Handles clause, so this is its only subscription; it has
        ' to come after InitializeComponent, which creates txtNoAddFld.
        AddHandler txtNoAddFld.Text_Change, AddressOf txtNoAddFld_Text_Change
    End Sub

    ''' <summary>
    ''' Validates the grid and the formula and stops at the first failure, showing a message and
    ''' focusing the offending control. Only after every check passes does it write the settings and
    ''' close the form.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' A runtime error anywhere below jumps to Line_Err, which shows the error text and leaves
        ' the form open; values already written to the structures by then stay written.
        On Error GoTo Line_Err
        Dim strRow1Value As String
        Dim strRow0Value As String
        Dim strRow2Value As String
        Dim strTrValue As String : Dim x As Integer
        strRow2Value = ""
        strRow0Value = ""
        strRow1Value = ""
        strTrValue = ""

        ' The formula's target joins the duplicate check only while the special formula is on.
        ' Otherwise strTrValue stays empty and, because blank cells are excluded, matches no row.
        If txtSpcFormula.TextBox1.Text = "Y" Then strTrValue = txtFormulaThrough.TextBox1.Text

        For x = 0 To KpGridV1.Grid.RowCount - 1

            ' A row's transfer value may not match the formula's result target or the value of an
            ' earlier row. strRow0Value, strRow1Value and strRow2Value hold rows 0, 1 and 2 and are filled only after
            ' these checks, so a row is never compared with itself. Only those three rows are
            ' remembered, in line with the three-line maximum shown on the form. The Len test
            ' stops blank cells from matching the empty starting strings.
            If (((strTrValue <> "No Where") And strTrValue = KpGridV1.Grid.Rows(x).Cells(2).Value) Or (strRow0Value = KpGridV1.Grid.Rows(x).Cells(2).Value) Or (strRow1Value = KpGridV1.Grid.Rows(x).Cells(2).Value) Or (strRow2Value = KpGridV1.Grid.Rows(x).Cells(2).Value)) And (Len(KpGridV1.Grid.Rows(x).Cells(2).Value) > 0) Then

                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Duplicate Transfer Value not allowed."
                frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
                KpGridV1.Focus()
                Exit Sub
            End If

            ' The set-counting target must differ from the formula target and from every row's
            ' transfer value. For example, set counting "Main Qty" with any row also at "Main Qty"
            ' rejects the save.
            If ((txtSetCounting.TextBox1.Text <> "No Where" And strTrValue <> "No Where" And strTrValue = txtSetCounting.TextBox1.Text) Or (txtSetCounting.TextBox1.Text = KpGridV1.Grid.Rows(x).Cells(2).Value) Or (txtSetCounting.TextBox1.Text = KpGridV1.Grid.Rows(x).Cells(2).Value) Or (txtSetCounting.TextBox1.Text = KpGridV1.Grid.Rows(x).Cells(2).Value)) And (Len(KpGridV1.Grid.Rows(x).Cells(2).Value) > 0) Then

                ' With set counting at "No Where", a row whose transfer value is also "No Where"
                ' meets the outer test, so this inner test keeps that pairing from being reported.
                If txtSetCounting.TextBox1.Text <> "No Where" Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Duplicate Transfer Value not allowed."
                    frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
                    KpGridV1.Focus()
                    Exit Sub
                End If
            End If

2:
            ' Rows set to "No Where" are not remembered, so several rows may share it: "Main Qty",
            ' "No Where", "No Where" passes, while "Main Qty", "Main Qty" fails on the second row.
            If x = 0 And (KpGridV1.Grid.Rows(x).Cells(2).Value <> "No Where") Then strRow0Value = KpGridV1.Grid.Rows(x).Cells(2).Value
            If x = 1 And (KpGridV1.Grid.Rows(x).Cells(2).Value <> "No Where") Then strRow1Value = KpGridV1.Grid.Rows(x).Cells(2).Value
            If x = 2 And (KpGridV1.Grid.Rows(x).Cells(2).Value <> "No Where") Then strRow2Value = KpGridV1.Grid.Rows(x).Cells(2).Value
        Next

        ' A formula that is switched off, or hidden because no row is picked, is cleared and its
        ' flag forced to "N". An empty FormulaString is then stored and the formula checks below
        ' have nothing to reject.
        If txtSpcFormula.TextBox1.Text = "N" Or Not txtSpcFormula.Visible Then
            txtFormula.TextBox1.Text = ""
            txtSpcFormula.TextBox1.Text = "N"
        End If

        ' A blank default operator is stored as "+", the same default Load shows.
        If Trim(txtDefOperator.TextBox1.Text) = "" Then
            txtDefOperator.TextBox1.Text = "+"
        End If




        ' Each Replace works on the result of the one before and strips one listed character or
        ' pair. For example, "L1 + L2#" becomes "L1+L2", and "..." shrinks to "." because Replace
        ' removes non-overlapping pairs.
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), " ", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), "@", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), "~", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), "!", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), "#", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), "$", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), "%", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), "^", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), "&", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), "_", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), "=", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), ",", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), "..", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), "<", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), ">", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), "?", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), "{", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), "}", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), "[", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), "]", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), "\", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), "'", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), "'", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), ":", "")
        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), ";", "")

        Dim sRetStr As String
        Dim tmpString As String
        Dim tmpString1 As String
        sRetStr = "" : tmpString = "" : tmpString1 = ""


        ' Operators are mapped to "@" to find adjacent ones, and so are the letter pairs "LL" and
        ' "OO"; "@" itself was stripped above, so every "@" here comes from this mapping. "L1+-L2"
        ' becomes "L1@@L2", one pair, and the save is rejected; "L1*(L2)" has none because
        ' brackets are not mapped.
        tmpString1 = Replace(Trim(txtFormula.TextBox1.Text), "+", "@")
        tmpString1 = Replace(Trim(tmpString1), "-", "@")
        tmpString1 = Replace(Trim(tmpString1), "*", "@")
        tmpString1 = Replace(Trim(tmpString1), "LL", "@")
        tmpString1 = Replace(Trim(tmpString1), "OO", "@")
        tmpString1 = Replace(Trim(tmpString1), "/", "@")
        tmpString1 = Replace(Trim(tmpString1), "/", "@")

        Dim intOperatorPairs As Integer
        Dim i As Integer
        intOperatorPairs = 0


        ' An empty formula skips the scan. For a one-character string the loop runs from 0 to -1
        ' and does nothing, so Substring(i, 2) stays inside the string.
        If tmpString1 <> vbNullString Then
            For i = 0 To tmpString1.Length - 2
                If tmpString1.ToUpper.Substring(i, 2) = "@@" Then
                    intOperatorPairs = intOperatorPairs + 1
                End If
            Next
        End If

        If intOperatorPairs > 0 Then

            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Two Consecutive Operators not allowed."
            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            txtFormula.Focus()
            Exit Sub
        End If

        ' Collects the picked rows as tokens such as "L1,L3," for the error messages below. The
        ' same pass rejects any row whose caption cell is empty or unset.
        tmpString = ""
        For i = 0 To KpGridV1.Grid.RowCount - 1
            If KpGridV1.Grid.Rows(i).Cells(1).Value = "Y" Then
                tmpString = tmpString & "L" & CStr(i + 1) & ","
            End If
            If Len(KpGridV1.Grid.Rows(i).Cells(0).Value) = 0 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Field Name not Allowed."
                frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
                KpGridV1.Focus()
                Exit Sub
            End If
        Next

        sRetStr = tmpString


        txtFormula.TextBox1.Text = Replace(Trim(txtFormula.TextBox1.Text), " ", "")
        ' Arg(0) stays unused. Each "L", in either case, appends the number after it, which Val
        ' reads from the next character on (Mid is 1-based, so i + 2 is the character after the L
        ' at index i). "L1+L12" gives Arg(1) = 1 and Arg(2) = 12, and an L followed by no digits
        ' gives 0.
        Dim Arg(0) As String
        Dim intCounter1 As Integer
        intCounter1 = 0
        For i = 0 To txtFormula.TextBox1.Text.Length - 1
            If txtFormula.TextBox1.Text.ToUpper.Substring(i, 1) = "L" Then

                intCounter1 = intCounter1 + 1
                ReDim Preserve Arg(intCounter1)
                Arg(intCounter1) = Val(Mid(txtFormula.TextBox1.Text, i + 2))

            End If
        Next


        Dim j As Integer
        Dim NoOpenBrackets As Integer : Dim NoCloseBrackets As Integer
        NoOpenBrackets = 0 : NoCloseBrackets = 0
        Dim tempstr As String


        ' Brackets are counted only up to the formula's own length, so the appended "()" is not
        ' included; only the two totals are compared.
        tempstr = txtFormula.TextBox1.Text & "()"
        For i = 0 To txtFormula.TextBox1.Text.Length - 1

            If tempstr.ToUpper.Substring(i, 1) = "(" Then
                NoOpenBrackets = NoOpenBrackets + 1
            End If

            If tempstr.ToUpper.Substring(i, 1) = ")" Then
                NoCloseBrackets = NoCloseBrackets + 1
            End If
        Next

        If NoOpenBrackets <> NoCloseBrackets Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No. of Left Brackets and Right Brackets not same."
            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            txtFormula.Focus()
            Exit Sub
        End If


        ' Every referenced line must exist in the grid: with 3 rows, "L4" or a bare "L" (value 0)
        ' rejects the save. The message lists the picked rows from tmpString without its trailing
        ' comma.
        For i = 1 To UBound(Arg)
            j = Arg(i)
            If j > KpGridV1.Grid.RowCount Or j < 1 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Only Line Number [ " & Mid(tmpString, 1, Len(tmpString) - 1) & " ] " & " or " & " [ + - * / ( ) ]  " & " Operators are allowed in Formula."
                frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
                txtFormula.Focus()
                Exit Sub
            End If
        Next


        ' A row whose pick column is "N" may not appear in the formula. In "L" & i + 1 the
        ' addition happens before the concatenation, so i = 0 looks for "L1".
        For i = 0 To KpGridV1.Grid.RowCount - 1
            If KpGridV1.Grid.Rows(i).Cells(1).Value = "N" And Not tmpString = "" Then

                If txtFormula.TextBox1.Text.ToUpper.IndexOf("L" & i + 1) > -1 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Only Line Number [ " & Mid(tmpString, 1, Len(tmpString) - 1) & " ] " & " or " & " [ + - * / ( ) ]  " & " Operators are allowed in Formula."
                    frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
                    txtFormula.Focus()
                    Exit Sub
                End If
            End If
        Next

        For i = 0 To KpGridV1.Grid.RowCount - 1
            If KpGridV1.Grid.Rows(i).Cells(1).Value = "Y" Then
                sRetStr = Replace(sRetStr, "L" & CStr(i + 1) & ",", "")
            End If
        Next

        If Len(sRetStr) > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Only Line Number [ " & Mid(tmpString, 1, Len(tmpString) - 1) & " ] " & " or " & " [ + - * / ( ) ]  " & " Operators are allowed in Formula."
            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            txtFormula.Focus()
            Exit Sub
        End If


        ' Save writes into NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld first; Val
        ' turns a non-numeric count or blank default into 0.
        NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.NoofAddFld = Val(txtNoAddFld.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.SpcFormula = MasterYesNo2TrueFalse(txtSpcFormula.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.FormulaString = txtFormula.TextBox1.Text


        NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.FormulaStringThrough = txtFormulaThrough.TextBox1.Text
        NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.ShowInItmMasterAddField = MasterYesNo2TrueFalse(txtShowInMasterAddField.TextBox1.Text)

        NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.MasterCode = ModSeriesCode
        NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.BlankDefValue = Val(txtBlankDefault.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.EnableMultiline = MasterYesNo2TrueFalse(txtEnableMultiline.TextBox1.Text)
        NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.DefOperatorValue = txtDefOperator.TextBox1.Text
        NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.SetCountSrNo = txtSetCounting.TextBox1.Text

        ' GlobalConstant.udtMasterConfigAddFld then gets the same values field by field, read back
        ' from the structure just written, so both hold identical settings.
        GlobalConstant.udtMasterConfigAddFld.NoofAddFld = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.NoofAddFld
        GlobalConstant.udtMasterConfigAddFld.SpcFormula = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.SpcFormula
        GlobalConstant.udtMasterConfigAddFld.FormulaString = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.FormulaString


        GlobalConstant.udtMasterConfigAddFld.FormulaStringThrough = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.FormulaStringThrough
        GlobalConstant.udtMasterConfigAddFld.ShowInItmMasterAddField = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.ShowInItmMasterAddField
        GlobalConstant.udtMasterConfigAddFld.MasterCode = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.MasterCode
        GlobalConstant.udtMasterConfigAddFld.BlankDefValue = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.BlankDefValue
        GlobalConstant.udtMasterConfigAddFld.EnableMultiline = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.EnableMultiline
        GlobalConstant.udtMasterConfigAddFld.DefOperatorValue = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.DefOperatorValue
        GlobalConstant.udtMasterConfigAddFld.SetCountSrNo = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.SetCountSrNo


        ' Both AFields arrays grow with ReDim Preserve to an upper bound one past the current row,
        ' keeping earlier entries. After 3 rows the bound is 3: indexes 0 to 2 hold the grid and
        ' index 3 keeps any earlier entry or its default. SrNo is one-based to match the row
        ' headers, every field gets the single width from txtChar, and AddDesType is set to 0.
        For x = 0 To KpGridV1.Grid.RowCount - 1

            ReDim Preserve NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(x + 1)
            ReDim Preserve GlobalConstant.udtMasterConfigAddFld.AFields(x + 1)
            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(x).SrNo = x + 1
            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(x).Caption = KpGridV1.Grid.Rows(x).Cells(0).Value
            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(x).PickItemInfo = MasterYesNo2TrueFalse(KpGridV1.Grid.Rows(x).Cells(1).Value)
            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(x).CharSize = Val(Me.txtChar.TextBox1.Text)
            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(x).AddDesType = 0
            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(x).ValueThrough = KpGridV1.Grid.Rows(x).Cells(2).Value
            GlobalConstant.udtMasterConfigAddFld.AFields(x).SrNo = x + 1
            GlobalConstant.udtMasterConfigAddFld.AFields(x).Caption = KpGridV1.Grid.Rows(x).Cells(0).Value
            GlobalConstant.udtMasterConfigAddFld.AFields(x).PickItemInfo = MasterYesNo2TrueFalse(KpGridV1.Grid.Rows(x).Cells(1).Value)
            GlobalConstant.udtMasterConfigAddFld.AFields(x).CharSize = Val(Me.txtChar.TextBox1.Text)
            GlobalConstant.udtMasterConfigAddFld.AFields(x).AddDesType = 0
            GlobalConstant.udtMasterConfigAddFld.AFields(x).ValueThrough = KpGridV1.Grid.Rows(x).Cells(2).Value
        Next
        ' The form closes only on this path; Exit Sub keeps a successful run from falling into
        ' Line_Err.
        Me.Close()

        Exit Sub
Line_Err:
        ' Err.Description becomes the message text and Err.Erl the box title.
        MsgBox(Err.Description, , Err.Erl)
    End Sub


    ''' <summary>
    ''' Closes without running Save. The stored structures keep their earlier values, apart from
    ''' AFields entries the overlay editors already wrote on Enter.
    ''' </summary>
    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' TextBox1 is hidden in Load; its numeric text sets txtDescription's width, and non-numeric
    ''' text gives 0.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        txtDescription.Width = Val(TextBox1.Text)
    End Sub

    ''' <summary>
    ''' Resets the shared GridValueValid flag to True on every call and clears it when the current
    ''' row's pick column holds "Text".
    ''' </summary>
    Private Sub KpGridV1_RowColValid(sender As Object) Handles KpGridV1.RowColValid
        GridValueValid = True
        If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(1).Value = "Text" Then
            GridValueValid = False
        End If

    End Sub

    ''' <summary>
    ''' After the grid moves to a cell, works out again which formula controls are visible. It then
    ''' moves the current cell onward, and at the end of the last row it sends focus out of the
    ''' grid.
    ''' </summary>
    Private Sub KpGridV1_RowColEnter2(sender As Object) Handles KpGridV1.RowColEnter2
        Dim i, Unitbx As Integer


        ' Everything formula-related is hidden first and shown again below only if some row is
        ' picked, so unpicking the last "Y" row hides it all.
        Me.lblSpcFormula.Visible = False
        Me.txtSpcFormula.Visible = False
        Me.txtSpcFormula.Visible = False


        Me.txtFormula.Visible = False
        Me.lblFThrough.Visible = False
        Me.txtFormulaThrough.Visible = False
        Me.Label10.Visible = False
        Me.txtDefOperator.Visible = False
        Me.Label8.Visible = False
        Me.txtBlankDefault.Visible = False
        Me.Label7.Visible = False

        For i = 0 To KpGridV1.Grid.RowCount - 1

            If KpGridV1.Grid.Rows(i).Cells(1).Value = "Y" Then
                Me.lblSpcFormula.Visible = True
                Me.txtSpcFormula.Visible = True
                Me.txtDefOperator.Visible = True
                Me.Label8.Visible = True
                Me.txtBlankDefault.Visible = True
                Me.Label7.Visible = True
                ' Forcing the flag to "N" when it is not "Y" also raises txtItmDesc_Text_Change,
                ' which hides the formula controls.
                If Me.txtSpcFormula.TextBox1.Text = "Y" Then
                    Me.txtFormula.Visible = True
                    Me.lblFThrough.Visible = True
                    Me.txtFormulaThrough.Visible = True
                    Me.Label10.Visible = True
                Else
                    Me.txtFormula.Visible = False
                    Me.lblFThrough.Visible = False
                    Me.txtFormulaThrough.Visible = False
                    Me.Label10.Visible = False
                    Me.txtSpcFormula.TextBox1.Text = "N"
                End If
            End If

        Next

        ' While an overlay editor is open, its own Enter handler places the cell, so navigation
        ' here is skipped.
        If Me.ListYesNo.Visible = True Or Me.txtValueThrough.Visible = True Then Exit Sub
        If Not KpGridV1.Grid.CurrentCell.ColumnIndex + 1 = KpGridV1.Grid.ColumnCount Then
            ' Looks to the right of the current column for the next visible cell; reaching
            ' ColumnCount means there is none, and Unitbx falls back to the current column. From
            ' column 0 with column 1 visible, Unitbx becomes 1 and the cell moves there.
            For Unitbx = KpGridV1.Grid.CurrentCell.ColumnIndex + 1 To KpGridV1.Grid.ColumnCount
                If Unitbx = KpGridV1.Grid.ColumnCount Then
                    Unitbx = KpGridV1.Grid.CurrentCell.ColumnIndex

                    Exit For
                End If

                If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(Unitbx).Visible = True Then
                    Exit For
                End If
            Next
        Else
            Unitbx = KpGridV1.Grid.CurrentCell.ColumnIndex
        End If

        If Not (KpGridV1.Grid.CurrentCell.ColumnIndex = Unitbx) And Not (KpGridV1.Grid.CurrentCell.ColumnIndex = 36) Then

            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(Unitbx)
            If Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(2).Value) > 0 Then
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(2).Value = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(2).Value
            End If
        Else
            ' When no visible column remains on the last row, focus leaves the grid: to
            ' txtSetCounting when visible, otherwise to txtSpcFormula when visible. On any other
            ' row the cell drops to the next row's caption column.
            If (KpGridV1.Grid.CurrentRow.Index + 1) = KpGridV1.Grid.RowCount And txtSetCounting.Visible = True Then
                txtSetCounting.Focus()
            ElseIf (KpGridV1.Grid.CurrentRow.Index + 1) = KpGridV1.Grid.RowCount And txtSpcFormula.Visible = True Then
                txtSpcFormula.Focus()
            ElseIf (KpGridV1.Grid.CurrentRow.Index + 1) = KpGridV1.Grid.RowCount And txtSpcFormula.Visible = False Then
                txtSetCounting.Focus()
            ElseIf (KpGridV1.Grid.CurrentRow.Index + 1) = KpGridV1.Grid.RowCount Then
                cmdSave.Focus()
            Else
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
        End If

    End Sub


    ''' <summary>
    ''' The body runs once per form instance. It sets firstTimeActive, which enables the multiline
    ''' warnings, and clears the shared EnterKey_NotValid flag.
    ''' </summary>
    Private Sub frmAddFldConfig_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If firstTimeActive = True Then Exit Sub

        firstTimeActive = True
        EnterKey_NotValid = False

    End Sub

    ''' <summary>
    ''' Escape closes without saving. F2 runs the same save path as the button, but only while the
    ''' button is visible, and marks the key as handled.
    ''' </summary>
    Private Sub frmConfigVchDesc_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 And cmdSave.Visible = True Then
            e.Handled = True
            Call cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' List contents depend on GlobalConstant.ConfInventoryVij.AltUnit and SubUnit and on
    ''' ItemDiscountOn and ItemMArkupON, so all four must be set before the form loads.
    ''' </summary>
    Private Sub frmConfigVchDesc_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ListYesNo.Visible = False
        txtDescription.Visible = False
        txtValueThrough.Visible = False
        TextBox1.Visible = False

        Me.ListYesNo.ListBox1.Items.Clear()
        Me.ListYesNo.ListBox1.Items.Add("Y")
        Me.ListYesNo.ListBox1.Items.Add("N")

        Me.txtValueThrough.ListBox1.Items.Clear()

        Me.txtValueThrough.ListBox1.Items.Add("Main Qty")
        If GlobalConstant.ConfInventoryVij.AltUnit = True Then Me.txtValueThrough.ListBox1.Items.Add("Alt Qty")
        If GlobalConstant.ConfInventoryVij.SubUnit = True Then Me.txtValueThrough.ListBox1.Items.Add("Sub Qty")

        Me.txtSetCounting.ListBox1.Items.Clear()
        ' "No Where" comes first in this list but is added last to the value-through and
        ' formula-through lists; each of these lists starts with "No Where" as its text.
        Me.txtSetCounting.ListBox1.Items.Add("No Where")
        Me.txtSetCounting.ListBox1.Items.Add("Main Qty")
        If GlobalConstant.ConfInventoryVij.AltUnit = True Then Me.txtSetCounting.ListBox1.Items.Add("Alt Qty")
        If GlobalConstant.ConfInventoryVij.SubUnit = True Then Me.txtSetCounting.ListBox1.Items.Add("Sub Qty")
        Me.txtSetCounting.TextBox1.Text = "No Where"
        If ItemDiscountOn = True Or ItemMArkupON = True Then Me.txtValueThrough.ListBox1.Items.Add("Item List Price")
        Me.txtValueThrough.ListBox1.Items.Add("List Price")
        Me.txtValueThrough.ListBox1.Items.Add("Amount")
        If ItemDiscountOn = True Then Me.txtValueThrough.ListBox1.Items.Add("Discount 1")
        If ItemMArkupON = True Then Me.txtValueThrough.ListBox1.Items.Add("Markup 1")

        Me.txtValueThrough.ListBox1.Items.Add("No Where")
        Me.txtValueThrough.TextBox1.Text = "No Where"

        Me.txtFormulaThrough.ListBox1.Items.Clear()
        Me.txtFormulaThrough.ListBox1.Items.Add("Main Qty")
        If GlobalConstant.ConfInventoryVij.AltUnit = True Then Me.txtFormulaThrough.ListBox1.Items.Add("Alt Qty")
        If GlobalConstant.ConfInventoryVij.SubUnit = True Then Me.txtFormulaThrough.ListBox1.Items.Add("Sub Qty")
        If ItemDiscountOn = True Or ItemMArkupON = True Then Me.txtFormulaThrough.ListBox1.Items.Add("Item List Price")
        Me.txtFormulaThrough.ListBox1.Items.Add("List Price")
        Me.txtFormulaThrough.ListBox1.Items.Add("Amount")
        If ItemDiscountOn = True Then Me.txtFormulaThrough.ListBox1.Items.Add("Discount 1")
        If ItemMArkupON = True Then Me.txtFormulaThrough.ListBox1.Items.Add("Markup 1")
        Me.txtFormulaThrough.ListBox1.Items.Add("No Where")
        Me.txtFormulaThrough.ListBox1.Text = "No Where"
        Me.txtFormulaThrough.TextBox1.Text = "No Where"

        Me.txtDefOperator.ListBox1.Items.Add("+")
        Me.txtDefOperator.ListBox1.Items.Add("-")
        Me.txtDefOperator.ListBox1.Items.Add("*")
        Me.txtDefOperator.ListBox1.Items.Add("/")
        Me.txtDefOperator.TextBox1.Text = "+"

        ' A stored operator replaces the "+" default only when it is not empty.
        If Len(NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.DefOperatorValue) > 0 Then txtDefOperator.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.DefOperatorValue


        If udtMasterItemAddFldChr = 0 Then udtMasterItemAddFldChr = 15


        ' Setting this text raises txtNoAddFld_Text_Change, which sizes the grid. A stored count
        ' of 0 is shown as 1, so the grid opens with at least one row.
        txtNoAddFld.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.NoofAddFld
        If Val(txtNoAddFld.TextBox1.Text) = 0 Then txtNoAddFld.TextBox1.Text = 1
        ' 15 is only the starting width: the row loop below overwrites it with the CharSize of
        ' each field it reads, and the last one read wins.
        txtChar.TextBox1.Text = 15
        txtSpcFormula.TextBox1.Text = MasterTrueFalse2YesNo(NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.SpcFormula)
        txtFormula.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.FormulaString
        txtBlankDefault.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.BlankDefValue
        txtFormulaThrough.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.FormulaStringThrough
        txtShowInMasterAddField.TextBox1.Text = MasterTrueFalse2YesNo(NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.ShowInItmMasterAddField)

        If Len(NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.SetCountSrNo) > 0 Then Me.txtSetCounting.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.SetCountSrNo

        Me.KpGridV1.Width = 645
        Me.KpGridV1.Grid.ColumnCount = 3

        ' The count is applied again through Val before the rows are filled. The multiline flag is
        ' loaded while firstTimeActive is still False, so no warning appears.
        txtNoAddFld.TextBox1.Text = Val(NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.NoofAddFld)
        If txtNoAddFld.TextBox1.Text = 0 Then txtNoAddFld.TextBox1.Text = 1
        If Val(txtNoAddFld.TextBox1.Text) > 0 Then txtEnableMultiline.TextBox1.Text = MasterTrueFalse2YesNo(NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.EnableMultiline)
        Dim i As Double

        ' Fills rows from AFields up to the stored count, stopping at the first entry with an
        ' empty caption and leaving later rows blank.
        For i = 0 To Val(NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.NoofAddFld) - 1
            If NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields.ElementAt(i).Caption = vbNullString Then Exit For
            KpGridV1.Grid.Rows(i).Cells(0).Value = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields.ElementAt(i).Caption
            KpGridV1.Grid.Rows(i).Cells(1).Value = MasterTrueFalse2YesNo(NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields.ElementAt(i).PickItemInfo)
            KpGridV1.Grid.Rows(i).Cells(2).Value = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields.ElementAt(i).ValueThrough
            txtChar.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields.ElementAt(i).CharSize
        Next
        txtDescription.Visible = False


        Me.lblSpcFormula.Visible = False
        Me.txtSpcFormula.Visible = False
        Me.txtSpcFormula.Visible = False

        For i = 0 To KpGridV1.Grid.RowCount - 1

            If KpGridV1.Grid.Rows(i).Cells(1).Value = "Y" Then
                Me.lblSpcFormula.Visible = True
                Me.txtSpcFormula.Visible = True
            End If
        Next

        ' Applies the same visibility rule as KpGridV1_RowColEnter2, so the form opens matching
        ' the loaded rows; a flag other than "Y" is rewritten as "N".
        For i = 0 To KpGridV1.Grid.RowCount - 1
            If KpGridV1.Grid.Rows(i).Cells(1).Value = "Y" Then
                Me.lblSpcFormula.Visible = True
                Me.txtSpcFormula.Visible = True
                Me.txtDefOperator.Visible = True
                Me.Label8.Visible = True
                Me.txtBlankDefault.Visible = True
                Me.Label7.Visible = True
                If Me.txtSpcFormula.TextBox1.Text = "Y" Then
                    Me.txtFormula.Visible = True
                    Me.lblFThrough.Visible = True
                    Me.txtFormulaThrough.Visible = True
                    Me.Label10.Visible = True
                Else
                    Me.txtFormula.Visible = False
                    Me.lblFThrough.Visible = False
                    Me.txtFormulaThrough.Visible = False
                    Me.Label10.Visible = False
                    Me.txtSpcFormula.TextBox1.Text = "N"
                End If
            End If

        Next
    End Sub

    Private Sub KpGridV1_RowColKeyDown(sender As Object, e As KeyEventArgs) Handles KpGridV1.RowColKeyDown
        ' Enter on the last column goes on to the next field's caption: the grid's own Enter then moves a row down from the first column.
        If e.KeyCode = Keys.Enter And KpGridV1.Grid.CurrentCell.ColumnIndex = KpGridV1.Grid.ColumnCount - 1 Then KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0)
    End Sub

    Private Sub txtDescription_Load(sender As Object, e As EventArgs) Handles txtDescription.Load
    End Sub

    ''' <summary>
    ''' Enter commits the typed caption to the current row's first column; other keys only edit the
    ''' overlay text.
    ''' </summary>
    Private Sub txtDescription_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDescription.Text_KeyDown
        Dim i As Integer

        If e.KeyCode = Keys.Return Then

            Me.KpGridV1.Grid.CurrentCell = Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentRow.Index).Cells(0)
            Me.KpGridV1.Grid.CurrentCell.Value = Me.txtDescription.TextBox1.Text

            ' The upper bound tmpNoAddFld gives one element per grid row plus one, so the indexes
            ' 0 to RowCount - 1 used below exist.
            ReDim Preserve NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(tmpNoAddFld)

            ' Every row is copied, not just the edited one, so AFields in
            ' NewGlobalConstant.ConfVoucherSeries tracks the whole grid; GlobalConstant is updated
            ' only by Save.
            For i = 0 To KpGridV1.Grid.RowCount - 1
                NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(i).Caption = KpGridV1.Grid.Rows(i).Cells(0).Value
                NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(i).PickItemInfo = MasterYesNo2TrueFalse(KpGridV1.Grid.Rows(i).Cells(1).Value)
                NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(i).ValueThrough = KpGridV1.Grid.Rows(i).Cells(2).Value
                NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(i).CharSize = txtChar.TextBox1.Text
            Next

            txtDescription.Visible = False
            Me.KpGridV1.Focus()
            ' The text is cleared after committing so the next key press starts a fresh caption.
            Me.txtDescription.TextBox1.Text = ""
            Application.DoEvents()
        End If
    End Sub

    Private Sub ListYesNo_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListYesNo.Text_KeyDown
        Dim i As Integer

        If e.KeyCode = Keys.Return Then
            ' The committed value is the highlighted list item, not the typed text; typing "y"
            ' highlights "Y" through FindString in KpGridV1_RowColKeyPress.
            Me.ListYesNo.TextBox1.Text = Me.ListYesNo.ListBox1.Text

            Me.KpGridV1.Grid.CurrentCell = Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentRow.Index).Cells(1)
            Me.KpGridV1.Grid.CurrentCell.Value = Me.ListYesNo.TextBox1.Text
            ReDim Preserve NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(tmpNoAddFld)

            For i = 0 To KpGridV1.Grid.RowCount - 1
                NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(i).Caption = KpGridV1.Grid.Rows(i).Cells(0).Value
                NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(i).PickItemInfo = MasterYesNo2TrueFalse(KpGridV1.Grid.Rows(i).Cells(1).Value)
                NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(i).ValueThrough = KpGridV1.Grid.Rows(i).Cells(2).Value
                NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(i).CharSize = txtChar.TextBox1.Text
            Next
            ' Switching a row to "N" resets its transfer value to "No Where", since the column 2
            ' editor opens only for rows picked "Y".
            If Me.KpGridV1.Grid.CurrentCell.Value = "N" Then
                Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentCell.RowIndex).Cells(2).Value = "No Where"
            End If
            Me.ListYesNo.Visible = False
            Me.KpGridV1.Focus()
            Application.DoEvents()
            ' Only the formula flag and its label are worked out again here; the other formula
            ' controls follow on the next KpGridV1_RowColEnter2.
            Me.lblSpcFormula.Visible = False
            Me.txtSpcFormula.Visible = False
            Me.txtSpcFormula.Visible = False

            For i = 0 To KpGridV1.Grid.RowCount - 1

                If KpGridV1.Grid.Rows(i).Cells(1).Value = "Y" Then
                    Me.lblSpcFormula.Visible = True
                    Me.txtSpcFormula.Visible = True

                End If

            Next
        End If
    End Sub


    ''' <summary>
    ''' Opens the overlay editor that matches the current column, placed over the cell and seeded
    ''' with the typed character.
    ''' </summary>
    Private Sub KpGridV1_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridV1.RowColKeyPress
        Dim i As Integer

        ' Tab (9) and Enter (13) are left to grid navigation, so they do not open an editor.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If

        Me.lblSpcFormula.Visible = False
        Me.txtSpcFormula.Visible = False
        Me.txtSpcFormula.Visible = False

        For i = 0 To KpGridV1.Grid.RowCount - 1
            If KpGridV1.Grid.Rows(i).Cells(1).Value = "Y" Then

                Me.lblSpcFormula.Visible = True
                Me.txtSpcFormula.Visible = True
            End If
        Next
        If KpGridV1.Grid.CurrentCell.ColumnIndex = 1 Then
            Me.ListYesNo.TextBox1.Text = ""
            Me.ListYesNo.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle returns the cell's bounds inside the grid; adding the grid's
            ' Left and Top places the editor over the cell.
            Me.ListYesNo.Left = Me.KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, Me.KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            Me.ListYesNo.Top = Me.KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, Me.KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            Me.ListYesNo.Width = Me.KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, Me.KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            Me.ListYesNo.Visible = True
            Me.ListYesNo.Focus()
            Me.ListYesNo.TextBox1.Text = e.KeyChar
            ' FindString selects the first item that starts with the typed character, ignoring
            ' case; a character matching no item sets the index to -1.
            Me.ListYesNo.ListBox1.SelectedIndex = Me.ListYesNo.ListBox1.FindString(e.KeyChar)
            Me.ListYesNo.TextBox1.SelectionStart = 1
        End If

        If KpGridV1.Grid.CurrentCell.ColumnIndex = 0 Then

            Me.txtDescription.Left = Me.KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, Me.KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            Me.txtDescription.Top = Me.KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, Me.KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            Me.txtDescription.Width = Me.KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, Me.KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            Application.DoEvents()
            txtDescription.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            Me.txtDescription.Focus()
            Me.txtDescription.TextBox1.Text = ""
            ' The key that opened the editor becomes its first character, and SelectionStart = 1
            ' puts the caret after it so typing continues.
            Me.txtDescription.TextBox1.Text = e.KeyChar
            Me.txtDescription.TextBox1.SelectionStart = 1
        End If

        ' The transfer target can be edited only on rows picked "Y".
        If KpGridV1.Grid.CurrentCell.ColumnIndex = 2 And KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentCell.RowIndex).Cells(1).Value = "Y" Then

            Me.txtValueThrough.TextBox1.Text = ""
            Me.txtValueThrough.TextBox1.SelectionStart = 1
            Me.txtValueThrough.Left = Me.KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, Me.KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            Me.txtValueThrough.Top = Me.KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, Me.KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            Me.txtValueThrough.Width = Me.KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, Me.KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            txtValueThrough.Visible = True
            Me.txtValueThrough.Focus()
            Me.txtValueThrough.TextBox1.Text = e.KeyChar
            Me.txtValueThrough.TextBox1.SelectionStart = 1
        End If

    End Sub

    ''' <summary>
    ''' Leaving the caption editor hides it; text not committed with Enter is dropped and the cell
    ''' keeps its old value.
    ''' </summary>
    Private Sub txtDescription_Text_LostFocus(sender As Object, e As EventArgs) Handles txtDescription.Text_LostFocus
        txtDescription.Visible = False
    End Sub

    ''' <summary>
    ''' 0, blank or non-numeric text becomes 25, and anything above 50 becomes 50; for example, "80"
    ''' is stored as 50.
    ''' </summary>
    Private Sub txtChar_Text_LostFocus(sender As Object, e As EventArgs) Handles txtChar.Text_LostFocus
        If Val(txtChar.TextBox1.Text) = 0 Then txtChar.TextBox1.Text = 25
        If Val(txtChar.TextBox1.Text) > 50 Then txtChar.TextBox1.Text = 50
    End Sub

    ''' <summary>
    ''' Shows the formula, its target and their labels only while the flag reads "Y". When Load or
    ''' the grid handlers set the flag to "N", this handler hides them.
    ''' </summary>
    Private Sub txtItmDesc_Text_Change(sender As Object, e As EventArgs) Handles txtSpcFormula.Text_Change
        If txtSpcFormula.TextBox1.Text = "Y" Then
            Me.txtFormula.Visible = True
            Me.lblFThrough.Visible = True
            Me.txtFormulaThrough.Visible = True
            Me.Label10.Visible = True
        Else
            Me.txtFormula.Visible = False
            Me.lblFThrough.Visible = False
            Me.txtFormulaThrough.Visible = False
            Me.Label10.Visible = False
        End If
    End Sub

    Private Sub txtValueThrough_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtValueThrough.Text_KeyDown
        Dim i As Integer

        If e.KeyCode = Keys.Return Then
            ' As with the yes/no list, the highlighted item is what gets committed to column 2.
            Me.txtValueThrough.TextBox1.Text = Me.txtValueThrough.ListBox1.Text
            Me.KpGridV1.Grid.CurrentCell = Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentRow.Index).Cells(2)
            Me.KpGridV1.Grid.CurrentCell.Value = Me.txtValueThrough.TextBox1.Text
            ' Mirrors all rows into AFields, the same way the caption and yes/no editors do.
            ReDim Preserve NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(tmpNoAddFld)

            For i = 0 To KpGridV1.Grid.RowCount - 1
                NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(i).Caption = KpGridV1.Grid.Rows(i).Cells(0).Value
                NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(i).PickItemInfo = MasterYesNo2TrueFalse(KpGridV1.Grid.Rows(i).Cells(1).Value)
                NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(i).ValueThrough = KpGridV1.Grid.Rows(i).Cells(2).Value
                NewGlobalConstant.ConfVoucherSeries.udtMasterConfigAddFld.AFields(i).CharSize = txtChar.TextBox1.Text
            Next

            txtValueThrough.Visible = False
            Me.KpGridV1.Focus()
            Application.DoEvents()
        End If
    End Sub

    ' The grid holds one row per additional field (its 3 columns: caption, pick item, value through),
    ' rows numbered from 1; Load fills them after setting the count.
    Private Sub txtNoAddFld_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A DataGridView needs columns before rows can be added, so the three columns are created
        ' if Load has not set them yet.
        If KpGridV1.Grid.ColumnCount = 0 Then KpGridV1.Grid.ColumnCount = 3
        ' Non-numeric text gives 0 and negatives are clamped to 0; CInt rounds, so "2.6" gives 3
        ' rows. Shrinking drops rows from the end, and growing keeps the existing rows.
        KpGridV1.Grid.RowCount = Math.Max(0, CInt(Val(txtNoAddFld.TextBox1.Text)))
        ' Kept for the overlay editors' ReDim of AFields.
        tmpNoAddFld = KpGridV1.Grid.RowCount
        For Each r As DataGridViewRow In KpGridV1.Grid.Rows
            ' The header number is the line number a formula uses, so header 2 is "L2".
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next
    End Sub

    Private Sub txtNoAddFld_Text_Validate(sender As Object) Handles txtNoAddFld.Text_Validate
    End Sub

    Private Sub txtEnableMultiline_Text_Change(sender As Object, e As EventArgs) Handles txtEnableMultiline.Text_Change

        ' Stays quiet until the first activation, so values set in Load do not trigger it;
        ' choosing "N" after that shows two warnings one after the other.
        If firstTimeActive = False Then Exit Sub
        If Me.txtEnableMultiline.TextBox1.Text = "N" Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Configure Add Field !"
            frmMsgOk.lblMsg.Text = "To Show Item Add field in voucher. Configure in Item Grid Setting Option."
            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Configure Add Field !"
            frmMsgOk.lblMsg.Text = "Disabling this option may result in data mismatching in voucher if data is already entered in multiple lines."
            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
        End If

    End Sub
End Class
