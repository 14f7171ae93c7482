' Fills a voucher grid row from stock recorded per parameter combination, drives the
' parameter-adjust search box and manages three voucher pictures. SetParameterInfo converts
' predefined parameter names to coded values, sums matching ItemParameterDetails rows, then fills
' or caps the row's quantities from that sum. It copies prices from one matching row and reruns
' the grid calculations. The txtParaAdjust key handlers keep RefListParaAdjust's selection in step
' with what is typed. A right-click picks a file for the first picture, LoadCompleted stores
' loaded pictures in the series image folder under the voucher number, and a double-click opens
' the shared viewer form.
Imports GALRAZO
Imports System.Math
Imports GALRAZO.InventryVoucherUDT
Imports System.Drawing.Bitmap
Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D
Imports CybeVia.VchForConfiguration
Imports System.Drawing.Printing
Imports System.Drawing.BitmapData
Imports CybeVia.ControlDesigns
Imports CybeVia.frmPayLoan
Imports CybeVia.KPListBox

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True only when matching stock with a non-null total and a row with positive mainQty
    ''' exist and the quantity check passes; otherwise it stays False and the row is left unchanged.
    ''' The parameters are ByVal, so the coding and quote doubling below do not reach the caller's
    ''' strings.
    ''' </summary>
    Private Function SetParameterInfo(ByVal rowIndex As Integer, ByVal Para1 As String, ByVal Para2 As String, ByVal Para3 As String, ByVal Para4 As String, ByVal Para5 As String, ByVal ItemGrpCode As Int64, Optional ByVal BCN As String = "") As Boolean
        SetParameterInfo = False
        Dim ItemGrpMas As MasterStuctures.udtMasterItemGrp
        Dim rsTmp As ADODB.Recordset
        Dim rsTmpDocPara As ADODB.Recordset
        Dim intCtr As Integer
        Dim tmpParaArray(5) As String


        ItemGrpMas = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)

        ' A group whose ParameterConfigType is 0 uses the configuration stored under code -1
        ' instead of its own, and that same -1 is passed to the name-to-code lookups below.
        If ItemGrpMas.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        Else

        End If
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

        ' Only the first ConfigParam.SrNo parameters are examined. Each parameter marked
        ' predefined has its name replaced by "@#@#@#" plus its code, so the query compares
        ' against that coded form. Because intCtr differs on each pass, each pass can rewrite at
        ' most one parameter.
        For intCtr = 0 To ConfigParam.SrNo - 1
            If intCtr = 0 And ConfigParam.Predefine1 = 1 Then
                Para1 = "@#@#@#" & C_MS.MasterParaName2Code(Para1, 1, 0, ItemGrpCode)
            Else
                If intCtr = 1 And ConfigParam.Predefine2 = 1 Then
                    Para2 = "@#@#@#" & C_MS.MasterParaName2Code(Para2, 2, 0, ItemGrpCode)
                Else
                    If intCtr = 2 And ConfigParam.Predefine3 = 1 Then
                        Para3 = "@#@#@#" & C_MS.MasterParaName2Code(Para3, 3, 0, ItemGrpCode)
                    Else
                        If intCtr = 3 And ConfigParam.Predefine4 = 1 Then
                            Para4 = "@#@#@#" & C_MS.MasterParaName2Code(Para4, 4, 0, ItemGrpCode)
                        Else
                            If intCtr = 4 And ConfigParam.Predefine5 = 1 Then
                                Para5 = "@#@#@#" & C_MS.MasterParaName2Code(Para5, 5, 0, ItemGrpCode)
                            End If
                        End If
                    End If
                End If
            End If
        Next
        rsTmpDocPara = New ADODB.Recordset
        rsTmp = New ADODB.Recordset
        ' Doubling each single quote keeps an apostrophe in a value from ending the quoted SQL
        ' literal built below.
        Para1 = Replace(Para1, "'", "''")
        Para2 = Replace(Para2, "'", "''")
        Para3 = Replace(Para3, "'", "''")
        Para4 = Replace(Para4, "'", "''")
        Para5 = Replace(Para5, "'", "''")
        BCN = Replace(BCN, "'", "''")
        ' With no BCN, stock is totalled over every row for the five parameters; with a BCN, only
        ' that BCN counts. rsTmpDocPara holds the totals and rsTmp holds one row with positive
        ' mainQty, which supplies the BCN and prices.
        If Len(BCN) = 0 Then
            rsTmpDocPara = C_EQ.RunSqlQueryReturn(" select sum(mainQty) as TmpMainQty,sum(AltQty) as TmpAltQty,sum(SubQty) as TmpSubQty " & _
            " from ItemParameterDetails where   Para1='" & Para1 & "' and Para2='" & Para2 & "' and Para3='" & Para3 & "' and Para4='" & Para4 & "' and Para5 ='" & Para5 & "' ", 1)
            rsTmp = C_EQ.RunSqlQueryReturn(" select top 1 *  from ItemParameterDetails where  Para1='" & Para1 & "' and Para2='" & Para2 & "' and Para3='" & Para3 & "' and Para4='" & Para4 & "' and Para5 ='" & Para5 & "' and mainQty > 0", 1)
        Else
            rsTmpDocPara = C_EQ.RunSqlQueryReturn(" select sum(mainQty) as TmpMainQty,sum(AltQty) as TmpAltQty,sum(SubQty) as TmpSubQty" & _
            " from ItemParameterDetails where  Para1='" & Para1 & "' and Para2='" & Para2 & "' and Para3='" & Para3 & "' and Para4='" & Para4 & "' and Para5 ='" & Para5 & "' and BCN ='" & BCN & "' ", 1)
            rsTmp = C_EQ.RunSqlQueryReturn(" select top 1 * from ItemParameterDetails where  Para1='" & Para1 & "' and Para2='" & Para2 & "' and Para3='" & Para3 & "' and Para4='" & Para4 & "' and Para5 ='" & Para5 & "' and BCN ='" & BCN & "' and mainQty > 0", 1)
        End If
        ' SUM over no matching rows returns NULL, so the IsDBNull test also covers the no-match
        ' case. Not rsTmp.EOF makes sure a priced row exists before its fields are read.
        If rsTmpDocPara.RecordCount > 0 AndAlso Not IsDBNull(rsTmpDocPara.Fields("TmpMainQty").Value) AndAlso Not rsTmp.EOF Then
            ' A non-zero entered quantity above the available total raises the warning. For
            ' example, 12 entered against a total of 10 shows the message. YesNoClick is reset
            ' first, so the function exits with False unless the dialog sets it to something other
            ' than 0 or 27.
            If CDbl(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Qty).Value) <> 0 And CDbl(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Qty).Value) > CDbl(rsTmpDocPara.Fields("TmpMainQty").Value) Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Parameter qty. and opening qty. are not matching."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    KpGridW1.Focus()
                    Exit Function
                End If
            End If
            ' The result is set before the cells are written, so every path past the quantity
            ' check reports success.
            SetParameterInfo = True
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = rsTmp.Fields("BCN").Value
            ' A zero quantity means none was entered, so the full available total and its
            ' alternate and sub-unit totals are taken. This branch is reached only after the
            ' dialog sets YesNoClick to a value other than 0 or 27.
            If CDbl(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Qty).Value) = 0 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Qty).Value = KPQuantityFormat(rsTmpDocPara.Fields("TmpMainQty").Value, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(rsTmpDocPara.Fields("TmpMainQty").Value, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(rsTmpDocPara.Fields("TmpAltQty").Value, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(rsTmpDocPara.Fields("TmpSubQty").Value, ConfInventoryVij.SubUnitDecimal)
            ElseIf CDbl(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Qty).Value) > rsTmpDocPara.Fields("TmpMainQty").Value Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Qty).Value = KPQuantityFormat(rsTmpDocPara.Fields("TmpMainQty").Value, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(rsTmpDocPara.Fields("TmpMainQty").Value, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(rsTmpDocPara.Fields("TmpAltQty").Value, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(rsTmpDocPara.Fields("TmpSubQty").Value, ConfInventoryVij.SubUnitDecimal)
            End If
            ' These defaults come from the matching row. ParameterPriceLst 0, 1 or 2 then
            ' overwrites them with SalePrice1, 2 or 3. A value of 3, or any other value, keeps
            ' these row prices.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rsTmp.Fields("MainPrice").Value, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(rsTmp.Fields("AltPrice").Value, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(rsTmp.Fields("SubPrice").Value, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rsTmp.Fields("ListPrice").Value, ConfInventoryVij.ItemPriceDecimal)
            If vchData.ParameterPriceLst = 0 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice1").Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice1").Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice1").Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice1").Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rsTmp.Fields("ListPrice").Value, ConfInventoryVij.ItemPriceDecimal)
                ' The recalculation runs on the grid's current row, as do the steps from the
                ' unit-conversion check onward, so rowIndex is expected to be the current row. The
                ' net price is written again after the recalculation, so the chosen sale price
                ' replaces whatever the calculation produced.
                GridCellEditCalculate(Me.GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice1").Value, ConfInventoryVij.ItemPriceDecimal)
            End If
            If vchData.ParameterPriceLst = 1 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice2").Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice2").Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice2").Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice2").Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rsTmp.Fields("ListPrice").Value, ConfInventoryVij.ItemPriceDecimal)
                GridCellEditCalculate(Me.GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice2").Value, ConfInventoryVij.ItemPriceDecimal)
            End If
            If vchData.ParameterPriceLst = 2 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice3").Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice3").Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice3").Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice3").Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rsTmp.Fields("ListPrice").Value, ConfInventoryVij.ItemPriceDecimal)
                GridCellEditCalculate(Me.GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice3").Value, ConfInventoryVij.ItemPriceDecimal)
            End If
            If vchData.ParameterPriceLst = 3 Then
            End If
            ' When the alternate conversion reads "Alt/Main" or "Main/Alt" and the alternate list
            ' price is positive, the net price per main unit is derived from the alternate
            ' pricing. For example, an alternate price of 50 with alternate quantity 24 and
            ' quantity 2 gives 50 × 24 / 2 = 600.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
            End If
            ' The net amount is net price times quantity, rounded to the currency decimals.
            ' Continuing the example, 600 × 2 gives 1200.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
            ' The all-unit list price mirrors the final net price, and the after-discount price
            ' takes the main-unit list price. A final recalculation from the SubQty column then
            ' settles the dependent cells.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
            GridCellEditCalculate(Me.GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
        End If

    End Function


    ''' <summary>
    ''' Enter is ignored here because KeyDown handles it. A caret at position 0 clears the box so
    ''' typing starts a new search. FindString does a case-insensitive prefix match and returns -1
    ''' when nothing matches. In that case KeyChar is blanked, so the text can only grow along an
    ''' existing list item.
    ''' </summary>
    Private Sub txtParaAdjust_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtParaAdjust.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If
        If txtParaAdjust.SelectionStart = 0 Then
            txtParaAdjust.Text = ""
        End If
        If e.KeyChar <> vbBack Then
            RefListParaAdjust.SelectedIndex = RefListParaAdjust.FindString(txtParaAdjust.Text & e.KeyChar)
            If RefListParaAdjust.SelectedIndex = -1 Then e.KeyChar = ""
        Else
            ' Backspace reselects using the text as it stands before the deletion is applied.
            RefListParaAdjust.SelectedIndex = RefListParaAdjust.FindString(txtParaAdjust.Text)
        End If
    End Sub

    Private Sub txtParaAdjust_TextChanged(sender As Object, e As EventArgs) Handles txtParaAdjust.TextChanged

    End Sub

    ''' <summary>
    ''' As in frmInventryVch: Up and Down move through the parameter list while typing; Enter takes
    ''' the selected line as a double-click on the list does.
    ''' </summary>
    Private Sub txtParaAdjust_KeyDown(sender As Object, e As KeyEventArgs) Handles txtParaAdjust.KeyDown
        ' The bounds checks stop at the first and last items, and e.Handled keeps Up and Down from
        ' also moving the caret. Enter with no selection (index -1) does nothing.
        If e.KeyCode = Keys.Up And RefListParaAdjust.SelectedIndex > 0 Then RefListParaAdjust.SelectedIndex -= 1 : e.Handled = True
        If e.KeyCode = Keys.Down And RefListParaAdjust.SelectedIndex < RefListParaAdjust.Items.Count - 1 Then RefListParaAdjust.SelectedIndex += 1 : e.Handled = True
        If e.KeyCode = Keys.Enter And RefListParaAdjust.SelectedIndex >= 0 Then RefListParaAdjust_DoubleClick(sender, e)
    End Sub

    Private Sub txtParaOpen_Load(sender As Object, e As EventArgs) Handles txtParaOpen.Load

    End Sub

    Private Sub txtItemBarcode_Load(sender As Object, e As EventArgs) Handles txtItemBarcode.Load

    End Sub

    ''' <summary>
    ''' The picture and its path go to the shared viewer, which opens modally. Disposing the default
    ''' instance afterwards means the next double-click gets a fresh form; the other two pictures
    ''' repeat this pattern.
    ''' </summary>
    Private Sub VchImage2_DoubleClick(sender As Object, e As EventArgs) Handles VchImage2.DoubleClick
        frmImageView.ImageView.Image = VchImage2.Image
        frmImageView.tmpImagePath = VchImage2.ImageLocation
        frmImageView.ShowDialog(Me)
        frmImageView.Dispose()
    End Sub

    Private Sub VchImage3_DoubleClick(sender As Object, e As EventArgs) Handles VchImage3.DoubleClick
        frmImageView.ImageView.Image = VchImage3.Image
        frmImageView.tmpImagePath = VchImage3.ImageLocation
        frmImageView.ShowDialog(Me)
        frmImageView.Dispose()
    End Sub

    Private Sub VchImage1_DoubleClick(sender As Object, e As EventArgs) Handles VchImage1.DoubleClick
        frmImageView.ImageView.Image = VchImage1.Image
        frmImageView.tmpImagePath = VchImage1.ImageLocation
        frmImageView.ShowDialog(Me)
        frmImageView.Dispose()
    End Sub

    ''' <summary>
    ''' A picture picked by right-click is kept in the series' image folder as "vch no.jpg". A
    ''' picture already loaded from there is not written again.
    ''' </summary>
    Private Sub VchImage1_LoadCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs) Handles VchImage1.LoadCompleted, VchImage2.LoadCompleted, VchImage3.LoadCompleted
        Dim Pic As PictureBox = CType(sender, PictureBox)
        ' The folder depends on which picture box raised the event, and the file is named after
        ' the voucher number. For example, folder "X" and voucher 15 give "X\15.jpg".
        Dim Target As String = IIf(Pic Is VchImage1, VchSer.udtConfigImageInfo.Image1, IIf(Pic Is VchImage2, VchSer.udtConfigImageInfo.Image2, VchSer.udtConfigImageInfo.Image3)) & "\" & txtVchNo.TextBox1.Text & ".jpg"
        ' A failed load writes nothing. Comparing against Target stops a picture shown from its
        ' stored file from being saved over itself.
        If e.Error Is Nothing And Pic.ImageLocation <> Target Then Pic.Image.Save(Target)
    End Sub

    ''' <summary>
    ''' Only the first picture offers right-click selection.
    ''' </summary>
    Private Sub VchImage1_MouseClick(sender As Object, e As MouseEventArgs) Handles VchImage1.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then

            Dim fd As OpenFileDialog = New OpenFileDialog()

            fd.Title = "Choose a Profile Photo"
            fd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
            fd.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif;*.pdf)|" & "*.jpg;*.jpeg;*.png;*.bmp;*.gif;*.pdf"
            fd.FilterIndex = 2
            fd.RestoreDirectory = True

            If fd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Mid from Len-2 takes the last three characters, so "scan.PDF" becomes "pdf". A
                ' PDF cannot be shown, so the box gets a PDF icon and the file is copied into the
                ' first picture's folder as the voucher number with a .pdf extension.
                If LCase(Mid(fd.FileName, Len(fd.FileName) - 2)) = "pdf" Then
                    VchImage1.Image = My.Resources.pdf
                    FileCopy(fd.FileName, VchSer.udtConfigImageInfo.Image1 + "\" + txtVchNo.TextBox1.Text + ".pdf")
                Else
                    ' Other files are loaded by path. Once LoadCompleted is raised, the handler
                    ' above copies the picture into the series folder.
                    VchImage1.ImageLocation = fd.FileName
                End If

            End If

        End If
    End Sub

End Class
