' Saves one voucher grid row into the working table tran2 and then updates the tables that depend
' on it. The row is keyed by FormID and the zero-based grid index. It is inserted as a stub when
' it is missing, then filled by two UPDATE statements built from lists of column-name/value pairs
' read from the grid cells and from the row's description array. After that, any single matching
' item or job reference for the same item, keyed by the one-based row number, has its quantities
' replaced by the row's quantity plus free quantity. The method ends by reloading the row, calling
' the GST and total routines around recbillsun, and writing the current row's parameter and serial
' grids, so the grid cells must already hold their final values when it runs.
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Drawing.Drawing2D
Imports CybeVia.NewGlobalConstant
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes grid row GridRowIndex into tran2 and updates the reference tables from it.
    ''' GridRowIndex has two roles: it is the zero-based grid row that is read, and it is the tran2
    ''' SrNo that is written, so grid row 0 is stored as SrNo 0. Every call runs one lookup select,
    ''' an insert when needed, two updates, four reference counts and up to four more updates, all
    ''' as SQL text sent through C_EQ.
    ''' </summary>
    Private Sub UpdateRowSetting_FromPending(GridRowIndex As Integer, GridColIndex As Integer, Optional ByRef ItemTaxCat As Long = 0)
        Dim tmpI As Integer = 0
        ' RowCols holds column-name/value pairs. It is filled, turned into one UPDATE, cleared and
        ' filled again, so the tran2 write happens in two batches.
        Dim RowCols As List(Of NewGlobalConstant.Galaxy)
        ' Rs is reused for each query result in turn. tmpstr holds the SQL text being built.
        ' tmpOrderQty carries the summed main quantity for the reference updates near the end.
        Dim Rs As Recordset, tmpstr As String, tmpOrderQty As Double
        ' A row with no item name is not saved. Len of an empty or Nothing cell is 0, so the
        ' method returns before it touches the database, the totals or the parameter and serial
        ' grids.
        If Len(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value) = 0 Then Exit Sub
        tmpstr = ""
        Rs = New ADODB.Recordset
        ' Looks up the tran2 row for this form and grid row. The record count decides whether a
        ' stub has to be inserted. Both UPDATEs below only change an existing row, so without the
        ' stub they would affect no rows.
        Rs = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & FormID & "' and  srno = " & GridRowIndex, 1)
        If Rs.RecordCount = 0 Then
            ' The stub holds only FormID, SrNo, SeriesCode and TranType. Every other column is
            ' filled by the two UPDATE statements that follow.
            tmpstr = "Insert into " & " tran2 (FormID,SrNo,SeriesCode,TranType) VALUES "
            tmpstr = tmpstr & " ('" & FormID & "'," & GridRowIndex & ", " & vchData.SeriesCode & ", " & InventryVchtype & "  )"
            Rs = C_EQ.RunTmpSqlQueryExecute(tmpstr, 1)
        End If
        ' The multi-currency tax and net amounts are calculated here, before the column lists are
        ' built, because the second UPDATE reads them back from these cells. For example, a tax
        ' amount of 18 and a rate of 2 put 36 in the cell. Both cells are overwritten on every
        ' save.
        KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt_MultiCurr).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value * tmpCurrencyConRate
        KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt_MultiCurr).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value * tmpCurrencyConRate

        ' Each value in RowCols is pasted unchanged after "=" in the UPDATE text, so it must
        ' already be valid SQL: numbers as they are, text quoted, dates delimited.
        RowCols = New List(Of NewGlobalConstant.Galaxy)
        RowCols.Add(New NewGlobalConstant.Galaxy("SrNo", KP_LongValue(GridRowIndex)))
        RowCols.Add(New NewGlobalConstant.Galaxy("SeriesCode", KP_LongValue(vchData.SeriesCode)))
        RowCols.Add(New NewGlobalConstant.Galaxy("TranType", InventryVchtype))
        ' The item, MC, unit, account and RefGrp cells hold display names. MasterName2Code turns
        ' each name into the code stored in tran2, and the second argument differs by kind of
        ' cell. The item code lookup with 6 is repeated in each reference query at the end.
        RowCols.Add(New NewGlobalConstant.Galaxy("ItemCode", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, 6, 0)))
        ' Voucher dates are written as dd-MMM-yyyy text between # signs, so the SQL reads them as
        ' date literals and not as strings. Spelling the month as a name keeps day and month from
        ' being read the other way round.
        RowCols.Add(New NewGlobalConstant.Galaxy("VchDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
        RowCols.Add(New NewGlobalConstant.Galaxy("VchDualDate", "#" & Format(vchData.VchDualDate, "dd-MMM-yyyy") & "#"))
        RowCols.Add(New NewGlobalConstant.Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
        RowCols.Add(New NewGlobalConstant.Galaxy("MatCentCode", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MC).Value, 11, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("MainUnit", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value, 8, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("AltUnit", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value, 8, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("SubUnit", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value, 8, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("ItemSrno", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemSrno).Value)))
        ' NotionalCalculateOn comes from the form-wide GlobalTmpNotionalCalOn and not from the
        ' row. Every row saved while that value is unchanged gets the same setting.
        RowCols.Add(New NewGlobalConstant.Galaxy("NotionalCalculateOn", GlobalTmpNotionalCalOn))
        ' The tran2 column is literally named GrdTag_Unit, and the pair must use that exact name.
        RowCols.Add(New NewGlobalConstant.Galaxy("GrdTag_Unit", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value, 8, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("PerUnitSelection", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value, 8, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("ItemAlias", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Alias).Value)))
        RowCols.Add(New NewGlobalConstant.Galaxy("AliasSelected", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMasterAlias).Value)))
        RowCols.Add(New NewGlobalConstant.Galaxy("ItemPriceCategory", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PriceCategory).Value)))
        ' The discount structure is stored through KP_DoubleValue and the markup structure through
        ' KP_LongValue, so the two structure columns get values of different numeric kinds.
        RowCols.Add(New NewGlobalConstant.Galaxy("ItemDisStrature", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisStructure).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("ItemMarkStrature", KP_LongValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkStructure).Value)))

        RowCols.Add(New NewGlobalConstant.Galaxy("AddFld1", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemAddFld1).Value)))
        RowCols.Add(New NewGlobalConstant.Galaxy("AddFld2", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemAddFld2).Value)))
        RowCols.Add(New NewGlobalConstant.Galaxy("AddFld3", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemAddFld3).Value)))

        RowCols.Add(New NewGlobalConstant.Galaxy("ItemMRP", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value, 0)))
        ' Billed and free quantities are stored separately for each unit: main, alternate and sub.
        ' Their sums are written in the second batch.
        RowCols.Add(New NewGlobalConstant.Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("FreeMU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("FreeAU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("FreeSU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("FreeQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeQty).Value, 0)))

        ' Amount and NetAmt (below) both take the NetAmt cell, so the two columns always hold the
        ' same value after a save.
        RowCols.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value, 0)))

        RowCols.Add(New NewGlobalConstant.Galaxy("ListPriceMU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceMU).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("ConFAU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 0)))

        ' AccPostName and ItemAccountPost are both set to the code of the same AccountPost cell.
        RowCols.Add(New NewGlobalConstant.Galaxy("AccPostName", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AccountPost).Value, 2, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("ItemAccountPost", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AccountPost).Value, 2, 0)))
        ' ConFTypeAU is chosen by comparing the conversion text with both unit orders. With
        ' AltUnit "Box" and MainUnit "Pcs", the text "Box/Pcs" gives 0 and "Pcs/Box" gives 1. Any
        ' other text adds no pair, so tran2 keeps whatever the column already held.
        If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
            RowCols.Add(New NewGlobalConstant.Galaxy("ConFTypeAU", 0))
        ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
            RowCols.Add(New NewGlobalConstant.Galaxy("ConFTypeAU", 1))
        End If
        RowCols.Add(New NewGlobalConstant.Galaxy("ListPriceAU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAU).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("ConFSU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 0)))
        ' ConFTypeSU follows the same rule with four orders, tested in this sequence: Sub/Alt
        ' gives 0, Alt/Sub gives 1, Sub/Main gives 2 and Main/Sub gives 3. The first match wins,
        ' and no match leaves the column unchanged.
        If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
            RowCols.Add(New NewGlobalConstant.Galaxy("ConFTypeSU", 0))
        ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
            RowCols.Add(New NewGlobalConstant.Galaxy("ConFTypeSU", 1))
        ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
            RowCols.Add(New NewGlobalConstant.Galaxy("ConFTypeSU", 2))
        ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
            RowCols.Add(New NewGlobalConstant.Galaxy("ConFTypeSU", 3))
        End If

        RowCols.Add(New NewGlobalConstant.Galaxy("ListPriceSU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceSU).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("ListPriceAllUnit", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAllUnit).Value, 0)))
        ' Free-text cells are quoted by hand. Prefixing "" turns a Nothing cell into an empty
        ' string, and Replace doubles each single quote, so the value 2'x4 is written as '2''x4'.
        ' The same quoting is used for the five Para columns and for HSNCode.
        RowCols.Add(New NewGlobalConstant.Galaxy("BCN", "'" & Replace("" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BCN).Value, "'", "''") & "'"))
        RowCols.Add(New NewGlobalConstant.Galaxy("Para1", "'" & Replace("" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Para1).Value, "'", "''") & "'"))
        RowCols.Add(New NewGlobalConstant.Galaxy("Para2", "'" & Replace("" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Para2).Value, "'", "''") & "'"))
        RowCols.Add(New NewGlobalConstant.Galaxy("Para3", "'" & Replace("" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Para3).Value, "'", "''") & "'"))
        RowCols.Add(New NewGlobalConstant.Galaxy("Para4", "'" & Replace("" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Para4).Value, "'", "''") & "'"))
        RowCols.Add(New NewGlobalConstant.Galaxy("Para5", "'" & Replace("" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Para5).Value, "'", "''") & "'"))
        ' The IGST, CGST and SGST percentages and amounts are written here and again below under
        ' GSTIGST, GSTCGST and GSTSGST with their _AMT forms. Each pair of columns takes the same
        ' cell.
        RowCols.Add(New NewGlobalConstant.Galaxy("IGSTPer", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("CGSTPer", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("SGSTPer", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("IGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("CGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("SGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value, 0)))

        ' The five discount slots are each written as a DisAmt column and a Discount column,
        ' followed by the total and after-discount values. The markup slots below use the same
        ' five-slot layout with Markup and Markamt columns.
        RowCols.Add(New NewGlobalConstant.Galaxy("DisAmt1", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt1).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Discount1", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount1).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("DisAmt2", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt2).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Discount2", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount2).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("DisAmt3", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt3).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Discount3", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount3).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("DisAmt4", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt4).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Discount4", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount4).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("DisAmt5", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DisAmt5).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Discount5", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount5).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("TotalDiscount", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TotalDis).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("AfterDiscount", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AfterDiscount).Value, 0)))

        RowCols.Add(New NewGlobalConstant.Galaxy("Markup1", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup1).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Markamt1", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt1).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Markup2", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup2).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Markamt2", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt2).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Markup3", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup3).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Markamt3", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt3).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Markup4", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup4).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Markamt4", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt4).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Markup5", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Markup5).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Markamt5", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkAmt5).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("TotalMarkup", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TotalMrk).Value, 0)))
        ' The net price is stored once for all units and once for each of the main, alternate and
        ' sub units, each copied from its own cell.
        RowCols.Add(New NewGlobalConstant.Galaxy("NetPriceAllUnit", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("NetPriceMU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceMU).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("NetPriceAU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAU).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("NetPriceSU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceSU).Value, 0)))

        RowCols.Add(New NewGlobalConstant.Galaxy("AmtBeforeTax", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value, 0)))

        RowCols.Add(New NewGlobalConstant.Galaxy("GSTIGST", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("GSTIGST_AMT", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value, 0)))
        ' The cess and additional cess percentages and amounts are stored only under IGST-named
        ' columns. There are no CGST or SGST versions.
        RowCols.Add(New NewGlobalConstant.Galaxy("CessIGSTPer", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("CessIGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value, 0)))

        RowCols.Add(New NewGlobalConstant.Galaxy("ACessIGSTPer", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("ACessIGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value, 0)))

        RowCols.Add(New NewGlobalConstant.Galaxy("GSTCGST", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("GSTCGST_AMT", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("GSTSGST", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("GSTSGST_AMT", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value, 0)))

        ' TaxAmt and NetAmt are stored as the cells hold them. Their _MultiCurr versions,
        ' calculated at the top of the method, are written in the second batch.
        RowCols.Add(New NewGlobalConstant.Galaxy("TaxAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("NetAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value, 0)))

        RowCols.Add(New NewGlobalConstant.Galaxy("HSNCode", "'" & Replace("" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_HSNCode).Value, "'", "''") & "'"))
        ' TaxType is always stored as 0, whatever the row holds.
        RowCols.Add(New NewGlobalConstant.Galaxy("TaxType", 0))

        ' The twenty descriptions come from tmpUdtVchInfo and not from the grid. It must have an
        ' entry at GridRowIndex with at least twenty ItemDesc slots. Otherwise these reads raise
        ' an index error before the first UPDATE is sent, leaving only the stub row in tran2.
        RowCols.Add(New NewGlobalConstant.Galaxy("Desc1", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(0).DesciptionValue)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Desc2", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(1).DesciptionValue)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Desc3", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(2).DesciptionValue)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Desc4", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(3).DesciptionValue)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Desc5", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(4).DesciptionValue)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Desc6", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(5).DesciptionValue)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Desc7", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(6).DesciptionValue)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Desc8", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(7).DesciptionValue)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Desc9", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(8).DesciptionValue)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Desc10", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(9).DesciptionValue)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Desc11", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(10).DesciptionValue)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Desc12", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(11).DesciptionValue)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Desc13", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(12).DesciptionValue)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Desc14", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(13).DesciptionValue)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Desc15", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(14).DesciptionValue)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Desc16", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(15).DesciptionValue)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Desc17", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(16).DesciptionValue)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Desc18", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(17).DesciptionValue)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Desc19", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(18).DesciptionValue)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Desc20", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(19).DesciptionValue)))

        ' Joins the pairs into one SET list, with a comma before every pair except the first. For
        ' example, three pairs give "UPDATE tran2 set SrNo = 0,SeriesCode = 5,TranType = 9"
        ' followed by the key condition. SrNo, SeriesCode and TranType are written again with the
        ' same values the stub received.
        tmpstr = ""
        tmpstr = tmpstr & "UPDATE tran2 set "
        For tmpI = 0 To RowCols.Count - 1
            Dim gTmp As Galaxy
            gTmp = RowCols.Item(tmpI)
            If tmpI > 0 Then tmpstr = tmpstr & ","
            tmpstr = tmpstr & gTmp.ColumnName & " = " & gTmp.ColumnValue
            gTmp = Nothing
        Next
        ' The WHERE clause uses the same FormID and zero-based SrNo as the lookup and the stub
        ' insert, so exactly the row prepared above is updated.
        tmpstr = tmpstr & " where SrNo = " & GridRowIndex & " and  FormID = '" & FormID & "'"
        C_EQ.RunTmpSqlQueryExecute(tmpstr, 1)
        ' Clearing the list lets the second batch reuse it. Without this step, the second UPDATE
        ' would send every first-batch column again.
        RowCols.Clear()


        ' Salesman codes and flags, currency codes, account codes and a few other cells are read
        ' with Val. Val reads leading digits and stops at the first other character, so "12" gives
        ' 12, "12 A" gives 12, and text with no leading digit gives 0.
        RowCols.Add(New NewGlobalConstant.Galaxy("Saleman1", Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Saleman1).Value)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Saleman2", Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Saleman2).Value)))
        RowCols.Add(New NewGlobalConstant.Galaxy("Saleman3", Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Saleman3).Value)))

        ' Salesman mode, percentage and amount are stored as doubles for each of the three
        ' salesman slots, in the same slot order as the codes above.
        RowCols.Add(New NewGlobalConstant.Galaxy("SalemanMode1", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanMode1).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("SalemanMode2", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanMode2).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("SalemanMode3", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanMode3).Value, 0)))



        RowCols.Add(New NewGlobalConstant.Galaxy("SalemanPer1", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanPer1).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("SalemanPer2", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanPer2).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("SalemanPer3", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanPer3).Value, 0)))

        RowCols.Add(New NewGlobalConstant.Galaxy("SalemanAmt1", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanAmt1).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("SalemanAmt2", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanAmt2).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("SalemanAmt3", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanAmt3).Value, 0)))

        RowCols.Add(New NewGlobalConstant.Galaxy("SpcSalemanApplied1", Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanApplied1).Value)))
        RowCols.Add(New NewGlobalConstant.Galaxy("SpcSalemanApplied2", Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanApplied2).Value)))
        RowCols.Add(New NewGlobalConstant.Galaxy("SpcSalemanApplied3", Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SalemanApplied3).Value)))

        ' The _MultiCurr amounts are copied from their cells as they are. Only tax and net were
        ' recalculated at the top, so the rest carry whatever values earlier code put in those
        ' cells.
        RowCols.Add(New NewGlobalConstant.Galaxy("AmtBeforTax_MultiCurr", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax_MultiCurr).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("IGSTAmt_MultiCurr", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt_MultiCurr).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("CessIGSTAmt_MultiCurr", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("ACessIGSTAmt_MultiCurr", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("CGSTAmt_MultiCurr", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt_MultiCurr).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("SGSTAmt_MultiCurr", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt_MultiCurr).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("TaxAmt_MultiCurr", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt_MultiCurr).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("NetAmt_MultiCurr", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt_MultiCurr).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("CurrencyCode", Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CurrencyCode).Value)))
        RowCols.Add(New NewGlobalConstant.Galaxy("CurrencyRate", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CurrencyRate).Value, 0)))
        ' The discount and markup account columns receive Val of the account cells. A cell holding
        ' a name with no leading digit is stored as 0.
        RowCols.Add(New NewGlobalConstant.Galaxy("DiscountAccount1", Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DiscountAccountName1).Value)))
        RowCols.Add(New NewGlobalConstant.Galaxy("DiscountAccount2", Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DiscountAccountName2).Value)))
        RowCols.Add(New NewGlobalConstant.Galaxy("DiscountAccount3", Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DiscountAccountName3).Value)))
        RowCols.Add(New NewGlobalConstant.Galaxy("DiscountAccount4", Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DiscountAccountName4).Value)))
        RowCols.Add(New NewGlobalConstant.Galaxy("DiscountAccount5", Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DiscountAccountName5).Value)))

        RowCols.Add(New NewGlobalConstant.Galaxy("MarkupAccount1", Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAccountName1).Value)))
        RowCols.Add(New NewGlobalConstant.Galaxy("MarkupAccount2", Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAccountName2).Value)))
        RowCols.Add(New NewGlobalConstant.Galaxy("MarkupAccount3", Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAccountName3).Value)))
        RowCols.Add(New NewGlobalConstant.Galaxy("MarkupAccount4", Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAccountName4).Value)))
        RowCols.Add(New NewGlobalConstant.Galaxy("MarkupAccount5", Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAccountName5).Value)))

        ' These discount and markup amounts come from the DiscountAmt and MarkupAmt cells. These
        ' are different cells from the DisAmt and MarkAmt cells stored in the first batch.
        RowCols.Add(New NewGlobalConstant.Galaxy("DiscountAmount1", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DiscountAmt1).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("DiscountAmount2", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DiscountAmt2).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("DiscountAmount3", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DiscountAmt3).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("DiscountAmount4", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DiscountAmt4).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("DiscountAmount5", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DiscountAmt5).Value, 0)))

        RowCols.Add(New NewGlobalConstant.Galaxy("MarkupAmount1", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAmt1).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("MarkupAmount2", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAmt2).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("MarkupAmount3", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAmt3).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("MarkupAmount4", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAmt4).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("MarkupAmount5", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MarkupAmt5).Value, 0)))

        ' The original tax categories and the tax posting values are stored through
        ' KP_DoubleValue, one column for each of IGST, CGST and SGST.
        RowCols.Add(New NewGlobalConstant.Galaxy("ItemOrginalTaxCategory_IGST", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_OrginalTaxCategory_IGST).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("ItemOrginalTaxCategory_CGST", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_OrginalTaxCategory_CGST).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("ItemOrginalTaxCategory_SGST", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_OrginalTaxCategory_SGST).Value, 0)))

        RowCols.Add(New NewGlobalConstant.Galaxy("AccPostTax_IGST", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AccPostTax_IGST).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("AccPostTax_CGST", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AccPostTax_CGST).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("AccPostTax_SGST", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AccPostTax_SGST).Value, 0)))

        RowCols.Add(New NewGlobalConstant.Galaxy("ItemAfterBSundryAdjustment", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemAfterBSundryAdjustment).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("ItemMultiPriceLst", Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMultiPriceLst).Value)))
        ' ItemAfterBSundryTaxAmtAdjustment and ItemNoAffectBSundry are reset to 0 on every save,
        ' whatever they held before.
        RowCols.Add(New NewGlobalConstant.Galaxy("ItemAfterBSundryTaxAmtAdjustment", 0))
        RowCols.Add(New NewGlobalConstant.Galaxy("ItemNoAffectBSundry", 0))
        ' RefGrp is stored as a code from MasterName2Code, and its credit days are read with Val.
        ' Both go into columns named after their grid tags.
        RowCols.Add(New NewGlobalConstant.Galaxy("GrdTag_RefGrp", C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_RefGrp).Value, 115, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("GrdTag_RefGrpCreditDays", Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_RefGrpCreditDays).Value)))
        If InventryVchtype = InventryVchtype Then
            ' The stock columns add free quantity to quantity for each unit. For example, MainQty
            ' 10 and FreeMU 2 give MainQtyPlusFreeQty 12. The alternate and sub pairs are added
            ' the same way.
            RowCols.Add(New NewGlobalConstant.Galaxy("MainQtyPlusFreeQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 0) + KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("AltQtyPlusFreeQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 0) + KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("SubQtyPlusFreeQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 0) + KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value, 0)))

            ' Bill quantities and bill free quantities are stored separately and also summed. For
            ' example, BillMainQty 8 plus BillFreeMU 1 gives BillMainPlusFreeMU 9.
            RowCols.Add(New NewGlobalConstant.Galaxy("BillMainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillMainQty).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("BillAltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillAltQty).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("BillSubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillSubQty).Value, 0)))

            RowCols.Add(New NewGlobalConstant.Galaxy("BillFreeMU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeMU).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("BillFreeAU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeAU).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("BillFreeSU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeSU).Value, 0)))

            RowCols.Add(New NewGlobalConstant.Galaxy("BillMainPlusFreeMU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillMainQty).Value, 0) + KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeMU).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("BillAltPlusFreeAU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillAltQty).Value, 0) + KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeAU).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("BillSubPlusFreeSU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillSubQty).Value, 0) + KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeSU).Value, 0)))

            ' The QC quantities for the three units are added in this branch and in no other
            ' branch.
            RowCols.Add(New NewGlobalConstant.Galaxy("QCMainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_QC_MainQty).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("QCAltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_QC_AltQty).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("QCSubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_QC_SubQty).Value, 0)))


        ElseIf InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            RowCols.Add(New NewGlobalConstant.Galaxy("MainQtyPlusFreeQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * -1, 0) + KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value * -1, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("AltQtyPlusFreeQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * -1, 0) + KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value * -1, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("SubQtyPlusFreeQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value * -1, 0) + KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value * -1, 0)))

            RowCols.Add(New NewGlobalConstant.Galaxy("BillMainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillMainQty).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("BillAltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillAltQty).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("BillSubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillSubQty).Value, 0)))

            RowCols.Add(New NewGlobalConstant.Galaxy("BillFreeMU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeMU).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("BillFreeAU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeAU).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("BillFreeSU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeSU).Value, 0)))

            RowCols.Add(New NewGlobalConstant.Galaxy("BillMainPlusFreeMU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillMainQty).Value, 0) + KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeMU).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("BillAltPlusFreeAU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillAltQty).Value, 0) + KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeAU).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("BillSubPlusFreeSU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillSubQty).Value, 0) + KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeSU).Value, 0)))

        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            RowCols.Add(New NewGlobalConstant.Galaxy("MainQtyPlusFreeQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 0) + KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("AltQtyPlusFreeQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 0) + KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("SubQtyPlusFreeQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 0) + KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value, 0)))

            RowCols.Add(New NewGlobalConstant.Galaxy("BillMainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillMainQty).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("BillAltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillAltQty).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("BillSubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillSubQty).Value, 0)))

            RowCols.Add(New NewGlobalConstant.Galaxy("BillFreeMU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeMU).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("BillFreeAU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeAU).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("BillFreeSU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeSU).Value, 0)))

            RowCols.Add(New NewGlobalConstant.Galaxy("BillMainPlusFreeMU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillMainQty).Value, 0) + KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeMU).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("BillAltPlusFreeAU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillAltQty).Value, 0) + KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeAU).Value, 0)))
            RowCols.Add(New NewGlobalConstant.Galaxy("BillSubPlusFreeSU", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillSubQty).Value, 0) + KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_BillFreeSU).Value, 0)))

        End If

        ' The item, item group and MC names are stored as text beside the codes written in the
        ' first batch, so tran2 holds both forms.
        RowCols.Add(New NewGlobalConstant.Galaxy("ItemName", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value)))
        RowCols.Add(New NewGlobalConstant.Galaxy("ItemGrpName", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemGRP).Value)))
        RowCols.Add(New NewGlobalConstant.Galaxy("MCName", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MC).Value)))

        RowCols.Add(New NewGlobalConstant.Galaxy("ItemCostPriceBSundryAdjustment", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Discount2).Value, 0)))

        ' The notional amount and percentage are copied from the row's cells. The basis they were
        ' calculated on was stored in the first batch from GlobalTmpNotionalCalOn.
        RowCols.Add(New NewGlobalConstant.Galaxy("NotionalAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NotionalAmt).Value, 0)))
        RowCols.Add(New NewGlobalConstant.Galaxy("NotionalPer", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NotionalPer).Value, 0)))

        tmpstr = ""

        ' The second UPDATE is built the same way as the first and uses the same key, so it adds
        ' the remaining columns to the same tran2 row.
        tmpstr = tmpstr & "UPDATE tran2 set "
        For tmpI = 0 To RowCols.Count - 1
            Dim gTmp As Galaxy
            gTmp = RowCols.Item(tmpI)
            If tmpI > 0 Then tmpstr = tmpstr & ","
            tmpstr = tmpstr & gTmp.ColumnName & " = " & gTmp.ColumnValue
            gTmp = Nothing
        Next

        tmpstr = tmpstr & " where SrNo = " & GridRowIndex & " and  FormID = '" & FormID & "'"
        C_EQ.RunTmpSqlQueryExecute(tmpstr, 1)

        ' The reference tables number rows from 1, so grid row 0 matches ItemSrNo 1. This query
        ' counts Method 1 item references for this row and item. Quantities are replaced only when
        ' exactly one reference exists; none or several leave VchItemRef unchanged.
        Rs = C_EQ.RunTmpSqlQueryReturn("Select count(RefCode) as cRef  from VchItemRef where ItemSrNo = " & (GridRowIndex + 1) & " and FormID = '" & FormID & "' and  Method = 1 and ItemCode = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, 6, 0), 1)
        If Rs.Fields("cRef").Value = 1 Then
            ' Each total includes free quantity and is read with CDbl directly from the cells, so
            ' the cells must hold numbers here or CDbl raises a conversion error. For example,
            ' MainQty 10 and FreeMU 2 store MainQty 12 on the reference.
            tmpOrderQty = CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value)
            Dim aTmpAltQty As Double
            Dim ASubQty As Double
            aTmpAltQty = CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value)
            ASubQty = CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value)
            C_EQ.RunTmpSqlQueryExecute("update VchItemRef set MainQty =" & tmpOrderQty & ", AltQty =" & aTmpAltQty & ", SubQty = " & ASubQty & "     where ItemSrNo = " & (GridRowIndex + 1) & " and FormID = '" & FormID & "' and Method = 1 and ItemCode = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, 6, 0), 1)
        End If

        ' Method 2 item references are counted by form and item code only, with no row number. The
        ' single-reference test therefore covers every row of the form that carries this item. If
        ' two such references exist for the item, the count is 2 and neither is updated.
        Rs = C_EQ.RunTmpSqlQueryReturn("Select count(RefCode) as cRef  from VchItemRef where  FormID = '" & FormID & "' and  Method = 2 and ItemCode = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, 6, 0), 1)
        If Rs.Fields("cRef").Value = 1 Then
            tmpOrderQty = CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value)
            Dim aTmpAltQty As Double
            Dim ASubQty As Double
            aTmpAltQty = CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value)
            ASubQty = CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value)
            ' The one matched Method 2 reference receives this row's totals, calculated the same
            ' way as for Method 1.
            C_EQ.RunTmpSqlQueryExecute("update VchItemRef set MainQty =" & tmpOrderQty & ", AltQty =" & aTmpAltQty & ", SubQty = " & ASubQty & "     where  FormID = '" & FormID & "' and Method = 2 and ItemCode = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, 6, 0), 1)
        End If

        ' Job detail rows are matched by GridSrNo, which is also one-based, and by MasterCode1
        ' holding the item code. As with the item references, only a count of exactly one leads to
        ' an update.
        Rs = C_EQ.RunTmpSqlQueryReturn("Select count(RefCode) as cRef  from VchJobDetails where  FormID = '" & FormID & "' and  GridSrNo = " & (GridRowIndex + 1) & " and Method = 1 and MasterCode1 = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, 6, 0), 1)
        If Rs.Fields("cRef").Value = 1 Then
            Dim tmpv1 As Double, tmpv8 As Double, tmpv13 As Double
            tmpv1 = CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value)
            tmpv8 = CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value)
            tmpv13 = CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value)
            ' v1 and v3 both receive the main total, v8 the alternate total and v13 the sub total.
            ' For example, MainQty 10, FreeMU 2, AltQty 1 and FreeAU 0 write v1 = 12, v3 = 12 and
            ' v8 = 1.
            C_EQ.RunTmpSqlQueryExecute("update VchJobDetails set v1 =" & tmpv1 & ",v3 =" & tmpv1 & " , v8 =" & tmpv8 & ", v13 = " & tmpv13 & "     where  FormID = '" & FormID & "' and  GridSrNo = " & (GridRowIndex + 1) & " and Method = 1 and MasterCode1 = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, 6, 0), 1)
        End If

        ' Method 2 job details use the same row and item filter as Method 1. This differs from the
        ' Method 2 item references above, which ignore the row.
        Rs = C_EQ.RunTmpSqlQueryReturn("Select count(RefCode) as cRef  from VchJobDetails where  FormID = '" & FormID & "' and  GridSrNo = " & (GridRowIndex + 1) & " and Method = 2 and MasterCode1 = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, 6, 0), 1)
        If Rs.Fields("cRef").Value = 1 Then
            Dim tmpv1 As Double, tmpv8 As Double, tmpv13 As Double
            tmpv1 = CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value)
            tmpv8 = CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value)
            tmpv13 = CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value)
            C_EQ.RunTmpSqlQueryExecute("update VchJobDetails set v1 =" & tmpv1 & ",v3 =" & tmpv1 & " , v8 =" & tmpv8 & ", v13 = " & tmpv13 & "     where  FormID = '" & FormID & "' and  GridSrNo = " & (GridRowIndex + 1) & " and Method = 2 and MasterCode1 = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, 6, 0), 1)
        End If
        ' Runs only after both UPDATEs and the reference updates have been sent, so anything it
        ' reads from tran2 for this row sees the values just written.
        LoadDataFromInsertGrid(GridRowIndex)

        ' The GST setting, GST tax and total calls run, then recbillsun(0, 0), then the same three
        ' calls again. The second pass brings the row's GST and the form totals in line with
        ' whatever recbillsun changed, so new steps should keep this order.
        UpdateGSTSetting(GridRowIndex, 0, True)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)
        recbillsun(0, 0)
        UpdateGSTSetting(GridRowIndex, 0, True)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)

        ' These two calls use the grid's current row and not GridRowIndex. They write the same row
        ' only when the caller saved the focused row, and the grid must have a current cell at
        ' this point or the call fails after all database work is done.
        InsertParameterSaleGrid(KpGridW1.Grid.CurrentCell.RowIndex)
        InsertSerialSaleGrid(KpGridW1.Grid.CurrentCell.RowIndex)
    End Sub

End Class
