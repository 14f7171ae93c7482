Partial Public Class frmInventryVch
    ' Enable Image of the series: as many voucher image slots open as its image setup asks (1 to 3), as the gate pass opens them.
    Private Sub SeriesVchImages()
        VchImage1.Enabled = VchSer.EnableImage And VchSer.udtConfigImageInfo.VchImage >= 1
        VchImage2.Enabled = VchSer.EnableImage And VchSer.udtConfigImageInfo.VchImage >= 2
        VchImage3.Enabled = VchSer.EnableImage And VchSer.udtConfigImageInfo.VchImage >= 3
    End Sub

    ' Auto Round off Final Amt. of the series: its round off setup's bill sundry (upper for an amount rounded up, lower for
    ' one rounded down) goes on the first free sundry row with the difference that makes the net amount a multiple of its
    ' nearest (1 when none), rounded always up, always down or to the nearer one; its Ask before round off asks first.
    Private Sub SeriesAutoRoundOff()
        If Not VchSer.AutoRoundOff Then Exit Sub
        With VchSer.udtVchudtVchRoundOffDetail
            Dim Nearest As Double = IIf(.RoundedNearest > 0, .RoundedNearest, 1)
            Dim Net As Double = Val(Replace(lblNetTotal.Text, ",", ""))
            Dim Rounded As Double = Math.Round(Net / Nearest, MidpointRounding.AwayFromZero) * Nearest
            If .RoundedMode = VchRoundedMode.RoundedUpper Then Rounded = Math.Ceiling(Math.Round(Net / Nearest, 6)) * Nearest
            If .RoundedMode = VchRoundedMode.RoundedLower Then Rounded = Math.Floor(Math.Round(Net / Nearest, 6)) * Nearest
            Dim Diff As Double = Math.Round(Rounded - Net, CInt(ConfDefaultInfoVij.CurrencyDecimalPlace))
            Dim BSCode As Double = IIf(Diff > 0, .RoundedUpper, .RoundedLower)
            If Diff = 0 Or BSCode = 0 Then Exit Sub
            If .RoundedAskBefore Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Round Off !"
                frmMsgYesNo.lblMsg.Text = "Round off the voucher amount to " & KPCurrencyFormat(Rounded, ConfDefaultInfoVij.CurrencyDecimalPlace) & " ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Then Exit Sub
            End If
            Dim Row As Integer = 0
            While Row < KpGridW2.Grid.RowCount - 1 AndAlso Len(KpGridW2.Grid.Rows(Row).Cells(GrdTag_BSName).Value) > 0
                Row += 1
            End While
            KpGridW2.Grid.Rows(Row).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(BSCode)
            KpGridW2.Grid.Rows(Row).Cells(GrdTag_BSAtRate).Value = Nothing
            KpGridW2.Grid.Rows(Row).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(Math.Abs(Diff), ConfDefaultInfoVij.CurrencyDecimalPlace)
            UpdateBSunRowSetting(Row, GrdTag_BSName, True)
        End With
    End Sub

    ' Zero Value Validation of the series: a line's quantity, price or amount entered as zero, where its setup forbids it,
    ' is refused with the item grid's message and the cell stays for another entry.
    Private Function SeriesZeroValue(ByVal c As Integer, ByVal Entered As Double) As Boolean
        If Not VchSer.ConfigZeroValidation Or Entered <> 0 Then Return False
        Dim Msg As String = ""
        With VchSer.udtConfigZeroValid
            If .ZeroItemMainQty And (c = GrdTag_Qty Or c = GrdTag_MainQty Or c = GrdTag_AltQty Or c = GrdTag_SubQty) Then Msg = "Qty Should Not Be Zero "
            If .ZeroItemMainPrice And (c = GrdTag_NetPriceAllUnit Or c = GrdTag_ListPriceAllUnit Or c = GrdTag_ListPriceMU) Then Msg = "Price Should Not Be Zero "
            If .ZeroItemMainAmount And c = GrdTag_NetAmt Then Msg = "Amount Should Not Be Zero "
        End With
        If Msg = "" Then Return False
        YesNoClick = 0
        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = "Invalid Data !"
        frmMsgOk.lblMsg.Text = Msg
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        KpGridW1.Focus()
        Return True
    End Function

    ' Prompt before saving the voucher of the series: the save goes on only when it is answered Yes.
    Private Function SeriesAskSave() As Boolean
        If Not VchSer.AskSaveVch Then Return True
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.Question
        frmMsgYesNo.lblTitle.Text = "Save !"
        frmMsgYesNo.lblMsg.Text = "Do you want to Save this Voucher ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        Return YesNoClick <> 0
    End Function
End Class
