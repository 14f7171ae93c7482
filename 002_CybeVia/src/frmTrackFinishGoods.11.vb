' Event handlers for a finished-goods tracking form, covering type-ahead search in a list view and
' a grid whose rows are kept in step with database tables. The Button1 handler passes the filled
' rows' reference codes and the form's FormID, vchcode and Dated to the modal
' frmTrackFinishGoodsLoad. When that dialog closes, it reads tempTrackFinishGood rows for this
' FormID, appends them after the last filled grid row, writes one FGParameterDetails row for each,
' and then clears the temp rows. The row insert and delete handlers shift Srno and ItemSrno, so a
' grid row at index i stays tied to stored rows numbered i + 1.
Option Strict Off
Option Explicit On
Imports GALRAZO
Partial Public Class frmTrackFinishGoods
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' KeyPress fires before Text is updated, so the search prefix is built from the current text
    ''' plus the typed key. For example, with Text "AB" and key "c", the prefix is "ABC". It is
    ''' matched case-insensitively against the first three characters of each item, and the first
    ''' match is selected, scrolled into view and given focus.
    ''' </summary>
    Private Sub txtRefFinishGoods_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefFinishGoods.KeyPress
        ' Enter, whose character code 13 equals Keys.Enter, is ignored, so pressing it runs no
        ' search.
        If Asc(e.KeyChar) = Keys.Enter Then
            Exit Sub
        End If
        ' With the caret at the start, the old text is discarded, so the prefix becomes just the
        ' typed character and the search restarts.
        If txtRefFinishGoods.SelectionStart = 0 Then
            txtRefFinishGoods.Text = ""
        End If
        If e.KeyChar <> Chr(Keys.Back) Then
            ' chr(keys.back) is "backspace"
            For Each item As ListViewItem In FinishGoodsList.Items
                ' Mid returns the whole item text when it is shorter than the prefix, so a shorter
                ' item such as "AB" never matches a longer prefix such as "ABC".
                If Mid(UCase(item.Text), 1, Len(Me.txtRefFinishGoods.Text & e.KeyChar)) = UCase(Me.txtRefFinishGoods.Text & e.KeyChar) Then
                    Me.FinishGoodsList.Items(item.Index).Selected = True
                    Me.FinishGoodsList.Items(item.Index).EnsureVisible()
                    Me.FinishGoodsList.Focus()
                    Exit Sub
                End If
            Next
        Else
            ' On backspace, Text still holds the character being removed, so the match leaves it
            ' out.
            For Each item As ListViewItem In FinishGoodsList.Items
                ' Math.Max keeps the length at zero for empty text. In that case both sides are
                ' "", every item matches, and the first item is selected. For example, Text "ABC"
                ' searches for "AB".
                If Mid(UCase(item.Text), 1, Math.Max(Len(Me.txtRefFinishGoods.Text) - 1, 0)) = UCase(Mid(Me.txtRefFinishGoods.Text, 1, Math.Max(Len(Me.txtRefFinishGoods.Text) - 1, 0))) Then
                    Me.FinishGoodsList.Items(item.Index).Selected = True
                    Me.FinishGoodsList.Items(item.Index).EnsureVisible()
                    Me.FinishGoodsList.Focus()
                    Exit Sub
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns early when there is no current cell, when on the first row, before firstActive is
    ''' set, or when the grid has no rows or only one column.
    ''' </summary>
    Private Sub KpGridW1_RowCol_CellLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.RowCol_CellLeave
        If IsNothing(KpGridW1.Grid.CurrentCell) Then Exit Sub
        If KpGridW1.Grid.CurrentRow.Index = 0 Then Exit Sub
        If firstActive = False Then Exit Sub
        If KpGridW1.Grid.RowCount = 0 Or KpGridW1.Grid.ColumnCount = 1 Then Exit Sub
        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_Param1).Value) = 0 Then
        End If
    End Sub

    Private Sub FinishGoodsList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FinishGoodsList.SelectedIndexChanged

    End Sub

    Private Sub txtParaPredifine_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Load

    End Sub

    Private Sub txtRefFinishGoods_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRefFinishGoods.TextChanged

    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim rno As Integer, RS As ADODB.Recordset, Str As String
        ' The list is seeded with "-1" so each code can be appended after a comma. For example,
        ' rows with codes 5 and 7 give "-1,5,7".
        Dim RefCode As String = "-1"
        For i As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            ' Rows are read only up to the first row with an empty item name; rows after it are
            ' ignored.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemName).Value = Nothing Then
                Exit For
            End If
            RefCode = RefCode & "," & KpGridW1.Grid.Rows(i).Cells(GrdTag_Refcode).Value
        Next i
        With frmTrackFinishGoodsLoad
            .RefCode = RefCode
            .tempFormID = FormID
            .vchcode = vchcode
            .Dated = Dated
            ' ShowDialog is modal, so the code below runs only after the dialog closes, and the
            ' dialog is disposed once it returns.
            .ShowDialog()
            .Dispose()
        End With
        ' rno counts the filled rows, which is also the index of the first row the loaded records
        ' are written to.
        rno = 0
        For i As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemName).Value = Nothing Then
                Exit For
            End If
            rno = rno + 1
        Next i
        ' Reads only rows staged under this FormID. Single quotes in FormID are doubled so they
        ' stay inside the SQL literal.
        Str = "select Dated,RefCode,RefNo,ItemName,ProcessName,TrackingID,Para1,Para2,Para3,Para4,Para5,MQty,AQty,SQty from tempTrackFinishGood" & _
                " where  FormID = '" & Replace(FormID, "'", "''") & "'"
        RS = New ADODB.Recordset
        RS.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        RS = C_EQ.RunTmpSqlQueryReturn(Str, 1)
        ' With no records the loop is skipped, but the recordset is still closed and the temp
        ' delete still runs.
        If RS.RecordCount > 0 Then
            Do While Not RS.EOF
                Me.KpGridW1.Grid.Rows(rno).Cells(GrdTag_ItemName).Value = RS.Fields("ItemName").Value
                Me.KpGridW1.Grid.Rows(rno).Cells(GrdTag_ProcessName).Value = RS.Fields("ProcessName").Value
                Me.KpGridW1.Grid.Rows(rno).Cells(GrdTag_Param1).Value = RS.Fields("Para1").Value
                Me.KpGridW1.Grid.Rows(rno).Cells(GrdTag_Param2).Value = RS.Fields("Para2").Value
                Me.KpGridW1.Grid.Rows(rno).Cells(GrdTag_Param3).Value = RS.Fields("Para3").Value
                Me.KpGridW1.Grid.Rows(rno).Cells(GrdTag_Param4).Value = RS.Fields("Para4").Value
                Me.KpGridW1.Grid.Rows(rno).Cells(GrdTag_Param5).Value = RS.Fields("Para5").Value
                ' CDbl throws on a null field, so each quantity must be present. Values are shown
                ' formatted to two decimals.
                Me.KpGridW1.Grid.Rows(rno).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(CDbl(RS.Fields("MQty").Value), 2)
                Me.KpGridW1.Grid.Rows(rno).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(CDbl(RS.Fields("AQty").Value), 2)
                Me.KpGridW1.Grid.Rows(rno).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(CDbl(RS.Fields("SQty").Value), 2)
                ' Every loaded row gets the same due date, taken from the form's Dated value.
                Me.KpGridW1.Grid.Rows(rno).Cells(GrdTag_DueDated).Value = SetDate_2_RomanNepali(Dated)
                Me.KpGridW1.Grid.Rows(rno).Cells(GrdTag_Refcode).Value = RS.Fields("RefCode").Value
                Me.KpGridW1.Grid.Rows(rno).Cells(GrdTag_LotNo).Value = RS.Fields("TrackingID").Value
                ' The item name is turned into a code, and the item info is loaded to get the unit
                ' names, MasterCode and the item group.
                Dim itemCode As Long = C_MS.MasterName2Code(RS.Fields("ItemName").Value, 6, 0)
                Dim MasterData As NewMasterService.udtMasterItem
                MasterData = NewMasterService.LoadItemInfo_Vch(itemCode, "", False, 0, 9, Dated, 0, False, 0, False, True, MCCode, "", "", "", 1)
                Me.KpGridW1.Grid.Rows(rno).Cells(GrdTag_MainUnit).Value = MasterData.MainUnitName
                Me.KpGridW1.Grid.Rows(rno).Cells(GrdTag_MainUnit).Value = MasterData.MainUnitName
                Me.KpGridW1.Grid.Rows(rno).Cells(GrdTag_AltUnit).Value = MasterData.AltUnitName
                Me.KpGridW1.Grid.Rows(rno).Cells(GrdTag_SubUnit).Value = MasterData.SubUnitName

                Dim mGrpCode As Long, iGrp As MasterStuctures.udtMasterItemGrp
                mGrpCode = MasterData.UnderGrp
                iGrp = MasterStuctures.LoadItemGrpMaster(mGrpCode)
                ' A group whose ParameterConfigType is 0 is replaced by -1 for both the parameter
                ' configuration and the parameter name lookups.
                If iGrp.ParameterConfigType = 0 Then mGrpCode = -1
                Dim InsertField As String() = New String(5) {}
                ConfigParam = C_Config.LoadConfigParameter(mGrpCode)
                ' Only the first SrNo slots are filled. A predefined slot stores the "@#@#@#"
                ' prefix plus the code from MasterParaName2Code; any other slot stores the raw
                ' text. For example, with SrNo 2, Predefine1 = 1 and Predefine2 = 0, slot 0 gets
                ' the prefix plus a code and slot 1 gets the Para2 text.
                For j As Integer = 0 To ConfigParam.SrNo - 1
                    If j = 0 And ConfigParam.Predefine1 = 1 Then
                        InsertField(j) = "@#@#@#" & C_MS.MasterParaName2Code(RS.Fields("Para1").Value, 1, 0, mGrpCode)
                    ElseIf j = 1 And ConfigParam.Predefine2 = 1 Then
                        InsertField(j) = "@#@#@#" & C_MS.MasterParaName2Code(RS.Fields("Para2").Value, 2, 0, mGrpCode)
                    ElseIf j = 2 And ConfigParam.Predefine3 = 1 Then
                        InsertField(j) = "@#@#@#" & C_MS.MasterParaName2Code(RS.Fields("Para3").Value, 3, 0, mGrpCode)
                    ElseIf j = 3 And ConfigParam.Predefine4 = 1 Then
                        InsertField(j) = "@#@#@#" & C_MS.MasterParaName2Code(RS.Fields("Para4").Value, 4, 0, mGrpCode)
                    ElseIf j = 4 And ConfigParam.Predefine5 = 1 Then
                        InsertField(j) = "@#@#@#" & C_MS.MasterParaName2Code(RS.Fields("Para5").Value, 5, 0, mGrpCode)
                    Else
                        If j = 0 Then
                            InsertField(j) = RS.Fields("Para1").Value
                        ElseIf j = 1 Then
                            InsertField(j) = RS.Fields("Para2").Value
                        ElseIf j = 2 Then
                            InsertField(j) = RS.Fields("Para3").Value
                        ElseIf j = 3 Then
                            InsertField(j) = RS.Fields("Para4").Value
                        ElseIf j = 4 Then
                            InsertField(j) = RS.Fields("Para5").Value
                        End If
                    End If
                Next j
                ' The values are positional, so their order must follow the FGParameterDetails
                ' column order. ItemSrno is rno + 1, matching the grid row. The quantities are
                ' read back from the formatted grid cells through CDbl, and TrackingID is written
                ' twice.
                C_EQ.RunTmpSqlQueryExecute("Insert into  FGParameterDetails VALUES ('" & Replace(FormID, "'", "''") & "' , 0," & Vchtype & "," & MasterData.MasterCode & "," & CStr(rno + 1) & " , " & CStr(1) & "," & CDbl(KpGridW1.Grid.Rows(rno).Cells(GrdTag_MainQty).Value) & "," & CDbl(KpGridW1.Grid.Rows(rno).Cells(GrdTag_AltQty).Value) & " ," & CDbl(KpGridW1.Grid.Rows(rno).Cells(GrdTag_SubQty).Value) & ", " & CStr(0) & ", " & CStr(0) & "," & CStr(0) & "," & CStr(0) & ",'', '" & Replace(InsertField(0), "'", "''") & "', '" & Replace(InsertField(1), "'", "''") & "', '" & Replace(InsertField(2), "'", "''") & "', '" & Replace(InsertField(3), "'", "''") & "','" & Replace(InsertField(4), "'", "''") & "','" & Replace(System.Convert.ToString(RS.Fields("TrackingID").Value), "'", "''") & "', '" & Replace(System.Convert.ToString(RS.Fields("TrackingID").Value), "'", "''") & "',0,0) ", 1)
                rno = rno + 1
                RS.MoveNext()
            Loop
        End If
        ' The temp rows are removed after copying, so a later load for the same FormID does not
        ' read them again.
        RS.Close()
        C_EQ.RunTmpSqlQueryExecute("delete from tempTrackFinishGood" & _
                " where  FormID = '" & Replace(FormID, "'", "''") & "'", 1)
    End Sub

    ''' <summary>
    ''' The current row index is taken as the deleted row. Stored rows numbered index + 1 are
    ''' removed, and higher numbers below 1000 shift down by one. For example, deleting index 2
    ''' removes Srno 3, then 4 becomes 3 and 5 becomes 4.
    ''' </summary>
    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object) Handles KpGridW1.Row_DeleteRow
        C_EQ.RunTmpSqlQueryExecute("delete from  TrackFinishGoods " & _
                 " where  FormID = '" & Replace(FormID, "'", "''") & "' and Srno = " & KpGridW1.Grid.CurrentRow.Index + 1, 1)
        C_EQ.RunTmpSqlQueryReturn("UPDATE TrackFinishGoods SET  Srno = Srno -1 where  FormID = '" & Replace(FormID, "'", "''") & "' and Srno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and Srno < 1000 ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from  FGParameterDetails " & _
                " where  FormID = '" & Replace(FormID, "'", "''") & "' and ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1, 1)
        C_EQ.RunTmpSqlQueryReturn("UPDATE FGParameterDetails SET  ItemSrno = ItemSrno -1 where  FormID = '" & Replace(FormID, "'", "''") & "' and ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and ItemSrno < 1000 ", 1)

    End Sub

    ''' <summary>
    ''' Opens a gap at index + 1 by raising every number at or above it. For example, inserting at
    ''' index 1 turns 2 and 3 into 3 and 4. The FGParameterDetails update has no 1000 bound, unlike
    ''' the TrackFinishGoods one.
    ''' </summary>
    Private Sub KpGridW1_Row_InsertRow(ByVal sender As Object) Handles KpGridW1.Row_InsertRow
        Dim rs As ADODB.Recordset
        rs = New ADODB.Recordset
        rs = C_EQ.RunTmpSqlQueryReturn("UPDATE FGParameterDetails SET  ItemSrno = ItemSrno + 1 where ItemSrno >= " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and FormID = '" & Replace(FormID, "'", "''") & "'", 1)
        C_EQ.RunTmpSqlQueryExecute("UPDATE TrackFinishGoods SET  Srno = Srno + 1 where  FormID = '" & Replace(FormID, "'", "''") & "' and Srno >= " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and Srno < 1000 ", 1)

    End Sub

    Private Sub frmTrackFinishGoods_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

    End Sub

    Private Sub txtDateNepali_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDateNepali.Load

    End Sub

    Private Sub ListItem_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListItem.Validated
        ' Leaving the item list resets ListItemForInvVch to False.
        ListItemForInvVch = False
    End Sub

    Private Sub ListMasters_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMasters.Validated
        ' Leaving the masters list resets ListItemForInvVch to False as well.
        ListItemForInvVch = False
    End Sub

    Private Sub ListProcess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListProcess.Load

    End Sub
End Class
