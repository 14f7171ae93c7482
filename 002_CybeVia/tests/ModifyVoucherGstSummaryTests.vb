' Two checks on how the sale voucher form loads a saved voucher for modification. The first saves
' a sale through SaveInvVoucher, points the shown form at it, and runs the form's private
' InsertModifyGST_Info by reflection under the day-first en-IN culture. It then reads the copied
' GSTSummary row back by the form's own FormID and the voucher code. The second puts a one-line
' voucher into the form's private vchData and rebuilds the grid with cvset. In both, a 200 ms
' timer closes any modal form, so a dialog raised by the form does not block the test.
Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Sales > Modify in the program's day-first culture: the GST summary rows copied from the saved voucher into the
' voucher's working rows keep the voucher's date.
Public Class ModifyVoucherGstSummaryTests
    ' A sale of 09-04-2024 (day 9, month 4) copies its GST summary row dated 9 April, not 4 September.
    <Fact>
    Public Sub ModifiedSale_GstSummaryRowKeepsItsDate()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "MGS Tile", .MCName = 201}, Nothing, Nothing)
        ' SalePurType is the sale type's code as text, and VchAmount matches the single line: 100
        ' before tax, plus 9% CGST 9 and 9% SGST 9, gives 118.
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 9), .VchDate = New Date(2024, 4, 9), .Vchno = "MGS1", .Party = 1083, .MatCent = 201, .SalePurType = "1183", .VchAmount = 118}
        ' An array declared with (1) has upper bound 1, so it has two elements; only the first is
        ' filled and the second keeps its defaults.
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
        With Vch.GridInfo(0)
            .ItemCode = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'MGS Tile'").Fields("Code").Value) : .SrNo = 1 : .MainQty = 1 : .ListPriceMU = 100 : .AmtBeforeTax = 100 : .NetAmt = 118
            .CGSTPer = 9 : .SGSTPer = 9 : .CGSTAmt = 9 : .SGSTAmt = 9 : .TaxAmt = 18 : .GSTCGST_AMT = 9 : .GSTSGST_AMT = 9
        End With
        Call New InventryVoucherUDT().SaveInvVoucher(Vch, 9, Nothing, 0, "MGS", Date.MinValue, False, False)
        ' max picks the newest of any vouchers numbered MGS1 on the shared company, so an earlier
        ' run's voucher is not read by mistake.
        Dim Code As Long = CLng(TestCompany.Rows("Select max(VchCode) as c from Tran1 where VchNo = 'MGS1'").Fields("c").Value)
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Using T As New Timer With {.Interval = 200}
            ' A Windows Forms timer ticks only while messages are pumped, which a modal dialog's
            ' own loop does, so each tick closes the dialog that would otherwise wait for a user.
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                ' The culture is switched only after Show, so the form loads under the original
                ' culture and just the GST copy runs under en-IN.
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-IN")
                ' InsertModifyGST_Info takes no arguments, so the voucher to copy is set on the
                ' form before the call.
                F.ModVchCode = Code
                F.GetType().GetMethod("InsertModifyGST_Info", Flags).Invoke(F, Nothing)
                ' The form's private FormID keys its working rows, so the filter reads only what
                ' this form copied; the two ? placeholders take FormID and Code in that order.
                Dim Row As ADODB.Recordset = GlobalConstant.KP_Query("Select Dated from GSTSummary where FormID = ? and VchCode = ?", 2, CStr(F.GetType().GetField("FormID", Flags).GetValue(F)), Code)
                Assert.Equal(New Date(2024, 4, 9), CDate(Row.Fields("Dated").Value))
            Finally
                ' Restored in Finally so a failure does not leave later tests on this thread
                ' running in en-IN.
                Threading.Thread.CurrentThread.CurrentCulture = Culture
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub

    ' A saved sale line reloaded into the grid (cvset) shows its rate per unit from its own list price and per-unit
    ' selection: a line of 12 per Pcs shows 12, not the 0 of the still-empty cells.
    <Fact>
    Public Sub ModifiedSale_LineShowsItsRatePerUnit()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "MGS Rod", .MCName = 201}, Nothing, Nothing)
        Dim Item As Long = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'MGS Rod'").Fields("Code").Value)
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                Dim VchField As FieldInfo = F.GetType().GetField("vchData", Flags)
                Dim Vch As InventryVoucherUDT.TranSaleVchHeaderDetails = CType(VchField.GetValue(F), InventryVoucherUDT.TranSaleVchHeaderDetails)
                ' Two elements again (upper bound 1); only the first line is set up.
                Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}
                With Vch.GridInfo(0)
                    ' Main unit, per-unit selection and grid unit are all Pcs, so the rate per
                    ' unit is the list price itself, 12.
                    .ItemCode = Item : .ItemName = "MGS Rod" : .MainUnitName = "Pcs" : .PerUnitSelectionName = "Pcs" : .GrdTag_UnitName = "Pcs"
                    ' 2 units at 12 give the NetAmt of 24.
                    .MainQty = 2 : .ListPriceMU = 12 : .NetPriceMU = 12 : .NetPriceAllUnit = 12 : .ListPriceAllUnit = 12 : .NetAmt = 24
                End With
                ' The edited voucher is written back so the form's field holds the new lines when
                ' cvset reads it.
                VchField.SetValue(F, Vch)
                F.GetType().GetMethod("cvset", Flags).Invoke(F, Nothing)
                ' The column index comes from the form's private GrdTag_RatePerUnit field rather
                ' than a fixed number, so the check follows the form's column layout.
                Assert.Equal(12.0, CDbl(F.KpGridW1.Grid.Rows(0).Cells(CInt(F.GetType().GetField("GrdTag_RatePerUnit", Flags).GetValue(F))).Value))
            Finally
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub
End Class
