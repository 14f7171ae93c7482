' Part of the inventory voucher form: it fills a grid row from stored item-parameter stock, runs a
' type-ahead parameter list, and manages three voucher pictures. SetParameterInfo turns parameter
' names into stored codes and sums the matching ItemParameterDetails rows. It checks the row's
' quantity against that sum, then writes quantity, unit prices, net price and amount into the grid
' and calls the grid recalculation routines. The parameter text box searches and steps through
' RefListParaAdjust, and Enter hands off to the list's double-click handler. A right-click on the
' first picture copies a PDF or loads a picture that LoadCompleted then saves as a JPEG;
' double-clicks open frmImageView.
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.ConfigurationInfo
Imports BarcodeLib
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util
Imports System.Drawing


Imports GALRAZO
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL string literal; for
    ''' example O'Neil becomes O''Neil, which the database reads back as O'Neil. Every literal that
    ''' SetParameterInfo builds passes through here.
    ''' </summary>
    Private Function EscapeSqlLiteral(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Returns True only when stock rows match and one of them has a positive main quantity, so the
    ''' row gets filled. It returns False when nothing matches or when the quantity warning stops
    ''' the fill. BCN, when not empty, adds a match on that column to both queries.
    ''' </summary>
    Private Function SetParameterInfo(ByVal rowIndex As Integer, ByVal Para1 As String, ByVal Para2 As String, ByVal Para3 As String, ByVal Para4 As String, ByVal Para5 As String, ByVal ItemGrpCode As Long, Optional ByVal BCN As String = "") As Boolean
        Dim Para(5) As String
        Dim _udtMasterItemGrp As MasterStuctures.udtMasterItemGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
        Dim rsParaTmp As ADODB.Recordset
        Dim rsPara As ADODB.Recordset
        Dim I As Integer

        SetParameterInfo = False
        ' A group whose ParameterConfigType is 0 is handled with the code -1 instead of its own
        ' code, both for loading the configuration and for the name-to-code lookups below.
        If _udtMasterItemGrp.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        End If
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        ' Only the first SrNo parameters are looked at, and a parameter is rewritten only when its
        ' Predefine flag is 1. It then becomes the "@#@#@#" marker followed by the code
        ' MasterParaName2Code returns, which is what the queries compare against. Other parameters
        ' stay as passed in.
        For I = 0 To ConfigParam.SrNo - 1
            If I = 0 And ConfigParam.Predefine1 = 1 Then
                Para1 = "@#@#@#" & C_MS.MasterParaName2Code(Para1, 1, 0, ItemGrpCode)
            ElseIf I = 1 And ConfigParam.Predefine2 = 1 Then
                Para2 = "@#@#@#" & C_MS.MasterParaName2Code(Para2, 2, 0, ItemGrpCode)
            ElseIf I = 2 And ConfigParam.Predefine3 = 1 Then
                Para3 = "@#@#@#" & C_MS.MasterParaName2Code(Para3, 3, 0, ItemGrpCode)
            ElseIf I = 3 And ConfigParam.Predefine4 = 1 Then
                Para4 = "@#@#@#" & C_MS.MasterParaName2Code(Para4, 4, 0, ItemGrpCode)
            ElseIf I = 4 And ConfigParam.Predefine5 = 1 Then
                Para5 = "@#@#@#" & C_MS.MasterParaName2Code(Para5, 5, 0, ItemGrpCode)
            End If
        Next

        ' These empty recordsets are replaced by the query results below.
        rsParaTmp = New ADODB.Recordset
        rsPara = New ADODB.Recordset

        ' Without a BCN the sums cover every row with the same five parameters; with one, only
        ' that BCN's rows count. The second query in each pair fetches one row with a positive
        ' main quantity to supply BCN and prices.
        If Len(BCN) = 0 Then
            rsParaTmp = C_EQ.RunSqlQueryReturn(" select sum(mainQty) as TmpMainQty,sum(AltQty) as TmpAltQty,sum(SubQty) as TmpSubQty  from ItemParameterDetails where   Para1='" & EscapeSqlLiteral(Para1) & "' and Para2='" & EscapeSqlLiteral(Para2) & "' and Para3='" & EscapeSqlLiteral(Para3) & "' and Para4='" & EscapeSqlLiteral(Para4) & "' and Para5 ='" & EscapeSqlLiteral(Para5) & "' ", 1)
            rsPara = C_EQ.RunSqlQueryReturn(" select top 1 *  from ItemParameterDetails where  Para1='" & EscapeSqlLiteral(Para1) & "' and Para2='" & EscapeSqlLiteral(Para2) & "' and Para3='" & EscapeSqlLiteral(Para3) & "' and Para4='" & EscapeSqlLiteral(Para4) & "' and Para5 ='" & EscapeSqlLiteral(Para5) & "' and mainQty > 0", 1)
        Else
            rsParaTmp = C_EQ.RunSqlQueryReturn(" select sum(mainQty) as TmpMainQty,sum(AltQty) as TmpAltQty,sum(SubQty) as TmpSubQty from ItemParameterDetails where  Para1='" & EscapeSqlLiteral(Para1) & "' and Para2='" & EscapeSqlLiteral(Para2) & "' and Para3='" & EscapeSqlLiteral(Para3) & "' and Para4='" & EscapeSqlLiteral(Para4) & "' and Para5 ='" & EscapeSqlLiteral(Para5) & "' and BCN ='" & EscapeSqlLiteral(BCN) & "' ", 1)
            rsPara = C_EQ.RunSqlQueryReturn(" select top 1 * from ItemParameterDetails where  Para1='" & EscapeSqlLiteral(Para1) & "' and Para2='" & EscapeSqlLiteral(Para2) & "' and Para3='" & EscapeSqlLiteral(Para3) & "' and Para4='" & EscapeSqlLiteral(Para4) & "' and Para5 ='" & EscapeSqlLiteral(Para5) & "' and BCN ='" & EscapeSqlLiteral(BCN) & "' and mainQty > 0", 1)

        End If
        ' A SUM over no rows still returns one row whose value is NULL, so the IsDBNull test is
        ' what detects no match. rsPara.EOF additionally requires a matching row with stock above
        ' zero.
        If rsParaTmp.RecordCount > 0 AndAlso Not IsDBNull(rsParaTmp.Fields("TmpMainQty").Value) AndAlso Not rsPara.EOF Then
            ' A typed quantity larger than the stored total raises a warning; a quantity of 0
            ' skips the check and is filled from stock below. Example: typing 15 against a stored
            ' total of 12 shows the message.
            If CDbl(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Qty).Value) <> 0 And CDbl(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Qty).Value) > CDbl(rsParaTmp.Fields("TmpMainQty").Value) Then
                ' Resetting YesNoClick first means that, unless it changes while the dialog is
                ' open, the test after the dialog stops the fill. A value of 0 or 27 closes both
                ' recordsets and leaves the result False.
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Parameter qty. and opening qty. are not matching."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    KpGridW1.Focus()
                    rsParaTmp.Close()
                    rsPara.Close()
                    Exit Function
                End If
            End If
            ' From here on the function reports success.
            SetParameterInfo = True

            ' BCN comes from the first row with stock, even when the sums span rows with several
            ' BCN values.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = rsPara.Fields("BCN").Value
            ' Example: row quantity 0 with stored totals of 12 main, 1 alternate and 144 sub
            ' units; the four quantity cells receive those totals at their configured decimal
            ' places.
            If CDbl(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Qty).Value) = 0 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Qty).Value = KPQuantityFormat(rsParaTmp.Fields("TmpMainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(rsParaTmp.Fields("TmpMainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(rsParaTmp.Fields("TmpAltQty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(rsParaTmp.Fields("TmpSubQty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                ' Reached only when an over-large quantity got past the warning; the row is then
                ' cut down to the stored totals, so 15 typed against 12 stored becomes 12.
                If CDbl(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Qty).Value) > rsParaTmp.Fields("TmpMainQty").Value Then
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Qty).Value = KPQuantityFormat(rsParaTmp.Fields("TmpMainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(rsParaTmp.Fields("TmpMainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(rsParaTmp.Fields("TmpAltQty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(rsParaTmp.Fields("TmpSubQty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
            End If
            ' Default prices come from the stock row; the ParameterPriceLst blocks below may
            ' overwrite the unit list prices with one of the three sale prices.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rsPara.Fields("MainPrice").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(rsPara.Fields("AltPrice").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(rsPara.Fields("SubPrice").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rsPara.Fields("ListPrice").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            ' ParameterPriceLst values 0, 1 and 2 select SalePrice1, SalePrice2 and SalePrice3 for
            ' all three units; any other value keeps MainPrice, AltPrice and SubPrice. The net
            ' price is set to ListPrice before the recalculation, and whatever the recalculation
            ' writes there is then replaced by the chosen sale price.
            If vchData.ParameterPriceLst = 0 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rsPara.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rsPara.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(rsPara.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(rsPara.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rsPara.Fields("ListPrice").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ' The recalculation calls, and every step from the conversion check onward, work
                ' on the grid's current row, while the cells above use rowIndex. The two refer to
                ' the same row only when rowIndex is the current row.
                GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rsPara.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            If vchData.ParameterPriceLst = 1 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rsPara.Fields("SalePrice2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rsPara.Fields("SalePrice2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(rsPara.Fields("SalePrice2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(rsPara.Fields("SalePrice2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rsPara.Fields("ListPrice").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rsPara.Fields("SalePrice2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' Same sequence as the two blocks above, using SalePrice3.
            If vchData.ParameterPriceLst = 2 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rsPara.Fields("SalePrice3").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rsPara.Fields("SalePrice3").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(rsPara.Fields("SalePrice3").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(rsPara.Fields("SalePrice3").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rsPara.Fields("ListPrice").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rsPara.Fields("SalePrice3").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' When the conversion text reads "alt/main" or "main/alt" and the alternate-unit price
            ' is positive, the net price per main unit becomes ListPriceAU × AltQty ÷ Qty.
            ' Example: 10 per alternate unit, 24 alternate units and 2 main units give 120 per
            ' main unit. Both orders use the same formula.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' Net amount is net price times quantity at the currency's decimal places; with 120
            ' and 2 that gives 240.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            ' The all-unit list price takes the final net price, and the after-discount price
            ' takes the main-unit list price, before a last recalculation driven from the
            ' sub-quantity column.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
            GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)


        End If
        ' Also reached when nothing matched, leaving the result False.
        rsParaTmp.Close()
        rsPara.Close()

    End Function

    Private Sub txtParaAdjust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtParaAdjust.KeyPress
        ' Enter is left alone here because the KeyDown handler, which runs before KeyPress, has
        ' already acted on it.
        If Asc(e.KeyChar) = Keys.Enter Then
            Exit Sub
        End If
        ' With the caret at the start, a keystroke begins a new search instead of being inserted
        ' in front of the old text.
        If txtParaAdjust.SelectionStart = 0 Then
            txtParaAdjust.Text = ""
        End If
        ' The selection follows the text plus the new key. FindString matches the start of an item
        ' without regard to case and returns -1 when nothing matches, which clears the selection.
        ' A key that would leave no match is blanked, so the typed text keeps matching an item.
        If e.KeyChar <> vbBack Then
            RefListParaAdjust.SelectedIndex = RefListParaAdjust.FindString(txtParaAdjust.Text & e.KeyChar)
            If RefListParaAdjust.SelectedIndex = -1 Then
                e.KeyChar = ""
            End If
        Else
            ' For Backspace the search uses the text before the character is removed.
            RefListParaAdjust.SelectedIndex = RefListParaAdjust.FindString(txtParaAdjust.Text)
        End If
    End Sub

    Private Sub txtParaAdjust_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaAdjust.TextChanged
    End Sub

    ''' <summary>
    ''' Up and Down move through the parameter list while typing; Enter takes the selected line as
    ''' a double-click on the list does.
    ''' </summary>
    Private Sub txtParaAdjust_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaAdjust.KeyDown
        ' Up stops at the first item and Down at the last, so SelectedIndex never leaves the
        ' list's range.
        If e.KeyCode = Keys.Up And RefListParaAdjust.SelectedIndex > 0 Then RefListParaAdjust.SelectedIndex -= 1 : e.Handled = True
        If e.KeyCode = Keys.Down And RefListParaAdjust.SelectedIndex < RefListParaAdjust.Items.Count - 1 Then RefListParaAdjust.SelectedIndex += 1 : e.Handled = True
        ' Enter with nothing selected does nothing here; the KeyEventArgs is passed on as the
        ' double-click handler's EventArgs.
        If e.KeyCode = Keys.Enter And RefListParaAdjust.SelectedIndex >= 0 Then RefListParaAdjust_DoubleClick(sender, e)
    End Sub

    Private Sub txtParaOpen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaOpen.Load
    End Sub

    Private Sub txtItemBarcode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItemBarcode.Load
    End Sub

    Private Sub VchImage2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles VchImage2.DoubleClick
        ' The viewer gets both the image and its path before it is shown modally. Disposing the
        ' default form instance afterwards means the next double-click gets a new one.
        frmImageView.ImageView.Image = VchImage2.Image
        frmImageView.tmpImagePath = VchImage2.ImageLocation
        frmImageView.ShowDialog(Me)
        frmImageView.Dispose()
    End Sub

    Private Sub VchImage3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles VchImage3.DoubleClick
        ' Same steps as the other picture boxes, for the second picture.
        frmImageView.ImageView.Image = VchImage3.Image
        frmImageView.tmpImagePath = VchImage3.ImageLocation
        frmImageView.ShowDialog(Me)
        frmImageView.Dispose()
    End Sub

    Private Sub VchImage1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles VchImage1.DoubleClick
        frmImageView.ImageView.Image = VchImage1.Image
        frmImageView.tmpImagePath = VchImage1.ImageLocation
        frmImageView.ShowDialog(Me)
        frmImageView.Dispose()
    End Sub

    ''' <summary>
    ''' A picture picked by right-click is kept in the series' image folder as "vch no.jpg", next to
    ''' the ".pdf" copies the click handlers make. A picture already loaded from there is not
    ''' written again.
    ''' </summary>
    Private Sub VchImage1_LoadCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles VchImage1.LoadCompleted, VchImage2.LoadCompleted, VchImage3.LoadCompleted
        Dim Pic As PictureBox = CType(sender, PictureBox)
        ' The folder depends on which picture box raised the event: Image1, Image2 or Image3 of
        ' the series' image settings. The file name is the voucher number.
        Dim Target As String = IIf(Pic Is VchImage1, VchSer.udtConfigImageInfo.Image1, IIf(Pic Is VchImage2, VchSer.udtConfigImageInfo.Image2, VchSer.udtConfigImageInfo.Image3)) & "\" & txtVchNo.TextBox1.Text & ".jpg"
        ' Saving is skipped when loading failed, or when the picture was loaded from its own
        ' target path, so reopening a stored picture does not write it again.
        If e.Error Is Nothing And Pic.ImageLocation <> Target Then Pic.Image.Save(Target)
    End Sub

    Private Sub VchImage1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles VchImage1.MouseClick
        ' Only the right button opens the picker. This handler is wired to VchImage1 alone, so
        ' picked files always go to the Image1 folder.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim dlg As New OpenFileDialog

            dlg.Title = "Choose a Profile Photo"
            dlg.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
            dlg.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif;*.pdf)|*.jpg;*.jpeg;*.png;*.bmp;*.gif;*.pdf"
            dlg.FilterIndex = 2
            ' RestoreDirectory sets the process's current directory back to what it was once the
            ' dialog closes.
            dlg.RestoreDirectory = True

            ' The extension test on the chosen name decides between copying and loading. For
            ' example, scan.PDF ends in "PDF", which compares equal to "pdf", so it takes the copy
            ' branch.
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Only the last three characters are compared, and the comparison ignores
                ' case.
                If LCase(Mid(dlg.FileName, Len(dlg.FileName) - 2)) = "pdf" Then
                    ' A PDF cannot be displayed, so the box shows a stock PDF icon while the file
                    ' itself is copied into the Image1 folder under the voucher number.
                    VchImage1.Image = My.Resources.pdf
                    FileCopy(dlg.FileName, VchSer.udtConfigImageInfo.Image1 + "\" + txtVchNo.TextBox1.Text + ".pdf")
                Else
                    ' Setting ImageLocation loads the file; the LoadCompleted handler then stores
                    ' it as a JPEG in the series' folder.
                    VchImage1.ImageLocation = dlg.FileName

                End If

            End If

        End If

    End Sub


End Class
