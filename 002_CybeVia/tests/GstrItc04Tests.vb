' Checks that GSTR-ITC-04 lists one job work transfer twice: once as goods sent to the target job
' worker and once as goods received from the source one. The test creates both worker accounts and
' the item first. It writes the line's VchJobDetails row under FormID ITC04 and saves a type 39
' voucher with that FormID. It then calls SaveInvVoucherJobDetails with the code the save
' returned, and compares every report row as a single joined string.
Imports System.Reflection
Imports System.Linq
Imports System.Windows.Forms
Imports GALRAZO
Imports Xunit

' frmReportLst's GSTR-ITC-04 over a job work transfer saved with its job-work details (SaveInvVoucherJobDetails), as
' Job Work Transfer > Add keeps them: the goods go to the target job worker and come from the source one.
Public Class GstrItc04Tests
    ''' <summary>
    ''' Each worker is a master of type 2 under Sundry Creditors, with its GSTIN in T10 and the
    ''' Gujarat master's code in V10, which the report shows as the state column.
    ''' </summary>
    Private Shared Function Worker(ByVal Name As String, ByVal GSTIN As String) As Long
        Dim SubType As Long
        Return MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = Name, .PrintName = Name, .AliasName = "", .ParentGrp = GlobalConstant.C_MS.MasterName2Code("Sundry Creditors", 1, SubType), .T10 = GSTIN, .V10 = GlobalConstant.C_MS.MasterName2Code("Gujarat", 56, SubType)}, 2)
    End Function

    <Fact>
    Public Sub GSTRITC04_ListsAJobWorkTransferForBothJobWorkers()
        GALRAZO.Tests.TestCompany.Open()
        Dim A As Long = Worker("ITC Worker A", "24AAAAA1111A1Z1"), B As Long = Worker("ITC Worker B", "24BBBBB2222B1Z2")
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "ITC Item", .MCName = 201}, Nothing, Nothing)
        Dim Item As Long = CLng(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where Name = 'ITC Item'").Fields("Code").Value)
        ' 5 of the item at 40, moved from worker A to worker B; the line's job-work detail as the transfer's save writes it.
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into VchJobDetails (FormID, ItemSrNo, SrNo, method, MasterCode1, MasterCode2, v3, v15, RecType) values ('ITC04', 1, 1, 1, " & Item & ", " & B & ", 5, 200, 801)", 1)
        ' Party is the source worker A and Party2 the target worker B.
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 39), .VchDate = New Date(2025, 1, 27), .Vchno = "JWT1", .Party = A, .Party2 = B, .MatCent = 201}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        ' The amount before tax is 5 x 40 = 200, the same as the v15 written in the job-work
        ' detail.
        With Vch.GridInfo(0) : .ItemCode = Item : .SrNo = 1 : .MainQty = 5 : .ListPriceMU = 40 : .AmtBeforeTax = 200 : .NetAmt = 200 : End With
        Dim Code As Long = New InventryVoucherUDT().SaveInvVoucher(Vch, 39, Nothing, 0, "ITC04", DateTime.MinValue, False, False)
        ' This call takes the voucher code returned by the save and the same FormID as the detail
        ' row inserted earlier.
        Call New InventryVoucherUDT().SaveInvVoucherJobDetails(Code, "ITC04")
        Using F As New frmReportLst With {.NewMasterType = "GSTRITC04", .ReportFilters = New ArrayList From {"27-01-2025", "27-01-2025"}}
            GetType(frmReportLst).GetMethod("frmReportLst_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, EventArgs.Empty})
            ' Joining the sub-items with "|" keeps empty cells, so each heading row ends in seven
            ' pipes.
            Dim Rows As List(Of String) = F.MastList.Items.Cast(Of ListViewItem).Select(Function(x) String.Join("|", x.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToList()
            ' Worker B and Worker A each show 5.00 and 200.00, and each section's total repeats
            ' them in the last two columns.
            Assert.Equal({"Goods sent to job workers|||||||", "   ITC Worker B|24BBBBB2222B1Z2|Gujarat|JWT1|27-01-2025|ITC Item|5.00|200.00", "Total Goods sent to job workers||||||5.00|200.00",
                          "Goods received from job workers|||||||", "   ITC Worker A|24AAAAA1111A1Z1|Gujarat|JWT1|27-01-2025|ITC Item|5.00|200.00", "Total Goods received from job workers||||||5.00|200.00"}, Rows)
        End Using
    End Sub
End Class
