' Rewrites the parameter row of one voucher line in VchItemParameterDetails and shows the message
' of a caught error. F4Bom_ParameterSetting deletes the line's row, inserts a fresh one carrying
' the item, centre, party, bin, quantities and the five parameters, and then calls f4AutuBCN for
' that row. For the voucher types it lists, it also costs the parameters and writes the price into
' the new row, so the insert must come before that update.
Partial Public Class frmInventryVch_ReStr
    ' As in frmInventryVch: replaces the parameter row for one voucher line, keyed by FormID and ItemSrno.
    Private Sub F4Bom_ParameterSetting(ByRef ItemCode As Long, ByRef MCCode As Long, ByRef PartyCode As Long, ByRef BinCode As Long, ByRef tmpRow As Integer,
                                       Optional ByVal F4MainQty As Double = 1, Optional F4AltQty As Double = 1, Optional F4SubQty As Double = 1, Optional ByVal Para1 As String = "", Optional ByVal Para2 As String = "", Optional ByVal Para3 As String = "", Optional ByVal Para4 As String = "", Optional ByVal Para5 As String = "") ' As Object

        Dim tmprs As New ADODB.Recordset
        Dim ParmListPrice As Double

        ' Deleting first leaves at most one row per FormID and ItemSrno, so calling this again for
        ' the same line replaces its row instead of adding another.
        tmprs = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & Replace(FormID, "'", "''") & "' and ItemSrno = " & tmpRow & " ", 1)

        ' The insert names no columns, so the value order must follow the table's column order.
        ' Both date slots take the voucher date, and quotes in the five parameters are doubled so
        ' that text such as O'Ring stays one literal.
        tmprs = C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & Replace(FormID, "'", "''") & "'," & ModVchCode & "," & InventryVchtype & ",0,0,'',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " & ItemCode & " ," & MCCode & "," & PartyCode & "," & BinCode & "," & tmpRow & " , " & 1 & ", " & F4MainQty & ", " & 0 & ", " & F4AltQty & " , " _
                                    & 0 & " , " & F4SubQty & ", " & 0 & " , " & 0 & ", " & 0 & ", " & 0 & ", " & 0 & ", '' , '" & Replace(Para1, "'", "''") & "', '" & Replace(Para2, "'", "''") & "', '" & Replace(Para3, "'", "''") & "', '" & Replace(Para4, "'", "''") & "', '" & Replace(Para5, "'", "''") & "', " & 0 & " , " & 0 & " , " & 0 & " , " & 0 & " , '', 0, '', 0 , " & 0 & ", 0, " _
                                    & 0 & " , " & 0 & " , " & 0 & " , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , '',0,0,0," & PartyCode & "," & BinCode & ",'','','') ", 1)

        ' f4AutuBCN runs only once the new row exists, with the same line number and item.
        f4AutuBCN(tmpRow, ItemCode)

        ' For voucher types outside this list, the price columns keep the zeros the insert gave
        ' them.
        If InventryVchtype = 8 Or InventryVchtype = 11 Or InventryVchtype = 4 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Then
            ' The costing result is formatted to 2 decimals before it is written.
            ParmListPrice = KPCurrencyFormat(C_MS.ItemParamCosting(ItemCode, MCCode, vchData.VchDate, 1, Para1, Para2, Para3, Para4, Para5, ModVchCode, "", "", ""), 2)
            ' ListPrice and v4 take the unit price, while v1, v3 and v5 take MainQty times it. For
            ' example, a MainQty of 3 at 12.50 gives 37.5.
            tmprs = C_EQ.RunTmpSqlQueryExecute("update  VchItemParameterDetails set ListPrice = " & ParmListPrice & " , v4 = " & ParmListPrice & " , v1 = MainQty * " & ParmListPrice & " , v3 = MainQty * " & ParmListPrice & " , v5 = MainQty * " & ParmListPrice & " where ItemSrno = " & tmpRow & "  and FormID = '" & Replace(FormID, "'", "''") & "'", 1)
        End If

    End Sub

    ' Message of the error that reached a routine's handler, titled with the routine's name.
    Private Sub DisplayUnhandledErrMsg(ByVal ProcName As String)
        ' Err holds the error last raised, so this must be called inside the handler before
        ' anything clears Err.
        MsgBox(Err.Description, MsgBoxStyle.Critical, ProcName)
    End Sub
End Class
