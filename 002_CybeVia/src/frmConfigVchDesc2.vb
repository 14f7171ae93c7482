' Edits the additional description-field settings of a voucher series: how many fields there are,
' each field's caption and Y/N pick flag in a two-column grid, a shared character size, and up to
' three line formulas, each with a "through" target. Load copies
' NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld into the controls, and the grid's row
' count follows the number-of-fields box. Cell edits go through two overlay editors,
' txtDescription for captions and ListYesNo for flags, which write the cell and copy every row
' into the global AFields at once. Ok checks each formula in turn and writes the settings into
' both the global structure and udtMasterConfigDesFld before closing. Which formula controls are
' shown depends on whether any row is "Y", on the special-formula flag and on the formula count.
Imports System.Drawing.Printing
Imports System.Math
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Public Class frmConfigVchDesc2
    ''' <summary>
    ''' Series code the caller sets before Ok; each save block stores it as MasterCode.
    ''' </summary>
    Public ModSeriesCode As Long
    Public DescAddFld As Integer
    ''' <summary>
    ''' Read only in Load, so it must be set before the form is shown; when on, it adds "Item List
    ''' Price" and "Discount 1" to every through list.
    ''' </summary>
    Public ItemDiscountOn As Boolean
    ''' <summary>
    ''' Read only in Load like ItemDiscountOn; when on, it adds "Item List Price" and "Markup 1" to
    ''' every through list.
    ''' </summary>
    Public ItemMArkupON As Boolean
    Dim tmpudtMasterConfigDesFld As GlobalConstant.udtMConfigDesFld
    ''' <summary>
    ''' Grid row count recorded each time the field count changes; both overlay editors resize the
    ''' global AFields to this upper bound, so the array holds RowCount + 1 entries, one more than
    ''' the rows.
    ''' </summary>
    Private tmpNoAddFld As Integer

    Public Sub New()
        InitializeComponent()
        ' txtNoAddFld_Text_Change has no Handles clause, so it is attached here, after
        ' InitializeComponent has created the control.
        AddHandler txtNoAddFld.Text_Change, AddressOf txtNoAddFld_Text_Change
    End Sub

    ''' <summary>
    ''' Checks formulas 1, 2 and 3 in that order, each with the same steps: strip punctuation,
    ''' reject adjacent operators, reject blank captions, check bracket counts, then check that
    ''' every referenced line exists and is marked "Y". The first failure shows frmMsgOk, focuses
    ''' the offending control and exits with the form still open. Each formula block writes its
    ''' settings to the globals before the next block is checked, so if formula 2 or 3 fails, the
    ''' values from the earlier blocks have already been stored. Grid rows are written only after
    ''' all three blocks pass.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        'Normal
        If txtFormula1.Visible = False Then txtFormula1.TextBox1.Text = ""
        If txtFormula2.Visible = False Then txtFormula2.TextBox1.Text = ""
        If txtFormula3.Visible = False Then txtFormula3.TextBox1.Text = ""

        ' A hidden through box is reset to "No Where", the same entry Load selects by default.
        If txtFormulaThrough1.Visible = False Then txtFormulaThrough1.TextBox1.Text = "No Where"
        If txtFormulaThrough2.Visible = False Then txtFormulaThrough2.TextBox1.Text = "No Where"
        If txtFormulaThrough3.Visible = False Then txtFormulaThrough3.TextBox1.Text = "No Where"

        ' With the special-formula flag at "N", formula 1 is saved empty even when its box is
        ' visible.
        If txtSpcFormula.TextBox1.Text = "N" Then txtFormula1.TextBox1.Text = ""

        Dim i As Integer
        Dim txtString4 As String
        Dim txtString5 As String
        Dim txtString As String
        Dim txtString1 As String
        Dim txtString2 As String
        Dim txtString3 As String
        Dim ArrLine() As String
        Dim LineFldName As String
        Dim j As Integer
        Dim tmpLineFldName As String
        Dim CountNo As Integer
        Dim OptText1 As Integer

        ' Each pass trims the text and then deletes one character or pair. Digits, letters,
        ' brackets, single dots and + - * / survive, so "L1 + L2" becomes "L1+L2". ".." is deleted
        ' as a pair, so "L1..2" collapses to "L12".
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), " ", "") 'And not allowed because rounff dif
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), "@", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), "~", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), "!", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), "#", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), "$", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), "%", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), "^", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), "&", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), "_", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), "=", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), ",", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), "..", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), "<", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), ">", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), "?", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), "{", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), "}", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), "[", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), "]", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), "\", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), "'", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), "'", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), ":", "")
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), ";", "")

        tmpLineFldName = "" : LineFldName = "" : txtString5 = ""

        ' Every operator, and the pairs "LL" and "OO", is mapped to "@". Real "@" signs were
        ' deleted above, so any "@" here is an operator. Two "@" side by side mean two operators
        ' in a row: "L1+-L2" becomes "L1@@L2" and is rejected, while "L1+(L2)" passes because
        ' brackets are not mapped.
        txtString3 = "" : txtString3 = Replace(Trim(txtFormula1.TextBox1.Text), "+", "@")
        txtString3 = Replace(Trim(txtString3), "-", "@")
        txtString3 = Replace(Trim(txtString3), "*", "@")
        txtString3 = Replace(Trim(txtString3), "LL", "@")
        txtString3 = Replace(Trim(txtString3), "OO", "@")
        txtString3 = Replace(Trim(txtString3), "/", "@")
        txtString3 = Replace(Trim(txtString3), "/", "@")
        CountNo = 0
        ' An empty string compares equal to Nothing in VB, so an empty formula skips the scan. The
        ' bound Length - 2 keeps Substring(i, 2) inside the string, and a one-character formula
        ' runs no iterations.
        If Not txtString3 = Nothing Then
            For i = 0 To txtString3.Length - 2
                If txtString3.ToUpper.Substring(i, 2) = "@@" Then CountNo = CountNo + 1
            Next
        End If
        If CountNo > 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Two Consecutive Operators not allowed."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtFormula1.Focus() : Exit Sub
        End If


        tmpLineFldName = ""

        ' Builds the list of lines marked "Y" for the error messages, e.g. rows 1 and 3 marked
        ' give "L1,L3,". The same pass rejects any row whose caption is empty or unset, because
        ' Len of an empty cell is 0.
        For i = 0 To KpGridV1.Grid.RowCount - 1
            If KpGridV1.Grid.Rows(i).Cells(1).Value = "Y" Then
                tmpLineFldName = tmpLineFldName & "L" & (i + 1) & ","
            End If
            If Len(KpGridV1.Grid.Rows(i).Cells(0).Value) = 0 Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Field Name not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridV1.Focus() : Exit Sub
            End If
        Next
        LineFldName = tmpLineFldName
        'main
        txtFormula1.TextBox1.Text = Replace(Trim(txtFormula1.TextBox1.Text), " ", "") 'And not allowed because rounff dif
        ' Index 0 of ArrLine stays unused; entries 1 to CountNo hold the number after each "L" or
        ' "l". Val stops at the first non-digit, so "L1+L12*L3" yields 1, 12 and 3. A trailing
        ' bare "L" yields 0.
        ReDim ArrLine(0)
        CountNo = 0

        For i = 0 To txtFormula1.TextBox1.Text.Length - 1
            If txtFormula1.TextBox1.Text.ToUpper.Substring(i, 1) = "L" Then
                CountNo = CountNo + 1
                ReDim Preserve ArrLine(CountNo)
                ArrLine(CountNo) = Val(Mid(txtFormula1.TextBox1.Text, i + 2))
            End If
        Next

        Dim LeftBraceCnt As Integer : Dim RightBraceCnt As Integer : Dim txtBrace As String
        ' The loop stops at the original length, so the appended "()" is never counted. Only the
        ' totals are compared, not their order, so ")L1(" passes.
        LeftBraceCnt = 0 : RightBraceCnt = 0 : txtBrace = txtFormula1.TextBox1.Text & "()"
        For i = 0 To txtFormula1.TextBox1.Text.Length - 1
            If txtBrace.ToUpper.Substring(i, 1) = "(" Then LeftBraceCnt = LeftBraceCnt + 1
            If txtBrace.ToUpper.Substring(i, 1) = ")" Then RightBraceCnt = RightBraceCnt + 1
        Next


        If Not LeftBraceCnt = RightBraceCnt Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No. of Left Brackets and Right Brackets not same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtFormula1.Focus() : Exit Sub
        End If


        For j = 1 To UBound(ArrLine)
            i = ArrLine(j)
            If i > KpGridV1.Grid.RowCount Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                ' Mid drops the trailing comma from the "Y" list. When no row is marked, Len - 1
                ' is -1, Max raises it to 0, and the brackets show empty.
                frmMsgOk.lblMsg.Text = "Only Line Number [ " & Mid(tmpLineFldName, 1, Max(Len(tmpLineFldName) - 1, 0)) & " ]  or  [ + - * / ( ) ]   Operators are allowed in Formula."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtFormula1.Focus()

                Exit Sub
            End If
        Next

        ' Lists every referenced line as "Ln," and then deletes the token of each "Y" row;
        ' anything left names a line that is not marked. Example: the formula uses L1 and L2 and
        ' only row 1 is "Y", so "L1,L2," becomes "L2," and the formula is rejected. Each token
        ' ends in a comma, so removing "L1," leaves "L11," intact.
        LineFldName = ""
        For j = 1 To UBound(ArrLine)
            LineFldName = LineFldName & "L" & ArrLine(j) & ","
        Next
        For i = 0 To KpGridV1.Grid.RowCount - 1
            If KpGridV1.Grid.Rows(i).Cells(1).Value = "Y" Then
                LineFldName = Replace(LineFldName, "L" & (i + 1) & ",", "")
            End If
        Next

        If Len(LineFldName) > 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Only Line Number [ " & Mid(tmpLineFldName, 1, Max(Len(tmpLineFldName) - 1, 0)) & " ]  or  [ + - * / ( ) ]   Operators are allowed in Formula."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtFormula1.Focus() : Exit Sub
        End If


        ''Save Date To UDT Variables
        NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.NoofAddFld = Val(txtNoAddFld.TextBox1.Text)
        ' Each value is written to the global structure first and then copied into
        ' udtMasterConfigDesFld, so the two hold the same value. Numeric boxes go through Val, so
        ' non-numeric text is stored as 0.
        udtMasterConfigDesFld.NoofAddFld = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.NoofAddFld

        NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.SpcFormula = MasterYesNo2TrueFalse(txtSpcFormula.TextBox1.Text)
        udtMasterConfigDesFld.SpcFormula = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.SpcFormula

        NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.FormulaString = txtFormula1.TextBox1.Text
        udtMasterConfigDesFld.FormulaString = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.FormulaString

        NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.FormulaStringThrough = txtFormulaThrough1.TextBox1.Text
        udtMasterConfigDesFld.FormulaStringThrough = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.FormulaStringThrough

        NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.MasterCode = ModSeriesCode
        udtMasterConfigDesFld.MasterCode = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.MasterCode

        NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.BlankDefValue = Val(txtBlankDefault.TextBox1.Text)
        udtMasterConfigDesFld.BlankDefValue = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.BlankDefValue

        NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.ShowInItmMaster = MasterYesNo2TrueFalse(txtShowInItmMaster.TextBox1.Text)
        udtMasterConfigDesFld.ShowInItmMaster = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.ShowInItmMaster

        ' The formula count is stored only in this first block; the blocks for formulas 2 and 3 do
        ' not write it again.
        NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.NoofFormula = Val(txtNoofFormula.TextBox1.Text)
        udtMasterConfigDesFld.NoofFormula = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.NoofFormula

        ' Formula 2 gets the same "N" blanking as formula 1, followed by the same character
        ' stripping.
        If txtSpcFormula.TextBox1.Text = "N" Then txtFormula2.TextBox1.Text = ""

        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), " ", "") 'And not allowed because rounff dif
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), "@", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), "~", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), "!", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), "#", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), "$", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), "%", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), "^", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), "&", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), "_", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), "=", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), ",", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), "..", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), "<", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), ">", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), "?", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), "{", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), "}", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), "[", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), "]", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), "\", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), "'", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), "'", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), ":", "")
        txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), ";", "")

        ' The condition is constant, so this block always runs; it only groups the checks for
        ' formula 2.
        If True Then
            ' Clears the scratch strings and counters so nothing left from the formula 1 checks
            ' affects formula 2.
            i = 0 : OptText1 = 0 : tmpLineFldName = "" : LineFldName = "" : txtString5 = "" : txtString4 = "" : txtString2 = "" : txtString = "" : txtString1 = "" : txtString3 = ""
            txtString3 = Replace(Trim(txtFormula2.TextBox1.Text), "+", "@")
            txtString3 = Replace(Trim(txtString3), "-", "@")
            txtString3 = Replace(Trim(txtString3), "*", "@")
            txtString3 = Replace(Trim(txtString3), "LL", "@")
            txtString3 = Replace(Trim(txtString3), "OO", "@")
            txtString3 = Replace(Trim(txtString3), "/", "@")
            txtString3 = Replace(Trim(txtString3), "/", "@")
            CountNo = 0
            If Not txtString3 = Nothing Then
                For i = 0 To txtString3.Length - 2
                    If txtString3.ToUpper.Substring(i, 2) = "@@" Then CountNo = CountNo + 1
                Next
            End If
            If CountNo > 0 Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Two Consecutive Operators not allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtFormula2.Focus() : Exit Sub
            End If


            tmpLineFldName = ""

            ' The blank-caption check repeats here, so formula 2's error list and messages are
            ' built from the current grid.
            For i = 0 To KpGridV1.Grid.RowCount - 1
                If KpGridV1.Grid.Rows(i).Cells(1).Value = "Y" Then
                    tmpLineFldName = tmpLineFldName & "L" & (i + 1) & ","
                End If
                If Len(KpGridV1.Grid.Rows(i).Cells(0).Value) = 0 Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Field Name not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridV1.Focus() : Exit Sub
                End If
            Next
            LineFldName = tmpLineFldName
            'Throught 1
            txtFormula2.TextBox1.Text = Replace(Trim(txtFormula2.TextBox1.Text), " ", "") 'And not allowed because rounff dif
            ' Line numbers are collected for formula 2 in the same way as for formula 1:
            ' ArrLine(0) is unused and one entry is added per "L".
            ReDim ArrLine(0)
            CountNo = 0

            For i = 0 To txtFormula2.TextBox1.Text.Length - 1
                If txtFormula2.TextBox1.Text.ToUpper.Substring(i, 1) = "L" Then
                    CountNo = CountNo + 1
                    ReDim Preserve ArrLine(CountNo)
                    ArrLine(CountNo) = Val(Mid(txtFormula2.TextBox1.Text, i + 2))
                End If
            Next


            ' As for formula 1, the appended "()" sits past the loop's end and only the totals of
            ' each bracket type are compared.
            LeftBraceCnt = 0 : RightBraceCnt = 0 : txtBrace = "" : txtBrace = txtFormula2.TextBox1.Text & "()"
            For i = 0 To txtFormula2.TextBox1.Text.Length - 1
                If txtBrace.ToUpper.Substring(i, 1) = "(" Then LeftBraceCnt = LeftBraceCnt + 1
                If txtBrace.ToUpper.Substring(i, 1) = ")" Then RightBraceCnt = RightBraceCnt + 1
            Next


            If Not LeftBraceCnt = RightBraceCnt Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "No. of Left Brackets and Right Brackets not same."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtFormula2.Focus() : Exit Sub
            End If


            ' Formula 2's line numbers are checked against the row count and then against the "Y"
            ' rows, with the same messages and focus as formula 1.
            For j = 1 To UBound(ArrLine)
                i = ArrLine(j)
                If i > KpGridV1.Grid.RowCount Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Only Line Number [ " & Mid(tmpLineFldName, 1, Max(Len(tmpLineFldName) - 1, 0)) & " ]  or  [ + - * / ( ) ]   Operators are allowed in Formula."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    txtFormula2.Focus()

                    Exit Sub
                End If
            Next

            LineFldName = ""
            For j = 1 To UBound(ArrLine)
                LineFldName = LineFldName & "L" & ArrLine(j) & ","
            Next
            For i = 0 To KpGridV1.Grid.RowCount - 1
                If KpGridV1.Grid.Rows(i).Cells(1).Value = "Y" Then
                    LineFldName = Replace(LineFldName, "L" & (i + 1) & ",", "")
                End If
            Next

            If Len(LineFldName) > 0 Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Only Line Number [ " & Mid(tmpLineFldName, 1, Max(Len(tmpLineFldName) - 1, 0)) & " ]  or  [ + - * / ( ) ]   Operators are allowed in Formula."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtFormula2.Focus() : Exit Sub
            End If

            ''Save Date To UDT Variables
            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.NoofAddFld = Val(txtNoAddFld.TextBox1.Text)
            udtMasterConfigDesFld.NoofAddFld = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.NoofAddFld

            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.SpcFormula = MasterYesNo2TrueFalse(txtSpcFormula.TextBox1.Text)
            udtMasterConfigDesFld.SpcFormula = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.SpcFormula

            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.FormulaString2 = txtFormula2.TextBox1.Text
            udtMasterConfigDesFld.FormulaString2 = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.FormulaString2

            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.FormulaStringThrough2 = txtFormulaThrough2.TextBox1.Text
            udtMasterConfigDesFld.FormulaStringThrough2 = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.FormulaStringThrough2

            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.MasterCode = ModSeriesCode
            udtMasterConfigDesFld.MasterCode = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.MasterCode

            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.BlankDefValue = Val(txtBlankDefault.TextBox1.Text)
            udtMasterConfigDesFld.BlankDefValue = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.BlankDefValue
        End If

        ' Formula 3's block always runs as well and repeats the same steps; only the boxes and the
        ' fields it stores differ.
        If True Then
            ' With the special-formula flag at "N", formula 3 is saved empty.
            If txtSpcFormula.TextBox1.Text = "N" Then txtFormula3.TextBox1.Text = ""

            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), " ", "") 'And not allowed because rounff dif
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), "@", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), "~", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), "!", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), "#", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), "$", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), "%", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), "^", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), "&", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), "_", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), "=", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), ",", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), "..", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), "<", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), ">", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), "?", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), "{", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), "}", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), "[", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), "]", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), "\", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), "'", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), "'", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), ":", "")
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), ";", "")


            ' Scratch values are reset again so the formula 2 checks leave nothing behind.
            i = 0 : OptText1 = 0 : tmpLineFldName = "" : LineFldName = "" : txtString5 = "" : txtString4 = "" : txtString2 = "" : txtString = "" : txtString1 = "" : txtString3 = ""
            txtString3 = Replace(Trim(txtFormula3.TextBox1.Text), "+", "@")
            txtString3 = Replace(Trim(txtString3), "-", "@")
            txtString3 = Replace(Trim(txtString3), "*", "@")
            ' The "LL" and "OO" pairs count as operators here as well, so "L1LL2" becomes "L1@2"
            ' and passes the adjacency check.
            txtString3 = Replace(Trim(txtString3), "LL", "@")
            txtString3 = Replace(Trim(txtString3), "OO", "@")
            txtString3 = Replace(Trim(txtString3), "/", "@")
            txtString3 = Replace(Trim(txtString3), "/", "@")
            CountNo = 0
            If Not txtString3 = Nothing Then
                For i = 0 To txtString3.Length - 2
                    If txtString3.ToUpper.Substring(i, 2) = "@@" Then CountNo = CountNo + 1
                Next
            End If
            If CountNo > 0 Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Two Consecutive Operators not allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtFormula3.Focus() : Exit Sub
            End If


            tmpLineFldName = ""

            For i = 0 To KpGridV1.Grid.RowCount - 1
                If KpGridV1.Grid.Rows(i).Cells(1).Value = "Y" Then
                    tmpLineFldName = tmpLineFldName & "L" & (i + 1) & ","
                End If
                If Len(KpGridV1.Grid.Rows(i).Cells(0).Value) = 0 Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Field Name not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridV1.Focus() : Exit Sub
                End If
            Next
            LineFldName = tmpLineFldName
            'main
            txtFormula3.TextBox1.Text = Replace(Trim(txtFormula3.TextBox1.Text), " ", "") 'And not allowed because rounff dif
            ' Line references for formula 3 are gathered exactly as for formulas 1 and 2.
            ReDim ArrLine(0)
            CountNo = 0

            For i = 0 To txtFormula3.TextBox1.Text.Length - 1
                If txtFormula3.TextBox1.Text.ToUpper.Substring(i, 1) = "L" Then
                    CountNo = CountNo + 1
                    ReDim Preserve ArrLine(CountNo)
                    ArrLine(CountNo) = Val(Mid(txtFormula3.TextBox1.Text, i + 2))
                End If
            Next

            LeftBraceCnt = 0 : RightBraceCnt = 0 : txtBrace = ""
            txtBrace = txtFormula3.TextBox1.Text & "()"
            For i = 0 To txtFormula3.TextBox1.Text.Length - 1
                If txtBrace.ToUpper.Substring(i, 1) = "(" Then LeftBraceCnt = LeftBraceCnt + 1
                If txtBrace.ToUpper.Substring(i, 1) = ")" Then RightBraceCnt = RightBraceCnt + 1
            Next


            If Not LeftBraceCnt = RightBraceCnt Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "No. of Left Brackets and Right Brackets not same."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtFormula3.Focus() : Exit Sub
            End If


            ' Formula 3's references must fall within the row count and match a "Y" row, as in the
            ' first two blocks.
            For j = 1 To UBound(ArrLine)
                i = ArrLine(j)
                If i > KpGridV1.Grid.RowCount Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Only Line Number [ " & Mid(tmpLineFldName, 1, Max(Len(tmpLineFldName) - 1, 0)) & " ]  or  [ + - * / ( ) ]   Operators are allowed in Formula."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    txtFormula3.Focus()

                    Exit Sub
                End If
            Next

            LineFldName = ""
            For j = 1 To UBound(ArrLine)
                LineFldName = LineFldName & "L" & ArrLine(j) & ","
            Next
            For i = 0 To KpGridV1.Grid.RowCount - 1
                If KpGridV1.Grid.Rows(i).Cells(1).Value = "Y" Then
                    LineFldName = Replace(LineFldName, "L" & (i + 1) & ",", "")
                End If
            Next

            If Len(LineFldName) > 0 Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Only Line Number [ " & Mid(tmpLineFldName, 1, Max(Len(tmpLineFldName) - 1, 0)) & " ]  or  [ + - * / ( ) ]   Operators are allowed in Formula."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtFormula3.Focus() : Exit Sub
            End If


            ''Save Date To UDT Variables
            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.NoofAddFld = Val(txtNoAddFld.TextBox1.Text)
            udtMasterConfigDesFld.NoofAddFld = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.NoofAddFld

            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.SpcFormula = MasterYesNo2TrueFalse(txtSpcFormula.TextBox1.Text)
            udtMasterConfigDesFld.SpcFormula = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.SpcFormula

            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.FormulaString3 = txtFormula3.TextBox1.Text
            udtMasterConfigDesFld.FormulaString3 = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.FormulaString3

            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.FormulaStringThrough3 = txtFormulaThrough3.TextBox1.Text
            udtMasterConfigDesFld.FormulaStringThrough3 = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.FormulaStringThrough3

            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.MasterCode = ModSeriesCode
            udtMasterConfigDesFld.MasterCode = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.MasterCode

            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.BlankDefValue = Val(txtBlankDefault.TextBox1.Text)
            udtMasterConfigDesFld.BlankDefValue = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.BlankDefValue
        End If


        ' Reached only after all three formulas pass. ReDim Preserve to i + 1 on each pass leaves
        ' both arrays with an upper bound of RowCount: three rows give AFields(0 to 3), with
        ' entries 0 to 2 filled and SrNo 1 to 3. A larger earlier array is cut down to this size.
        ' With zero rows the loop never runs and both arrays stay as they were.
        For i = 0 To KpGridV1.Grid.RowCount - 1
            ReDim Preserve NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.AFields(i + 1)
            ReDim Preserve udtMasterConfigDesFld.AFields(i + 1)
            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.AFields(i).SrNo = i + 1
            udtMasterConfigDesFld.AFields(i).SrNo = i + 1
            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.AFields(i).Caption = KpGridV1.Grid.Rows(i).Cells(0).Value
            udtMasterConfigDesFld.AFields(i).Caption = KpGridV1.Grid.Rows(i).Cells(0).Value
            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.AFields(i).PickItemInfo = MasterYesNo2TrueFalse(KpGridV1.Grid.Rows(i).Cells(1).Value)
            udtMasterConfigDesFld.AFields(i).PickItemInfo = MasterYesNo2TrueFalse(KpGridV1.Grid.Rows(i).Cells(1).Value)

            ' Every field gets the same character size, taken from the single txtChar box.
            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.AFields(i).CharSize = Val(txtChar.TextBox1.Text)
            udtMasterConfigDesFld.AFields(i).CharSize = Val(txtChar.TextBox1.Text)

            ' Each field this form saves is tagged with description type 1.
            NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.AFields(i).AddDesType = 1
            udtMasterConfigDesFld.AFields(i).AddDesType = 1

        Next
        ' The form closes only after every check passes and every row has been written.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without running the checks. Captions and flags already committed through the overlay
    ''' editors stay in the global AFields.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Val gives 0 for non-numeric text, which sets the overlay width to 0.
        txtDescription.Width = Val(TextBox1.Text)
    End Sub

    ''' <summary>
    ''' The flag starts true and is cleared only when the current row's column 1 holds "Text".
    ''' ListYesNo writes only its list entries, "Y" or "N", into that column.
    ''' </summary>
    Private Sub KpGridV1_RowColValid(ByVal sender As System.Object) Handles KpGridV1.RowColValid
        GridValueValid = True

        If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(1).Value = "Text" Then
            GridValueValid = False
        End If
    End Sub

    Private Sub KpGridV1_RowColEnter2(ByVal sender As Object) Handles KpGridV1.RowColEnter2
        ' Returns early while the Y/N overlay is open, so its commit handler can finish and
        ' recompute visibility itself.
        If ListYesNo.Visible = True Then Exit Sub

        ' Everything formula-related is hidden first and then shown again if any row is "Y", so
        ' clearing the last "Y" hides it all.
        lblSpcFormula.Visible = False
        txtSpcFormula.Visible = False


        lblSpcFormula.Visible = False
        txtSpcFormula.Visible = False
        lblFThrough1.Visible = False
        txtFormulaThrough1.Visible = False

        lblFThrough2.Visible = False
        txtFormulaThrough2.Visible = False
        lblFThrough3.Visible = False
        txtFormulaThrough3.Visible = False


        Label7.Visible = False
        txtBlankDefault.Visible = False

        For i As Integer = 0 To KpGridV1.Grid.RowCount - 1
            If KpGridV1.Grid.Rows(i).Cells(1).Value = "Y" Then
                lblSpcFormula.Visible = True
                txtSpcFormula.Visible = True
                lblFThrough1.Visible = True
                txtFormulaThrough1.Visible = True
                Label7.Visible = True
                txtBlankDefault.Visible = True
                ' Through targets 2 and 3 follow the visibility of formula boxes 2 and 3. Through
                ' 1 is shown whenever a row is "Y".
                lblFThrough2.Visible = txtFormula2.Visible
                txtFormulaThrough2.Visible = txtFormula2.Visible
                lblFThrough3.Visible = txtFormula3.Visible
                txtFormulaThrough3.Visible = txtFormula3.Visible
            End If
        Next
        ' With no through box shown there is nothing to default, so the blank-default box is
        ' hidden and the formula count is reset to 0.
        If txtFormulaThrough1.Visible = False And txtFormulaThrough2.Visible = False And txtFormulaThrough3.Visible = False Then
            Label7.Visible = False
            txtBlankDefault.Visible = False
            txtNoofFormula.TextBox1.Text = 0
        End If


        ' Looks for the next visible column to the right of the current one; when the scan reaches
        ' the end, ColCount falls back to the current column. With the two columns set in Load, a
        ' move from column 0 goes to column 1.
        Dim ColCount As Integer
        If KpGridV1.Grid.CurrentCell.ColumnIndex + 1 <> KpGridV1.Grid.ColumnCount Then
            For ColCount = KpGridV1.Grid.CurrentCell.ColumnIndex + 1 To KpGridV1.Grid.ColumnCount
                If ColCount = KpGridV1.Grid.ColumnCount Then
                    ColCount = KpGridV1.Grid.CurrentCell.ColumnIndex : Exit For
                End If

                If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(ColCount).Visible = True Then
                    Exit For
                End If
            Next
        Else
            ColCount = KpGridV1.Grid.CurrentCell.ColumnIndex
        End If
        ' A different target column means the cursor stays on this row. Otherwise the row is
        ' finished and the cursor moves to the next row or leaves the grid.
        If Not KpGridV1.Grid.CurrentCell.ColumnIndex = ColCount And Not KpGridV1.Grid.CurrentCell.ColumnIndex = 36 Then
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(ColCount)
            If KpGridV1.Grid.ColumnCount > 2 AndAlso Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(2).Value) > 0 Then KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(2).Value = Val(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(2).Value)
        Else
            ' After the last row, focus goes to the special-formula flag if it is shown, otherwise
            ' to the show-in-item-master box.
            If KpGridV1.Grid.CurrentRow.Index + 1 = KpGridV1.Grid.RowCount And txtSpcFormula.Visible = True Then
                txtSpcFormula.Focus() : Exit Sub
            End If
            If KpGridV1.Grid.CurrentRow.Index + 1 = KpGridV1.Grid.RowCount Then
                txtShowInItmMaster.Focus()
                Exit Sub
            End If
            ' On any other row, editing goes on at the caption cell of the next row.
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index + 1).Cells(0)

        End If
    End Sub

    ''' <summary>
    ''' KeyPreview is on, so the form sees these keys before the focused control does. Escape closes
    ''' without the Ok checks. Alt+S and F2 run the same save as Ok, but only while the button is
    ''' visible.
    ''' </summary>
    ' The number of description fields sets the grid's rows, each headed by its line number.
    Private Sub txtNoAddFld_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A DataGridView needs at least one column before RowCount can be set, so the two columns
        ' are created first if none exist.
        If KpGridV1.Grid.ColumnCount = 0 Then KpGridV1.Grid.ColumnCount = 2
        ' Max keeps a negative count at 0, and CInt rounds to the nearest even number on a .5, so
        ' "2.5" gives 2 rows and "3.5" gives 4. Lowering the count drops rows from the end.
        KpGridV1.Grid.RowCount = Math.Max(0, CInt(Val(txtNoAddFld.TextBox1.Text)))
        ' Stored for the overlay editors, which size the global AFields from this value.
        tmpNoAddFld = KpGridV1.Grid.RowCount
        For Each r As DataGridViewRow In KpGridV1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next
    End Sub

    Private Sub frmConfigVchDesc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If (e.KeyCode = Keys.S And e.Alt = True) Or e.KeyCode = Keys.F2 Then
            ' e.Handled is set only when the save actually runs; if a formula check fails, the
            ' form stays open as with the button.
            If cmdSave.Visible = True Then e.Handled = True : cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Runs after the caller has set ItemDiscountOn and ItemMArkupON, which decide the entries in
    ''' the three through lists.
    ''' </summary>
    Private Sub frmConfigVchDesc2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Columns must exist before the field count below adds rows.
        KpGridV1.Grid.ColumnCount = 2
        ' Gives the column 1 overlay exactly two choices; the save checks compare the cell with
        ' "Y".
        ListYesNo.ListBox1.Items.Add("Y")
        ListYesNo.ListBox1.Items.Add("N")

        'Throu 1
        txtFormulaThrough1.ListBox1.Items.Clear()
        ' The list of through targets depends on the inventory settings for alternate and sub
        ' units and on the discount and markup flags. "No Where" is always added last and selected
        ' as the default.
        txtFormulaThrough1.ListBox1.Items.Add("Main Qty")
        If GlobalConstant.ConfInventoryVij.AltUnit Then txtFormulaThrough1.ListBox1.Items.Add("Alt Qty")
        If GlobalConstant.ConfInventoryVij.SubUnit Then txtFormulaThrough1.ListBox1.Items.Add("Sub Qty")
        If ItemDiscountOn Or ItemMArkupON Then txtFormulaThrough1.ListBox1.Items.Add("Item List Price")
        txtFormulaThrough1.ListBox1.Items.Add("List Price")
        txtFormulaThrough1.ListBox1.Items.Add("Amount")
        If ItemDiscountOn Then txtFormulaThrough1.ListBox1.Items.Add("Discount 1")
        If ItemMArkupON Then txtFormulaThrough1.ListBox1.Items.Add("Markup 1")
        txtFormulaThrough1.ListBox1.Items.Add("No Where")
        txtFormulaThrough1.ListBox1.Text = "No Where"
        txtFormulaThrough1.TextBox1.Text = "No Where"
        'Throu 2
        txtFormulaThrough2.ListBox1.Items.Add("Main Qty")
        If GlobalConstant.ConfInventoryVij.AltUnit Then txtFormulaThrough2.ListBox1.Items.Add("Alt Qty")
        If GlobalConstant.ConfInventoryVij.SubUnit Then txtFormulaThrough2.ListBox1.Items.Add("Sub Qty")
        If ItemDiscountOn Or ItemMArkupON Then txtFormulaThrough2.ListBox1.Items.Add("Item List Price")
        txtFormulaThrough2.ListBox1.Items.Add("List Price")
        txtFormulaThrough2.ListBox1.Items.Add("Amount")
        If ItemDiscountOn Then txtFormulaThrough2.ListBox1.Items.Add("Discount 1")
        If ItemMArkupON Then txtFormulaThrough2.ListBox1.Items.Add("Markup 1")
        txtFormulaThrough2.ListBox1.Items.Add("No Where")
        txtFormulaThrough2.ListBox1.Text = "No Where"
        txtFormulaThrough2.TextBox1.Text = "No Where"

        'Throu 3
        txtFormulaThrough3.ListBox1.Items.Add("Main Qty")
        If GlobalConstant.ConfInventoryVij.AltUnit Then txtFormulaThrough3.ListBox1.Items.Add("Alt Qty")
        If GlobalConstant.ConfInventoryVij.SubUnit Then txtFormulaThrough3.ListBox1.Items.Add("Sub Qty")
        If ItemDiscountOn Or ItemMArkupON Then txtFormulaThrough3.ListBox1.Items.Add("Item List Price")
        txtFormulaThrough3.ListBox1.Items.Add("List Price")
        txtFormulaThrough3.ListBox1.Items.Add("Amount")
        If ItemDiscountOn Then txtFormulaThrough3.ListBox1.Items.Add("Discount 1")
        If ItemMArkupON Then txtFormulaThrough3.ListBox1.Items.Add("Markup 1")
        txtFormulaThrough3.ListBox1.Items.Add("No Where")
        txtFormulaThrough3.ListBox1.Text = "No Where"
        txtFormulaThrough3.TextBox1.Text = "No Where"

        ' Sets the global item description size to 50 when it is unset.
        If udtMasterItemDesFldChr = 0 Then udtMasterItemDesFldChr = 50

        ' The grid rows filled below must already exist; the stored count is placed in
        ' txtNoAddFld, whose Text_Change handler sets the grid's RowCount.
        txtNoAddFld.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.NoofAddFld

        ' Defaults to 50, but each stored field's CharSize overwrites it in the loop below, so the
        ' last field read sets the value shown.
        txtChar.TextBox1.Text = 50

        txtSpcFormula.TextBox1.Text = MasterTrueFalse2YesNo(NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.SpcFormula)

        txtShowInItmMaster.TextBox1.Text = MasterTrueFalse2YesNo(NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.ShowInItmMaster)

        txtFormula1.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.FormulaString
        ' An empty stored formula is shown as "L1", a reference to the first line.
        If Len(Trim(txtFormula1.TextBox1.Text)) = 0 Then txtFormula1.TextBox1.Text = "L1"
        txtFormulaThrough1.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.FormulaStringThrough
        ' Both the text and the list selection are set, so the stored target is the one
        ' highlighted when the list opens.
        txtFormulaThrough1.ListBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.FormulaStringThrough

        txtFormula2.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.FormulaString2
        If Len(Trim(txtFormula2.TextBox1.Text)) = 0 Then txtFormula2.TextBox1.Text = "L1"
        txtFormulaThrough2.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.FormulaStringThrough2
        txtFormulaThrough2.ListBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.FormulaStringThrough2

        txtFormula3.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.FormulaString3
        If Len(Trim(txtFormula3.TextBox1.Text)) = 0 Then txtFormula3.TextBox1.Text = "L1"
        txtFormulaThrough3.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.FormulaStringThrough3
        txtFormulaThrough3.ListBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.FormulaStringThrough3

        txtBlankDefault.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.BlankDefValue
        txtNoofFormula.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.NoofFormula

        KpGridV1.Width = 475
        KpGridV1.Grid.ColumnCount = 2
        txtNoAddFld.TextBox1.Text = Val(NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.NoofAddFld)
        ' Stops at the first field whose caption is unset. An empty string also equals Nothing in
        ' VB, so an empty caption stops the loop as well, and the later rows keep blank cells.
        For i As Double = 0 To Val(NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.NoofAddFld) - 1
            If NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.AFields(i).Caption = Nothing Then Exit For
            KpGridV1.Grid.Rows(i).Cells(0).Value = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.AFields(i).Caption
            KpGridV1.Grid.Rows(i).Cells(1).Value = MasterTrueFalse2YesNo(NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.AFields(i).PickItemInfo)
            txtChar.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.AFields(i).CharSize
        Next
        ' Starts with the caption overlay hidden and shows the special-formula and through-1
        ' controls only if a loaded row is "Y".
        txtDescription.Visible = False
        lblSpcFormula.Visible = False
        txtSpcFormula.Visible = False

        For i As Integer = 0 To KpGridV1.Grid.RowCount - 1
            If KpGridV1.Grid.Rows(i).Cells(1).Value = "Y" Then
                lblSpcFormula.Visible = True
                txtSpcFormula.Visible = True
                lblFThrough1.Visible = True
                txtFormulaThrough1.Visible = True
                Label7.Visible = True
                txtBlankDefault.Visible = True
            End If
        Next
    End Sub

    Private Sub KpGridV1_RowColKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridV1.RowColKeyDown

    End Sub

    Private Sub txtDescription_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription.Load

    End Sub

    ''' <summary>
    ''' Enter commits the typed caption to column 0 of the current row and then copies every row
    ''' into the global AFields. Only the caption, pick flag and character size are written here;
    ''' SrNo and AddDesType are set on Ok. udtMasterConfigDesFld is not touched here.
    ''' </summary>
    Private Sub txtDescription_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescription.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0)


            KpGridV1.Grid.CurrentCell.Value = txtDescription.TextBox1.Text
            ' Resizes the array to tmpNoAddFld so that every grid row has an entry before the loop
            ' writes into it.
            ReDim Preserve NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.AFields(tmpNoAddFld)

            For i As Integer = 0 To KpGridV1.Grid.RowCount - 1
                NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.AFields(i).Caption = KpGridV1.Grid.Rows(i).Cells(0).Value
                NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.AFields(i).PickItemInfo = MasterYesNo2TrueFalse(KpGridV1.Grid.Rows(i).Cells(1).Value)
                ' The character-size text is assigned directly and converted implicitly, and every
                ' field gets the same value.
                NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.AFields(i).CharSize = txtChar.TextBox1.Text
            Next
            ' Hides the overlay and returns focus to the grid. The text is cleared so the next
            ' edit starts empty, and DoEvents lets the grid repaint.
            txtDescription.Visible = False
            KpGridV1.Focus()
            txtDescription.TextBox1.Text = ""
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Enter commits the selected list entry, "Y" or "N", to column 1 of the current row and copies
    ''' every row into the global AFields, as the caption editor does.
    ''' </summary>
    Private Sub ListYesNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListYesNo.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Sets the shared flag defined outside this form to mark that the grid list was closed
            ' with Enter.
            EnterKey_GridList = True

            ListYesNo.TextBox1.Text = ListYesNo.ListBox1.Text
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(1)


            KpGridV1.Grid.CurrentCell.Value = ListYesNo.TextBox1.Text
            ReDim Preserve NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.AFields(tmpNoAddFld)

            For i As Integer = 0 To KpGridV1.Grid.RowCount - 1
                NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.AFields(i).Caption = KpGridV1.Grid.Rows(i).Cells(0).Value
                NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.AFields(i).PickItemInfo = MasterYesNo2TrueFalse(KpGridV1.Grid.Rows(i).Cells(1).Value)
                NewGlobalConstant.ConfVoucherSeries.udtMasterConfigDesFld.AFields(i).CharSize = txtChar.TextBox1.Text
            Next
            ListYesNo.Visible = False
            KpGridV1.Focus()

            System.Windows.Forms.Application.DoEvents()

            ' Every visibility set by this first pass is reset by the statements that follow it,
            ' so the pass below decides what is shown.
            lblSpcFormula.Visible = False
            txtSpcFormula.Visible = False

            For i As Integer = 0 To KpGridV1.Grid.RowCount - 1
                If KpGridV1.Grid.Rows(i).Cells(1).Value = "Y" Then
                    lblSpcFormula.Visible = True
                    txtSpcFormula.Visible = True
                    lblFThrough1.Visible = True
                    txtFormulaThrough1.Visible = True
                    Label7.Visible = True
                    txtBlankDefault.Visible = True
                End If
            Next
            lblSpcFormula.Visible = False
            txtSpcFormula.Visible = False

            ' Same recompute as on entering a grid cell: everything is hidden, then shown if any
            ' row is "Y", with through 2 and 3 following formula boxes 2 and 3.
            lblSpcFormula.Visible = False
            txtSpcFormula.Visible = False
            lblFThrough1.Visible = False
            txtFormulaThrough1.Visible = False

            lblFThrough2.Visible = False
            txtFormulaThrough2.Visible = False
            lblFThrough3.Visible = False
            txtFormulaThrough3.Visible = False


            Label7.Visible = False
            txtBlankDefault.Visible = False

            For i As Integer = 0 To KpGridV1.Grid.RowCount - 1
                If KpGridV1.Grid.Rows(i).Cells(1).Value = "Y" Then
                    lblSpcFormula.Visible = True
                    txtSpcFormula.Visible = True
                    lblFThrough1.Visible = True
                    txtFormulaThrough1.Visible = True
                    Label7.Visible = True
                    txtBlankDefault.Visible = True
                    lblFThrough2.Visible = txtFormula2.Visible
                    txtFormulaThrough2.Visible = txtFormula2.Visible
                    lblFThrough3.Visible = txtFormula3.Visible
                    txtFormulaThrough3.Visible = txtFormula3.Visible
                End If
            Next
            ' With no through box visible, the blank default is hidden and the formula count goes
            ' back to 0.
            If txtFormulaThrough1.Visible = False And txtFormulaThrough2.Visible = False And txtFormulaThrough3.Visible = False Then
                Label7.Visible = False
                txtBlankDefault.Visible = False
                txtNoofFormula.TextBox1.Text = 0
            End If

            ' This handler runs only for Enter, so this moves to the next row's caption unless the
            ' current row is the last one.
            If e.KeyCode = Keys.Enter And Not KpGridV1.Grid.RowCount = KpGridV1.Grid.CurrentRow.Index + 1 Then
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridV1.Focus()
            End If
        End If
    End Sub

    Private Sub KpGridV1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridV1.RowColKeyPress
        ' Tab (9) and Enter (13) are left to the grid's own navigation so that they do not open an
        ' overlay.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then Exit Sub
        ' Any other key on column 1 opens the Y/N overlay over the cell. The cell's rectangle is
        ' relative to the grid, so the grid's Left and Top are added to place it in form
        ' coordinates.
        If KpGridV1.Grid.CurrentCell.ColumnIndex = 1 Then
            ListYesNo.TextBox1.Text = ""
            ListYesNo.TextBox1.SelectionStart = 1
            ListYesNo.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            ListYesNo.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            ListYesNo.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width

            ListYesNo.Visible = True : ListYesNo.Focus()
            ' The key that opened the overlay becomes its first character, with the caret after
            ' it, so the keypress is not lost.
            ListYesNo.TextBox1.Text = e.KeyChar()
            ListYesNo.TextBox1.SelectionStart = 1

        End If
        ' On column 0 the caption overlay is placed over the cell the same way. DoEvents lets it
        ' draw before it takes focus.
        If KpGridV1.Grid.CurrentCell.ColumnIndex = 0 Then
            txtDescription.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            txtDescription.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            txtDescription.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            System.Windows.Forms.Application.DoEvents()
            txtDescription.Visible = True
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Application.DoEvents()

            txtDescription.Focus()
            ' Clearing and then seeding with the pressed key starts a new caption from that
            ' keystroke, not from the old cell text.
            txtDescription.TextBox1.Text = ""


            txtDescription.TextBox1.Text = e.KeyChar()
            txtDescription.TextBox1.SelectionStart = 1

        End If
    End Sub


    Private Sub txtDescription_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.Text_LostFocus
        ' Leaving the overlay without Enter hides it and leaves the cell unchanged; the next
        ' keypress on a caption clears the leftover text.
        txtDescription.Visible = False
    End Sub

    Private Sub txtChar_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChar.Text_LostFocus
        ' Empty, zero or non-numeric text becomes 50 and anything above 80 becomes 80. A negative
        ' number is not 0 and not above 80, so it stays as typed.
        If Val(txtChar.TextBox1.Text) = 0 Then txtChar.TextBox1.Text = 50
        If Val(txtChar.TextBox1.Text) > 80 Then txtChar.TextBox1.Text = 80
    End Sub

    ''' <summary>
    ''' Fires when the special-formula flag changes. "Y" shows the formula count and its labels and
    ''' lays out the formula boxes for a count of 1, 2 or 3. Any other count leaves those boxes as
    ''' they were. Any value other than "Y" hides the count and all three formula rows.
    ''' </summary>
    Private Sub txtItmDesc_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpcFormula.Text_Change
        If txtSpcFormula.TextBox1.Text = "Y" Then
            Label11.Visible = True
            txtNoofFormula.Visible = True
            Label12.Visible = True
            Label10.Visible = True
            If Val(txtNoofFormula.TextBox1.Text) = 1 Then
                txtFormula1.Visible = True : lblFThrough1.Visible = True : txtFormulaThrough1.Visible = True
                txtFormula2.Visible = False : lblFThrough2.Visible = False : txtFormulaThrough2.Visible = False
                txtFormula3.Visible = False : lblFThrough3.Visible = False : txtFormulaThrough3.Visible = False
            ElseIf Val(txtNoofFormula.TextBox1.Text) = 2 Then
                txtFormula1.Visible = True : lblFThrough1.Visible = True : txtFormulaThrough1.Visible = True
                txtFormula2.Visible = True : lblFThrough2.Visible = True : txtFormulaThrough2.Visible = True
                txtFormula3.Visible = False : lblFThrough3.Visible = False : txtFormulaThrough3.Visible = False
            ElseIf Val(txtNoofFormula.TextBox1.Text) = 3 Then
                txtFormula1.Visible = True : lblFThrough1.Visible = True : txtFormulaThrough1.Visible = True
                txtFormula2.Visible = True : lblFThrough2.Visible = True : txtFormulaThrough2.Visible = True
                txtFormula3.Visible = True : lblFThrough3.Visible = True : txtFormulaThrough3.Visible = True
            End If

        Else
            Label11.Visible = False
            txtNoofFormula.Visible = False
            Label12.Visible = False
            Label10.Visible = False

            txtFormula1.Visible = False : lblFThrough1.Visible = False : txtFormulaThrough1.Visible = False
            txtFormula2.Visible = False : lblFThrough2.Visible = False : txtFormulaThrough2.Visible = False
            txtFormula3.Visible = False : lblFThrough3.Visible = False : txtFormulaThrough3.Visible = False
        End If
    End Sub

    Private Sub KpTextBox3_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNoofFormula.Text_Change
        ' Shows one formula row, with its through target, per formula for counts 1 to 3. A count
        ' outside that range, such as the 0 written by the grid handlers, changes nothing here.
        If Val(txtNoofFormula.TextBox1.Text) = 1 Then
            txtFormula1.Visible = True : lblFThrough1.Visible = True : txtFormulaThrough1.Visible = True
            txtFormula2.Visible = False : lblFThrough2.Visible = False : txtFormulaThrough2.Visible = False
            txtFormula3.Visible = False : lblFThrough3.Visible = False : txtFormulaThrough3.Visible = False
        ElseIf Val(txtNoofFormula.TextBox1.Text) = 2 Then
            txtFormula1.Visible = True : lblFThrough1.Visible = True : txtFormulaThrough1.Visible = True
            txtFormula2.Visible = True : lblFThrough2.Visible = True : txtFormulaThrough2.Visible = True
            txtFormula3.Visible = False : lblFThrough3.Visible = False : txtFormulaThrough3.Visible = False
        ElseIf Val(txtNoofFormula.TextBox1.Text) = 3 Then
            txtFormula1.Visible = True : lblFThrough1.Visible = True : txtFormulaThrough1.Visible = True
            txtFormula2.Visible = True : lblFThrough2.Visible = True : txtFormulaThrough2.Visible = True
            txtFormula3.Visible = True : lblFThrough3.Visible = True : txtFormulaThrough3.Visible = True
        End If
    End Sub

    Private Sub KpTextBox3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNoofFormula.Load

    End Sub

    Private Sub KpTextBox3_Text_Validate(ByVal sender As Object) Handles txtNoofFormula.Text_Validate
        ' Keeps the count between 1 and 3 when the box is validated: "0" or "abc" becomes 1 and
        ' "7" becomes 3.
        If Val(txtNoofFormula.TextBox1.Text) < 1 Then txtNoofFormula.TextBox1.Text = 1
        If Val(txtNoofFormula.TextBox1.Text) > 3 Then txtNoofFormula.TextBox1.Text = 3
    End Sub

    Private Sub txtFormula1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFormula1.Load

    End Sub

    Private Sub KpGridV1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridV1.Load

    End Sub

    Private Sub ListYesNo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListYesNo.Load

    End Sub
End Class
