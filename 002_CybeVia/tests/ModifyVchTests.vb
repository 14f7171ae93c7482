Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Delivery Note > Modify: Enter on a series without vouchers, or on a number the series lacks, says so once and keeps
' the box (no Tab is sent on), and Enter on the series that has one then fills its number.
Public Class ModifyVchTests
    <Fact>
    Public Sub EnterOnASeriesWithoutVouchers_SaysSoOnce_ThenTheOtherSeriesFillsItsNumber()
        TestCompany.Open()
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 11), .VchDate = New Date(2024, 4, 12), .Vchno = "MV1".PadLeft(20, " "c), .Party = 1083, .MatCent = 201}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(0) {}
        Call New InventryVoucherUDT().SaveInvVoucher(Vch, 11, Nothing, 0, "MVDN", Date.MinValue, False, False)
        Dim F As New CybeVia.frmModifyVch With {.MasterVchType = 11}
        Dim Msgs As New List(Of String)
        Dim Enter = Sub(Box As TextBox, Text As String)
                        Box.Text = Text
                        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Box, {New KeyPressEventArgs(ChrW(13))})
                    End Sub
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   For Each Open As CybeVia.frmMsgOk In Application.OpenForms.OfType(Of CybeVia.frmMsgOk)().ToList()
                                       Msgs.Add(Open.lblMsg.Text) : Open.Close()
                                   Next
                               End Sub
            T.Start()
            Try
                Enter(F.txtSeries.TextBox1, "Opening")
                Assert.Equal({"No Vch. Found."}, Msgs)
                Assert.Equal("", F.txtVchNo.TextBox1.Text)
                Enter(F.txtSeries.TextBox1, "Main")
                Assert.Single(Msgs)
                Assert.NotEqual("", F.txtVchNo.TextBox1.Text)
                Enter(F.txtVchNo.TextBox1, "MV0")
                Assert.Equal(2, Msgs.Count)
            Finally
                F.Dispose()
            End Try
        End Using
    End Sub
    ' Sales > Modify, Enter on the sale's unchanged Sale Type (L/GST-ItemWise): the line the type taxes again (ChangeTypeToGst)
    ' keeps the taxes its entry rounded, 6 x 189.95 at 2.5% CGST and 2.5% SGST: 28.49 each, net 1196.68; a line of 10 x 100
    ' with a 10% discount is taxed on its 900 before tax: 22.50 each, net 945.
    <Fact>
    Public Sub LineRetaxedBySaleType_KeepsItsRoundedTaxesAndNetAmount()
        TestCompany.Open()
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        F.GetType().GetField("FormID", Flags).SetValue(F, "MVRT")
        F.GetType().GetField("STypes", Flags).SetValue(F, GlobalConstant.C_MConfig.LoadSaleTypeMaster(1183, 0))
        ' The line's working row with the item's own rates.
        GlobalConstant.KP_Query("Insert into Tran2 (FormID, SrNo, MainQty, ListPriceMU, NetPriceAllUnit, CurrencyRate, ItemOrginalTaxCategory_IGST, ItemOrginalTaxCategory_CGST, ItemOrginalTaxCategory_SGST) values ('MVRT', 0, 6, 189.95, 189.95, 1, 5, 2.5, 2.5)", 2)
        GlobalConstant.KP_Query("Insert into Tran2 (FormID, SrNo, MainQty, ListPriceMU, NetPriceAllUnit, CurrencyRate, ItemOrginalTaxCategory_IGST, ItemOrginalTaxCategory_CGST, ItemOrginalTaxCategory_SGST) values ('MVRT', 1, 10, 100, 90, 1, 5, 2.5, 2.5)", 2)
        Using T As New Timer With {.Interval = 200}
            ' The screen's reload of a row this bare reports the first column it lacks; that message is closed.
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                CType(F.GetType().GetMethod("ChangeTypeToGst", Flags).Invoke(F, {1183L}), System.Threading.Tasks.Task).Wait()
            Finally
                F.Dispose()
            End Try
        End Using
        Dim Line As ADODB.Recordset = GlobalConstant.KP_Query("Select CGSTAmt, SGSTAmt, TaxAmt, NetAmt from Tran2 where FormID = 'MVRT' order by SrNo", 2)
        Assert.Equal({28.49, 28.49, 56.98, 1196.68}, {"CGSTAmt", "SGSTAmt", "TaxAmt", "NetAmt"}.Select(Function(C) Math.Round(CDbl(Line.Fields(C).Value), 6)))
        Line.MoveNext()
        Assert.Equal({22.5, 22.5, 45, 945}, {"CGSTAmt", "SGSTAmt", "TaxAmt", "NetAmt"}.Select(Function(C) Math.Round(CDbl(Line.Fields(C).Value), 6)))
    End Sub
    ' Sale type changed to a tax-inclusive MRP type (ChangeTypeToGst), 2 x 590 at 18% on a voucher in a foreign currency
    ' at 0.5: 180 of tax is backed out of the 1180. Within the state CGST and SGST take 90 each (not 180 each), 45 in the
    ' currency; inter-state IGST takes the 180, 90 in the currency.
    <Theory>
    <InlineData(0, "CGSTAmt", "SGSTAmt", 90.0)>
    <InlineData(1, "IGSTAmt", "GSTIGST_AMT", 180.0)>
    Public Sub MrpInclusiveType_BacksTheTaxOutOfTheMrpByRate(Region As Integer, Tax As String, Tax2 As String, Amt As Double)
        TestCompany.Open()
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        F.GetType().GetField("FormID", Flags).SetValue(F, "MVMR")
        F.GetType().GetField("STypes", Flags).SetValue(F, New MasterConfig.udtMasterSalePurchaseType With {.TaxType = 2, .Region = Region, .TaxInclu = True, .CalMRP = True, .TaxMRPMode = 0})
        GlobalConstant.KP_Query("Insert into Tran2 (FormID, SrNo, MainQty, ListPriceMU, NetPriceAllUnit, CurrencyRate, ItemOrginalTaxCategory_IGST, ItemOrginalTaxCategory_CGST, ItemOrginalTaxCategory_SGST) values ('MVMR', 0, 2, 590, 590, 0.5, 18, 9, 9)", 2)
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                CType(F.GetType().GetMethod("ChangeTypeToGst", Flags).Invoke(F, {0L}), System.Threading.Tasks.Task).Wait()
            Finally
                F.Dispose()
            End Try
        End Using
        Dim Line As ADODB.Recordset = GlobalConstant.KP_Query("Select * from Tran2 where FormID = 'MVMR'", 2)
        Assert.Equal({Amt, Amt, Amt / 2}, {Tax, Tax2, Tax & "_MultiCurr"}.Select(Function(C) Math.Round(CDbl(Line.Fields(C).Value), 6)))
    End Sub
    ' Sales > Add on L/GST-ItemWise, a line of 10 of an item at 5% GST whose Net Amt is typed as 850 (GridCellEditCalculate,
    ' its tax dialog closed): CGST and SGST 21.25 each on the 850, tax 42.50, and no IGST on the local line.
    <Fact>
    Public Sub NetAmtTypedOnALocalLine_GivesCGSTAndSGSTWithoutIGST()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Net Towel", .MCName = 201}, Nothing, Nothing)
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                F.GetType().GetField("STypes", Flags).SetValue(F, GlobalConstant.C_MConfig.LoadSaleTypeMaster(1183, 0))
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                Dim Row As DataGridViewRow = F.KpGridW1.Grid.Rows(0)
                For Each C In {"ItmName", "Qty", "MainQty", "NetPriceAllUnit", "NetAmt", "TaxAmt", "IGSTPer", "CGSTPer", "SGSTPer"}.Zip(New Object() {"Net Towel", 10, 10, 90, 850, 0, 5, 2.5, 2.5}, Function(N, V) New With {N, V})
                    Row.Cells(Tag("GrdTag_" & C.N)).Value = C.V
                Next
                F.KpGridW1.Grid.CurrentCell = Row.Cells(Tag("GrdTag_NetAmt"))
                F.GetType().GetMethod("GridCellEditCalculate", Flags).Invoke(F, {Tag("GrdTag_NetAmt"), 0, True})
                Assert.Equal({0, 21.25, 21.25, 42.5}, {"IGSTAmt", "CGSTAmt", "SGSTAmt", "TaxAmt"}.Select(Function(C) CDbl(Row.Cells(Tag("GrdTag_" & C)).Value)))
            Finally
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub
End Class
