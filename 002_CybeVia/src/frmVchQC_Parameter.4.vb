' Loads the saved QC parameter rows of one item on an existing voucher into the grid. Modify_vch
' reads ItemParameterDetails for ModVchCode and ItemSrno and fills each grid row with parameter
' names and codes, quantities, units and conversion factors. It then overlays any short and
' rejected quantities stored in VchQCItems_Parameter for the same FormID and Srno. Each row goes
' through recalculate once it is filled, and the row headers are finally rebuilt from the BCN and
' parameter names.
Partial Public Class frmVchQC_Parameter
    Inherits System.Windows.Forms.Form

#Region "Local Variable"

    
#End Region

#Region "Global Variable"


#End Region

    ''' <summary>
    ''' Depends on form-level state being set before the call: ModVchCode, ItemSrno, FormID,
    ''' InventryVchtype, the unit names and the conversion values. It reads that state but does not
    ''' change it.
    ''' </summary>
    Private Sub Modify_vch()

        Dim I As Integer
        Dim RsTmp As ADODB.Recordset
        Dim RsTmp1 As ADODB.Recordset
        Dim RsTmp2 As ADODB.Recordset

        RsTmp1 = New ADODB.Recordset
        RsTmp1.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        RsTmp2 = New ADODB.Recordset
        RsTmp2.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        I = 0

        RsTmp = New ADODB.Recordset
        RsTmp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Ordering by srno makes grid row order follow the stored serial order. Each row's Srno is
        ' reused below to find its matching QC record.
        RsTmp = C_EQ.RunSqlQueryReturn("SELECT * FROM ItemParameterDetails where  vchcode = " & ModVchCode & " and ItemSrno = " & ItemSrno & "  order by srno", 1)

        KpGridW1.Grid.RowCount = RsTmp.RecordCount

        For Each r As DataGridViewRow In KpGridW1.Grid.Rows
            ' These numeric headers (1, 2, 3, …) only show while the rows load. The final loop
            ' replaces them.
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        ' Lets pending UI messages run, so the resized grid can repaint before the slower per-row
        ' loop starts.
        Application.DoEvents()
        Do While RsTmp.EOF = False

            ' The code cells are blanked first. A null ParaN then leaves an empty code rather than
            ' whatever the cell held before.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1_Code).Value = ""
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2_Code).Value = ""
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3_Code).Value = ""
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4_Code).Value = ""
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5_Code).Value = ""

            If IsDBNull(RsTmp.Fields("BCN").Value) = False Then KpGridW1.Grid.Rows(I).Cells(GrdTag_BCN).Value = RsTmp.Fields("BCN").Value
            ' Each non-null parameter code is shown as its name through
            ' C_MS.MasterParameterCode2Name. A null field leaves the name cell untouched.
            If IsDBNull(RsTmp.Fields("Para1").Value) = False Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("Para1").Value)
            If IsDBNull(RsTmp.Fields("Para2").Value) = False Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("Para2").Value)
            If IsDBNull(RsTmp.Fields("Para3").Value) = False Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("Para3").Value)
            If IsDBNull(RsTmp.Fields("Para4").Value) = False Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("Para4").Value)
            If IsDBNull(RsTmp.Fields("Para5").Value) = False Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("Para5").Value)


            ' The raw codes go into the separate _Code columns, next to the names written above.
            If IsDBNull(RsTmp.Fields("Para1").Value) = False Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1_Code).Value = RsTmp.Fields("Para1").Value
            If IsDBNull(RsTmp.Fields("Para2").Value) = False Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2_Code).Value = RsTmp.Fields("Para2").Value
            If IsDBNull(RsTmp.Fields("Para3").Value) = False Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3_Code).Value = RsTmp.Fields("Para3").Value
            If IsDBNull(RsTmp.Fields("Para4").Value) = False Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4_Code).Value = RsTmp.Fields("Para4").Value
            If IsDBNull(RsTmp.Fields("Para5").Value) = False Then KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5_Code).Value = RsTmp.Fields("Para5").Value

            ' For these InventryVchtype values the stored quantities are negated before
            ' formatting. For example, a stored MainQty of -12.5 is passed to KPQuantityFormat as
            ' 12.5 with QtyDecimal places. Every other voucher type shows the stored sign.
            If InventryVchtype = 5 Or InventryVchtype = 9 Or InventryVchtype = 40 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value = KPQuantityFormat((RsTmp.Fields("MainQty").Value * (-1)), ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value = KPQuantityFormat((RsTmp.Fields("AltQty").Value * (-1)), ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value = KPQuantityFormat((RsTmp.Fields("SubQty").Value * (-1)), ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value = KPQuantityFormat(RsTmp.Fields("MainQty").Value, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value = KPQuantityFormat(RsTmp.Fields("AltQty").Value, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value = KPQuantityFormat(RsTmp.Fields("SubQty").Value, ConfInventoryVij.SubUnitDecimal)
            End If
            ' Unit names and conversion factors come from form-level values, so every row gets the
            ' same ones.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MainUnit).Value = MainUnitName
            KpGridW1.Grid.Rows(I).Cells(GrdTag_AltUnit).Value = AltUnitName
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SubUnit).Value = SubUnitName

            KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFAU).Value = ConFAU
            KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFSU).Value = ConFSU
            KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFTypeAU).Value = ConFTypeAU
            KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFTypeSU).Value = ConFTypeSU

            ' Accepted, short and rejected quantities start at "0.00". Short and rejected are
            ' replaced below when a QC record exists. Accepted keeps this default here.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MainAccepted).Value = "0.00"
            KpGridW1.Grid.Rows(I).Cells(GrdTag_AltAccepted).Value = "0.00"
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SubAccepted).Value = "0.00"

            KpGridW1.Grid.Rows(I).Cells(GrdTag_MainShort).Value = "0.00"
            KpGridW1.Grid.Rows(I).Cells(GrdTag_AltShort).Value = "0.00"
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SubShort).Value = "0.00"

            KpGridW1.Grid.Rows(I).Cells(GrdTag_MainRejected).Value = "0.00"
            KpGridW1.Grid.Rows(I).Cells(GrdTag_AltRejected).Value = "0.00"
            KpGridW1.Grid.Rows(I).Cells(GrdTag_SubRejected).Value = "0.00"
            KpGridW1.Grid.Rows(I).Cells(GrdTag_ItemCode).Value = RsTmp.Fields("ItemCode").Value


            ' The per-row lookup is keyed on FormID, ItemSrno, ModVchCode and the current record's
            ' Srno. It queries through RunTmpSqlQueryReturn rather than RunSqlQueryReturn.
            RsTmp2 = C_EQ.RunTmpSqlQueryReturn("SELECT *  FROM VchQCItems_Parameter where FormID = '" & Replace(FormID, "'", "''") & " ' and ItemSrno = " & ItemSrno & " and  Srno = " & RsTmp.Fields("Srno").Value & "  and  vchcode = " & ModVchCode & " ", 1)
            ' If nothing matches, short and rejected stay at "0.00". If several records match,
            ' only the first record's values are read.
            If RsTmp2.RecordCount > 0 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_MainShort).Value = KPQuantityFormat(RsTmp2.Fields("MainShort").Value, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_AltShort).Value = KPQuantityFormat(RsTmp2.Fields("AltShort").Value, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SubShort).Value = KPQuantityFormat(RsTmp2.Fields("SubShort").Value, ConfInventoryVij.SubUnitDecimal)

                KpGridW1.Grid.Rows(I).Cells(GrdTag_MainRejected).Value = KPQuantityFormat(RsTmp2.Fields("MainRejected").Value, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_AltRejected).Value = KPQuantityFormat(RsTmp2.Fields("AltRejected").Value, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SubRejected).Value = KPQuantityFormat(RsTmp2.Fields("SubRejected").Value, ConfInventoryVij.SubUnitDecimal)
            End If
            ' RsTmp2 is closed on every pass before the next row assigns it a new recordset.
            RsTmp2.Close()
            ' recalculate runs only after both the base quantities and any short and rejected
            ' overrides are in place, so it works on the row's final values.
            recalculate(I)
            I = I + 1
            RsTmp.MoveNext()
        Loop
        RsTmp.Close()

        For Each r As DataGridViewRow In KpGridW1.Grid.Rows
            I = r.Index
            ' The header joins BCN and Param1–Param5 with ";" and then removes each ";;" pair. For
            ' example, BCN "B1", Param1 "Red" and the rest empty give "B1;Red;;;;", which becomes
            ' "B1;Red".
            r.HeaderCell.Value = String.Format("{0}", Replace(KpGridW1.Grid.Rows(I).Cells(GrdTag_BCN).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value, ";;", ""))
            r.HeaderCell.Value = String.Format("{0}", Replace(KpGridW1.Grid.Rows(I).Cells(GrdTag_BCN).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value, ";;", ""))
            r.HeaderCell.Value = String.Format("{0}", Replace(KpGridW1.Grid.Rows(I).Cells(GrdTag_BCN).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value, ";;", ""))
            r.HeaderCell.Value = String.Format("{0}", Replace(KpGridW1.Grid.Rows(I).Cells(GrdTag_BCN).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value, ";;", ""))
            r.HeaderCell.Value = String.Format("{0}", Replace(KpGridW1.Grid.Rows(I).Cells(GrdTag_BCN).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value & ";" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value, ";;", ""))
        Next
    End Sub

End Class
