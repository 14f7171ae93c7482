' Keeps a packing-list voucher grid in step with temporary tables keyed by FormID (tran2,
' tran2pack, AddFldInfo, VchItemParameterDetails). A grid row's zero-based index is its tran2
' srno, while tran2pack, AddFldInfo-related checks and messages use index + 1. Totals come back
' from tran2 as SQL sums, and the weight helpers derive net from gross, or gross from net, using
' the configured tare unit and operator. Deleting a row removes its records and renumbers later
' rows so that stored serials keep matching grid positions.
Imports ADODB
Imports GALRAZO

Partial Public Class frmVchPackingList2
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Setting RowCount to 0 first discards every existing row, so the 999 rows that follow start
    ''' empty; each header shows the one-based position, e.g. index 0 shows "1".
    ''' </summary>
    Private Sub BlankGrid()

        KpGridW1.Grid.RowCount = 0
        KpGridW1.Grid.RowCount = 999
        For Each r As DataGridViewRow In KpGridW1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next


    End Sub

    ''' <summary>
    ''' Returns True only after showing the modal warning, when no parameter row exists for this
    ''' form, item and serial; otherwise the initial 0 leaves it False.
    ''' </summary>
    Function GetMismatchWarning(ItemMasterCode As Long, srno As Long) As Boolean
        GetMismatchWarning = 0
        Dim Rs As New ADODB.Recordset
        Dim str As String

        ' The caller's srno is a zero-based grid index, so +1 gives the stored one-based itemsrno;
        ' e.g. srno 4 queries itemsrno=5 and the message shows "SrNo : 5".
        str = "Select * from VchItemParameterDetails as ip where  FormID = '" & FormID & "' and ItemCode =" & ItemMasterCode & " and itemsrno=" & srno + 1 & " "


        Rs = C_EQ.RunTmpSqlQueryReturn(str, 1)
        ' The <= test also counts an ADO RecordCount of -1 as no rows found.
        If Rs.RecordCount <= 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "Parameter's Qty. Missing. in " & vbNewLine & "Item Name : " & C_MS.MasterCode2Name(ItemMasterCode) & " and SrNo : " & srno + 1
            frmMsgOk.ShowDialog(Me)
            GetMismatchWarning = True
            frmMsgOk.Dispose()
        End If
        Rs.Close()
    End Function

    Private Sub UpdateFormTotalLabel()
        Dim rsTagSum As ADODB.Recordset
        rsTagSum = New ADODB.Recordset
        rsTagSum.CursorLocation = CursorLocationEnum.adUseClient
        ' The srno < 1000 filter covers the 999 grid rows (indices 0 to 998) and leaves any serial
        ' of 1000 or above out of the totals.
        rsTagSum = C_EQ.RunTmpSqlQueryReturn("SELECT sum(MainQty) as lblMain,sum(Disamt1) as lblPackQty,sum(Markamt2) as lblGWeight,sum(Markamt3) as lblValue," & _
            " sum(FreeMU) as lblFreeQty, " & _
            "  sum(AltQty) as lblAlt , " & _
            " sum(SubQty) as lblSub , sum(NetAmt) as lblNetAmt   , sum(NotionalAmt) as lblNotionalAmt " & _
            " from tran2 where  FormID = '" & FormID & "' and  srno < 1000", 1)
        ' SUM returns NULL when no tran2 row matches, so for an empty grid every label keeps its
        ' previous text and visibility.
        If Not IsDBNull(rsTagSum!lblMain) Then
            lblQty.Visible = True
            lblPackQty.Visible = True
            If InventryVchtype = InventryVchtype Then
                lblQty.Text = KPQuantityFormat(rsTagSum!lblMain, ConfInventoryVij.QtyDecimal)
                If ConfInventoryVij.EnableFreeQtyinVch = True Then
                    lblQty.Text = KPQuantityFormat(rsTagSum!lblMain, ConfInventoryVij.QtyDecimal)
                End If
                lblPackQty.Text = KPQuantityFormat(rsTagSum!lblPackQty, ConfInventoryVij.QtyDecimal)
                ' These labels are only ever switched on here, never hidden, though their text is
                ' always refreshed.
                If Me.KpGridW1.Grid.Columns(GrdTag_GrossWeight).Visible = True Then lblGWeight.Visible = True
                If Me.KpGridW1.Grid.Columns(GrdTag_Value).Visible = True Then lblValue.Visible = True

                lblGWeight.Text = KPQuantityFormat(rsTagSum!lblGWeight, ConfInventoryVij.QtyDecimal)
                lblValue.Text = KPQuantityFormat(rsTagSum!lblValue, ConfInventoryVij.QtyDecimal)

                lblAllQty.Visible = False
                ' lblAllQty is hidden first and shown again only when alternate units are on,
                ' alone or with sub units; e.g. both on gives "(AU: a SU: s)". Alt uses
                ' AltQtyDecimal and sub uses QtyDecimal.
                If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = False Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(rsTagSum!lblAlt, ConfInventoryVij.AltQtyDecimal) & ")"
                    lblAllQty.Visible = True
                End If
                If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = True Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(rsTagSum!lblAlt, ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(rsTagSum!lblSub, ConfInventoryVij.QtyDecimal) & ")"
                    lblAllQty.Visible = True
                End If

            Else
                lblQty.Text = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            End If
        End If
        rsTagSum.Close()


    End Sub

    ''' <summary>
    ''' Derives net weight from the gross box: with tare T taken from txtTWt only when
    ''' PackMaterialUnit is 1 (otherwise 0), operator 0 gives gross - T and operator 1 gives gross +
    ''' T, e.g. gross 50, tare 2, operator 0 gives net 48 at 2 decimals. Any other operator leaves
    ''' net untouched, and non-numeric box text fails the implicit Double conversion.
    ''' </summary>
    Private Sub grossCalculate()

        Dim NetWt As Double
        Dim traweight As Double

        If VchSer.udtPackGrossWeightDet.PackMaterialUnit = 0 Then
            traweight = 0#
        End If
        If VchSer.udtPackGrossWeightDet.PackMaterialUnit = 1 Then
            traweight = txtTWt.TextBox1.Text

        End If
        If VchSer.udtPackGrossWeightDet.PackMaterialUnit = 2 Then
            traweight = 0#
        End If


        NetWt = txtGrossWt.TextBox1.Text
        If VchSer.udtPackGrossWeightDet.GrossOperator = 0 Then   '--substract 
            txtNetWt.TextBox1.Text = KPCurrencyFormat(NetWt - traweight * 1, 2)

        ElseIf VchSer.udtPackGrossWeightDet.GrossOperator = 1 Then '--add
            txtNetWt.TextBox1.Text = KPCurrencyFormat(NetWt + traweight * 1, 2)
        End If
    End Sub

    ''' <summary>
    ''' Reverses grossCalculate: the base is the net box (PackQtyUnit 0), txtNOC (1) or 0 (2), and
    ''' operator 0 adds the tare while 1 subtracts it, so net 48 with tare 2 and operator 0 gives
    ''' gross 50.
    ''' </summary>
    Private Sub grossCalculate2()

        Dim NetWt As Double
        Dim traweight As Double
        If VchSer.udtPackGrossWeightDet.PackQtyUnit = 0 Then
            NetWt = txtNetWt.TextBox1.Text
        End If
        If VchSer.udtPackGrossWeightDet.PackQtyUnit = 1 Then
            NetWt = txtNOC.TextBox1.Text
        End If
        If VchSer.udtPackGrossWeightDet.PackQtyUnit = 2 Then
            NetWt = 0#
        End If

        If VchSer.udtPackGrossWeightDet.PackMaterialUnit = 0 Then
            traweight = 0#

        End If
        If VchSer.udtPackGrossWeightDet.PackMaterialUnit = 1 Then
            traweight = txtTWt.TextBox1.Text
        End If
        If VchSer.udtPackGrossWeightDet.PackMaterialUnit = 2 Then
            traweight = 0#
        End If
        If VchSer.udtPackGrossWeightDet.GrossOperator = 0 Then   '--substract
            txtGrossWt.TextBox1.Text = KPCurrencyFormat(NetWt + traweight * 1, 2)
        ElseIf VchSer.udtPackGrossWeightDet.GrossOperator = 1 Then '--add
            txtGrossWt.TextBox1.Text = KPCurrencyFormat(NetWt - traweight * 1, 2)
        End If
    End Sub

    Private Sub ListMasters_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMasters.Leave
        ' The master pick list is hidden as soon as focus leaves it.
        ListMasters.Visible = False
    End Sub


    Private Sub txtParaPredifine_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Load

    End Sub

    Private Sub txtParaPredifine_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Text_GotFocus
        ' Raising the control keeps it drawn above overlapping controls while it has focus.
        txtParaPredifine.BringToFront()
    End Sub


    Private Sub txtItemBarcode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItemBarcode.Load

    End Sub

    Private Sub txtRefList_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRefList.TextChanged

    End Sub


    ''' <summary>
    ''' Rewrites this row's AddFldInfo records by deleting all of them and inserting one per Info
    ''' entry, numbered from 1. A row with no item name exits before touching the table, and On
    ''' Error jumps to the end, so a failing statement ends the remaining inserts without raising.
    ''' </summary>
    Private Sub InsertGridAddFeildChanges(ByVal GridRowIndex As Integer)
        On Error GoTo EndProc


        Dim rsTemp As ADODB.Recordset

        If Len(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemName).Value) = 0 Then
            Exit Sub
        End If

        rsTemp = New ADODB.Recordset
        rsTemp = C_EQ.RunTmpSqlQueryExecute("delete from  AddFldInfo  where  FormID = '" & FormID & "' and  GridRowIndex = " & GridRowIndex, 1)

        ' Info is Nothing when loadGridAddField found no master details, so IsArray is False and
        ' only the delete runs, which clears the row's records.
        If IsArray(vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info) Then
            Dim i As Integer
            For i = 0 To UBound(vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info)
                ' Single quotes are doubled so the text stays inside the SQL literals; the second
                ' column is always 0.
                rsTemp = C_EQ.RunTmpSqlQueryExecute("Insert into  AddFldInfo VALUES ('" & FormID & "',0," & GridRowIndex & "," & i + 1 & ",'" & Replace(vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(i).AddfldNumber1, "'", "''") & "','" & Replace(vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(i).AddfldNumber2, "'", "''") & "','" & Replace(vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(i).AddfldNumber3, "'", "''") & "','" & vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(i).CopyToResult & "') ", 1)
            Next
        End If
EndProc:

    End Sub

    ''' <summary>
    ''' Copies the master add-field details for the same row index into vchData, growing the array
    ''' one element per entry. Resetting to Nothing first means a row without master details ends
    ''' with no entries, not stale ones.
    ''' </summary>
    Private Sub loadGridAddField(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer)
        Dim i As Integer


        vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info = Nothing
        If IsArray(MasterStuctures.udtAddFieldMultiple_Details) AndAlso IsArray(MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info) Then
            For i = 0 To MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info.Length - 1
                ReDim Preserve vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(i)
                vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(i).AddfldNumber1 = MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info(i).AddfldNumber1
                vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(i).AddfldNumber2 = MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info(i).AddfldNumber2
                vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(i).AddfldNumber3 = MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info(i).AddfldNumber3
                vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(i).CopyToResult = MasterStuctures.udtAddFieldMultiple_Details(GridRowIndex).Info(i).CopyToResult
            Next
        End If


    End Sub

    Private Sub KpGridW1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.MouseHover

    End Sub

    ''' <summary>
    ''' Removes the current row's records and closes the gap. tran2 uses srno = index, and tran2pack
    ''' uses ItemGridSrno = index + 1. For example, deleting index 3 removes tran2 srno 3 and moves
    ''' 4..999 down to 3..998, and removes tran2pack 4 and moves 5 and up down by one.
    ''' </summary>
    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object) Handles KpGridW1.Row_DeleteRow
        Dim vSql As String

        vSql = "delete from tran2 where  FormID = '" & FormID & "' and srno = " & KpGridW1.Grid.CurrentRow.Index
        C_EQ.RunTmpSqlQueryExecute(vSql, 1)
        ' The shift runs after the delete so that the renumbered next row cannot land on the
        ' removed row's serial while that row still exists. The < 1000 bound leaves serials of
        ' 1000 and above unchanged.
        vSql = "UPDATE tran2 SET  SrNo = SrNo -1 where SrNo > " & KpGridW1.Grid.CurrentRow.Index & "  and SrNo < 1000  and FormID = '" & FormID & "'"
        C_EQ.RunTmpSqlQueryExecute(vSql, 1)

        vSql = "delete from tran2pack where ItemGridSrno = " & KpGridW1.Grid.CurrentRow.Index + 1 & " and FormID = '" & FormID & "'"
        C_EQ.RunTmpSqlQueryExecute(vSql, 1)

        vSql = "UPDATE tran2pack SET  ItemGridSrno = ItemGridSrno -1 where ItemGridSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and ItemGridSrno < 1000  and FormID = '" & FormID & "'  "
        C_EQ.RunTmpSqlQueryExecute(vSql, 1)
    End Sub
End Class
