' Writes one row of the KpGridConsumed grid into the temporary tran2 table and then refreshes
' everything that depends on it. The record is keyed by FormID and SrNo = row index + 1000. A
' skeleton record is inserted when none exists, then two UPDATE statements are built from
' column/value pairs taken from grid cells, vchData and form state such as InventryVchtype and
' tmpCurrencyConRate. InventryVchtype decides whether quantities and amounts are stored negated.
' Matching VchItemRef quantities are then synced, the row is reloaded, GST and totals are
' recomputed, recbillsun runs, and parameter and serial data are inserted under the same key.
Imports System.Data.SqlClient
Imports GALRAZO.Recordset
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Security.Cryptography
Imports System.Drawing.Drawing2D
Imports CybeVia.frmOutEInvoiceVch
Imports CybeVia.DirectCalculation

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves grid row GridRowIndex of KpGridConsumed to tran2 and triggers the dependent
    ''' recalculations. GridColIndex names the column just edited; when it is above zero,
    ''' GridEditCalculate_Consumed runs first, so cells read afterwards reflect that call. Callers
    ''' pass the zero-based grid row. Two keys are derived from it: SrNo = index + 1000 for tran2
    ''' and ItemSrNo = index + 1 for VchItemRef, so row 2 gives 1002 and 3.
    ''' </summary>
    Private Sub UpdateRowSetting_Consumed(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer, Optional ByRef ItemTaxCat As Long = 0)

        ' Loop counter shared by both UPDATE-building loops below.
        Dim I As Integer = 0
        ' Holds each SQL statement in turn. Every query here is built by string concatenation, so
        ' any value placed into it must already be valid SQL literal text.
        Dim mQry As String

        ' A row without an item name is skipped entirely: nothing is written to tran2 and none of
        ' the recalculations at the end run. Len gives 0 both for an empty string and for an empty
        ' (Nothing) cell.
        If Len(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ItmName).Value) = 0 Then
            Exit Sub
        End If

        ' Column 0 or a negative index skips the edit recalculation, so a caller can re-save a row
        ' without triggering it by passing 0.
        If GridColIndex > 0 Then GridEditCalculate_Consumed(GridColIndex)

        mQry = ""


        ' rstran2 is reused for the existence check here and for both VchItemRef counts further
        ' down.
        Dim rstran2 As New ADODB.Recordset
        ' Looks up this row's tran2 record by FormID and the offset key; for GridRowIndex 3 the
        ' key is 1003. Every later tran2 query and the calls at the end use this same index + 1000
        ' value, so all of them must change together if the offset changes.
        mQry = "Select * from tran2 where  FormID = '" & FormID & "' and srno = " & GridRowIndex + 1000 & ""
        rstran2 = C_EQ.RunTmpSqlQueryReturn(mQry)

        ' Without this skeleton insert, the UPDATE statements below would match no record and
        ' change nothing, so a newly added grid row would never reach tran2. Only the key columns
        ' plus SeriesCode and TranType are set here; everything else is filled in by the two
        ' UPDATEs.
        If rstran2.RecordCount = 0 Then
            mQry = "Insert into  tran2 (FormID,SrNo,SeriesCode,TranType) VALUES "
            ' FormID is quoted as text, while SrNo, SeriesCode and InventryVchtype are written
            ' unquoted as numbers.
            mQry = mQry & " ('" & FormID & "'," & GridRowIndex + 1000 & ", " & vchData.SeriesCode & ", " & InventryVchtype & "  )"

            rstran2 = C_EQ.RunTmpSqlQueryExecute(mQry)
        End If

        ' Refreshes the two multi-currency amounts from their base values before the pair list is
        ' built, so TaxAmt_MultiCurr and NetAmt_MultiCurr below pick up the new figures. For
        ' example, TaxAmt 18 at a rate of 0.5 gives 9. The other _MultiCurr columns are taken from
        ' the grid as they stand.
        KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_TaxAmt_MultiCurr).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_TaxAmt).Value * tmpCurrencyConRate
        KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_NetAmt_MultiCurr).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_NetAmt).Value * tmpCurrencyConRate


        ' Each Galaxy pairs a tran2 column name with a value. The loop below pastes both unchanged
        ' as "name = value", so the name must match tran2 exactly and the value must already be
        ' valid SQL text. Some text columns are quoted by hand further down (see BCN); others go
        ' through KP_StringValue.
        Dim arrGalaxy2 As New List(Of NewGlobalConstant.Galaxy)

        ' SrNo and SeriesCode are rewritten with the same values used as the key and in the
        ' insert, so the record keeps the key it was found by.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SrNo", KP_LongValue(CStr(GridRowIndex + 1000))))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SeriesCode", KP_LongValue(vchData.SeriesCode)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("TrackID", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_TrackingID).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("TranType", InventryVchtype))
        ' MasterName2Code turns the name shown in the grid into its stored master code. The second
        ' argument selects which master list is searched, and 8 is used for every unit column.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ItemCode", C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ItmName).Value, 6)))
        ' Dates are wrapped in # delimiters with a dd-MMM-yyyy format. The temporary database must
        ' accept this #...# date-literal syntax for these statements to run.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("VchDate", "#" & VB.Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("VchDualDate", "#" & VB.Format(vchData.VchDualDate, "dd-MMM-yyyy") & "#"))
        ' VchNo and both dates come from vchData rather than from the row, so every row saved
        ' under the same vchData receives the same values.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("MatCentCode", C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MC).Value, 11)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("MainUnit", C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MainUnit).Value, 8)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("AltUnit", C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_AltUnit).Value, 8)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SubUnit", C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SubUnit).Value, 8)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ItemSrno", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ItemSrno).Value)))
        ' This value comes from the form-wide GlobalTmpNotionalCalOn, not from the row, so every
        ' row saved takes whatever the global setting is at that moment.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("NotionalCalculateOn", GlobalTmpNotionalCalOn))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("GrdTag_Unit", C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_Unit).Value, 8)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("PerUnitSelection", C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_PerUnitSelection).Value, 8)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ItemAlias", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_Alias).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("AliasSelected", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ItemMasterAlias).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ItemPriceCategory", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_PriceCategory).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ItemDisStrature", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_DisStructure).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ItemMarkStrature", KP_LongValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MarkStructure).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("AddFld1", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ItemAddFld1).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("AddFld2", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ItemAddFld2).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("AddFld3", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ItemAddFld3).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ItemMRP", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ItemMRP).Value), 0)))
        ' Voucher types in this list store MainQty, the free quantities and Amount with their sign
        ' flipped; for example, a grid MainQty of 5 is written as -5. Types 40, 41, 5 and 31 also
        ' appear in the third list, but this branch is tested first, so they always take the
        ' negated values. A type in none of the three lists adds none of these columns, so tran2
        ' keeps whatever values it already held for them.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Then
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("MainQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MainQty).Value * (-1)), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("FreeMU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeQty).Value * (-1)), 0)))
            ' Here the sign is applied after KP_DoubleValue rather than to the raw cell value; the
            ' stored number is the same negation.
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("AltQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_AltQty).Value), 0) * (-1)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("FreeAU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeAU).Value), 0) * (-1)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SubQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SubQty).Value * (-1)), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("FreeSU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeSU).Value * (-1)), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("FreeQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeQty).Value * (-1)), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_NetAmt).Value * (-1)), 0)))
        ElseIf InventryVchtype = 10 Then
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("MainQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MainQty).Value * (-1)), 0)))

            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("FreeMU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeQty).Value * (-1)), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("AltQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_AltQty).Value), 0) * (-1)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("FreeAU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeAU).Value), 0) * (-1)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SubQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SubQty).Value * (-1)), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("FreeSU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeSU).Value * (-1)), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("FreeQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeQty).Value * (-1)), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_NetAmt).Value * (-1)), 0)))
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 7 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("MainQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MainQty).Value), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("FreeMU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeMU).Value), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("AltQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_AltQty).Value), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("FreeAU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeAU).Value), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SubQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SubQty).Value), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("FreeSU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeSU).Value), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("FreeQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeQty).Value), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_NetAmt).Value), 0)))

        End If

        ' Conversion factors and per-unit list prices are stored as read from the cells; no unit
        ' conversion is done here.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ListPriceMU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ListPriceMU).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ConFAU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ConFAU).Value), 0)))
        ' AccPostName and ItemAccountPost are both filled from the same AccountPost cell via
        ' master list 2, so this method writes the same code to both.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("AccPostName", C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_AccountPost).Value, 2)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ItemAccountPost", C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_AccountPost).Value, 2)))
        ' Encodes the direction of the alternate-unit conversion from its display text. With
        ' AltUnit Box and MainUnit Pcs, "Box/Pcs" stores 0 and "Pcs/Box" stores 1. Any other text
        ' adds no ConFTypeAU pair, leaving the stored value unchanged. When both units have the
        ' same name, the first test matches and 0 is stored.
        If KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MainUnit).Value Then
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ConFTypeAU", 0))
        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_AltUnit).Value Then
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ConFTypeAU", 1))
        End If

        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ListPriceAU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ListPriceAU).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ConFSU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ConFSU).Value), 0)))
        ' Same scheme for the sub-unit factor, with four directions: Sub/Alt is 0, Alt/Sub is 1,
        ' Sub/Main is 2 and Main/Sub is 3. They are tested in that order, so the first match wins.
        ' Text matching none of them leaves ConFTypeSU as it was.
        If KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_AltUnit).Value Then
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ConFTypeSU", 0))
        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SubUnit).Value Then
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ConFTypeSU", 1))
        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MainUnit).Value Then
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ConFTypeSU", 2))
        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SubUnit).Value Then
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ConFTypeSU", 3))
        End If


        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ListPriceSU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ListPriceSU).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ListPriceAllUnit", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ListPriceAllUnit).Value), 0)))
        ' Free text is quoted by hand. Prefixing "" turns an empty cell into an empty string, and
        ' each apostrophe is doubled, so a value such as it's becomes 'it''s' and does not end the
        ' SQL string early.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("BCN", "'" & Replace("" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BCN).Value, "'", "''") & "'"))

        ' Para1 to Para5 use the same hand quoting as BCN.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Para1", "'" & Replace("" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_Para1).Value, "'", "''") & "'"))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Para2", "'" & Replace("" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_Para2).Value, "'", "''") & "'"))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Para3", "'" & Replace("" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_Para3).Value, "'", "''") & "'"))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Para4", "'" & Replace("" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_Para4).Value, "'", "''") & "'"))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Para5", "'" & Replace("" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_Para5).Value, "'", "''") & "'"))


        ' The GST percentages and amounts are written twice from the same cells: here under the
        ' IGSTPer/IGSTAmt names, and further down under the GSTIGST, GSTCGST and GSTSGST names.
        ' Both column sets therefore always receive equal values from this method.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("IGSTPer", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_IGSTPer).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("CGSTPer", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_CGSTPer).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SGSTPer", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SGSTPer).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("IGSTAmt", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_IGSTAmt).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("CGSTAmt", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_CGSTAmt).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SGSTAmt", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SGSTAmt).Value), 0)))

        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("DisAmt1", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_DisAmt1).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Discount1", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_Discount1).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("DisAmt2", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_DisAmt2).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Discount2", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_Discount2).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("DisAmt3", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_DisAmt3).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Discount3", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_Discount3).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("DisAmt4", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_DisAmt4).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Discount4", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_Discount4).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("DisAmt5", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_DisAmt5).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Discount5", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_Discount5).Value), 0)))
        ' TotalDiscount and AfterDiscount are copied from their own cells, not recomputed here
        ' from the five discount pairs above.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("TotalDiscount", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_TotalDis).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("AfterDiscount", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_AfterDiscount).Value), 0)))

        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Markup1", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_Markup1).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Markamt1", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MarkAmt1).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Markup2", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_Markup2).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Markamt2", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MarkAmt2).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Markup3", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_Markup3).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Markamt3", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MarkAmt3).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Markup4", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_Markup4).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Markamt4", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MarkAmt4).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Markup5", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_Markup5).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Markamt5", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MarkAmt5).Value), 0)))
        ' TotalMarkup is likewise taken as shown in the grid, not summed from the five markup
        ' pairs.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("TotalMarkup", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_TotalMrk).Value), 0)))
        ' Net prices for all units and for each unit are copied as they stand, not derived here
        ' from list price, discount and markup.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("NetPriceAllUnit", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_NetPriceAllUnit).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("NetPriceMU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_NetPriceMU).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("NetPriceAU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_NetPriceAU).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("NetPriceSU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_NetPriceSU).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("AmtBeforeTax", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_AmtBeforTax).Value), 0)))
        ' Second copy of the GST percentages and amounts described above; the cess pairs between
        ' them appear only once.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("GSTIGST", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_IGSTPer).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("GSTIGST_AMT", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_IGSTAmt).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("CessIGSTPer", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_CessIGSTPer).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("CessIGSTAmt", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_CessIGSTAmt).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ACessIGSTPer", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ACessIGSTPer).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ACessIGSTAmt", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ACessIGSTAmt).Value), 0)))

        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("GSTCGST", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_CGSTPer).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("GSTCGST_AMT", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_CGSTAmt).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("GSTSGST", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SGSTPer).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("GSTSGST_AMT", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SGSTAmt).Value), 0)))
        ' TaxAmt and NetAmt are the base-currency values whose multi-currency copies were computed
        ' at the top of the method.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("TaxAmt", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_TaxAmt).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("NetAmt", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_NetAmt).Value), 0)))

        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("HSNCode", "'" & Replace("" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_HSNCode).Value, "'", "''") & "'"))
        ' TaxType is always stored as 0 by this method, whatever the row holds.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("TaxType", 0))

        ' The twenty item descriptions come from tmpUdtVchInfo, indexed by the plain grid row
        ' index rather than the + 1000 key. That array must have an entry for GridRowIndex with at
        ' least twenty ItemDesc elements, or these lines raise an index error before anything is
        ' written.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Desc1", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(0).DesciptionValue)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Desc2", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(1).DesciptionValue)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Desc3", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(2).DesciptionValue)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Desc4", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(3).DesciptionValue)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Desc5", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(4).DesciptionValue)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Desc6", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(5).DesciptionValue)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Desc7", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(6).DesciptionValue)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Desc8", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(7).DesciptionValue)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Desc9", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(8).DesciptionValue)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Desc10", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(9).DesciptionValue)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Desc11", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(10).DesciptionValue)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Desc12", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(11).DesciptionValue)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Desc13", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(12).DesciptionValue)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Desc14", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(13).DesciptionValue)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Desc15", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(14).DesciptionValue)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Desc16", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(15).DesciptionValue)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Desc17", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(16).DesciptionValue)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Desc18", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(17).DesciptionValue)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Desc19", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(18).DesciptionValue)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Desc20", KP_StringValue(tmpUdtVchInfo(GridRowIndex).ItemDesc(19).DesciptionValue)))

        mQry = ""

        ' Builds "UPDATE tran2 set A = a,B = b,... where SrNo = n and FormID = '...'". With two
        ' pairs for row 3, it reads UPDATE tran2 set X = 1,Y = 2 where SrNo = 1003 and FormID =
        ' '...'.
        mQry = mQry & "UPDATE tran2 set "

        For I = 0 To arrGalaxy2.Count - 1
            Dim g As NewGlobalConstant.Galaxy = arrGalaxy2(I)

            ' A comma goes before every pair except the first, so the list never starts or ends
            ' with a separator. The unconditional pairs guarantee the list is never empty.
            If I > 0 Then
                mQry = mQry & ","
            End If

            mQry = mQry & g.ColumnName & " = " & g.ColumnValue
        Next

        ' The WHERE clause repeats the key from the lookup, so SrNo and FormID together must
        ' identify the single record found or inserted above.
        mQry = mQry & " where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"


        ' The first batch is written. The list is then emptied and refilled, so the remaining
        ' columns go out in a second UPDATE against the same record.
        C_EQ.RunTmpSqlQueryExecute(mQry)
        arrGalaxy2.Clear()


        ' Val keeps only the leading numeric part of the cell and gives 0 for text that does not
        ' start with a number; for example, "12" becomes 12 and "abc" becomes 0. The same holds
        ' for every Val column below.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Saleman1", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_Saleman1).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Saleman2", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_Saleman2).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("Saleman3", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_Saleman3).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SalemanMode1", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SalemanMode1).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SalemanMode2", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SalemanMode2).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SalemanMode3", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SalemanMode3).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SalemanPer1", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SalemanPer1).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SalemanPer2", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SalemanPer2).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SalemanPer3", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SalemanPer3).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SalemanAmt1", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SalemanAmt1).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SalemanAmt2", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SalemanAmt2).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SalemanAmt3", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SalemanAmt3).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SpcSalemanApplied1", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SalemanApplied1).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SpcSalemanApplied2", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SalemanApplied2).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SpcSalemanApplied3", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SalemanApplied3).Value)))

        ' Only TaxAmt_MultiCurr and NetAmt_MultiCurr were refreshed at the top; these other
        ' multi-currency amounts are stored as currently shown.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("AmtBeforTax_MultiCurr", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_AmtBeforTax_MultiCurr).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("IGSTAmt_MultiCurr", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_IGSTAmt_MultiCurr).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("CessIGSTAmt_MultiCurr", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_CessIGSTAmt_MultiCurr).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ACessIGSTAmt_MultiCurr", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ACessIGSTAmt_MultiCurr).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("CGSTAmt_MultiCurr", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_CGSTAmt_MultiCurr).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SGSTAmt_MultiCurr", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SGSTAmt_MultiCurr).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("TaxAmt_MultiCurr", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_TaxAmt_MultiCurr).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("NetAmt_MultiCurr", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_NetAmt_MultiCurr).Value), 0)))


        ' CurrencyCode and CurrencyRate are the row's own cells. The rate used at the top for the
        ' multi-currency amounts is the form's tmpCurrencyConRate instead, so the two can differ.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("CurrencyCode", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_CurrencyCode).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("CurrencyRate", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_CurrencyRate).Value), 0)))


        ' The discount and markup account columns pass through Val, so each stored value is the
        ' leading number in its cell, or 0 when there is none.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("DiscountAccount1", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_DiscountAccountName1).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("DiscountAccount2", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_DiscountAccountName2).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("DiscountAccount3", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_DiscountAccountName3).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("DiscountAccount4", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_DiscountAccountName4).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("DiscountAccount5", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_DiscountAccountName5).Value)))

        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("MarkupAccount1", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MarkupAccountName1).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("MarkupAccount2", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MarkupAccountName2).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("MarkupAccount3", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MarkupAccountName3).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("MarkupAccount4", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MarkupAccountName4).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("MarkupAccount5", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MarkupAccountName5).Value)))

        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("DiscountAmount1", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_DiscountAmt1).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("DiscountAmount2", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_DiscountAmt2).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("DiscountAmount3", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_DiscountAmt3).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("DiscountAmount4", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_DiscountAmt4).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("DiscountAmount5", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_DiscountAmt5).Value), 0)))

        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("MarkupAmount1", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MarkupAmt1).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("MarkupAmount2", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MarkupAmt2).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("MarkupAmount3", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MarkupAmt3).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("MarkupAmount4", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MarkupAmt4).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("MarkupAmount5", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MarkupAmt5).Value), 0)))

        ' Original tax categories and tax posting accounts are read as doubles from their cells
        ' and stored without lookup.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ItemOrginalTaxCategory_IGST", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_OrginalTaxCategory_IGST).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ItemOrginalTaxCategory_CGST", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_OrginalTaxCategory_CGST).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ItemOrginalTaxCategory_SGST", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_OrginalTaxCategory_SGST).Value), 0)))

        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("AccPostTax_IGST", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_AccPostTax_IGST).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("AccPostTax_CGST", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_AccPostTax_CGST).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("AccPostTax_SGST", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_AccPostTax_SGST).Value), 0)))


        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ItemAfterBSundryAdjustment", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ItemAfterBSundryAdjustment).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ItemMultiPriceLst", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ItemMultiPriceLst).Value)))
        ' These two adjustment columns are reset to 0 on every save of the row, whatever they held
        ' before.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ItemAfterBSundryTaxAmtAdjustment", 0))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ItemNoAffectBSundry", 0))

        ' The reference group name is mapped through master list 115. Both tran2 column names here
        ' carry the GrdTag_ prefix exactly as written.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("GrdTag_RefGrp", C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_RefGrp).Value, 115)))
        ' Credit days pass through Val, so blank text is stored as 0.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("GrdTag_RefGrpCreditDays", Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_RefGrpCreditDays).Value)))

        ' Second sign decision. For this list, which now includes type 10, the bill quantities and
        ' main-plus-free totals are negated; for the next list they are stored as entered. With
        ' MainQty 5 and FreeMU 1, a negated type stores MainQtyPlusFreeQty = -6 and a positive one
        ' stores 6. QC quantities are unsigned in both branches, and types in neither list leave
        ' all these columns untouched.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then

            ' Each total adds the two negated parts, which equals the negation of their sum.
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("MainQtyPlusFreeQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MainQty).Value * (-1)), 0) + KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeMU).Value * (-1)), 0)))

            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("AltQtyPlusFreeQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_AltQty).Value * (-1)), 0) + KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeAU).Value * (-1)), 0)))

            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SubQtyPlusFreeQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SubQty).Value * (-1)), 0) + KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeSU).Value * (-1)), 0)))

            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("BillMainQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillMainQty).Value * (-1)), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("BillAltQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillAltQty).Value * (-1)), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("BillSubQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillSubQty).Value * (-1)), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("BillFreeMU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillFreeMU).Value * (-1)), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("BillFreeAU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillFreeAU).Value * (-1)), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("BillFreeSU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillFreeSU).Value * (-1)), 0)))

            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("BillMainPlusFreeMU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillMainQty).Value * (-1)), 0) + KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillFreeMU).Value * (-1)), 0)))

            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("BillAltPlusFreeAU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillAltQty).Value * (-1)), 0) + KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillFreeAU).Value * (-1)), 0)))

            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("BillSubPlusFreeSU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillSubQty).Value * (-1)), 0) + KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillFreeSU).Value * (-1)), 0)))


            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("QCMainQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_QC_MainQty).Value), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("QCAltQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_QC_AltQty).Value), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("QCSubQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_QC_SubQty).Value), 0)))
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 7 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("MainQtyPlusFreeQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MainQty).Value), 0) + KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeMU).Value), 0)))

            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("AltQtyPlusFreeQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_AltQty).Value), 0) + KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeAU).Value), 0)))

            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("SubQtyPlusFreeQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SubQty).Value), 0) + KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeSU).Value), 0)))

            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("BillMainQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillMainQty).Value), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("BillAltQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillAltQty).Value), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("BillSubQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillSubQty).Value), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("BillFreeMU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillFreeMU).Value), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("BillFreeAU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillFreeAU).Value), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("BillFreeSU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillFreeSU).Value), 0)))

            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("BillMainPlusFreeMU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillMainQty).Value), 0) + KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillFreeMU).Value), 0)))

            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("BillAltPlusFreeAU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillAltQty).Value), 0) + KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillFreeAU).Value), 0)))

            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("BillSubPlusFreeSU", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillSubQty).Value), 0) + KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_BillFreeSU).Value), 0)))

            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("QCMainQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_QC_MainQty).Value), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("QCAltQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_QC_AltQty).Value), 0)))
            arrGalaxy2.Add(New NewGlobalConstant.Galaxy("QCSubQty", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_QC_SubQty).Value), 0)))

        End If

        ' Display names are stored as text next to the codes written in the first batch.
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ItemName", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ItmName).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ItemGrpName", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ItemGRP).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("MCName", KP_StringValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MC).Value)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("ItemCostPriceBSundryAdjustment", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_Discount2).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("NotionalAmt", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_NotionalAmt).Value), 0)))
        arrGalaxy2.Add(New NewGlobalConstant.Galaxy("NotionalPer", KP_DoubleValue(CStr(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_NotionalPer).Value), 0)))

        ' Second UPDATE, built the same way as the first and aimed at the same SrNo/FormID record.
        mQry = ""

        mQry = mQry & "UPDATE tran2 set "

        ' Same comma-joining loop as in the first batch.
        For I = 0 To arrGalaxy2.Count - 1
            Dim g As NewGlobalConstant.Galaxy = arrGalaxy2(I)

            If I > 0 Then
                mQry = mQry & ","
            End If

            mQry = mQry & g.ColumnName & " = " & g.ColumnValue
        Next

        mQry = mQry & " where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"


        C_EQ.RunTmpSqlQueryExecute(mQry)

        ' Counts Method 1 references for this item and row. VchItemRef uses ItemSrNo = grid index
        ' + 1, so grid row 0 is ItemSrNo 1, unlike the + 1000 key in tran2. COUNT without GROUP BY
        ' always returns exactly one row, so cRef can be read without checking RecordCount.
        mQry = "Select count(RefCode) as cRef  from VchItemRef where ItemSrNo = " & GridRowIndex + 1 & " and FormID = '" & FormID & "' and Method = 1 and ItemCode = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ItmName).Value, 6)
        rstran2 = C_EQ.RunTmpSqlQueryReturn(mQry)

        ' Quantities are synced only when exactly one reference row matches; zero or several
        ' matches leave VchItemRef as it is.
        If rstran2.Fields.Item("cRef").Value = 1 Then

            Dim mMainQty As Double
            Dim mAltQty As Double
            Dim mSubQty As Double

            ' Each quantity is the grid value plus its free part, with no sign change for any
            ' voucher type; for example, MainQty 5 and FreeMU 1 give 6. CDbl needs these six cells
            ' to hold numbers and raises an exception for an empty or non-numeric one.
            mMainQty = CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeMU).Value)
            mAltQty = CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeAU).Value)
            mSubQty = CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeSU).Value)
            ' The update uses the same ItemSrNo, Method, item code and FormID filter as the count,
            ' so it changes exactly the one row just counted.
            mQry = "update VchItemRef set MainQty =" & mMainQty & ", AltQty =" & mAltQty & ", SubQty = " & mSubQty & "     where ItemSrNo = " & GridRowIndex + 1 & " and Method = 1 and ItemCode = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ItmName).Value, 6) & "  and FormID = '" & FormID & "'"
            C_EQ.RunTmpSqlQueryExecute(mQry)

        End If

        ' Method 2 references are matched by FormID and item only, with no ItemSrNo. When the same
        ' item sits on several grid rows, the single Method 2 record takes the quantities of
        ' whichever row was saved last.
        mQry = "Select count(RefCode) as cRef  from VchItemRef where  FormID = '" & FormID & "' and Method = 2 and ItemCode = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ItmName).Value, 6)
        rstran2 = C_EQ.RunTmpSqlQueryReturn(mQry)

        If rstran2.Fields.Item("cRef").Value = 1 Then

            Dim mMainQty As Double
            Dim mAltQty As Double
            Dim mSubQty As Double

            ' Same main-plus-free totals as for Method 1, with the same requirement that the cells
            ' hold numbers.
            mMainQty = CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeMU).Value)
            mAltQty = CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeAU).Value)
            mSubQty = CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_FreeSU).Value)
            ' Uses the same filter as the Method 2 count, so it changes exactly the record
            ' counted.
            mQry = "update VchItemRef set MainQty =" & mMainQty & ", AltQty =" & mAltQty & ", SubQty = " & mSubQty & "     where Method = 2 and ItemCode = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(GridRowIndex).Cells.Item(GrdTag_ItmName).Value, 6) & "  and FormID = '" & FormID & "'"
            C_EQ.RunTmpSqlQueryExecute(mQry)

        End If

        ' Passes the tran2 key to LoadDataFromInsertGrid_Consumed only after both UPDATEs and the
        ' reference sync, so anything it reads from tran2 reflects this save.
        LoadDataFromInsertGrid_Consumed(GridRowIndex + 1000)
        ' UpdateGSTSetting takes the plain grid index, not the + 1000 key. GST settings, tax and
        ' the form total label are recomputed, and then recbillsun(0, 0) runs on top of these new
        ' totals.
        UpdateGSTSetting(GridRowIndex)
        UpdateGSTTax()
        UpdateFormTotalLabel()
        recbillsun(0, 0)

        ' The same three calls run again after recbillsun, so the row's GST and the totals label
        ' are recomputed on top of any values recbillsun changed. Without this second pass, they
        ' would keep the figures computed before it.
        UpdateGSTSetting(GridRowIndex)
        UpdateGSTTax()
        UpdateFormTotalLabel()

        ' Parameter and serial data are inserted last, under the same + 1000 key, after all
        ' recalculation has finished.
        InsertParameterSaleGrid_Consumed(GridRowIndex + 1000)
        InsertSerialSaleGrid(GridRowIndex + 1000)

    End Sub
End Class
