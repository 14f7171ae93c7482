' Turns the batch-barcode grid into a numbered queue of labels in udtBarCodeToPrint, from slot 1
' upward. Each unit of a line's default quantity gets one label. It then opens FrmPrintInvBarcode
' with the count, and that form reads the same shared array.
Partial Public Class BCNBatchBarcodePrint

    ''' <summary>
    ''' Queues one label per printable unit of every grid line (its voucher, item line, parameter
    ''' line and BCN) and hands them to FrmPrintInvBarcode: P_Mode 1 prints, 2 previews.
    ''' </summary>
    Private Sub PrintBarcodePreview(ByVal P_Mode As Integer)
        If Len(Trim(KpListDefault1.TextBox1.Text)) = 0 Then KpListDefault1.Focus() : Exit Sub
        Dim N As Long = 0
        For Each R As DataGridViewRow In GridParameter.Grid.Rows
            If R.Cells(GrdTag_BCN_Batch).Value Is Nothing Then Exit For
            ' Commas are stripped and the value is truncated, so "1,250.9" gives 1250 labels; a
            ' blank, zero or negative quantity gives none.
            Dim Qty As Long = Int(Val(Replace(R.Cells(GrdTag_DefQty).Value & "", ",", "")))
            For K As Long = 1 To Qty
                ' Slots fill from 1, so slot 0 stays unused; once the array is full, every
                ' remaining row exits at once.
                If N >= UBound(udtBarCodeToPrint) Then Exit For
                N = N + 1
                udtBarCodeToPrint(N) = Nothing
                udtBarCodeToPrint(N).MasterCode = Val(R.Cells(GrdTag_VchCode).Value & "")
                udtBarCodeToPrint(N).ItemName = R.Cells(GrdTag_ItemName).Value & ""
                udtBarCodeToPrint(N).ItemRow = Val(R.Cells(GrdTag_ItemSrNo).Value & "")
                udtBarCodeToPrint(N).ParamRow = Val(R.Cells(GrdTag_ParamSrNo).Value & "")
                udtBarCodeToPrint(N).BarCode = R.Cells(GrdTag_BCN_Batch).Value & ""
                udtBarCodeToPrint(N).TotalPrint = Qty
            Next
        Next
        If N = 0 Then GridParameter.Focus() : Exit Sub
        Dim Frm As New FrmPrintInvBarcode
        Frm.P_VchCode = 0
        Frm.P_DocName = KpListDefault1.TextBox1.Text
        Frm.P_Type = P_Mode
        Frm.P_TotalCount = N
        Frm.MXRw = N
        Frm.ShowDialog(Me)
        Frm.Dispose()
    End Sub
End Class
