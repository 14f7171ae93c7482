' When a grid row is deleted, removes the matching rows from a temporary reference table and
' closes the gap in serial numbers. RectypeAdjustID, Vchtype and AdjustmentConsumedItem choose the
' table and the delete filter. Every query matches on FormID, the item code and the row's
' one-based position.
Imports ADODB
Partial Public Class frmVchJobWorkAdjRef
    Inherits System.Windows.Forms.Form


    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object) Handles KpGridW1.Row_DeleteRow
        Dim db As New ADODB.Recordset
        ' Adjustment type 29 with voucher type 4 uses TrackFinishGoods; every other combination
        ' uses VchItemRef.
        If (RectypeAdjustID = 29 And Vchtype = 4) Then

            ' The grid index is zero-based, so deleting index 1 removes SrNo 2. Apostrophes in
            ' FormID are doubled for the SQL literal.
            db = C_EQ.RunTmpSqlQueryExecute("Delete from  TrackFinishGoods  where FormID = '" & Replace(FormID, "'", "''") & "' and method = 2 and SrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " and itemcode = " & ItemMasterCode, 1)
            ' Each later row shifts down by one, so SrNo 3 becomes 2 and the numbers stay in line
            ' with grid positions.
            db = C_EQ.RunTmpSqlQueryReturn("UPDATE TrackFinishGoods SET  SrNo = SrNo -1 where FormID = '" & Replace(FormID, "'", "''") & "' and SrNo > " & KpGridW1.Grid.CurrentRow.Index + 1 & " and itemcode = " & ItemMasterCode, 1)

        Else
            ' For voucher type 8, the consumed flag limits the delete to ItemSrNo above 1000,
            ' otherwise to below 1000; an ItemSrNo of exactly 1000 matches neither.
            If AdjustmentConsumedItem = True And Vchtype = 8 Then

                db = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef  where  ItemSrNo > 1000 and method = 2  and FormID = '" & Replace(FormID, "'", "''") & "' and method = 2 and SrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " and itemcode = " & ItemMasterCode, 1)

            ElseIf AdjustmentConsumedItem = False And Vchtype = 8 Then

                db = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef  where  ItemSrNo < 1000 and method = 2  and FormID = '" & Replace(FormID, "'", "''") & "' and method = 2 and SrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " and itemcode = " & ItemMasterCode, 1)

            Else
                db = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef  where FormID = '" & Replace(FormID, "'", "''") & "' and method = 2 and SrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " and itemcode = " & ItemMasterCode, 1)
            End If

            ' This renumbering does not filter on ItemSrNo or method, so it shifts every later row
            ' of the item.
            db = C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemRef SET  SrNo = SrNo -1 where FormID = '" & Replace(FormID, "'", "''") & "' and SrNo > " & KpGridW1.Grid.CurrentRow.Index + 1 & " and itemcode = " & ItemMasterCode, 1)
        End If

    End Sub

End Class
