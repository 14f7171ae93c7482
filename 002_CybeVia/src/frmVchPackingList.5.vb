' Part of the packing-list voucher form that resets the item grid, checks that parameter records
' exist for a row, totals the staged item rows into the summary labels, saves each row's
' additional-field entries, and keeps the staging tables in step when a grid row is deleted. All
' data access is SQL text keyed by FormID and run through C_EQ against tran2, tran2pack,
' AddFldInfo and VchItemParameterDetails. Grid rows are zero-based. The parameter and pack tables
' use one-based serials (index + 1), while tran2 srno is compared to the grid index directly.
' tran2 rows with srno 1000 or above are left out of totals and renumbering.
Imports ADODB

Partial Public Class frmVchPackingList
    Inherits System.Windows.Forms.Form

    Private Sub BlankGrid()

        ' Dropping to zero first discards every existing row, so the grid comes back as 999 empty
        ' rows rather than keeping old values.
        KpGridW1.Grid.RowCount = 0
        KpGridW1.Grid.RowCount = 999

        ' Headers are one-based, so row index 0 is labelled "1".
        For Each Row As DataGridViewRow In KpGridW1.Grid.Rows
            Row.HeaderCell.Value = String.Format("{0}", Row.Index + 1)
        Next
    End Sub

    ''' <summary>
    ''' Returns True only when no parameter record exists for the item at this row, after showing a
    ''' modal warning. srno is the zero-based grid index and is shifted by one for the lookup, e.g.
    ''' grid row 4 is checked as itemsrno 5.
    ''' </summary>
    Public Function GetMismatchWarning(ByVal ItemMasterCode As Long, ByVal srno As Long) As Boolean
        GetMismatchWarning = False
        Dim tmpRs As New Recordset
        Dim tmpSqlString As String

        ' Quotes in FormID are doubled so the string literal stays intact; the two Long arguments
        ' are concatenated as plain numbers.
        tmpSqlString = "Select * from VchItemParameterDetails as ip where " & _
                         " FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =" & ItemMasterCode & _
                         " and itemsrno=" & (srno + 1) & " "
        tmpRs = C_EQ.RunTmpSqlQueryReturn(tmpSqlString, 1)
        ' A count of zero or below is treated as no matching record.
        If tmpRs.RecordCount <= 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "Parameter's Qty. Missing. in " & vbNewLine & "Item Name : " & C_MS.MasterCode2Name(ItemMasterCode) & " and SrNo : " & (srno + 1)
            frmMsgOk.ShowDialog(Me)
            GetMismatchWarning = True
            ' The message form is disposed only after its modal dialog has closed.
            frmMsgOk.Dispose()
        End If
        tmpRs.Close()
    End Function

    ''' <summary>
    ''' Sums the tran2 rows for this form with srno below 1000 and shows them in the footer labels:
    ''' Disamt1 as pack quantity, Markamt2 as gross weight and Markamt3 as value.
    ''' </summary>
    Private Sub UpdateFormTotalLabel()

        Dim tmpRs As New Recordset
        Dim tmpSqlString As String

        tmpSqlString = "SELECT sum(MainQty) as lblMain,sum(Disamt1) as lblPackQty,sum(Markamt2) as lblGWeight,sum(Markamt3) as lblValue, sum(FreeMU) as lblFreeQty, " & _
                    "  sum(AltQty) as lblAlt ,  sum(SubQty) as lblSub , sum(NetAmt) as lblNetAmt   , sum(NotionalAmt) as lblNotionalAmt " & _
                    " from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' and  srno < 1000"

        tmpRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        tmpRs = C_EQ.RunTmpSqlQueryReturn(tmpSqlString, 1)

        ' SUM yields NULL when no rows match, so with no staged items the labels keep their
        ' previous text and visibility.
        If Not IsDBNull(tmpRs.Fields("lblMain").Value) Then
            lblQty.Visible = True
            lblPackQty.Visible = True


            If Me.InventryVchtype = Me.InventryVchtype Then
                lblQty.Text = KPQuantityFormat(tmpRs.Fields("lblMain").Value, ConfInventoryVij.QtyDecimal)
                If ConfInventoryVij.EnableFreeQtyinVch Then
                    lblQty.Text = KPQuantityFormat(tmpRs.Fields("lblMain").Value, ConfInventoryVij.QtyDecimal)
                End If
                lblPackQty.Text = KPQuantityFormat(tmpRs.Fields("lblPackQty").Value, ConfInventoryVij.QtyDecimal)

                ' Gross weight and value totals are shown only when their grid columns are
                ' visible.
                If KpGridW1.Grid.Columns(GrdTag_GrossWeight).Visible Then lblGWeight.Visible = True
                If KpGridW1.Grid.Columns(GrdTag_Value).Visible Then lblValue.Visible = True

                lblGWeight.Text = KPQuantityFormat(tmpRs.Fields("lblGWeight").Value, ConfInventoryVij.QtyDecimal)
                lblValue.Text = KPQuantityFormat(tmpRs.Fields("lblValue").Value, ConfInventoryVij.QtyDecimal)
                ' Hidden first and shown again only when alternate units are enabled: alternate
                ' unit alone gives "(AU: x)", and with sub unit too it gives "(AU: x SU: y)".
                lblAllQty.Visible = False
                If ConfInventoryVij.AltUnit And Not ConfInventoryVij.SubUnit Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(tmpRs.Fields("lblAlt").Value, ConfInventoryVij.AltQtyDecimal) & ")"
                    lblAllQty.Visible = True
                End If
                If ConfInventoryVij.AltUnit And ConfInventoryVij.SubUnit Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(tmpRs.Fields("lblAlt").Value, ConfInventoryVij.AltQtyDecimal) & _
                        " SU: " & KPQuantityFormat(tmpRs.Fields("lblSub").Value, ConfInventoryVij.QtyDecimal) & ")"
                    lblAllQty.Visible = True
                End If
            Else
                lblQty.Text = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)

            End If
        End If
        tmpRs.Close()




    End Sub

    ''' <summary>
    ''' Forwards to UpdateRowSetting_FromGrid unchanged, including the default tax category of 0.
    ''' </summary>
    Private Sub UpdateRowSetting(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer, Optional ByVal ItemTaxCat As Long = 0)
        UpdateRowSetting_FromGrid(GridRowIndex, GridColIndex, ItemTaxCat)
    End Sub

#Region "Form Controls Event"

    Private Sub ListMasters_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMasters.Leave
        ListMasters.Visible = False
    End Sub

    Private Sub txtParaPredifine_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Load

    End Sub

    Private Sub txtParaPredifine_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Text_GotFocus
        ' Raised so the predefined-parameter box draws above overlapping controls while it has
        ' focus.
        txtParaPredifine.BringToFront()
    End Sub


    Private Sub txtItemBarcode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemBarcode.Load

    End Sub

    Private Sub txtRefList_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRefList.TextChanged

    End Sub

    ''' <summary>
    ''' Replaces the AddFldInfo rows for this form and grid row with the in-memory entries for that
    ''' row. Any runtime error jumps to the end and leaves the remaining inserts undone.
    ''' </summary>
    Private Sub InsertGridAddFeildChanges(ByVal GridRowIndex As Integer)

        On Error GoTo ErrFunction


        ' Rows with no item name are skipped, so empty grid lines store nothing.
        If Len(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemName).Value) = 0 Then Exit Sub

        Dim tmpRs As Recordset
        tmpRs = New Recordset
        Dim tmpSqlString As String

        ' Existing rows are deleted first, so saving the same row again does not duplicate
        ' entries.
        tmpSqlString = "delete from  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & _
                        "' and  GridRowIndex = " & GridRowIndex

        tmpRs = C_EQ.RunTmpSqlQueryExecute(tmpSqlString, 1)

        If IsArray(udtAddFieldMultiple_Details(GridRowIndex).Info) = True Then

            For I As Integer = 0 To UBound(udtAddFieldMultiple_Details(GridRowIndex).Info)
                ' Values are inserted by column position. The sequence is one-based, so three
                ' entries are stored as 1, 2 and 3. Quotes are doubled in the three field values.
                tmpSqlString = "Insert into  AddFldInfo VALUES (" & _
                                "'" & Replace(FormID, "'", "''") & "'" & _
                                ",0" & _
                                "," & GridRowIndex & _
                                "," & I + 1 & _
                                ",'" & Replace(udtAddFieldMultiple_Details(GridRowIndex).Info(I).AddfldNumber1, "'", "''") & "'" & _
                                ",'" & Replace(udtAddFieldMultiple_Details(GridRowIndex).Info(I).AddfldNumber2, "'", "''") & "'" & _
                                ",'" & Replace(udtAddFieldMultiple_Details(GridRowIndex).Info(I).AddfldNumber3, "'", "''") & "'" & _
                                ",'" & udtAddFieldMultiple_Details(GridRowIndex).Info(I).CopyToResult & "'" & _
                                ") "
                tmpRs = C_EQ.RunTmpSqlQueryExecute(tmpSqlString, 1)
            Next

        End If

ErrFunction:
    End Sub

    ''' <summary>
    ''' Copies the row's additional-field entries into vchData. It clears the target first, so a row
    ''' without entries ends up Nothing.
    ''' </summary>
    Private Sub loadGridAddField(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer)

        vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info = Nothing
        If IsArray(udtAddFieldMultiple_Details) = True And IsArray(udtAddFieldMultiple_Details(GridRowIndex).Info) Then
            For J1 As Integer = 0 To udtAddFieldMultiple_Details(GridRowIndex).Info.Length - 1
                ' The array grows by one slot each pass, so its final length matches the source.
                ReDim Preserve vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(J1)
                vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(J1).AddfldNumber1 = udtAddFieldMultiple_Details(GridRowIndex).Info(J1).AddfldNumber1
                vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(J1).AddfldNumber2 = udtAddFieldMultiple_Details(GridRowIndex).Info(J1).AddfldNumber2
                vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(J1).AddfldNumber3 = udtAddFieldMultiple_Details(GridRowIndex).Info(J1).AddfldNumber3
                vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(J1).CopyToResult = udtAddFieldMultiple_Details(GridRowIndex).Info(J1).CopyToResult
            Next

        End If
    End Sub
    Private Sub KpGridW1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.MouseHover

    End Sub
    ''' <summary>
    ''' Keeps the staging tables aligned with the grid after a row is deleted. For example, deleting
    ''' grid index 2 removes tran2 srno 2 and tran2pack ItemGridSrno 3. Later tran2 serials 3 to 999
    ''' then become 2 to 998, and later pack serials move down the same way.
    ''' </summary>
    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object) Handles KpGridW1.Row_DeleteRow

        Dim QueryString As String
        QueryString = "delete from tran2 where  FormID = '" & Replace(FormID, "'", "''") & _
                "' and srno = " & KpGridW1.Grid.CurrentRow.Index
        C_EQ.RunTmpSqlQueryExecute(QueryString, 1)

        ' The shift runs after the delete; otherwise the row moved into the freed serial would be
        ' removed instead.
        QueryString = "UPDATE tran2 SET  SrNo = SrNo -1 where SrNo > " & KpGridW1.Grid.CurrentRow.Index & _
                    "  and SrNo < 1000  and FormID = '" & Replace(FormID, "'", "''") & "'"

        C_EQ.RunTmpSqlQueryExecute(QueryString, 1)


        QueryString = "delete from tran2pack where ItemGridSrno = " & KpGridW1.Grid.CurrentRow.Index + 1 & _
                " and FormID = '" & Replace(FormID, "'", "''") & "'"
        C_EQ.RunTmpSqlQueryExecute(QueryString, 1)

        QueryString = "UPDATE tran2pack SET  ItemGridSrno = ItemGridSrno -1 where ItemGridSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & _
                    "  and ItemGridSrno < 1000  and FormID = '" & Replace(FormID, "'", "''") & "'  "

        C_EQ.RunTmpSqlQueryExecute(QueryString, 1)


    End Sub


#End Region

End Class
