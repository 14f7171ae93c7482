' Loads a saved job's raw-material lines from VchJobDetails into the form's header boxes and item
' grid; a label click closes the form. The loader picks the records for the current FormID, method
' 1, voucher code and item serial number. For each record it turns stored master codes into
' display names, formats the quantities and prices, and builds conversion-type labels from the
' unit names it has just written. RecalculateGrid runs once, after every record has been placed.
Imports ADODB
Imports GALRAZO

Partial Public Class frmRawMaterial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clicking Label4 closes the form.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub
    Private Sub LoadGridBinModify()
        Dim TRow As Integer
        Dim ItmItemsTbl As New Recordset
        Dim sSql As String
        ' Apostrophes in FormID are doubled so the quoted literal stays intact; Vchcode and
        ' ItemSrno are appended unquoted as numbers.
        sSql = "SELECT *  FROM VchJobDetails  where  FormID = '" & Replace(FormID, "'", "''") & "' and  method = 1 and VchCode = " & Vchcode & " and ItemSrNo = " & ItemSrno
        ' TRow is the grid row index, so the first record goes to row 0, the second to row 1 and
        ' so on; rows are indexed rather than added, so the grid must already hold at least as
        ' many rows as records.
        TRow = 0
        ItmItemsTbl = C_EQ.RunTmpSqlQueryExecute(sSql, 1)

        Do While Not ItmItemsTbl.EOF

            ' These header boxes are overwritten on every record, so after the loop they show the
            ' last record's values.
            txtJobID.TextBox1.Text = ItmItemsTbl.Fields("JobID").Value
            txtProcessMaster.TextBox1.Text = C_MS.MasterCode2Name(ItmItemsTbl.Fields("ProcessID").Value)
            txtDueDate.TextBox1.Text = Format(ItmItemsTbl.Fields("DueDated").Value, "dd-MM-yyyy")


            KpGridW1.Grid.Rows(TRow).Cells(GrdTag_ItmName).Value = C_MS.MasterCode2Name(ItmItemsTbl.Fields("MasterCode1").Value)
            ' Quantities v1 and v3 use the configured QtyDecimal, while the remaining numeric
            ' fields are formatted with two decimals.
            KpGridW1.Grid.Rows(TRow).Cells(GrdTag_Qty).Value = KPQuantityFormat(ItmItemsTbl.Fields("v1").Value, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(TRow).Cells(GrdTag_Unit).Value = C_MS.MasterCode2Name(ItmItemsTbl.Fields("v2").Value)
            KpGridW1.Grid.Rows(TRow).Cells(GrdTag_MainQty).Value = KPQuantityFormat(ItmItemsTbl.Fields("v3").Value, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(TRow).Cells(GrdTag_MainUnit).Value = C_MS.MasterCode2Name(ItmItemsTbl.Fields("v4").Value)
            KpGridW1.Grid.Rows(TRow).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(ItmItemsTbl.Fields("v5").Value, 2)
            KpGridW1.Grid.Rows(TRow).Cells(GrdTag_ConFAU).Value = KPCurrencyFormat(ItmItemsTbl.Fields("v6").Value, 2)
            KpGridW1.Grid.Rows(TRow).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(ItmItemsTbl.Fields("v8").Value, 2)
            KpGridW1.Grid.Rows(TRow).Cells(GrdTag_AltUnit).Value = C_MS.MasterCode2Name(ItmItemsTbl.Fields("v9").Value)
            KpGridW1.Grid.Rows(TRow).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(ItmItemsTbl.Fields("v10").Value, 2)
            KpGridW1.Grid.Rows(TRow).Cells(GrdTag_ConFSU).Value = KPCurrencyFormat(ItmItemsTbl.Fields("v11").Value, 2)
            KpGridW1.Grid.Rows(TRow).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(ItmItemsTbl.Fields("v13").Value, 2)
            KpGridW1.Grid.Rows(TRow).Cells(GrdTag_SubUnit).Value = C_MS.MasterCode2Name(ItmItemsTbl.Fields("v14").Value)
            KpGridW1.Grid.Rows(TRow).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(ItmItemsTbl.Fields("v19").Value, 2)


            ' Unit labels are read back from the cells written above, so those cells must be
            ' filled first. v7 sets the order: 0 gives "Alt/Main" and 1 gives "Main/Alt". For
            ' example, with alt unit Box and main unit Pcs, v7 = 0 yields "Box/Pcs". Any other
            ' value leaves the cell untouched.
            If ItmItemsTbl.Fields("v7").Value = 0 Then
                KpGridW1.Grid.Rows(TRow).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(TRow).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(TRow).Cells(GrdTag_MainUnit).Value
            End If
            If ItmItemsTbl.Fields("v7").Value = 1 Then
                KpGridW1.Grid.Rows(TRow).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(TRow).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(TRow).Cells(GrdTag_AltUnit).Value
            End If
            ' v12 selects one of four sub-unit pairings: 0 gives Sub/Alt, 1 gives Alt/Sub, 2 gives
            ' Sub/Main and 3 gives Main/Sub.
            If ItmItemsTbl.Fields("v12").Value = 0 Then
                KpGridW1.Grid.Rows(TRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(TRow).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(TRow).Cells(GrdTag_AltUnit).Value
            End If
            If ItmItemsTbl.Fields("v12").Value = 1 Then
                KpGridW1.Grid.Rows(TRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(TRow).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(TRow).Cells(GrdTag_SubUnit).Value
            End If

            If ItmItemsTbl.Fields("v12").Value = 2 Then
                KpGridW1.Grid.Rows(TRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(TRow).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(TRow).Cells(GrdTag_MainUnit).Value
            End If
            If ItmItemsTbl.Fields("v12").Value = 3 Then
                KpGridW1.Grid.Rows(TRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(TRow).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(TRow).Cells(GrdTag_SubUnit).Value
            End If

            ' The BOM parameter flag and its five values are copied without conversion.
            KpGridW1.Grid.Rows(TRow).Cells(GrdTag_EnablePara).Value = ItmItemsTbl.Fields("EnableParaBom").Value
            KpGridW1.Grid.Rows(TRow).Cells(GrdTag_Par1).Value = ItmItemsTbl.Fields("Para1").Value
            KpGridW1.Grid.Rows(TRow).Cells(GrdTag_Par2).Value = ItmItemsTbl.Fields("Para2").Value
            KpGridW1.Grid.Rows(TRow).Cells(GrdTag_Par3).Value = ItmItemsTbl.Fields("Para3").Value
            KpGridW1.Grid.Rows(TRow).Cells(GrdTag_Par4).Value = ItmItemsTbl.Fields("Para4").Value
            KpGridW1.Grid.Rows(TRow).Cells(GrdTag_Par5).Value = ItmItemsTbl.Fields("Para5").Value
            TRow = TRow + 1
            ItmItemsTbl.MoveNext()
        Loop
        ItmItemsTbl.Close()
        ' Recalculation runs after the recordset is closed and all rows are loaded, so derived
        ' values reflect the complete set.
        RecalculateGrid()
    End Sub

End Class
