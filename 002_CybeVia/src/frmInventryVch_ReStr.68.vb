' Writes an item's remark back to its sale voucher line in VchInvSale, matched by the voucher key
' in mRowDt's first row and the item and ID in dtItmInv's first row. Both methods build the same
' UPDATE after calling GetSQLTables and DBFlush. After the UPDATE, a row whose ID reads as 0 is
' passed on to UpdateQueryIdentity. The first method runs at once and shows any error in a message
' box. The second waits ten seconds first and has no handler of its own.
Partial Public Class frmInventryVch_ReStr
    Inherits Form

    Private Async Sub GridColEnter_Item_WithoutEdit_A()
        Try
            GetSQLTables()
            DBFlush()
            StrSQL = ""
            StrSQL += "Update " & AdmID & ".VchInvSale Set "
            ' The remark is read from the column named by mLangID's text.
            StrSQL += " ItemRemarks = " & dtItmInv.Rows(0)(mLangID.ToString).ToString.SQuoted
            StrSQL += " Where "
            StrSQL += " Location = " & mRowDt.Rows(0)("Location").ToString.SQuoted
            StrSQL += " And VchType = " & mRowDt.Rows(0)("VchType").ToString.SQuoted
            StrSQL += " And VchPrefix = " & mRowDt.Rows(0)("VchPrefix").ToString.SQuoted
            StrSQL += " And AutoVchNo = " & mRowDt.Rows(0)("AutoVchNo").ToString.SQuoted
            StrSQL += " And Item = " & dtItmInv.Rows(0)(mItmID.ToString).ToString.SQuoted
            StrSQL += " And " & mIDColName & " = " & dtItmInv.Rows(0)(mIDColName).ToString()
            DBExecute(StrSQL)

            If dtItmInv.Rows(0)(mIDColName).ToString() = 0 Then UpdateQueryIdentity("VchInvSale", mIDColName, dtItmInv.Rows(0)(mIDColName).ToString(), mLangID.ToString, dtItmInv.Rows(0)(mLangID.ToString))

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Async Sub Async_Item_WithoutEdit()

        ' The wait comes before anything is read, so dtItmInv and mRowDt are used as they stand
        ' after the delay.
        Await Task.Delay(10000)

        GetSQLTables()
        DBFlush()
        StrSQL = ""
        StrSQL += "Update " & AdmID & ".VchInvSale Set "
        StrSQL += " ItemRemarks = " & dtItmInv.Rows(0)(mLangID.ToString).ToString.SQuoted
        StrSQL += " Where "
        StrSQL += " Location = " & mRowDt.Rows(0)("Location").ToString.SQuoted
        StrSQL += " And VchType = " & mRowDt.Rows(0)("VchType").ToString.SQuoted
        StrSQL += " And VchPrefix = " & mRowDt.Rows(0)("VchPrefix").ToString.SQuoted
        StrSQL += " And AutoVchNo = " & mRowDt.Rows(0)("AutoVchNo").ToString.SQuoted
        StrSQL += " And Item = " & dtItmInv.Rows(0)(mItmID.ToString).ToString.SQuoted
        StrSQL += " And " & mIDColName & " = " & dtItmInv.Rows(0)(mIDColName).ToString()

        DBExecute(StrSQL)

        If dtItmInv.Rows(0)(mIDColName).ToString() = 0 Then UpdateQueryIdentity("VchInvSale", mIDColName, dtItmInv.Rows(0)(mIDColName).ToString(), mLangID.ToString, dtItmInv.Rows(0)(mLangID.ToString))

    End Sub

End Class
