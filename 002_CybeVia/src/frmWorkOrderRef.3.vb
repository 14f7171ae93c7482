' Reloads the saved reference rows of one item line from the VchItemRef table into the form's
' grid, then calls RecalculateGrid. A long If/ElseIf chain picks the query from RecTypeID, Vchtype
' and MIRecType, and the first branch that matches wins. Rows for the same item but a different
' line are skipped while reading. When GenerateInputRef is set, a second query per row fetches the
' matching input-side reference code. Stored codes for parameters, worker and machine are shown as
' names, and quantities use the configured decimal places.
Imports ADODB
Imports GALRAZO
Imports System.Math
Imports BarcodeLib
Imports System.Data.SqlClient
Partial Public Class frmWorkOrderRef
    Inherits System.Windows.Forms.Form

#Region "Grid Column Index"

#End Region
    ''' <summary>
    ''' Reloads the saved reference lines of this line (ItemGridSrno) into KpGridW1, one grid row per
    ''' VchItemRef row in SrNo order. No rows are added here, so the grid must already hold at least
    ''' as many rows as the line has references.
    ''' </summary>
    Private Sub LoadGridBinModify()
        Dim i As Int32
        Dim RSSTAX As New ADODB.Recordset, RSSTAXTMP As ADODB.Recordset
        Dim Str As String
        ' Doubles any single quote so a FormID containing one still forms a valid SQL string
        ' literal inside the concatenated queries below.
        Dim SqlFormID As String = Replace(FormID, "'", "''")

        ' Branch order matters: an item-wise, MRP, production or opening RecTypeID takes this
        ' branch whatever Vchtype is. Most branches build the same filter on FormID, ItemCode,
        ' RecType and the KhataMain method, sorted by SrNo.
        If RecTypeID = GlobalConstant.Enum_RefType.ItemWise Or RecTypeID = GlobalConstant.Enum_RefType.ItemWiseROG Or RecTypeID = GlobalConstant.Enum_RefType.ItemWiseBill Or RecTypeID = GlobalConstant.Enum_RefType.ItemWiseCN Or RecTypeID = GlobalConstant.Enum_RefType.MRP Or RecTypeID = GlobalConstant.Enum_RefType.Production Or RecTypeID = GlobalConstant.Enum_RefType.ItemWiseOpening Or RecTypeID = GlobalConstant.Enum_RefType.ProductionPlan Then
            str = "SELECT *  FROM VchItemRef where   FormID='" & SqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = " & GlobalConstant.Enum_RefMethod.KhataMain & " order by SrNo "
        ElseIf Vchtype = GlobalConstant.Enum_VchType.Issue Or Vchtype = GlobalConstant.Enum_VchType.RECEIPT Then
            str = "SELECT *  FROM VchItemRef where   FormID='" & SqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = " & GlobalConstant.Enum_RefMethod.KhataMain & " order by SrNo "
        ElseIf Vchtype = GlobalConstant.Enum_VchType.MIIssue And MIRecType = GlobalConstant.Enum_RefType.ItemWiseBill Then
            str = "SELECT *  FROM VchItemRef where FormID='" & SqlFormID & "' and  ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = " & GlobalConstant.Enum_RefMethod.KhataMain & " order by SrNo "
        ElseIf Vchtype = GlobalConstant.Enum_VchType.MiReceipt And MIRecType = GlobalConstant.Enum_RefType.ItemWiseCN Then
            str = "SELECT *  FROM VchItemRef where FormID='" & SqlFormID & "' and  ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = " & GlobalConstant.Enum_RefMethod.KhataMain & " order by SrNo "
        ElseIf (Vchtype = GlobalConstant.Enum_VchType.MIIssue Or Vchtype = GlobalConstant.Enum_VchType.MiReceipt) And MIRecType <> 0 Then
            str = "SELECT *  FROM VchItemRef where FormID='" & SqlFormID & "' and  ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = " & GlobalConstant.Enum_RefMethod.KhataMain & " order by SrNo "
        ElseIf Vchtype = GlobalConstant.Enum_VchType.SalesOrder Or Vchtype = GlobalConstant.Enum_VchType.PurchaseOrder Or Vchtype = GlobalConstant.Enum_VchType.RecurringVoucher Then
            str = "SELECT *  FROM VchItemRef where FormID='" & SqlFormID & "' and  ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = " & GlobalConstant.Enum_RefMethod.KhataMain & " order by SrNo "
        ElseIf Vchtype = GlobalConstant.Enum_VchType.MIIssue And MIRecType = 0 Then
            str = "SELECT *  FROM VchItemRef where  FormID='" & SqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = " & GlobalConstant.Enum_RefMethod.KhataMain & " order by SrNo "

        ElseIf Vchtype = GlobalConstant.Enum_VchType.MiReceipt And MIRecType = 0 Then
            str = "SELECT *  FROM VchItemRef where  FormID='" & SqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = " & GlobalConstant.Enum_RefMethod.KhataMain & " order by SrNo "
        ElseIf Vchtype = GlobalConstant.Enum_VchType.MIIssue Then
            ' Differs from the general filter by also requiring the stored vchtype to be MIIssue.
            str = "SELECT *  FROM VchItemRef where  FormID='" & SqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = " & GlobalConstant.Enum_RefMethod.KhataMain & " and vchtype = " & GlobalConstant.Enum_VchType.MIIssue & " order by SrNo "

        ElseIf Vchtype = GlobalConstant.Enum_VchType.MiReceipt Then
            ' Differs from the general filter by also requiring the stored vchtype to be
            ' MiReceipt.
            str = "SELECT *  FROM VchItemRef where FormID='" & SqlFormID & "' and  ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = " & GlobalConstant.Enum_RefMethod.KhataMain & " and vchtype = " & GlobalConstant.Enum_VchType.MiReceipt & " order by SrNo "
        ElseIf Vchtype = GlobalConstant.Enum_VchType.JobChallan Then
            str = "SELECT *  FROM VchItemRef where  FormID='" & SqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = " & GlobalConstant.Enum_RefMethod.KhataMain & " order by SrNo "
        ElseIf Vchtype = GlobalConstant.Enum_VchType.JobReceipt Then
            ' Job receipts narrow the rows further by party, process (v4), machine code, working
            ' area (v5) and mode (v6). Rows flagged T3='1' are left out, while rows whose T3 is
            ' Null are kept; the flagged rows are the ones read back later by the input-reference
            ' lookup.
            Str = "SELECT *  FROM VchItemRef where FormID='" & SqlFormID & "' and   ( T3<>'1' Or T3 Is Null)  and  ItemCode =  " & ItemMasterCode & " and  PartyCode = " & PartyCode & " and   RecType = " & RecTypeID & " and Method = " & GlobalConstant.Enum_RefMethod.KhataMain & " and v4 = " & ProcessCode & "   and McCode=" & MCCode & "  and v5 = " & WorkingArea & "  and v6 = " & ModeType & " order by SrNo "
        Else
            str = "SELECT *  FROM VchItemRef where  FormID='" & SqlFormID & "' and ItemCode =  " & ItemMasterCode & " and RecType = " & RecTypeID & " and Method = " & GlobalConstant.Enum_RefMethod.KhataMain & " order by SrNo "
        End If

        ' Created before the loop so the State check after the loop works even when no input
        ' lookup ever ran.
        RSSTAXTMP = New ADODB.Recordset
        ' Grid row index; it only moves for rows that belong to this line.
        i = 0
        RSSTAX = C_EQ.RunTmpSqlQueryExecute(str, 1)

        Do While RSSTAX.EOF <> True
            ' Another line of the same item keeps its own references.
            If Val(RSSTAX("ItemSrno").Value & "") <> ItemGridSrno Then RSSTAX.MoveNext() : Continue Do
            ' Because i advances only for kept rows, the grid fills from row 0 with no gaps. For
            ' example, rows with ItemSrno 1, 2, 1 and ItemGridSrno = 1 land in grid rows 0 and 1.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefCode).Value = RSSTAX("RefCode").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value = RSSTAX("ItemSrno").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefNo).Value = RSSTAX("RefNo").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ParaSrno).Value = RSSTAX("ParaItemSrno").Value
            ' Looks up the T3='1' row with the same SrNo, item, party, process and mode to show
            ' its RefCode as the input reference. Unlike the job-receipt query, this lookup does
            ' not filter on McCode or v5.
            If GenerateInputRef = True And Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_RefCode).Value) > 0 Then
                str = "SELECT RefCode " & _
                 " FROM VchItemRef where  FormID='" & SqlFormID & "' and  T3='1' and SrNo=" & RSSTAX("Srno").Value & "  and   ItemCode =  " & ItemMasterCode & " and  PartyCode = " & PartyCode & " and   RecType = " & RecTypeID & " and Method = " & GlobalConstant.Enum_RefMethod.KhataMain & " and v4 = " & ProcessCode & "     and v6 = " & ModeType & " order by SrNo "
                ' The same recordset object is reused for every row, so one left open by the
                ' previous row is closed first.
                If RSSTAXTMP.State = 1 Then RSSTAXTMP.Close()
                RSSTAXTMP.CursorLocation = CursorLocationEnum.adUseClient
                RSSTAXTMP = C_EQ.RunTmpSqlQueryReturn(str, 1)
                ' When no flagged row matches, the Input_RefCode cell is left as it was and is not
                ' cleared.
                If RSSTAXTMP.RecordCount > 0 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Input_RefCode).Value = RSSTAXTMP("RefCode").Value
                End If
            End If
            ' Main, alternate and sub quantities are each rounded to their own decimal setting
            ' from ConfInventoryVij.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(RSSTAX("MainQty").Value, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(RSSTAX("AltQty").Value, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(RSSTAX("SubQty").Value, ConfInventoryVij.SubUnitDecimal)
            ' Para1 to Para5 hold parameter master codes, and the grid shows their names instead.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(RSSTAX("Para1").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(RSSTAX("Para2").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(RSSTAX("Para3").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(RSSTAX("Para4").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(RSSTAX("Para5").Value)
            ' The due date is shown as day-month-year, for example 05-03-2024.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Date).Value = Format(RSSTAX("DueDate").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Itemcode).Value = RSSTAX("ItemCode").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MCCode).Value = RSSTAX("MCCode").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_BinCode).Value = RSSTAX("BinCode").Value

            ' The wastage value is kept in the generic V1 column and always shown with 2 decimals.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Wastage).Value = KPCurrencyFormat(RSSTAX("V1").Value, 2)
            ' V2 and V3 hold master codes for the worker and the machine, and the grid shows their
            ' names.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Worker).Value = C_MS.MasterCode2Name(RSSTAX("V2").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Machine).Value = C_MS.MasterCode2Name(RSSTAX("V3").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TrackingNo).Value = RSSTAX("T1").Value

            ' Reached only for rows of this line, keeping i equal to the number of grid rows
            ' filled so far.
            i = i + 1
            RSSTAX.MoveNext()
        Loop
        RSSTAX.Close()
        ' Closed only if a lookup left it open; when no lookup ran, the state check skips it.
        If RSSTAXTMP.State = 1 Then RSSTAXTMP.Close()
        ' Called once after the loop, so it sees every loaded row rather than a partly filled
        ' grid.
        RecalculateGrid()
    End Sub

End Class
