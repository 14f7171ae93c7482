' Edits the font name, style, size and underline setting of one of 22 column groups in a
' StandardPrintSetting row. The group is chosen by FontTypeID, and the row is the one whose Type
' is 1 and whose Code is ModMasterCode. Load fills three pickers with the installed font families,
' sizes 7 to 22 and four style words, applies defaults, and then overwrites them from the group's
' stored columns. Save, reached by the button or F2, rejects a non-numeric size and writes an
' UPDATE through C_EQ. Once that call reports no error, Save copies the same values into the
' matching StandardPrintConfig.FontConfigHeader object. Both public fields must be set before the
' form loads, because Load reads them only once.
Imports System.Drawing.Text ' importing this namespace for working with fonts

''' <summary>
''' Group n is stored in T(n+7) for the name, T(n+29) for the style, Vn for the size and B(n+8) for
''' the underline flag. Load and cmdSave_Click both hard-code this mapping branch by branch, so a
''' change in one must be mirrored in the other. Each picker is a composite control: its TextBox1
''' holds the value that is read and saved, and its ListBox1 offers the choices.
''' </summary>
Public Class frmFontStyle
    ''' <summary>
    ''' Selects the column group, from 1 to 22. Any other value keeps the default font in the
    ''' dialog, and Save then writes nothing but still closes the form once the size is numeric.
    ''' </summary>
    Public FontTypeID As Integer
    ''' <summary>
    ''' Code of the StandardPrintSetting row to read and update. It is concatenated as a number into
    ''' the SELECT in Load and into every UPDATE in cmdSave_Click, always next to a fixed Type of 1,
    ''' so a value of 45 gives a condition such as Code = 45. With no matching row, Load keeps its
    ''' defaults and the UPDATE matches no rows.
    ''' </summary>
    Public ModMasterCode As Long
    ''' <summary>
    ''' Closes without saving, so neither the table nor StandardPrintConfig changes.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Keyboard shortcuts: Escape behaves like the close controls, and F2 behaves like the save
    ''' button.
    ''' </summary>
    Private Sub frmFontStyle_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' KeyEventArgs derives from EventArgs, so the key event can be handed straight to the save
        ' handler. The numeric check, and the closing of the form after a successful save, then
        ' happen exactly as for a click.
        If e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Prepares text for a single-quoted SQL literal by trimming it and doubling every single
    ''' quote, so "  A'B " becomes A''B between the quotes that cmdSave_Click adds. Only the font
    ''' name and the font style go through it.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(Trim(value), "'", "''")
    End Function

    ''' <summary>
    ''' Returns the trimmed text when IsNumeric accepts it, and an empty string otherwise, so
    ''' callers test for an empty result to reject input. For example, " 12 " gives 12 and "abc"
    ''' gives an empty string. A value such as 12.5 passes unchanged and is written into the UPDATE
    ''' without quotes.
    ''' </summary>
    Private Function SqlNumber(ByVal value As String) As String
        If IsNumeric(Trim(value)) Then Return Trim(value)
        Return ""
    End Function

    ''' <summary>
    ''' Runs once when the form opens, and the order of its steps matters. The lists are filled
    ''' first, the defaults are set next, and then the stored row overwrites the text boxes.
    ''' Finally, each ListBox1 is pointed at its text box value so the list shows the loaded choice.
    ''' If no row matches, or FontTypeID is outside 1 to 22, the name and style stay at Courier New
    ''' and Regular, and this method gives the size box no value.
    ''' </summary>
    Private Sub frmFontStyle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Get installed fonts 
        Dim fonts As New InstalledFontCollection
        ' Every installed family name is added, in the order the collection returns them, so the
        ' name list reflects the fonts on the machine that runs the form.
        For Each family As FontFamily In fonts.Families
            Me.txtFontname.ListBox1.Items.Add(family.Name)
        Next

        ' Add font sizes from 7 through 22 as possible choices. 
        For sizeValue As Integer = 7 To 22
            ' Sizes are added as Integer items. At the end of Load, one is selected by setting
            ' ListBox1.Text to the size text, which has to equal an item's displayed number, such
            ' as 12.
            txtFontSize.ListBox1.Items.Add(sizeValue)
        Next

        ' These four strings are the only style choices offered in the list. Whatever style text
        ' is stored in the row is still shown in the text box as it stands.
        txtFontStyle.ListBox1.Items.Add("Bold")
        txtFontStyle.ListBox1.Items.Add("Itelic")
        txtFontStyle.ListBox1.Items.Add("Regular")
        txtFontStyle.ListBox1.Items.Add("Bold Italic")

        ' Set deafult values
        txtFontname.TextBox1.Text = Trim("Courier New")
        txtFontname.ListBox1.Text = Trim("Courier New")

        txtFontStyle.TextBox1.Text = Trim("Regular")
        txtFontStyle.ListBox1.Text = Trim("Regular")

        Dim rs As New ADODB.Recordset
        Dim Sql As String
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Only Type 1 rows are read, matching the Type used by every UPDATE in cmdSave_Click. The
        ' SELECT returns all columns, so any group's fields can be read from the same recordset.
        Sql = "SELECT * FROM StandardPrintSetting where [Type] = 1 and Code = " & ModMasterCode & " "
        ' The returned recordset replaces the one created above. At most one of the branches below
        ' reads it, and it is closed at the end of Load.
        rs = C_EQ.RunSqlQueryReturn(Sql, 1)

        ' Each branch walks every returned row and writes the group's four fields into the text
        ' boxes. With several matching rows the last row's values remain, and with no rows the
        ' defaults stay. Group 1 reads T8, T30, v1 and b9, which are the n+7, n+29, n and n+8
        ' offsets with n = 1.
        If FontTypeID = 1 Then
            Dim A9 As String
            A9 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T8").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T30").Value)
                ' Group 1 trims the size value, while the other groups assign the field value
                ' without Trim.
                txtFontSize.TextBox1.Text = Trim(rs.Fields("v1").Value)
                ' MasterTrueFalse2YesNo turns the stored flag into the text shown for underline.
                ' cmdSave_Click applies MasterYesNo2TrueFalse to the same box, so the two
                ' conversions must stay inverses for a load followed by a save to leave the flag
                ' unchanged.
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b9").Value)

                ' MoveNext is what lets the loop reach EOF; without it, a non-empty recordset
                ' would keep the loop running forever.
                rs.MoveNext()
            Loop
        ElseIf FontTypeID = 2 Then
            ' Group 2 shifts every column by one from group 1: T9, T31, v2 and b10.
            Dim A10 As String
            A10 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T9").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T31").Value)
                txtFontSize.TextBox1.Text = (rs.Fields("v2").Value)
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b10").Value)

                rs.MoveNext()
            Loop
        ElseIf FontTypeID = 3 Then
            ' Group 3: 3+7 = 10 and 3+29 = 32 give the name and style columns, v3 holds the size,
            ' and 3+8 = 11 gives the underline column.
            Dim A11 As String
            A11 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T10").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T32").Value)
                txtFontSize.TextBox1.Text = (rs.Fields("v3").Value)
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b11").Value)

                rs.MoveNext()
            Loop
        ElseIf FontTypeID = 4 Then
            Dim A12 As String
            A12 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T11").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T33").Value)
                txtFontSize.TextBox1.Text = (rs.Fields("v4").Value)
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b12").Value)

                rs.MoveNext()
            Loop
        ElseIf FontTypeID = 5 Then
            Dim A13 As String
            A13 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T12").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T34").Value)
                txtFontSize.TextBox1.Text = (rs.Fields("v5").Value)
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b13").Value)

                rs.MoveNext()
            Loop
        ElseIf FontTypeID = 6 Then
            ' Group 6 reads T13, T35, v6 and b14, following the same offsets.
            Dim A14 As String
            A14 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T13").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T35").Value)
                txtFontSize.TextBox1.Text = (rs.Fields("v6").Value)
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b14").Value)

                rs.MoveNext()
            Loop
        ElseIf FontTypeID = 7 Then
            Dim A15 As String
            A15 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T14").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T36").Value)
                txtFontSize.TextBox1.Text = (rs.Fields("v7").Value)
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b15").Value)

                rs.MoveNext()
            Loop
        ElseIf FontTypeID = 8 Then
            Dim A16 As String
            A16 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T15").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T37").Value)
                txtFontSize.TextBox1.Text = (rs.Fields("v8").Value)
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b16").Value)

                rs.MoveNext()
            Loop
        ElseIf FontTypeID = 9 Then
            ' Group 9: 9+7 = 16, 9+29 = 38 and 9+8 = 17, with v9 for the size.
            Dim A17 As String
            A17 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T16").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T38").Value)
                txtFontSize.TextBox1.Text = (rs.Fields("v9").Value)
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b17").Value)

                rs.MoveNext()
            Loop
        ElseIf FontTypeID = 10 Then
            Dim A18 As String
            A18 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T17").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T39").Value)
                txtFontSize.TextBox1.Text = (rs.Fields("v10").Value)
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b18").Value)

                rs.MoveNext()
            Loop
        ElseIf FontTypeID = 11 Then
            ' Group 11 reads T18, T40, v11 and b19.
            Dim A19 As String
            A19 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T18").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T40").Value)
                txtFontSize.TextBox1.Text = (rs.Fields("v11").Value)
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b19").Value)

                rs.MoveNext()
            Loop

        ElseIf FontTypeID = 12 Then
            Dim A20 As String
            A20 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T19").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T41").Value)
                txtFontSize.TextBox1.Text = (rs.Fields("v12").Value)
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b20").Value)

                rs.MoveNext()
            Loop

        ElseIf FontTypeID = 13 Then
            Dim A21 As String
            A21 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T20").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T42").Value)
                txtFontSize.TextBox1.Text = (rs.Fields("v13").Value)
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b21").Value)

                rs.MoveNext()
            Loop

        ElseIf FontTypeID = 14 Then
            ' Group 14: 14+7 = 21, 14+29 = 43 and 14+8 = 22, with v14 for the size.
            Dim A22 As String
            A22 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T21").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T43").Value)
                txtFontSize.TextBox1.Text = (rs.Fields("v14").Value)
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b22").Value)

                rs.MoveNext()
            Loop
        ElseIf FontTypeID = 15 Then
            Dim A23 As String
            A23 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T22").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T44").Value)
                txtFontSize.TextBox1.Text = (rs.Fields("v15").Value)
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b23").Value)

                rs.MoveNext()
            Loop
        ElseIf FontTypeID = 16 Then
            Dim A24 As String
            A24 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T23").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T45").Value)
                txtFontSize.TextBox1.Text = (rs.Fields("v16").Value)
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b24").Value)

                rs.MoveNext()
            Loop
        ElseIf FontTypeID = 17 Then
            ' Group 17 reads T24, T46, v17 and b25.
            Dim A25 As String
            A25 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T24").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T46").Value)
                txtFontSize.TextBox1.Text = (rs.Fields("v17").Value)
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b25").Value)

                rs.MoveNext()
            Loop
        ElseIf FontTypeID = 18 Then
            Dim A26 As String
            A26 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T25").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T47").Value)
                txtFontSize.TextBox1.Text = (rs.Fields("v18").Value)
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b26").Value)

                rs.MoveNext()
            Loop
        ElseIf FontTypeID = 19 Then
            Dim A27 As String
            A27 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T26").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T48").Value)
                txtFontSize.TextBox1.Text = (rs.Fields("v19").Value)
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b27").Value)

                rs.MoveNext()
            Loop
        ElseIf FontTypeID = 20 Then
            ' Group 20: 20+7 = 27, 20+29 = 49 and 20+8 = 28, with v20 for the size.
            Dim A28 As String
            A28 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T27").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T49").Value)
                txtFontSize.TextBox1.Text = (rs.Fields("v20").Value)
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b28").Value)

                rs.MoveNext()
            Loop
        ElseIf FontTypeID = 21 Then
            Dim A29 As String
            A29 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T28").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T50").Value)
                txtFontSize.TextBox1.Text = (rs.Fields("v21").Value)
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b29").Value)

                rs.MoveNext()
            Loop

        ElseIf FontTypeID = 22 Then
            ' Group 22 is the last one and reads the highest columns, T29, T51, v22 and b30. A
            ' FontTypeID above 22 reaches none of these branches.
            Dim A30 As String
            A30 = ""
            Do While Not rs.EOF
                txtFontname.TextBox1.Text = Trim(rs.Fields("T29").Value)
                txtFontStyle.TextBox1.Text = Trim(rs.Fields("T51").Value)
                txtFontSize.TextBox1.Text = (rs.Fields("v22").Value)
                txtUnderLine.TextBox1.Text = MasterTrueFalse2YesNo(rs.Fields("b30").Value)

                rs.MoveNext()
            Loop
        End If

        ' This sync runs after the branches, so each list reflects the stored values rather than
        ' the defaults whenever a row was read.
        txtFontname.ListBox1.Text = Trim(txtFontname.TextBox1.Text)
        txtFontStyle.ListBox1.Text = Trim(txtFontStyle.TextBox1.Text)

        ' The size is copied without Trim. Because the items were added as Integers, the selection
        ' depends on this text equalling one of the displayed numbers 7 to 22.
        txtFontSize.ListBox1.Text = (txtFontSize.TextBox1.Text)

        ' Closes the recordset only when it exists and is open. The state test avoids calling
        ' Close on a recordset that is not open.
        If rs IsNot Nothing AndAlso rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()

    End Sub

    ''' <summary>
    ''' Same as lblClose: closes the form without writing anything.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the chosen font to the database for the current FontTypeID, then copies the same
    ''' values into StandardPrintConfig so later printing uses them without reloading. The form
    ''' closes after a successful save, and also when no branch matches.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' These locals are shared by all 22 branches, and each branch sets them afresh before its
        ' call.
        Dim SqlQ As String
        Dim RunSql As Integer
        Dim RefreshSql As Integer
        Dim ErrorString As String

        ' Runs before any branch, so a bad size blocks saving for every FontTypeID, including one
        ' outside 1 to 22, and leaves the form open for correction. An entry of abc gives an empty
        ' SqlNumber result and shows the message, while 14 passes.
        If SqlNumber(txtFontSize.TextBox1.Text) = "" Then MsgBox("Please enter a numeric font size.") : Exit Sub

        ' Worked example for group 1 with name Arial, style Bold, size 12 and ModMasterCode 45.
        ' The statement sets [T8] = 'Arial', [T30] = 'Bold', [V1] = 12 and [B9] to the converted
        ' underline value, limited to [Type] = 1 and [code] = 45. Groups 2 to 22 differ only in
        ' their column numbers and in which FontConfigHeader receives the values.
        If FontTypeID = 1 Then

            ' The name and style are quoted after SqlText doubles any quotes. The size and
            ' underline are inserted unquoted, so the size relies on the earlier numeric check and
            ' the underline on the text form of the value MasterYesNo2TrueFalse returns.
            SqlQ = " update  StandardPrintSetting " & _
                   "set [T8] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T30] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V1] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B9] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            ' RunSql and RefreshSql take the same values in every branch and are passed to
            ' RunSqlQueryExecute along with the query.
            RunSql = 1
            RefreshSql = 0
            ' ErrorString is cleared before each call and checked right after it.
            ErrorString = ""
            ' The test after this call expects RunSqlQueryExecute to leave error text in
            ' ErrorString when the update fails.
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            ' On error, the message is shown and the sub exits before the config copy and before
            ' Me.Close. The form therefore stays open and StandardPrintConfig keeps its previous
            ' values.
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub
            ' The in-memory settings are updated only when the execute call left ErrorString
            ' empty.
            StandardPrintConfig.FontConfigHeader1.FontName = Trim(txtFontname.TextBox1.Text)
            ' The size is taken from the text box as typed, without the Trim that SqlNumber
            ' applied for the database.
            StandardPrintConfig.FontConfigHeader1.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader1.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            ' The underline goes through the same MasterYesNo2TrueFalse conversion used in the
            ' UPDATE, so the in-memory flag and the stored flag come from one conversion.
            StandardPrintConfig.FontConfigHeader1.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))

        ElseIf FontTypeID = 2 Then

            ' Group 2 writes T9, T31, V2 and B10 and fills FontConfigHeader2; apart from these
            ' names, the steps match group 1.
            SqlQ = " update  StandardPrintSetting " & _
                   "set [T9] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T31] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V2] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B10] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            RunSql = 1
            RefreshSql = 0
            ErrorString = ""
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub

            StandardPrintConfig.FontConfigHeader2.FontName = Trim(txtFontname.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader2.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader2.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader2.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))

        ElseIf FontTypeID = 3 Then

            SqlQ = " update  StandardPrintSetting " & _
                   "set [T10] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T32] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V3] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B11] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            RunSql = 1
            RefreshSql = 0
            ErrorString = ""
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            ' As in every branch, an error ends the sub here, skipping both the config copy and
            ' the final close.
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub

            StandardPrintConfig.FontConfigHeader3.FontName = Trim(txtFontname.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader3.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader3.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader3.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))

        ElseIf FontTypeID = 4 Then

            SqlQ = " update  StandardPrintSetting " & _
                   "set [T11] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T33] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V4] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B12] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            RunSql = 1
            RefreshSql = 0
            ErrorString = ""
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub

            StandardPrintConfig.FontConfigHeader4.FontName = Trim(txtFontname.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader4.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader4.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader4.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))

        ElseIf FontTypeID = 5 Then

            ' Group 5 writes T12, T34, V5 and B13, the n+7, n+29, n and n+8 columns for n = 5.
            SqlQ = " update  StandardPrintSetting " & _
                   "set [T12] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T34] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V5] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B13] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            RunSql = 1
            RefreshSql = 0
            ErrorString = ""
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub

            StandardPrintConfig.FontConfigHeader5.FontName = Trim(txtFontname.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader5.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader5.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader5.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))

        ElseIf FontTypeID = 6 Then

            SqlQ = " update  StandardPrintSetting " & _
                   "set [T13] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T35] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V6] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B14] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            RunSql = 1
            RefreshSql = 0
            ErrorString = ""
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub

            StandardPrintConfig.FontConfigHeader6.FontName = Trim(txtFontname.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader6.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader6.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader6.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))

        ElseIf FontTypeID = 7 Then

            SqlQ = " update  StandardPrintSetting " & _
                   "set [T14] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T36] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V7] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B15] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            RunSql = 1
            RefreshSql = 0
            ErrorString = ""
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub

            StandardPrintConfig.FontConfigHeader7.FontName = Trim(txtFontname.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader7.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader7.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader7.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))

        ElseIf FontTypeID = 8 Then

            ' Group 8 writes T15, T37, V8 and B16 and then fills FontConfigHeader8.
            SqlQ = " update  StandardPrintSetting " & _
                   "set [T15] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T37] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V8] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B16] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            RunSql = 1
            RefreshSql = 0
            ErrorString = ""
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub

            StandardPrintConfig.FontConfigHeader8.FontName = Trim(txtFontname.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader8.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader8.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader8.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))

        ElseIf FontTypeID = 9 Then

            SqlQ = " update  StandardPrintSetting " & _
                   "set [T16] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T38] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V9] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B17] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            RunSql = 1
            RefreshSql = 0
            ErrorString = ""
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub

            StandardPrintConfig.FontConfigHeader9.FontName = Trim(txtFontname.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader9.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader9.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader9.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))

        ElseIf FontTypeID = 10 Then

            SqlQ = " update  StandardPrintSetting " & _
                   "set [T17] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T39] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V10] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B18] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            RunSql = 1
            RefreshSql = 0
            ErrorString = ""
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub

            StandardPrintConfig.FontConfigHeader10.FontName = Trim(txtFontname.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader10.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader10.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader10.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))

        ElseIf FontTypeID = 11 Then

            ' Group 11: 11+7 = 18 and 11+29 = 40 give the name and style columns, V11 holds the
            ' size, and 11+8 = 19 gives the underline column.
            SqlQ = " update  StandardPrintSetting " & _
                   "set [T18] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T40] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V11] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B19] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            RunSql = 1
            RefreshSql = 0
            ErrorString = ""
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub

            StandardPrintConfig.FontConfigHeader11.FontName = Trim(txtFontname.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader11.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader11.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader11.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))

        ElseIf FontTypeID = 12 Then

            SqlQ = " update  StandardPrintSetting " & _
                   "set [T19] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T41] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V12] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B20] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            RunSql = 1
            RefreshSql = 0
            ErrorString = ""
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub

            StandardPrintConfig.FontConfigHeader12.FontName = Trim(txtFontname.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader12.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader12.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader12.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))

        ElseIf FontTypeID = 13 Then

            SqlQ = " update  StandardPrintSetting " & _
                   "set [T20] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T42] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V13] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B21] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            RunSql = 1
            RefreshSql = 0
            ErrorString = ""
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub

            StandardPrintConfig.FontConfigHeader13.FontName = Trim(txtFontname.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader13.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader13.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader13.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))

        ElseIf FontTypeID = 14 Then

            ' Group 14 writes T21, T43, V14 and B22, the same columns that Load reads for this
            ' group.
            SqlQ = " update  StandardPrintSetting " & _
                   "set [T21] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T43] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V14] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B22] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            RunSql = 1
            RefreshSql = 0
            ErrorString = ""
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub

            StandardPrintConfig.FontConfigHeader14.FontName = Trim(txtFontname.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader14.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader14.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader14.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))

        ElseIf FontTypeID = 15 Then

            SqlQ = " update  StandardPrintSetting " & _
                   "set [T22] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T44] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V15] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B23] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            RunSql = 1
            RefreshSql = 0
            ErrorString = ""
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub

            StandardPrintConfig.FontConfigHeader15.FontName = Trim(txtFontname.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader15.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader15.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader15.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))

        ElseIf FontTypeID = 16 Then

            SqlQ = " update  StandardPrintSetting " & _
                   "set [T23] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T45] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V16] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B24] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            RunSql = 1
            RefreshSql = 0
            ErrorString = ""
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub

            StandardPrintConfig.FontConfigHeader16.FontName = Trim(txtFontname.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader16.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader16.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader16.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))

        ElseIf FontTypeID = 17 Then

            ' Group 17 writes T24, T46, V17 and B25 and fills FontConfigHeader17.
            SqlQ = " update  StandardPrintSetting " & _
                   "set [T24] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T46] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V17] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B25] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            RunSql = 1
            RefreshSql = 0
            ErrorString = ""
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub

            StandardPrintConfig.FontConfigHeader17.FontName = Trim(txtFontname.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader17.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader17.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader17.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))

        ElseIf FontTypeID = 18 Then

            SqlQ = " update  StandardPrintSetting " & _
                   "set [T25] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T47] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V18] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B26] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            RunSql = 1
            RefreshSql = 0
            ErrorString = ""
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub

            StandardPrintConfig.FontConfigHeader18.FontName = Trim(txtFontname.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader18.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader18.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader18.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))

        ElseIf FontTypeID = 19 Then

            SqlQ = " update  StandardPrintSetting " & _
                   "set [T26] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T48] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V19] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B27] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            RunSql = 1
            RefreshSql = 0
            ErrorString = ""
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub

            StandardPrintConfig.FontConfigHeader19.FontName = Trim(txtFontname.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader19.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader19.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader19.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))

        ElseIf FontTypeID = 20 Then

            ' Group 20: 20+7 = 27, 20+29 = 49 and 20+8 = 28, with V20 for the size.
            SqlQ = " update  StandardPrintSetting " & _
                   "set [T27] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T49] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V20] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B28] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            RunSql = 1
            RefreshSql = 0
            ErrorString = ""
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub

            StandardPrintConfig.FontConfigHeader20.FontName = Trim(txtFontname.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader20.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader20.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader20.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))


        ElseIf FontTypeID = 21 Then

            SqlQ = " update  StandardPrintSetting " & _
                   "set [T28] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T50] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V21] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B29] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            RunSql = 1
            RefreshSql = 0
            ErrorString = ""
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub

            StandardPrintConfig.FontConfigHeader21.FontName = Trim(txtFontname.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader21.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader21.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader21.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))

        ElseIf FontTypeID = 22 Then

            ' Group 22 writes the highest columns, T29, T51, V22 and B30. Any larger FontTypeID
            ' skips every branch and goes straight to the close.
            SqlQ = " update  StandardPrintSetting " & _
                   "set [T29] = '" & SqlText(txtFontname.TextBox1.Text) & "', " & _
                   " [T51] = '" & SqlText(txtFontStyle.TextBox1.Text) & "' , " & _
                   " [V22] = " & SqlNumber(txtFontSize.TextBox1.Text) & " , " & _
                   " [B30] = " & (MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))) & " " & _
                   " where  [Type] = 1 and   [code] = " & ModMasterCode & " "
            RunSql = 1
            RefreshSql = 0
            ErrorString = ""
            C_EQ.RunSqlQueryExecute(SqlQ, RunSql, RefreshSql, ErrorString)
            If ErrorString <> "" Then MsgBox(ErrorString) : Exit Sub

            ' FontConfigHeader22 is the last of the in-memory objects, and each FontConfigHeaderN
            ' is paired with FontTypeID N.
            StandardPrintConfig.FontConfigHeader22.FontName = Trim(txtFontname.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader22.FontSize = (txtFontSize.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader22.FontStyle = Trim(txtFontStyle.TextBox1.Text)
            StandardPrintConfig.FontConfigHeader22.FontUnderLine = MasterYesNo2TrueFalse(Trim(txtUnderLine.TextBox1.Text))

        End If
        ' Reached after every successful branch and also when FontTypeID matches no branch. In that case
        ' nothing is written and the form simply closes.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Empty handler, so clicking the picture has no effect.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    ''' <summary>
    ''' Empty handler for the name picker's Load event. The picker's list is filled by
    ''' frmFontStyle_Load instead.
    ''' </summary>
    Private Sub txtFontname_Load(sender As System.Object, e As System.EventArgs) Handles txtFontname.Load

    End Sub
End Class
