' Saves price rules for one party group and item on tab 6 of the form. Each rule is keyed by date,
' voucher type and up to five parameters. The click handler checks the inputs and folds the
' visible open or predefined parameter fields into five values. It then adds or updates a row in
' the KpGridW6 grid, and either updates the matching PartyPriceStracture record with Type 6 or
' inserts a new one. SqlText escapes every text value that is placed inside SQL quotes. The open
' parameter text boxes carry state between the steps: they are rewritten with key values before
' the SQL is built and cleared after the save.
Imports ADODB
Partial Public Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form

    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click

        ' An empty item, or an MRP or sale price that is not numeric, jumps to ExitSave, so
        ' nothing in the grid, the database or the form changes. Discount and markup are not
        ' checked and are stored as text.
        If txtItemParGrpParameter.TextBox1.Text = "" Then GoTo ExitSave
        If Not IsNumeric(txtTab6MRP.TextBox1.Text) Or Not IsNumeric(txtTab6SalePrice.TextBox1.Text) Then GoTo ExitSave
        Dim tmpPara1 As String
        Dim tmpPara2 As String
        Dim tmpPara3 As String
        Dim tmpPara4 As String
        Dim tmpPara5 As String

        ' Each tmpPara takes the open box's text when that box is shown. A shown predefined box
        ' below overrides it, and a slot with neither box shown stays Nothing.
        If txtPara6Open1.Visible = True Then tmpPara1 = txtPara6Open1.TextBox1.Text
        If txtPara6Open2.Visible = True Then tmpPara2 = txtPara6Open2.TextBox1.Text
        If txtPara6Open3.Visible = True Then tmpPara3 = txtPara6Open3.TextBox1.Text
        If txtPara6Open4.Visible = True Then tmpPara4 = txtPara6Open4.TextBox1.Text
        If txtPara6Open5.Visible = True Then tmpPara5 = txtPara6Open5.TextBox1.Text


        If txtPara6Predine1.Visible = True Then tmpPara1 = txtPara6Predine1.TextBox1.Text
        If txtPara6Predine2.Visible = True Then tmpPara2 = txtPara6Predine2.TextBox1.Text
        If txtPara6Predine3.Visible = True Then tmpPara3 = txtPara6Predine3.TextBox1.Text
        If txtPara6Predine4.Visible = True Then tmpPara4 = txtPara6Predine4.TextBox1.Text
        If txtPara6Predine5.Visible = True Then tmpPara5 = txtPara6Predine5.TextBox1.Text

        ' Hidden open boxes are blanked so that the SQL key gets an empty parameter instead of
        ' whatever text was left in them.
        If txtPara6Open1.Visible = False Then txtPara6Open1.TextBox1.Text = ""
        If txtPara6Open2.Visible = False Then txtPara6Open2.TextBox1.Text = ""
        If txtPara6Open3.Visible = False Then txtPara6Open3.TextBox1.Text = ""
        If txtPara6Open4.Visible = False Then txtPara6Open4.TextBox1.Text = ""
        If txtPara6Open5.Visible = False Then txtPara6Open5.TextBox1.Text = ""


        ' For a shown predefined field, the open box is reused to hold the key form: the marker
        ' @#@#@# followed by the code that MasterParaName2Code returns for that parameter slot (1
        ' to 5). The grid keeps the display name from tmpPara, while the database key uses this
        ' coded text.
        If txtPara6Predine1.Visible = True Then txtPara6Open1.TextBox1.Text = "@#@#@#" & C_MS.MasterParaName2Code(txtPara6Predine1.TextBox1.Text, 1, 0, -1)
        If txtPara6Predine2.Visible = True Then txtPara6Open2.TextBox1.Text = "@#@#@#" & C_MS.MasterParaName2Code(txtPara6Predine2.TextBox1.Text, 2, 0, -1)
        If txtPara6Predine3.Visible = True Then txtPara6Open3.TextBox1.Text = "@#@#@#" & C_MS.MasterParaName2Code(txtPara6Predine3.TextBox1.Text, 3, 0, -1)
        If txtPara6Predine4.Visible = True Then txtPara6Open4.TextBox1.Text = "@#@#@#" & C_MS.MasterParaName2Code(txtPara6Predine4.TextBox1.Text, 4, 0, -1)
        If txtPara6Predine5.Visible = True Then txtPara6Open5.TextBox1.Text = "@#@#@#" & C_MS.MasterParaName2Code(txtPara6Predine5.TextBox1.Text, 5, 0, -1)

        lblLastSave6.Text = "Last Save (Party Group : " & txtTab6PartyGrp.TextBox1.Text & "  Item  : " & txtItemParGrpParameter.TextBox1.Text & ")"
        lblLastSave6.Visible = True

        Dim tmpstr As String
        Dim I As Integer
        I = 0
        Dim tmpfound As Boolean
        For I = 0 To KpGridW6.Grid.RowCount - 1
            If KpGridW6.Grid.Rows(I).Cells(0).Value = txtItemParGrpParameter.TextBox1.Text And KpGridW6.Grid.Rows(I).Cells(1).Value = tmpPara1 And KpGridW6.Grid.Rows(I).Cells(2).Value = tmpPara2 And KpGridW6.Grid.Rows(I).Cells(3).Value = tmpPara3 And KpGridW6.Grid.Rows(I).Cells(4).Value = tmpPara4 And KpGridW6.Grid.Rows(I).Cells(5).Value = tmpPara5 Then
                tmpfound = True
                Exit For
            End If
        Next I
        If tmpfound = False Then
            KpGridW6.Grid.RowCount = KpGridW6.Grid.RowCount + 1
        End If

        KpGridW6.Grid.Rows(I).Cells(0).Value = txtItemParGrpParameter.TextBox1.Text
        KpGridW6.Grid.Rows(I).Cells(1).Value = tmpPara1
        KpGridW6.Grid.Rows(I).Cells(2).Value = tmpPara2
        KpGridW6.Grid.Rows(I).Cells(3).Value = tmpPara3
        KpGridW6.Grid.Rows(I).Cells(4).Value = tmpPara4
        KpGridW6.Grid.Rows(I).Cells(5).Value = tmpPara5
        KpGridW6.Grid.Rows(I).Cells(6).Value = txtTab6MRP.TextBox1.Text
        KpGridW6.Grid.Rows(I).Cells(7).Value = txtTab6SalePrice.TextBox1.Text
        KpGridW6.Grid.Rows(I).Cells(8).Value = txtTab6Discount.TextBox1.Text
        KpGridW6.Grid.Rows(I).Cells(9).Value = txtTab6Markup.TextBox1.Text
        tmpstr = ""

        Dim oRs As Recordset
        Dim oRs1 As Recordset

        oRs1 = New Recordset
        oRs = New Recordset
        oRs.CursorLocation = CursorLocationEnum.adUseClient

        ' The lookup key is date, item code, party group code, tmpVchtype, Type 6 and the five
        ' parameter strings from the open boxes. The update's where clause repeats it. A hidden
        ' parameter therefore matches only records whose column holds an empty string.
        oRs = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab6Date.TextBox1.Text, False)) & " and ItemCode = " & C_MS.MasterName2Code(txtItemParGrpParameter.TextBox1.Text, 6, 0) & "  and PartyGrp = " & C_MS.MasterName2Code(txtTab6PartyGrp.TextBox1.Text, 1, 0) & " and VchType = " & tmpVchtype & " and Type =6    and [Parameter1] = '" & SqlText(txtPara6Open1.TextBox1.Text) & "' and [Parameter2] = '" & SqlText(txtPara6Open2.TextBox1.Text) & "' and [Parameter3] = '" & SqlText(txtPara6Open3.TextBox1.Text) & "' and [Parameter4] = '" & SqlText(txtPara6Open4.TextBox1.Text) & "' and [Parameter5] = '" & SqlText(txtPara6Open5.TextBox1.Text) & "'", 0)
        If oRs.RecordCount > 0 Then


            ' CDbl throws on empty or non-numeric price text. Both prices were checked as numeric
            ' before anything was written.
            tmpstr = "Update  PartyPriceStracture set  [VchType] = " & tmpVchtype & "  ,[Type] = 6 ,[PartyCode] = 0 ,[PartyGrp] = " & C_MS.MasterName2Code(txtTab6PartyGrp.TextBox1.Text, 1, 0) & " ,[ItemCode] = " & C_MS.MasterName2Code(txtItemParGrpParameter.TextBox1.Text, 6, 0) & " ,[ItemGrp] = 0  ,[Dated] = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab6Date.TextBox1.Text, False)) & " ,[MRP]=" & SqlNum(CDbl(txtTab6MRP.TextBox1.Text)) & " ,[SalePrice] = " & SqlNum(CDbl(txtTab6SalePrice.TextBox1.Text)) & ",[AltPrice] = 0,[SubPrice] = 0 ,[CompDiscount] = '" & SqlText(txtTab6Discount.TextBox1.Text) & "' ,[CompMarkup] = '" & SqlText(txtTab6Markup.TextBox1.Text) & "' ,[Notional]  = 0   ,"

            ' For a shown open box, the value written comes from row I's GrdTag_Param column. A
            ' hidden box contributes its own text, which is either empty or the coded predefined
            ' value.
            If txtPara6Open1.Visible = True Then tmpstr = tmpstr & " [Parameter1] = '" & SqlText(KpGridW6.Grid.Rows(I).Cells(GrdTag_Param1).Value) & "',"
            If txtPara6Open2.Visible = True Then tmpstr = tmpstr & " [Parameter2] = '" & SqlText(KpGridW6.Grid.Rows(I).Cells(GrdTag_Param2).Value) & "',"
            If txtPara6Open3.Visible = True Then tmpstr = tmpstr & " [Parameter3] = '" & SqlText(KpGridW6.Grid.Rows(I).Cells(GrdTag_Param3).Value) & "',"
            If txtPara6Open4.Visible = True Then tmpstr = tmpstr & " [Parameter4] = '" & SqlText(KpGridW6.Grid.Rows(I).Cells(GrdTag_Param4).Value) & "',"
            If txtPara6Open5.Visible = True Then tmpstr = tmpstr & " [Parameter5] = '" & SqlText(KpGridW6.Grid.Rows(I).Cells(GrdTag_Param5).Value) & "' ,"

            If txtPara6Open1.Visible = False Then tmpstr = tmpstr & " [Parameter1] = '" & SqlText(txtPara6Open1.TextBox1.Text) & "',"
            If txtPara6Open2.Visible = False Then tmpstr = tmpstr & " [Parameter2] = '" & SqlText(txtPara6Open2.TextBox1.Text) & "',"
            If txtPara6Open3.Visible = False Then tmpstr = tmpstr & " [Parameter3] = '" & SqlText(txtPara6Open3.TextBox1.Text) & "',"
            If txtPara6Open4.Visible = False Then tmpstr = tmpstr & " [Parameter4] = '" & SqlText(txtPara6Open4.TextBox1.Text) & "',"
            If txtPara6Open5.Visible = False Then tmpstr = tmpstr & " [Parameter5] = '" & SqlText(txtPara6Open5.TextBox1.Text) & "' ,"

            ' ApplyOn stores the selected list index as a number. The where clause repeats the
            ' lookup key, so the update applies to the same records the select found.
            tmpstr = tmpstr & " [ApplyOn] = " & txtApplyOn2.ListBox1.SelectedIndex & "  where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab6Date.TextBox1.Text, False)) & " and ItemCode = " & C_MS.MasterName2Code(txtItemParGrpParameter.TextBox1.Text, 6, 0) & "  and PartyGrp = " & C_MS.MasterName2Code(txtTab6PartyGrp.TextBox1.Text, 1, 0) & " and VchType = " & tmpVchtype & " and Type =6     and [Parameter1] = '" & SqlText(txtPara6Open1.TextBox1.Text) & "' and [Parameter2] = '" & SqlText(txtPara6Open2.TextBox1.Text) & "' and [Parameter3] = '" & SqlText(txtPara6Open3.TextBox1.Text) & "' and [Parameter4] = '" & SqlText(txtPara6Open4.TextBox1.Text) & "' and [Parameter5] = '" & SqlText(txtPara6Open5.TextBox1.Text) & "'"

            oRs1 = C_EQ.RunSqlQueryExecute(tmpstr, 0, 0, "")
        Else
            ' The insert fixes PartyCode, ItemGrp, AltPrice and SubPrice at 0 and Notional at '0'.
            ' The five parameter values follow the same grid-or-box choice as the update, in
            ' Parameter1 to Parameter5 order to match the column list.
            tmpstr = "Insert into PartyPriceStracture  ([VchType] ,[Type] ,[PartyCode] ,[PartyGrp] ,[ItemCode] ,[ItemGrp] ,[Dated] ,[MRP] ,[SalePrice]  ,[AltPrice], [SubPrice] ,[CompDiscount] ,[CompMarkup] ,[Notional],Parameter1,Parameter2,Parameter3,Parameter4,Parameter5,ApplyOn ) "
            tmpstr = tmpstr & " values ("
            tmpstr = tmpstr & tmpVchtype & ",6,0," & C_MS.MasterName2Code(txtTab6PartyGrp.TextBox1.Text, 1, 0) & "," & C_MS.MasterName2Code(txtItemParGrpParameter.TextBox1.Text, 6, 0) & ",0," & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab6Date.TextBox1.Text, False)) & "," & SqlNum(CDbl(txtTab6MRP.TextBox1.Text)) & "," & SqlNum(CDbl(txtTab6SalePrice.TextBox1.Text)) & ",0,0,'" & SqlText(txtTab6Discount.TextBox1.Text) & "','" & SqlText(txtTab6Markup.TextBox1.Text) & "','0' ,"

            If txtPara6Open1.Visible = True Then tmpstr = tmpstr & "'" & SqlText(KpGridW6.Grid.Rows(I).Cells(GrdTag_Param1).Value) & "' ,"
            If txtPara6Open1.Visible = False Then tmpstr = tmpstr & "'" & SqlText(txtPara6Open1.TextBox1.Text) & "' ,"

            If txtPara6Open2.Visible = True Then tmpstr = tmpstr & "'" & SqlText(KpGridW6.Grid.Rows(I).Cells(GrdTag_Param2).Value) & "',"
            If txtPara6Open2.Visible = False Then tmpstr = tmpstr & "'" & SqlText(txtPara6Open2.TextBox1.Text) & "',"

            If txtPara6Open3.Visible = True Then tmpstr = tmpstr & "'" & SqlText(KpGridW6.Grid.Rows(I).Cells(GrdTag_Param3).Value) & "',"
            If txtPara6Open3.Visible = False Then tmpstr = tmpstr & "'" & SqlText(txtPara6Open3.TextBox1.Text) & "',"

            If txtPara6Open4.Visible = True Then tmpstr = tmpstr & "'" & SqlText(KpGridW6.Grid.Rows(I).Cells(GrdTag_Param4).Value) & "', "
            If txtPara6Open4.Visible = False Then tmpstr = tmpstr & "'" & SqlText(txtPara6Open4.TextBox1.Text) & "', "

            If txtPara6Open5.Visible = True Then tmpstr = tmpstr & "'" & SqlText(KpGridW6.Grid.Rows(I).Cells(GrdTag_Param5).Value) & "' , "
            If txtPara6Open5.Visible = False Then tmpstr = tmpstr & "'" & SqlText(txtPara6Open5.TextBox1.Text) & "' , "

            tmpstr = tmpstr & " " & txtApplyOn2.ListBox1.SelectedIndex & " "

            tmpstr = tmpstr & ")"

            oRs1 = C_EQ.RunSqlQueryExecute(tmpstr, 0, 0, "")
        End If

        ' After the save, the parameter boxes are cleared and all four price fields reset to 0.00
        ' for the next entry, and focus returns to the party group field. DoEvents lets the form
        ' process pending messages before the handler returns.
        txtPara6Open1.TextBox1.Text = ""
        txtPara6Open2.TextBox1.Text = ""
        txtPara6Open3.TextBox1.Text = ""
        txtPara6Open4.TextBox1.Text = ""
        txtPara6Open5.TextBox1.Text = ""
        txtTab6MRP.TextBox1.Text = "0.00"
        txtTab6SalePrice.TextBox1.Text = "0.00"
        txtTab6Discount.TextBox1.Text = "0.00"
        txtTab6Markup.TextBox1.Text = "0.00"

        txtTab6PartyGrp.Focus()
        Application.DoEvents()

' Target of the validation jumps at the top. A normal save also ends here, with nothing left to
' do.
ExitSave:


    End Sub

    ''' <summary>
    ''' Makes a value fit inside a single-quoted SQL literal. Nothing or DBNull becomes an empty
    ''' string; otherwise each single quote is doubled, so a'b becomes a''b.
    ''' </summary>
    Private Function SqlText(value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("'", "''")
    End Function

    Private Sub txtItemParGrpParameter_Validated(sender As System.Object, e As System.EventArgs) Handles txtItemParGrpParameter.Validated


    End Sub



    Private Sub txtTab6PartyGrp_Load(sender As System.Object, e As System.EventArgs) Handles txtTab6PartyGrp.Load


    End Sub

    ''' <summary>
    ''' Clears the form-level tmpCheckValidate flag whenever the party group text gains focus.
    ''' </summary>
    Private Sub txtTab6PartyGrp_Text_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtTab6PartyGrp.Text_GotFocus

        tmpCheckValidate = False
    End Sub


End Class
