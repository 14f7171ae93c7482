' Builds the accounting lines for an imported voucher by writing one row per posting into the
' VchAccountCheck table, then reading the rows back summed per account. It takes voucher state
' from the form: vchData, VchSer, InventryVchtype, FormID and tmpCurrencyConRate. When settlement
' is off, each filled grid item's NetAmt is posted against vchData.Party. When settlement is on,
' each payment component in udtVchSettlementDet is posted against its own account, and party rows
' carrying the payment total are added when EnableSettlementPartyAccount is set. The voucher type
' picks one of two sign patterns, and the grouped sums are copied into vchData.GridAccInfo, whose
' entry count comes back through kk.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Partial Public Class frmImportVchFromExcel
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' kk is ByRef and does two jobs. During the inserts it is the running serial written as the
    ''' third value of each row. On return it holds the number of entries placed in
    ''' vchData.GridAccInfo, not the number of rows inserted. Its incoming value is ignored.
    ''' </summary>
    Private Sub vchAcconting_check2(ByRef kk As Integer)
        Dim Rs As ADODB.Recordset
        Dim rsTmp As New ADODB.Recordset

        Dim sqlQuery As String
        Dim ii As Integer
        ' The first inserted row gets serial 0. The grouping query orders accounts by their lowest
        ' serial, so the order of the inserts below decides the order of the resulting lines.
        kk = 0

        ' The two modes never mix. With EnableSettlement False, only grid items are posted. With
        ' True, only the settlement payment components are posted and the grid is not read. If
        ' InventryVchtype is in neither type list of the chosen branch, no row is inserted.
        If VchSer.EnableSettlement = False Then
            ' Visits indexes 0 through UBound - 1, so the array's last element is never read. The
            ' first row whose ItemCode is 0 ends the loop, and any filled rows after it are
            ' skipped.
            For ii = 0 To UBound(vchData.GridInfo) - 1

                If vchData.GridInfo(ii).ItemCode = 0 Then Exit For

                ' First type group. After the account, each insert holds these values in order:
                ' three base amounts, a constant 1, three amounts multiplied by
                ' tmpCurrencyConRate, and a trailing flag. Here the amount sits in the second slot
                ' and, positive, in the third (signed) slot. Example: NetAmt 200 and rate 3 give
                ' 0, 200, 200, 1, 0, 600, 600, 0.
                If InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & InventryVchtype & "," & vchData.Party & ",0, " & vchData.GridInfo(ii).NetAmt & "  , " & vchData.GridInfo(ii).NetAmt & ", 1,0 , " & vchData.GridInfo(ii).NetAmt * tmpCurrencyConRate & " ," & vchData.GridInfo(ii).NetAmt * tmpCurrencyConRate & ",0)"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    ' kk rises only when a row is written, so serials stay contiguous even when
                    ' some rows are skipped.
                    kk = kk + 1
                ElseIf InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    ' Second type group, the mirror of the first. The amount sits in the first
                    ' slot and is negated in the signed slot, and the currency slots follow the
                    ' same pattern. Example: NetAmt 200 and rate 3 give 200, 0, -200, 1, 600, 0,
                    ' -600, 0.
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & InventryVchtype & "," & vchData.Party & ", " & vchData.GridInfo(ii).NetAmt & " ,0 , " & vchData.GridInfo(ii).NetAmt * -1 & ", 1, " & vchData.GridInfo(ii).NetAmt * tmpCurrencyConRate & " ,0 ," & vchData.GridInfo(ii).NetAmt * tmpCurrencyConRate * -1 & ",0)"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If
            Next ii

        ElseIf VchSer.EnableSettlement = True Then

            ' Settlement mode for the second type group. Every component row uses a positive first
            ' slot and a negated signed slot, with InventryVchtype as the type and trailing flag
            ' 0.
            If InventryVchtype = 9 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then

                ' Opening party row, written before any component. Its total is cash plus card1
                ' through card10 plus cheque; AmtParty is not part of it. The flag is 0, so the
                ' grouping query merges it with any AmtParty row posted to the same AccountParty
                ' further down.
                If VchSer.udtConfigEnaSettle.EnableSettlementPartyAccount = True Then
                    ' The same component sum is built four times: as the first slot, negated as
                    ' the signed slot, and twice scaled by tmpCurrencyConRate. Example: cash 100,
                    ' card1 50, rate 1 give 150, 0, -150, 1, 150, 0, -150, 0.
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & InventryVchtype & "," & vchData.udtVchSettlementDet.AccountParty & ", " & (vchData.udtVchSettlementDet.AmtCash + vchData.udtVchSettlementDet.AmtCard1 + vchData.udtVchSettlementDet.AmtCard2 + vchData.udtVchSettlementDet.AmtCard3 + vchData.udtVchSettlementDet.AmtCard4 + vchData.udtVchSettlementDet.AmtCard5 + vchData.udtVchSettlementDet.AmtCard6 + vchData.udtVchSettlementDet.AmtCard7 + vchData.udtVchSettlementDet.AmtCard8 + vchData.udtVchSettlementDet.AmtCard9 + vchData.udtVchSettlementDet.AmtCard10 + vchData.udtVchSettlementDet.AmtCheque) & "  ,0, " & (vchData.udtVchSettlementDet.AmtCash + vchData.udtVchSettlementDet.AmtCard1 + vchData.udtVchSettlementDet.AmtCard2 + vchData.udtVchSettlementDet.AmtCard3 + vchData.udtVchSettlementDet.AmtCard4 + vchData.udtVchSettlementDet.AmtCard5 + vchData.udtVchSettlementDet.AmtCard6 + vchData.udtVchSettlementDet.AmtCard7 + vchData.udtVchSettlementDet.AmtCard8 + vchData.udtVchSettlementDet.AmtCard9 + vchData.udtVchSettlementDet.AmtCard10 + vchData.udtVchSettlementDet.AmtCheque) * -1 & ", 1, " & (vchData.udtVchSettlementDet.AmtCash + vchData.udtVchSettlementDet.AmtCard1 + vchData.udtVchSettlementDet.AmtCard2 + vchData.udtVchSettlementDet.AmtCard3 + vchData.udtVchSettlementDet.AmtCard4 + vchData.udtVchSettlementDet.AmtCard5 + vchData.udtVchSettlementDet.AmtCard6 + vchData.udtVchSettlementDet.AmtCard7 + vchData.udtVchSettlementDet.AmtCard8 + vchData.udtVchSettlementDet.AmtCard9 + vchData.udtVchSettlementDet.AmtCard10 + vchData.udtVchSettlementDet.AmtCheque) * tmpCurrencyConRate & "  ,0, " & (vchData.udtVchSettlementDet.AmtCash + vchData.udtVchSettlementDet.AmtCard1 + vchData.udtVchSettlementDet.AmtCard2 + vchData.udtVchSettlementDet.AmtCard3 + vchData.udtVchSettlementDet.AmtCard4 + vchData.udtVchSettlementDet.AmtCard5 + vchData.udtVchSettlementDet.AmtCard6 + vchData.udtVchSettlementDet.AmtCard7 + vchData.udtVchSettlementDet.AmtCard8 + vchData.udtVchSettlementDet.AmtCard9 + vchData.udtVchSettlementDet.AmtCard10 + vchData.udtVchSettlementDet.AmtCheque) * -1 * tmpCurrencyConRate & ",0)"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                ' Each component is posted only when it is nonzero, to its own account field. Here
                ' the test is <> 0, so a negative amount is posted too, with the signs reversed
                ' accordingly.
                If vchData.udtVchSettlementDet.AmtCash <> 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & InventryVchtype & "," & vchData.udtVchSettlementDet.AccountCash & ", " & vchData.udtVchSettlementDet.AmtCash & "  ,0, " & vchData.udtVchSettlementDet.AmtCash * -1 & ", 1, " & vchData.udtVchSettlementDet.AmtCash * tmpCurrencyConRate & "  ,0, " & vchData.udtVchSettlementDet.AmtCash * -1 * tmpCurrencyConRate & ",0)"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                ' Card1 through card10 follow the cash pattern. Each is posted to its matching
                ' AccountCardN when its amount is nonzero.
                If vchData.udtVchSettlementDet.AmtCard1 <> 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & InventryVchtype & "," & vchData.udtVchSettlementDet.AccountCard1 & ", " & vchData.udtVchSettlementDet.AmtCard1 & " ,0, " & vchData.udtVchSettlementDet.AmtCard1 * -1 & ", 1, " & vchData.udtVchSettlementDet.AmtCard1 * tmpCurrencyConRate & " ,0, " & vchData.udtVchSettlementDet.AmtCard1 * -1 * tmpCurrencyConRate & ",0 )"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                If vchData.udtVchSettlementDet.AmtCard2 <> 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & InventryVchtype & "," & vchData.udtVchSettlementDet.AccountCard2 & ", " & vchData.udtVchSettlementDet.AmtCard2 & " ,0, " & vchData.udtVchSettlementDet.AmtCard2 * -1 & ", 1, " & vchData.udtVchSettlementDet.AmtCard2 * tmpCurrencyConRate & " ,0, " & vchData.udtVchSettlementDet.AmtCard2 * -1 * tmpCurrencyConRate & ",0 )"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                If vchData.udtVchSettlementDet.AmtCard3 <> 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & InventryVchtype & "," & vchData.udtVchSettlementDet.AccountCard3 & ", " & vchData.udtVchSettlementDet.AmtCard3 & " ,0, " & vchData.udtVchSettlementDet.AmtCard3 * -1 & ", 1, " & vchData.udtVchSettlementDet.AmtCard3 * tmpCurrencyConRate & " ,0, " & vchData.udtVchSettlementDet.AmtCard3 * -1 * tmpCurrencyConRate & ",0)"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                If vchData.udtVchSettlementDet.AmtCard4 <> 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & InventryVchtype & "," & vchData.udtVchSettlementDet.AccountCard4 & ", " & vchData.udtVchSettlementDet.AmtCard4 & " ,0, " & vchData.udtVchSettlementDet.AmtCard4 * -1 & ", 1 , " & vchData.udtVchSettlementDet.AmtCard4 * tmpCurrencyConRate & " ,0, " & vchData.udtVchSettlementDet.AmtCard4 * -1 * tmpCurrencyConRate & ",0)"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                If vchData.udtVchSettlementDet.AmtCard5 <> 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & InventryVchtype & "," & vchData.udtVchSettlementDet.AccountCard5 & ", " & vchData.udtVchSettlementDet.AmtCard5 & " ,0, " & vchData.udtVchSettlementDet.AmtCard5 * -1 & ", 1, " & vchData.udtVchSettlementDet.AmtCard5 * tmpCurrencyConRate & " ,0, " & vchData.udtVchSettlementDet.AmtCard5 * -1 * tmpCurrencyConRate & ",0)"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                If vchData.udtVchSettlementDet.AmtCard6 <> 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & InventryVchtype & "," & vchData.udtVchSettlementDet.AccountCard6 & ", " & vchData.udtVchSettlementDet.AmtCard6 & " ,0, " & vchData.udtVchSettlementDet.AmtCard6 * -1 & ", 1 , " & vchData.udtVchSettlementDet.AmtCard6 * tmpCurrencyConRate & " ,0, " & vchData.udtVchSettlementDet.AmtCard6 * -1 * tmpCurrencyConRate & ",0)"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                If vchData.udtVchSettlementDet.AmtCard7 <> 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & InventryVchtype & "," & vchData.udtVchSettlementDet.AccountCard7 & ", " & vchData.udtVchSettlementDet.AmtCard7 & " ,0, " & vchData.udtVchSettlementDet.AmtCard7 * -1 & ", 1, " & vchData.udtVchSettlementDet.AmtCard7 * tmpCurrencyConRate & " ,0, " & vchData.udtVchSettlementDet.AmtCard7 * -1 * tmpCurrencyConRate & ",0 )"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                If vchData.udtVchSettlementDet.AmtCard8 <> 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & InventryVchtype & "," & vchData.udtVchSettlementDet.AccountCard8 & ", " & vchData.udtVchSettlementDet.AmtCard8 & " ,0, " & vchData.udtVchSettlementDet.AmtCard8 * -1 & ", 1, " & vchData.udtVchSettlementDet.AmtCard8 * tmpCurrencyConRate & " ,0, " & vchData.udtVchSettlementDet.AmtCard8 * -1 * tmpCurrencyConRate & ",0 )"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                If vchData.udtVchSettlementDet.AmtCard9 <> 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & InventryVchtype & "," & vchData.udtVchSettlementDet.AccountCard9 & ", " & vchData.udtVchSettlementDet.AmtCard9 & " ,0, " & vchData.udtVchSettlementDet.AmtCard9 * -1 & ", 1, " & vchData.udtVchSettlementDet.AmtCard9 * tmpCurrencyConRate & " ,0, " & vchData.udtVchSettlementDet.AmtCard9 * -1 * tmpCurrencyConRate & ",0 )"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                If vchData.udtVchSettlementDet.AmtCard10 <> 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & InventryVchtype & "," & vchData.udtVchSettlementDet.AccountCard10 & ", " & vchData.udtVchSettlementDet.AmtCard10 & " ,0, " & vchData.udtVchSettlementDet.AmtCard10 * -1 & ", 1, " & vchData.udtVchSettlementDet.AmtCard10 * tmpCurrencyConRate & " ,0, " & vchData.udtVchSettlementDet.AmtCard10 * -1 * tmpCurrencyConRate & ",0 )"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                ' The cheque amount goes to AccountCheque under the same nonzero rule and sign
                ' pattern.
                If vchData.udtVchSettlementDet.AmtCheque <> 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & InventryVchtype & "," & vchData.udtVchSettlementDet.AccountCheque & ", " & vchData.udtVchSettlementDet.AmtCheque & " ,0, " & vchData.udtVchSettlementDet.AmtCheque * -1 & ", 1, " & vchData.udtVchSettlementDet.AmtCheque * tmpCurrencyConRate & " ,0, " & vchData.udtVchSettlementDet.AmtCheque * -1 * tmpCurrencyConRate & ",0 )"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                ' AmtParty is posted on its own to AccountParty with flag 0. When the opening
                ' party row was also written, the two share account and flag and come back as one
                ' summed line.
                If vchData.udtVchSettlementDet.AmtParty <> 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & InventryVchtype & "," & vchData.udtVchSettlementDet.AccountParty & ", " & vchData.udtVchSettlementDet.AmtParty & " ,0, " & vchData.udtVchSettlementDet.AmtParty * -1 & ", 1, " & vchData.udtVchSettlementDet.AmtParty * tmpCurrencyConRate & " ,0, " & vchData.udtVchSettlementDet.AmtParty * -1 * tmpCurrencyConRate & ",0 )"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                ' Closing party row: the same total with its signs swapped, and trailing flag 1.
                ' Grouping is by account and flag, so it stays a separate line from the opening
                ' party row. Example with cash 100 and card1 50 gives grouped lines party -150
                ' (flag 0), cash -100, card1 -50, then party +150 (flag 1).
                If VchSer.udtConfigEnaSettle.EnableSettlementPartyAccount = True Then
                    ' The currency slots mirror the base slots. The first currency value is -total
                    ' × rate, the middle one is 0 and the last is +total × rate. With rate 2 and
                    ' total 150 they are -300, 0, 300.
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & InventryVchtype & "," & vchData.udtVchSettlementDet.AccountParty & ", " & (vchData.udtVchSettlementDet.AmtCash + vchData.udtVchSettlementDet.AmtCard1 + vchData.udtVchSettlementDet.AmtCard2 + vchData.udtVchSettlementDet.AmtCard3 + vchData.udtVchSettlementDet.AmtCard4 + vchData.udtVchSettlementDet.AmtCard5 + vchData.udtVchSettlementDet.AmtCard6 + vchData.udtVchSettlementDet.AmtCard7 + vchData.udtVchSettlementDet.AmtCard8 + vchData.udtVchSettlementDet.AmtCard9 + vchData.udtVchSettlementDet.AmtCard10 + vchData.udtVchSettlementDet.AmtCheque) * -1 & "  ,0, " & (vchData.udtVchSettlementDet.AmtCash + vchData.udtVchSettlementDet.AmtCard1 + vchData.udtVchSettlementDet.AmtCard2 + vchData.udtVchSettlementDet.AmtCard3 + vchData.udtVchSettlementDet.AmtCard4 + vchData.udtVchSettlementDet.AmtCard5 + vchData.udtVchSettlementDet.AmtCard6 + vchData.udtVchSettlementDet.AmtCard7 + vchData.udtVchSettlementDet.AmtCard8 + vchData.udtVchSettlementDet.AmtCard9 + vchData.udtVchSettlementDet.AmtCard10 + vchData.udtVchSettlementDet.AmtCheque) & ", 1, " & (vchData.udtVchSettlementDet.AmtCash + vchData.udtVchSettlementDet.AmtCard1 + vchData.udtVchSettlementDet.AmtCard2 + vchData.udtVchSettlementDet.AmtCard3 + vchData.udtVchSettlementDet.AmtCard4 + vchData.udtVchSettlementDet.AmtCard5 + vchData.udtVchSettlementDet.AmtCard6 + vchData.udtVchSettlementDet.AmtCard7 + vchData.udtVchSettlementDet.AmtCard8 + vchData.udtVchSettlementDet.AmtCard9 + vchData.udtVchSettlementDet.AmtCard10 + vchData.udtVchSettlementDet.AmtCheque) * tmpCurrencyConRate * -1 & "  ,0, " & (vchData.udtVchSettlementDet.AmtCash + vchData.udtVchSettlementDet.AmtCard1 + vchData.udtVchSettlementDet.AmtCard2 + vchData.udtVchSettlementDet.AmtCard3 + vchData.udtVchSettlementDet.AmtCard4 + vchData.udtVchSettlementDet.AmtCard5 + vchData.udtVchSettlementDet.AmtCard6 + vchData.udtVchSettlementDet.AmtCard7 + vchData.udtVchSettlementDet.AmtCard8 + vchData.udtVchSettlementDet.AmtCard9 + vchData.udtVchSettlementDet.AmtCard10 + vchData.udtVchSettlementDet.AmtCheque) * tmpCurrencyConRate & ",1)"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If


            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                ' Settlement mode for the first type group. These component rows are written with
                ' voucher type 2 as a literal instead of InventryVchtype. Amounts follow the
                ' pattern 0, amt, amt, and only cash is tested with <> 0, so a negative cash
                ' amount is still posted.
                If vchData.udtVchSettlementDet.AmtCash <> 0 Then
                    ' Example: cash 100 and rate 1.5 give 0, 100, 100, 1, 0, 150, 150, 0 against
                    ' AccountCash.
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & 2 & "," & vchData.udtVchSettlementDet.AccountCash & ",0, " & vchData.udtVchSettlementDet.AmtCash & " , " & vchData.udtVchSettlementDet.AmtCash & ", 1,0, " & vchData.udtVchSettlementDet.AmtCash * tmpCurrencyConRate & " , " & vchData.udtVchSettlementDet.AmtCash * tmpCurrencyConRate & ",0 )"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                ' In this group each card amount must be greater than 0. A negative card amount is
                ' dropped instead of being posted with reversed sign, unlike the other type group.
                If vchData.udtVchSettlementDet.AmtCard1 > 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & 2 & "," & vchData.udtVchSettlementDet.AccountCard1 & ",0, " & vchData.udtVchSettlementDet.AmtCard1 & " , " & vchData.udtVchSettlementDet.AmtCard1 & ", 1,0, " & vchData.udtVchSettlementDet.AmtCard1 * tmpCurrencyConRate & " , " & vchData.udtVchSettlementDet.AmtCard1 * tmpCurrencyConRate & ",0 )"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                If vchData.udtVchSettlementDet.AmtCard2 > 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & 2 & "," & vchData.udtVchSettlementDet.AccountCard2 & ",0, " & vchData.udtVchSettlementDet.AmtCard2 & " , " & vchData.udtVchSettlementDet.AmtCard2 & ", 1,0, " & vchData.udtVchSettlementDet.AmtCard2 * tmpCurrencyConRate & " , " & vchData.udtVchSettlementDet.AmtCard2 * tmpCurrencyConRate & ",0 )"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                If vchData.udtVchSettlementDet.AmtCard3 > 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & 2 & "," & vchData.udtVchSettlementDet.AccountCard3 & ",0, " & vchData.udtVchSettlementDet.AmtCard3 & " , " & vchData.udtVchSettlementDet.AmtCard3 & ", 1,0, " & vchData.udtVchSettlementDet.AmtCard3 * tmpCurrencyConRate & " , " & vchData.udtVchSettlementDet.AmtCard3 * tmpCurrencyConRate & ",0 )"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                If vchData.udtVchSettlementDet.AmtCard4 > 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & 2 & "," & vchData.udtVchSettlementDet.AccountCard4 & ",0, " & vchData.udtVchSettlementDet.AmtCard4 & " , " & vchData.udtVchSettlementDet.AmtCard4 & ", 1,0, " & vchData.udtVchSettlementDet.AmtCard4 * tmpCurrencyConRate & " , " & vchData.udtVchSettlementDet.AmtCard4 * tmpCurrencyConRate & ",0 )"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                If vchData.udtVchSettlementDet.AmtCard5 > 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & 2 & "," & vchData.udtVchSettlementDet.AccountCard5 & ",0, " & vchData.udtVchSettlementDet.AmtCard5 & " , " & vchData.udtVchSettlementDet.AmtCard5 & ", 1,0, " & vchData.udtVchSettlementDet.AmtCard5 * tmpCurrencyConRate & " , " & vchData.udtVchSettlementDet.AmtCard5 * tmpCurrencyConRate & ",0 )"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                If vchData.udtVchSettlementDet.AmtCard6 > 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & 2 & "," & vchData.udtVchSettlementDet.AccountCard6 & ",0, " & vchData.udtVchSettlementDet.AmtCard6 & " , " & vchData.udtVchSettlementDet.AmtCard6 & ", 1 ,0, " & vchData.udtVchSettlementDet.AmtCard6 * tmpCurrencyConRate & " , " & vchData.udtVchSettlementDet.AmtCard6 * tmpCurrencyConRate & ",0 )"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                If vchData.udtVchSettlementDet.AmtCard7 > 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & 2 & "," & vchData.udtVchSettlementDet.AccountCard7 & ",0, " & vchData.udtVchSettlementDet.AmtCard7 & " , " & vchData.udtVchSettlementDet.AmtCard7 & ", 1,0, " & vchData.udtVchSettlementDet.AmtCard7 * tmpCurrencyConRate & " , " & vchData.udtVchSettlementDet.AmtCard7 * tmpCurrencyConRate & ",0 )"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                If vchData.udtVchSettlementDet.AmtCard8 > 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & 2 & "," & vchData.udtVchSettlementDet.AccountCard8 & ",0, " & vchData.udtVchSettlementDet.AmtCard8 & " , " & vchData.udtVchSettlementDet.AmtCard8 & ", 1,0, " & vchData.udtVchSettlementDet.AmtCard8 * tmpCurrencyConRate & " , " & vchData.udtVchSettlementDet.AmtCard8 * tmpCurrencyConRate & ",0 )"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                If vchData.udtVchSettlementDet.AmtCard9 > 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & 2 & "," & vchData.udtVchSettlementDet.AccountCard9 & ",0, " & vchData.udtVchSettlementDet.AmtCard9 & " , " & vchData.udtVchSettlementDet.AmtCard9 & ", 1,0, " & vchData.udtVchSettlementDet.AmtCard9 * tmpCurrencyConRate & " , " & vchData.udtVchSettlementDet.AmtCard9 * tmpCurrencyConRate & ",0 )"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                If vchData.udtVchSettlementDet.AmtCard10 > 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & 2 & "," & vchData.udtVchSettlementDet.AccountCard10 & ",0, " & vchData.udtVchSettlementDet.AmtCard10 & " , " & vchData.udtVchSettlementDet.AmtCard10 & ", 1,0, " & vchData.udtVchSettlementDet.AmtCard10 * tmpCurrencyConRate & " , " & vchData.udtVchSettlementDet.AmtCard10 * tmpCurrencyConRate & ",0 )"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                ' The cheque follows the same > 0 rule and positive sign pattern, to AccountCheque
                ' with flag 0.
                If vchData.udtVchSettlementDet.AmtCheque > 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & 2 & "," & vchData.udtVchSettlementDet.AccountCheque & ",0, " & vchData.udtVchSettlementDet.AmtCheque & " , " & vchData.udtVchSettlementDet.AmtCheque & ", 1,0, " & vchData.udtVchSettlementDet.AmtCheque * tmpCurrencyConRate & " , " & vchData.udtVchSettlementDet.AmtCheque * tmpCurrencyConRate & " ,0)"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                ' AmtParty must also be greater than 0 here. It is posted to AccountParty with
                ' flag 0, so it never merges with the flag-1 party row that follows.
                If vchData.udtVchSettlementDet.AmtParty > 0 Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & 2 & "," & vchData.udtVchSettlementDet.AccountParty & ",0, " & vchData.udtVchSettlementDet.AmtParty & " , " & vchData.udtVchSettlementDet.AmtParty & ", 1,0, " & vchData.udtVchSettlementDet.AmtParty * tmpCurrencyConRate & " , " & vchData.udtVchSettlementDet.AmtParty * tmpCurrencyConRate & ",0 )"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If

                ' This branch writes only the closing party row (flag 1), using InventryVchtype
                ' rather than 2. Its total excludes AmtParty and its signed slot is positive, like
                ' the component rows. Example: cash 100, card1 50 give grouped lines cash +100,
                ' card1 +50, party +150.
                If VchSer.udtConfigEnaSettle.EnableSettlementPartyAccount = True Then
                    sqlQuery = "Insert into  VchAccountCheck VALUES ('" & FormID & "',0," & kk & ", " & vchData.SeriesCode & ", " & InventryVchtype & "," & vchData.udtVchSettlementDet.AccountParty & ", " & (vchData.udtVchSettlementDet.AmtCash + vchData.udtVchSettlementDet.AmtCard1 + vchData.udtVchSettlementDet.AmtCard2 + vchData.udtVchSettlementDet.AmtCard3 + vchData.udtVchSettlementDet.AmtCard4 + vchData.udtVchSettlementDet.AmtCard5 + vchData.udtVchSettlementDet.AmtCard6 + vchData.udtVchSettlementDet.AmtCard7 + vchData.udtVchSettlementDet.AmtCard8 + vchData.udtVchSettlementDet.AmtCard9 + vchData.udtVchSettlementDet.AmtCard10 + vchData.udtVchSettlementDet.AmtCheque) * -1 & "  ,0, " & (vchData.udtVchSettlementDet.AmtCash + vchData.udtVchSettlementDet.AmtCard1 + vchData.udtVchSettlementDet.AmtCard2 + vchData.udtVchSettlementDet.AmtCard3 + vchData.udtVchSettlementDet.AmtCard4 + vchData.udtVchSettlementDet.AmtCard5 + vchData.udtVchSettlementDet.AmtCard6 + vchData.udtVchSettlementDet.AmtCard7 + vchData.udtVchSettlementDet.AmtCard8 + vchData.udtVchSettlementDet.AmtCard9 + vchData.udtVchSettlementDet.AmtCard10 + vchData.udtVchSettlementDet.AmtCheque) & ", 1, " & (vchData.udtVchSettlementDet.AmtCash + vchData.udtVchSettlementDet.AmtCard1 + vchData.udtVchSettlementDet.AmtCard2 + vchData.udtVchSettlementDet.AmtCard3 + vchData.udtVchSettlementDet.AmtCard4 + vchData.udtVchSettlementDet.AmtCard5 + vchData.udtVchSettlementDet.AmtCard6 + vchData.udtVchSettlementDet.AmtCard7 + vchData.udtVchSettlementDet.AmtCard8 + vchData.udtVchSettlementDet.AmtCard9 + vchData.udtVchSettlementDet.AmtCard10 + vchData.udtVchSettlementDet.AmtCheque) * tmpCurrencyConRate * -1 & "  ,0, " & (vchData.udtVchSettlementDet.AmtCash + vchData.udtVchSettlementDet.AmtCard1 + vchData.udtVchSettlementDet.AmtCard2 + vchData.udtVchSettlementDet.AmtCard3 + vchData.udtVchSettlementDet.AmtCard4 + vchData.udtVchSettlementDet.AmtCard5 + vchData.udtVchSettlementDet.AmtCard6 + vchData.udtVchSettlementDet.AmtCard7 + vchData.udtVchSettlementDet.AmtCard8 + vchData.udtVchSettlementDet.AmtCard9 + vchData.udtVchSettlementDet.AmtCard10 + vchData.udtVchSettlementDet.AmtCheque) * tmpCurrencyConRate & ",1)"
                    rsTmp = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    kk = kk + 1
                End If


            End If

        End If

        ' Resets kk so that from here it indexes GridAccInfo and counts grouped lines. The insert
        ' serials are no longer needed.
        kk = 0
        Rs = New ADODB.Recordset
        ' Sums v3 and v8 for each pair of mastercode1 and PartySettlement. ss is the lowest srno
        ' for the account regardless of PartySettlement. Ordering by PartySettlement and then ss
        ' lists flag-0 lines first, in order of each account's first appearance, then flag-1
        ' lines. Example: a flag-1 party line shares ss 0 with its opening row but still sorts
        ' after every flag-0 line.
        Rs = C_EQ.RunTmpSqlQueryExecute("select amt,amtCurrency,mastercode1,ss from(select sum(v3) as amt,sum(v8) as amtCurrency,mastercode1,PartySettlement,(select top 1 srno from VchAccountCheck where mastercode1=v.mastercode1 order by srno) as ss from VchAccountCheck as v group by mastercode1,PartySettlement) as v1 order by PartySettlement,ss", 1)

        ' Clearing first means a query with no rows leaves GridAccInfo as Nothing rather than
        ' holding entries from an earlier call, so callers must handle Nothing.
        vchData.GridAccInfo = Nothing

        Do While Not Rs.EOF
            ' ReDim Preserve enlarges the array by one element per row and keeps the entries
            ' already filled.
            ReDim Preserve vchData.GridAccInfo(kk)
            ' SrNo counts from 1 in query order. The header fields are copied onto every line so
            ' that each one carries the voucher's series, type, date, code and number.
            vchData.GridAccInfo(kk).SrNo = kk + 1
            vchData.GridAccInfo(kk).SeriesCode = vchData.SeriesCode
            vchData.GridAccInfo(kk).VchType = vchData.VchType
            vchData.GridAccInfo(kk).VchDate = vchData.VchDate
            vchData.GridAccInfo(kk).VchCode = vchData.VchCode
            vchData.GridAccInfo(kk).Vchno = vchData.Vchno
            ' The account comes straight from the grouped row, so each distinct pair of account
            ' and flag yields exactly one line.
            vchData.GridAccInfo(kk).Mastercode1 = Rs.Fields("mastercode1").Value
            ' The sign of the grouped amt decides the side. A negative sum puts its magnitude in
            ' V1 and keeps V3 negative. Example: amt -150 and amtCurrency -450 give V1 150, V2 0,
            ' V3 -150, V6 450, V7 0, V8 -450. The currency side follows the sign of amt, not of
            ' amtCurrency.
            If Rs.Fields("amt").Value < 0 Then
                vchData.GridAccInfo(kk).V1 = Rs.Fields("amt").Value * -1
                vchData.GridAccInfo(kk).V2 = 0
                vchData.GridAccInfo(kk).V3 = Rs.Fields("amt").Value
                vchData.GridAccInfo(kk).V5 = 1
                vchData.GridAccInfo(kk).V6 = Rs.Fields("amtCurrency").Value * -1
                vchData.GridAccInfo(kk).V7 = 0
                vchData.GridAccInfo(kk).V8 = Rs.Fields("amtCurrency").Value
            Else
                ' A positive or zero sum lands here. Example: amt 150 and amtCurrency 450 give V1
                ' 0, V2 150, V3 150, V6 0, V7 450, V8 450. A sum of exactly 0 yields a line with
                ' every amount zero.
                vchData.GridAccInfo(kk).V1 = 0
                vchData.GridAccInfo(kk).V2 = Rs.Fields("amt").Value
                vchData.GridAccInfo(kk).V3 = Rs.Fields("amt").Value
                vchData.GridAccInfo(kk).V5 = 1
                vchData.GridAccInfo(kk).V6 = 0
                vchData.GridAccInfo(kk).V7 = Rs.Fields("amtCurrency").Value
                vchData.GridAccInfo(kk).V8 = Rs.Fields("amtCurrency").Value
            End If
            ' kk moves on once per row, so after the loop it equals the number of GridAccInfo
            ' entries, which is the value the caller gets back.
            kk = kk + 1
            Rs.MoveNext()
        Loop

    End Sub
End Class
