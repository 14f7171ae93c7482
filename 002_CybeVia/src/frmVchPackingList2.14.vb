' Writes packing-list grid lines into the working tran2 table and lists the job cards still open
' for packing. UpdateRowSetting hands a line to UpdateRowSetting_FromGrid, which makes sure a
' tran2 row keyed by FormID and the grid index exists and then rewrites all of its fields through
' RunTmp. LoadJobCardRef rebuilds PenJobRefList from vchitemref for the process named in
' txtJobProcess.
Partial Public Class frmVchPackingList2
    Private Sub UpdateRowSetting(ByVal GridRowIndex As Integer, Optional ByVal GridColIndex As Integer = 0)
        ' ItemTaxCat is always passed as 0 from here.
        UpdateRowSetting_FromGrid(GridRowIndex, GridColIndex, 0)
    End Sub

    ' A grid line into its working tran2 row (SrNo = grid index), in the fields the load reads back
    ' (frmVchPackingList2.4/.9): packed quantities/units in DisAmt1-5 and Markamt1, gross weight and value
    ' in Markamt2/3, packing no. in HSNCode, marka in ItemPriceCategory, remarks in ItemAlias; its descriptions (Desc1-20) as its description box or the voucher's load left them.
    Private Sub UpdateRowSetting_FromGrid(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer, ByVal ItemTaxCat As Long)
        Dim R As DataGridViewRow = KpGridW1.Grid.Rows(GridRowIndex)
        ' A line with no item name writes nothing, so any tran2 row it had keeps its old values;
        ' an empty cell (Nothing) also has length 0.
        If Len(R.Cells(GrdTag_ItemName).Value) = 0 Then Exit Sub
        Dim U As Func(Of Integer, Long) = Function(c) C_MS.MasterName2Code(R.Cells(c).Value & "", 8, 0)
        ' Thousands commas are dropped before Val, so "1,250.50" is stored as 1250.5.
        Dim N As Func(Of Integer, Double) = Function(c) Val(Replace(R.Cells(c).Value & "", ",", ""))
        Dim T As Func(Of Integer, String) = Function(c) R.Cells(c).Value & ""
        ' D reads description k of this grid index, so tmpUdtVchInfo needs an entry for every
        ' written line with at least 20 descriptions.
        Dim D As Func(Of Integer, String) = Function(k) tmpUdtVchInfo(GridRowIndex).ItemDesc(k).DesciptionValue & ""
        Dim Main As String = T(GrdTag_MainUnit), Alt As String = T(GrdTag_AltUnit), Subu As String = T(GrdTag_SubUnit)
        ' With main unit Kg and alt unit Bag, "Kg/Bag" stores 1; "Bag/Kg" or any other text stores
        ' 0.
        Dim TypeAU As Integer = If(T(GrdTag_ConFTypeAU) = Main & "/" & Alt, 1, 0)
        ' The stored type is the text's position among Sub/Alt, Alt/Sub, Sub/Main and Main/Sub, so
        ' with main Kg, alt Bag and sub Pc, "Pc/Kg" gives 2.
        Dim TypeSU As Integer = Array.IndexOf(New String() {Subu & "/" & Alt, Alt & "/" & Subu, Subu & "/" & Main, Main & "/" & Subu}, T(GrdTag_ConFTypeSU))
        ' Text matching none of the four (IndexOf gives -1) is stored as 0, the same as Sub/Alt.
        If TypeSU < 0 Then TypeSU = 0
        ' The update only changes an existing row, so the row is created first.
        If RunTmp("Select SrNo From tran2 where FormID = ? and SrNo = " & GridRowIndex, FormID).EOF Then RunTmp("Insert into tran2 (FormID, SrNo) Values (?, " & GridRowIndex & ")", FormID)
        ' The ? values bind in order: item name, voucher number, packing number, marka, remarks,
        ' Desc1-20, and then FormID for the where clause. A new ? field needs its value inserted
        ' at the same place.
        RunTmp("Update tran2 set SeriesCode = " & vchData.SeriesCode & ", TranType = " & InventryVchtype & ", ItemCode = " & C_MS.MasterName2Code(T(GrdTag_ItemName), 6, 0) & ", ItemName = ?, VchDate = " & C_MS.getLongDate(vchData.VchDate) & ", Vchno = ?, " &
            "MainQty = " & N(GrdTag_MainQty) & ", MainUnit = " & U(GrdTag_MainUnit) & ", AltQty = " & N(GrdTag_AltQty) & ", AltUnit = " & U(GrdTag_AltUnit) & ", SubQty = " & N(GrdTag_SubQty) & ", SubUnit = " & U(GrdTag_SubUnit) & ", " &
            "ConFAU = " & N(GrdTag_ConFAU) & ", ConFTypeAU = " & TypeAU & ", ConFSU = " & N(GrdTag_ConFSU) & ", ConFTypeSU = " & TypeSU & ", HSNCode = ?, ItemPriceCategory = ?, " &
            "DisAmt1 = " & N(GrdTag_PackedQty) & ", DisAmt2 = " & U(GrdTag_PackedUnit) & ", DisAmt3 = " & N(GrdTag_PackedAltQty) & ", DisAmt4 = " & U(GrdTag_PackedAltUnit) & ", DisAmt5 = " & N(GrdTag_PackedSubQty) & ", Markamt1 = " & U(GrdTag_PackedSubUnit) & ", " &
            "Markamt2 = " & N(GrdTag_GrossWeight) & ", Markamt3 = " & N(GrdTag_Value) & ", ItemAlias = ?, Desc1 = ?, Desc2 = ?, Desc3 = ?, Desc4 = ?, Desc5 = ?, Desc6 = ?, Desc7 = ?, Desc8 = ?, Desc9 = ?, Desc10 = ?, " &
            "Desc11 = ?, Desc12 = ?, Desc13 = ?, Desc14 = ?, Desc15 = ?, Desc16 = ?, Desc17 = ?, Desc18 = ?, Desc19 = ?, Desc20 = ? where FormID = ? and SrNo = " & GridRowIndex,
            T(GrdTag_ItemName), vchData.Vchno & "", T(GrdTag_PackingNo), T(GrdTag_Marka), T(GrdTag_Remarks),
            D(0), D(1), D(2), D(3), D(4), D(5), D(6), D(7), D(8), D(9), D(10), D(11), D(12), D(13), D(14), D(15), D(16), D(17), D(18), D(19), FormID)
    End Sub

    ' The job cards of the chosen process still open for packing (the references callJob reads: process v4,
    ' adjrectype 50/35, card number t5), numbers starting with Filter; Tag is refcode;card no.
    Private Sub LoadJobCardRef(ByVal Filter As String)
        PenJobRefList.Items.Clear()
        ' Clearing the columns as well as the items stops the two headers from being added again
        ' on each reload.
        PenJobRefList.Columns.Clear()
        PenJobRefList.View = View.Details
        PenJobRefList.FullRowSelect = True
        PenJobRefList.GridLines = True
        PenJobRefList.Columns.Add("Job Card No.", 200, HorizontalAlignment.Left)
        PenJobRefList.Columns.Add("Pending Qty.", 120, HorizontalAlignment.Right)
        ' Only card numbers whose MainQty sums above zero are listed, and only with a due date up
        ' to the date box. The process name becomes a master code of type 206. The trimmed Filter
        ' is used as a LIKE prefix, so an empty filter lists every open card.
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select refcode, t5, sum(MainQty) as mq From vchitemref where v4 = ? and adjrectype in (50,35) and t5 <> '' and t5 like ? and DueDate <= " &
            KP_DateQry(txtDateNepali.TextDateBefore, 0) & " group by refcode, t5 having sum(MainQty) > 0 order by t5", 1, C_MS.MasterName2Code(txtJobProcess.TextBox1.Text, 206, 0), Trim(Filter) & "%")
        Do While Not Rs.EOF
            Dim Row As New ListViewItem(New String() {Rs.Fields("t5").Value & "", KPQuantityFormat(Val(Rs.Fields("mq").Value & ""), ConfInventoryVij.QtyDecimal)})
            ' Refcode 57 with card number JC-12 gives the tag "57;JC-12".
            Row.Tag = Rs.Fields("refcode").Value & ";" & Rs.Fields("t5").Value
            PenJobRefList.Items.Add(Row)
            Rs.MoveNext()
        Loop
    End Sub

    ' SQL with ? values on the working (temporary) database.
    Private Function RunTmp(ByVal Sql As String, ByVal ParamArray Values() As Object) As ADODB.Recordset
        Return GlobalConstant.KP_Query(Sql, 2, Values)
    End Function
End Class
