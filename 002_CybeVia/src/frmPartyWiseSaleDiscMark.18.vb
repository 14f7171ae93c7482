' Saves Type 5 party price entries for a chosen date. It takes an item, up to five parameter
' values, MRP, sale price, discount and markup from the form, then mirrors them into the KpGridW5
' grid and into PartyPriceStracture. Each parameter is read from its open text box or its
' predefined list, and the open boxes are then rewritten into the key form the database filters
' use. The grid row is found or added before any SQL runs, because the UPDATE and INSERT read
' parameter text back from that row's index. A SELECT on the same key decides between updating and
' inserting, and the form is reset for the next entry.
Partial Public Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves one party price entry for the chosen date. It shows the entry in the grid, then
    ''' updates or inserts the matching Type 5 row in PartyPriceStracture. Nothing happens when no
    ''' item is chosen or when the MRP or sale price is not a number.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click

        ' These hold the display text of each parameter for the grid; a parameter with neither box
        ' visible leaves its variable as Nothing.
        Dim tPara1 As String
        Dim tPara2 As String
        Dim tPara3 As String
        Dim tPara4 As String
        Dim tPara5 As String
        If txtTab5Item.TextBox1.Text = "" Then Exit Sub
        If Not IsNumeric(txtTab5MRP.TextBox1.Text) OrElse Not IsNumeric(txtTab5SalePrice.TextBox1.Text) Then Exit Sub
        If txtPara5Open1.Visible = True Then tPara1 = txtPara5Open1.TextBox1.Text
        If txtPara5Open2.Visible = True Then tPara2 = txtPara5Open2.TextBox1.Text
        If txtPara5Open3.Visible = True Then tPara3 = txtPara5Open3.TextBox1.Text
        If txtPara5Open4.Visible = True Then tPara4 = txtPara5Open4.TextBox1.Text
        If txtPara5Open5.Visible = True Then tPara5 = txtPara5Open5.TextBox1.Text


        ' These run after the open-box reads, so when both boxes of a parameter are visible the
        ' predefined list's text wins.
        If txtPara5Predine1.Visible = True Then tPara1 = txtPara5Predine1.TextBox1.Text
        If txtPara5Predine2.Visible = True Then tPara2 = txtPara5Predine2.TextBox1.Text
        If txtPara5Predine3.Visible = True Then tPara3 = txtPara5Predine3.TextBox1.Text
        If txtPara5Predine4.Visible = True Then tPara4 = txtPara5Predine4.TextBox1.Text
        If txtPara5Predine5.Visible = True Then tPara5 = txtPara5Predine5.TextBox1.Text
        ' Hidden open boxes are blanked so old text cannot enter the key; a visible predefined
        ' list refills them just below. The row stores the same text for a hidden open box.
        If txtPara5Open1.Visible = False Then txtPara5Open1.TextBox1.Text = ""
        If txtPara5Open2.Visible = False Then txtPara5Open2.TextBox1.Text = ""
        If txtPara5Open3.Visible = False Then txtPara5Open3.TextBox1.Text = ""
        If txtPara5Open4.Visible = False Then txtPara5Open4.TextBox1.Text = ""
        If txtPara5Open5.Visible = False Then txtPara5Open5.TextBox1.Text = ""
        ' A visible predefined list puts "@#@#@#" plus that attribute's code into the matching
        ' open box. That open box text then serves as the key for the SELECT and UPDATE
        ' filters, while the grid cells get the display name.
        If txtPara5Predine1.Visible = True Then txtPara5Open1.TextBox1.Text = "@#@#@#" & C_MS.MasterParaName2Code(txtPara5Predine1.TextBox1.Text, 1, 0, -1)
        If txtPara5Predine2.Visible = True Then txtPara5Open2.TextBox1.Text = "@#@#@#" & C_MS.MasterParaName2Code(txtPara5Predine2.TextBox1.Text, 2, 0, -1)
        If txtPara5Predine3.Visible = True Then txtPara5Open3.TextBox1.Text = "@#@#@#" & C_MS.MasterParaName2Code(txtPara5Predine3.TextBox1.Text, 3, 0, -1)
        If txtPara5Predine4.Visible = True Then txtPara5Open4.TextBox1.Text = "@#@#@#" & C_MS.MasterParaName2Code(txtPara5Predine4.TextBox1.Text, 4, 0, -1)
        If txtPara5Predine5.Visible = True Then txtPara5Open5.TextBox1.Text = "@#@#@#" & C_MS.MasterParaName2Code(txtPara5Predine5.TextBox1.Text, 5, 0, -1)

        ' The label is set before the grid or database changes, so it shows this party and item
        ' even if a later step fails.
        lblLastSave5.Text = "Last Save (Party : " & txtTab5Party.TextBox1.Text & "  Item  : " & txtTab5Item.TextBox1.Text & ")"
        lblLastSave5.Visible = True

        Dim i As Integer
        Dim chk1 As Boolean
        i = 0
        ' A row matches on item plus all five parameter cells, compared against the values the
        ' grid shows.
        For i = 0 To KpGridW5.Grid.RowCount - 1
            If KpGridW5.Grid.Rows(i).Cells(0).Value = txtTab5Item.TextBox1.Text _
                And KpGridW5.Grid.Rows(i).Cells(1).Value = tPara1 _
                And KpGridW5.Grid.Rows(i).Cells(2).Value = tPara2 _
                And KpGridW5.Grid.Rows(i).Cells(3).Value = tPara3 _
                And KpGridW5.Grid.Rows(i).Cells(4).Value = tPara4 _
                And KpGridW5.Grid.Rows(i).Cells(5).Value = tPara5 Then
                chk1 = True
                Exit For
            End If
        Next
        ' A match leaves i at the matching row, so a repeat save of the same item and parameters
        ' overwrites that row's prices instead of adding a new one.
        If chk1 = False Then
            KpGridW5.Grid.RowCount = KpGridW5.Grid.RowCount + 1
        End If
        ' From here on, i must point at the row for this entry, because the UPDATE and INSERT
        ' below read parameter text from Rows(i).
        KpGridW5.Grid.Rows(i).Cells(0).Value = txtTab5Item.TextBox1.Text
        KpGridW5.Grid.Rows(i).Cells(1).Value = tPara1
        KpGridW5.Grid.Rows(i).Cells(2).Value = tPara2
        KpGridW5.Grid.Rows(i).Cells(3).Value = tPara3
        KpGridW5.Grid.Rows(i).Cells(4).Value = tPara4
        KpGridW5.Grid.Rows(i).Cells(5).Value = tPara5
        KpGridW5.Grid.Rows(i).Cells(6).Value = txtTab5MRP.TextBox1.Text
        KpGridW5.Grid.Rows(i).Cells(7).Value = txtTab5SalePrice.TextBox1.Text
        KpGridW5.Grid.Rows(i).Cells(8).Value = txtTab5Discount.TextBox1.Text
        KpGridW5.Grid.Rows(i).Cells(9).Value = txtTab5Markup.TextBox1.Text

        Dim tmpQuery As String = ""
        Dim Rs1 As New ADODB.Recordset
        Dim rs2 As New ADODB.Recordset
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        Dim tmpDate As String
        Dim recordEffect As Integer
        Dim timeOut As Integer
        ' The key is the date from txtTab5Date (parsed as DD/MM and turned into a long date), the
        ' item and party codes, tmpVchtype, Type 5 and the five open-box texts, with each single
        ' quote doubled so the text stays inside its SQL literal.
        tmpDate = "SELECT *  FROM PartyPriceStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab5Date.TextBox1.Text, False)) & " and ItemCode = " & C_MS.MasterName2Code(txtTab5Item.TextBox1.Text, 6, 0) & "  and PartyCode = " & C_MS.MasterName2Code(txtTab5Party.TextBox1.Text, 2, 0) & " and VchType = " & tmpVchtype & " and Type =5  and [Parameter1] = '" & Replace(txtPara5Open1.TextBox1.Text, "'", "''") & "' and [Parameter2] = '" & Replace(txtPara5Open2.TextBox1.Text, "'", "''") & "' and [Parameter3] = '" & Replace(txtPara5Open3.TextBox1.Text, "'", "''") & "' and [Parameter4] = '" & Replace(txtPara5Open4.TextBox1.Text, "'", "''") & "' and [Parameter5] = '" & Replace(txtPara5Open5.TextBox1.Text, "'", "''") & "' "
        Rs1 = C_EQ.RunSqlQueryReturn(tmpDate, 0)
        ' A found row means the entry already exists for this key and is rewritten; otherwise a
        ' new row is inserted.
        If Rs1.RecordCount > 0 Then
            ' CDbl needs a numeric MRP and sale price; both are checked at the start, before the
            ' grid row and label change.
            tmpQuery = "Update  PartyPriceStracture set  [VchType] = " & tmpVchtype & "  ,[Type] = 5 ,[PartyGrp] = 0 ,[PartyCode] = " & C_MS.MasterName2Code(txtTab5Party.TextBox1.Text, 2, 0) & " ,[ItemCode] = " & C_MS.MasterName2Code(txtTab5Item.TextBox1.Text, 6, 0) & " ,[ItemGrp] = 0  ,[Dated] = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab5Date.TextBox1.Text, False)) & " ,[MRP]=" & SqlNum(CDbl(txtTab5MRP.TextBox1.Text)) & " ,[SalePrice] = " & SqlNum(CDbl(txtTab5SalePrice.TextBox1.Text)) & ",[AltPrice] = 0,[SubPrice] = 0 ,[CompDiscount] = '" & Replace(txtTab5Discount.TextBox1.Text, "'", "''") & "' ,[CompMarkup] = '" & Replace(txtTab5Markup.TextBox1.Text, "'", "''") & "' ,[Notional]  = 0   ,"
            ' Visible open boxes take their text from the grid row's parameter cells, addressed by
            ' the GrdTag_Param constants. Hidden ones take the open box text, which is blank or
            ' the "@#@#@#" code form set above. Every clause ends in a comma, so ApplyOn closes
            ' the SET list.
            If txtPara5Open1.Visible = True Then tmpQuery = tmpQuery & " [Parameter1] = '" & Replace(CStr(KpGridW5.Grid.Rows(i).Cells(GrdTag_Param1).Value), "'", "''") & "',"
            If txtPara5Open2.Visible = True Then tmpQuery = tmpQuery & " [Parameter2] = '" & Replace(CStr(KpGridW5.Grid.Rows(i).Cells(GrdTag_Param2).Value), "'", "''") & "',"
            If txtPara5Open3.Visible = True Then tmpQuery = tmpQuery & " [Parameter3] = '" & Replace(CStr(KpGridW5.Grid.Rows(i).Cells(GrdTag_Param3).Value), "'", "''") & "',"
            If txtPara5Open4.Visible = True Then tmpQuery = tmpQuery & " [Parameter4] = '" & Replace(CStr(KpGridW5.Grid.Rows(i).Cells(GrdTag_Param4).Value), "'", "''") & "',"
            If txtPara5Open5.Visible = True Then tmpQuery = tmpQuery & " [Parameter5] = '" & Replace(CStr(KpGridW5.Grid.Rows(i).Cells(GrdTag_Param5).Value), "'", "''") & "' ,"
            If txtPara5Open1.Visible = False Then tmpQuery = tmpQuery & " [Parameter1] = '" & Replace(txtPara5Open1.TextBox1.Text, "'", "''") & "',"
            If txtPara5Open2.Visible = False Then tmpQuery = tmpQuery & " [Parameter2] = '" & Replace(txtPara5Open2.TextBox1.Text, "'", "''") & "',"
            If txtPara5Open3.Visible = False Then tmpQuery = tmpQuery & " [Parameter3] = '" & Replace(txtPara5Open3.TextBox1.Text, "'", "''") & "',"
            If txtPara5Open4.Visible = False Then tmpQuery = tmpQuery & " [Parameter4] = '" & Replace(txtPara5Open4.TextBox1.Text, "'", "''") & "',"
            If txtPara5Open5.Visible = False Then tmpQuery = tmpQuery & " [Parameter5] = '" & Replace(txtPara5Open5.TextBox1.Text, "'", "''") & "' ,"

            ' ApplyOn is the list's selected index, and the WHERE clause repeats the SELECT key
            ' exactly, so the UPDATE touches the same rows the SELECT found.
            tmpQuery = tmpQuery & " [ApplyOn] = " & txtApplyOn1.ListBox1.SelectedIndex & "  where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab5Date.TextBox1.Text, False)) & " and ItemCode = " & C_MS.MasterName2Code(txtTab5Item.TextBox1.Text, 6, 0) & "  and Partycode = " & C_MS.MasterName2Code(txtTab5Party.TextBox1.Text, 2, 0) & " and VchType = " & tmpVchtype & " and Type =5  and [Parameter1] = '" & Replace(txtPara5Open1.TextBox1.Text, "'", "''") & "' and [Parameter2] = '" & Replace(txtPara5Open2.TextBox1.Text, "'", "''") & "' and [Parameter3] = '" & Replace(txtPara5Open3.TextBox1.Text, "'", "''") & "' and [Parameter4] = '" & Replace(txtPara5Open4.TextBox1.Text, "'", "''") & "' and [Parameter5] = '" & Replace(txtPara5Open5.TextBox1.Text, "'", "''") & "' "
            rs2 = C_EQ.RunSqlQueryExecute(tmpQuery, 0, 0, "")
        Else
            ' The VALUES list below must follow this column order: voucher type, 5, party, 0,
            ' item, 0, date, MRP, sale price, two zeros, discount, markup, Notional as '0', five
            ' parameters, then ApplyOn.
            tmpQuery = "Insert into PartyPriceStracture  ([VchType] ,[Type] ,[PartyCode] ,[PartyGrp] ,[ItemCode] ,[ItemGrp] ,[Dated] ,[MRP] ,[SalePrice]  ,[AltPrice], [SubPrice] ,[CompDiscount] ,[CompMarkup] ,[Notional],Parameter1,Parameter2,Parameter3,Parameter4,Parameter5,ApplyOn ) "
            tmpQuery = tmpQuery & " values (" & tmpVchtype & ", 5," & C_MS.MasterName2Code(txtTab5Party.TextBox1.Text, 2, 0) & ",0," & C_MS.MasterName2Code(txtTab5Item.TextBox1.Text, 6, 0) & ",0," & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab5Date.TextBox1.Text, False)) & "," & SqlNum(CDbl(txtTab5MRP.TextBox1.Text)) & "," & SqlNum(CDbl(txtTab5SalePrice.TextBox1.Text)) & ",0,0,'" & Replace(txtTab5Discount.TextBox1.Text, "'", "''") & "','" & Replace(txtTab5Markup.TextBox1.Text, "'", "''") & "','0' ,"
            ' Each parameter gets exactly one of its two lines, chosen by the open box's
            ' visibility, so the INSERT always supplies five parameter values in order.
            If txtPara5Open1.Visible = True Then tmpQuery = tmpQuery & "'" & Replace(CStr(KpGridW5.Grid.Rows(i).Cells(GrdTag_Param1).Value), "'", "''") & "' ,"
            If txtPara5Open1.Visible = False Then tmpQuery = tmpQuery & "'" & Replace(txtPara5Open1.TextBox1.Text, "'", "''") & "' ,"
            If txtPara5Open2.Visible = True Then tmpQuery = tmpQuery & "'" & Replace(CStr(KpGridW5.Grid.Rows(i).Cells(GrdTag_Param2).Value), "'", "''") & "',"
            If txtPara5Open2.Visible = False Then tmpQuery = tmpQuery & "'" & Replace(txtPara5Open2.TextBox1.Text, "'", "''") & "',"
            If txtPara5Open3.Visible = True Then tmpQuery = tmpQuery & "'" & Replace(CStr(KpGridW5.Grid.Rows(i).Cells(GrdTag_Param3).Value), "'", "''") & "',"
            If txtPara5Open3.Visible = False Then tmpQuery = tmpQuery & "'" & Replace(txtPara5Open3.TextBox1.Text, "'", "''") & "',"
            If txtPara5Open4.Visible = True Then tmpQuery = tmpQuery & "'" & Replace(CStr(KpGridW5.Grid.Rows(i).Cells(GrdTag_Param4).Value), "'", "''") & "',"
            If txtPara5Open4.Visible = False Then tmpQuery = tmpQuery & "'" & Replace(txtPara5Open4.TextBox1.Text, "'", "''") & "',"
            If txtPara5Open5.Visible = True Then tmpQuery = tmpQuery & "'" & Replace(CStr(KpGridW5.Grid.Rows(i).Cells(GrdTag_Param5).Value), "'", "''") & "' ,"
            If txtPara5Open5.Visible = False Then tmpQuery = tmpQuery & "'" & Replace(txtPara5Open5.TextBox1.Text, "'", "''") & "' ,"
            ' ApplyOn closes the values list without a trailing comma, matching the comma left by
            ' the fifth parameter.
            tmpQuery = tmpQuery & "" & txtApplyOn1.ListBox1.SelectedIndex & " "
            tmpQuery = tmpQuery & ")"
            rs2 = C_EQ.RunSqlQueryExecute(tmpQuery, recordEffect, timeOut, "")
        End If
        Rs1.Close()
        ' Open boxes are cleared so the "@#@#@#" code text written above does not remain visible
        ' or carry into the next save's key.
        txtPara5Open1.TextBox1.Text = ""
        txtPara5Open2.TextBox1.Text = ""
        txtPara5Open3.TextBox1.Text = ""
        txtPara5Open4.TextBox1.Text = ""
        txtPara5Open5.TextBox1.Text = ""
        ' Price fields go back to "0.00" and focus returns to the party box, ready for the next
        ' entry.
        txtTab5MRP.TextBox1.Text = "0.00"
        txtTab5SalePrice.TextBox1.Text = "0.00"
        txtTab5Discount.TextBox1.Text = "0.00"
        txtTab5Markup.TextBox1.Text = "0.00"
        txtTab5Party.Focus()
        ' DoEvents lets pending UI messages, such as the grid repaint and focus change, be
        ' processed before the handler returns.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Handles the grid's Load event and takes no action, so loading the grid changes no state on
    ''' this form.
    ''' </summary>
    Private Sub KpGridW5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW5.Load

    End Sub
End Class
