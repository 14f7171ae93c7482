' Part of a form that shows the packing lines saved for one lot row and one item row.
' LoadGridModify reads the matching Tran2Pack records and writes them into the grid, one record
' per row, starting at row 0. The first activation runs LoadBCNImage once, using firstActive as
' the guard. Escape asks for confirmation before closing the form, and F2 runs the save handler.
Partial Public Class frmPackingParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The grid rows must already exist, because record n is written into row n and no rows are
    ''' added here.
    ''' </summary>
    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)
        Dim I As Integer
        Dim mRecSet As ADODB.Recordset
        Dim sql As String


        mRecSet = New ADODB.Recordset
        ' Single quotes in FormID are doubled so it fits inside the quoted literal. LotGridSrno
        ' and ItemGridSrno are inserted without quotes, so they are compared as numbers.
        sql = "SELECT *  FROM Tran2Pack  where Srno = " & LotGridSrno & " and  ItemGridSrno = " & ItemGridSrno & "  and FormID ='" & Replace(FormID, "'", "''") & "' order by Srno "
        I = 0
        mRecSet = C_EQ.RunTmpSqlQueryExecute(sql, 1)

        While (Not mRecSet.EOF)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_BCN_Manual).Value = mRecSet.Fields("BCN").Value

            KpGridW1.Grid.Rows(I).Cells(GrdTag_Batch).Value = mRecSet.Fields("BCN").Value
            ' Each parameter column shows the name that MasterParameterCode2Name returns for the
            ' code stored in Para1 to Para5.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(mRecSet.Fields("Para1").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(mRecSet.Fields("Para2").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(mRecSet.Fields("Para3").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(mRecSet.Fields("Para4").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(mRecSet.Fields("Para5").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MRP).Value = KPCurrencyFormat(mRecSet.Fields("ItemMRP").Value, 2)
            ' Main, alternate and sub quantities each use their own decimal count from
            ' ConfInventoryVij.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value = KPQuantityFormat(mRecSet.Fields("MainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value = KPQuantityFormat(mRecSet.Fields("AltQty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value = KPQuantityFormat(mRecSet.Fields("SubQty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            ' The main, alternate and sub price cells and the grid price cell all take the same
            ' ListPriceMU value, shown to 2 decimals.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(mRecSet.Fields("ListPriceMU").Value, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(mRecSet.Fields("ListPriceMU").Value, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(mRecSet.Fields("ListPriceMU").Value, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value = KPCurrencyFormat(mRecSet.Fields("Amount").Value, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(mRecSet.Fields("ListPriceMU").Value, 2)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(mRecSet.Fields("Amount").Value, 2)
            ' The supplier name comes from passing the DisAmt3 field to MasterCode2Name.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(mRecSet.Fields("DisAmt3").Value)

            KpGridW1.Grid.Rows(I).Cells(GrdTag_BCN).Value = mRecSet.Fields("BCN").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNumber).Value = mRecSet.Fields("ItemPriceCategory").Value


            I = I + 1

            mRecSet.MoveNext()
        End While
        mRecSet.Close()
    End Sub


    Private Sub frmItemPurchaseParameter_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' firstActive is set on the first activation, so later activations skip reloading the
        ' image.
        If firstActive = True Then
        Else
            firstActive = True
            Call LoadBCNImage()
        End If
    End Sub

    Private Sub frmItemPurchaseParameter_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' YesNoClick is reset to 0 before the dialog is shown. The form closes only if
            ' YesNoClick is 1 after the dialog returns.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F2 Then
            ' F2 reuses the Save button handler and passes it the key event's sender and
            ' arguments.
            cmdSave_Click(sender, e)
        Else
            Exit Sub
        End If
    End Sub

End Class
