' Handles two grid events on the item purchase parameter form. Leaving a grid cell refreshes the
' item picture and fills a label with the last recorded prices for the current row's parameter
' combination. A valid date from the date editor is written into the grid; a row not yet filled
' then gets its quantities, prices and date, the grid is recalculated and focus moves on. Both
' handlers work on KpGridW1.Grid.CurrentRow and read form fields such as firstActive, ItemCode,
' ItemGrpCode and the master price values. The date handler holds vvalidDate True while it writes
' to the grid and clears it before recalculating.
Imports System.Math
Imports System.Threading.Thread
Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form

    Private Sub KpGridW1_RowCol_CellLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.RowCol_CellLeave
        ' Nothing runs, not even the image refresh, until firstActive is True.
        If firstActive = False Then Exit Sub

        ' The barcode image uses the auto barcode column when it is visible, else the manual
        ' barcode column. The file is BarcodeImagePath plus "\" plus the cell value plus ".jpg";
        ' for example, a barcode ABC1 loads ABC1.jpg from that folder.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                ' An empty barcode shows the built-in placeholder image instead of trying a file.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    ' Any load failure, such as a missing file or one that is not an image, falls
                    ' back to the placeholder rather than stopping the handler.
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            Else
                ' The auto barcode column is hidden here, so the manually entered barcode names
                ' the image file.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If

        ' This block runs after the barcode block, so when both options are on, the parameter
        ' image replaces the barcode image. PNoImage picks which of the five parameter columns
        ' names the file. Any other PNoImage value leaves the image as set above. Parameter images
        ' are also read from BarcodeImagePath.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then
            If PNoImage = 1 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 2 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 3 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 4 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 5 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If
        ' Row 0, an empty grid and a single-column grid all stop here, so the stock label and
        ' price lookup below are skipped for them.
        If IsNothing(KpGridW1.Grid.CurrentCell) = True Then Exit Sub
        If KpGridW1.Grid.CurrentRow.Index = 0 Then Exit Sub
        If (KpGridW1.Grid.RowCount = 0) Or (KpGridW1.Grid.ColumnCount = 1) Then Exit Sub
        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_Param1).Visible) = 0 Then Exit Sub

        If firstActive = False Then Exit Sub

        If (KpGridW1.Grid.RowCount = 0) Or (KpGridW1.Grid.ColumnCount = 1) Then Exit Sub
        ' The stock label is refreshed before the parameter check, so it updates even when Param1
        ' is empty and the price lookup is skipped.
        lblCurrentStk()

        ' The array has indices 0 to 5, but only 0 to 4 go into the query. Slots past
        ' ConfigParam.SrNo stay Nothing, and the concatenation below turns them into empty text,
        ' so those columns are matched against ''.
        Dim ParamCode(5) As String
        ' The parameter configuration for the item group is reloaded on every cell leave, so
        ' configuration changes take effect without reopening the form.
        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
        ' With no Param1 the method returns before lblLastMRP is cleared, so the label keeps the
        ' previous row's prices.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = Nothing Then Exit Sub
        ' A predefined parameter is stored as the marker "@#@#@#" followed by the master code
        ' looked up from the cell text; a free parameter is stored as typed. Example: SrNo 2,
        ' Predefine1 1, Predefine2 0 gives slot 0 as marker plus code, slot 1 as the raw Param2
        ' text, and slots 2 to 4 empty.
        For n = 0 To ConfigParam.SrNo - 1
            If n = 0 And ConfigParam.Predefine1 = 1 Then
                ParamCode(n) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
            ElseIf n = 1 And ConfigParam.Predefine2 = 1 Then
                ParamCode(n) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)
            ElseIf n = 2 And ConfigParam.Predefine3 = 1 Then
                ParamCode(n) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)
            ElseIf n = 3 And ConfigParam.Predefine4 = 1 Then
                ParamCode(n) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)
            ElseIf n = 4 And ConfigParam.Predefine5 = 1 Then
                ParamCode(n) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
            Else
                If n = 0 Then
                    ParamCode(n) = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value
                ElseIf n = 1 Then
                    ParamCode(n) = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value
                ElseIf n = 2 Then
                    ParamCode(n) = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value
                ElseIf n = 3 Then
                    ParamCode(n) = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value
                ElseIf n = 4 Then
                    ParamCode(n) = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value
                End If
            End If
        Next
        ' The label is cleared first, so a combination with no earlier record shows nothing.
        lblLastMRP.Text = ""
        Dim Rs1 As New ADODB.Recordset
        Dim sqlstring1 As String
        ' All three keys sort desc, so top 1 returns the latest row. Single quotes are doubled so
        ' parameter text cannot end the literal.
        sqlstring1 = "select top 1 para1,para2,para3,para4,para5,saleprice1,saleprice2,saleprice3,v4 from itemparameterdetails where itemcode=" & ItemCode & " and vchtype in (0,2)  " & _
            " and para1='" & Replace(ParamCode(0), "'", "''") & "' " & _
            " and para2='" & Replace(ParamCode(1), "'", "''") & "' " & _
            " and para3='" & Replace(ParamCode(2), "'", "''") & "' " & _
            " and para4='" & Replace(ParamCode(3), "'", "''") & "' " & _
            " and para5='" & Replace(ParamCode(4), "'", "''") & "' " & _
            " order by dated desc,vchcode  desc,srno  desc"
        Rs1 = GlobalConstant.C_EQ.RunSqlQueryReturn(sqlstring1, 1)
        ' With no matching record the label stays blank.
        If Rs1.RecordCount > 0 Then
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
                ' NumberofPriceFld sets how many sale prices are shown, from 1 to 3, each
                ' formatted to two decimals. Any other value adds no sale price text.
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                    lblLastMRP.Text = "Sale Price 1 : " & GlobalConstant.KPCurrencyFormat(Rs1.Fields("saleprice1").Value, 2)
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                    lblLastMRP.Text = "Sale Price 1 : " & GlobalConstant.KPCurrencyFormat(Rs1.Fields("saleprice1").Value, 2)
                    lblLastMRP.Text = lblLastMRP.Text & " ; Sale Price 2 : " & GlobalConstant.KPCurrencyFormat(Rs1.Fields("saleprice2").Value, 2)
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                    lblLastMRP.Text = "Sale Price 1 : " & GlobalConstant.KPCurrencyFormat(Rs1.Fields("saleprice1").Value, 2)
                    lblLastMRP.Text = lblLastMRP.Text & " ; Sale Price 2 : " & GlobalConstant.KPCurrencyFormat(Rs1.Fields("saleprice2").Value, 2)
                    lblLastMRP.Text = lblLastMRP.Text & " ; Sale Price 3 : " & GlobalConstant.KPCurrencyFormat(Rs1.Fields("saleprice3").Value, 2)
                End If
            End If
            ' The purchase price is appended after any sale prices. A NULL v4 is shown as a
            ' formatted zero.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt = True Then
                If IsDBNull(Rs1.Fields("v4").Value) = False Then
                    lblLastMRP.Text = lblLastMRP.Text & " ; Purchase Price : " & GlobalConstant.KPCurrencyFormat(Rs1.Fields("v4").Value, 2)
                Else
                    lblLastMRP.Text = lblLastMRP.Text & " ; Purchase Price : " & GlobalConstant.KPCurrencyFormat(0, 2)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Does its work only when InValidEntry is True and errString is "Error_1"; every other call
    ''' just resets vvalidDate.
    ''' </summary>
    Private Sub txtDate_Text_Validvij(ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtDate.Text_Validvij
        If InValidEntry = True And errString = "Error_1" Then
            vvalidDate = True
            Dim tmpColumnCount As Integer
            ' The target column defaults to the current one and stays that way if no later column
            ' is visible.
            tmpColumnCount = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim i As Integer
            ' The scan stops at the first visible column to the right. The loop variable i keeps
            ' that index and is used again in the navigation step below.
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    tmpColumnCount = i
                    Exit For
                End If
            Next

            ' The editor is hidden before its text is copied into the grid cell.
            txtDate.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' The date is stored exactly as typed in the editor's text box.
            KpGridW1.Grid.CurrentCell.Value = txtDate.TextBox1.Text
            txtDate.Visible = False
            KpGridW1.Focus()
            ' DoEvents lets pending focus and cell messages run before the row is filled.
            Application.DoEvents()

            ' An empty main quantity marks a row that has not been filled yet. Only such a row is
            ' filled in, so changing the date on a filled row leaves its quantities and prices
            ' alone.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                ' A barcode is generated when the barcode column is visible and empty; otherwise
                ' one is generated when the batch column is visible and empty. Both calls use
                ' tmpPrefix and tmpLength.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                    AutugenrateBCN(tmpPrefix, tmpLength)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Visible = True Then
                    AutugenrateBCN(tmpPrefix, tmpLength)
                End If
                ' Each quantity is the form total minus the value in its label, or zero when the
                ' total is zero. Example: MainQty 10 and lblMainQty "4" give 6, formatted with
                ' QtyDecimal. CDbl throws if the label text is not numeric.
                If MainQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(CStr(0), GlobalConstant.ConfInventoryVij.QtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(CStr(MainQty - CDbl(lblMainQty.Text)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                If AltQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(CStr(0), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(CStr(AltQty - CDbl(lblAltQty.Text)), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                End If
                If SubQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(0), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(SubQty - CDbl(lblSubQty.Text)), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If

                ' All three sale price columns get the same master sale price, and the MRP column
                ' gets the master MRP, each to two decimals.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(tmpMasterMrp, 2)
                ' The date column is set from the form's Dated as dd-MM-yyyy. If the edited cell
                ' is that column, this replaces the text written above for a new row.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Me.Dated, "dd-MM-yyyy")
            End If
            ' The flag is cleared before RecalculateGrid, so the recalculation runs in the normal
            ' state.
            vvalidDate = False
            RecalculateGrid()
            ' And binds tighter than Or, so this reads (column differs from the target and is not
            ' 85) or the target is past 85. Focus then moves to column i, where the scan stopped.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColumnCount And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpColumnCount > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = tmpColumnCount And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then

            ElseIf KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            Else

                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(1)
                KpGridW1.Focus()

            End If

        Else
            ' A call that is not a valid "Error_1" entry only clears the flag and leaves the grid
            ' unchanged.
            vvalidDate = False
        End If
    End Sub

End Class
