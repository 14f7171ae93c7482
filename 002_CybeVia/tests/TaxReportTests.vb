Imports System.Reflection
Imports System.Linq
Imports System.Windows.Forms
Imports GALRAZO
Imports Xunit

' The TDS and TCS reports of frmReportLst on GALRAZO's test company: TDS from vouchers saved through the accounting
' voucher's save with a line on a TDS account (tax type TDS Non Salary under Duties & Taxes), TCS from a sale saved
' through the inventory voucher's save with the TCS bill sundry, the VAT return from a sale and a purchase.
Public Class TaxReportTests
    ' The report's rows (cell texts) for the menu key Key from From (the year's start) to To (its end).
    Private Shared Function Report(ByVal Key As String, Optional ByVal From As String = "01-04-2024", Optional ByVal [To] As String = "31-03-2025") As List(Of String())
        Using F As New frmReportLst With {.NewMasterType = Key, .ReportFilters = New ArrayList From {From, [To]}}
            GetType(frmReportLst).GetMethod("frmReportLst_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, EventArgs.Empty})
            Return F.MastList.Items.Cast(Of ListViewItem).Select(Function(x) x.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()).ToList()
        End Using
    End Function

    Private Shared Function Account(ByVal Name As String, ByVal Grp As String, ByVal SetSql As String) As Long
        Dim SubType As Long
        Dim Code As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = Name, .PrintName = Name, .AliasName = "", .ParentGrp = GlobalConstant.C_MS.MasterName2Code(Grp, 1, SubType), .V6 = 1}, 2)
        GALRAZO.Tests.TestCompany.Exec("Update Master1 Set " & SetSql & " Where code = " & Code)
        Return Code
    End Function

    Private Shared Sub AccVch(ByVal VchType As Long, ByVal No As String, ByVal Day As Integer, ByVal ParamArray Lines As Object())
        Dim Vch As New AccountingVoucherUDT.TranHeaderDetails With {.SeriesCode = 260, .VchDate = New Date(2024, 4, Day), .Vchno = No, .GridInfo = New List(Of AccountingVoucherUDT.TranAccBodyDetails)}
        For i As Integer = 0 To Lines.Length - 1 Step 2
            Dim Amt As Double = CDbl(Lines(i + 1))
            Vch.GridInfo.Add(New AccountingVoucherUDT.TranAccBodyDetails With {.Mastercode1 = CLng(Lines(i)), .DC_Nature = If(Amt > 0, 1, 2), .DebitAmt = Math.Max(Amt, 0), .CreditAmt = Math.Max(-Amt, 0)})
        Next
        Call New AccountingVoucherUDT().SaveAccVoucher(Vch, VchType, 0)
    End Sub

    <Fact>
    Public Sub Form26Q_GivesEachDeductionItsSectionAmountAndTDS_AndTheAuditReportTheDeposit()
        GALRAZO.Tests.TestCompany.Open()
        Dim TDS As Long = Account("TR TDS Payable", "Duties & Taxes", "V25 = 14")
        Dim Vendor As Long = Account("TR Vendor", "Sundry Creditors", "T12 = 'AAAPL1234C'")
        Dim Sec As Object = GALRAZO.Tests.TestCompany.Rows("Select code From Master1 Where mastertype = 201 And T1 = '194Q'").Fields("code").Value
        Dim Expense As Long = Account("TR Contract", "Expenses (Indirect/Admn.)", "V45 = " & Sec)
        ' A payment of 50000 to the vendor less 5000 TDS; an expense of 30000 booked less 600 TDS (u/s 194Q, the
        ' expense's TDS category); the 5600 deposited.
        AccVch(19, "TR1", 15, Vendor, 50000, TDS, -5000, 1083, -45000)
        AccVch(16, "TR2", 20, Expense, 30000, TDS, -600, Vendor, -29400)
        AccVch(19, "TR3", 30, TDS, 5600, 1083, -5600)
        Dim Rows As List(Of String()) = Report("Form26Q")
        Dim At As Integer = Rows.FindIndex(Function(r) r(0) = "194Q")
        Assert.Equal({"   TR Vendor", "AAAPL1234C", "20-04-2024", "TR2", "30000.00", "2.00", "600.00", "0.00"}, Rows(At + 1))
        Assert.Contains({"   TR Vendor", "AAAPL1234C", "15-04-2024", "TR1", "50000.00", "10.00", "5000.00", "0.00"}, Rows)
        Assert.Equal({"Total", "80000.00", "5600.00", "5600.00"}, Report("AuditReport").Last())
    End Sub

    ' A sale (9) or purchase (2) of Qty x 100 of the test item at CGST 9% + SGST 9%, with the bill sundries BS.
    Private Shared Sub InvVch(ByVal VchType As Long, ByVal No As String, ByVal Dated As Date, ByVal Party As Long, ByVal Qty As Double, ByVal ParamArray BS As InventryVoucherUDT.TranInvBSundry())
        If GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where Name = 'TR Item'").EOF Then MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "TR Item", .MCName = 201}, Nothing, Nothing)
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", VchType), .VchDate = Dated, .Vchno = No, .Party = Party, .MatCent = 201, .SalePurType = If(VchType = 9, "1183", "1205"), .VchAmount = Qty * 118 + BS.Sum(Function(b) b.Amount), .GridBSInfo = BS}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        With Vch.GridInfo(0)
            .ItemCode = CLng(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where Name = 'TR Item'").Fields("Code").Value) : .SrNo = 1 : .MainQty = Qty : .ListPriceMU = 100 : .AmtBeforeTax = Qty * 100 : .NetAmt = Qty * 118
            .CGSTPer = 9 : .SGSTPer = 9 : .CGSTAmt = Qty * 9 : .SGSTAmt = Qty * 9 : .TaxAmt = Qty * 18 : .GSTCGST_AMT = Qty * 9 : .GSTSGST_AMT = Qty * 9
        End With
        Call New InventryVoucherUDT().SaveInvVoucher(Vch, VchType, Nothing, 0, "F2", DateTime.MinValue, False, False)
    End Sub

    <Fact>
    Public Sub Form27EQ_GivesTheSale_sTCSBillSundry()
        GALRAZO.Tests.TestCompany.Open()
        Dim Buyer As Long = Account("TR Buyer", "Sundry Debtors", "T12 = 'BBBPL5678D'")
        ' The TCS bill sundry (nature TCS) at 1% of the bill's 5900: 59.
        InvVch(9, "TR4", New Date(2024, 4, 25), Buyer, 50, New InventryVoucherUDT.TranInvBSundry With {.BSCode = 1408, .Amount = 59, .Calculate = 5900, .Percentage = 1, .BSType = ""})
        Assert.Contains({"TR Buyer", "BBBPL5678D", "25-04-2024", "TR4", "5900.00", "1.00", "59.00"}, Report("Form27EQ"))
    End Sub

    <Fact>
    Public Sub VATReturn_GivesTheOutputTaxLessTheInputTax()
        GALRAZO.Tests.TestCompany.Open()
        Dim Party As Long = Account("TR VAT Party", "Sundry Debtors", "T12 = ''")
        ' Sold 10 x 100 (CGST and SGST 90 each), bought 4 x 100 (36 each): 54 each payable.
        InvVch(9, "TR5", New Date(2025, 3, 17), Party, 10) : InvVch(2, "TR6", New Date(2025, 3, 17), Party, 4)
        Assert.Equal({"Tax Payable (Output less Input)", "", "0.00", "54.00", "54.00", "0.00"}, Report("VATReports_VAT_Return", "17-03-2025", "17-03-2025").Last())
    End Sub
End Class
