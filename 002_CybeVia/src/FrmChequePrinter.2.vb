Partial Public Class FrmChequePrinter

    ''' <summary>Lists the cheque formats (masters of type 1106) and the voucher's cheques.</summary>
    Private Sub FrmChequePrinter_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The frame, the form's last control, is drawn over all the others under Mono (it only outlines the form).
        KpGroup1.Visible = False
        Dim Rs As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("Select Name From Master1 Where MasterType=1106 Order By Name", 1)
        KpListDefault1.ListBox1.Items.Clear()
        While Not Rs.EOF
            KpListDefault1.ListBox1.Items.Add(Rs.Fields("Name").Value & "")
            Rs.MoveNext()
        End While
        If KpListDefault1.ListBox1.Items.Count > 0 And KpListDefault1.TextControl = "" Then KpListDefault1.TextControl = KpListDefault1.ListBox1.Items(0)
        If KpListDefault2.TextControl = "" Then KpListDefault2.TextControl = "with Account Amount"
        ShowCheques()
    End Sub

    Private Sub KpListDefault2_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
        If P_Changed Then ShowCheques()
        P_Changed = False
    End Sub

    ''' <summary>
    ''' One row per cheque of voucher VchCode, as KpListDefault2 asks: the debit account lines (with
    ''' Account Amount), one cheque for the voucher total to the first debit account (with Voucher
    ''' Amount), the credit (bank) lines (with Bank Amount) or every account line (for individual
    ''' Amount). Account lines are the voucher's Tran2 rows of TranType 0, a positive Amount a debit.
    ''' </summary>
    Private Sub ShowCheques()
        ListView1.Items.Clear()
        Dim Hdr As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("Select * From Tran1 Where VchCode=" & VchCode, 1)
        If Hdr.EOF Then Exit Sub
        Dim Dated As String = Format(CDate(Hdr.Fields("dated").Value), "dd-MM-yyyy")
        Dim Cleared As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("Select ClearDate From BankRCOpn Where VchCode=" & VchCode & " And ClearDate Is Not Null", 1)
        Dim Status As String = If(Cleared.EOF, "Pending", "Cleared on " & Format(CDate(Cleared.Fields("ClearDate").Value), "dd-MM-yyyy"))
        Dim Rs As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("Select T.Amount, T.t1, M.Name, M.PrintName, M.T35 From Tran2 T Left Join Master1 M On M.Code=T.MasterCode1 Where T.VchCode=" & VchCode & " And T.TranType=0 Order By T.SrNo", 1)
        While Not Rs.EOF
            Dim Amt As Double = Val(Rs.Fields("Amount").Value & "")
            Dim Take As Boolean = IsChequeLine(Amt)
            If Take Then
                Dim PrintName As String = If((Rs.Fields("T35").Value & "") <> "", Rs.Fields("T35").Value & "", If((Rs.Fields("PrintName").Value & "") <> "", Rs.Fields("PrintName").Value & "", Rs.Fields("Name").Value & ""))
                If KpListDefault2.TextControl = "with Voucher Amount" Then Amt = Val(Hdr.Fields("amount").Value & "")
                Dim Row As ListViewItem = ListView1.Items.Add(Dated)
                Row.SubItems.Add(PrintName)
                Row.SubItems.Add(GlobalConstant.KPCurrencyFormat(Math.Abs(Amt), 2))
                Row.SubItems.Add(Rs.Fields("t1").Value & "")
                Row.SubItems.Add(Status)
                If KpListDefault2.TextControl = "with Voucher Amount" Then Exit While
            End If
            Rs.MoveNext()
        End While
    End Sub

    ''' <summary>Whether an account line of this amount makes a cheque in the chosen mode.</summary>
    Private Function IsChequeLine(ByVal P_Amount As Double) As Boolean
        Select Case KpListDefault2.TextControl
            Case "with Bank Amount" : Return P_Amount < 0
            Case "for individual Amount" : Return P_Amount <> 0
            Case Else : Return P_Amount > 0
        End Select
    End Function

    ''' <summary>Changes the name printed on the selected cheque (kept in ChequePrintName too).</summary>
    Private Sub ReNamePrintName()
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim Row As ListViewItem = ListView1.SelectedItems(0)
        Dim NewName As String = InputBox("Cheque Print Name", "Print Cheque", Row.SubItems(1).Text)
        If Trim(NewName) = "" Then Exit Sub
        Row.SubItems(1).Text = Trim(NewName)
        ChequePrintName = Row.SubItems(1).Text
    End Sub
End Class
