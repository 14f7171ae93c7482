' Handles the material consumption rows of a job-work grid in two directions. SetJobIDInfo reads
' Method 1 job records from VchJobDetails for a row's Refcode and spreads them over consecutive
' grid rows, filling the unit, conversion, price, wastage and parameter cells. UpdateRowSetting
' goes the other way: it reads one grid row, derives the main, alternate and sub quantities from
' the consumed quantity and the row's conversion factors, and inserts a Method 2 record with those
' quantities negated. Both work on the form's grid columns and voucher fields (FormID, Vchcode,
' Vchtype, VchNo, PartyCode), and both end by calling RecalculateGrid.
Imports CybeVia.NewGlobalConstant
Imports CybeVia.GlobalConstant
Imports GALRAZO
Imports System.Math
Partial Public Class frmMatConInJobWork
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes grid row GridRowIndex as one VchJobDetails record. SrNo is the 1-based row position,
    ''' so row 0 gives SrNo 1. ItemMasterCode is not a local, so setting it here changes a value
    ''' that is shared beyond this method.
    ''' </summary>
    Private Sub UpdateRowSetting(ByVal GridRowIndex As Integer)

        Dim GL1 As List(Of Galaxy)
        Dim CNT As ADODB.Recordset
        Dim Sn As String
        Dim I, J As Integer

        CNT = New ADODB.Recordset

        ' The item name cell is resolved to a code here, and that same code fills both MasterCode
        ' and MasterCode1 below.
        ItemMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, 6, 0)

        CNT = C_EQ.RunTmpSqlQueryReturn("Select * from vchjobdetails where  FormID = '" & Replace(FormID, "'", "''") & "' and  srno = " & GridRowIndex + 1 & " and Mastercode  = " & ItemMasterCode, 1)
        CNT.Close()

        Sn = ""

        ' Each Galaxy pairs a column name with a value. The list order sets the column order of
        ' the INSERT built at the end, and since names and values come from the same entries, they
        ' stay aligned.
        GL1 = New List(Of Galaxy)

        GL1.Add(New Galaxy("FormID ", KP_StringValue(FormID)))
        GL1.Add(New Galaxy("VchCode", KP_LongValue(Vchcode)))
        GL1.Add(New Galaxy("VchType", Vchtype))
        GL1.Add(New Galaxy("VchNo", KP_StringValue(VchNo)))
        GL1.Add(New Galaxy("MasterCode", ItemMasterCode))
        GL1.Add(New Galaxy("ItemSrNo", ItemGridSrno))
        GL1.Add(New Galaxy("JobID", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_JobID).Value)))
        GL1.Add(New Galaxy("SrNo", GridRowIndex + 1))
        ' Method 2 marks the rows written here. SetJobIDInfo selects only method = 1, so these
        ' inserts are never picked up by that lookup.
        GL1.Add(New Galaxy("Method", 2))
        ' The date cell, which SetJobIDInfo stores as dd-MMM-yyyy text, is parsed back with CDate
        ' and wrapped in # marks as a date literal in the SQL text. An unparseable value makes
        ' CDate throw before anything is inserted.
        GL1.Add(New Galaxy("DueDated", "#" & Format(CDate(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#"))
        GL1.Add(New Galaxy("ProcessID", KP_LongValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ProcessID).Value)))

        ' All three quantity cells start from the consumed quantity. The alternate and sub cells
        ' are recomputed below, so the main quantity ends equal to ConsumedQty.
        KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConsumedQty).Value
        KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConsumedQty).Value
        KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConsumedQty).Value


        ' Empty conversion-type cells are set to 0, so the type tests below take the multiply
        ' branch and v7 and v12 store 0.
        If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = Nothing Then KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = 0
        If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = Nothing Then KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = 0

        GL1.Add(New Galaxy("Refcode", KP_LongValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Refcode).Value)))

        GL1.Add(New Galaxy("MasterCode1", ItemMasterCode))
        GL1.Add(New Galaxy("MasterCode2", PartyCode))
        GL1.Add(New Galaxy("MasterCode3", 0))

        ' Quantities go into the record negated, so a consumed quantity of 10 is stored as -10 in
        ' both v1 and v3.
        GL1.Add(New Galaxy("v1", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConsumedQty).Value * (-1), 0)))
        ' The main unit codes come from the Unit cell, the alternate and sub unit codes from their own cells,
        ' which hold the unit name, or its code once SetJobIDInfo has filled the row.
        GL1.Add(New Galaxy("v2", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value, 8, 0)))
        GL1.Add(New Galaxy("v3", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * (-1), 0)))
        GL1.Add(New Galaxy("v4", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value, 8, 0)))
        GL1.Add(New Galaxy("v5", 0))

        GL1.Add(New Galaxy("v6", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 0)))
        GL1.Add(New Galaxy("v7", KP_LongValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value)))

        ' Conversion type 0 multiplies by the factor, and any other type divides by it. Example:
        ' main 10 and ConFAU 12 with type 0 give AltQty 120. Then ConFSU 2 with type 1 gives
        ' SubQty 120 / 2 = 60, so v8 and v13 become -120 and -60.
        If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = 0 Then
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value
        Else
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value
        End If

        ' The sub quantity is derived from the alternate quantity just computed, not from the main
        ' one, so this block must follow the one above.
        If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = 0 Then
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value
        Else
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value
        End If

        ' Added only after both conversions, so v8 and v13 carry the recomputed cells rather than
        ' the consumed quantity copied in earlier.
        GL1.Add(New Galaxy("v8", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * (-1), 0)))
        GL1.Add(New Galaxy("v9", If(IsNumeric(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value), KP_LongValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value), C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value, 8, 0))))
        GL1.Add(New Galaxy("v10", 0))

        GL1.Add(New Galaxy("v11", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 0)))
        GL1.Add(New Galaxy("v12", KP_LongValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value)))
        GL1.Add(New Galaxy("v13", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value * (-1), 0)))
        GL1.Add(New Galaxy("v14", If(IsNumeric(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value), KP_LongValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value), C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value, 8, 0))))

        GL1.Add(New Galaxy("v15", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TotalAmt).Value, 0)))

        ' Wastage percent, quantity and amount are stored as they stand in the grid, without the
        ' sign flip applied to the quantities.
        GL1.Add(New Galaxy("v16", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_WastagePer).Value, 0)))
        GL1.Add(New Galaxy("v17", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_WastageQty).Value, 0)))
        GL1.Add(New Galaxy("v18", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_WastageAmt).Value, 0)))
        GL1.Add(New Galaxy("v19", 0))
        GL1.Add(New Galaxy("v20", 0))

        GL1.Add(New Galaxy("Remarks", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Remarks).Value)))

        GL1.Add(New Galaxy("RecType", KP_LongValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Rectype).Value)))

        GL1.Add(New Galaxy("Para1", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Par1).Value)))
        GL1.Add(New Galaxy("Para2", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Par2).Value)))
        GL1.Add(New Galaxy("Para3", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Par3).Value)))
        GL1.Add(New Galaxy("Para4", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Par4).Value)))
        GL1.Add(New Galaxy("Para5", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Par5).Value)))
        GL1.Add(New Galaxy("TrackingId", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TrackingId).Value)))

        Sn = ""
        ' The column list and the value list come from two passes over the same entries, each
        ' comma-separated, so the nth name always lines up with the nth value.
        Sn = " INSERT INTO vchjobdetails ("
        For I = 0 To GL1.Count - 1
            If I > 0 Then Sn = Sn & ","
            Sn = Sn & GL1(I).ColumnName
        Next

        Sn = Sn & ") values ( "
        For J = 0 To GL1.Count - 1
            If J > 0 Then Sn = Sn & ","
            Sn = Sn & GL1(J).ColumnValue
        Next
        Sn = Sn & " )"

        C_EQ.RunTmpSqlQueryExecute(Sn, 1)
        ' Runs after the insert so that grid totals follow the quantity cells rewritten above.
        RecalculateGrid()

    End Sub

    ''' <summary>
    ''' Fills grid rows starting at rowIndex, one row per Method 1 job record that shares this row's
    ''' Refcode. Voucher types 4, 39 and 2 read RecType 801, while 11 and 9 read RecType 803.
    ''' </summary>
    Private Sub SetJobIDInfo(ByVal rowIndex As Integer)
        Dim Sn As String
        Dim row As Integer
        Dim Rs As ADODB.Recordset
        Rs = New ADODB.Recordset
        If Vchtype = 4 Then
            Sn = "SELECT *  FROM VchJobDetails where RecType = " & 801 & " and method = 1 and Refcode =  " & Val(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Refcode).Value) & "  order by Refcode,SrNo "
        ElseIf Vchtype = 39 Then
            Sn = "SELECT *  FROM VchJobDetails where RecType = " & 801 & " and method = 1 and Refcode =  " & Val(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Refcode).Value) & "  order by Refcode,SrNo "
        ElseIf Vchtype = 11 Then
            Sn = "SELECT *  FROM VchJobDetails where RecType = " & 803 & " and method = 1 and Refcode =  " & Val(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Refcode).Value) & "  order by Refcode,SrNo "
        ElseIf Vchtype = 9 Then
            Sn = "SELECT *  FROM VchJobDetails where RecType = " & 803 & " and method = 1 and Refcode =  " & Val(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Refcode).Value) & "  order by Refcode,SrNo "
        ElseIf Vchtype = 2 Then
            Sn = "SELECT *  FROM VchJobDetails where RecType = " & 801 & " and method = 1 and Refcode =  " & Val(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Refcode).Value) & "  order by Refcode,SrNo "
        End If
        ' Each matching record goes into the next grid row in turn, starting at rowIndex. Three
        ' records fill rowIndex, rowIndex + 1 and rowIndex + 2, so the grid must already hold that
        ' many rows. If no record matches, no cell is touched.
        row = rowIndex
        Rs = C_EQ.RunSqlQueryExecute(Sn, 1, 0, "")
        While Not Rs.EOF
            KpGridW1.Grid.Rows(row).Cells(GrdTag_Refcode).Value = Rs.Fields("RefCode").Value
            KpGridW1.Grid.Rows(row).Cells(GrdTag_Rectype).Value = Rs.Fields("Rectype").Value
            KpGridW1.Grid.Rows(row).Cells(GrdTag_JobID).Value = Rs.Fields("JobID").Value
            ' The due date is kept as dd-MMM-yyyy text, which UpdateRowSetting later parses back
            ' with CDate.
            KpGridW1.Grid.Rows(row).Cells(GrdTag_Date).Value = Format(Rs.Fields("DueDated").Value, "dd-MMM-yyyy")
            KpGridW1.Grid.Rows(row).Cells(GrdTag_ProcessID).Value = Rs.Fields("ProcessID").Value

            ' The unit, conversion and price cells come from the stored value columns. v4, v9 and
            ' v14 are the unit codes. v6/v7 and v11/v12 are the alternate and sub factors and
            ' their types. v5, v10 and v19 are the list prices.
            KpGridW1.Grid.Rows(row).Cells(GrdTag_MainUnit).Value = Rs.Fields("v4").Value
            KpGridW1.Grid.Rows(row).Cells(GrdTag_AltUnit).Value = Rs.Fields("v9").Value
            KpGridW1.Grid.Rows(row).Cells(GrdTag_SubUnit).Value = Rs.Fields("v14").Value

            KpGridW1.Grid.Rows(row).Cells(GrdTag_ConFAU).Value = Rs.Fields("v6").Value
            KpGridW1.Grid.Rows(row).Cells(GrdTag_ConFTypeAU).Value = Rs.Fields("v7").Value
            KpGridW1.Grid.Rows(row).Cells(GrdTag_ConFSU).Value = Rs.Fields("v11").Value
            KpGridW1.Grid.Rows(row).Cells(GrdTag_ConFTypeSU).Value = Rs.Fields("v12").Value

            KpGridW1.Grid.Rows(row).Cells(GrdTag_ListPriceMU).Value = Rs.Fields("v5").Value
            KpGridW1.Grid.Rows(row).Cells(GrdTag_ListPriceAU).Value = Rs.Fields("v10").Value
            KpGridW1.Grid.Rows(row).Cells(GrdTag_ListPriceSU).Value = Rs.Fields("v19").Value

            ' A wastage percent already entered in the row is kept. Only a blank or zero cell
            ' takes v16 from the record.
            If Val(KpGridW1.Grid.Rows(row).Cells(GrdTag_WastagePer).Value) = Nothing Then KpGridW1.Grid.Rows(row).Cells(GrdTag_WastagePer).Value = KPCurrencyFormat(Rs.Fields("v16").Value, 2)
            ' TotalAmt is the main-unit list price times the consumed quantity, passed through
            ' KPCurrencyFormat with 2. For example, price 4 and consumed 50 give 200.
            KpGridW1.Grid.Rows(row).Cells(GrdTag_TotalAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(row).Cells(GrdTag_ListPriceMU).Value) * CDbl(KpGridW1.Grid.Rows(row).Cells(GrdTag_ConsumedQty).Value), 2)

            ' Wastage amount is the per-unit cost (TotalAmt / ConsumedQty) times the wastage
            ' quantity. With consumed 50, total 200 and 2%, WastageQty is 50 / 100 * 2 = 1 and
            ' WastageAmt is 200 / 50 * 1 = 4. A zero percent leaves both cells as they were.
            If CDbl(KpGridW1.Grid.Rows(row).Cells(GrdTag_WastagePer).Value) > 0 Then
                KpGridW1.Grid.Rows(row).Cells(GrdTag_WastageQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(row).Cells(GrdTag_ConsumedQty).Value / 100 * KpGridW1.Grid.Rows(row).Cells(GrdTag_WastagePer).Value, 2)
                KpGridW1.Grid.Rows(row).Cells(GrdTag_WastageAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(row).Cells(GrdTag_TotalAmt).Value / KpGridW1.Grid.Rows(row).Cells(GrdTag_ConsumedQty).Value * KpGridW1.Grid.Rows(row).Cells(GrdTag_WastageQty).Value, 2)
            End If

            KpGridW1.Grid.Rows(row).Cells(GrdTag_Par1).Value = Rs.Fields("Para1").Value
            KpGridW1.Grid.Rows(row).Cells(GrdTag_Par2).Value = Rs.Fields("Para2").Value
            KpGridW1.Grid.Rows(row).Cells(GrdTag_Par3).Value = Rs.Fields("Para3").Value
            KpGridW1.Grid.Rows(row).Cells(GrdTag_Par4).Value = Rs.Fields("Para4").Value
            KpGridW1.Grid.Rows(row).Cells(GrdTag_Par5).Value = Rs.Fields("Para5").Value
            KpGridW1.Grid.Rows(row).Cells(GrdTag_TrackingId).Value = Rs.Fields("TrackingId").Value
            row = row + 1
            Rs.MoveNext()
        End While
        Rs.Close()
        ' Called once, after every matching record has been written, so it sees all the filled
        ' rows together.
        RecalculateGrid()
    End Sub
End Class
