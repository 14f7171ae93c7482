' Last transactions of one item with one party in vouchers of one type (shown from the item cell of
' a voucher). The caller sets the voucher type, the item, the party and how many entries to show
' (0 shows all); Esc or Enter closes it.
Public Class frmTranList
    Inherits Form
    Public tmpVchtype As Integer
    Public NoofEntryShow As Integer
    Public tempItemCode As Long
    Public tempPartyCode As Long
    Private ReadOnly List As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .GridLines = True}

    Protected Overrides Sub OnLoad(e As EventArgs)
        Text = "Last Transactions : " & GlobalConstant.C_MS.MasterCode2Name(tempItemCode) & " - " & GlobalConstant.C_MS.MasterCode2Name(tempPartyCode)
        ClientSize = New Size(720, 260)
        StartPosition = FormStartPosition.CenterParent
        KeyPreview = True
        Controls.Add(List)
        For Each Col In {"Date", "Vch No.", "Qty.", "Price", "Disc. %", "Net Price", "Amount"}
            List.Columns.Add(Col, If(Col = "Date" Or Col = "Vch No.", 110, 95), If(Col = "Date" Or Col = "Vch No.", HorizontalAlignment.Left, HorizontalAlignment.Right))
        Next
        ' Item lines (TranType 1) of the item in vouchers of the type whose party (Tran1.v1) is the party, newest first.
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select " & If(NoofEntryShow > 0, "top " & NoofEntryShow & " ", "") &
            "Tran1.Dated as Dated, Tran1.VchNo as VchNo, Tran2.V1 as V1, Tran2.V2 as V2, Tran2.V22 as V22, Tran2.V52 as V52, Tran2.V11 as V11 From Tran2 inner join Tran1 on Tran1.VchCode = Tran2.VchCode " &
            "where Tran2.TranType = 1 and Tran1.VchType = ? and Tran2.Mastercode1 = ? and Tran1.v1 = ? order by Tran1.Dated desc, Tran1.VchCode desc", 1, tmpVchtype, tempItemCode, tempPartyCode)
        Do While Not rs.EOF
            Dim Row As New ListViewItem(Format(CDate(rs.Fields("Dated").Value), "dd-MM-yyyy"))
            Row.SubItems.Add(rs.Fields("VchNo").Value & "")
            Row.SubItems.Add(GlobalConstant.KPQuantityFormat(Val(rs.Fields("V1").Value & ""), GlobalConstant.ConfInventoryVij.QtyDecimal))
            For Each Fld In {"V2", "V22", "V52", "V11"}
                Row.SubItems.Add(GlobalConstant.KPCurrencyFormat(Val(rs.Fields(Fld).Value & ""), 2))
            Next
            List.Items.Add(Row)
            rs.MoveNext()
        Loop
        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Enter Then Close()
        MyBase.OnKeyDown(e)
    End Sub
End Class
