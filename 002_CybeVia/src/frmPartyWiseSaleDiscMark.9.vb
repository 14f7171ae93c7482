' Stores group-level prices for a party in the PartyPriceStracture table as Type 4 rows, and shows
' them in a grid using the Tab4 controls. Each row is keyed by date, party group, item group and
' voucher type. The save button updates the row with matching keys or inserts a new one, then
' clears the value boxes and reloads the grid for the whole party group. The date, party group and
' item group boxes share the form-level tmpCheckValidate flag. Focus clears the flag, Enter sets
' it, and each Validated handler requeries only when it is set. The party group box can also open
' the account group master to add or modify a group, and copies the resulting name back.
Imports ADODB
Partial Public Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the entered values as one group-level row and refreshes the grid. The five keys (date,
    ''' item group, party group, tmpVchtype and Type 4) choose between update and insert, so saving
    ''' again with the same keys overwrites the earlier values instead of adding a row.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        ' The date field is read day first, the same way the reload handlers read it.
        Dim tmpDate As Date = SetDateString_2_DateDDMM(txtTab4Date.TextBox1.Text, False)

        Dim Rs1 As ADODB.Recordset, Rs2 As ADODB.Recordset

        ' Item and party codes stay 0 on this tab, so rows from here are tied to groups only; both
        ' the update and the insert write these zeros.
        Dim tmpItemCode As Long = 0
        Dim tmpPartyCode As Long = 0

        ' Items are looked up with second argument 5 and parties with 1. The Validated handlers
        ' use the same arguments, so saved codes and filter codes match.
        Dim tmpItemGrp As Long = C_MS.MasterName2Code(txtTab4ItemGrp.TextBox1.Text, 5, 0)
        Dim tmpPartyGrp As Long = C_MS.MasterName2Code(txtTab4PartyGrp.TextBox1.Text, 1, 0)
        ' CDbl throws on an empty or non-numeric box. That ends the handler before the label is
        ' updated or anything is written.
        Dim tmpMRP As Double = CDbl(txtTab4MRP.TextBox1.Text)
        Dim tmpSalePrice As Double = CDbl(txtTab4SalePrice.TextBox1.Text)
        Dim tmpAltPrice As Double = CDbl(txtTab4AltPrice.TextBox1.Text)
        Dim tmpSubPrice As Double = CDbl(txtTab4SubPrice.TextBox1.Text)
        Dim tmpNotional As Double = CDbl(txtTab4Notional.TextBox1.Text)
        ' Single quotes are doubled because these two values are placed inside quoted SQL
        ' literals. A text such as 5'2 is sent as 5''2 and stored as typed.
        Dim tmpDiscount As String = txtTab4Discount.TextBox1.Text.Replace("'", "''")
        Dim tmpMarkUp As String = txtTab4Markup.TextBox1.Text.Replace("'", "''")
        ' The label keeps a record of the pair just saved, because the item group box is cleared
        ' further down.
        lblLastSave4.Text = "Last Save (Party Group : " & txtTab4PartyGrp.TextBox1.Text & "  Item Group : " & txtTab4ItemGrp.TextBox1.Text & ")"
        lblLastSave4.Visible = True

        Dim tmpType As Integer = 4
        Dim tmpQry As String = "" : Rs2 = New Recordset

        Rs1 = New Recordset

        ' This existence check uses the same five conditions as the update's WHERE clause below.
        ' Changing one without the other would make the update miss rows or the insert duplicate
        ' them.
        tmpQry = "SELECT *  FROM PartyPriceStracture where Dated = " & KP_DateQry(tmpDate, 0) & " and ItemGrp = " & tmpItemGrp & "  and PartyGrp = " & tmpPartyGrp & " and VchType = " & tmpVchtype & " and Type = " & tmpType & " "
        Rs1 = C_EQ.RunSqlQueryReturn(tmpQry, 0)

        ' RecordCount alone decides between update and insert, so it must report the real count
        ' for the recordset returned here.
        If Rs1.RecordCount > 0 Then

            tmpQry = ""
            ' The key columns are set to the values already in the WHERE clause, so in effect only
            ' the prices, discount, markup and notional change. Every row that matches gets the
            ' same values.
            tmpQry = "Update  PartyPriceStracture set " & _
                        " [VchType] = " & tmpVchtype & "" & _
                        ",[Type] = " & tmpType & ""

            tmpQry = tmpQry & " ,[PartyCode] = " & tmpPartyCode & "" & _
                       ",[PartyGrp] = " & tmpPartyGrp & " "

            tmpQry = tmpQry & " ,[ItemCode] = " & tmpItemCode & "" & _
                       ",[ItemGrp] = " & tmpItemGrp & " "

            tmpQry = tmpQry & " ,[Dated] = " & KP_DateQry(tmpDate, 0) & " "

            tmpQry = tmpQry & " ,[MRP]=" & SqlNum(tmpMRP) & "" & _
                       ",[SalePrice] = " & SqlNum(tmpSalePrice) & "" & _
                       ",[AltPrice] = " & SqlNum(tmpAltPrice) & ""

            tmpQry = tmpQry & " ,[SubPrice] = " & SqlNum(tmpSubPrice) & "" & _
                        ",[CompDiscount] = '" & tmpDiscount & "'" & _
                         ",[CompMarkup] = '" & tmpMarkUp & "' "

            tmpQry = tmpQry & " ,[Notional]  = " & SqlNum(tmpNotional) & ""

            tmpQry = tmpQry & " where Dated = " & KP_DateQry(tmpDate, 0) & " and ItemGrp = " & tmpItemGrp & "  and PartyGrp = " & tmpPartyGrp & " and VchType = " & tmpVchtype & " and Type =" & tmpType & "  "

            C_EQ.RunSqlQueryExecute(tmpQry, 0, 0, "")

        Else

            ' The column list and the values list below must stay in the same order; adding a
            ' column means adding it to both.
            tmpQry = "Insert into PartyPriceStracture " & _
                      " ([VchType] " & _
                      ",[Type] " & _
                      ",[PartyCode] " & _
                      ",[PartyGrp] " & _
                      ",[ItemCode] " & _
                      ",[ItemGrp] " & _
                      ",[Dated] " & _
                      ",[MRP] " & _
                      ",[SalePrice] " & _
                      ",[AltPrice] " & _
                      ", [SubPrice]" & _
                      ",[CompDiscount] " & _
                      ",[CompMarkup] " & _
                      ",[Notional] " & _
                      ") "

            tmpQry = tmpQry & " values ("

            ' Dated goes through KP_DateQry exactly as in the existence check, so a second save
            ' for the same day finds this row.
            tmpQry = tmpQry & tmpVchtype & ", " & tmpType & "," & tmpPartyCode & "," & tmpPartyGrp & _
                    "," & tmpItemCode & "," & tmpItemGrp & "," & KP_DateQry(tmpDate, 0) & "," & SqlNum(tmpMRP) & "," & SqlNum(tmpSalePrice) & "," & SqlNum(tmpAltPrice) & "," & SqlNum(tmpSubPrice) & ",'" & tmpDiscount & "','" & tmpMarkUp & "'," & SqlNum(tmpNotional) & "" & _
                    ""

            tmpQry = tmpQry & ")"

            Rs2 = C_EQ.RunSqlQueryExecute(tmpQry, 0, 0, "")

        End If

        ' Date and party group are kept while the item group and values are reset, so the next
        ' item group for the same party group can be keyed in directly. Discount and markup go
        ' back to 0+0+0+0+0.
        txtTab4ItemGrp.TextBox1.Text = ""
        txtTab4MRP.TextBox1.Text = "0.00"
        txtTab4SalePrice.TextBox1.Text = "0.00"
        txtTab4AltPrice.TextBox1.Text = "0.00"
        txtTab4SubPrice.TextBox1.Text = "0.00"
        txtTab4Discount.TextBox1.Text = "0+0+0+0+0"
        txtTab4Markup.TextBox1.Text = "0+0+0+0+0"
        txtTab4Notional.TextBox1.Text = "0.00"

        txtTab4ItemGrp.Focus()
        ' DoEvents lets the cleared boxes repaint and the focus move before the reload query runs.
        Application.DoEvents()



        ' The reload leaves out the item group condition. The grid therefore lists every item
        ' group saved for this party group, date and voucher type, including the row just written.
        tmpQry = "SELECT *  FROM PartyPriceStracture where Dated = " & KP_DateQry(tmpDate, 0) & " and PartyGrp = " & tmpPartyGrp & " and VchType = " & tmpVchtype & " and Type = " & tmpType & " "


        Rs1 = C_EQ.RunSqlQueryReturn(tmpQry, 0)
        Dim mNo As Integer = 0
        ' Grid rows are sized from RecordCount up front and then filled by index mNo, so this
        ' needs an accurate RecordCount for the returned recordset.
        KpGridW4.Grid.RowCount = Rs1.RecordCount


        Do Until Rs1.EOF

            ' Display columns get names from MasterCode2Name, while the code columns below keep
            ' the raw values, so each grid row carries both.
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_Party).Value = C_MS.MasterCode2Name(Rs1.Fields("PartyGrp").Value)

            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_Item).Value = C_MS.MasterCode2Name(Rs1.Fields("ItemGrp").Value)

            ' Dated is shown day first, matching how the date box is parsed.
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_Date).Value = Format(Rs1.Fields("Dated").Value, "dd-MM-yyyy")

            ' Amounts are formatted to two decimals. Discount and markup are copied as their
            ' stored text.
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_MRP).Value = KPCurrencyFormat(Rs1.Fields("MRP").Value, 2)

            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_SalePurPrice).Value = KPCurrencyFormat(Rs1.Fields("SalePrice").Value, 2)
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_AltPrice).Value = KPCurrencyFormat(Rs1.Fields("AltPrice").Value, 2)
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_SubPrice).Value = KPCurrencyFormat(Rs1.Fields("SubPrice").Value, 2)
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_Discount).Value = Rs1.Fields("CompDiscount").Value
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_Markup).Value = Rs1.Fields("CompMarkup").Value
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_Notional).Value = KPCurrencyFormat(Rs1.Fields("Notional").Value, 2)

            ' Type is written from tmpType instead of being read from the row; the query returns
            ' only Type 4 rows, so the two agree.
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_Type).Value = tmpType
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_PartyCode).Value = Rs1.Fields("PartyCode").Value
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_PartyGrpCode).Value = Rs1.Fields("PartyGrp").Value
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_ItemCode).Value = Rs1.Fields("ItemCode").Value
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_ItemGrpCode).Value = Rs1.Fields("ItemGrp").Value

            ' A white selection background keeps a selected row from standing out. It is set on
            ' the grid's default style, not per row.
            KpGridW4.Grid.DefaultCellStyle.SelectionBackColor = Color.White

            mNo = mNo + 1

            Rs1.MoveNext()

        Loop


    End Sub


    Private Sub txtTab4Date_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab4Date.Load

    End Sub

    ''' <summary>
    ''' Entering the box clears the flag, so leaving it by mouse or Tab does not trigger the reload
    ''' in the Validated handler.
    ''' </summary>
    Private Sub txtTab4Date_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab4Date.Text_GotFocus
        tmpCheckValidate = False

    End Sub

    Private Sub txtTab4Date_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab4Date.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            tmpCheckValidate = True
        End If

    End Sub

    ''' <summary>
    ''' Runs only after Enter. It filters by date, party group, item group, voucher type and Type 4,
    ''' so the grid shows only the rows for one group pair on that date.
    ''' </summary>
    Private Sub txtTab4Date_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab4Date.Validated
        If tmpCheckValidate = False Then Exit Sub

        Dim Rs1 As Recordset
        Dim Rs2 As New Recordset
        Rs2.CursorLocation = CursorLocationEnum.adUseClient

        Rs1 = New Recordset : Rs1.CursorLocation = CursorLocationEnum.adUseClient

        Dim tmpQuery As String

        ' Dated is converted here with getLongDate, while the save path uses KP_DateQry. Both must
        ' give the same value for the stored column, or this filter will not find saved rows.
        tmpQuery = "SELECT *  FROM PartyPriceStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab4Date.TextBox1.Text, False)) & " and PartyGrp = " & C_MS.MasterName2Code(txtTab4PartyGrp.TextBox1.Text, 1, 0) & "  and ItemGrp = " & C_MS.MasterName2Code(txtTab4ItemGrp.TextBox1.Text, 5, 0) & " and VchType = " & tmpVchtype & " and Type = 4 "

        Rs1 = C_EQ.RunSqlQueryReturn(tmpQuery, 0)
        Dim mNo As Integer = 0
        ' This fill mirrors the one in Button8_Click column for column; a column change has to be
        ' made in all three fill loops.
        KpGridW4.Grid.RowCount = Rs1.RecordCount


        Do Until Rs1.EOF

            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_Party).Value = C_MS.MasterCode2Name(Rs1.Fields("PartyGrp").Value)

            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_Item).Value = C_MS.MasterCode2Name(Rs1.Fields("ItemGrp").Value)

            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_Date).Value = Format(Rs1.Fields("Dated").Value, "dd-MM-yyyy")

            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_MRP).Value = KPCurrencyFormat(Rs1.Fields("MRP").Value, 2)
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_SalePurPrice).Value = KPCurrencyFormat(Rs1.Fields("SalePrice").Value, 2)
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_AltPrice).Value = KPCurrencyFormat(Rs1.Fields("AltPrice").Value, 2)
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_SubPrice).Value = KPCurrencyFormat(Rs1.Fields("SubPrice").Value, 2)
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_Discount).Value = Rs1.Fields("CompDiscount").Value
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_Markup).Value = Rs1.Fields("CompMarkup").Value
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_Notional).Value = KPCurrencyFormat(Rs1.Fields("Notional").Value, 2)

            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_Type).Value = 4
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_PartyCode).Value = Rs1.Fields("PartyCode").Value
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_PartyGrpCode).Value = Rs1.Fields("PartyGrp").Value
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_ItemCode).Value = Rs1.Fields("ItemCode").Value
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_ItemGrpCode).Value = Rs1.Fields("ItemGrp").Value

            KpGridW4.Grid.DefaultCellStyle.SelectionBackColor = Color.White
            mNo = mNo + 1

            Rs1.MoveNext()
        Loop

    End Sub

    Private Sub txtTab4PartyGrp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab4PartyGrp.Load

    End Sub

    Private Sub txtTab4PartyGrp_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab4PartyGrp.Text_GotFocus
        tmpCheckValidate = False
    End Sub

    ''' <summary>
    ''' Besides setting the reload flag on Enter, this handler opens the account group master
    ''' through shortcuts.
    ''' </summary>
    Private Sub txtTab4PartyGrp_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab4PartyGrp.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            tmpCheckValidate = True
        End If

        ' F3 or Alt+C opens the master in add mode, but only when the user's settings allow adding
        ' account groups.
        If e.KeyCode = Windows.Forms.Keys.F3 Or (e.KeyCode = Windows.Forms.Keys.C And e.Alt = True) Then

            If ConfUserControl.MasterDetails.AccountGroup_Add = False Then Exit Sub

            ' Master_F3 is emptied before the dialog, so an empty value afterwards means no group
            ' was added.
            frmAccGrp.Master_F3New = True : Master_F3 = ""

            frmAccGrp.KpBackScreen1.lblTitle.Text = "Account Group Master - Add"

            ' The dialog is modal and is disposed as soon as it closes.
            frmAccGrp.ShowDialog(Me) : frmAccGrp.Dispose()

            ' If the add was cancelled or returned nothing, the box is left as it was.
            If Master_F3 = "" Then Exit Sub

            ' The list is replaced by just the new name, which is then selected. The text is set,
            ' and Master_F3 is emptied for the next use.
            txtTab4PartyGrp.ListBox1.Items.Clear() : txtTab4PartyGrp.ListBox1.Items.Add(Master_F3) : txtTab4PartyGrp.ListBox1.SelectedIndex = 0

            txtTab4PartyGrp.TextBox1.Text = Master_F3 : Master_F3 = ""

        End If

        ' Alt+M or Ctrl+M opens the same master in modify mode for the group named in the box, if
        ' the user may modify account groups.
        If (e.Alt = True And e.KeyCode = Windows.Forms.Keys.M) Or (e.Control = True And e.KeyCode = Windows.Forms.Keys.M) Then

            If ConfUserControl.MasterDetails.AccountGroup_Modify = False Then Exit Sub

            frmAccGrp.KpBackScreen1.lblTitle.Text = "Modify Account Group Master"


            ' The group to modify is taken from the name currently typed in the box.
            frmAccGrp.ModMasterCode = C_MS.MasterName2Code(txtTab4PartyGrp.TextBox1.Text, 1, 0)


            frmAccGrp.ShowDialog(Me) : frmAccGrp.Dispose()

            ' Master_AltM is read after the dialog. If it is empty nothing changes; otherwise the
            ' box takes the returned name and the value is emptied.
            If Master_AltM = "" Then Exit Sub

            txtTab4PartyGrp.ListBox1.Items.Clear() : txtTab4PartyGrp.ListBox1.Items.Add(Master_AltM) : txtTab4PartyGrp.ListBox1.SelectedIndex = 0

            txtTab4PartyGrp.TextBox1.Text = Master_AltM : Master_AltM = ""

        End If

    End Sub

    ''' <summary>
    ''' Same reload as the date box but without the item group condition, so all item groups for the
    ''' party group on that date are listed, as after saving.
    ''' </summary>
    Private Sub txtTab4PartyGrp_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab4PartyGrp.Validated

        If tmpCheckValidate = False Then Exit Sub

        Dim Rs1 As Recordset
        Dim Rs2 As New Recordset
        Rs2.CursorLocation = CursorLocationEnum.adUseClient

        Rs1 = New Recordset : Rs1.CursorLocation = CursorLocationEnum.adUseClient

        Dim tmpQuery As String

        tmpQuery = "SELECT *  FROM PartyPriceStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab4Date.TextBox1.Text, False)) & " and PartyGrp = " & C_MS.MasterName2Code(txtTab4PartyGrp.TextBox1.Text, 1, 0) & "   and VchType = " & tmpVchtype & " and Type = 4 "

        Rs1 = C_EQ.RunSqlQueryReturn(tmpQuery, 0)
        Dim mNo As Integer = 0
        KpGridW4.Grid.RowCount = Rs1.RecordCount


        Do Until Rs1.EOF

            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_Party).Value = C_MS.MasterCode2Name(Rs1.Fields("PartyGrp").Value)

            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_Item).Value = C_MS.MasterCode2Name(Rs1.Fields("ItemGrp").Value)

            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_Date).Value = Format(Rs1.Fields("Dated").Value, "dd-MM-yyyy")

            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_MRP).Value = KPCurrencyFormat(Rs1.Fields("MRP").Value, 2)
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_SalePurPrice).Value = KPCurrencyFormat(Rs1.Fields("SalePrice").Value, 2)
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_AltPrice).Value = KPCurrencyFormat(Rs1.Fields("AltPrice").Value, 2)
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_SubPrice).Value = KPCurrencyFormat(Rs1.Fields("SubPrice").Value, 2)
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_Discount).Value = Rs1.Fields("CompDiscount").Value
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_Markup).Value = Rs1.Fields("CompMarkup").Value
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_Notional).Value = KPCurrencyFormat(Rs1.Fields("Notional").Value, 2)

            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_Type).Value = 4
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_PartyCode).Value = Rs1.Fields("PartyCode").Value
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_PartyGrpCode).Value = Rs1.Fields("PartyGrp").Value
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_ItemCode).Value = Rs1.Fields("ItemCode").Value
            KpGridW4.Grid.Rows(mNo).Cells(KpGrid_ItemGrpCode).Value = Rs1.Fields("ItemGrp").Value

            KpGridW4.Grid.DefaultCellStyle.SelectionBackColor = Color.White


            mNo = mNo + 1

            Rs1.MoveNext()

        Loop

    End Sub

    Private Sub txtTab4ItemGrp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab4ItemGrp.Load

    End Sub

    ''' <summary>
    ''' Entering the item group box clears the shared flag, as the date and party group boxes do.
    ''' </summary>
    Private Sub txtTab4ItemGrp_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab4ItemGrp.Text_GotFocus
        tmpCheckValidate = False

    End Sub

End Class
