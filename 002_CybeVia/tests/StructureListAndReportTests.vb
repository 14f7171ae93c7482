Imports System.Reflection
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' The item master's structure lists, the columnar purchase register and the mismatch voucher list, on GALRAZO's
' shared test company.
Public Class StructureListAndReportTests
    ' The report of Key on the filters, as frmRepFilter opens it; its column heads, then each row's cells.
    Private Shared Function Report(ByVal Key As String, ByVal ParamArray Filters() As String) As List(Of String())
        Dim Rep As New CybeVia.frmReportLst With {.NewMasterType = Key, .ReportFilters = New ArrayList(Filters)}
        Rep.Show()
        Dim Rows As List(Of String()) = {Rep.MastList.Columns.Cast(Of Windows.Forms.ColumnHeader)().Select(Function(c) c.Text).ToArray()}.Concat(Rep.MastList.Items.Cast(Of Windows.Forms.ListViewItem)().Select(Function(r) r.SubItems.Cast(Of Windows.Forms.ListViewItem.ListViewSubItem)().Select(Function(c) c.Text).ToArray())).ToList()
        Rep.Close() : Rep.Dispose()
        Return Rows
    End Function

    ' The item master's Sale Discount Structure box lists the saved discount structures when it takes the focus.
    <Fact>
    Public Sub ItemDiscountBox_ListsTheSavedDiscountStructures()
        TestCompany.Open()
        Using c As New KPListBox With {.ListLoadType = ListLoadType.ItemDiscount}
            c.TextBox1.GetType().GetMethod("OnGotFocus", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c.TextBox1, {EventArgs.Empty})
            Assert.Contains("Default Discount", c.ListBox1.Items.Cast(Of String)())
        End Using
    End Sub

    ' Two purchases in the period: each row and the totals row add up its own voucher's columns.
    <Fact>
    Public Sub PurchaseColumnar_TwoPurchases_EachRowAndTheTotal()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PCT Widget", .UnderGrp = 130}, Nothing, Nothing)
        Dim Item As Long = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'PCT Widget'").Fields("Code").Value)
        For Each Amt As Double In {100, 200}
            Dim V As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = New Date(2025, 3, 22), .Vchno = ("PCT" & Amt).PadLeft(20, " "c), .Party = 1083, .VchAmount = Amt}
            V.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
            V.GridInfo(0).ItemCode = Item : V.GridInfo(0).SrNo = 1 : V.GridInfo(0).MainQty = 1 : V.GridInfo(0).AmtBeforeTax = Amt : V.GridInfo(0).NetAmt = Amt : V.GridInfo(0).AccPostName = "4"
            Call New InventryVoucherUDT().SaveInvVoucher(V, 2, Nothing, 0, "F2", Date.MinValue, False, False)
        Next
        Dim Rows As List(Of String()) = Report("PurcColumner", "22-03-2025", "22-03-2025")
        Assert.Equal("200.00", Rows.Find(Function(r) r(2) = "PCT200").Last())
        Assert.Equal("300.00", Rows.Last().Last())
    End Sub
    ' A journal whose credit falls short of its debit is listed; a balanced one is not.
    <Fact>
    Public Sub MismatchAccountingVouchers_ListsAJournalWhoseDebitAndCreditDiffer()
        TestCompany.Open()
        For Each Cr As Double In {150, 200}
            Dim Vch As New AccountingVoucherUDT.TranHeaderDetails With {.SeriesCode = 258, .VchDate = New Date(2025, 3, 23), .Vchno = "MM" & Cr, .amount = 200}
            Vch.GridInfo = New List(Of AccountingVoucherUDT.TranAccBodyDetails) From {
                New AccountingVoucherUDT.TranAccBodyDetails With {.Mastercode1 = 1083, .DC_Nature = 1, .DebitAmt = 200},
                New AccountingVoucherUDT.TranAccBodyDetails With {.Mastercode1 = 4, .DC_Nature = 2, .CreditAmt = Cr}}
            Call New AccountingVoucherUDT().SaveAccVoucher(Vch, 16, 0)
        Next
        Dim Rows As List(Of String()) = Report("MismatchAccVch", "23-03-2025", "23-03-2025")
        Assert.Equal({"200.00", "150.00", "200.00"}, Rows.Find(Function(r) r(2) = "MM150").Skip(3))
        Assert.DoesNotContain(Rows, Function(r) r(2) = "MM200")
    End Sub
End Class
