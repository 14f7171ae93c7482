' Builds one GST summary record for a single voucher grid line and writes it to a temporary
' GSTSummary table. UpdateGSTSetting first sets which tax controls are visible and refreshes the
' form header. It can then rebuild a BSunInfo row with srno -1 and makes sure a GSTSummary row
' exists for the pair (grid row index, FormID). Next it collects column/value pairs from the grid
' cells, vchData, the party, the company and the STypes settings, and sends them in one UPDATE.
' Rows are keyed by SrNo = GridRowIndex together with FormID, so a grid line must keep the same
' index between calls to keep updating its own row. The method ends by calling LoadListGstDetails,
' which reads the table after the write.
#Region "Imports"
Imports GALRAZO.NewMasterService
Imports GALRAZO
Imports System.Math
Imports System.String
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Printing.StandardPrintController
Imports System.Management

#End Region

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

#Region "GST Calculation Area"

    ''' <summary>
    ''' Recomputes and stores the GST summary for grid row GridRowIndex. When DeleteRowCalculate is
    ''' True, which is the default, the BSunInfo srno -1 row for this FormID is also rebuilt from
    ''' lblAmt. Pass False to update only the GSTSummary row.
    ''' </summary>
    Private Sub UpdateGSTSetting(GridRowIndex As Integer, Optional ByRef ItemTaxCat As Long = 0, Optional ByRef DeleteRowCalculate As Boolean = True)
        ' Net effect of this block: cmdTaxF4 is shown only when txtSaleType is visible,
        ' InventryVchtype is not 5 and STypes.TaxType is 0 or 1. It is hidden in every other case.
        If txtSaleType.Visible = True And InventryVchtype <> 5 And (STypes.TaxType = 1 Or STypes.TaxType = 0) Then
            If txtSaleType.Visible = True Then
                cmdTaxF4.Visible = True
            Else
                cmdTaxF4.Visible = False
            End If
        Else
            If txtSaleType.Visible = False Then
                cmdTaxF4.Visible = False
            Else
                cmdTaxF4.Visible = False
            End If
        End If
        ' The reverse-charge label and input appear only for tax type 5.
        If STypes.TaxType = 5 Then
            lblReverse.Visible = True
            txtReverseCharge.Visible = True
        Else
            lblReverse.Visible = False
            txtReverseCharge.Visible = False
        End If


        ' This and the visibility changes above run before the empty-item check below. A row with
        ' no item still refreshes the header controls and loadChanges, but it writes nothing to
        ' the tables.
        loadChanges(HeaderSalePurType_ChangeIndex)
        Dim strGstSummaryQuery As String
        Dim lstvariable As List(Of NewGlobalConstant.Galaxy)
        Dim I As Integer = 0, mainIndex As Integer = 0
        Dim itmMaster As GALRAZO.NewMasterService.udtMasterItem
        ' Len returns 0 for both an empty string and Nothing, so a blank or unset item-name cell
        ' ends the method here. No table is touched in that case.
        If Len(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value) = 0 Then
            Exit Sub
        End If
        Dim strquery1 As String = ""
        Dim SqlRecord1 As New ADODB.Recordset
        Dim SqlRecordS As New ADODB.Recordset
        Dim SqlRecordS_t As New ADODB.Recordset
        Dim SqlRecord2 As New ADODB.Recordset
        ' Delete-then-insert keeps at most one srno -1 BSunInfo row per FormID. All four amount
        ' columns get the same lblAmt figure. CDbl raises an exception if lblAmt.Text is not
        ' numeric.
        If DeleteRowCalculate Then
            SqlRecord2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Delete  from BSunInfo where  FormID = '" & FormID & "' and  srno = -1", 1)
            strquery1 = "Insert into  BSunInfo (FormID,Dated,SrNo,SeriesCode,VchType,Amount,BSNetAmount,TaxAmount,ZeroTax) VALUES "
            ' The date is written as a #-delimited literal in dd-MMM-yyyy form. It is built by
            ' string concatenation, so the format must match what the temporary database accepts.
            strquery1 = strquery1 & " ( '" & FormID & "', #" & VB.Format(vchData.VchDate, "dd-MMM-yyyy") & "# , -1, " & vchData.SeriesCode & ", " & InventryVchtype & ", " & CDbl(lblAmt.Text) & ", " & CDbl(lblAmt.Text) & ", " & CDbl(lblAmt.Text) & ", " & CDbl(lblAmt.Text) & "  )"
            SqlRecord2 = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strquery1, 1)
        End If
        ' Looks up the summary row for this grid line. The key (srno = GridRowIndex, FormID) must
        ' match the WHERE clause of the UPDATE at the end.
        SqlRecord1 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select * from GSTSummary where srno = " & GridRowIndex & " and  FormID = '" & FormID & "'", 1)

        ' If no row exists yet, a skeleton with only the key columns is inserted so that the
        ' UPDATE below has a row to change. RecType is first set to InventryVchtype here and is
        ' then replaced by vchData.Rectype in the UPDATE.
        If SqlRecord1.RecordCount = 0 Then
            strquery1 = "Insert into  GSTSummary (FormID,SrNo,SeriesCode,VchType,RecType) VALUES "
            strquery1 = strquery1 & " ('" & FormID & "'," & GridRowIndex & ", " & vchData.SeriesCode & ", " & InventryVchtype & ", " & InventryVchtype & "  )"
            SqlRecord2 = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strquery1, 1)
        End If

        ' Each ColumnValue is pasted verbatim after "column =" in the final UPDATE. Text values
        ' must therefore carry their own delimiters, as Dated (#...#) and HSNCode ('...') do
        ' below.
        lstvariable = New List(Of NewGlobalConstant.Galaxy)
        lstvariable.Add(New NewGlobalConstant.Galaxy("VchCode", vchData.VchCode))
        lstvariable.Add(New NewGlobalConstant.Galaxy("Dated", "#" & VB.Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
        lstvariable.Add(New NewGlobalConstant.Galaxy("SeriesCode", KP_LongValue(vchData.SeriesCode)))
        lstvariable.Add(New NewGlobalConstant.Galaxy("VchType", InventryVchtype))
        lstvariable.Add(New NewGlobalConstant.Galaxy("RecType", vchData.Rectype))
        lstvariable.Add(New NewGlobalConstant.Galaxy("SrNo", KP_LongValue(GridRowIndex)))
        lstvariable.Add(New NewGlobalConstant.Galaxy("VchNo", KP_StringValue(vchData.Vchno)))

        ' When ItmFromListMasters has a non-empty Name, that already-loaded item master is reused.
        ' Otherwise the item is loaded from the name in the grid cell, after it is turned into a
        ' master code.
        If Len(ItmFromListMasters.Name) > 0 Then
            itmMaster = ItmFromListMasters
        Else
            itmMaster = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, 6, 0), "", False, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
        End If

        lstvariable.Add(New NewGlobalConstant.Galaxy("ItemCode", itmMaster.MasterCode))
        lstvariable.Add(New NewGlobalConstant.Galaxy("TaxCat", itmMaster.TaxCategory))
        ' Apostrophes are doubled and the value is wrapped in single quotes. For example, a cell
        ' holding 12'34 becomes '12''34'. A Nothing cell becomes '' because of the leading ""
        ' concatenation.
        lstvariable.Add(New NewGlobalConstant.Galaxy("HSNCode", "'" & Strings.Replace("" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_HSNCode).Value, "'", "''") & "'"))
        lstvariable.Add(New NewGlobalConstant.Galaxy("SENo", 0))
        lstvariable.Add(New NewGlobalConstant.Galaxy("STPTCode", STypes.MasterCode))
        lstvariable.Add(New NewGlobalConstant.Galaxy("TaxOnMrp", 0))

        ' For these voucher types all three quantities are stored negated, so a MainQty of 5 is
        ' written as -5. Types 40, 41, 5 and 31 also appear in the next list, but this branch is
        ' tested first, so they are negated. A voucher type in neither list adds no quantity
        ' columns, and the row keeps its previous quantities.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then

            lstvariable.Add(New NewGlobalConstant.Galaxy("ItmMainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 0) * -1))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ItmAltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 0) * -1))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ItmSubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 0) * -1))
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

            lstvariable.Add(New NewGlobalConstant.Galaxy("ItmMainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ItmAltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ItmSubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 0)))
        End If

        ' Party details come from vchData and Acc. The state code is looked up from the state
        ' name, so an unknown name yields whatever MasterName2Code returns for no match.
        lstvariable.Add(New NewGlobalConstant.Galaxy("PartyCode", vchData.Party))
        lstvariable.Add(New NewGlobalConstant.Galaxy("PartyState", KP_StringValue(Acc.StateName)))
        lstvariable.Add(New NewGlobalConstant.Galaxy("PartyStateCode", C_MS.MasterName2Code(Acc.StateName, 56, 0)))

        lstvariable.Add(New NewGlobalConstant.Galaxy("LocalInterstate", STypes.Region))
        ' ZeroTaxType is written to the table and mirrored into
        ' vchData.GridInfo(GridRowIndex).TaxType so that memory and table agree. Mapping by
        ' STypes.TaxType: 0 becomes 4, 3 becomes 0, 4 becomes 3, 5 becomes 5, 6 becomes 1, 7
        ' becomes 2, and any other value becomes 0. Types 1 and 2 are decided by the row's
        ' tax-type cell text.
        If STypes.TaxType = 0 Then
            lstvariable.Add(New NewGlobalConstant.Galaxy("ZeroTaxType", 4))
            vchData.GridInfo(GridRowIndex).TaxType = 4
        ElseIf STypes.TaxType = 2 Or STypes.TaxType = 1 Then
            ' The cell text must equal one of the five labels exactly. Exempt maps to 0, Zero
            ' Rated to 1, Nil Rated to 2, Non GST to 3 and Taxable to 4. Any other text adds no
            ' ZeroTaxType column and leaves GridInfo TaxType unchanged.
            If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxType).Value = "Exempt" Then
                lstvariable.Add(New NewGlobalConstant.Galaxy("ZeroTaxType", 0))
                vchData.GridInfo(GridRowIndex).TaxType = 0
            ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxType).Value = "Zero Rated" Then
                lstvariable.Add(New NewGlobalConstant.Galaxy("ZeroTaxType", 1))
                vchData.GridInfo(GridRowIndex).TaxType = 1
            ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxType).Value = "Nil Rated" Then
                lstvariable.Add(New NewGlobalConstant.Galaxy("ZeroTaxType", 2))
                vchData.GridInfo(GridRowIndex).TaxType = 2
            ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxType).Value = "Non GST" Then
                lstvariable.Add(New NewGlobalConstant.Galaxy("ZeroTaxType", 3))
                vchData.GridInfo(GridRowIndex).TaxType = 3
            ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxType).Value = "Taxable" Then
                lstvariable.Add(New NewGlobalConstant.Galaxy("ZeroTaxType", 4))
                vchData.GridInfo(GridRowIndex).TaxType = 4
            End If
        ElseIf STypes.TaxType = 3 Then
            lstvariable.Add(New NewGlobalConstant.Galaxy("ZeroTaxType", 0))
            vchData.GridInfo(GridRowIndex).TaxType = 0
        ElseIf STypes.TaxType = 4 Then
            lstvariable.Add(New NewGlobalConstant.Galaxy("ZeroTaxType", 3))
            vchData.GridInfo(GridRowIndex).TaxType = 3
        ElseIf STypes.TaxType = 5 Then
            lstvariable.Add(New NewGlobalConstant.Galaxy("ZeroTaxType", 5))
            vchData.GridInfo(GridRowIndex).TaxType = 5
        ElseIf STypes.TaxType = 5 Then
            lstvariable.Add(New NewGlobalConstant.Galaxy("ZeroTaxType", 6))
            vchData.GridInfo(GridRowIndex).TaxType = 6
        ElseIf STypes.TaxType = 6 Then
            lstvariable.Add(New NewGlobalConstant.Galaxy("ZeroTaxType", 1))
            vchData.GridInfo(GridRowIndex).TaxType = 1
        ElseIf STypes.TaxType = 7 Then
            lstvariable.Add(New NewGlobalConstant.Galaxy("ZeroTaxType", 2))
            vchData.GridInfo(GridRowIndex).TaxType = 2
        Else
            lstvariable.Add(New NewGlobalConstant.Galaxy("ZeroTaxType", 0))
            vchData.GridInfo(GridRowIndex).TaxType = 0
        End If
        ' CompState is always 0. The company state is stored only as a code looked up from
        ' CompanyInfoIxdatix.State.
        lstvariable.Add(New NewGlobalConstant.Galaxy("CompState", 0))
        lstvariable.Add(New NewGlobalConstant.Galaxy("CompStateCode", C_MS.MasterName2Code(CompanyInfoIxdatix.State.ToString, 56, 0)))
        lstvariable.Add(New NewGlobalConstant.Galaxy("GSTRepBasis", 0))
        lstvariable.Add(New NewGlobalConstant.Galaxy("TypeOfDealear", 0)) '13/10/2017 0 Represents Composition Supplies,1 Represent blank/regular/composition purchase
        lstvariable.Add(New NewGlobalConstant.Galaxy("RefNo", 0)) '20Oct2017,1-HSN,2-Supplier Invoice,3-Payment Advice

        ' Region 1 fills the IGST rate columns and zeroes CGST and SGST. Region 0 does the
        ' reverse. TaxRate always comes from the original IGST category cell. Any other Region
        ' value adds none of these rate columns.
        If STypes.Region = 1 Then
            lstvariable.Add(New NewGlobalConstant.Galaxy("TaxRate", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_OrginalTaxCategory_IGST).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("IGSTPer", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("CGSTPer", 0))
            lstvariable.Add(New NewGlobalConstant.Galaxy("SGSTPer", 0))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ItemIGSTPer", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ItemCGSTPer", 0))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ItemSGSTPer", 0))
        ElseIf STypes.Region = 0 Then
            lstvariable.Add(New NewGlobalConstant.Galaxy("TaxRate", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_OrginalTaxCategory_IGST).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("IGSTPer", 0))
            lstvariable.Add(New NewGlobalConstant.Galaxy("CGSTPer", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("SGSTPer", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value, 0)))

            lstvariable.Add(New NewGlobalConstant.Galaxy("ItemIGSTPer", 0))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ItemCGSTPer", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ItemSGSTPer", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value, 0)))
        End If
        ' TaxType 2 with neither tax-inclusive nor MRP calculation: the taxable value is the
        ' amount-before-tax cell, stored as both TaxAmt and ActualAmt. The tax and cess amounts
        ' are copied from the grid unchanged.
        If STypes.TaxType = 2 And (Not STypes.TaxInclu And Not STypes.CalMRP) Then
            lstvariable.Add(New NewGlobalConstant.Galaxy("TaxAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ActualAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("IGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("CGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("SGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value, 0)))

            lstvariable.Add(New NewGlobalConstant.Galaxy("Surcharge", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("SurchargeAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value, 0)))

            lstvariable.Add(New NewGlobalConstant.Galaxy("ACessRate", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ACessAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value, 0)))

        ElseIf STypes.TaxType = 2 And (STypes.TaxInclu And Not STypes.CalMRP) Then
            If STypes.Region = 1 Then
                lstvariable.Add(New NewGlobalConstant.Galaxy("TaxAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))
                lstvariable.Add(New NewGlobalConstant.Galaxy("ActualAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))
            ElseIf STypes.Region = 0 Then
                ' Region 0 subtracts SGST and CGST instead of IGST. For example, 1180 - (90 + 90 +
                ' 0 + 0) = 1000.
                lstvariable.Add(New NewGlobalConstant.Galaxy("TaxAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))
                lstvariable.Add(New NewGlobalConstant.Galaxy("ActualAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))

            End If

            lstvariable.Add(New NewGlobalConstant.Galaxy("IGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("CGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("SGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value, 0)))


            lstvariable.Add(New NewGlobalConstant.Galaxy("Surcharge", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("SurchargeAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value, 0)))

            lstvariable.Add(New NewGlobalConstant.Galaxy("ACessRate", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ACessAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value, 0)))

        ElseIf STypes.TaxType = 2 And (Not STypes.TaxInclu And STypes.CalMRP And STypes.TaxMRPMode = 0) Then
            Dim A As Double
            A = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value
            If STypes.Region = 1 Then
                lstvariable.Add(New NewGlobalConstant.Galaxy("TaxAmt", KP_DoubleValue(A - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))
                lstvariable.Add(New NewGlobalConstant.Galaxy("ActualAmt", KP_DoubleValue(A - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))

            ElseIf STypes.Region = 0 Then
                lstvariable.Add(New NewGlobalConstant.Galaxy("TaxAmt", KP_DoubleValue(A - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))
                lstvariable.Add(New NewGlobalConstant.Galaxy("ActualAmt", KP_DoubleValue(A - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))
            End If
            lstvariable.Add(New NewGlobalConstant.Galaxy("IGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("CGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("SGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value, 0)))


            lstvariable.Add(New NewGlobalConstant.Galaxy("Surcharge", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("SurchargeAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ACessRate", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ACessAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value, 0)))

            'MRP In One Figure Tax Include
        ElseIf STypes.TaxType = 2 And (Not STypes.TaxInclu And STypes.CalMRP And STypes.TaxMRPMode = 1) Then
            Dim A As Double
            A = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value
            lstvariable.Add(New NewGlobalConstant.Galaxy("TaxAmt", KP_DoubleValue(A, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ActualAmt", KP_DoubleValue(A, 0)))

            lstvariable.Add(New NewGlobalConstant.Galaxy("IGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("CGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("SGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value, 0)))

            lstvariable.Add(New NewGlobalConstant.Galaxy("Surcharge", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("SurchargeAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ACessRate", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ACessAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value, 0)))
            'MRP In One Figure Tax Include
        ElseIf STypes.TaxType = 2 And (STypes.TaxInclu And STypes.CalMRP And STypes.TaxMRPMode = 1) Then
            Dim A As Double
            A = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value
            lstvariable.Add(New NewGlobalConstant.Galaxy("TaxAmt", KP_DoubleValue(A, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ActualAmt", KP_DoubleValue(A, 0)))

            lstvariable.Add(New NewGlobalConstant.Galaxy("IGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("CGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("SGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value, 0)))

            lstvariable.Add(New NewGlobalConstant.Galaxy("Surcharge", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("SurchargeAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ACessRate", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ACessAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value, 0)))
            'MRP In One Figure Tax Include
        ElseIf STypes.TaxType = 2 And (STypes.TaxInclu And STypes.CalMRP And STypes.TaxMRPMode = 0) Then
            Dim A As Double
            A = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value
            If STypes.Region = 1 Then
                lstvariable.Add(New NewGlobalConstant.Galaxy("TaxAmt", KP_DoubleValue(A - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))
                lstvariable.Add(New NewGlobalConstant.Galaxy("ActualAmt", KP_DoubleValue(A - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))

            ElseIf STypes.Region = 0 Then
                lstvariable.Add(New NewGlobalConstant.Galaxy("TaxAmt", KP_DoubleValue(A - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))
                lstvariable.Add(New NewGlobalConstant.Galaxy("ActualAmt", KP_DoubleValue(A - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))

            End If

            lstvariable.Add(New NewGlobalConstant.Galaxy("IGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("CGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("SGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value, 0)))


            lstvariable.Add(New NewGlobalConstant.Galaxy("Surcharge", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("SurchargeAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ACessRate", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("ACessAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value, 0)))

        Else
            ' Every other case lands here. That includes tax types other than 2, and type 2 with
            ' MRP calculation on but TaxMRPMode neither 0 nor 1. The net amount is stored
            ' unchanged as ActualAmt, CM1, CM2 and TaxAmt, and all GST amounts are zero.
            lstvariable.Add(New NewGlobalConstant.Galaxy("ActualAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value, 0)))

            lstvariable.Add(New NewGlobalConstant.Galaxy("CM1", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value, 0)))
            lstvariable.Add(New NewGlobalConstant.Galaxy("CM2", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value, 0)))

            lstvariable.Add(New NewGlobalConstant.Galaxy("TaxAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value, 0)))

            lstvariable.Add(New NewGlobalConstant.Galaxy("IGSTAmt", 0))
            lstvariable.Add(New NewGlobalConstant.Galaxy("CGSTAmt", 0))
            lstvariable.Add(New NewGlobalConstant.Galaxy("SGSTAmt", 0))

            ' Tax type 1 that is not tax-inclusive keeps the cess and additional-cess rates, but
            ' their amounts are still zero. All other cases here zero both the rates and the
            ' amounts.
            If STypes.TaxType = 1 And Not STypes.TaxInclu Then
                lstvariable.Add(New NewGlobalConstant.Galaxy("Surcharge", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value, 0)))
                lstvariable.Add(New NewGlobalConstant.Galaxy("SurchargeAmt", 0))
                lstvariable.Add(New NewGlobalConstant.Galaxy("ACessRate", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value, 0)))
                lstvariable.Add(New NewGlobalConstant.Galaxy("ACessAmt", 0))
            Else
                lstvariable.Add(New NewGlobalConstant.Galaxy("Surcharge", 0))
                lstvariable.Add(New NewGlobalConstant.Galaxy("SurchargeAmt", 0))
                lstvariable.Add(New NewGlobalConstant.Galaxy("ACessRate", 0))
                lstvariable.Add(New NewGlobalConstant.Galaxy("ACessAmt", 0))
            End If

        End If

        ' The SET clause is built from the pairs in list order and separated by commas, giving
        ' "UPDATE GSTSummary set col1 = v1,col2 = v2 ...". Each value goes in exactly as it was
        ' added to lstvariable.
        strGstSummaryQuery = ""
        strGstSummaryQuery += "UPDATE GSTSummary set "
        For mainIndex = 0 To lstvariable.Count - 1
            If mainIndex > 0 Then
                strGstSummaryQuery += ","
            End If
            strGstSummaryQuery += lstvariable(mainIndex).ColumnName & " = " & lstvariable(mainIndex).ColumnValue
        Next
        ' The WHERE clause uses the same SrNo and FormID key as the lookup and skeleton insert
        ' above, so exactly the row for this grid line is changed.
        strGstSummaryQuery += " where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strGstSummaryQuery, 1)
        ' Runs after the UPDATE so that the reload reads the values just written for this row.
        LoadListGstDetails()
    End Sub
#End Region
End Class
