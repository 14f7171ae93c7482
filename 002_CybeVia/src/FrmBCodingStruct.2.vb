Partial Public Class FrmBCodingStruct
    ' A structure is its Master1 row (type 1103): T1-T9 the characters for digits 1-9, T10 for 0,
    ' T11 for the point, T12 the prefix and T13 the suffix, as the barcode printing reads them.
    Private Function CodeBoxes() As KPTextBox()
        Return New KPTextBox() {txtW1, txtW2, txtW3, txtW4, txtW5, txtW6, txtW7, txtW8, txtW9, txtW10, txtW11, KpTextBox1, KpTextBox2}
    End Function

    Private Sub FrmBCodingStruct_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowList()
        BlankMe()
        ' The designer hands over its current structure in P_BarCdeCodingStruct ("None" when it has none).
        If Trim(P_BarCdeCodingStruct & "") <> "" And P_BarCdeCodingStruct <> "None" Then
            KpListBox1.TextBox1.Text = P_BarCdeCodingStruct
            KpListBox1.TextControl = P_BarCdeCodingStruct
            ShowStructure()
        End If
    End Sub

    ' Ticks once after the form opens to put the cursor in the structure list.
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        Timer1.Enabled = False
        KpListBox1.Focus()
    End Sub

    Private Sub KpListBox1_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If P_changed Then ShowStructure()
        P_changed = False
    End Sub

    Private Sub ShowStructure()
        BlankMe()
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select * From Master1 Where MasterType = 1103 And Name = ?", 1, Trim(KpListBox1.TextBox1.Text))
        If Rs.EOF Then Exit Sub
        Dim Boxes() As KPTextBox = CodeBoxes()
        For I As Integer = 0 To 12
            Boxes(I).TextControl = Rs.Fields("T" & (I + 1)).Value & ""
        Next
    End Sub

    Private Sub CmdConfigure_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Trim(KpListBox1.TextBox1.Text) = "" Then
            MsgBox("Select Structure ...", MsgBoxStyle.Information)
            KpListBox1.Focus()
            Exit Sub
        End If
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select Code From Master1 Where MasterType = 1103 And Name = ?", 1, Trim(KpListBox1.TextBox1.Text))
        If Rs.EOF Then
            MsgBox("Structure not found, add it first (F3) ...", MsgBoxStyle.Information)
            KpListBox1.Focus()
            Exit Sub
        End If
        Dim Vals As New List(Of Object)
        For Each B As KPTextBox In CodeBoxes()
            Vals.Add(B.TextBox1.Text)
        Next
        Vals.Add(Val(Rs.Fields("Code").Value & ""))
        GlobalConstant.KP_Query("Update Master1 Set T1 = ?, T2 = ?, T3 = ?, T4 = ?, T5 = ?, T6 = ?, T7 = ?, T8 = ?, T9 = ?, T10 = ?, T11 = ?, T12 = ?, T13 = ? Where Code = ?", 1, Vals.ToArray())
        ' The saved structure goes back to the designer that opened this dialog.
        P_BarCdeCodingStruct = Trim(KpListBox1.TextBox1.Text)
        MsgBox("Barcode Coding Saved ...", MsgBoxStyle.Information)
        Me.Close()
    End Sub
End Class
