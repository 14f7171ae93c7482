Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Sales > Add on a Single Tax Voucher Wise local type (CGST 6, SGST 6), Apply Tax (F4): the bill sundry grid gets the
' CGST row and its SGST row after it, each at the type's rate.
Public Class VchWiseTaxTests
    <Fact>
    Public Sub LocalVchWiseType_TaxRowsCarryItsCGSTAndSGSTRates()
        TestCompany.Open()
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                F.GetType().GetField("STypes", Flags).SetValue(F, New MasterConfig.udtMasterSalePurchaseType With {.TaxType = 0, .Region = 0, .CGST = "6", .SGST = "6"})
                F.cmdTaxF4.Visible = True   ' the type's entry shows Apply Tax for a voucher-wise type
                F.KpGridW2.Height = 120   ' the small test display lays the grid out a row short
                F.GetType().GetMethod("CallCmdTaxF4click", Flags).Invoke(F, Nothing)
                Dim Tag = Function(N As String) CInt(F.GetType().GetField(N, Flags).GetValue(F))
                Dim Rows = F.KpGridW2.Grid.Rows
                Assert.Equal({"CGST", "6.00", "SGST", "6.00"}, {Rows(0).Cells(Tag("GrdTag_BSName")).Value, Rows(0).Cells(Tag("GrdTag_BSAtRate")).Value, Rows(1).Cells(Tag("GrdTag_BSName")).Value, Rows(1).Cells(Tag("GrdTag_BSAtRate")).Value}.Select(Function(V) CStr(V)))
            Finally
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub
    ' Sales > Add on the seeded L/GST-MultiRate, lines of 300 at 12% and 400 at 5%, Apply Tax (F4): CGST and SGST rows at 6%
    ' and at 2.5%, 18.00 each on the 300 and 10.00 each on the 400.
    <Fact>
    Public Sub LocalMultiRateType_TaxRowsTaxEachRate()
        TestCompany.Open()
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                Dim ID As String = CStr(F.GetType().GetField("FormID", Flags).GetValue(F))
                F.GetType().GetField("STypes", Flags).SetValue(F, GlobalConstant.C_MConfig.LoadSaleTypeMaster(1187, 0))
                F.GetType().GetField("oneTimeActivate", Flags).SetValue(F, True)   ' as the form's first activation sets it
                For Each L In {({0, 300, 12, 6}), ({1, 400, 5, 2.5})}
                    GlobalConstant.KP_Query("Insert into Tran2 (FormID, SrNo, MainQty, NotionalAmt, NetAmt) values (?, ?, 1, 0, ?)", 2, ID, L(0), L(1))
                    GlobalConstant.KP_Query("Insert into GSTSummary (FormID, SrNo, VchCode, ItemIGSTPer, ItemCGSTPer, ItemSGSTPer, ActualAmt, CM2, TaxAmt) values (?, ?, 0, ?, ?, ?, ?, ?, ?)", 2, ID, L(0), L(2), L(3), L(3), L(1), L(1), L(1))
                Next
                F.GetType().GetMethod("recbillsun", Flags).Invoke(F, {0, 0})   ' the lines' entry works the bill's base row
                F.cmdTaxF4.Visible = True
                F.KpGridW2.Height = 120
                F.GetType().GetMethod("CallCmdTaxF4click", Flags).Invoke(F, Nothing)
                Dim Rows As ADODB.Recordset = GlobalConstant.KP_Query("Select Percentage, Amount from BSunInfo where FormID = ? and SrNo >= 0 order by SrNo", 2, ID)
                Dim Got As New List(Of Double)
                While Not Rows.EOF
                    Got.Add(CDbl(Rows.Fields("Percentage").Value)) : Got.Add(CDbl(Rows.Fields("Amount").Value)) : Rows.MoveNext()
                End While
                Assert.Equal({6, 18, 6, 18, 2.5, 10, 2.5, 10}, Got)
            Finally
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub
    ' A VAT-type voucher of 1000 whose sundries are, by serial, 100 freight, a 40 VAT row and a 50 VAT row, the last one
    ' entered first: the goods' CM2 takes the bill up to the first VAT row by serial, 1000 + 100 = 1100 on its 1000.
    <Fact>
    Public Sub VatTypeSundries_CM2StopsAtTheFirstTaxRowBySerial()
        TestCompany.Open()
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Dim Rate As Double = GlobalConstant.tmpCurrencyConRate
        Try
            Dim ID As String = "VWCM"
            F.GetType().GetField("FormID", Flags).SetValue(F, ID)
            F.GetType().GetField("STypes", Flags).SetValue(F, New MasterConfig.udtMasterSalePurchaseType With {.TaxType = 1, .Region = 1})
            F.GetType().GetField("oneTimeActivate", Flags).SetValue(F, True)
            GlobalConstant.tmpCurrencyConRate = 1
            For Each R In {({-1, 0, 1000}), ({3, GlobalConstant.BSNature_VAT, 50}), ({1, 0, 100}), ({2, GlobalConstant.BSNature_VAT, 40})}
                GlobalConstant.KP_Query("Insert into BSunInfo (FormID, SrNo, Nature, Amount, TaxAmount, ZeroTax) values (?, ?, ?, ?, 0, 0)", 2, ID, R(0), R(1), R(2))
            Next
            GlobalConstant.KP_Query("Insert into GSTSummary (FormID, SrNo, VchCode, ActualAmt) values (?, 0, 0, 1000)", 2, ID)
            F.GetType().GetMethod("UpdateGSTTax", Flags).Invoke(F, {True})
            Assert.Equal(1100.0, CDbl(GlobalConstant.KP_Query("Select CM2 from GSTSummary where FormID = ?", 2, ID).Fields("CM2").Value))
        Finally
            GlobalConstant.tmpCurrencyConRate = Rate
            F.Dispose()
        End Try
    End Sub
    ' A local type on the single tax path with cess 1% and additional cess 3%, and a bill with a cess line and an
    ' additional cess line: the tax summary keeps the cess rate 1 and takes the additional cess rate 3; so does the twin form.
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub LocalTypeWithAdditionalCess_KeepsTheCessRate(Twin As Boolean)
        TestCompany.Open()
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As Form
        If Twin Then F = New CybeVia.frmInventryVch_ReStr With {.InventryVchtype = 9} Else F = New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Dim Rate As Double = GlobalConstant.tmpCurrencyConRate
        Try
            Dim ID As String = "VWAC" & Twin.ToString()
            F.GetType().GetField("FormID", Flags).SetValue(F, ID)
            F.GetType().GetField("STypes", Flags).SetValue(F, New MasterConfig.udtMasterSalePurchaseType With {.TaxType = 0, .Region = 0, .Cess = "1", .AdCess = "3"})
            F.GetType().GetField("oneTimeActivate", Flags).SetValue(F, True)
            GlobalConstant.tmpCurrencyConRate = 1
            For Each R In {({-1, 0, 1000}), ({1, GlobalConstant.BSNature_CessonGST, 10}), ({2, GlobalConstant.BSNature_AddCessonGST, 6})}
                GlobalConstant.KP_Query("Insert into BSunInfo (FormID, SrNo, Nature, Amount, TaxAmount, ZeroTax) values (?, ?, ?, ?, 0, 1000)", 2, ID, R(0), R(1), R(2))
            Next
            GlobalConstant.KP_Query("Insert into Tran2 (FormID, SrNo, MainQty) values (?, 1, 2)", 2, ID)
            GlobalConstant.KP_Query("Insert into GSTSummary (FormID, SrNo, VchCode, ActualAmt, ItmMainQty) values (?, 1, 0, 1000, 2)", 2, ID)
            F.GetType().GetMethod("UpdateGSTTax", Flags).Invoke(F, {True})
            Dim Row As ADODB.Recordset = GlobalConstant.KP_Query("Select Surcharge, ACessRate from GSTSummary where FormID = ?", 2, ID)
            Assert.Equal({1.0, 3.0}, {CDbl(Row.Fields("Surcharge").Value), CDbl(Row.Fields("ACessRate").Value)})
        Finally
            GlobalConstant.tmpCurrencyConRate = Rate
            F.Dispose()
        End Try
    End Sub
    ' Sales > Add, a line of 1000 and a bill sundry of 50 that affects the cost of goods: the line's cost after sundries
    ' is 1050.
    <Fact>
    Public Sub SundryAffectingGoods_ReachesTheLineCost()
        TestCompany.Open()
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Try
            F.Show()
            Dim ID As String = CStr(F.GetType().GetField("FormID", Flags).GetValue(F))
            F.GetType().GetField("STypes", Flags).SetValue(F, New MasterConfig.udtMasterSalePurchaseType With {.TaxType = 0})
            GlobalConstant.KP_Query("Insert into Tran2 (FormID, SrNo, MainQty, NotionalAmt, NetAmt, NetPriceAllUnit, ItemDisStrature, ItemMarkStrature) values (?, 0, 10, 0, 1000, 100, 0, 0)", 2, ID)
            GlobalConstant.KP_Query("Insert into BSunInfo (FormID, SrNo, BSCode, Amount, AffectGoodsInSale) values (?, 0, 1162, 50, -1)", 2, ID)
            F.GetType().GetMethod("CalculateBinNetValue", Flags).Invoke(F, Nothing)
            Assert.Equal(1050.0, CDbl(GlobalConstant.KP_Query("Select ItemCostPriceBSundryAdjustment from Tran2 where FormID = ? and SrNo = 0", 2, ID).Fields(0).Value))
        Finally
            F.Close() : F.Dispose()
        End Try
    End Sub
    ' F2 on a local type's voucher with a CGST row: the local region is RegionsInfo's Abroad, so the save asks nothing of
    ' a wrong tax type (CGST/SGST is asked of only on an inter-state, India, type).
    <Fact>
    Public Sub LocalTypeWithCGSTRow_SaveAsksNoWrongTaxType()
        TestCompany.Open()
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Dim Titles As New List(Of String)
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   For Each Open As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                       If TypeOf Open Is CybeVia.frmMsgYesNo Then Titles.Add(CType(Open, CybeVia.frmMsgYesNo).lblTitle.Text)
                                       Open.Close()
                                   Next
                               End Sub
            T.Start()
            Try
                F.Show()
                F.GetType().GetField("STypes", Flags).SetValue(F, New MasterConfig.udtMasterSalePurchaseType With {.TaxType = 0, .Region = 0, .CGST = "6", .SGST = "6"})
                GlobalConstant.KP_Query("Insert into BSunInfo (FormID, SrNo, BSCode, Nature) values (?, 0, 1162, ?)", 2, F.GetType().GetField("FormID", Flags).GetValue(F), GlobalConstant.BSNature_CGST)
                F.GetType().GetMethod("CheckWarning_BeforeSave", Flags).Invoke(F, Nothing)
                Assert.DoesNotContain("Wrong Tax Type !", Titles)
            Finally
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub
    ' Sales > Add on a Single Tax Voucher Wise local type saved through Master > Sale Type (CGST 6, SGST 6), lines of 300 and
    ' 400, Apply Tax (F4): the Tax Summary's GST rows carry the CGST 42.00 and SGST 42.00 of the bill sundry rows.
    <Fact>
    Public Sub UserMadeVchWiseType_TaxSummaryShowsItsCGSTAndSGST()
        TestCompany.Open()
        ConfUserControl.MasterDetails.SaleType_Add = True
        Using T As New CybeVia.frmSaleType2 With {.tmpSTPTType_Load = "SaleType"}
            T.Show()
            T.txtSaleTypeName.TextBox1.Text = "Local 12 Fixed" : T.txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" : T.txtRegion.TextBox1.Text = "Local"
            T.txtCGST.TextBox1.Text = "6" : T.txtSGST.TextBox1.Text = "6"
            GetType(CybeVia.frmSaleType2).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(T, {Nothing, EventArgs.Empty})
        End Using
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                Dim ID As String = CStr(F.GetType().GetField("FormID", Flags).GetValue(F))
                Dim Code As Long = CLng(TestCompany.Rows("Select Code from Master1 where MasterType = 13 and Name = 'Local 12 Fixed'").Fields("Code").Value)
                F.GetType().GetField("STypes", Flags).SetValue(F, GlobalConstant.C_MConfig.LoadSaleTypeMaster(Code, 0))
                F.GetType().GetField("oneTimeActivate", Flags).SetValue(F, True)
                For Each L In {({0, 300, 12, 6}), ({1, 400, 5, 2.5})}
                    GlobalConstant.KP_Query("Insert into Tran2 (FormID, SrNo, MainQty, NotionalAmt, NetAmt) values (?, ?, 1, 0, ?)", 2, ID, L(0), L(1))
                    GlobalConstant.KP_Query("Insert into GSTSummary (FormID, SrNo, VchCode, ItemIGSTPer, ItemCGSTPer, ItemSGSTPer, ActualAmt, CM2, TaxAmt) values (?, ?, 0, ?, ?, ?, ?, ?, ?)", 2, ID, L(0), L(2), L(3), L(3), L(1), L(1), L(1))
                Next
                F.GetType().GetMethod("recbillsun", Flags).Invoke(F, {0, 0})
                F.cmdTaxF4.Visible = True
                F.KpGridW2.Height = 120
                F.GetType().GetMethod("CallCmdTaxF4click", Flags).Invoke(F, Nothing)
                Dim Sums As ADODB.Recordset = GlobalConstant.KP_Query("Select sum(CGSTAmt) as C, sum(SGSTAmt) as S from GSTSummary where FormID = ?", 2, ID)
                Assert.Equal({42.0, 42.0}, {Math.Round(CDbl(Sums.Fields("C").Value), 2), Math.Round(CDbl(Sums.Fields("S").Value), 2)})
            Finally
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub

    ' Sales > Add in a VAT company on a local type with cess on: the tax summary's Cess column shows the rate's cess
    ' amount (10), not its SGST amount (25).
    <Fact>
    Public Sub VatCompanyLocalTypeWithCess_TaxSummaryCessColumnShowsTheCess()
        TestCompany.Open()
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim Co As CybeVia.NewGlobalConstant.udtCompanyInfo = CybeVia.NewGlobalConstant.CompanyInfoIxdatix
        Dim Conf As ConfigurationInfo.udtGSTInfoConfiguration = GlobalConstant.ConfGSTVij
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9}
        Try
            F.Show()
            CybeVia.NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" : GlobalConstant.ConfGSTVij.EnableCess = True
            F.GetType().GetField("STypes", Flags).SetValue(F, New MasterConfig.udtMasterSalePurchaseType With {.Region = 0})
            GlobalConstant.KP_Query("Insert into GSTSummary (FormID, SrNo, VchCode, TaxRate, IGSTPer, CGSTPer, SGSTPer, Surcharge, SurchargeAmt, ACessAmt, TaxAmt, IGSTAmt, CGSTAmt, SGSTAmt) values (?, 1, 0, 5, 0, 2.5, 2.5, 1, 10, 0, 1000, 0, 25, 25)", 2, CStr(F.GetType().GetField("FormID", Flags).GetValue(F)))
            F.GetType().GetMethod("LoadListGstDetails", Flags).Invoke(F, Nothing)
            Assert.Equal(10.0, CDbl(F.TaxList.Items(0).SubItems(3).Text))
        Finally
            CybeVia.NewGlobalConstant.CompanyInfoIxdatix = Co : GlobalConstant.ConfGSTVij = Conf : F.Close() : F.Dispose()
        End Try
    End Sub
End Class
