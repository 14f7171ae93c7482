' Lists a voucher's printable lines and turns them into queued barcode labels. Picking a format
' stores its type in Label5.Tag, calls Setgrid and reloads the rows through Button1_Click. Each
' method here chooses between parameter lines and item lines by whether the GrdTag_ParamQty column
' is visible, and takes the printable quantity from that column or from GrdTag_Qty accordingly.
' Each row's Tag carries the item and parameter line numbers, which PrintBarcodePreview copies
' into udtBarCodeToPrint before FrmPrintInvBarcode takes over.
Partial Public Class FrmInvPrint

    ''' <summary>The format type (C1 of atBarcodeDesign) of the format picked in KpListDefault1.</summary>
    Private Sub KpListDefault1_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The lookup runs only once per change of format; the flag is cleared first so the reload
        ' below does not repeat it.
        If Not P_Changed Then Exit Sub
        P_Changed = False
        Dim Rs As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("Select C1 From atBarcodeDesign Where FCode=" & GlobalConstant.C_MS.MasterName2Code(KpListDefault1.TextControl, 1101), 1)
        ' A format with no design row shows an empty type.
        Label5.Tag = If(Rs.EOF, "", Rs.Fields("C1").Value & "")
        Label5.Text = "Format Type :   " & Label5.Tag
        Setgrid()
        Button1_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Show Details: the voucher's item lines (Tran2), one row per item unless CheckBox1 keeps each
    ''' line; a parameter-based format lists the parameter lines (ItemParameterDetails, or
    ''' FGParameterDetails with CheckBox2) instead. Each row's Tag keeps {item line, parameter line}.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The grid is emptied so a reload never adds to earlier rows.
        KpGridV1.Grid.RowCount = 0
        Dim Rs As ADODB.Recordset
        If KpGridV1.Grid.Columns(GrdTag_ParamQty).Visible Then
            Dim Tbl As String = If(CheckBox2.Checked, "FGParameterDetails", "ItemParameterDetails")
            Rs = GlobalConstant.C_EQ.RunSqlQueryReturn("Select P.*, M.Name As ItemName From " & Tbl & " P Left Join Master1 M On M.Code=P.ItemCode Where P.VchCode=" & VchCode & " Order By P.ItemSrno, P.Srno", 1)
            While Not Rs.EOF
                Dim R As DataGridViewRow = KpGridV1.Grid.Rows(KpGridV1.Grid.Rows.Add())
                R.Cells(GrdTag_ItemName).Value = Rs.Fields("ItemName").Value & ""
                ' In parameter mode the same name and quantity also fill the packed-item, Qty and
                ' DefQty2 cells.
                R.Cells(GrdTag_PackedItem).Value = R.Cells(GrdTag_ItemName).Value
                For P As Integer = 1 To 5
                    R.Cells(GrdTag_P1 + P - 1).Value = GlobalConstant.C_MS.MasterParameterCode2Name(Rs.Fields("Para" & P).Value)
                Next
                R.Cells(GrdTag_ParamQty).Value = GlobalConstant.KPCurrencyFormat(Val(Rs.Fields("MainQty").Value & ""), 2)
                R.Cells(GrdTag_Qty).Value = R.Cells(GrdTag_ParamQty).Value
                R.Cells(GrdTag_DefQty2).Value = R.Cells(GrdTag_ParamQty).Value
                R.Cells(GrdTag_ParamMRP).Value = GlobalConstant.KPCurrencyFormat(Val(Rs.Fields("MRP").Value & ""), 2)
                ' Only ItemParameterDetails supplies a BCN.
                If Tbl = "ItemParameterDetails" Then R.Cells(GrdTag_BCN).Value = Rs.Fields("BCN").Value & ""
                R.Tag = New Long() {Val(Rs.Fields("ItemSrno").Value & ""), Val(Rs.Fields("Srno").Value & "")}
                Rs.MoveNext()
            End While
        Else
            ' PackName is the smallest Tran2Pack item name of the line, and lines with ItemCode 0
            ' are left out.
            Rs = GlobalConstant.C_EQ.RunSqlQueryReturn("Select T.SrNo, T.ItemCode, T.MainQty, T.BCN, M.Name As ItemName, (Select Min(K.ItemName) From Tran2Pack K Where K.FormID=T.FormID And K.ItemGridSrno=T.SrNo) As PackName From Tran2 T Left Join Master1 M On M.Code=T.ItemCode Where T.VchCode=" & VchCode & " And T.ItemCode>0 Order By T.SrNo", 1)
            Dim ByItem As New Dictionary(Of Long, DataGridViewRow)
            While Not Rs.EOF
                Dim ItemCode As Long = Val(Rs.Fields("ItemCode").Value & "")
                Dim Qty As Double = Val(Rs.Fields("MainQty").Value & "")
                Dim R As DataGridViewRow = Nothing
                ' Unless CheckBox1 is ticked, later lines of an item are added into its first row:
                ' quantities 2 and 3 give one row of 5.00.
                If Not CheckBox1.Checked AndAlso ByItem.TryGetValue(ItemCode, R) Then
                    ' Clubbed: the first line of the item stands for all of them.
                    Qty = Qty + Val(Replace(R.Cells(GrdTag_Qty).Value & "", ",", ""))
                Else
                    R = KpGridV1.Grid.Rows(KpGridV1.Grid.Rows.Add())
                    R.Cells(GrdTag_PackedItem).Value = Rs.Fields("ItemName").Value & ""
                    ' For VoucherType 35 the name column shows the pack name, while the
                    ' packed-item column keeps the item name.
                    R.Cells(GrdTag_ItemName).Value = If(VoucherType = 35, Rs.Fields("PackName").Value & "", Rs.Fields("ItemName").Value & "")
                    R.Cells(GrdTag_BCN).Value = Rs.Fields("BCN").Value & ""
                    ' The parameter line is 0, since item rows have none.
                    R.Tag = New Long() {Val(Rs.Fields("SrNo").Value & ""), 0}
                    ByItem(ItemCode) = R
                End If
                R.Cells(GrdTag_Qty).Value = GlobalConstant.KPCurrencyFormat(Qty, 2)
                ' DefQty keeps the quantity as loaded.
                R.Cells(GrdTag_DefQty).Value = R.Cells(GrdTag_Qty).Value
                Rs.MoveNext()
            End While
        End If
        For Each dRow As DataGridViewRow In KpGridV1.Grid.Rows
            dRow.HeaderCell.Value = String.Format("{0}", dRow.Index + 1)
        Next
    End Sub

    ''' <summary>Reset Qty.: every row's printable quantity becomes the value in KpTextBox2.</summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The quantity column is chosen by the same test Button1_Click uses.
        Dim QtyCol As Integer = If(KpGridV1.Grid.Columns(GrdTag_ParamQty).Visible, GrdTag_ParamQty, GrdTag_Qty)
        For Each R As DataGridViewRow In KpGridV1.Grid.Rows
            ' Rows without an item name are left as they are.
            If R.Cells(GrdTag_ItemName).Value IsNot Nothing Then R.Cells(QtyCol).Value = GlobalConstant.KPCurrencyFormat(Val(KpTextBox2.TextControl), 2)
        Next
    End Sub

    ''' <summary>
    ''' Queues one label per printable unit of every row, times the copies in KpTextBox1, and hands
    ''' them to FrmPrintInvBarcode: P_Mode 1 prints, 2 previews.
    ''' </summary>
    Private Sub PrintBarcodePreview(ByVal P_Mode As Integer)
        If Trim(KpListDefault1.TextControl) = "" Then KpListDefault1.Focus() : Exit Sub
        Dim QtyCol As Integer = If(KpGridV1.Grid.Columns(GrdTag_ParamQty).Visible, GrdTag_ParamQty, GrdTag_Qty)
        ' Copies is at least 1 and drops fractions: "2.7" gives 2, and blank gives 1.
        Dim Copies As Integer = Math.Max(1, Int(Val(KpTextBox1.TextControl)))
        Dim N As Long = 0
        For Each R As DataGridViewRow In KpGridV1.Grid.Rows
            ' Rows Button1_Click did not fill carry no Tag and are skipped.
            If R.Tag Is Nothing Then Continue For
            Dim Lines() As Long = R.Tag
            ' A quantity of "3.00" with 2 copies queues 6 labels for the row.
            Dim Qty As Long = Int(Val(Replace(R.Cells(QtyCol).Value & "", ",", ""))) * Copies
            For K As Long = 1 To Qty
                ' Slots are filled from index 1 and stop at the array's upper bound.
                If N >= UBound(udtBarCodeToPrint) Then Exit For
                N = N + 1
                udtBarCodeToPrint(N) = Nothing
                udtBarCodeToPrint(N).MasterCode = VchCode
                udtBarCodeToPrint(N).ItemName = R.Cells(GrdTag_ItemName).Value & ""
                udtBarCodeToPrint(N).ItemRow = Lines(0)
                udtBarCodeToPrint(N).ParamRow = Lines(1)
                udtBarCodeToPrint(N).BarCode = R.Cells(GrdTag_BCN).Value & ""
                ' TotalPrint holds the row's full label count, the same for each of its labels.
                udtBarCodeToPrint(N).TotalPrint = Qty
            Next
        Next
        ' With nothing queued, the print form is not opened.
        If N = 0 Then KpGridV1.Focus() : Exit Sub
        Dim Frm As New FrmPrintInvBarcode
        Frm.P_VchCode = VchCode
        Frm.P_DocName = KpListDefault1.TextControl
        Frm.P_Type = P_Mode
        Frm.P_TotalCount = N
        Frm.MXRw = N
        Frm.ShowDialog(Me)
        Frm.Dispose()
    End Sub
End Class
