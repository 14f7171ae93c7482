' Maintains the third tab's price entries for a party group and an item, reading rows of
' PartyPriceStracture with Type 3 for the current voucher type. When the party box is validated,
' every matching row for the date, party group and item is listed in KpGridW3. When the item box
' is validated, the item master decides which price boxes show, and the matching row's values fill
' the entry boxes. Both validation handlers return early unless tmpCheckValidate is True; the item
' box clears that flag on focus and sets it on Enter. F3, Alt+C, Alt+M and Ctrl+M in the item box
' open the item master dialog to add or modify an item, then put the resulting name back into the
' box.
Partial Public Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills KpGridW3 with the Type 3 rows for the entered date, party group, item and voucher
    ''' type, replacing whatever the grid showed before.
    ''' </summary>
    Private Sub txtTab3Party_Validated(sender As Object, e As System.EventArgs) Handles txtTab3Party.Validated

        ' Returns at once unless tmpCheckValidate is True; in the handlers shown it becomes True
        ' only on Enter in the item box and False when that box gains focus.
        If tmpCheckValidate = False Then Exit Sub

        Dim rsTnm1 As New ADODB.Recordset
        Dim rsThn1 As New ADODB.Recordset
        rsTnm1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsThn1.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Rows are filtered by date, party group, the item in txtTab3Items, voucher type and Type
        ' 3. The entered date is turned into the stored long form first so it compares with Dated.
        rsTnm1 = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab3Date.TextBox1.Text, False)) & " and PartyGrp = " & C_MS.MasterName2Code(txtTab3Party.TextBox1.Text, 1, 0) & "   and ItemCode = " & C_MS.MasterName2Code(txtTab3Items.TextBox1.Text, 6, 0) & " and VchType = " & tmpVchtype & " and Type =3 ", 0)
        Dim tmpI As Integer
        tmpI = 0
        ' The grid is sized once from the record count and filled by the index tmpI, so a query
        ' with no matches leaves it with zero rows.
        KpGridW3.Grid.RowCount = rsTnm1.RecordCount
        Do While rsTnm1.EOF = False
            ' Codes are turned back into master names for display, while the raw codes go into the
            ' code columns further down so each row keeps the codes behind its names.
            KpGridW3.Grid.Rows(tmpI).Cells(KpGrid_Party).Value = C_MS.MasterCode2Name(rsTnm1.Fields("PartyGrp").Value)
            KpGridW3.Grid.Rows(tmpI).Cells(KpGrid_Item).Value = C_MS.MasterCode2Name(rsTnm1.Fields("ItemCode").Value)

            KpGridW3.Grid.Rows(tmpI).Cells(KpGrid_Date).Value = Format(rsTnm1.Fields("Dated").Value, "dd-MM-yyyy")
            KpGridW3.Grid.Rows(tmpI).Cells(KpGrid_MRP).Value = KPCurrencyFormat(rsTnm1.Fields("MRP").Value, 2)
            KpGridW3.Grid.Rows(tmpI).Cells(KpGrid_SalePurPrice).Value = KPCurrencyFormat(rsTnm1.Fields("SalePrice").Value, 2)
            KpGridW3.Grid.Rows(tmpI).Cells(KpGrid_AltPrice).Value = KPCurrencyFormat(rsTnm1.Fields("AltPrice").Value, 2)
            KpGridW3.Grid.Rows(tmpI).Cells(KpGrid_SubPrice).Value = KPCurrencyFormat(rsTnm1.Fields("SubPrice").Value, 2)
            ' Discount and markup are compound strings in the same form as the 0+0+0+0+0 default
            ' used by the item handler, so they are copied without currency formatting.
            KpGridW3.Grid.Rows(tmpI).Cells(KpGrid_Discount).Value = rsTnm1.Fields("CompDiscount").Value
            KpGridW3.Grid.Rows(tmpI).Cells(KpGrid_Markup).Value = rsTnm1.Fields("CompMarkup").Value
            KpGridW3.Grid.Rows(tmpI).Cells(KpGrid_Notional).Value = KPCurrencyFormat(rsTnm1.Fields("Notional").Value, 2)
            ' Every row is tagged 3, matching the Type filter of the query.
            KpGridW3.Grid.Rows(tmpI).Cells(KpGrid_Type).Value = 3

            KpGridW3.Grid.Rows(tmpI).Cells(KpGrid_PartyCode).Value = rsTnm1.Fields("PartyCode").Value
            KpGridW3.Grid.Rows(tmpI).Cells(KpGrid_PartyGrpCode).Value = rsTnm1.Fields("PartyGrp").Value
            KpGridW3.Grid.Rows(tmpI).Cells(KpGrid_ItemCode).Value = rsTnm1.Fields("ItemCode").Value
            KpGridW3.Grid.Rows(tmpI).Cells(KpGrid_ItemGrpCode).Value = rsTnm1.Fields("ItemGrp").Value

            ' A white selection colour keeps selected cells from standing out; it is reapplied on
            ' each pass with the same effect as setting it once.
            KpGridW3.Grid.DefaultCellStyle.SelectionBackColor = Color.White
            tmpI = tmpI + 1
            rsTnm1.MoveNext()
        Loop

    End Sub

    Private Sub txtTab3Items_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab3Items.Load

    End Sub

    Private Sub txtTab3Items_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab3Items.Text_GotFocus
        ' Clearing the flag here means a later Validated on this box does nothing unless Enter is
        ' pressed first.
        tmpCheckValidate = False

    End Sub

    Private Sub txtTab3Items_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab3Items.Text_KeyDown

        If e.KeyCode = Keys.Enter Then
            tmpCheckValidate = True
        End If

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then

            ' Adding needs the Item_Add right; without it the key press is ignored.
            If ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            frmItem.Master_F3New = True
            ' Master_F3 is emptied first, so if it is still empty after the dialog closes, no item
            ' was saved and the box is left alone.
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"

            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ' The list is replaced by just the new item name and that entry is selected, so the
            ' box holds exactly that item.
            txtTab3Items.ListBox1.Items.Clear()
            txtTab3Items.ListBox1.Items.Add(Master_F3)
            txtTab3Items.ListBox1.SelectedIndex = 0
            txtTab3Items.TextBox1.Text = Master_F3
            Master_F3 = ""
            EnterKey_GridList = True


        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then

            ' Modifying needs the Item_Modify right; without it the key press is ignored.
            If ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"

            ' The dialog gets the code of the item currently named in the box; afterwards a
            ' non-empty Master_AltM replaces the list and text as in the add path and is then
            ' cleared.
            frmItem.ModMasterCode = C_MS.MasterName2Code(txtTab3Items.TextBox1.Text, 6, 0)

            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            txtTab3Items.ListBox1.Items.Clear()
            txtTab3Items.ListBox1.Items.Add(Master_AltM)
            txtTab3Items.ListBox1.SelectedIndex = 0
            txtTab3Items.TextBox1.Text = Master_AltM
            Master_AltM = ""

        End If

    End Sub

    Private Sub txtTab3Items_Validated(sender As Object, e As System.EventArgs) Handles txtTab3Items.Validated

        If tmpCheckValidate = False Then Exit Sub


        Dim rsTnm1 As New ADODB.Recordset
        rsTnm1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The item master is looked up by both code and name; its units and price basis fields
        ' decide which price boxes are shown.
        Dim udtRs As GALRAZO.NewMasterService.udtMasterItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(txtTab3Items.TextBox1.Text, 6, 0), txtTab3Items.TextBox1.Text, True, 0, 9, Date.MinValue, 0)

        ' The alt and sub boxes start enabled and visible, then the unit checks hide what the item
        ' can't use. If MainUnit equals AltUnit, both go; if only AltUnit equals SubUnit, just the
        ' sub box goes.
        lblAltPrice3.Enabled = True
        lblSubPrice3.Enabled = True
        txtTab3AltPrice.Visible = True
        txtTab3SubPrice.Visible = True

        If udtRs.MainUnit = udtRs.AltUnit Then
            lblAltPrice3.Enabled = False
            lblSubPrice3.Enabled = False
            txtTab3AltPrice.Visible = False
            txtTab3SubPrice.Visible = False

        ElseIf udtRs.AltUnit = udtRs.SubUnit Then
            lblSubPrice3.Enabled = False
            txtTab3SubPrice.Visible = False
        End If

        ' For voucher type 9, SalePriceAppON picks the one price box that may stay: 0 keeps main,
        ' 1 keeps alt and 2 keeps sub. That box shows only when party-item-wise sale price mode is
        ' on, so 1 with the mode off hides all three. Other values leave the unit-based state as
        ' it is.
        If udtRs.SalePriceAppON = 0 And tmpVchtype = 9 Then
            If ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_PartyItemWise = True Then
                lblMainPrice3.Enabled = True
                txtTab3SalePrice.Visible = True
            Else
                lblMainPrice3.Enabled = False
                txtTab3SalePrice.Visible = False
            End If
            lblAltPrice3.Enabled = False
            txtTab3AltPrice.Visible = False
            lblSubPrice3.Enabled = False
            txtTab3SubPrice.Visible = False
        End If
        If udtRs.SalePriceAppON = 1 And tmpVchtype = 9 Then
            lblMainPrice3.Enabled = False
            txtTab3SalePrice.Visible = False
            If ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_PartyItemWise = True Then
                lblAltPrice3.Enabled = True
                txtTab3AltPrice.Visible = True
            Else
                lblAltPrice3.Enabled = False
                txtTab3AltPrice.Visible = False
            End If
            lblSubPrice3.Enabled = False
            txtTab3SubPrice.Visible = False
        End If
        If udtRs.SalePriceAppON = 2 And tmpVchtype = 9 Then
            lblMainPrice3.Enabled = False
            txtTab3SalePrice.Visible = False
            lblAltPrice3.Enabled = False
            txtTab3AltPrice.Visible = False
            If ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_PartyItemWise = True Then
                lblSubPrice3.Enabled = True
                txtTab3SubPrice.Visible = True
            Else
                lblSubPrice3.Enabled = False
                txtTab3SubPrice.Visible = False
            End If
        End If

        ' Voucher type 2 follows the same pattern with PurPriceAppON and the purchase price mode;
        ' for any other voucher type only the unit checks apply.
        If udtRs.PurPriceAppON = 0 And tmpVchtype = 2 Then
            If ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_PartyItemWise = True Then
                lblMainPrice3.Enabled = True
                txtTab3SalePrice.Visible = True
            Else
                lblMainPrice3.Enabled = False
                txtTab3SalePrice.Visible = False
            End If
            lblAltPrice3.Enabled = False
            txtTab3AltPrice.Visible = False
            lblSubPrice3.Enabled = False
            txtTab3SubPrice.Visible = False
        End If
        If udtRs.PurPriceAppON = 1 And tmpVchtype = 2 Then
            lblMainPrice3.Enabled = False
            txtTab3SalePrice.Visible = False
            If ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_PartyItemWise = True Then
                lblAltPrice3.Enabled = True
                txtTab3AltPrice.Visible = True
            Else
                lblAltPrice3.Enabled = False
                txtTab3AltPrice.Visible = False
            End If
            lblSubPrice3.Enabled = False
            txtTab3SubPrice.Visible = False
        End If
        If udtRs.PurPriceAppON = 2 And tmpVchtype = 2 Then
            lblMainPrice3.Enabled = False
            txtTab3SalePrice.Visible = False
            lblAltPrice3.Enabled = False
            txtTab3AltPrice.Visible = False
            If ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_PartyItemWise = True Then
                lblSubPrice3.Enabled = True
                txtTab3SubPrice.Visible = True
            Else
                lblSubPrice3.Enabled = False
                txtTab3SubPrice.Visible = False
            End If
        End If


        ' This is the same filter as the party handler, with the item and party conditions in the
        ' other order.
        rsTnm1 = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab3Date.TextBox1.Text, False)) & " and ItemCode = " & C_MS.MasterName2Code(txtTab3Items.TextBox1.Text, 6, 0) & "  and PartyGrp = " & C_MS.MasterName2Code(txtTab3Party.TextBox1.Text, 1, 0) & " and VchType = " & tmpVchtype & " and Type =3 ", 0)
        Dim tmpI As Integer
        tmpI = 0

        ' The boxes are zeroed first, so an item with no stored row shows zeros rather than the
        ' previous item's values.
        txtTab3MRP.TextBox1.Text = "0.00"
        txtTab3SalePrice.TextBox1.Text = "0.00"
        txtTab3AltPrice.TextBox1.Text = "0.00"
        txtTab3SubPrice.TextBox1.Text = "0.00"
        txtTab3Discount.TextBox1.Text = "0+0+0+0+0"
        txtTab3Markup.TextBox1.Text = "0+0+0+0+0"
        txtTab3Notional.TextBox1.Text = "0.00"

        ' Each row overwrites the boxes, so when several rows match, the last one read is what
        ' remains.
        Do While rsTnm1.EOF = False

            txtTab3MRP.TextBox1.Text = KPCurrencyFormat(rsTnm1.Fields("MRP").Value, 2)
            txtTab3SalePrice.TextBox1.Text = KPCurrencyFormat(rsTnm1.Fields("SalePrice").Value, 2)
            txtTab3AltPrice.TextBox1.Text = KPCurrencyFormat(rsTnm1.Fields("AltPrice").Value, 2)
            txtTab3SubPrice.TextBox1.Text = KPCurrencyFormat(rsTnm1.Fields("SubPrice").Value, 2)
            txtTab3Discount.TextBox1.Text = rsTnm1.Fields("CompDiscount").Value
            txtTab3Markup.TextBox1.Text = rsTnm1.Fields("CompMarkup").Value
            txtTab3Notional.TextBox1.Text = KPCurrencyFormat(rsTnm1.Fields("Notional").Value, 2)

            tmpI = tmpI + 1
            rsTnm1.MoveNext()
        Loop

        ' Any box hidden by the rules above is forced back to zero after loading, so a price
        ' stored for an unused basis does not sit in a hidden field.
        If txtTab3MRP.Visible = False Then
            txtTab3MRP.TextBox1.Text = "0.00"
        End If
        If txtTab3SalePrice.Visible = False Then
            txtTab3SalePrice.TextBox1.Text = "0.00"
        End If
        If txtTab3AltPrice.Visible = False Then
            txtTab3AltPrice.TextBox1.Text = "0.00"
        End If
        If txtTab3SubPrice.Visible = False Then
            txtTab3SubPrice.TextBox1.Text = "0.00"
        End If

    End Sub

End Class
