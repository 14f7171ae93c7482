Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

Public Class VoucherReferenceTests
    Private Shared Sub WithVoucher(VchType As Integer, Work As Action(Of CybeVia.frmInventryVch, String))
        TestCompany.Open()
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = VchType, .tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", VchType)}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                Work(F, CStr(F.GetType().GetField("FormID", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(F)))
            Finally
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub

    ' Purchase > Add: the header's location, applied to the voucher's lines, moves this voucher's bin rows only; the bin
    ' rows of another voucher open at the same time keep their own location.
    <Fact>
    Public Sub HeaderLocationOfAPurchase_LeavesAnotherOpenVouchersBinRows()
        WithVoucher(2, Sub(F, FormID)
                           GlobalConstant.KP_Query("Delete from VchBinItem where FormID = 'OtherVoucher'", 2)
                           GlobalConstant.KP_Query("Insert into VchBinItem (FormID, GridSrNo, SrNo, ItemCode, MasterCode1, MasterCode2) values ('OtherVoucher', 1, 1, 5, 777, 778)", 2)
                           Try
                               F.GetType().GetMethod("AgainstDataFilling", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {-1})
                               Dim Other As ADODB.Recordset = GlobalConstant.KP_Query("Select MasterCode1, MasterCode2 from VchBinItem where FormID = 'OtherVoucher'", 2)
                               Assert.Equal({777.0, 778.0}, {CDbl(Other.Fields("MasterCode1").Value), CDbl(Other.Fields("MasterCode2").Value)})
                           Finally
                               GlobalConstant.KP_Query("Delete from VchBinItem where FormID = 'OtherVoucher'", 2)
                           End Try
                       End Sub)
    End Sub

    ' Sales on an MRP-based sale type within the state (CGST 9% + SGST 9%), MRP 118 on a line of 118: its taxable
    ' amount is 100, the tax taken out of the MRP, as for an interstate line.
    <Fact>
    Public Sub MrpLineWithinTheState_HasItsTaxTakenOutOfTheTaxableAmount()
        WithVoucher(9, Sub(F, FormID)
                           Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
                           Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                           F.GetType().GetField("STypes", Flags).SetValue(F, New MasterConfig.udtMasterSalePurchaseType With {.TaxType = 2, .TaxInclu = False, .CalMRP = True, .TypeTrans = 1, .Region = 0})
                           Dim Row As DataGridViewRow = F.KpGridW1.Grid.Rows(0)
                           For Each C As String In {"GrdTag_IGSTPer", "GrdTag_CessIGSTPer", "GrdTag_ACessIGSTPer"}
                               Row.Cells(Tag(C)).Value = "0.00"
                           Next
                           Row.Cells(Tag("GrdTag_CGSTPer")).Value = "9.00" : Row.Cells(Tag("GrdTag_SGSTPer")).Value = "9.00"
                           Row.Cells(Tag("GrdTag_ItemMRP")).Value = "118.00"
                           Row.Cells(Tag("GrdTag_AmtBeforTax")).Value = "118.00" : Row.Cells(Tag("GrdTag_AfterDiscount")).Value = "118.00"
                           F.GetType().GetMethod("Update_NetAmtValues", Flags).Invoke(F, {0, 0})
                           Assert.Equal(100.0, CDbl(Row.Cells(Tag("GrdTag_AmtBeforTax")).Value))
                       End Sub)
    End Sub

    ' Delivery challan > Add with manufacture features and process management on, mode "Issued for Job Work" chosen: the
    ' process field shows beside the job ID and due date, on both voucher forms.
    <Fact>
    Public Sub JobWorkMode_ShowsTheProcessField()
        TestCompany.Open()
        Dim Conf As ConfigurationInfo.udtInventoryConfiguration = GlobalConstant.ConfInventoryVij
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            For Each F As Form In {New CybeVia.frmInventryVch With {.InventryVchtype = 11}, New CybeVia.frmInventryVch_ReStr With {.InventryVchtype = 11}}
                Try
                    F.Show()
                    GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True : GlobalConstant.ConfInventoryVij.EnableProcessManagement = True
                    Dim Mode As CybeVia.KPListDefault = F.Controls.Find("txtMode", True)(0), Process As Control = F.Controls.Find("txtJobProcess", True)(0)
                    Mode.TextBox1.Text = "Issued for Job Work"
                    Assert.True(Process.Visible, F.Name & ": mode changed")
                    F.GetType().GetMethod("ModifyMode_Change", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Nothing)
                    Assert.True(Process.Visible, F.Name & ": mode redone")
                Finally
                    F.Close() : F.Dispose() : GlobalConstant.ConfInventoryVij = Conf
                End Try
            Next
        End Using
    End Sub
End Class
