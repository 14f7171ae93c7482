Partial Public Class FrmMainBarCode

    ''' <summary>Config.: opens the label designer for the format picked in the list.</summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GlobalConstant.C_MS.MasterName2Code(txtFormatName.TextBox1.Text, 1101) = 0 Then
            txtFormatName.Focus()
            Exit Sub
        End If
        InitialClasBrcde()
        Dim Frm As New FrmBarCodeDesigner
        Frm.P_SelectedFormat = txtFormatName.TextBox1.Text
        Frm.ShowDialog(Me)
        Frm.Dispose()
    End Sub

    ''' <summary>The list is read again on entry, so formats restored or added meanwhile show.</summary>
    Private Sub txtFormatName_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Current As String = txtFormatName.TextBox1.Text
        ShowList()
        txtFormatName.TextBox1.Text = Current
    End Sub

    ''' <summary>
    ''' Backup: writes the picked format as the one-line DollarBarcodeFormat.ini that
    ''' FrmBarcodeRestore reads back: name, design fields D1-D12 and C1-C10, the composite
    ''' structure its labels use with its rows, and the label layout, split by "ÿ$*$ÿ".
    ''' </summary>
    Private Sub BtnBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim FCode As Long = GlobalConstant.C_MS.MasterName2Code(txtFormatName.TextBox1.Text, 1101)
        If FCode = 0 Then txtFormatName.Focus() : Exit Sub
        Dim Rs As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("Select * From atBarcodeDesign Where FCode=" & FCode, 1)
        If Rs.EOF Then txtFormatName.Focus() : Exit Sub
        Dim Dlg As New FolderBrowserDialog
        If Dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim Design As String = ""
        ' The table keeps D1-D10; D11 and D12 go out as 0 so the C fields sit where the restore reads them.
        For I As Integer = 1 To 12
            Design = Design & "ÿ" & If(I <= 10, Val(Rs.Fields("D" & I).Value & ""), 0)
        Next
        For I As Integer = 1 To 10
            Design = Design & "ÿ" & Rs.Fields("C" & I).Value & ""
        Next
        Dim M1 As String = Rs.Fields("M1").Value & ""
        ' The composite structure is the first one a barcode label names (field 29 of a label).
        Dim CompCode As Long = 0
        For Each Lbl As String In Split(M1, "<#Row$>")
            Dim Flds() As String = Split(Lbl, "<#Col$>")
            If UBound(Flds) >= 29 AndAlso Val(Flds(29)) > 0 Then CompCode = Val(Flds(29)) : Exit For
        Next
        Dim Comp As String = ""
        If CompCode > 0 Then
            Comp = MasterCode2Name(CompCode)
            Dim CRs As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("Select * From atComposite Where FCode=" & CompCode, 1)
            While Not CRs.EOF
                Dim Row As String = ""
                For J As Integer = 1 To 5
                    Row = Row & "ÿ" & Val(CRs.Fields("D" & J).Value & "")
                Next
                For J As Integer = 1 To 5
                    Row = Row & "ÿ" & CRs.Fields("C" & J).Value & ""
                Next
                Comp = Comp & "ÿ@ÿ" & Row
                CRs.MoveNext()
            End While
        End If
        Dim Line As String = txtFormatName.TextBox1.Text & "ÿ$*$ÿ" & Design & "ÿ$*$ÿ" & Comp & "ÿ$*$ÿ" & Replace(M1, "<#Col$>", "ÿ")
        IO.File.WriteAllText(IO.Path.Combine(Dlg.SelectedPath, "DollarBarcodeFormat.ini"), Line & vbCrLf, System.Text.Encoding.UTF8)
        With FrmError
            .lblSmile.Visible = True
            .lblTitle.Text = "Backup Format"
            .lblMessage.Text = "Format Backup Successfully !!!!"
            .ShowDialog(Me)
            .Dispose()
        End With
    End Sub

    Private Sub BtnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Frm As New FrmBarcodeRestore
        Frm.P_FormatName = txtFormatName.TextBox1.Text
        Frm.ShowDialog(Me)
        ShowList()
    End Sub
End Class
