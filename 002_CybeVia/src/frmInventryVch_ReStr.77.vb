' Deleting a row from the consumed-items grid removes every record tied to that row from several
' temporary tables keyed by FormID and a row serial number. It then renumbers the later records
' down by one so they stay aligned with the grid. Afterwards the row's additional-field data held
' in two in-memory arrays is reloaded from the renumbered AddFldInfo records. Follow-up form
' routines then run.
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Serial numbers are the row's zero-based index plus 1000. VchBinItem, VchItemSerialNumer and
    ''' VchItemParameterDetails add a further 1, while AddFldInfo, VchBatchDetails and tran2 do not.
    ''' For grid row Index 2, VchBinItem record 1003 and AddFldInfo record 1002 are removed.
    ''' </summary>
    Private Sub KpGridConsumed_Row_DeleteRow(ByVal sender As Object) Handles KpGridConsumed.Row_DeleteRow

        Dim MyRs As New ADODB.Recordset
        ' Doubling each apostrophe lets FormID sit inside the quoted SQL literals below without
        ' ending the string early.
        Dim SafeFormID As String = Replace(FormID, "'", "''")
        With GlobalConstant.C_EQ
            ' Each delete runs before its paired update; in the other order, the record shifted
            ' down would land on the number being deleted and be removed too.
            MyRs = .RunTmpSqlQueryExecute("delete from  VchBinItem  where  FormID = '" & SafeFormID & "' and GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1 + 1000 & "", 1)
        End With
        With GlobalConstant.C_EQ
            ' Shifting every higher serial number down by one keeps the numbering matched to the
            ' grid, whose later rows move up one index; e.g. 1004 becomes 1003.
            MyRs = .RunTmpSqlQueryReturn("UPDATE VchBinItem SET  GridSrNo = GridSrNo -1 where GridSrNo > " & KpGridConsumed.Grid.CurrentRow.Index + 1 + 1000 & "  and FormID = '" & SafeFormID & "'", 1)
        End With

        With GlobalConstant.C_EQ
            MyRs = .RunTmpSqlQueryReturn("delete from VchItemSerialNumer where   FormID = '" & SafeFormID & "' and  VchItemSN =  " & KpGridConsumed.Grid.CurrentRow.Index + 1 + 1000 & "", 1)
        End With

        With GlobalConstant.C_EQ
            MyRs = .RunTmpSqlQueryReturn("UPDATE VchItemSerialNumer SET  VchItemSN = VchItemSN -1 where VchItemSN > " & KpGridConsumed.Grid.CurrentRow.Index + 1 + 1000 & "  and FormID = '" & SafeFormID & "'", 1)
        End With
        With GlobalConstant.C_EQ
            MyRs = .RunTmpSqlQueryExecute("delete from  AddFldInfo  where  FormID = '" & SafeFormID & "' and GridRowIndex = " & KpGridConsumed.Grid.CurrentRow.Index + 1000, 1)
        End With
        With GlobalConstant.C_EQ
            MyRs = .RunTmpSqlQueryReturn("UPDATE AddFldInfo SET  GridRowIndex = GridRowIndex -1 where GridRowIndex > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and FormID = '" & SafeFormID & "'", 1)
        End With

        With GlobalConstant.C_EQ
            MyRs = .RunTmpSqlQueryExecute("delete from  VchBatchDetails  where  FormID = '" & SafeFormID & "' and ItemSrno = " & KpGridConsumed.Grid.CurrentRow.Index + 1000, 1)
        End With
        With GlobalConstant.C_EQ
            MyRs = .RunTmpSqlQueryReturn("UPDATE VchBatchDetails SET  ItemSrno = ItemSrno -1 where ItemSrno > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and FormID = '" & SafeFormID & "'", 1)
        End With


        With GlobalConstant.C_EQ
            MyRs = .RunTmpSqlQueryExecute("delete from  VchItemParameterDetails  where  FormID = '" & SafeFormID & "' and ItemSrno = " & KpGridConsumed.Grid.CurrentRow.Index + 1 + 1000, 1)
        End With
        With GlobalConstant.C_EQ
            MyRs = .RunTmpSqlQueryReturn("UPDATE VchItemParameterDetails SET  ItemSrno = ItemSrno -1 where ItemSrno > " & KpGridConsumed.Grid.CurrentRow.Index + 1 + 1000 & "  and FormID = '" & SafeFormID & "'", 1)
        End With

        'ReAdjust Additional field multiple

        With GlobalConstant.C_EQ
            ' After renumbering, the records at this GridRowIndex are the ones that belonged to
            ' the following grid row, so this read fetches the data now occupying the current
            ' position.
            MyRs = .RunTmpSqlQueryReturn(" select  *  from AddFldInfo   where  FormID = '" & SafeFormID & "' and GridRowIndex = " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "   order by SrNo ", 1)
        End With


        Dim i As Integer = 0
        ' With no matching records, both in-memory copies of this row's additional-field list are
        ' cleared rather than left holding the deleted row's values.
        If MyRs.RecordCount = 0 Then
            MasterStuctures.udtAddFieldMultiple_Details(KpGridConsumed.Grid.CurrentRow.Index).Info = Nothing
            vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).udtAddFieldMultiple.Info = Nothing
        End If

        ' Each record, in SrNo order, fills consecutive Info slots in both the MasterStuctures
        ' array and the row's vchData entry, keeping the two in step.
        Do While MyRs.EOF = False
            MasterStuctures.udtAddFieldMultiple_Details(KpGridConsumed.Grid.CurrentRow.Index).Info(i).AddfldNumber1 = MyRs.Fields("AddFld1").Value
            MasterStuctures.udtAddFieldMultiple_Details(KpGridConsumed.Grid.CurrentRow.Index).Info(i).AddfldNumber2 = MyRs.Fields("AddFld2").Value
            MasterStuctures.udtAddFieldMultiple_Details(KpGridConsumed.Grid.CurrentRow.Index).Info(i).AddfldNumber3 = MyRs.Fields("AddFld3").Value
            MasterStuctures.udtAddFieldMultiple_Details(KpGridConsumed.Grid.CurrentRow.Index).Info(i).CopyToResult = MyRs.Fields("CopyToResult").Value

            vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(i).AddfldNumber1 = MyRs.Fields("AddFld1").Value
            vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(i).AddfldNumber2 = MyRs.Fields("AddFld2").Value
            vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(i).AddfldNumber3 = MyRs.Fields("AddFld3").Value
            vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(i).CopyToResult = MyRs.Fields("CopyToResult").Value
            i += 1
            MyRs.MoveNext()
        Loop

        MyRs.Close()


        With GlobalConstant.C_EQ
            ' tran2 uses the 1000 offset without the extra 1 and is renumbered the same way as the
            ' other tables.
            MyRs = .RunTmpSqlQueryReturn("delete from tran2 where  FormID = '" & SafeFormID & "' and  srno = " & KpGridConsumed.Grid.CurrentRow.Index + 1000, 1)
        End With
        With GlobalConstant.C_EQ
            MyRs = .RunTmpSqlQueryReturn("UPDATE tran2 SET  SrNo = SrNo -1 where SrNo > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and FormID = '" & SafeFormID & "'", 1)
        End With
        ' Once every table is renumbered, the follow-up routines run, the grid regains focus and
        ' EnterkeyForDllProcess is cleared.
        recbillsun(0, 0)
        UpdateFormTotalLabel_Consumed()
        KpGridConsumed.Focus()
        GlobalConstant.EnterkeyForDllProcess = False
    End Sub
End Class
