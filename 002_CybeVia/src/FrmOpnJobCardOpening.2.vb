' Validates a job card opening entry and then writes each grid row's reed metres, order metres,
' length pieces and length cost onto its matching purchase order detail line. The save handler
' checks the header numbers and the ledger's cloth head first. It then calls movetogrid and
' MovetoGrid_Validation before any row is written. Each row with a nonzero serial number adds into
' the form-level totals. Its detail line is matched by the reference or DC number, the serial
' number and the loom-jobs ledger.
Imports BarcodeLib
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Linq

Public Class FrmOpnJobCardOpening
    Dim SaveGrid As Boolean = False
    Private Async Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Dim strTVNo As String = ""
        Dim Vchtype As Integer = Common_Procedures.VoucherType.Purchase_Order
        Dim VchSubtype As String = Common_Procedures.VoucherSubType.Purchase_InterUnit
        Dim SaveAll As Integer = 0
        Dim NewCode As String
        ' Val turns a blank or non-numeric label into 0, so an empty job card number is rejected
        ' just like an explicit zero.
        If Val(lblJobCardNo_Head.Text) = 0 Then
            MsgBox("Invalid Job Card", MsgBoxStyle.Information)
            lblJobCardNo_Head.Focus()
            Exit Sub
        End If
        If Val(lblNo.Text) = 0 Then
            MsgBox("Invalid Entry No...", MsgBoxStyle.Exclamation)
            txtRefNo_DCNo.Focus()
            Exit Sub
        End If

        Dim CLoth_Head As String = ""
        ' An empty result means the ledger held in LedgerID has no cloth head, and the save stops
        ' before the grid is touched.
        CLoth_Head = Common_Procedures.get_from_MMV_CLoth_INVE(LedgerID)
        If CLoth_Head = "" Then
            MessageBox.Show("Invalid Cloth Head in the Selected Ledger", "DOES NOT INSERT...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If


        movetogrid()
        Dim MovetoGridValidationResult As Boolean
        TotalReedMtrs = 0
        TotalOrderMtrs = 0
        TotalLengthCost = 0
        ' True here means bad data was found, the reverse of a pass flag, and the message then
        ' shows dgv_Details_SLnoList.
        MovetoGridValidationResult = MovetoGrid_Validation()
        If MovetoGridValidationResult = True Then
            MessageBox.Show("Invalid Data Found", "NOT UPDATED FOR GRID ROW INDEX" & dgv_Details_SLnoList, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        Dim Nr As Integer = 0
        Dim Rno As Integer = 0
        With dgv_Details
            ' Reed and order totals are zeroed again so the loop alone sets them; TotalLengthCost
            ' is only zeroed before validation.
            TotalReedMtrs = 0
            TotalOrderMtrs = 0
            For Rno = 0 To .Rows.Count - 1

                ' Rows whose serial cell is blank or zero, such as a trailing empty row, add
                ' nothing to the totals and issue no update.
                If Val(.Rows(Rno).Cells(colSNo).Value) <> 0 Then
                    Dim SNO As String = .Rows(Rno).Cells(colSNo).Value
                    ReedMtrs = .Rows(Rno).Cells(ColReedmtr).Value
                    OrderMtrs = .Rows(Rno).Cells(ColOrderMtr).Value
                    LengthPcs = .Rows(Rno).Cells(ColLength).Value
                    LengthCost = .Rows(Rno).Cells(ColLengthCOst).Value

                    ' Example: two rows with reed metres 100 and 50 leave TotalReedMtrs at 150
                    ' after the loop.
                    TotalReedMtrs = TotalReedMtrs + ReedMtrs
                    TotalOrderMtrs = TotalOrderMtrs + OrderMtrs
                    TotalLengthCost = TotalLengthCost + LengthCost

                    Nr = cmd.ExecuteNonQuery()

                    ' Only a zero affected-row count from the first command leads to the
                    ' detail-line update below.
                    If Val(Nr) = 0 Then

                        cmd.Parameters.Clear()
                        ' The order number is bound as a parameter, while the numbers pass through
                        ' Val into the SQL text, so a blank cell is written as 0.
                        cmd.Parameters.AddWithValue("@PurchaseOrderNo", Trim(txtRefNo_DCNo.Text))
                        cmd.CommandText = "Update Stock_Purchaseorder_Details Set Reed_Mtrs = " & Val(ReedMtrs) & ",OrderQty = " & Val(OrderMtrs) & ",LengthPcs = " & Val(LengthPcs) & "," &
                                          "Length_Cost = " & Val(LengthCost) & " " &
                                          " Where PurchaseOrder_No = @PurchaseOrderNo  and  SlNo = " & Val(SNO) & " and ForOrderBy_IdNo = " & Val(Common_Procedures.CommonLedger.LooM_Jobs)
                        Nr = cmd.ExecuteNonQuery()

                        ' A row matching no detail line stops the save, leaving later rows
                        ' unwritten.
                        If Val(Nr) = 0 Then
                            Me.Cursor = Cursors.Default
                            MessageBox.Show("Error on Updation Delivery Details", "DOES NOT UPDATE...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If

                    End If

                End If
            Next
        End With

        Me.Cursor = Cursors.Default
    End Sub
End Class
