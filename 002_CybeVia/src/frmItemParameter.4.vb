' Loads the stored parameter records for the current bin into the item-parameter grid and gives
' each loaded unit a freshly generated barcode or batch code. InsertGridChanges2 clears the grid,
' reads ItemParameterDetails for BinCode, and expands each record into one grid row per unit of
' MainQty, each row holding quantity 1. For every row it calls AutugenrateBCN2, which writes a
' code into the BCN or Batch column and keeps generating until the duplicate scan finds no clash;
' GridCellEditCalculate2 then works on that row. The two share the grid, the AutoNumber field and
' the tmpPrefix, tmpLength and tmpAlphanumeric_Type settings. Rows must be filled top-down,
' because the duplicate scan stops at the first row without Param1.
Partial Public Class frmItemParameter
    Inherits System.Windows.Forms.Form

    Private Sub InsertGridChanges2()
        Dim I As Integer
        Dim UCount As Integer
        Dim Cnt As Integer
        Dim ORst As ADODB.Recordset
        Dim SQuery As String
        Dim TRow As Integer
        Dim TCol As Integer
        Dim Mrow As DataGridViewRow
        Dim i1 As Object

        ' Save and Quit stay disabled until the whole load finishes, since Application.DoEvents
        ' below lets the form handle input mid-load.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False

        ORst = New ADODB.Recordset
        I = 0

        ' Clears rows from the top and stops at the first row whose first cell has zero length, so
        ' only the filled block is wiped.
        For TRow = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(TRow).Cells(0).Value) = 0 Then Exit For
            For TCol = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(TRow).Cells(TCol).Value = Nothing
            Next
        Next

        ' Totals are reset to zero, each formatted with the decimals configured for its unit.
        lblMainQty.Text = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        lblAmount.Text = KPCurrencyFormat(0, 2)

        Cnt = 1
        ' BinCode is joined into the SQL text as it stands, without quotes.
        SQuery = "select * from   ItemParameterDetails where  bincode = " & BinCode & " "
        ORst = C_EQ.RunTmpSqlQueryReturn(SQuery)

        If ORst.RecordCount > 0 Then
            Do While Not ORst.EOF
                Cnt = 1

                ' One grid row per unit: a record with MainQty 3 fills three consecutive rows,
                ' each with quantity 1 and the record's other values copied. A MainQty of 0 adds
                ' no row.
                For i1 = 0 To ORst.Fields("MainQty").Value - 1
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_BCN_Manual).Value = ORst.Fields("BCN").Value
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(ORst.Fields("Para1").Value)
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(ORst.Fields("Para2").Value)
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(ORst.Fields("Para3").Value)
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(ORst.Fields("Para4").Value)
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(ORst.Fields("Para5").Value)
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ManufDate).Value = Format(ORst.Fields("MfgDated").Value, "dd-MM-yyyy")
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ExpDate).Value = Format(ORst.Fields("ExpDated").Value, "dd-MM-yyyy")
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Batch_Manual).Value = ORst.Fields("BatchNo").Value
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Date).Value = Format(ORst.Fields("Dated").Value, "dd-MM-yyyy")
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_MRP).Value = KPCurrencyFormat(ORst.Fields("MRP").Value, 2)
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(ORst.Fields("SalePrice1").Value, 2)
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(ORst.Fields("SalePrice2").Value, 2)
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(ORst.Fields("SalePrice3").Value, 2)
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value = KPQuantityFormat(1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(ORst.Fields("MainPrice").Value, 2)
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(ORst.Fields("AltPrice").Value, 2)
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(ORst.Fields("SubPrice").Value, 2)
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(ORst.Fields("ListPrice").Value, 2)
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Discount).Value = ORst.Fields("Discount").Value
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Markup).Value = ORst.Fields("Markup").Value
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(ORst.Fields("Supplier").Value)
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Narration).Value = ORst.Fields("Narration").Value
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNumber).Value = ORst.Fields("LotNo").Value
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_TrackingNo).Value = ORst.Fields("TrackingID").Value
                    ' Runs after Param1 is set, since the duplicate scan stops at the first row
                    ' lacking Param1. The stored BCN goes to the manual column, while the
                    ' generated code goes to the BCN or Batch column.
                    AutugenrateBCN2(tmpPrefix, tmpLength, I)
                    GridCellEditCalculate2(GrdTag_MainQty, I)
                    I = I + 1
                    ' From the 100th row written onward, one row is appended per unit, so the next
                    ' row index exists.
                    If I >= 100 Then
                        KpGridW1.Grid.RowCount = KpGridW1.Grid.RowCount + 1
                    End If
                    ProgBar.Left = 25
                    ProgBar.Visible = True
                    If ProgBar.Visible = True Then
                        ' Cnt restarts at 1 for each record, so the bar climbs to 100 once per
                        ' record: with MainQty 4 it shows 25, 50, 75 and then 100.
                        ProgBar.Value = Cnt / CDbl(ORst.Fields("MainQty").Value) * 100
                        Cnt = Cnt + 1
                        Application.DoEvents()
                    End If
                Next
                ORst.MoveNext()
            Loop
        End If
        Dim K As Integer

        ' Row headers show 1-based numbers, so row 0 reads "1".
        For Each Mrow In KpGridW1.Grid.Rows
            Mrow.HeaderCell.Value = String.Format("{0}", Mrow.Index + 1)
        Next


        ' Finds the first visible column in the current row; if none is visible, K stays 0. The
        ' current cell then moves to that column in row 0.
        For UCount = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(UCount).Visible = True Then
                K = UCount
                Exit For
            End If
        Next

        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(K)
        KpGridW1.Focus()

        RecalculateGrid()

        ProgBar.Visible = False
        cmdSave.Enabled = True
        cmdQuit.Enabled = True
    End Sub


    ''' <summary>
    ''' prefix and AutonumberWidth are passed ByRef but are only read here.
    ''' </summary>
    Private Sub AutugenrateBCN2(ByRef prefix As String, ByRef AutonumberWidth As Integer, ByVal RowIndex As Integer)
        'Fct
        'width
        Dim OStr As String
        Dim SPrefix As String
        Dim ORst As ADODB.Recordset
        Dim SQuery As String
        Dim I1 As Integer
        Dim I2 As Integer
        Dim I3 As Integer

        ' AutoNumber is reset only here, before GenNextNO, so each retry from the duplicate scan
        ' takes the next number instead of starting over.
        AutoNumber = 0

GenNextNO:
        ' Types 0 and 1 build a random tail whose length is the width minus the prefix length; for
        ' example, prefix "AB" with width 8 gives six characters. A width no larger than the
        ' prefix length gives an empty tail.
        If tmpAlphanumeric_Type = 0 Or tmpAlphanumeric_Type = 1 Then
            Dim chars As Char() = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789".ToCharArray()
            Dim digits As Char() = "0123456789".ToCharArray()
            ' A new Random is created on each pass through GenNextNO.
            Dim data As New Random
            Dim rand_str As String = String.Empty
            While rand_str.Length < AutonumberWidth - Len(prefix)
                ' Type 0 draws from letters and digits, and each loop pass appends a character
                ' only about half the time; type 1 appends one digit on every pass.
                If tmpAlphanumeric_Type = 0 Then
                    If data.Next(0, 2) = 0 Then
                        rand_str += chars(data.Next(0, chars.Length))
                    End If
                End If

                If tmpAlphanumeric_Type = 1 Then
                    rand_str += digits(data.Next(0, digits.Length))
                End If
            End While
            'GenStr
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_BCN).Value = prefix & rand_str
            ' For random codes, the AutoNo cell holds 0.
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_BCNBatch_AutoNo).Value = 0
            If KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Batch).Value = prefix & rand_str
            If KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_BCNBatch_AutoNo).Value = 0
        Else
            ' Sequential mode zero-pads the counter to the width minus the prefix length. With no
            ' prefix, "1" is used, so width 6 gives "100001", and a retry gives "100002".
            AutoNumber = AutoNumber + 1
            If prefix = Nothing Then
                SPrefix = "1"
            Else
                SPrefix = prefix
            End If

            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_BCN).Value = Trim(SPrefix & (AutoNumber.ToString().PadLeft(Math.Max(0, AutonumberWidth - Len(SPrefix)), "0")))
            ' The AutoNo cell keeps the counter value used for this row's code.
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_BCNBatch_AutoNo).Value = AutoNumber
            If KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Batch).Value = Trim(SPrefix & (AutoNumber.ToString().PadLeft(Math.Max(0, AutonumberWidth - Len(SPrefix)), "0")))
            If KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_BCNBatch_AutoNo).Value = AutoNumber

        End If
' Scans filled rows from the top. A value of RowIndex repeated in another row, or one already stored in
' ItemParameterDetails, sends control back to generate a new number for RowIndex, and the whole
' scan runs again.
DupliCheck:
        For I1 = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(I1).Cells(GrdTag_Param1).Value = Nothing Then Exit Sub
            ' When the BCN column is visible, only BCN codes are compared; Batch codes are checked
            ' only when the BCN column is hidden.
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then

                ' Compares row I1 with the rows after it and stops at the first later row that has
                ' no BCN.
                For I2 = I1 + 1 To KpGridW1.Grid.Rows.Count - 1
                    If KpGridW1.Grid.Rows(I2).Cells(GrdTag_BCN).Value = Nothing Then Exit For
                    If KpGridW1.Grid.Rows(I2).Cells(GrdTag_BCN).Value = KpGridW1.Grid.Rows(I1).Cells(GrdTag_BCN).Value Then
                        If I1 = RowIndex OrElse I2 = RowIndex Then GoTo GenNextNO

                    End If
                Next I2

                ' The lookup uses row I1's code, with single quotes doubled so the value stays
                ' inside the SQL string literal.
                SQuery = "select top 1 bcn from ItemParameterDetails  where bcn='" & Replace(KpGridW1.Grid.Rows(I1).Cells(GrdTag_BCN).Value & "", "'", "''") & "' "
                ORst = New ADODB.Recordset
                ORst = C_EQ.RunSqlQueryReturn(SQuery)

                If ORst.RecordCount > 0 Then
                    GoTo GenNextNO
                End If

            ElseIf KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then

                ' Same pairwise comparison as for BCN, applied to batch codes and stopping at the
                ' first later row with no batch value.
                For I2 = I1 + 1 To KpGridW1.Grid.Rows.Count - 1
                    If KpGridW1.Grid.Rows(I2).Cells(GrdTag_Batch).Value = Nothing Then Exit For
                    If KpGridW1.Grid.Rows(I2).Cells(GrdTag_Batch).Value = KpGridW1.Grid.Rows(I1).Cells(GrdTag_Batch).Value Then
                        If I1 = RowIndex OrElse I2 = RowIndex Then GoTo GenNextNO
                    End If
                Next I2

                ' Same lookup for batch numbers, also quoting row I1's value by doubling single
                ' quotes.
                SQuery = "select top 1 batchno from ItemParameterDetails  where batchno='" & Replace(KpGridW1.Grid.Rows(I1).Cells(GrdTag_Batch).Value & "", "'", "''") & "' "
                ORst = New ADODB.Recordset
                ORst = C_EQ.RunSqlQueryReturn(SQuery)

                If ORst.RecordCount > 0 Then
                    GoTo GenNextNO
                End If

            End If

        Next I1

    End Sub

End Class
