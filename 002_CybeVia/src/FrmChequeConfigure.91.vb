Partial Class FrmChequeConfigure
    ' Cheque format P_SelectedFormat (Master1 type 1106) in atBarcodeDesign, as FrmChequePrintPrev reads it: C1 the unit
    ' (Inches or Millimeter), C2 the orientation, C3 the printer, D2 1 when that printer is used, D3/D4 the page's top
    ' and left margins, D5/D6 the cheque's height and width, M1 the labels, one "<#Row$>" row each, fields split by
    ' "<#Col$>": SrNo, label, type, data field, text, caption, image, top, left, height, width, alignment, font,
    ' strike-out, underline, style, size, max. characters, decimals.
    Private Sub ModifyMe()
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select * From atBarcodeDesign Where FCode = ?", 1, MasterName2Code(P_SelectedFormat, 1106))
        Dim M1 As String = GetDefaultForMat()
        If Not Rs.EOF Then
            KpListDefault2.TextControl = Rs.Fields("C1").Value & "" : KpListDefault2.TextBox1.Text = KpListDefault2.TextControl
            KpListDefault1.TextControl = Rs.Fields("C2").Value & ""
            KpListBox4.TextControl = Rs.Fields("C3").Value & ""
            KpTextBox1.TextControl = If(Val(Rs.Fields("D2").Value & "") = 1, "Y", "N")
            KpTextBox4.TextControl = Format(Val(Rs.Fields("D3").Value & ""), "0.00")
            KpTextBox5.TextControl = Format(Val(Rs.Fields("D4").Value & ""), "0.00")
            KpTextBox6.TextControl = Format(Val(Rs.Fields("D5").Value & ""), "0.00")
            KpTextBox7.TextControl = Format(Val(Rs.Fields("D6").Value & ""), "0.00")
            If Len(Rs.Fields("M1").Value & "") > 0 Then M1 = Rs.Fields("M1").Value & ""
        End If
        P_LastSize = KpListDefault2.TextControl
        ShowUnit()
        KpListBox4.Visible = KpTextBox1.TextControl = "Y"
        InitialClasBrcde()
        For Each Row As String In Split(M1, "<#Row$>")
            Dim F() As String = Split(Row, "<#Col$>")
            If UBound(F) < 18 Then Continue For
            Dim N As Integer = Val(Mid(F(0), 5))
            If N < 1 Or N > 100 Then Continue For
            With P_BarLabels(N)
                .LabelNo = F(1) : .Labeltype = F(2) : .ExcelColumn = F(3) : .Value = F(4) : .Caption = F(5) : .ImagePath = F(6)
                .Top = Val(F(7)) : .Left = Val(F(8)) : .Height = Val(F(9)) : .Width = Val(F(10)) : .AlignMent = F(11)
                .FontName = F(12) : .StrikeOut = F(13) : .UnderLine = F(14) : .FontStyle = F(15) : .FontSize = Val(F(16))
                .MaxChar = Val(F(17)) : .MaxDeci = Val(F(18))
                .PlaceMentofText = "Horizontal" : .ForeColor = Color.Black : .BackColor = Color.White
            End With
        Next
        TmpBrcd = P_BarLabels.Clone()
    End Sub

    ' Save: the settings and the labels as ModifyMe reads them back.
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim FCode As Long = MasterName2Code(P_SelectedFormat, 1106)
        If FCode = 0 Then Exit Sub
        Dim M1 As String = ""
        For N As Integer = 1 To 100
            With P_BarLabels(N)
                If Len(.LabelNo) = 0 Then Continue For
                M1 &= "<#Row$>" & Join(New String() {"SrNo" & N, .LabelNo, .Labeltype & "", .ExcelColumn & "", .Value & "", .Caption & "", .ImagePath & "", Val(.Top & ""), Val(.Left & ""), Val(.Height & ""), Val(.Width & ""),
                    .AlignMent & "", .FontName & "", .StrikeOut & "", .UnderLine & "", .FontStyle & "", Val(.FontSize & ""), Val(.MaxChar & ""), Val(.MaxDeci & ""), ""}, "<#Col$>")
            End With
        Next
        GlobalConstant.KP_Query("Delete From atBarcodeDesign Where FCode = ?", 1, FCode)
        GlobalConstant.KP_Query("Insert into atBarcodeDesign (FCode, M1, C1, C2, C3, D2, D3, D4, D5, D6) values (?,?,?,?,?,?,?,?,?,?)", 1, FCode, M1, KpListDefault2.TextControl & "", KpListDefault1.TextControl & "",
            KpListBox4.TextControl & "", If(KpTextBox1.TextControl = "Y", 1, 0), Val(KpTextBox4.TextControl & ""), Val(KpTextBox5.TextControl & ""), Val(KpTextBox6.TextControl & ""), Val(KpTextBox7.TextControl & ""))
        Me.Close() : Me.Dispose()
    End Sub

    ' "Set Printer Configuration": Y shows the printer list to pick the cheque printer from.
    Private Sub KpTextBox1_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then KpListBox4.Visible = KpTextBox1.TextControl = "Y"
    End Sub

    ' A change of scale mode converts the margins and the cheque size into the new unit (25.4 mm to the inch).
    Private Sub KpListDefault2_Text_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        Dim Unit As String = KpListDefault2.TextControl & ""
        If Unit = P_LastSize Or (Unit <> "Inches" And Unit <> "Millimeter") Then Exit Sub
        Dim Factor As Double = If(Unit = "Inches", 1 / 25.4, 25.4)
        For Each Box As KPTextBox In New KPTextBox() {KpTextBox4, KpTextBox5, KpTextBox6, KpTextBox7}
            Box.TextControl = Format(Val(Box.TextControl & "") * Factor, "0.00")
        Next
        P_LastSize = Unit
        ShowUnit()
    End Sub

    Private Sub ShowUnit()
        For Each L As Label In New Label() {lblSze1, lblSze2, lblSze3, lblSze4}
            L.Text = If(KpListDefault2.TextControl = "Millimeter", "(mm)", "(inches)")
        Next
    End Sub
End Class
