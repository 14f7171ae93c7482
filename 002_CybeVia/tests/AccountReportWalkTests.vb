Imports System.Reflection
Imports System.Linq
Imports System.Windows.Forms
Imports GALRAZO
Imports Xunit

' Accounting reports of frmReportLst on GALRAZO's test company: the
' reconciliation statement and bank entry list reading a clearing date fed through the program's own Feed Clearing
' Date form (frmClearDate), and the depreciation chart as per Company Act.
Public Class AccountReportWalkTests
    ' The report's rows (cell texts) for the menu key Key over the period From - To.
    Private Shared Function Report(ByVal Key As String, ByVal From As String, ByVal Upto As String) As List(Of String())
        Using F As New frmReportLst With {.NewMasterType = Key, .ReportFilters = New ArrayList From {From, Upto}}
            GetType(frmReportLst).GetMethod("frmReportLst_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, EventArgs.Empty})
            Return F.MastList.Items.Cast(Of ListViewItem).Select(Function(x) x.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()).ToList()
        End Using
    End Function

    Private Shared Function Account(ByVal Name As String, ByVal Grp As String, ByVal Opening As Double, Optional ByVal DepRate As Double = 0, Optional ByVal CompActOpening As Double = 0) As Long
        Dim SubType As Long
        Return MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = Name, .PrintName = Name, .AliasName = "", .ParentGrp = GlobalConstant.C_MS.MasterName2Code(Grp, 1, SubType), .V1 = Opening, .V6 = 1, .V26 = DepRate, .V28 = CompActOpening}, 2)
    End Function

    <Fact>
    Public Sub ReconciliationStatement_LeavesOutThePaymentClearedThroughFeedClearingDate()
        GALRAZO.Tests.TestCompany.Open()
        Dim Bank As Long = Account("ARW Bank", "Bank Accounts", 5000), Party As Long = Account("ARW Party", "Sundry Creditors", 0)
        Dim Pay As Func(Of Integer, Double, Long) =
            Function(Day, Amt)
                Dim Vch As New AccountingVoucherUDT.TranHeaderDetails With {.SeriesCode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 19), .VchDate = New Date(2024, 4, Day), .Vchno = "ARW" & Day, .amount = Amt}
                Vch.GridInfo = New List(Of AccountingVoucherUDT.TranAccBodyDetails) From {
                    New AccountingVoucherUDT.TranAccBodyDetails With {.DC_Nature = 1, .Mastercode1 = Party, .DebitAmt = Amt},
                    New AccountingVoucherUDT.TranAccBodyDetails With {.DC_Nature = 2, .Mastercode1 = Bank, .CreditAmt = Amt}}
                Return New AccountingVoucherUDT().SaveAccVoucher(Vch, 19, 0)
            End Function
        Dim First As Long = Pay(12, 700) : Pay(13, 300)
        ' The 700 of the 12th is cleared on the 20th, on its bank line (SrNo 2).
        Using F As New frmClearDate With {.tmpvchcode = First, .tmpmastercode = Bank, .tmpsrno = 2, .tempString = "12-04-2024"}
            GetType(frmClearDate).GetMethod("frmClearDate_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, EventArgs.Empty})
            F.KpTextBox2.TextBox1.Text = "20-04-2024"
            GetType(frmClearDate).GetMethod("cmdSave_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, EventArgs.Empty})
        End Using
        ' Books 5000 - 700 - 300 = 4000 Dr: on the 15th both payments are uncleared (bank 5000), by the 30th the 300 alone (bank 4300).
        Assert.Equal({"ARW Bank", "4000.00 Dr", "0.00", "1000.00", "5000.00 Dr"}, Report("ReconciliationStatement", "01-04-2024", "15-04-2024").First(Function(r) r(0) = "ARW Bank"))
        Assert.Equal({"ARW Bank", "4000.00 Dr", "0.00", "300.00", "4300.00 Dr"}, Report("ReconciliationStatement", "01-04-2024", "30-04-2024").First(Function(r) r(0) = "ARW Bank"))
        Assert.Equal("20-04-2024", Report("BankAllEntries", "01-04-2024", "30-04-2024").First(Function(r) r(0) = "ARW Bank" AndAlso r(3) = "ARW12")(8))
    End Sub

    <Fact>
    Public Sub DepreciationChartAsPerCompanyAct_OpensFromTheCompanyActBalance()
        GALRAZO.Tests.TestCompany.Open()
        Account("ARW Machine", "Fixed Assets", 1000, 10, 800)
        ' 10% of the opening as per Company Act, 800 (the books opening 1000 is the other chart's).
        Assert.Equal({"ARW Machine", "10.00", "800.00", "0.00", "0.00", "0.00", "80.00", "720.00"}, Report("DepreciationReportCompAct", "01-04-2024", "31-03-2025").First(Function(r) r(0) = "ARW Machine"))
    End Sub
End Class
