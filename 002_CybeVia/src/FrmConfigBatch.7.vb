' Saves the batch rows entered in the grid for one item into BatchDetails, and checks a batch
' number against batches already stored. On save, cmdSave_Click compares the totals in lblMainQty
' and lblAmount with MainQty and MainAmount, then calls InsertGridBatchChanges. That method
' deletes the stored rows that have vchcode and vchtype zero for BinCode, then inserts one row per
' grid line. Failures come back through BatchSaveError, which the caller reads straight after the
' call. AlreadyBatchInfo rewrites the rows the same way, then looks up the current batch number in
' two query sources. CompInfo.YesNoClick carries both the dialog answers and the form's outcome.
Partial Public Class FrmConfigBatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Empty after a run that reached its end or stopped at a blank name; otherwise it holds the
    ''' message cmdSave_Click shows. Each InsertGridBatchChanges run clears it first.
    ''' </summary>
    Private BatchSaveError As String = ""

    ''' <summary>
    ''' Appending "" turns a Nothing cell into empty text before conversion, and each single quote
    ''' is doubled for a quoted SQL literal, so O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(CStr(value & ""), "'", "''")
    End Function

    Private Sub InsertGridBatchChanges(GridRowIndex As Integer)
        On Error GoTo ErrHand
        BatchSaveError = ""
        Dim MRs As ADODB.Recordset
        MRs = New ADODB.Recordset
        ' This runs before the loop, so repeating the save, as AlreadyBatchInfo does, removes the
        ' earlier rows with zero vchcode and vchtype for this bin instead of stacking copies.
        MRs = C_EQ.RunTmpSqlQueryExecute("Delete from  BatchDetails where  vchcode = 0 and vchtype = 0 and bincode  = " & BinCode, 1)
        Dim sql As String, i As Integer
        Dim DtManufacture As Date, DtExp As Date, DtWise As Date
        Dim MainPrice As Double, AltPRice As Double, SubPrice As Double

        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            ' The first row with an empty batch name ends the whole method. Rows below it are
            ' never saved, and BatchSaveError stays empty.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Name).Value = Nothing Then Exit Sub

            ' Type 1 means the cell holds only month and year, so "01-" is prefixed to get the
            ' first day of that month. For any other type value, DtManufacture keeps the previous
            ' row's date, or the Date default on the first row.
            If ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 0 Then
                DtManufacture = KpGridW1.Grid.Rows(i).Cells(GrdTag_ManufDate).Value
            ElseIf ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 1 Then
                DtManufacture = "01-" & KpGridW1.Grid.Rows(i).Cells(GrdTag_ManufDate).Value
            End If
            DtWise = KpGridW1.Grid.Rows(i).Cells(GrdTag_DateWise).Value
            ' The expiry date follows the same rule as the manufacture date, using ExpiryDateType.
            If ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 0 Then
                DtExp = KpGridW1.Grid.Rows(i).Cells(GrdTag_ExpDate).Value
            ElseIf ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 1 Then
                DtExp = "01-" & KpGridW1.Grid.Rows(i).Cells(GrdTag_ExpDate).Value
            End If
            ' Blank or zero cells are written back as "0.00" so the CDbl conversions in the SQL
            ' text get a number; CDbl on empty text raises an error.
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value = "0.00"
            MainPrice = 0.0# : AltPRice = 0.0# : SubPrice = 0.0#
            ' Each unit price is the amount divided by that quantity. For example, amount 120 and
            ' main quantity 8 give MainPrice 15. A zero quantity leaves the price at 0 and skips
            ' the division.
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value) <> 0 Then MainPrice = KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value / KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value) <> 0 Then AltPRice = KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value / KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value) <> 0 Then SubPrice = KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value / KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value
            sql = ""
            sql = "Insert into  BatchDetails (Vchcode, Vchtype, Method, VchNo, Dated, ExpDated, MfgDated, BatchNo, MasterCode1, MasterCode2, BinCode, ItemSrno, Srno, MainQty, MainPrice, AltQty, AltPrice, SubQty, SubPrice, MRP, SalePrice1, SalePrice2, SalePrice3, Narration, DrugLic1, DrugLic2, ManufactureName, SupplierName,"
            sql &= " Desc1, Desc2, Desc3, Desc4, Desc5, Desc6, Desc7, Desc8, Desc9, Desc10, Desc11, Desc12, Desc13, Desc14, Desc15, Desc16, Desc17, Desc18, Desc19, Desc20, V1, V2, V3, V4, V5, ListPrice, Discount, Markup, GrdPrice, GrdAmount,[NepaliDate],[NepaliFY],AutoNo)"
            sql &= "  VALUES ( "
            ' Dates are written as #dd-MMM-yyyy# literals, text goes through SqlText inside
            ' quotes, and numbers use their default string form. Srno is the 1-based grid
            ' position, i + 1.
            sql = sql & " " & Vchcode & "," & Vchtype & ",'New Batch','',#" & Format(DtWise, "dd-MMM-yyyy") & "#,#" & Format(DtExp, "dd-MMM-yyyy") & "#,#" & Format(DtManufacture, "dd-MMM-yyyy") & "# , '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Name).Value) & "' ," & MCCode & "," & ItemMasterCode & ", " & BinCode & "," & MCSrno & "," & i + 1 & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value) & "," & MainPrice & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value) & "," & AltPRice & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value) & "," & SubPrice & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value) & ", '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Narr).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_DrugLic1).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_DrugLic2).Value) & "' , "
            ' Manufacturer and supplier names become codes through C_MS.MasterName2Code with
            ' arguments 2 and 0; the codes are inserted unquoted.
            sql = sql & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_ManufactureName).Value, 2, 0) & ", " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_SupplierName).Value, 2, 0) & ","

            sql = sql & " '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc1).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc2).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc3).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc4).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc5).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc6).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc7).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc8).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc9).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc10).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc11).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc12).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc13).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc14).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc15).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc16).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc17).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc18).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc19).Value) & "', '" & SqlText(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc20).Value) & "' ,"
            ' This value and the next line fill V1 to V5, ListPrice, Discount, Markup, GrdPrice,
            ' GrdAmount, NepaliDate and NepaliFY in order. V1, V2, V3, V5 and GrdAmount get the
            ' amount; V4, ListPrice and GrdPrice get MainPrice; Discount and Markup get 0; and
            ' both Nepali columns get empty text.
            sql = sql & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) & ","
            sql = sql & " " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) & "," & CStr(MainPrice) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) & "," & CStr(MainPrice) & ",0,0," & CStr(MainPrice) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) & ",'','',"
            ' AutoNo comes from the row's auto-number cell. A blank cell there makes CDbl fail and
            ' sends control to ErrHand.
            sql = sql & CStr(CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_AutoNumber).Value)) & ""
            sql = sql & "   ) "
            C_EQ.RunTmpSqlQueryExecute(sql, 1)
        Next
        Exit Sub
' Any error ends the loop here and is recorded for the caller; rows inserted before the error stay in
' BatchDetails.
ErrHand:
        BatchSaveError = "Batch details could not be saved. " & Err.Description
    End Sub

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        ' The Yes/No dialog sets CompInfo.YesNoClick. It is preset to 0, so closing the dialog
        ' without an answer counts as No and cancels the save.
        If CDbl(lblMainQty.Text) <> MainQty Then
            CompInfo.YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.lblTitle.Text = "Save"
            frmMsgYesNo.lblMsg.Text = "Adjusted quantity is less than available quantity. Do you want to continue?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If CompInfo.YesNoClick = 0 Then Exit Sub
        End If
        ' The amount check shows only an OK message. The save stops and focus returns to the grid
        ' when YesNoClick is left at 0 or set to 27.
        If CDbl(lblAmount.Text) <> MainAmount Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Batch Amount. and Opening Amount. are not matching."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then KpGridW1.Focus() : Exit Sub
        End If
        ' BatchSaveError has to be read right after this call, because the next run of
        ' InsertGridBatchChanges clears it.
        InsertGridBatchChanges(MCSrno)
        If BatchSaveError <> "" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Save"
            frmMsgOk.lblMsg.Text = BatchSaveError
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' YesNoClick is reset to 0 so the caller does not see the failed save as a success.
            CompInfo.YesNoClick = 0
            Exit Sub
        End If
        ' A value of 1 tells the code that opened this form that the batch rows were written.
        CompInfo.YesNoClick = 1
        Me.Close()
    End Sub

    Private Sub KpGridW1_Load(sender As System.Object, e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub txtName_Load(sender As System.Object, e As System.EventArgs) Handles txtName.Load

    End Sub

    ''' <summary>
    ''' The grid rows are written first, so the lookup can also match batches that are still on
    ''' screen; rows whose Srno equals rowIndex + 1 are excluded so the row does not match itself.
    ''' The batch name comes from CurrentRow but prices are written to rowIndex, so both must refer
    ''' to the same row.
    ''' </summary>
    Private Sub AlreadyBatchInfo(ByRef rowIndex As Integer)
        InsertGridBatchChanges(MCSrno)
        Dim MRs As ADODB.Recordset
        MRs = New ADODB.Recordset
        ' With top 1 and order by vchcode, the match with the lowest vchcode is the one whose
        ' prices are copied. Only rows with ItemSrno 1 are searched.
        MRs = C_EQ.RunTmpSqlQueryReturn(" select top 1 BatchNo,SalePrice1,SalePrice2,SalePrice3,MRP from BatchDetails where BatchNo='" & SqlText(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value) & "'  and ItemSrno = 1 and Srno <> " & rowIndex + 1 & " order by vchcode", 1)
        If MRs.RecordCount > 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Batch No Already entered."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' The stored prices replace the row's price cells, each formatted by KPCurrencyFormat
            ' with 2 decimals.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = (GlobalConstant.KPCurrencyFormat(MRs.Fields("SalePrice1").Value, 2))
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = (GlobalConstant.KPCurrencyFormat(MRs.Fields("SalePrice2").Value, 2))
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = (GlobalConstant.KPCurrencyFormat(MRs.Fields("SalePrice3").Value, 2))
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = (GlobalConstant.KPCurrencyFormat(MRs.Fields("MRP").Value, 2))
        Else
            ' The same query is tried through RunSqlQueryReturn only when the first source found
            ' no match, and a hit there is handled the same way.
            MRs = C_EQ.RunSqlQueryReturn(" select top 1 BatchNo,SalePrice1,SalePrice2,SalePrice3,MRP from BatchDetails where BatchNo='" & SqlText(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value) & "'  and ItemSrno = 1 and Srno <> " & rowIndex + 1 & " order by vchcode", 1)
            If MRs.RecordCount > 0 Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Batch No Already entered."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = (GlobalConstant.KPCurrencyFormat(MRs.Fields("SalePrice1").Value, 2))
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = (GlobalConstant.KPCurrencyFormat(MRs.Fields("SalePrice2").Value, 2))
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = (GlobalConstant.KPCurrencyFormat(MRs.Fields("SalePrice3").Value, 2))
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = (GlobalConstant.KPCurrencyFormat(MRs.Fields("MRP").Value, 2))
            End If
        End If
    End Sub

End Class
