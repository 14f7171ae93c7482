' Builds the voucher picker when the window loads: the headers are reset, each returned record
' becomes a row showing number, date, amount and status, and the first row gets selection and
' focus so the keyboard works at once.
Partial Public Class FrmPendPackVchList
    ' Lists the party's vouchers of Vchtype still to be packed (PendingPackVouchers), one tick box
    ' each with the voucher code in its Tag for cmdSave_Click.
    Private Sub FrmPendPackVchList_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ListPendingVch.Items.Clear()
        ListPendingVch.Columns.Clear()
        ListPendingVch.Columns.Add("Vch.No", 200, HorizontalAlignment.Left)
        ListPendingVch.Columns.Add("Dated", 120, HorizontalAlignment.Left)
        ListPendingVch.Columns.Add("Amount", 150, HorizontalAlignment.Right)
        ListPendingVch.Columns.Add("Status", 120, HorizontalAlignment.Left)
        ListPendingVch.CheckBoxes = True
        ListPendingVch.View = View.Details
        ListPendingVch.GridLines = True
        ListPendingVch.FullRowSelect = True
        Dim Rs As ADODB.Recordset = PendingPackVouchers(PartyCode, Vchtype)
        Do While Not Rs.EOF
            ' PackStatus 2 shows as Semi Packed; any other value, empty included, shows as
            ' Pending. Dates read day first.
            Dim Row As New ListViewItem(New String() {Trim(Rs.Fields("VchNo").Value & ""), Format(Rs.Fields("dated").Value, "dd-MM-yyyy"),
                KPCurrencyFormat(Val(Rs.Fields("amount").Value & ""), 2), If(Val(Rs.Fields("PackStatus").Value & "") = 2, "Semi Packed", "Pending")})
            Row.Tag = Rs.Fields("vchcode").Value
            ListPendingVch.Items.Add(Row)
            Rs.MoveNext()
        Loop
        ' The first row is selected only when the list has one, which avoids indexing an empty
        ' list.
        If ListPendingVch.Items.Count > 0 Then ListPendingVch.Items(0).Selected = True
        ListPendingVch.Focus()
    End Sub
End Class
