' Tests that make their own items and vouchers through the program's voucher save, then open a
' report by its key and date filters and read it back as text. Report gives one string array per
' row, with the column heads first, so a test can find a column by its head text. Vch posts each
' voucher to party 1083 and lets the caller pick the series and the tax. Each test opens the
' shared company before NewItem or Vch writes to it.
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' frmReportLst's sales / purchase analysis, audit and voucher numbering reports, loaded as the Reports menu opens them on the
' shared test company's vouchers.
Public Class AnalysisReportTests
    ' The report of Key on the filters, as frmRepFilter opens it; its column heads, then each row's cells.
    Private Shared Function Report(ByVal Key As String, ByVal ParamArray Filters() As String) As List(Of String())
        Dim Rep As New CybeVia.frmReportLst With {.NewMasterType = Key, .ReportFilters = New ArrayList(Filters)}
        Rep.Show()
        ' The column heads come first and then each item's sub-item texts, so Rows(0) is the head
        ' row and the data starts at index 1.
        Dim Rows As List(Of String()) = {Rep.MastList.Columns.Cast(Of Windows.Forms.ColumnHeader)().Select(Function(c) c.Text).ToArray()}.Concat(Rep.MastList.Items.Cast(Of Windows.Forms.ListViewItem)().Select(Function(r) r.SubItems.Cast(Of Windows.Forms.ListViewItem.ListViewSubItem)().Select(Function(c) c.Text).ToArray())).ToList()
        ' The form is closed and disposed only after its rows have been copied into plain strings.
        Rep.Close() : Rep.Dispose()
        Return Rows
    End Function

    Private Shared Function Vch(ByVal VchType As Long, ByVal Dated As Date, ByVal No As String, ByVal Item As Long, ByVal Qty As Double, ByVal Amt As Double, Optional ByVal Series As Long = 258, Optional ByVal Tax As Double = 0) As Long
        ' The number is padded with leading spaces to 20 characters. The amount adds CGST and SGST
        ' of Tax each, so 200 with Tax 18 gives 236.
        Dim V As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = Series, .VchDate = Dated, .Vchno = No.PadLeft(20, " "c), .Party = 1083, .VchAmount = Amt + 2 * Tax}
        V.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        V.GridInfo(0).ItemCode = Item : V.GridInfo(0).SrNo = 1 : V.GridInfo(0).MainQty = Qty : V.GridInfo(0).AmtBeforeTax = Amt : V.GridInfo(0).NetAmt = Amt + 2 * Tax
        ' The line is posted to account 4, and the two tax amounts to accounts 1118 and 1117.
        V.GridInfo(0).AccPostName = "4" : V.GridInfo(0).CGSTAmt = Tax : V.GridInfo(0).SGSTAmt = Tax : V.GridInfo(0).AccPostTax_CGST = 1118 : V.GridInfo(0).AccPostTax_SGST = 1117
        ' Returns the code the save gives the voucher, which the audit-trail test uses to find its
        ' Tran1 row.
        Return New InventryVoucherUDT().SaveInvVoucher(V, VchType, Nothing, 0, "F2", Date.MinValue, False, False)
    End Function

    ' A new item of the General group, saved as the item master saves it; its code.
    Private Shared Function NewItem(ByVal Name As String) As Long
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = Name, .UnderGrp = 130}, Nothing, Nothing)
        ' The code is looked up by name, so each test gives its item a name of its own.
        Return CLng(TestCompany.Rows("Select Code from Master1 where Name = '" & Name & "'").Fields("Code").Value)
    End Function

    <Fact>
    Public Sub SalesAnalysis_SumsTheItemLinesByMonthAndParty_ReturnsTakenAway()
        TestCompany.Open()
        Dim Item As Long = NewItem("AN Widget")
        Vch(9, New Date(2025, 1, 10), "AN1", Item, 2, 200)
        Vch(9, New Date(2025, 2, 20), "AN2", Item, 3, 300)
        Vch(3, New Date(2025, 2, 25), "AN3", Item, 1, 100)   ' a sales return
        ' January 200; February 300 - 100; March nothing.
        Dim Row As String() = Report("SalesItemWiseStandardMonthly", "01-01-2025", "31-03-2025").Find(Function(r) r(0) = "AN Widget")
        Assert.Equal({"AN Widget", "200.00", "200.00", "0.00", "400.00"}, Row)
        ' Item, then its parties: 2 + 3 - 1 = 4 pieces for 400, all to Cash.
        Dim Rows As List(Of String()) = Report("SalesItemWisePartyWise", "01-01-2025", "31-03-2025")
        ' The party rows follow their item's row, so At + 1 is the first party under AN Widget.
        Dim At As Integer = Rows.FindIndex(Function(r) r(0) = "AN Widget")
        Assert.Equal({"AN Widget", "4.00", "400.00"}, Rows(At))
        Assert.Equal({"   Cash", "4.00", "400.00"}, Rows(At + 1))
    End Sub

    <Fact>
    Public Sub VoucherNumbering_FindsMissingUnsequencedAndDuplicateNumbersOfASeries()
        TestCompany.Open()
        ' Sales 1, 3, 2, 5, 5 dated one a day in a series of their own.
        Dim i As Integer, Item As Long = NewItem("VN Widget")
        For Each No In {"1", "3", "2", "5", "5"}
            ' i moves each voucher one day on, from 1 March to 5 March. Series 9871 keeps them
            ' apart from other vouchers.
            Vch(9, New Date(2025, 3, 1).AddDays(i), No, Item, 1, 10, 9871) : i += 1
        Next
        ' Missing-number rows are picked by the voucher type in column 0 and an empty column 1,
        ' and are read at column 2.
        Dim Mine As Predicate(Of String()) = Function(r) r(0) = "Sales" AndAlso r(1) = ""
        Assert.Equal({"4"}, Report("MissingVoucherNos", "01-03-2025", "05-03-2025").FindAll(Mine).Select(Function(r) r(2)))
        ' These two reports sit one column over, with the type in column 1 and the number in
        ' column 3. The duplicate report lists 5 once for each of its two vouchers.
        Mine = Function(r) r(1) = "Sales" AndAlso r(2) = ""
        Assert.Equal({"2"}, Report("UnsequencedVoucherNos", "01-03-2025", "05-03-2025").FindAll(Mine).Select(Function(r) r(3)))
        Assert.Equal({"5", "5"}, Report("DuplicateVoucherNos", "01-03-2025", "05-03-2025").FindAll(Mine).Select(Function(r) r(3)))
    End Sub

    <Fact>
    Public Sub PurchaseColumnar_PutsEachAccountOfAPurchaseInItsColumn()
        TestCompany.Open()
        Vch(2, New Date(2025, 3, 20), "PC1", NewItem("PC Widget"), 2, 200, 258, 18)   ' 200 + CGST 18 + SGST 18
        Dim Rows As List(Of String()) = Report("PurcColumner", "20-03-2025", "20-03-2025")
        Dim Row As String() = Rows.Find(Function(r) r(2) = "PC1")
        ' The name of account 4 is read from Master1, and its column head tells where the 200 net
        ' amount sits.
        Dim Sales As String = TestCompany.Rows("Select name from Master1 where code = 4").Fields("name").Value
        Assert.Equal("Cash", Row(0))
        Assert.Equal("200.00", Row(Array.IndexOf(Rows(0), Sales)))
        ' The last cell holds the total of 200 plus 18 plus 18.
        Assert.Equal("236.00", Row(Row.Length - 1))
    End Sub

    <Fact>
    Public Sub AuditTrail_GivesEachVoucherLineItsVoucherModificationTime()
        TestCompany.Open()
        Dim Code As Long = Vch(9, New Date(2025, 3, 25), "AT1", NewItem("AT Widget"), 3, 30)
        ' The saved modification time is read from Tran1 so that it can be compared with the
        ' report's minute-level format.
        Dim Saved As Object = TestCompany.Rows("Select ModificationTime from Tran1 where vchcode = " & Code).Fields("ModificationTime").Value
        Dim Row As String() = Report("AuditTrailRepInv", "25-03-2025", "25-03-2025").Find(Function(r) r(3) = "AT1")
        Assert.Equal({"Sales", "3.00", Format(Saved, "dd-MM-yyyy HH:mm")}, {Row(2), Row(6), Row(7)})
    End Sub
End Class
