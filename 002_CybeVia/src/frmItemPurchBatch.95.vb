' Collects the batches of one purchase item line and saves them to VchBatchDetails.
' LoadAppendBatch lists batch numbers the item already has in other vouchers. On save,
' cmdSave_Click checks that every row with a quantity has a batch number and that the batch totals
' match the line's quantities. Only then does InsertGridChanges replace the line's rows, keyed by
' FormID, ItemGridSrno and BinCode.
Partial Public Class frmItemPurchBatch
    Inherits System.Windows.Forms.Form

    ' Batches of this item already in the books (other vouchers), for the "Append Batch" method.
    ' The batch-number search (txtRefList) picks from List. Unit is the caller's unit caption, not a filter.
    Private Function LoadAppendBatch(ByVal List As ListBox, ByVal ItemCode As Long, ByVal VchCode As Long, ByVal Unit As String) As Boolean
        ' Batches of the voucher being edited are left out, as are blank and null batch numbers.
        ' Each number appears once, in sorted order.
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select Distinct BatchNo From BatchDetails Where MasterCode2 = ? And vchcode <> ? And BatchNo Is Not Null And BatchNo <> '' Order By BatchNo", 1, ItemCode, VchCode)
        ' The list is cleared first so that repeated calls do not pile up entries.
        List.Items.Clear()
        Do While Not Rs.EOF
            List.Items.Add(Rs.Fields("BatchNo").Value & "")
            Rs.MoveNext()
        Loop
        ' Returns False when the item has no batches elsewhere.
        Return List.Items.Count > 0
    End Function

    ' Writes the grid of this item line to VchBatchDetails, replacing the line's earlier rows; stops at the first row with no batch number.
    Private Sub InsertGridChanges()
        ' The column order must match the order in which Values is built below; the loop adds
        ' Desc1 to Desc20 at the end.
        Dim Cols As String = "FormID, Vchcode, Vchtype, Method, VchNo, Dated, ExpDated, MfgDated, BatchNo, MasterCode1, MasterCode2, BinCode, ItemSrno, Srno, MainQty, MainPrice, AltQty, AltPrice, SubQty, SubPrice, MRP, SalePrice1, SalePrice2, SalePrice3, Narration, DrugLic1, DrugLic2, ManufactureName, SupplierName, ListPrice, Discount, Markup, GrdPrice, GrdAmount, AutoNo, V1, V2, V3, V4, V5"
        For D As Integer = 1 To 20 : Cols &= ", Desc" & D : Next
        ' Only this bin's rows for the line are deleted; rows of the same line under another bin
        ' stay.
        GlobalConstant.KP_Query("Delete From VchBatchDetails Where FormID = ? And ItemSrno = ? And BinCode = ?", 2, FormID, ItemGridSrno, BinCode)
        For I As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            Dim R As DataGridViewRow = KpGridW1.Grid.Rows(I)
            ' Rows after the first row with no batch number are not written.
            If Len(R.Cells(GrdTag_Name).Value & "") = 0 Then Exit For
            Dim Mfg As Date, Exp As Date
            ' With date type 1, the cell holds only a month and year, so "01-" makes it the first
            ' day of that month.
            If ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 1 Then Mfg = SetDateString_2_DateDDMM("01-" & R.Cells(GrdTag_ManufDate).Value, False) Else Mfg = SetDateString_2_DateDDMM(R.Cells(GrdTag_ManufDate).Value & "", False)
            If ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 1 Then Exp = SetDateString_2_DateDDMM("01-" & R.Cells(GrdTag_ExpDate).Value, False) Else Exp = SetDateString_2_DateDDMM(R.Cells(GrdTag_ExpDate).Value & "", False)
            Dim Amt As Double = Val(R.Cells(GrdTag_Amount).Value & ""), MQ As Double = Val(R.Cells(GrdTag_MainQty).Value & "")
            Dim AQ As Double = Val(R.Cells(GrdTag_AltQty).Value & ""), SQ As Double = Val(R.Cells(GrdTag_SubQty).Value & "")
            ' Each unit price is the amount divided by that quantity, and a zero quantity gives 0.
            ' For example, an amount of 500 over 20 main units gives a MainPrice of 25. Srno
            ' counts from 1. MasterCode2 holds the item, which is what LoadAppendBatch searches
            ' on.
            Dim Values As New List(Of Object) From {FormID, Vchcode, Vchtype, R.Cells(GrdTag_Method).Value & "", VchNo, Dated, Exp, Mfg, R.Cells(GrdTag_Name).Value & "", MCCode, ItemCode, BinCode, ItemGridSrno, I + 1,
                MQ, If(MQ = 0, 0, Amt / MQ), AQ, If(AQ = 0, 0, Amt / AQ), SQ, If(SQ = 0, 0, Amt / SQ), Val(R.Cells(GrdTag_MRP).Value & ""), Val(R.Cells(GrdTag_SalePrice1).Value & ""), Val(R.Cells(GrdTag_SalePrice2).Value & ""), Val(R.Cells(GrdTag_SalePrice3).Value & ""),
                R.Cells(GrdTag_Narr).Value & "", R.Cells(GrdTag_DrugLic1).Value & "", R.Cells(GrdTag_DrugLic2).Value & "", C_MS.MasterName2Code(R.Cells(GrdTag_ManufactureName).Value & "", 2, 0), C_MS.MasterName2Code(R.Cells(GrdTag_SupplierName).Value & "", 2, 0),
                Val(R.Cells(GrdTag_ListPrice).Value & ""), Val(R.Cells(GrdTag_Discount).Value & ""), Val(R.Cells(GrdTag_Markup).Value & ""), Val(R.Cells(GrdTag_GrdPrice).Value & ""), Val(R.Cells(GrdTag_GrdAmount).Value & ""), Val(R.Cells(GrdTag_AutoNumber).Value & ""),
                Amt, Amt, Amt, Val(R.Cells(GrdTag_GrdPrice).Value & ""), Amt}
            ' The twenty description columns are taken as consecutive grid columns starting at
            ' GrdTag_Desc1.
            For D As Integer = 0 To 19 : Values.Add(R.Cells(GrdTag_Desc1 + D).Value & "") : Next
            ' One placeholder is built per value: 40 fixed values plus 20 descriptions.
            GlobalConstant.KP_Query("Insert Into VchBatchDetails (" & Cols & ") Values (" & String.Join(", ", Enumerable.Repeat("?", Values.Count)) & ")", 2, Values.ToArray())
        Next
    End Sub

    ' Save: every filled row needs a batch number and the batch totals must match the purchase line's quantities.
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If cmdSave.Enabled = False Then Exit Sub
        ' The totals are recalculated before the labels are read in the quantity check below.
        RecalculateGrid()
        Dim Msg As String = ""
        For I As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            ' The first row with a quantity but no batch number stops the check and moves the
            ' cursor to its batch cell.
            If Val(KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value & "") <> 0 And Len(KpGridW1.Grid.Rows(I).Cells(GrdTag_Name).Value & "") = 0 Then
                Msg = "Blank Batch Number is not Allowed." : KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(I).Cells(GrdTag_Name) : Exit For
            End If
        Next
        ' The alternate and sub totals are compared only when their labels are visible.
        If Msg = "" And (CDbl(lblMainQty.Text) <> CDbl(MainQty) Or (lblAltQty.Visible And CDbl(lblAltQty.Text) <> CDbl(AltQty)) Or (lblSubQty.Visible And CDbl(lblSubQty.Text) <> CDbl(SubQty))) Then Msg = "Batch qty. and purchase qty. are not matching."
        ' On any failure the form stays open with YesNoClick 0, and nothing is written.
        If Msg <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = Msg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            KpGridW1.Focus()
            Exit Sub
        End If
        InsertGridChanges()
        YesNoClick = 1
        Me.Close()
    End Sub
End Class
