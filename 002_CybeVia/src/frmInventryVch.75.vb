' Handles deletion of a row from the consumed-items grid by removing that row's records from
' several temporary tables for this form's FormID and shifting the keys of later rows down by one
' to close the gap. It then reloads the additional-field details now sitting at the deleted row's
' index into both the form-level array and vchData. Next it removes the matching tran2 line, calls
' recbillsun(0, 0) and updates the consumed total label. The deletes and renumbers must run before
' the reload, so that the reload sees the shifted rows.
Imports GALRAZO.BLL_Support
Imports GALRAZO.BLL_Support_Logic
Imports GALRAZO.Common_Validation
Imports GALRAZO.Crpt_Prize_Gift
Imports GALRAZO.Crpt_RewardPoint_Gift
Imports GALRAZO.Crpt_Sales_ResAbl
Imports GALRAZO.FormEventWiseCall
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.TaxCalculation
Imports CybeVia.DteRelatedFun
Imports CybeVia.MasterStuctures
Imports System.Math
Imports System.Drawing.Printing
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util
Imports System.Drawing.Imaging
Imports System.Numerics

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keys for this grid are the row index plus 1000, and for some tables plus one more. With
    ''' CurrentRow.Index = 2, the bin, serial number and parameter rows use 1003, while the
    ''' AddFldInfo, batch and tran2 rows use 1002.
    ''' </summary>
    Private Sub KpGridConsumed_Row_DeleteRow(ByVal sender As Object) Handles KpGridConsumed.Row_DeleteRow
        Dim RsTmp As ADODB.Recordset
        RsTmp = New ADODB.Recordset
        Dim i As Integer
        ' Each delete is followed by an update that decrements every higher key for the same
        ' FormID. After 1003 is removed, the row that was 1004 becomes 1003, which matches its new
        ' grid position.
        RsTmp = C_EQ.RunTmpSqlQueryExecute("delete from  VchBinItem  where  FormID = '" & FormID & "' and GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1 + 1000, 1)
        RsTmp = C_EQ.RunTmpSqlQueryReturn("UPDATE VchBinItem SET  GridSrNo = GridSrNo -1 where GridSrNo > " & KpGridConsumed.Grid.CurrentRow.Index + 1 + 1000 & "  and FormID = '" & FormID & "'", 1)
        RsTmp = C_EQ.RunTmpSqlQueryReturn("delete from VchItemSerialNumer where   FormID = '" & FormID & "' and  VchItemSN =  " & KpGridConsumed.Grid.CurrentRow.Index + 1 + 1000, 1)
        RsTmp = C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemSerialNumer SET  VchItemSN = VchItemSN -1 where VchItemSN > " & KpGridConsumed.Grid.CurrentRow.Index + 1 + 1000 & "  and FormID = '" & FormID & "'", 1)
        RsTmp = C_EQ.RunTmpSqlQueryExecute("delete from  AddFldInfo  where  FormID = '" & FormID & "' and GridRowIndex = " & KpGridConsumed.Grid.CurrentRow.Index + 1000, 1)
        RsTmp = C_EQ.RunTmpSqlQueryReturn("UPDATE AddFldInfo SET  GridRowIndex = GridRowIndex -1 where GridRowIndex > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and FormID = '" & FormID & "'", 1)
        RsTmp = C_EQ.RunTmpSqlQueryExecute("delete from  VchBatchDetails  where  FormID = '" & FormID & "' and ItemSrno = " & KpGridConsumed.Grid.CurrentRow.Index + 1000, 1)
        RsTmp = C_EQ.RunTmpSqlQueryReturn("UPDATE VchBatchDetails SET  ItemSrno = ItemSrno -1 where ItemSrno > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and FormID = '" & FormID & "'", 1)
        RsTmp = C_EQ.RunTmpSqlQueryExecute("delete from  VchItemParameterDetails  where  FormID = '" & FormID & "' and ItemSrno = " & KpGridConsumed.Grid.CurrentRow.Index + 1 + 1000, 1)
        RsTmp = C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemParameterDetails SET  ItemSrno = ItemSrno -1 where ItemSrno > " & KpGridConsumed.Grid.CurrentRow.Index + 1 + 1000 & "  and FormID = '" & FormID & "'", 1)

        ' Because the renumbering has already run, this query returns the additional fields of the
        ' row that followed the deleted one, now at the same key. They are copied into both arrays
        ' so that each mirrors the shifted grid.
        RsTmp = C_EQ.RunTmpSqlQueryReturn(" select  *  from AddFldInfo " &
             "  where  FormID = '" & FormID & "' and GridRowIndex = " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "   order by SrNo ", 1)

        i = 0
        ' When no row follows, for example after deleting the last row, the cached info at this
        ' index is cleared instead.
        If RsTmp.RecordCount = 0 Then
            udtAddFieldMultiple_Details(KpGridConsumed.Grid.CurrentRow.Index).Info = Nothing
            Me.vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).udtAddFieldMultiple.Info = Nothing
        End If
        While Not RsTmp.EOF
            udtAddFieldMultiple_Details(KpGridConsumed.Grid.CurrentRow.Index).Info(i).AddfldNumber1 = RsTmp.Fields("AddFld1").Value
            udtAddFieldMultiple_Details(KpGridConsumed.Grid.CurrentRow.Index).Info(i).AddfldNumber2 = RsTmp.Fields("AddFld2").Value
            udtAddFieldMultiple_Details(KpGridConsumed.Grid.CurrentRow.Index).Info(i).AddfldNumber3 = RsTmp.Fields("AddFld3").Value
            udtAddFieldMultiple_Details(KpGridConsumed.Grid.CurrentRow.Index).Info(i).CopyToResult = RsTmp.Fields("CopyToResult").Value

            Me.vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(i).AddfldNumber1 = RsTmp.Fields("AddFld1").Value
            Me.vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(i).AddfldNumber2 = RsTmp.Fields("AddFld2").Value
            Me.vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(i).AddfldNumber3 = RsTmp.Fields("AddFld3").Value
            Me.vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(i).CopyToResult = RsTmp.Fields("CopyToResult").Value

            i = i + 1
            RsTmp.MoveNext()
        End While
        RsTmp.Close()

        ' The tran2 line is removed only after the additional fields were read, and it is keyed
        ' the same 0-based way as AddFldInfo.
        RsTmp = C_EQ.RunTmpSqlQueryReturn("delete from tran2 where  FormID = '" & FormID & "' and  srno = " & KpGridConsumed.Grid.CurrentRow.Index + 1000, 1)
        RsTmp = C_EQ.RunTmpSqlQueryReturn("UPDATE tran2 SET  SrNo = SrNo -1 where SrNo > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and FormID = '" & FormID & "'", 1)
        ' Recalculates over the remaining lines, then refreshes the consumed totals label and
        ' returns focus to the grid.
        Call recbillsun(0, 0)
        UpdateFormTotalLabel_Consumed()
        KpGridConsumed.Focus()
        EnterkeyForDllProcess = False
    End Sub
End Class
