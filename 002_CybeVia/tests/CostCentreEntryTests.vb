' Saves a payment voucher whose debit line carries two cost centre allocations, reads it back and
' builds the cost centre account summary from it. The test makes its own accounts and centres and
' saves through SaveAccVoucher. It checks the reloaded shares, then runs frmReportLst's load
' without showing the form and compares the list rows as text.
Imports System.Reflection
Imports System.Linq
Imports System.Windows.Forms
Imports GALRAZO
Imports Xunit

' Cost centre allocations of an accounting voucher's line, saved through the voucher's own save into TranCostCenter,
' read back for modifying and shown by frmReportLst's cost centre reports.
Public Class CostCentreEntryTests
    <Fact>
    Public Sub Payment_AllocatedToTwoCostCentres_ShowsEachShare()
        GALRAZO.Tests.TestCompany.Open()
        Dim SubType As Long
        ' Saves an account master under the group found by name and returns its code for the
        ' voucher lines.
        Dim Acc As Func(Of String, String, Long) = Function(Name, Grp) MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = Name, .PrintName = Name, .AliasName = "", .ParentGrp = GlobalConstant.C_MS.MasterName2Code(Grp, 1, SubType), .V6 = 1}, 2)
        Dim Cash As Long = Acc("CCT Cash", "Cash-in-hand"), Rent As Long = Acc("CCT Rent", "Indirect Expenses")
        Dim Shop As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "CCT Shop", .PrintName = "CCT Shop", .AliasName = ""}, 4)
        Dim Office As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "CCT Office", .PrintName = "CCT Office", .AliasName = ""}, 4)
        ' Payment of 1000 for rent: 600 of it to the shop and 400 to the office.
        Dim Vch As New AccountingVoucherUDT.TranHeaderDetails With {.SeriesCode = 260, .VchDate = New Date(2024, 4, 15), .Vchno = "CCT1", .amount = 1000}
        Vch.GridInfo = New List(Of AccountingVoucherUDT.TranAccBodyDetails) From {
            New AccountingVoucherUDT.TranAccBodyDetails With {.DC_Nature = 1, .Mastercode1 = Rent, .DebitAmt = 1000, .CCInfo = {
                New InventryVoucherUDT.udtCostCentreAlloc With {.CostCentre = Shop, .Amount = 600},
                New InventryVoucherUDT.udtCostCentreAlloc With {.CostCentre = Office, .Amount = 400}}},
            New AccountingVoucherUDT.TranAccBodyDetails With {.DC_Nature = 2, .Mastercode1 = Cash, .CreditAmt = 1000}}
        Dim Code As Long = New AccountingVoucherUDT().SaveAccVoucher(Vch, 19, 0)
        ' The shares are sorted before the comparison, so the order in which the allocations come
        ' back does not matter.
        Assert.Equal({400.0, 600.0}, New AccountingVoucherUDT().LoadCopDupVch(Code).GridInfo(0).CCInfo.Select(Function(c) c.Amount).OrderBy(Function(a) a).ToArray())
        Using F As New frmReportLst With {.NewMasterType = "costcentreaccsumry", .ReportFilters = New ArrayList From {"01-04-2024", "31-03-2025"}}
            ' Calling the load handler directly fills MastList for the filter dates without
            ' showing the form.
            GetType(frmReportLst).GetMethod("frmReportLst_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, EventArgs.Empty})
            Dim Rows As String() = F.MastList.Items.Cast(Of ListViewItem).Select(Function(x) String.Join("|", x.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToArray()
            ' Each centre row is followed by an indented account row with that centre's share in
            ' the first amount column; the total row adds 600 + 400 = 1000.
            Assert.Equal({"CCT Shop", "    CCT Rent|600.00|0.00", "CCT Office", "    CCT Rent|400.00|0.00", "Total|1000.00|0.00"}, Rows)
        End Using
    End Sub
End Class
