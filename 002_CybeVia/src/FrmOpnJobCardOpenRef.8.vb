' Inserts one row into VchItemRef for the grid row whose index is passed to SaveZeroRef. It first
' takes a RefCode from GetMaxRefcode and stores it in the form-level Refcode field, which other
' code in the class can read after the call. It then builds an ordered list of column-name/value
' pairs from fixed constants, the form's date box and the cells of that row, turning displayed
' master names into codes through C_MS.MasterName2Code. Finally the list is joined into an INSERT
' statement and run through C_EQ.RunSqlQueryExecute.
Imports System.Windows.Forms
Imports System.Math
Imports System.Management

Partial Public Class FrmOpnJobCardOpenRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' To Save Zero Reference in Dummy VchItemRef From Process InputRef
    ''' </summary>
    Private Sub SaveZeroRef(ByVal ik As Integer)
        ' i indexes the pair list in both joining loops; sqlcolumns accumulates the whole
        ' statement text.
        Dim i As Integer
        Dim sqlcolumns As String
        ' The order of this list fixes both the column list and the values list, so each Add keeps
        ' a name next to its own value; inserting or removing an entry stays aligned
        ' automatically.
        Dim galaxy As New List(Of NewGlobalConstant.Galaxy)


        Refcode = 1
        ' The value from GetMaxRefcode replaces the preceding assignment, and the field keeps it
        ' once the method returns.
        Refcode = GetMaxRefcode()
        galaxy.Add(New NewGlobalConstant.Galaxy("RefCode", KP_DoubleValue(Refcode, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("RecType", KP_DoubleValue(50, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("AdjRecType", KP_DoubleValue(50, 0)))

        galaxy.Add(New NewGlobalConstant.Galaxy("ItemSrNo", KP_DoubleValue(1, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("Method", KP_DoubleValue(1, 0)))
        ' The voucher fields are constants here (code 0, empty number, type 1300) rather than
        ' values read from a saved voucher.
        galaxy.Add(New NewGlobalConstant.Galaxy("VchCode", KP_DoubleValue(0, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("VchNo", KP_StringValue("")))
        galaxy.Add(New NewGlobalConstant.Galaxy("VchType", KP_DoubleValue(1300, 0)))
        ' Party, item, MC and bin cells hold names, and MasterName2Code maps each to its code; the
        ' second argument selects which master list is searched.
        galaxy.Add(New NewGlobalConstant.Galaxy("PartyCode", KP_DoubleValue(C_MS.MasterName2Code(KpGridW1.Grid.Rows(ik).Cells(GrdTag_Party).Value, 2, 0), 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("ItemCode", KP_DoubleValue(C_MS.MasterName2Code(KpGridW1.Grid.Rows(ik).Cells(GrdTag_ItemName).Value, 6, 0), 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("MCCode", KP_DoubleValue(C_MS.MasterName2Code(KpGridW1.Grid.Rows(ik).Cells(GrdTag_MC).Value, 11, 0), 0)))

        galaxy.Add(New NewGlobalConstant.Galaxy("BinCode", KP_DoubleValue(C_MS.MasterName2Code(KpGridW1.Grid.Rows(ik).Cells(GrdTag_Bin).Value, 130, 0), 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("RefGrp", KP_DoubleValue(0, 0)))
        ' SrNo is one-based: the first grid row (ik = 0) is stored with SrNo 1, the fourth (ik =
        ' 3) with SrNo 4.
        galaxy.Add(New NewGlobalConstant.Galaxy("SrNo", KP_DoubleValue(ik + 1, 0)))
        ' Dated, MfgDate and OpnDated all come from txtDate1, so every row saved with the same
        ' form date shares all three dates.
        galaxy.Add(New NewGlobalConstant.Galaxy("Dated", KP_DateQry(txtDate1.TextBox1.Text, 0)))


        galaxy.Add(New NewGlobalConstant.Galaxy("DueDate", KP_DateQry(KpGridW1.Grid.Rows(ik).Cells(GrdTag_DueDate).Value, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("RefNo", KP_StringValue(KpGridW1.Grid.Rows(ik).Cells(GrdTag_RefNo).Value)))
        galaxy.Add(New NewGlobalConstant.Galaxy("Para1", KP_StringValue(KpGridW1.Grid.Rows(ik).Cells(GrdTag_Param1).Value)))
        galaxy.Add(New NewGlobalConstant.Galaxy("Para2", KP_StringValue(KpGridW1.Grid.Rows(ik).Cells(GrdTag_Param2).Value)))
        galaxy.Add(New NewGlobalConstant.Galaxy("Para3", KP_StringValue(KpGridW1.Grid.Rows(ik).Cells(GrdTag_Param3).Value)))
        galaxy.Add(New NewGlobalConstant.Galaxy("Para4", KP_StringValue(KpGridW1.Grid.Rows(ik).Cells(GrdTag_Param4).Value)))
        galaxy.Add(New NewGlobalConstant.Galaxy("Para5", KP_StringValue(KpGridW1.Grid.Rows(ik).Cells(GrdTag_Param5).Value)))
        ' Quantities and amount are read straight from row ik's cells through KP_DoubleValue.
        galaxy.Add(New NewGlobalConstant.Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(ik).Cells(GrdTag_MQ).Value, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(ik).Cells(GrdTag_AQ).Value, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(ik).Cells(GrdTag_SQ).Value, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(KpGridW1.Grid.Rows(ik).Cells(GrdTag_Amt).Value, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("MfgDate", KP_DateQry(txtDate1.TextBox1.Text, 0)))


        galaxy.Add(New NewGlobalConstant.Galaxy("Narration", KP_StringValue("")))
        galaxy.Add(New NewGlobalConstant.Galaxy("OpenVch", KP_DoubleValue(0, 0)))    'this is a onpening voucher 0  otherwise for opening 1

        ' Each Min/Max pair receives the row's own quantity, so the range is a single point: a
        ' main quantity of 10 gives MinMainQty = MaxMainQty = 10.
        galaxy.Add(New NewGlobalConstant.Galaxy("MinMainQty", KP_DoubleValue(KpGridW1.Grid.Rows(ik).Cells(GrdTag_MQ).Value, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("MaxMainQty", KP_DoubleValue(KpGridW1.Grid.Rows(ik).Cells(GrdTag_MQ).Value, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("MinAltQty", KP_DoubleValue(KpGridW1.Grid.Rows(ik).Cells(GrdTag_AQ).Value, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("MaxAltQty", KP_DoubleValue(KpGridW1.Grid.Rows(ik).Cells(GrdTag_AQ).Value, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("MinSubQty", KP_DoubleValue(KpGridW1.Grid.Rows(ik).Cells(GrdTag_SQ).Value, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("MaxSubQty", KP_DoubleValue(KpGridW1.Grid.Rows(ik).Cells(GrdTag_SQ).Value, 0)))
        ' The party and item filter fields and the price bounds below are fixed at zero for every
        ' row.
        galaxy.Add(New NewGlobalConstant.Galaxy("OpenPartyType", KP_DoubleValue(0, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("OpenPartyAppOn", KP_DoubleValue(0, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("OpenPartyGrp", KP_DoubleValue(0, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("OpenItemType", KP_DoubleValue(0, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("OpenItemAppOn", KP_DoubleValue(0, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("OpenItemGrp", KP_DoubleValue(0, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("MinMainPrice", KP_DoubleValue(0, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("MaxMainPrice", KP_DoubleValue(0, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("MinAltPrice", KP_DoubleValue(0, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("MaxAltPrice", KP_DoubleValue(0, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("MinSubPrice", KP_DoubleValue(0, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("MaxSubPrice", KP_DoubleValue(0, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("OpnDated", KP_DateQry(txtDate1.TextBox1.Text, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("ParaItemSrno", KP_DoubleValue(0, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("MarkupPrice", KP_DoubleValue(0, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("QtyType", KP_DoubleValue(0, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("AppliedOn", KP_DoubleValue(0, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("PercentValue", KP_DoubleValue(0, 0)))

        galaxy.Add(New NewGlobalConstant.Galaxy("V1", KP_DoubleValue(0, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("v2", KP_DoubleValue(0, 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("v3", KP_DoubleValue(0, 0)))
        ' v4 is the only numeric v-column with a looked-up value, holding the code of the row's
        ' Process cell; the other v-columns are zero.
        galaxy.Add(New NewGlobalConstant.Galaxy("v4", KP_DoubleValue(C_MS.MasterName2Code(KpGridW1.Grid.Rows(ik).Cells(GrdTag_Process).Value, 206, 0), 0)))
        galaxy.Add(New NewGlobalConstant.Galaxy("v5", KP_DoubleValue(0, 0)))

        galaxy.Add(New NewGlobalConstant.Galaxy("v6", KP_DoubleValue(0, 0)))
        ' T1, T2, T3 and T5 carry the row's BCN, lot number, track id and job card number as text;
        ' T4 is always empty.
        galaxy.Add(New NewGlobalConstant.Galaxy("T1", KP_StringValue(KpGridW1.Grid.Rows(ik).Cells(GrdTag_BCN).Value)))
        galaxy.Add(New NewGlobalConstant.Galaxy("T2", KP_StringValue(KpGridW1.Grid.Rows(ik).Cells(GrdTag_LotNo).Value)))
        galaxy.Add(New NewGlobalConstant.Galaxy("T3", KP_StringValue(KpGridW1.Grid.Rows(ik).Cells(GrdTag_TrackId).Value)))
        galaxy.Add(New NewGlobalConstant.Galaxy("T4", KP_StringValue("")))
        galaxy.Add(New NewGlobalConstant.Galaxy("T5", KP_StringValue(KpGridW1.Grid.Rows(ik).Cells(GrdTag_JobCardNo).Value)))
        galaxy.Add(New NewGlobalConstant.Galaxy("NepaliDate", KP_StringValue("")))
        galaxy.Add(New NewGlobalConstant.Galaxy("NepaliFY", KP_StringValue("")))




        ' The first loop joins the column names and the second joins the values, each placing a
        ' comma before every entry except the first; entries A, B, C become "A,B,C".
        sqlcolumns = " INSERT INTO VchItemRef ("
        For i = 0 To galaxy.Count - 1
            If i > 0 Then
                sqlcolumns = sqlcolumns & ","
            End If
            sqlcolumns = sqlcolumns + galaxy(i).ColumnName
        Next
        sqlcolumns = sqlcolumns & ") values ( "
        For i = 0 To galaxy.Count - 1
            If i > 0 Then
                sqlcolumns = sqlcolumns & ","
            End If
            ' ColumnValue is pasted into the statement text unchanged, so the KP_ helpers must
            ' already return it in SQL literal form, with any quoting included.
            sqlcolumns = sqlcolumns + galaxy(i).ColumnValue
        Next
        sqlcolumns = sqlcolumns & " )"

        ' The statement covers exactly one row, so calling this once per grid row inserts one
        ' VchItemRef record per row.
        C_EQ.RunSqlQueryExecute(sqlcolumns, 1, 0, "")
    End Sub

End Class
