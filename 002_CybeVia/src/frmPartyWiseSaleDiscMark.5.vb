' Keeps party-specific price records in the PartyPriceStracture table, each keyed by date, party,
' voucher type (tmpVchtype) and a Type value. Tab 1 reads one item's Type 1 record and shows it.
' Tab 2 saves item-group records as Type 2 and lists them in a grid. In the tab 1 item box,
' pressing Enter sets tmpCheckValidate, and txtTab1Item_Validated only loads the item and its
' stored prices while that flag is set. Entering the tab 2 party box clears the flag. The item
' master dialog opened from the item box hands the chosen name back through the shared Master_F3
' and Master_AltM variables.
Imports ADODB
Imports GALRAZO
Partial Public Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter only sets tmpCheckValidate, and the lookup itself runs later in txtTab1Item_Validated.
    ''' F3 or Alt+C adds an item and Alt+M or Ctrl+M modifies one, each only when the user's
    ''' matching Item_Add or Item_Modify right is set.
    ''' </summary>
    Private Sub txtTab1Item_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab1Item.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            tmpCheckValidate = True
        End If
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add Then
                Exit Sub
            End If
            ' Master_F3 is cleared before the dialog opens, so a value that is still empty
            ' afterwards is taken to mean no new item came back.
            frmItem.Master_F3New = True
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ' The list is replaced by the single returned name, which is selected and also put in
            ' the text box, so the item box shows the new item straight away.
            txtTab1Item.ListBox1.Items.Clear()
            txtTab1Item.ListBox1.Items.Add(Master_F3)
            txtTab1Item.ListBox1.SelectedIndex = 0
            txtTab1Item.TextBox1.Text = Master_F3
            Master_F3 = ""
            EnterKey_GridList = True
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify Then
                Exit Sub
            End If
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The item code is resolved from the name currently in the box, using the same
            ' MasterName2Code arguments this form uses for item names elsewhere.
            frmItem.ModMasterCode = C_MS.MasterName2Code(txtTab1Item.TextBox1.Text, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' Master_AltM is cleared after use below, so a later modify that returns no name exits
            ' at this check.
            If Master_AltM = "" Then
                Exit Sub
            End If
            txtTab1Item.ListBox1.Items.Clear()
            txtTab1Item.ListBox1.Items.Add(Master_AltM)
            txtTab1Item.ListBox1.SelectedIndex = 0
            txtTab1Item.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Does nothing unless Enter set tmpCheckValidate. Otherwise it loads the item master, decides
    ''' which price boxes to show, fills tab 1 from any stored Type 1 record and clears the boxes it
    ''' hid.
    ''' </summary>
    Private Sub txtTab1Item_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab1Item.Validated
        If tmpCheckValidate = False Then
            Exit Sub
        End If
        Dim rsTemp As New ADODB.Recordset
        Dim udtMasterCode As NewMasterService.udtMasterItem
        rsTemp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        udtMasterCode = C_NMS.LoadItemMaster(C_MS.MasterName2Code(txtTab1Item.TextBox1.Text, 6, 0), txtTab1Item.TextBox1.Text, True, 0, 9, Nothing, 0)
        Label18.Text = ""

        ' All price boxes are made available again first, so hiding left over from the previous
        ' item does not carry over.
        lblAltPrice1.Enabled = True
        lblSubPrice1.Enabled = True
        txtTab1AltPrice.Visible = True
        txtTab1SubPrice.Visible = True

        ' A main unit equal to the alternate unit hides both the alternate and sub price boxes. An
        ' alternate unit equal to the sub unit hides only the sub box. For example, with main
        ' "Box", alt "Box" and sub "Pc", both the alt and sub boxes are hidden.
        If udtMasterCode.MainUnit = udtMasterCode.AltUnit Then
            lblAltPrice1.Enabled = False
            lblSubPrice1.Enabled = False
            txtTab1AltPrice.Visible = False
            txtTab1SubPrice.Visible = False
        ElseIf udtMasterCode.AltUnit = udtMasterCode.SubUnit Then
            lblSubPrice1.Enabled = False
            txtTab1SubPrice.Visible = False
        End If

        ' The summary shows MRP, then the sale price of the unit chosen by SalePriceAppON (0 main,
        ' 1 alt, 2 sub), then the purchase price chosen by PurPriceAppON in the same way. Any
        ' other value adds no text for that price.
        Label18.Text = "MRP : " & KPCurrencyFormat(udtMasterCode.MainMRPPrice, 2) & " "
        If udtMasterCode.SalePriceAppON = 0 Then
            Label18.Text = Label18.Text & ", Sale Price : " & KPCurrencyFormat(udtMasterCode.MainSalePrice, 2)
        ElseIf udtMasterCode.SalePriceAppON = 1 Then
            Label18.Text = Label18.Text & ", Sale Price : " & KPCurrencyFormat(udtMasterCode.AltSalePrice, 2)
        ElseIf udtMasterCode.SalePriceAppON = 2 Then
            Label18.Text = Label18.Text & ", Sale Price : " & KPCurrencyFormat(udtMasterCode.SubSalePrice, 2)
        End If
        If udtMasterCode.PurPriceAppON = 0 Then
            Label18.Text = Label18.Text & ", Purchase Price : " & KPCurrencyFormat(udtMasterCode.MainPurPrice, 2)
        ElseIf udtMasterCode.PurPriceAppON = 1 Then
            Label18.Text = Label18.Text & ", Purchase Price : " & KPCurrencyFormat(udtMasterCode.AltPurPrice, 2)
        ElseIf udtMasterCode.PurPriceAppON = 2 Then
            Label18.Text = Label18.Text & ", Purchase Price : " & KPCurrencyFormat(udtMasterCode.SubPurPrice, 2)
        End If

        ' For voucher type 9, the unit chosen by SalePriceAppON decides visibility, and these
        ' blocks override the unit checks above. Only that unit's box can show, and only while the
        ' party-item-wise sale price mode is on. Other voucher types besides 9 and 2 keep the
        ' unit-based result.
        If udtMasterCode.SalePriceAppON = 0 And tmpVchtype = 9 Then

            If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_PartyItemWise = True Then
                lblMainPrice1.Enabled = True
                txtTab1SalePrice.Visible = True
            Else
                lblMainPrice1.Enabled = False
                txtTab1SalePrice.Visible = False
            End If

            lblAltPrice1.Enabled = False
            txtTab1AltPrice.Visible = False
            lblSubPrice1.Enabled = False
            txtTab1SubPrice.Visible = False

        End If
        If udtMasterCode.SalePriceAppON = 1 And tmpVchtype = 9 Then
            lblMainPrice1.Enabled = False
            txtTab1SalePrice.Visible = False

            If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_PartyItemWise = True Then
                lblAltPrice1.Enabled = True
                txtTab1AltPrice.Visible = True
            Else
                lblAltPrice1.Enabled = False
                txtTab1AltPrice.Visible = False
            End If

            lblSubPrice1.Enabled = False
            txtTab1SubPrice.Visible = False
        End If
        If udtMasterCode.SalePriceAppON = 2 And tmpVchtype = 9 Then
            lblMainPrice1.Enabled = False
            txtTab1SalePrice.Visible = False
            lblAltPrice1.Enabled = False
            txtTab1AltPrice.Visible = False

            If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_PartyItemWise = True Then
                lblSubPrice1.Enabled = True
                txtTab1SubPrice.Visible = True
            Else
                lblSubPrice1.Enabled = False
                txtTab1SubPrice.Visible = False
            End If

        End If

        ' This mirrors the voucher type 9 logic for voucher type 2, using PurPriceAppON and the
        ' purchase price mode. Here txtTab1SalePrice serves as the main-unit price box.
        If udtMasterCode.PurPriceAppON = 0 And tmpVchtype = 2 Then

            If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_PartyItemWise = True Then
                lblMainPrice1.Enabled = True
                txtTab1SalePrice.Visible = True
            Else
                lblMainPrice1.Enabled = False
                txtTab1SalePrice.Visible = False
            End If

            lblAltPrice1.Enabled = False
            txtTab1AltPrice.Visible = False
            lblSubPrice1.Enabled = False
            txtTab1SubPrice.Visible = False
        End If
        If udtMasterCode.PurPriceAppON = 1 And tmpVchtype = 2 Then
            lblMainPrice1.Enabled = False
            txtTab1SalePrice.Visible = False

            If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_PartyItemWise = True Then
                lblAltPrice1.Enabled = True
                txtTab1AltPrice.Visible = True
            Else
                lblAltPrice1.Enabled = False
                txtTab1AltPrice.Visible = False
            End If

            lblSubPrice1.Enabled = False
            txtTab1SubPrice.Visible = False
        End If
        If udtMasterCode.PurPriceAppON = 2 And tmpVchtype = 2 Then
            lblMainPrice1.Enabled = False
            txtTab1SalePrice.Visible = False
            lblAltPrice1.Enabled = False
            txtTab1AltPrice.Visible = False

            If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_PartyItemWise = True Then
                lblSubPrice1.Enabled = True
                txtTab1SubPrice.Visible = True
            Else
                lblSubPrice1.Enabled = False
                txtTab1SubPrice.Visible = False
            End If

        End If

        ' The date is parsed day-first and the party is resolved by name. Only the Type 1 record
        ' for this exact date, item, party and voucher type is read.
        rsTemp = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where " & _
                                        "Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab1Date.TextBox1.Text, False)) & " and ItemCode = " & udtMasterCode.MasterCode & "  and " & _
                                        "PartyCode = " & C_MS.MasterName2Code(txtTab1Party.TextBox1.Text, 2, 0) & " and " & _
                                        "VchType = " & tmpVchtype & " and Type =1 ", 0)
        Dim i As Integer
        i = 0

        ' Defaults are set before the loop, so with no matching record the boxes show zeros and
        ' "0+0+0+0+0" for the compound discount and markup. If several records match, each pass
        ' overwrites the boxes and the last one's values stay.
        txtTab1MRP.TextBox1.Text = "0.00"
        txtTab1SalePrice.TextBox1.Text = "0.00"
        txtTab1AltPrice.TextBox1.Text = "0.00"
        txtTab1SubPrice.TextBox1.Text = "0.00"
        txtTab1Discount.TextBox1.Text = "0+0+0+0+0"
        txtTab1Markup.TextBox1.Text = "0+0+0+0+0"
        txtTab1Notional.TextBox1.Text = "0.00"

        While Not (rsTemp.EOF)

            txtTab1MRP.TextBox1.Text = KPCurrencyFormat(rsTemp.Fields("MRP").Value, 2)
            txtTab1SalePrice.TextBox1.Text = KPCurrencyFormat(rsTemp.Fields("SalePrice").Value, 2)
            txtTab1AltPrice.TextBox1.Text = KPCurrencyFormat(rsTemp.Fields("AltPrice").Value, 2)
            txtTab1SubPrice.TextBox1.Text = KPCurrencyFormat(rsTemp.Fields("SubPrice").Value, 2)
            txtTab1Discount.TextBox1.Text = rsTemp.Fields("CompDiscount").Value
            txtTab1Markup.TextBox1.Text = rsTemp.Fields("CompMarkup").Value
            txtTab1Notional.TextBox1.Text = KPCurrencyFormat(rsTemp.Fields("Notional").Value, 2)
            i = i + 1

            rsTemp.MoveNext()
        End While

        ' A box hidden above is forced back to zero, so a stored price for a unit that does not
        ' apply is not left in it.
        If txtTab1MRP.Visible = False Then
            txtTab1MRP.TextBox1.Text = "0.00"
        End If
        If txtTab1SalePrice.Visible = False Then
            txtTab1SalePrice.TextBox1.Text = "0.00"
        End If
        If txtTab1AltPrice.Visible = False Then
            txtTab1AltPrice.TextBox1.Text = "0.00"
        End If
        If txtTab1SubPrice.Visible = False Then
            txtTab1SubPrice.TextBox1.Text = "0.00"
        End If
    End Sub

    ''' <summary>
    ''' This button and the similar ones below only switch TabControl1 to the page with the given
    ''' zero-based index.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TabControl1.SelectTab(1)
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        TabControl1.SelectTab(2)
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        TabControl1.SelectTab(0)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        TabControl1.SelectTab(3)
    End Sub

    ''' <summary>
    ''' Moves to the fifth page when the tab control has more than four pages, and otherwise saves
    ''' straight away through cmdSave_Click.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        If TabControl1.TabCount > 4 Then
            TabControl1.SelectTab(4)
        Else
            cmdSave_Click(sender, e)
        End If

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        TabControl1.SelectTab(3)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TabControl1.SelectTab(2)
    End Sub

    ''' <summary>
    ''' Saves the tab 2 entry as a Type 2 record for a whole item group, updating it if one exists
    ''' and inserting it otherwise. It then clears the entry fields and reloads the grid with every
    ''' Type 2 record for this party, date and voucher type.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim tmpDate As Date
        Dim rsTemp As ADODB.Recordset

        Dim rsTemp1 As ADODB.Recordset

        ' Parsed day-first, the same way the reload handlers read this box.
        tmpDate = SetDateString_2_DateDDMM(txtTab2Date.TextBox1.Text, False)
        Dim _Item As Long
        Dim _ItemGrp As Long
        Dim _Party As Long
        Dim _PartyGrp As Long
        Dim _MRP As Double
        Dim _SalePrice As Double
        Dim _AltPrice As Double
        Dim _SubPrice As Double
        Dim _Notional As Double
        Dim _Discount As String
        Dim _Markup As String
        Dim _Type As Integer
        Dim sql As String
        ' Group-level records carry ItemCode 0 because they apply to an item group rather than a
        ' single item.
        _Item = 0

        _Party = C_MS.MasterName2Code(txtTab2Party.TextBox1.Text, 2, 0)
        _ItemGrp = C_MS.MasterName2Code(txtTab2ItemGrp.TextBox1.Text, 5, 0)
        ' The party group is derived from the party code and stored with the record.
        _PartyGrp = C_MS.MasterCode2ParGrpCode(_Party)

        ' Each box's text is converted to Double on assignment, so a box holding non-numeric text
        ' raises a conversion error here, before any SQL runs.
        _MRP = txtTab2MRP.TextBox1.Text
        _SalePrice = txtTab2SalePrice.TextBox1.Text
        _AltPrice = txtTab2AltPrice.TextBox1.Text
        _SubPrice = txtTab2SubPrice.TextBox1.Text
        _Notional = txtTab2Notional.TextBox1.Text
        ' Single quotes are doubled because these strings are placed inside quoted SQL literals.
        ' For example, 5'+2 becomes 5''+2.
        _Discount = Replace(txtTab2Discount.TextBox1.Text, "'", "''")
        _Markup = Replace(txtTab2Markup.TextBox1.Text, "'", "''")
        ' The label records what was saved, because the item group box is cleared further down.
        lblLastSave2.Text = "Last Save (Party : " & txtTab2Party.TextBox1.Text & "  Item Group : " & txtTab2ItemGrp.TextBox1.Text & ")"
        lblLastSave2.Visible = True
        _Type = 2
        sql = ""
        rsTemp1 = New ADODB.Recordset
        rsTemp = New ADODB.Recordset
        ' The existence check uses the same key as the update's where clause: date, item group,
        ' party, voucher type and Type 2.
        rsTemp = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where " & _
                                        "Dated = " & KP_DateQry(tmpDate, 0) & " and ItemGrp = " & _ItemGrp & "  and " & _
                                        "PartyCode = " & _Party & " and " & _
                                        "VchType = " & tmpVchtype & " and Type = " & _Type & " ", 0)

        ' The update rewrites every column, including the key columns, which get the same values
        ' they were matched on.
        If rsTemp.RecordCount > 0 Then
            sql = "Update  PartyPriceStracture set  [VchType] = " & tmpVchtype & ",[Type] = " & _Type & ""
            sql = sql & " ,[PartyCode] = " & _Party & ",[PartyGrp] = " & _PartyGrp & " "
            sql = sql & " ,[ItemCode] = " & _Item & ",[ItemGrp] = " & _ItemGrp & " "
            sql = sql & " ,[Dated] = " & KP_DateQry(tmpDate, 0) & " "
            sql = sql & " ,[MRP]=" & SqlNum(_MRP) & ",[SalePrice] = " & SqlNum(_SalePrice) & ",[AltPrice] = " & SqlNum(_AltPrice) & ""
            sql = sql & " ,[SubPrice] = " & SqlNum(_SubPrice) & ",[CompDiscount] = '" & _Discount & "',[CompMarkup] = '" & _Markup & "' "
            sql = sql & " ,[Notional]  = " & SqlNum(_Notional) & ""
            sql = sql & " where Dated = " & KP_DateQry(tmpDate, 0) & " and ItemGrp = " & _ItemGrp & "  and PartyCode = " & _Party & " and VchType = " & tmpVchtype & " and Type =" & _Type & "  "
            C_EQ.RunSqlQueryExecute(sql, 0, 0, "")
        Else
            ' Column order in the insert matches the order of the values built on the next lines.
            sql = "Insert into PartyPriceStracture  ([VchType] ,[Type] ,[PartyCode] ,[PartyGrp] ,[ItemCode] ,[ItemGrp] ,[Dated] ,[MRP] ,[SalePrice] ,[AltPrice] , [SubPrice],[CompDiscount] ,[CompMarkup] ,[Notional] ) "
            sql = sql & " values ("
            sql = sql & tmpVchtype & ", " & _Type & "," & _Party & "," & _PartyGrp & "," & _Item & "," & _ItemGrp & "," & KP_DateQry(tmpDate, 0) & "," & SqlNum(_MRP) & "," & SqlNum(_SalePrice) & "," & SqlNum(_AltPrice) & "," & SqlNum(_SubPrice) & ",'" & _Discount & "','" & _Markup & "'," & SqlNum(_Notional) & ""
            sql = sql & ")"
            rsTemp1 = C_EQ.RunSqlQueryExecute(sql, 0, 0, "")
        End If

        ' Party and date are left in place so the next item group can be entered for the same
        ' party. Focus goes back to the item group box.
        txtTab2ItemGrp.TextBox1.Text = ""
        txtTab2MRP.TextBox1.Text = "0.00"
        txtTab2SalePrice.TextBox1.Text = "0.00"
        txtTab2AltPrice.TextBox1.Text = "0.00"
        txtTab2SubPrice.TextBox1.Text = "0.00"
        txtTab2Discount.TextBox1.Text = "0+0+0+0+0"
        txtTab2Markup.TextBox1.Text = "0+0+0+0+0"
        txtTab2Notional.TextBox1.Text = "0.00"
        txtTab2ItemGrp.Focus()
        ' DoEvents lets the cleared fields repaint before the grid reload query runs.
        Application.DoEvents()

        ' This query has no item group filter, so the grid lists every Type 2 record for this
        ' party, date and voucher type, not only the one just saved.
        rsTemp = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where " & _
                                    "Dated = " & KP_DateQry(tmpDate, 0) & " and " & _
                                    "PartyCode = " & _Party & " and " & _
                                    "VchType = " & tmpVchtype & " and Type = " & _Type & " ", 0)
        Dim i As Integer
        i = 0
        ' The grid is sized from RecordCount and row i is filled on each pass through the
        ' recordset.
        KpGridW2.Grid.RowCount = rsTemp.RecordCount
        While Not rsTemp.EOF
            KpGridW2.Grid.Rows(i).Cells(KpGrid_Party).Value = C_MS.MasterCode2Name(rsTemp.Fields("PartyCode").Value)
            ' For group-level records, the item column shows the item group's name, looked up from
            ' ItemGrp.
            KpGridW2.Grid.Rows(i).Cells(KpGrid_Item).Value = C_MS.MasterCode2Name(rsTemp.Fields("ItemGrp").Value)
            KpGridW2.Grid.Rows(i).Cells(KpGrid_Date).Value = Format(rsTemp.Fields("Dated").Value, "dd-MM-yyyy")
            KpGridW2.Grid.Rows(i).Cells(KpGrid_MRP).Value = KPCurrencyFormat(rsTemp.Fields("MRP").Value, 2)
            KpGridW2.Grid.Rows(i).Cells(KpGrid_SalePurPrice).Value = KPCurrencyFormat(rsTemp.Fields("SalePrice").Value, 2)
            KpGridW2.Grid.Rows(i).Cells(KpGrid_AltPrice).Value = KPCurrencyFormat(rsTemp.Fields("AltPrice").Value, 2)
            KpGridW2.Grid.Rows(i).Cells(KpGrid_SubPrice).Value = KPCurrencyFormat(rsTemp.Fields("SubPrice").Value, 2)
            KpGridW2.Grid.Rows(i).Cells(KpGrid_Discount).Value = rsTemp.Fields("CompDiscount").Value
            KpGridW2.Grid.Rows(i).Cells(KpGrid_Markup).Value = rsTemp.Fields("CompMarkup").Value
            KpGridW2.Grid.Rows(i).Cells(KpGrid_Notional).Value = KPCurrencyFormat(rsTemp.Fields("Notional").Value, 2)
            ' The code columns keep the raw type, party, party group, item and item group codes
            ' next to the display names.
            KpGridW2.Grid.Rows(i).Cells(KpGrid_Type).Value = _Type
            KpGridW2.Grid.Rows(i).Cells(KpGrid_PartyCode).Value = rsTemp.Fields("PartyCode").Value
            KpGridW2.Grid.Rows(i).Cells(KpGrid_PartyGrpCode).Value = rsTemp.Fields("PartyGrp").Value
            KpGridW2.Grid.Rows(i).Cells(KpGrid_ItemCode).Value = rsTemp.Fields("ItemCode").Value
            KpGridW2.Grid.Rows(i).Cells(KpGrid_ItemGrpCode).Value = rsTemp.Fields("ItemGrp").Value
            KpGridW2.Grid.DefaultCellStyle.SelectionBackColor = Color.White
            i = i + 1
            rsTemp.MoveNext()
        End While


    End Sub

    Private Sub txtTab2Party_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab2Party.Load

    End Sub

    ''' <summary>
    ''' Clears tmpCheckValidate, so the tab 1 item lookup does not run again until Enter is pressed
    ''' in txtTab1Item.
    ''' </summary>
    Private Sub txtTab2Party_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab2Party.Text_GotFocus
        tmpCheckValidate = False
    End Sub

End Class
