Partial Class frmGatePassAdjRef
    ' The party's gate passes still open for adjustment into List: VchGatePassRef rows of other vouchers that are not
    ' themselves adjustments of this kind (adjrectype RectypeAdjustID) and whose reference (refcode) no other voucher
    ' has taken up yet (as RistrictRefModify reads it), less those already in the grid. Each item's Tag holds
    ' refcode;refno;date;item description;doc. date;doc. no., as FinishGoodsList_KeyDown splits it.
    Private Sub LoadGatePassRef(ByVal List As ListView)
        If List.Columns.Count = 0 Then
            For Each Caption As String In New String() {"Ref. No", "Ref. Date", "Item Description", "Doc. Date", "Doc. No"}
                List.Columns.Add(Caption, If(Caption = "Item Description", 250, 120))
            Next
        End If
        List.Items.Clear()
        Dim Taken As New List(Of String)
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            If Len(R.Cells(GrdTag_Refcode).Value & "") > 0 Then Taken.Add(R.Cells(GrdTag_Refcode).Value & "")
        Next
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select r.refcode, r.RefNo, r.Dated, r.ItemDesc, r.PartyDocDate, r.PartyDocNo From VchGatePassRef as r where r.PartyCode = ? and r.vchcode <> ? and (r.adjrectype is null or r.adjrectype <> ?) " &
            "and not exists (Select 1 From VchGatePassRef as x where x.refcode = r.refcode and x.vchcode <> r.vchcode and x.vchcode <> ?) order by r.Dated, r.RefNo", 1, PartyCode, vchcode, RectypeAdjustID, vchcode)
        While Not rs.EOF
            Dim Fields() As String = {rs.Fields("refcode").Value & "", Trim(rs.Fields("RefNo").Value & ""), If(IsDate(rs.Fields("Dated").Value), Format(CDate(rs.Fields("Dated").Value), "dd-MM-yyyy"), ""),
                Trim(rs.Fields("ItemDesc").Value & ""), If(IsDate(rs.Fields("PartyDocDate").Value), Format(CDate(rs.Fields("PartyDocDate").Value), "dd-MM-yyyy"), ""), Trim(rs.Fields("PartyDocNo").Value & "")}
            If Not Taken.Contains(Fields(0)) Then
                Dim Item As ListViewItem = List.Items.Add(Fields(1))
                For k As Integer = 2 To 5
                    Item.SubItems.Add(Fields(k))
                Next
                Item.Tag = Join(Fields, ";")
            End If
            rs.MoveNext()
        End While
    End Sub
End Class
