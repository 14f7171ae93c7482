' A series opened for configuring shows its own numbering, from the Master1 columns its save (cmdSave_Click) writes and
' the voucher numbering reads; the lists go first and in this order, as each one's Text_Change resets the next.
Partial Public Class frmConfigVoucher
    Private Sub NumberingSeries_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles KpGroup2.VisibleChanged
        If Not KpGroup2.Visible Or SeriesTV.SelectedNode Is Nothing Then Exit Sub
        Dim Code As Long = GlobalConstant.C_MS.MasterSeriesIDName2Code(CStr(SeriesTV.SelectedNode.Tag), 21)
        If Code = 0 Then Exit Sub
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select V3, V4, V5, V6, V7, T1, T2, T3, T4, T40, V9, V10, V11, V12, V13 From Master1 Where Code = ?", 1, Code)
        If Rs.EOF Then Exit Sub
        SeriesListEntry(txtNumberType, Rs.Fields("V3").Value) : SeriesListEntry(txtDuplicateVch, Rs.Fields("V4").Value) : SeriesListEntry(txtBlankVchNum, Rs.Fields("V5").Value)
        SeriesListEntry(txtRenumFreq, Rs.Fields("V6").Value) : SeriesListEntry(txtEmbYear, Rs.Fields("V7").Value)
        txtYearSeparator.TextBox1.Text = Rs.Fields("T1").Value & "" : txtPrefix.TextBox1.Text = Rs.Fields("T2").Value & "" : txtSuffix.TextBox1.Text = Rs.Fields("T3").Value & ""
        txtWarningMsg.TextBox1.Text = Rs.Fields("T4").Value & "" : txtPaddChr.TextBox1.Text = Rs.Fields("T40").Value & ""
        ' The numbering starts a series with no starting number at 1 (GetVchNumber).
        txtStartingNo.TextBox1.Text = Math.Max(CLng(Val(Rs.Fields("V9").Value & "")), 1)
        txtEndNo.TextBox1.Text = CLng(Val(Rs.Fields("V10").Value & "")) : txtWarningLeft.TextBox1.Text = CLng(Val(Rs.Fields("V11").Value & ""))
        txtBookSize.TextBox1.Text = CLng(Val(Rs.Fields("V12").Value & "")) : txtTotalLen.TextBox1.Text = CLng(Val(Rs.Fields("V13").Value & ""))
        ' Specify Ending No., Maintain Book No. and Fix Len. show as on when the series keeps the ending number, book size and
        ' total length they ask for (the save keeps each only with its switch on).
        txtSpcEnding.TextBox1.Text = IIf(Val(Rs.Fields("V10").Value & "") > 0, "Y", "N") : txtMaintainBook.TextBox1.Text = IIf(Val(Rs.Fields("V12").Value & "") > 0, "Y", "N")
        txtFixLength.TextBox1.Text = IIf(Val(Rs.Fields("V13").Value & "") > 0, "Y", "N")
    End Sub

    Private Sub SeriesListEntry(ByVal Lst As KPListDefault, ByVal Index As Object)
        Dim I As Integer = CInt(Val(Index & ""))
        If I < 0 Or I >= Lst.ListBox1.Items.Count Then Exit Sub
        Lst.ListBox1.Text = CStr(Lst.ListBox1.Items(I))
        Lst.TextBox1.Text = CStr(Lst.ListBox1.Items(I))
    End Sub
End Class
