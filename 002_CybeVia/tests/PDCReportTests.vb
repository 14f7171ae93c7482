' Creates a bank and a party account and saves a receipt carrying a post-dated cheque through
' SaveAccVoucher. It then runs the report form's load with a date window and finds the voucher's
' row by its voucher number. The test checks the row's seven column texts, and checks that the
' first element of the row's Long() tag is the code the save returned.
Imports System.Reflection
Imports System.Linq
Imports System.Windows.Forms
Imports GALRAZO
Imports Xunit

' The Pending PDC report of frmReportLst on GALRAZO's test company, from a post-dated receipt saved through the
' accounting voucher's own save.
Public Class PDCReportTests
    <Fact>
    Public Sub PDCReport_ListsThePostDatedReceiptByItsChequeDate()
        GALRAZO.Tests.TestCompany.Open()
        Dim SubType As Long
        ' Acc saves an account under the group named by Grp and returns SaveAllMaster's result.
        ' SubType goes to each group lookup; the test never reads it.
        Dim Acc As Func(Of String, String, Long) = Function(Name, Grp) MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = Name, .PrintName = Name, .AliasName = "", .ParentGrp = GlobalConstant.C_MS.MasterName2Code(Grp, 1, SubType), .V6 = 1}, 2)
        Dim Bank As Long = Acc("AR2 Bank", "Bank Accounts"), Party As Long = Acc("AR2 Party", "Sundry Debtors")
        Dim Vch As New AccountingVoucherUDT.TranHeaderDetails With {.SeriesCode = 260, .VchDate = New Date(2024, 4, 12), .Vchno = "AR2PDC", .amount = 750, .PDCType = 1, .PDCDate = New Date(2024, 5, 20)}
        ' The bank's debit and the party's credit are both 750, matching the header amount. The
        ' bank line's T2 is the cheque number expected in the row.
        Vch.GridInfo = New List(Of AccountingVoucherUDT.TranAccBodyDetails) From {
            New AccountingVoucherUDT.TranAccBodyDetails With {.DC_Nature = 1, .Mastercode1 = Bank, .DebitAmt = 750, .T2 = "CHQ77"},
            New AccountingVoucherUDT.TranAccBodyDetails With {.DC_Nature = 2, .Mastercode1 = Party, .CreditAmt = 750}}
        Dim Code As Long = New AccountingVoucherUDT().SaveAccVoucher(Vch, 14, 0)
        ' The filter window runs through May and holds the cheque date but not the April voucher
        ' date. Finding the row therefore shows that the report lists it by cheque date.
        Using F As New frmReportLst With {.NewMasterType = "PDCReport", .ReportFilters = New ArrayList From {"01-05-2024", "31-05-2024"}}
            GetType(frmReportLst).GetMethod("frmReportLst_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, EventArgs.Empty})
            ' First throws when no row's fourth column holds the voucher number, which fails the
            ' test there.
            Dim Row As ListViewItem = F.MastList.Items.Cast(Of ListViewItem).First(Function(x) x.SubItems(3).Text = "AR2PDC")
            Assert.Equal({"AR2 Party", "12-04-2024", "Receipt", "AR2PDC", "CHQ77", "20-05-2024", "750.00"}, Row.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray())
            Assert.Equal(Code, CType(Row.Tag, Long())(0))
        End Using
    End Sub
End Class
