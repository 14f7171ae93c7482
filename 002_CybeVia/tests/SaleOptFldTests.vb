Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' A sale of a series with optional fields (No. Of Optional Fields) keeps the values its optional field screen
' leaves (OFld_Vch) with the voucher, in its VchOtherInfo row; a sale opened for modifying shows its lines' additional fields.
Public Class SaleOptFldTests
    <Fact>
    Public Sub SaleSaved_KeepsItsOptionalFields()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Opt Pen", .MCName = 201}, Nothing, Nothing)
        Dim Series As Long = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 9)
        TestCompany.Exec("Update Master1 Set V14 = 2 Where Code = " & Series)
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9, .tmpSeriescode = Series}
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                Dim FormID As String = CStr(F.GetType().GetField("FormID", Flags).GetValue(F))
                Dim ItemCode As Long = GlobalConstant.C_MS.MasterName2Code("Opt Pen", 6, 0)
                GlobalConstant.KP_Query("Insert into Tran2 (FormID, SrNo, ItemCode, ItemName, MainQty, ListPriceMU, NetPriceAllUnit, NetAmt, CurrencyRate) values (?, 0, ?, 'Opt Pen', 2, 10, 10, 20, 1)", 2, FormID, ItemCode)
                ' The values the optional field screen (frmVchOptFld) leaves for the voucher.
                MasterStuctures.OFld_Vch = New String(20) {}
                MasterStuctures.OFld_Vch(0) = "Gj01" : MasterStuctures.OFld_Vch(1) = "7"
                F.GetType().GetMethod("SaveInvVch", Flags).Invoke(F, {False})
            Finally
                F.Close() : F.Dispose()
                TestCompany.Exec("Update Master1 Set V14 = 0 Where Code = " & Series)
            End Try
        End Using
        Dim Kept As ADODB.Recordset = TestCompany.Rows("Select OP1, OP2 From VchOtherInfo Where vchcode = (Select Max(vchcode) From Tran1 Where VchType = 9 And SeriesCode = " & Series & ")")
        Assert.False(Kept.EOF)
        Assert.Equal({"Gj01", "7"}, {CStr(Kept.Fields("OP1").Value), CStr(Kept.Fields("OP2").Value)})
    End Sub

    ' A sale opened for modifying shows each line's additional field values in their columns, where its save reads them
    ' again, so the modified sale keeps them.
    <Fact>
    Public Sub SaleOpenedForModifying_ShowsItsLinesAdditionalFields()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Add Pen", .MCName = 201}, Nothing, Nothing)
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = New Date(2024, 4, 10), .Vchno = "ADF1", .Party = 1083, .MatCent = 201, .SalePurType = "1183"}
        Vch.GridInfo = {New InventryVoucherUDT.TranInvBodyDetails With {.ItemCode = GlobalConstant.C_MS.MasterName2Code("Add Pen", 6, 0), .MatCentCode = 201, .MainQty = 2, .ListPriceMU = 10, .NetAmt = 20, .AddFld1 = "Ram", .AddFld2 = "B5"}}
        Dim VchCode As Long = New InventryVoucherUDT().SaveInvVoucher(Vch, 9, Nothing, 0, "ADFSA", Date.MinValue, False, False)
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9, .tmpSeriescode = 258, .ModVchCode = VchCode}
        Dim Company As CybeVia.NewGlobalConstant.udtCompanyInfo = CybeVia.NewGlobalConstant.CompanyInfoIxdatix
        CybeVia.NewGlobalConstant.CompanyInfoIxdatix.State = "Gujarat"
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                Dim Col = Function(N As String) CInt(F.GetType().GetField("GrdTag_" & N, Flags).GetValue(F))
                Assert.Equal({"Ram", "B5"}, {CStr(F.KpGridW1.Grid.Rows(0).Cells(Col("ItemAddFld1")).Value), CStr(F.KpGridW1.Grid.Rows(0).Cells(Col("ItemAddFld2")).Value)})
            Finally
                F.Close() : F.Dispose()
                CybeVia.NewGlobalConstant.CompanyInfoIxdatix = Company
            End Try
        End Using
    End Sub

    ' The optional field screen of a series with two text fields and one list field (Sale_OF1), its values as the sale
    ' leaves them; the test's own steps run on it, and the series gets its setup back.
    Private Sub OnOptionalFieldScreen(Steps As Action(Of CybeVia.frmVchOptFld))
        TestCompany.Open()
        Dim Code As Long = CLng(TestCompany.Rows("Select Code From Master1 Where MasterType = 21 And Alias = 'SALE' And Name = 'Main'").Fields("Code").Value)
        Dim Saved As New ConfigurationInfo.udtVoucherSeriesConfig With {.OptFld = 3}
        Saved.udtMasterOptionalFld = {New ConfigurationInfo.udtVchOptFldRow With {.SrNo = 1, .Caption = "Lorry No", .Type = 1},
                                      New ConfigurationInfo.udtVchOptFldRow With {.SrNo = 2, .Caption = "Driver", .Type = 1},
                                      New ConfigurationInfo.udtVchOptFldRow With {.SrNo = 3, .Caption = "Gate", .Type = 1, .MaintainDatabase = True, .MasterTypecode = 1001}}
        GlobalConstant.C_Config.SaveSeriesAddOptFld(Code, Saved)
        MasterStuctures.OFld_Vch = New String(20) {}
        MasterStuctures.OFld_Vch(0) = "GJ01"
        Try
            Using F As New CybeVia.frmVchOptFld With {.tmpSeriescode = Code, .tmpVchtype = 9, .tmpVchDate = "10-04-2024"}
                FormKeys.Show(F)
                Steps(F)
            End Using
        Finally
            TestCompany.Exec("Update Master1 Set V14 = 0 Where Code = " & Code)
            TestCompany.Exec("Delete From GridSetting Where GridID = 'VchOptFld' And MasterCode = " & Code)
        End Try
    End Sub

    ' F4 in the second text field puts the value picked from the list into that field; the first keeps its own.
    <Fact>
    Public Sub F4InSecondOptionalField_FillsThatField()
        OnOptionalFieldScreen(
            Sub(F)
                F.OT2.TextBox1.Focus()
                FormKeys.WaitFor(Function() F.OT2.TextBox1.Focused, "the second field focused")
                Using T As New Timer With {.Interval = 50}
                    AddHandler T.Tick, Sub()
                                           For Each L As CybeVia.frmF4List In Application.OpenForms.OfType(Of CybeVia.frmF4List)().Where(Function(o) o.Modal).ToList()
                                               GlobalConstant.Master_AltM = "Ramesh" : L.Close()
                                           Next
                                       End Sub
                    T.Start()
                    F.GetType().GetMethod("OT1_Text_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F.OT2.TextBox1, New KeyEventArgs(Keys.F4)})
                End Using
                Assert.Equal({"GJ01", "Ramesh"}, {F.OT1.TextBox1.Text, F.OT2.TextBox1.Text})
            End Sub)
    End Sub

    ' Alt+M on a list field opens its entry of that field's own list for modifying, and the modify screen saves it
    ' under that list.
    <Fact>
    Public Sub AltMOnOptionalListField_OpensItsEntry()
        OnOptionalFieldScreen(
            Sub(F)
                Dim Gate As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "North Gate"}, 1001)
                F.LM3.TextBox1.Text = "North Gate"
                F.LM3.TextBox1.Focus()
                FormKeys.WaitFor(Function() F.LM3.TextBox1.Focused, "the list field focused")
                Dim Opened As Long = -1, OpenedType As Long = -1
                Using T As New Timer With {.Interval = 50}
                    AddHandler T.Tick, Sub()
                                           For Each M As CybeVia.frmF3DefaultMaster In Application.OpenForms.OfType(Of CybeVia.frmF3DefaultMaster)().Where(Function(o) o.Modal).ToList()
                                               Opened = M.ModMasterCode : OpenedType = M.CreateF3MasterCode
                                               ' Closed as its Esc closes it, with the blank-name check of the box it leaves off.
                                               CybeVia.CompInfo.bValidateTextBox = False : M.Close() : CybeVia.CompInfo.bValidateTextBox = True
                                           Next
                                       End Sub
                    T.Start()
                    F.Text_KeyDown(F.LM3.TextBox1, New KeyEventArgs(Keys.Alt Or Keys.M))
                End Using
                Assert.Equal({Gate, 1001L}, {Opened, OpenedType})
            End Sub)
    End Sub
End Class
