' Keeps party-group price structures for tab 3 of the form: the save button writes one
' PartyPriceStracture row keyed by date, item, party group, voucher type tmpVchtype and Type 3,
' then refills KpGridW3. The date and party boxes share the form-level flag tmpCheckValidate:
' getting focus clears it and pressing Enter sets it, so the grid reloads on date validation only
' after an Enter. The party box also opens the account group master dialog, which hands back a
' name through Master_F3 or Master_AltM. Every grid fill sizes the grid to the record count and
' then copies the rows in order.
Imports ADODB
Partial Public Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the tab 3 entry as an update or an insert, clears the per-item inputs, and reloads the
    ''' grid with every row for the same date, party group, voucher type and Type 3.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim Code_Party As Long
        Dim Code_Item As Long
        Dim Code_ItemGrp As Long
        Dim Code_Party1 As Long
        Dim _Discount As String
        Dim mark As String
        Dim Code_Mrp As Double
        Dim Code_Salep As Double
        Dim Code_Altp As Double
        Dim Code_SubP As Double

        Dim Notional As Double
        Dim InsertString As String
        Dim rsadd, rs As Recordset
        Dim idate As Date
        ' The date box text is read day-first; this date is part of the row key and is used again
        ' for the reload after saving.
        idate = SetDateString_2_DateDDMM(txtTab3Date.TextBox1.Text, False)

        Code_Item = C_MS.MasterName2Code(txtTab3Items.TextBox1.Text, 6, 0)
        ' PartyCode is always stored as 0, so rows here are tied to a party group and not to a
        ' single party.
        Code_Party1 = 0
        ' The item group is looked up from the item code, so it needs no input box of its own.
        Code_ItemGrp = C_MS.MasterCode2ParGrpCode(Code_Item)
        Code_Party = C_MS.MasterName2Code(txtTab3Party.TextBox1.Text, 1, 0)
        ' These text-to-Double assignments depend on implicit conversion, so non-numeric text
        ' raises a conversion error before any SQL runs.
        Code_Mrp = txtTab3MRP.TextBox1.Text
        Code_Salep = txtTab3SalePrice.TextBox1.Text
        Code_Altp = txtTab3AltPrice.TextBox1.Text
        Code_SubP = txtTab3SubPrice.TextBox1.Text
        Notional = txtTab3Notional.TextBox1.Text
        ' Single quotes are doubled because discount and markup go into quoted SQL literals; for
        ' example 5'2 becomes 5''2, and the literal still closes where it should.
        _Discount = Replace(txtTab3Discount.TextBox1.Text, "'", "''")

        mark = Replace(txtTab3Markup.TextBox1.Text, "'", "''")
        ' The label shows the party group and item that were saved, because the item box is
        ' cleared further down.
        lblLastSave3.Text = "Last Save (Party Group : " & txtTab3Party.TextBox1.Text & "  Item : " & txtTab3Items.TextBox1.Text & ")"
        lblLastSave3.Visible = True

        Dim Newtype As Integer
        ' Type 3 marks rows belonging to this tab; the same value is hard-coded in both date
        ' handlers.
        Newtype = 3

        InsertString = ""

        rsadd = New ADODB.Recordset
        rs = New ADODB.Recordset
        ' Looks for a row that already has this exact key, so that a second save for the same
        ' date, item and party group replaces it and does not add a duplicate.
        InsertString = "SELECT *  FROM PartyPriceStracture where Dated = " & KP_DateQry(idate, 0) & " and ItemCode = " & Code_Item & "  and PartyGrp = " & Code_Party & " and VchType = " & tmpVchtype & " and Type = " & Newtype & " "
        rs = C_EQ.RunSqlQueryReturn(InsertString, 0)

        If rs.RecordCount > 0 Then '' update
            InsertString = ""
            ' The update writes every column again, key columns included, with the same values
            ' used in the WHERE clause, so the key stays unchanged.
            InsertString = "Update  PartyPriceStracture set  [VchType] = " & tmpVchtype & ",[Type] = " & Newtype & ""
            InsertString = InsertString & " ,[PartyCode] = " & Code_Party1 & ",[PartyGrp] = " & Code_Party & " "
            InsertString = InsertString & " ,[ItemCode] = " & Code_Item & ",[ItemGrp] = " & Code_ItemGrp & " "
            InsertString = InsertString & " ,[Dated] = " & KP_DateQry(idate, 0) & " "
            InsertString = InsertString & " ,[MRP]=" & SqlNum(Code_Mrp) & ",[SalePrice] = " & SqlNum(Code_Salep) & ",[AltPrice] = " & SqlNum(Code_Altp) & ""
            InsertString = InsertString & " ,[SubPrice] = " & SqlNum(Code_SubP) & ",[CompDiscount] = '" & _Discount & "',[CompMarkup] = '" & mark & "' "
            InsertString = InsertString & " ,[Notional]  = " & SqlNum(Notional) & ""
            InsertString = InsertString & " where Dated = " & KP_DateQry(idate, 0) & " and ItemCode = " & Code_Item & "  and PartyGrp = " & Code_Party & " and VchType = " & tmpVchtype & " and Type =" & Newtype & "  "
            C_EQ.RunSqlQueryExecute(InsertString, 0, 0, "")
        Else ''insert 
            ' The column list and the values list must stay in the same order; discount and markup
            ' are the only quoted text values.
            InsertString = "Insert into PartyPriceStracture  ([VchType] ,[Type] ,[PartyCode] ,[PartyGrp] ,[ItemCode] ,[ItemGrp] ,[Dated] ,[MRP] ,[SalePrice] ,[AltPrice] , [SubPrice],[CompDiscount] ,[CompMarkup] ,[Notional] ) "
            InsertString = InsertString & " values ("
            InsertString = InsertString & tmpVchtype & ", " & Newtype & "," & Code_Party1 & "," & Code_Party & "," & Code_Item & "," & Code_ItemGrp & "," & KP_DateQry(idate, 0) & "," & SqlNum(Code_Mrp) & "," & SqlNum(Code_Salep) & "," & SqlNum(Code_Altp) & "," & SqlNum(Code_SubP) & ",'" & _Discount & "','" & mark & "'," & SqlNum(Notional) & ""
            InsertString = InsertString & ")"
            rsadd = C_EQ.RunSqlQueryExecute(InsertString, 0, 0, "")

        End If

        ' Only the item and the price fields are reset, and party group and date stay, so the next
        ' item for the same group and date can be typed straight away. Discount and markup go back
        ' to the five-part text 0+0+0+0+0.
        txtTab3Items.TextBox1.Text = ""
        txtTab3MRP.TextBox1.Text = "0.00"
        txtTab3SalePrice.TextBox1.Text = "0.00"
        txtTab3AltPrice.TextBox1.Text = "0.00"
        txtTab3SubPrice.TextBox1.Text = "0.00"
        txtTab3Discount.TextBox1.Text = "0+0+0+0+0"
        txtTab3Markup.TextBox1.Text = "0+0+0+0+0"
        txtTab3Notional.TextBox1.Text = "0.00"
        txtTab3Items.Focus()
        ' Lets the cleared boxes repaint before the reload query runs.
        Application.DoEvents()
        Dim rscount As Integer
        ' This reload has no item filter, so the grid lists every item saved for this date and
        ' party group, not only the one just saved.
        InsertString = "SELECT *  FROM PartyPriceStracture where Dated = " & KP_DateQry(idate, 0) & "  and PartyGrp = " & Code_Party & " and VchType = " & tmpVchtype & " and Type = " & Newtype & " "
        rs = C_EQ.RunSqlQueryReturn(InsertString, 0)
        rscount = 0
        ' The grid is sized to the record count before filling, and rscount indexes its rows from
        ' 0 in record order.
        Me.KpGridW3.Grid.RowCount = rs.RecordCount
        Do While Not rs.EOF
            ' Party group and item codes are shown as names, while the raw codes go into the code
            ' columns below for later use.
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_Party).Value = C_MS.MasterCode2Name(rs.Fields("PartyGrp").Value)
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_Item).Value = C_MS.MasterCode2Name(rs.Fields("ItemCode").Value)
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_Date).Value = Format(rs.Fields("Dated").Value, "dd-MM-yyyy")
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_MRP).Value = KPCurrencyFormat(rs.Fields("MRP").Value, 2)
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_SalePurPrice).Value = KPCurrencyFormat(rs.Fields("SalePrice").Value, 2)

            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_AltPrice).Value = KPCurrencyFormat(rs.Fields("AltPrice").Value, 2)
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_SubPrice).Value = KPCurrencyFormat(rs.Fields("SubPrice").Value, 2)
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_Discount).Value = rs.Fields("CompDiscount").Value
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_Markup).Value = rs.Fields("CompMarkup").Value
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_Notional).Value = KPCurrencyFormat(rs.Fields("Notional").Value, 2)
            ' The type cell is set from Newtype and not read from the record; the query already
            ' limits the rows to that type.
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_Type).Value = Newtype
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_PartyCode).Value = rs.Fields("PartyCode").Value
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_PartyGrpCode).Value = rs.Fields("PartyGrp").Value

            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_ItemCode).Value = rs.Fields("ItemCode").Value
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_ItemGrpCode).Value = rs.Fields("ItemGrp").Value
            Me.KpGridW3.Grid.DefaultCellStyle.SelectionBackColor = Color.White
            rscount = rscount + 1
            rs.MoveNext()
        Loop

    End Sub

    ''' <summary>
    ''' Clearing the flag on focus means that tabbing away without Enter does not reload the grid.
    ''' </summary>
    Private Sub txtTab3Date_Text_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtTab3Date.Text_GotFocus

        tmpCheckValidate = False
    End Sub

    ''' <summary>
    ''' Key code 13 is Enter, which arms the reload in the date validation handlers.
    ''' </summary>
    Private Sub txtTab3Date_Text_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTab3Date.Text_KeyDown
        If e.KeyCode = 13 Then
            tmpCheckValidate = True
        End If
    End Sub
    ''' <summary>
    ''' Reloads the grid with all Type 3 rows for the typed date and the current party group, but
    ''' only after Enter was pressed in the date box.
    ''' </summary>
    Private Sub txtTab3Date_Text_Validate(sender As Object) Handles txtTab3Date.Text_Validate
        If tmpCheckValidate = False Then
            Exit Sub
        End If
        Dim rs As Recordset
        Dim rsadd As Recordset
        rs = New ADODB.Recordset
        rs.CursorLocation = CursorLocationEnum.adUseClient
        rsadd = New ADODB.Recordset
        rsadd.CursorLocation = CursorLocationEnum.adUseClient
        Dim InsertString As String
        Dim Code_Party As Long
        ' Here the date goes through C_MS.getLongDate and not KP_DateQry as in the save method,
        ' and party group and voucher type are filtered the same way as in the reload after
        ' saving.
        InsertString = "SELECT *  FROM PartyPriceStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab3Date.TextBox1.Text, False)) & " and PartyGrp = " & C_MS.MasterName2Code(txtTab3Party.TextBox1.Text, 1, 0) & " and VchType = " & tmpVchtype & " and Type =3 "
        rs = C_EQ.RunSqlQueryReturn(InsertString, 0)
        Dim rscount As Integer
        rscount = 0
        ' The fill is the same as in the save method, with the type cell fixed at 3.
        Me.KpGridW3.Grid.RowCount = rs.RecordCount
        Do While Not rs.EOF
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_Party).Value = C_MS.MasterCode2Name(rs.Fields("PartyGrp").Value)
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_Item).Value = C_MS.MasterCode2Name(rs.Fields("ItemCode").Value)
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_Date).Value = Format(rs.Fields("Dated").Value, "dd-MM-yyyy")
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_MRP).Value = KPCurrencyFormat(rs.Fields("MRP").Value, 2)
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_SalePurPrice).Value = KPCurrencyFormat(rs.Fields("SalePrice").Value, 2)

            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_AltPrice).Value = KPCurrencyFormat(rs.Fields("AltPrice").Value, 2)
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_SubPrice).Value = KPCurrencyFormat(rs.Fields("SubPrice").Value, 2)
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_Discount).Value = rs.Fields("CompDiscount").Value
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_Markup).Value = rs.Fields("CompMarkup").Value
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_Notional).Value = KPCurrencyFormat(rs.Fields("Notional").Value, 2)
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_Type).Value = 3
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_PartyCode).Value = rs.Fields("PartyCode").Value
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_PartyGrpCode).Value = rs.Fields("PartyGrp").Value
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_ItemCode).Value = rs.Fields("ItemCode").Value
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_ItemGrpCode).Value = rs.Fields("ItemGrp").Value
            Me.KpGridW3.Grid.DefaultCellStyle.SelectionBackColor = Color.White
            rscount = rscount + 1
            rs.MoveNext()
        Loop

    End Sub

    ''' <summary>
    ''' Uses the same flag as the handler above but also filters by the item box, so if both run,
    ''' whichever runs last decides what the grid shows.
    ''' </summary>
    Private Sub txtTab3Date_Validated(sender As Object, e As System.EventArgs) Handles txtTab3Date.Validated
        If tmpCheckValidate = False Then
            Exit Sub
        End If
        Dim rs As Recordset
        Dim rsadd As Recordset
        rs = New ADODB.Recordset
        rs.CursorLocation = CursorLocationEnum.adUseClient
        rsadd = New ADODB.Recordset
        rsadd.CursorLocation = CursorLocationEnum.adUseClient
        Dim InsertString As String
        Dim Code_Party As Long
        Dim Code_Item As Long
        ' With the item box empty or unknown, the item code comes from MasterName2Code with a
        ' final argument of 0, and the grid then holds only the rows that match that code.
        InsertString = "SELECT *  FROM PartyPriceStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab3Date.TextBox1.Text, False)) & " and PartyGrp = " & C_MS.MasterName2Code(txtTab3Party.TextBox1.Text, 1, 0) & "   and ItemCode = " & C_MS.MasterName2Code(txtTab3Items.TextBox1.Text, 6, 0) & " and VchType = " & tmpVchtype & " and Type =3 "
        rs = C_EQ.RunSqlQueryReturn(InsertString, 0)
        Dim rscount As Integer
        rscount = 0
        Me.KpGridW3.Grid.RowCount = rs.RecordCount
        Do While Not rs.EOF
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_Party).Value = C_MS.MasterCode2Name(rs.Fields("PartyGrp").Value)
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_Item).Value = C_MS.MasterCode2Name(rs.Fields("ItemCode").Value)
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_Date).Value = Format(rs.Fields("Dated").Value, "dd-MM-yyyy")
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_MRP).Value = KPCurrencyFormat(rs.Fields("MRP").Value, 2)
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_SalePurPrice).Value = KPCurrencyFormat(rs.Fields("SalePrice").Value, 2)

            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_AltPrice).Value = KPCurrencyFormat(rs.Fields("AltPrice").Value, 2)
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_SubPrice).Value = KPCurrencyFormat(rs.Fields("SubPrice").Value, 2)
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_Discount).Value = rs.Fields("CompDiscount").Value
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_Markup).Value = rs.Fields("CompMarkup").Value
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_Notional).Value = KPCurrencyFormat(rs.Fields("Notional").Value, 2)
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_Type).Value = 3
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_PartyCode).Value = rs.Fields("PartyCode").Value
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_PartyGrpCode).Value = rs.Fields("PartyGrp").Value
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_ItemCode).Value = rs.Fields("ItemCode").Value
            Me.KpGridW3.Grid.Rows(rscount).Cells(KpGrid_ItemGrpCode).Value = rs.Fields("ItemGrp").Value
            Me.KpGridW3.Grid.DefaultCellStyle.SelectionBackColor = Color.White
            rscount = rscount + 1
            rs.MoveNext()
        Loop

    End Sub

    ''' <summary>
    ''' Clears the flag here too, so Enter has to be pressed in the party box before it counts as
    ''' confirmed.
    ''' </summary>
    Private Sub txtTab3Party_Text_GotFocus(psender As System.Object, e As System.EventArgs) Handles txtTab3Party.Text_GotFocus
        tmpCheckValidate = False
    End Sub

    ''' <summary>
    ''' Enter arms the reload flag; F3 or Alt+C adds an account group, and Alt+M or Ctrl+M edits the
    ''' one named in the box.
    ''' </summary>
    Private Sub txtTab3Party_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab3Party.Text_KeyDown
        Dim CD_Code As Long
        If e.KeyCode = 13 Then
            tmpCheckValidate = True
        End If

        ' Key code 114 is F3 and 67 is C; without the add permission the handler exits and nothing
        ' opens.
        If (e.KeyCode = 114) Or (e.Alt = True And e.KeyCode = 67) Then
            If ConfUserControl.MasterDetails.AccountGroup_Add = False Then
                Exit Sub
            End If
            frmAccGrp.Master_F3New = True
            ' Master_F3 is emptied before the dialog opens, so if it is still empty afterwards no
            ' name came back and the party box is left as it was.
            Master_F3 = ""
            frmAccGrp.KpBackScreen1.lblTitle.Text = "Account Group Master - Add"

            ' The dialog is shown modally and then disposed, so each key press works with a fresh
            ' form.
            frmAccGrp.ShowDialog(Me)
            frmAccGrp.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ' The list is replaced with the single returned name, which is selected and copied
            ' into the text; Master_F3 is then emptied so a later check does not reuse it.
            txtTab3Party.ListBox1.Items.Clear()
            txtTab3Party.ListBox1.Items.Add(Master_F3)
            txtTab3Party.ListBox1.SelectedIndex = 0
            txtTab3Party.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If
        ' Key code 77 is M; this path needs the modify permission.
        If (e.Alt = True And e.KeyCode = 77) Or (e.Control = True And e.KeyCode = 77) Then
            If ConfUserControl.MasterDetails.AccountGroup_Modify = False Then
                Exit Sub
            End If
            frmAccGrp.KpBackScreen1.lblTitle.Text = "Modify Account Group Master"

            ' The dialog is told which group to edit through the code of the name currently in the
            ' party box.
            frmAccGrp.ModMasterCode = C_MS.MasterName2Code(txtTab3Party.TextBox1.Text, 1, 0)
            frmAccGrp.ShowDialog(Me)
            frmAccGrp.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            ' A name returned through Master_AltM replaces the box contents the same way as the
            ' add path, and is then emptied.
            txtTab3Party.ListBox1.Items.Clear()
            txtTab3Party.ListBox1.Items.Add(Master_AltM)
            txtTab3Party.ListBox1.SelectedIndex = 0
            txtTab3Party.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtTab3Party_Load(sender As System.Object, e As System.EventArgs) Handles txtTab3Party.Load

    End Sub

    Private Sub txtTab3Date_Load(sender As System.Object, e As System.EventArgs) Handles txtTab3Date.Load

    End Sub
End Class
