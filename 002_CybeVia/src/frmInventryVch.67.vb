' Handles focus and key events for the ListMasters picker, loads advance GST summary rows for the
' current voucher, and checks bin quantities against grid quantities before saving. The loader and
' the checker both read temporary tables filtered by this form's FormID, so rows written by other
' open voucher forms are ignored. The loader fills vchData.GridAdvanceGSTSummary, and the checker
' reports the first mismatching row in a dialog.
Imports System.Data.SqlClient
Imports GALRAZO.InventryVoucherUDT
Imports System.Globalization.CultureInfo
Imports System.Windows.Forms
Imports ADODB

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sets the ListItemForInvVch flag and raises the stock labels and the picker with its LBA and
    ''' LBI parts above the other controls so they are not hidden.
    ''' </summary>
    Private Sub ListMasters_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListMasters.Text_GotFocus
        ListItemForInvVch = True
        lblStk.BringToFront()
        lblStk2.BringToFront()
        ListMasters.BringToFront()
        ListMasters.LBA.BringToFront()
        ListMasters.LBI.BringToFront()
    End Sub

    Private Async Sub ListMasters_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMasters.Text_KeyDown
        ' The handler is Async Sub, so the key event returns at the Await and the task's remaining
        ' work resumes on the UI thread.
        Await ListMasters_KeyDown_Task_Async(sender, e)
    End Sub

    Private Sub VchAdvanceReceipt()
        Dim rs As ADODB.Recordset = New ADODB.Recordset
        Dim i As Integer

        ' Quotes in FormID are doubled so the value stays a single SQL string literal.
        rs = C_EQ.RunTmpSqlQueryExecute("select * from AdvanceGSTSummary where  FormID = '" & Replace(FormID, "'", "''") & "' ", 1)

        i = 0
        ' Clearing the array first means an empty recordset leaves it as Nothing; each row then
        ' grows it by one, so three rows fill indices 0 to 2.
        vchData.GridAdvanceGSTSummary = Nothing
        Do While Not rs.EOF
            ReDim Preserve vchData.GridAdvanceGSTSummary(i)
            vchData.GridAdvanceGSTSummary(i).VchCode = vchData.VchCode
            vchData.GridAdvanceGSTSummary(i).VchDate = vchData.VchDate
            vchData.GridAdvanceGSTSummary(i).SeriesCode = vchData.SeriesCode
            vchData.GridAdvanceGSTSummary(i).VchType = vchData.VchType
            ' Rectype is filled from VchType, the same as the line above.
            vchData.GridAdvanceGSTSummary(i).Rectype = vchData.VchType
            vchData.GridAdvanceGSTSummary(i).SrNo = rs.Fields("SrNo").Value
            vchData.GridAdvanceGSTSummary(i).Vchno = vchData.Vchno
            ' The item, HSN, tax category and quantity fields are set to zero because these
            ' summary rows carry no item data.
            vchData.GridAdvanceGSTSummary(i).ItemCode = 0
            vchData.GridAdvanceGSTSummary(i).HSNCode = 0
            vchData.GridAdvanceGSTSummary(i).SENo = 0
            vchData.GridAdvanceGSTSummary(i).TaxCatCode = 0
            vchData.GridAdvanceGSTSummary(i).STPTCode = vchData.SalePurType
            vchData.GridAdvanceGSTSummary(i).TaxOnMrp = 0
            vchData.GridAdvanceGSTSummary(i).MainQty = 0
            vchData.GridAdvanceGSTSummary(i).ItemAltQty = 0
            vchData.GridAdvanceGSTSummary(i).ItemSubQty = 0
            vchData.GridAdvanceGSTSummary(i).PartyCode = rs.Fields("PartyCode").Value
            vchData.GridAdvanceGSTSummary(i).PartyState = rs.Fields("PartyState").Value
            vchData.GridAdvanceGSTSummary(i).PartyStateCode = rs.Fields("PartyStateCode").Value
            vchData.GridAdvanceGSTSummary(i).TypeofDealer = 0
            ' Column names differ from field names here: ActualAmt goes to ActualSaleAmt and
            ' TaxAmt goes to TaxableAmt.
            vchData.GridAdvanceGSTSummary(i).ActualSaleAmt = rs.Fields("ActualAmt").Value
            vchData.GridAdvanceGSTSummary(i).TaxableAmt = rs.Fields("TaxAmt").Value
            vchData.GridAdvanceGSTSummary(i).TaxRate = rs.Fields("TaxRate").Value
            vchData.GridAdvanceGSTSummary(i).RefNo = rs.Fields("RefNo").Value
            vchData.GridAdvanceGSTSummary(i).IGSTPer = rs.Fields("IGSTPer").Value
            vchData.GridAdvanceGSTSummary(i).CGSTPer = rs.Fields("CGSTPer").Value
            vchData.GridAdvanceGSTSummary(i).SGSTPer = rs.Fields("SGSTPer").Value
            vchData.GridAdvanceGSTSummary(i).IGSTAmt = rs.Fields("IGSTAmt").Value
            vchData.GridAdvanceGSTSummary(i).CGSTAmt = rs.Fields("CGSTAmt").Value
            vchData.GridAdvanceGSTSummary(i).SGSTAmt = rs.Fields("SGSTAmt").Value
            vchData.GridAdvanceGSTSummary(i).SurchargeRate = rs.Fields("Surcharge").Value
            vchData.GridAdvanceGSTSummary(i).SurchargeAmt = rs.Fields("SurchargeAmt").Value
            vchData.GridAdvanceGSTSummary(i).ACessRate = rs.Fields("ACessRate").Value
            vchData.GridAdvanceGSTSummary(i).ACessAmt = rs.Fields("ACessAmt").Value
            i = i + 1
            rs.MoveNext()
        Loop
    End Sub


    Private Sub tmpGridConsolidate()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Returns True only when a mismatch is found and the dialog leaves YesNoClick at 0 or 27.
    ''' </summary>
    Private Function vchBeforeSave_BinQty_Mismatch() As Boolean
        Dim tmprs As Recordset
        vchBeforeSave_BinQty_Mismatch = False
        tmprs = New ADODB.Recordset
        If InventryVchtype = InventryVchtype Then
            ' Grid rows contribute srno with main plus free quantity, and bin rows contribute
            ' gridsrno minus 1 with v1 negated. Grouping by srno leaves only rows whose sum is not
            ' zero. For example, grid srno 0 with quantity 10 and bin gridsrno 1 with v1 of 8 sum
            ' to 2, so srno 0 is returned.
            tmprs = C_EQ.RunTmpSqlQueryReturn("select top 1 srno,sum(mfqty)  as mqty  from (select srno,(mainqty+FreeMU) as mfqty from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' and  srno < 1000 union all select gridsrno-1 ,v1 *-1 from vchbinitem where  FormID = '" & Replace(FormID, "'", "''") & "' and  gridsrno < 1000 ) as v   group by srno  having sum(mfqty)<>0", 1)
        ElseIf InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            ' This query adds v1 without negating it, so a row matches only when the bin quantity
            ' equals the negative of the grid quantity.
            tmprs = C_EQ.RunTmpSqlQueryReturn("select top 1 srno,sum(mfqty)  as mqty  from (select srno,(mainqty+FreeMU) as mfqty from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' and  srno < 1000 union all select gridsrno-1 ,v1 from vchbinitem where  FormID = '" & Replace(FormID, "'", "''") & "' and  gridsrno < 1000 ) as v   group by srno  having sum(mfqty)<>0", 1)
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            tmprs = C_EQ.RunTmpSqlQueryReturn("select top 1 srno,sum(mfqty)  as mqty  from (select srno,(mainqty+FreeMU) as mfqty from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' and  srno < 1000 union all select gridsrno-1 ,v1 *-1 from vchbinitem where  FormID = '" & Replace(FormID, "'", "''") & "' and  gridsrno < 1000 ) as v   group by srno  having sum(mfqty)<>0", 1)
        End If
        If tmprs.RecordCount > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            ' Adds one to srno so that srno 0 is shown as SrNo 1, matching the bin's gridsrno
            ' numbering.
            frmMsgOk.lblMsg.Text = "Voucher Bin quantity is not matching with voucher's qty at SrNo : " & Val(tmprs.Fields(0).Value) + 1
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            ' Focus goes back to the grid, and the True result lets the caller see the mismatch.
            If YesNoClick = 27 Or YesNoClick = 0 Then
                vchBeforeSave_BinQty_Mismatch = True
                KpGridW1.Focus()
            Else
            End If
        Else
        End If
    End Function

End Class
