Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Master forms as the Master menu opens them, on GALRAZO's shared test company.
Public Class MasterFormTests

    Private Shared Function NextSequence() As String
        Using f As New FrmProcessMaster
            f.GetType().GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {EventArgs.Empty})
            Return f.txtProcessSeq.TextBox1.Text
        End Using
    End Function

    <Fact>
    Public Sub ProcessMaster_FirstProcessGetsSequence1_TheNextOneMore()
        GALRAZO.Tests.TestCompany.Open()
        If GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where MasterType = 206").RecordCount = 0 Then Assert.Equal("1", NextSequence())
        ' A process saved as the form saves it, with sequence 7: the next one is offered 8.
        Dim P As New GALRAZO.MasterConfig.udtMasterProcess With {.Name = "Form Cutting", .AliasName = "", .ProcessSquence = 7, .DefaultMC = 201}
        GALRAZO.MasterConfig.SetProcessMaster(P)
        Assert.Equal("8", NextSequence())
    End Sub

    ' A pick-list box keeps only its entries: typing into a filled box opens the list at the entry
    ' typed, a key no entry follows is refused, and Enter takes the entry.
    <Fact>
    Public Sub KPListBox_TypingOverAValue_OpensTheList_RefusesAFragment_EnterTakesTheEntry()
        Using c As New KPListBox
            c.ListBox1.Items.AddRange({"Chandigarh", "Punjab", "Rajasthan"})
            c.TextBox1.Text = "Chandigarh" : c.TextBox1.SelectAll()   ' as the box takes the focus
            Dim Typed As New List(Of Boolean)
            For Each ch As Char In "Pux" & ChrW(13)
                Dim e As New KeyPressEventArgs(ch)
                c.TextBox1.GetType().GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c.TextBox1, {e})
                If Not e.Handled Then c.TextBox1.SelectedText = ch
                Typed.Add(Not e.Handled)
                If ch = "P"c Then Assert.True(c.ListBox1.Visible)
            Next
            Assert.Equal({True, True, False, False}, Typed)
            Assert.Equal("Punjab", c.TextBox1.Text)
        End Using
    End Sub

    ' A group a new company is seeded with opens in Account Group Modify with its credit limit, and its save keeps it.
    <Fact>
    Public Sub AccountGroupModify_SeededGroup_OpensAndReSaves()
        GALRAZO.Tests.TestCompany.Open()
        ConfUserControl.MasterDetails.AccountGroup_Modify = True
        Using F As New frmAccGrp With {.ModMasterCode = 112}
            F.Show()   ' runs the form's Load, whose error Show does not pass on here, so the group is loaded again to see it
            GetType(frmAccGrp).GetMethod("ModifyMaster_Load", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, Nothing)
            Assert.Equal("0.00", F.txtMaxCr.TextBox1.Text)
            F.txtAlias.TextBox1.Text = "Banks"
            GetType(frmAccGrp).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing, EventArgs.Empty})
        End Using
        Dim R As ADODB.Recordset = GALRAZO.Tests.TestCompany.Rows("Select Alias, T2 from Master1 where Code = 112")
        Assert.Equal({"Banks", "0"}, {CStr(R.Fields("Alias").Value), CStr(R.Fields("T2").Value)})
    End Sub

    ' Closing an empty Account Group Add with its X shows no message (Mono validates the fields on Close), while its save still says the name is blank.
    <Fact>
    Public Sub AccountGroupAdd_Empty_ClosesWithoutMessage_SaveSaysNameIsBlank()
        GALRAZO.Tests.TestCompany.Open()
        Dim Msgs As New List(Of String)
        Using F As New frmAccGrp, T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   For Each Open As frmMsgOk In Application.OpenForms.OfType(Of frmMsgOk)().ToList()
                                       Msgs.Add(Open.lblMsg.Text) : Open.Close()
                                   Next
                               End Sub
            T.Start()
            F.Show()
            refreshTest = True : bValidateTextBox = True
            GetType(frmAccGrp).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing, EventArgs.Empty})
            Assert.Equal({"Master Name is Blank. "}, Msgs)
            GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F.KpBackScreen1.lblClose, {EventArgs.Empty})
            Assert.Equal({"Master Name is Blank. "}, Msgs)
            Assert.True(F.IsDisposed)
        End Using
    End Sub

    ' Currency Conversion: a letter typed on the currency cell marks the currency it starts, and Enter takes that one.
    <Fact>
    Public Sub CurrencyConversion_TypedLetterAndEnter_TakeTheCurrencyItStarts()
        GALRAZO.Tests.TestCompany.Open()
        GALRAZO.MasterConfig.SetCurrencyMaster(New GALRAZO.MasterConfig.udtMasterCurrency With {.Name = "Zloty", .CurrencyString = "Zloty", .CurrencySubString = "Grosz"})
        Using F As New frmCurrencyConversion
            F.Show()
            F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(0)
            GetType(frmCurrencyConversion).GetMethod("KpGridW1_RowColKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing, New KeyPressEventArgs("Z"c)})
            GetType(frmCurrencyConversion).GetMethod("txtListMaster_Text_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing, New KeyEventArgs(Keys.Enter)})
            Assert.Equal("Zloty", F.KpGridW1.Grid.Rows(0).Cells(0).Value)
        End Using
    End Sub

    ' A sale type saved with Type of Transaction "Others", Enter passing through the box, stores that kind (1), and Modify shows "Others" again.
    <Fact>
    Public Sub SaleType_SavedWithTypeOfTransactionOthers_StoresOthers_ModifyShowsIt()
        GALRAZO.Tests.TestCompany.Open()
        ConfUserControl.MasterDetails.SaleType_Add = True : ConfUserControl.MasterDetails.SaleType_Modify = True
        Using F As New frmSaleType2 With {.tmpSTPTType_Load = "SaleType"}
            F.Show()
            F.txtSaleTypeName.TextBox1.Text = "Local 18 Fixed" : F.txtTypeTrans.TextBox1.Text = "Others"
            GetType(TextBox).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F.txtTypeTrans.TextBox1, {New KeyEventArgs(Keys.Enter)})   ' Enter walks through the box
            GetType(frmSaleType2).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing, EventArgs.Empty})
        End Using
        Dim R As ADODB.Recordset = GALRAZO.Tests.TestCompany.Rows("Select Code, V15 from Master1 where MasterType = 13 and Name = 'Local 18 Fixed'")
        Assert.Equal(STPTTypeTrans_Others, CInt(R.Fields("V15").Value))
        Using F As New frmSaleType2 With {.tmpSTPTType_Load = "SaleType", .ModMasterCode = CLng(R.Fields("Code").Value)}
            F.Show()
            Assert.Equal("Others", F.txtTypeTrans.TextBox1.Text)
        End Using
    End Sub

    ' A location's account for inventory voucher postings (the box accounting in pure inventory vouchers shows) offers the
    ' accounts outside Stock-in-hand, not the Stock account kept under it.
    <Fact>
    Public Sub Location_InventoryVoucherPostingAccount_ListsTheAccountsOutsideStockInHand()
        GALRAZO.Tests.TestCompany.Open()
        Using F As New frmMC
            F.txtStkTransfer.TextBox1.GetType().GetMethod("OnGotFocus", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F.txtStkTransfer.TextBox1, {EventArgs.Empty})
            Dim Names As List(Of String) = F.txtStkTransfer.ListBox1.Items.Cast(Of Object).Select(Function(x) x.ToString()).ToList()
            Assert.Contains("Cash", Names)
            Assert.DoesNotContain("Stock", Names)
        End Using
    End Sub

    ' An empty City Add (the State / City / Country form) and Cost Centre Add close with Esc without the blank-name
    ' message (Mono validates the fields on Close); the City save still says the name is blank.
    <Fact>
    Public Sub CityAndCostCentreAdd_Empty_EscClosesWithoutMessage()
        GALRAZO.Tests.TestCompany.Open()
        Dim Msgs As New List(Of String)
        Using City As New frmF3DefaultMaster With {.CreateF3MasterCode = 114}, CostCentre As New FrmCostCenter, T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If TypeOf Open Is frmMsgYesNo Then Open.GetType().GetMethod("cmdOk_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Open, {Open, EventArgs.Empty})
                                       If TypeOf Open Is frmMsgOk Then Msgs.Add(CType(Open, frmMsgOk).lblMsg.Text) : Open.Close()
                                   Next
                               End Sub
            T.Start()
            For Each F As Form In {City, CostCentre}
                F.Show() : Application.DoEvents()
                refreshTest = True : bValidateTextBox = True
                If F Is City Then GetType(frmF3DefaultMaster).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing, EventArgs.Empty})
                F.GetType().GetMethod(F.GetType().Name & "_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, New KeyEventArgs(Keys.Escape)})
                Assert.True(F.IsDisposed)
            Next
            Assert.Equal({"Master Name is Blank. "}, Msgs)
        End Using
    End Sub

    ' A process saved with work area Out-Side Job Work opens in Modify after job work is switched off, showing that area.
    <Fact>
    Public Sub ProcessMasterModify_SavedOutSideJobWork_OpensWithJobWorkOff()
        GALRAZO.Tests.TestCompany.Open()
        Dim P As New GALRAZO.MasterConfig.udtMasterProcess With {.Name = "Outside Plating", .AliasName = "", .ProcessSquence = 3, .DefaultMC = 201, .ProcessWorkArea = 1}
        GALRAZO.MasterConfig.SetProcessMaster(P)
        Dim Was As Boolean = GALRAZO.GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite
        GALRAZO.GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = False
        Try
            Using f As New FrmProcessMaster With {.ModMasterCode = CInt(GALRAZO.GlobalConstant.C_MS.MasterName2Code("Outside Plating", 206, 0))}
                f.GetType().GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {EventArgs.Empty})
                Assert.Equal("Out-Side Job Work", f.txtWorkingArea.TextBox1.Text)
            End Using
        Finally
            GALRAZO.GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = Was
        End Try
    End Sub

    ' Duplicate (F12) of a cost centre or a cost centre group opens the master as a new one: saved under another name it
    ' is a second master, and the original keeps its name.
    <Fact>
    Public Sub CostCentreAndGroupDuplicate_SavedUnderNewName_AddsACopy_KeepsTheOriginal()
        GALRAZO.Tests.TestCompany.Open()
        ConfUserControl.MasterDetails.CostCenter_Add = True : ConfUserControl.MasterDetails.CostCenter_Modify = True
        ConfUserControl.MasterDetails.CostCenterGroup_Add = True : ConfUserControl.MasterDetails.CostCenterGroup_Modify = True
        Dim Centre As Long = GALRAZO.MasterStuctures.SaveAllMaster(New GALRAZO.GlobalConstant.MasterDetails With {.Name = "CCD Source", .PrintName = "CCD Source", .AliasName = ""}, 4)
        GALRAZO.MasterConfig.SetCostCenterGrpMaster(New GALRAZO.MasterConfig.udtMasterCostCenterGrp With {.Name = "CCG Source", .AliasName = "", .PrimaryGrp = True})
        Dim Grp As Long = GALRAZO.GlobalConstant.C_MS.MasterName2Code("CCG Source", 3)
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If TypeOf Open Is frmMsgYesNo Then Open.GetType().GetMethod("cmdOk_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Open, {Open, EventArgs.Empty})
                                       If TypeOf Open Is frmMsgOk Then Open.Close()
                                   Next
                               End Sub
            T.Start()
            Dim CentreForm As New FrmCostCenter With {.ModMasterCode = Centre, .Master_Duplicate = True}
            Dim GrpForm As New FrmCostCenterGrp With {.ModMasterCode = Grp, .Master_Duplicate = True}
            For Each Case1 As Object() In {New Object() {CentreForm, CentreForm.txtName, Centre, "CCD Source", "CCD Copy", 4},
                                           New Object() {GrpForm, GrpForm.txtName, Grp, "CCG Source", "CCG Copy", 3}}
                Dim F As Form = Case1(0), Name As KPTextBox = Case1(1)
                F.GetType().GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {EventArgs.Empty})
                Assert.Equal(Case1(3), Name.TextBox1.Text)
                Name.TextBox1.Text = Case1(4)
                F.GetType().GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing, EventArgs.Empty})
                F.Close() : F.Dispose()
                Assert.Equal(Case1(3), GALRAZO.GlobalConstant.C_MS.MasterCode2Name(Case1(2)))
                Dim Copy As Long = GALRAZO.GlobalConstant.C_MS.MasterName2Code(Case1(4), Case1(5))
                Assert.True(Copy > 0 And Copy <> Case1(2))
            Next
        End Using
    End Sub

    ' A user who may modify workers and worker groups but not add them opens an existing worker and an existing group:
    ' Save stays on for the permitted edit.
    <Fact>
    Public Sub WorkerAndWorkerGroupModify_ModifyRightWithoutAddRight_KeepsSave()
        GALRAZO.Tests.TestCompany.Open()
        GALRAZO.MasterConfig.SetWorkerMaster(New GALRAZO.MasterConfig.udtMasterWorker With {.Name = "Modify Only Worker", .AliasName = "", .ParentWorker = 1447, .DefaultAccount = 1450})
        Dim Worker As Long = GALRAZO.GlobalConstant.C_MS.MasterName2Code("Modify Only Worker", 210, 0)
        Dim Was = ConfUserControl.MasterDetails
        Try
            ConfUserControl.MasterDetails.Worker_Add = False : ConfUserControl.MasterDetails.Worker_Modify = True
            ConfUserControl.MasterDetails.WorkerGroup_Add = False : ConfUserControl.MasterDetails.WorkerGroup_Modify = True
            Using W As New frmWorker With {.ModMasterCode = Worker}, G As New frmWorkerGroup With {.ModMasterCode = 1447}
                For Each F As Form In {W, G}
                    F.GetType().GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {EventArgs.Empty})
                Next
                Assert.Equal({True, True}, {W.cmdSave.Enabled, G.cmdSave.Enabled})
            End Using
        Finally
            ConfUserControl.MasterDetails = Was
        End Try
    End Sub

    ' A user who may modify process categories but not delete them presses F8 on an existing category and confirms: the
    ' category stays.
    <Fact>
    Public Sub ProcessCategoryModify_F8WithoutDeleteRight_KeepsTheCategory()
        GALRAZO.Tests.TestCompany.Open()
        GALRAZO.MasterConfig.SetProcessCategoryMaster(New GALRAZO.MasterConfig.udtMasterProcessCategory With {.Name = "Kept Process Category", .AliasName = "", .PrimaryYN = True})
        Dim Code As Long = GALRAZO.GlobalConstant.C_MS.MasterName2Code("Kept Process Category", 207, 0)
        Dim Was = ConfUserControl.MasterDetails
        Try
            ConfUserControl.MasterDetails.ProcessCategory_Delete = False : ConfUserControl.MasterDetails.ProcessCategory_Modify = True
            Using F As New frmProcessCategory With {.ModMasterCode = Code}, T As New Timer With {.Interval = 200}
                AddHandler T.Tick, Sub()
                                       For Each Q As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If TypeOf Q Is frmMsgYesNo Then
                                               Q.GetType().GetMethod("cmdOk_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Q, {Q, EventArgs.Empty})
                                           ElseIf Q.Modal Then
                                               Q.Close()
                                           End If
                                       Next
                                   End Sub
                FormKeys.Show(F)
                T.Start()
                F.GetType().GetMethod("frmProcessCategory_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, New KeyEventArgs(Keys.F8)})
            End Using
        Finally
            ConfUserControl.MasterDetails = Was
        End Try
        Assert.Equal(Code, GALRAZO.GlobalConstant.C_MS.MasterName2Code("Kept Process Category", 207, 0))
    End Sub

    ' Transport Master - Add, kept open for the next entry: a master saved without typing a GSTIN keeps none, and
    ' F2 on a name already saved, pressed while the name box has focus, says so and stores no second master.
    <Fact>
    Public Sub TransportAdd_NextMasterWithoutGstin_F2OnSavedName_NotStoredTwice()
        GALRAZO.Tests.TestCompany.Open()
        ConfUserControl.MasterDetails.Transport_Add = True : ConfUserControl.MasterDetails.Transport_Modify = True
        Dim Code As Func(Of String, Long) = Function(N) GALRAZO.GlobalConstant.C_MS.MasterName2Code(N, 70, 0)
        Dim Msgs As New List(Of String)
        Using F As New frmF3Transport With {.CreateF3MasterCode = 70}, T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   For Each M As frmMsgOk In Application.OpenForms.OfType(Of frmMsgOk)().ToList()
                                       Msgs.Add(M.lblMsg.Text) : M.Close()
                                   Next
                               End Sub
            T.Start()
            FormKeys.Show(F)
            refreshTest = True : bValidateTextBox = True
            For Each Entry As String() In {New String() {"MFT Roadways", "24AAACU1234A1Z5"}, New String() {"MFT Carriers", Nothing}, New String() {"MFT Roadways", Nothing}}
                F.txtName.TextBox1.Text = Entry(0)
                If Entry(1) IsNot Nothing Then F.txtGST.TextBox1.Text = Entry(1)
                F.GetType().GetMethod("frmF3DefaultMaster_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, New KeyEventArgs(Keys.F2)})
            Next
            Assert.Equal("", GALRAZO.MasterConfig.LoadTransportMaster(Code("MFT Carriers")).GSTTIN & "")
            Assert.Equal(1, CInt(GALRAZO.Tests.TestCompany.Rows("Select count(*) as n from Master1 where MasterType = 70 and Name = 'MFT Roadways'").Fields("n").Value))
            Assert.Equal({"Master Name Already Exists."}, Msgs)
            bValidateTextBox = False : F.Close() : bValidateTextBox = True
        End Using
    End Sub

    ' Answers every Save? prompt with Yes and closes every message, collecting the messages.
    Private Shared Function AnswerYes(Msgs As List(Of String)) As Timer
        Dim T As New Timer With {.Interval = 200}
        AddHandler T.Tick, Sub()
                               For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If TypeOf Open Is frmMsgYesNo Then Open.GetType().GetMethod("cmdOk_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Open, {Open, EventArgs.Empty})
                                   If TypeOf Open Is frmMsgOk Then Msgs.Add(CType(Open, frmMsgOk).lblMsg.Text) : Open.Close()
                               Next
                           End Sub
        T.Start()
        Return T
    End Function

    ' A contact named with an apostrophe, its city picked from the city master, saves, and keeps that city's code.
    <Fact>
    Public Sub Contact_NameWithApostrophe_SavesWithItsCity()
        GALRAZO.Tests.TestCompany.Open()
        ConfUserControl.MasterDetails.Contact_Add = True : ConfUserControl.MasterDetails.Contact_Modify = True
        Dim City As Long = GALRAZO.GlobalConstant.C_MS.MasterName2Code("Contact City", 114, 0)
        If City = 0 Then City = GALRAZO.MasterStuctures.SaveAllMaster(New GALRAZO.GlobalConstant.MasterDetails With {.Name = "Contact City", .PrintName = "Contact City", .AliasName = ""}, 114)
        Dim Msgs As New List(Of String)
        Using F As New frmContact, T As Timer = AnswerYes(Msgs)
            F.Show()
            F.txtName.TextBox1.Text = "D'Souza Traders" : F.txtAddCity.TextBox1.Text = "Contact City"
            GetType(frmContact).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing, EventArgs.Empty})
        End Using
        Dim R As ADODB.Recordset = GALRAZO.Tests.TestCompany.Rows("Select V1 from Master1 where MasterType = 109 and Name = 'D''Souza Traders'")
        Assert.Equal(1, R.RecordCount)
        Assert.Equal(City, CLng(R.Fields("V1").Value))
    End Sub

    ' A contact group under another one, switched to Primary Y in Modify, saves with no parent.
    <Fact>
    Public Sub ContactGroupModify_SwitchedToPrimary_SavesWithoutParent()
        GALRAZO.Tests.TestCompany.Open()
        ConfUserControl.MasterDetails.ContactGroup_Add = True : ConfUserControl.MasterDetails.ContactGroup_Modify = True
        GALRAZO.GlobalConstant.ConfContactMasterOpnFldVij = GALRAZO.GlobalConstant.c_config.LoadConfigMasterContactOpnFld()   ' as opening the company loads it
        GALRAZO.MasterConfig.SetContactGrpMaster(New GALRAZO.MasterConfig.udtMasterContactGrp With {.Name = "CGrp Parent", .AliasName = "", .PrimaryGrp = True})
        Dim Parent As Long = GALRAZO.GlobalConstant.C_MS.MasterName2Code("CGrp Parent", 110, 0)
        GALRAZO.MasterConfig.SetContactGrpMaster(New GALRAZO.MasterConfig.udtMasterContactGrp With {.Name = "CGrp Child", .AliasName = "", .PrimaryGrp = False, .UnderGrp = Parent})
        Dim Child As Long = GALRAZO.GlobalConstant.C_MS.MasterName2Code("CGrp Child", 110, 0)
        Dim Msgs As New List(Of String)
        Using F As New frmContactGrp With {.ModMasterCode = Child}, T As Timer = AnswerYes(Msgs)
            F.GetType().GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {EventArgs.Empty})
            Assert.Equal("CGrp Parent", F.txtUnderGrp.TextBox1.Text)
            F.txtPrimary.TextBox1.Text = "Y"
            GetType(frmContactGrp).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing, EventArgs.Empty})
        End Using
        Assert.Equal(0L, CLng(GALRAZO.Tests.TestCompany.Rows("Select ParentGrp from Master1 where Code = " & Child).Fields("ParentGrp").Value))
    End Sub

    ' An item category group under another one, switched to Primary Y in Modify, saves with no parent.
    <Fact>
    Public Sub ItemCategoryGroupModify_SwitchedToPrimary_SavesWithoutParent()
        GALRAZO.Tests.TestCompany.Open()
        ConfUserControl.MasterDetails.ItemCategoryGroup_Add = True : ConfUserControl.MasterDetails.ItemCategoryGroup_Modify = True
        Dim Parent As Long = GALRAZO.MasterStuctures.SaveAllMaster(New GALRAZO.GlobalConstant.MasterDetails With {.Name = "ICGrp Parent", .PrintName = "ICGrp Parent", .AliasName = "", .B1 = True}, 102)
        Dim Child As Long = GALRAZO.MasterStuctures.SaveAllMaster(New GALRAZO.GlobalConstant.MasterDetails With {.Name = "ICGrp Child", .PrintName = "ICGrp Child", .AliasName = "", .ParentGrp = Parent}, 102)
        Using F As New frmItemCategoryGrp With {.ModMasterCode = Child}, T As Timer = AnswerYes(New List(Of String))
            F.GetType().GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {EventArgs.Empty})
            Assert.Equal("ICGrp Parent", F.txtUnderGrp.TextBox1.Text)
            F.txtPrimary.TextBox1.Text = "Y"
            GetType(frmItemCategoryGrp).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing, EventArgs.Empty})
        End Using
        Assert.Equal(0L, CLng(GALRAZO.Tests.TestCompany.Rows("Select ParentGrp from Master1 where Code = " & Child).Fields("ParentGrp").Value))
    End Sub

    ' A new currency saved under the name of an existing one is refused; the name stays with one master.
    <Fact>
    Public Sub Currency_SavedUnderAnExistingName_IsRefused()
        GALRAZO.Tests.TestCompany.Open()
        ConfUserControl.MasterDetails.Currency_Add = True : ConfUserControl.MasterDetails.Currency_Modify = True
        If GALRAZO.GlobalConstant.C_MS.MasterName2Code("Peso", 7, 0) = 0 Then GALRAZO.MasterConfig.SetCurrencyMaster(New GALRAZO.MasterConfig.udtMasterCurrency With {.Name = "Peso", .CurrencyString = "Peso", .CurrencySubString = "Centavo"})
        Dim Msgs As New List(Of String)
        Using F As New frmCurrency, T As Timer = AnswerYes(Msgs)
            F.Show()
            F.txtName.TextBox1.Text = "Peso"
            GetType(frmCurrency).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing, EventArgs.Empty})
        End Using
        Assert.Equal(1, GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where MasterType = 7 and Name = 'Peso'").RecordCount)
        Assert.Contains("Master Name Already Exists.", Msgs)
    End Sub

    ' Currency Conversion opened to modify 5 April 2025 (day-first dates) shows the rates saved for that day.
    <Fact>
    Public Sub CurrencyConversionModify_DayFirstDate_ShowsThatDaysRates()
        GALRAZO.Tests.TestCompany.Open()
        If GALRAZO.GlobalConstant.C_MS.MasterName2Code("Dinar", 7, 0) = 0 Then GALRAZO.MasterConfig.SetCurrencyMaster(New GALRAZO.MasterConfig.udtMasterCurrency With {.Name = "Dinar", .CurrencyString = "Dinar", .CurrencySubString = "Fils"})
        Dim Dinar As Long = GALRAZO.GlobalConstant.C_MS.MasterName2Code("Dinar", 7, 0)
        GALRAZO.Tests.TestCompany.Exec("Delete from CurrencyConver where MasterCode = " & Dinar)
        GALRAZO.Tests.TestCompany.Exec("Insert into CurrencyConver (mastercode, srno, buyrate, [date], sellrate, stdrate) Values (" & Dinar & ", 1, 220, #2025-04-05#, 230, 225)")
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-IN")
        Try
            Using F As New frmCurrencyConversion With {.tmpModifyCurrency = True, .tmpModifyDate = New Date(2025, 4, 5)}
                F.Show()
                Assert.Equal("Dinar", F.KpGridW1.Grid.Rows(0).Cells(0).Value)
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub

    ' A batch structure saved, with Yes to its save question, under the name another structure already has is
    ' refused, so the name stays with the first one.
    <Fact>
    Public Sub BatchStructure_SavedUnderATakenName_IsRefused()
        GALRAZO.Tests.TestCompany.Open()
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   For Each Open As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                       CompInfo.YesNoClick = 1 : Open.Close()
                                   Next
                               End Sub
            T.Start()
            For Each Attempt As Integer In {1, 2}
                Using F As New frmConfigBatchStructure With {.Frequecy = "Yearly"}
                    F.Show()
                    F.txtName.TextBox1.Text = "Twice Named Structure"
                    GetType(frmConfigBatchStructure).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
                End Using
            Next
        End Using
        Assert.Equal(1, CInt(GALRAZO.Tests.TestCompany.Rows("Select Count(*) as N From Master1 Where MasterType = 172 And Name = 'Twice Named Structure'").Fields("N").Value))
    End Sub

    ' Item Group Add with sale credit days 30 and purchase credit days 60 typed into their boxes saves 30 as the
    ' group's sale days and 60 as its purchase days, which Modify shows in the same boxes.
    <Fact>
    Public Sub ItemGroupAdd_CreditDays_SavedAsSaleAndPurchaseDays_ModifyShowsThem()
        GALRAZO.Tests.TestCompany.Open()
        ConfUserControl.MasterDetails.ItemGroup_Add = True : ConfUserControl.MasterDetails.ItemGroup_Modify = True
        Using F As New frmItmGrp, T As Timer = AnswerYes(New List(Of String))
            F.Show()
            F.txtName.TextBox1.Text = "Credit Days Group"
            F.txtCrSaleDays.TextBox1.Text = "30"
            F.txtCrDaysPur.TextBox1.Text = "60"
            GetType(frmItmGrp).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing, EventArgs.Empty})
        End Using
        Dim Code As Long = GALRAZO.GlobalConstant.C_MS.MasterName2Code("Credit Days Group", 5, 0)
        Dim G As GALRAZO.MasterConfig.udtMasterItemGrp = GALRAZO.MasterConfig.LoadItemGrpMaster(Code)
        Assert.Equal({30.0, 60.0}, {G.CreditSale, G.CreditPur})
        Using F As New frmItmGrp With {.ModMasterCode = Code}, T As Timer = AnswerYes(New List(Of String))
            F.Show()
            Assert.Equal({30.0, 60.0}, {Val(F.txtCrSaleDays.TextBox1.Text), Val(F.txtCrDaysPur.TextBox1.Text)})
        End Using
    End Sub

    ' The list of units, with a unit stored without an alias: that unit is listed with the others.
    <Fact>
    Public Sub UnitList_UnitWithoutAlias_IsListed()
        GALRAZO.Tests.TestCompany.Open()
        GALRAZO.Tests.TestCompany.Exec("Delete From Master1 Where Code = 98831")
        GALRAZO.Tests.TestCompany.Exec("Insert Into Master1 ([Code],[MasterType],[Name],[PrintName]) Values (98831, 8, 'UL Sheet', 'UL Sheet')")
        Try
            Using F As New frmMasterList
                F.Show()
                GetType(frmMasterList).GetMethod("LoadUnitMaster", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, Nothing)
                Assert.Contains("UL Sheet", F.MastList.Items.Cast(Of ListViewItem).Select(Function(I) I.Text))
            End Using
        Finally
            GALRAZO.Tests.TestCompany.Exec("Delete From Master1 Where Code = 98831")
        End Try
    End Sub

    ' A material centre saved without an alias or a parent group is listed (the null fields threw and the list stopped).
    <Fact>
    Public Sub MaterialCentreList_CentreWithoutAliasOrGroup_IsListed()
        GALRAZO.Tests.TestCompany.Open()
        GALRAZO.Tests.TestCompany.Exec("Delete From Master1 Where Code = 98832")
        GALRAZO.Tests.TestCompany.Exec("Insert Into Master1 ([Code],[MasterType],[Name],[PrintName],[ParentGrp]) Values (98832, 11, 'ML Yard', 'ML Yard', 0)")
        Try
            Using F As New frmMasterList
                F.filter1 = "ALL"
                F.Show()
                GetType(frmMasterList).GetMethod("LoadMCMaster", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, Nothing)
                Assert.Contains("ML Yard", F.MastList.Items.Cast(Of ListViewItem).Select(Function(I) I.Text))
            End Using
        Finally
            GALRAZO.Tests.TestCompany.Exec("Delete From Master1 Where Code = 98832")
        End Try
    End Sub

    ' The master menu leaves out a master the user has no right to when the first master is allowed (every row
    ' followed the first row's right).
    <Fact>
    Public Sub MasterMenu_SecondMasterWithoutRight_IsLeftOut()
        GALRAZO.Tests.TestCompany.Open()
        Dim Was = CompInfo.MasterTreeSetting
        Try
            Using F As New frmMasterAltF3
                CompInfo.MasterTreeSetting = GALRAZO.UserControl.MasterTreeSetting().Select(Function(S) If(S = "", S, "True" & S.Substring(S.IndexOf(ChrW(177))))).ToArray()
                F.LoadMasterTV()
                Dim First = F.MasterTV.Nodes(0).Text, Second = F.MasterTV.Nodes(1).Text
                CompInfo.MasterTreeSetting(Array.FindIndex(CompInfo.MasterTreeSetting, Function(S) S.EndsWith(ChrW(177) & Second))) = "False"
                F.LoadMasterTV()
                Dim Shown = F.MasterTV.Nodes.Cast(Of TreeNode).Select(Function(T) T.Text).ToList()
                Assert.Contains(First, Shown)
                Assert.DoesNotContain(Second, Shown)
            End Using
        Finally
            CompInfo.MasterTreeSetting = Was
        End Try
    End Sub

    ' Enter on the description of Party Wise Item Code's last row leaves the cursor there (it moved to a row past the
    ' grid and threw).
    <Fact>
    Public Sub PartyWiseItem_EnterOnTheLastRowsDescription_StaysOnTheLastRow()
        GALRAZO.Tests.TestCompany.Open()
        Using F As New frmPartyWiseItem
            F.Show()
            Dim Last As Integer = F.KpGridW1.Grid.RowCount - 1
            F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(Last).Cells(1)
            GetType(frmPartyWiseItem).GetMethod("KpGridW1_RowColEnter", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, New KeyEventArgs(Keys.Return)})
            Assert.Equal(Last, F.KpGridW1.Grid.CurrentCell.RowIndex)
        End Using
    End Sub

    ' Material Center Add with its purchase credit-days box cleared saves the location.
    <Fact>
    Public Sub LocationAdd_CreditDaysCleared_Saves()
        GALRAZO.Tests.TestCompany.Open()
        ConfUserControl.MasterDetails.MaterialCenter_Add = True : ConfUserControl.MasterDetails.MaterialCenter_Modify = True
        Using F As New frmMC, T As Timer = AnswerYes(New List(Of String))
            F.Show()
            F.txtName.TextBox1.Text = "Blank Days Location"
            F.txtGrpName.TextBox1.Text = CStr(GALRAZO.Tests.TestCompany.Rows("Select Name from Master1 where MasterType = 10").Fields("Name").Value)
            F.txtCrDaysPur.TextBox1.Text = ""
            GetType(frmMC).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing, EventArgs.Empty})
        End Using
        Assert.True(GALRAZO.GlobalConstant.C_MS.MasterName2Code("Blank Days Location", 11, 0) > 0)
    End Sub

    ' A salesperson's Modify shows the stored telephone number, so saving the record again keeps it.
    <Fact>
    Public Sub SalesmanModify_ShowsTheStoredTelephoneNumber()
        GALRAZO.Tests.TestCompany.Open()
        GALRAZO.MasterConfig.SetSaleManMaster(New GALRAZO.MasterConfig.udtMasterSalesMan With {.Name = "Phone Salesman", .AliasName = "", .Telno = "0172-2654321"})
        Dim Code As Integer = CInt(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where MasterType = 19 and Name = 'Phone Salesman' order by Code desc").Fields("Code").Value)
        Using F As New frmSaleMan With {.ModMasterCode = Code}
            F.Show()
            Assert.Equal("0172-2654321", F.txtTelNo.TextBox1.Text)
        End Using
    End Sub

    ' Unit Modify for a user with the Modify right but not the Add right: Save stays on for the existing unit.
    <Fact>
    Public Sub UnitModify_ModifyRightWithoutAddRight_KeepsSave()
        GALRAZO.Tests.TestCompany.Open()
        Dim Was = ConfUserControl.MasterDetails
        Try
            ConfUserControl.MasterDetails.Unit_Add = False : ConfUserControl.MasterDetails.Unit_Modify = True
            Using F As New frmUnit With {.ModMasterCode = CLng(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where MasterType = 8").Fields("Code").Value)}
                F.Show()
                FormKeys.WaitFor(Function() F.Enabled, "the form taking input")
                Assert.True(F.cmdSave.Enabled)
            End Using
        Finally
            ConfUserControl.MasterDetails = Was
        End Try
    End Sub

    ' TDS Category Master - Modify: saving clears the screen for the next entry, so a master typed there and saved
    ' is added as a new one and the master just saved keeps its name.
    <Fact>
    Public Sub TDSCategoryModify_Saved_NextEntrySaved_IsANewMaster()
        GALRAZO.Tests.TestCompany.Open()
        ConfUserControl.MasterDetails.TDSCategory_Add = True : ConfUserControl.MasterDetails.TDSCategory_Modify = True
        Dim Code As Func(Of String, Long) = Function(N) GALRAZO.GlobalConstant.C_MS.MasterName2Code(N, 201, 0)
        Dim Msgs As New List(Of String)
        Using T As Timer = AnswerYes(Msgs)
            For Each Modify As Long In {0, 1}
                Using F As New frmTDS_TCS
                    If Modify = 1 Then F.ModMasterCode = Code("TDS Keep")
                    F.Show()   ' runs the form's Load; the stored master's payee rows are typed again below
                    For Each Name As String In If(Modify = 1, {"TDS Keep", "TDS Next"}, {"TDS Keep"})
                        F.txtName.TextBox1.Text = Name
                        F.txtDate.TextBox1.Text = "01-04-2026"
                        F.KpGridW1.Grid.Rows(0).Cells(0).Value = "Others"
                        F.KpGridW1.Grid.Rows(0).Cells(1).Value = "100.00"
                        F.KpGridW1.Grid.Rows(0).Cells(2).Value = "1.00"
                        F.KpGridW1.Grid.Rows(0).Cells(3).Value = "2.00"
                        F.GetType().GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing, EventArgs.Empty})
                    Next
                End Using
            Next
        End Using
        Assert.True(Code("TDS Keep") > 0)
        Assert.True(Code("TDS Next") > 0 And Code("TDS Next") <> Code("TDS Keep"))
    End Sub

    ' Add Tax Category for a user without the Add right (Save is off): F2 on the last tab leaves that tab selected (it
    ' selected the tab after the last one and threw).
    <Fact>
    Public Sub TaxCategoryAdd_WithoutAddRight_F2OnTheLastTab_StaysThere()
        GALRAZO.Tests.TestCompany.Open()
        Dim Was = ConfUserControl.MasterDetails
        Try
            ConfUserControl.MasterDetails.TaxCategory_Add = False
            Using T As Timer = AnswerYes(New List(Of String)), F As New frmTaxCategory
                F.Show()
                Assert.False(F.cmdSave.Enabled)
                Dim Last As Integer = F.TabControl1.TabCount - 1
                F.TabControl1.SelectTab(Last)
                F.ActiveControl = F.txtName
                F.GetType().GetMethod("frmTaxCategory_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, New KeyEventArgs(Keys.F2)})
                Assert.Equal(Last, F.TabControl1.SelectedIndex)
            End Using
        Finally
            ConfUserControl.MasterDetails = Was
        End Try
    End Sub

    ' Every modal form that opens is named in Opened and closed.
    Private Shared Function CloseModal(Opened As List(Of String)) As Timer
        Dim T As New Timer With {.Interval = 200}
        AddHandler T.Tick, Sub()
                               For Each Open As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   Opened.Add(Open.Name) : Open.Close()
                               Next
                           End Sub
        T.Start()
        Return T
    End Function

    ' A user who may modify sale types but not delete them clicks the delete shortcut of the back screen on an existing
    ' sale type and confirms: the sale type stays, as with F8.
    <Fact>
    Public Sub SaleTypeModify_DeleteShortcutWithoutDeleteRight_KeepsTheSaleType()
        GALRAZO.Tests.TestCompany.Open()
        Dim Was = ConfUserControl.MasterDetails
        Dim Code As Func(Of Long) = Function() GALRAZO.GlobalConstant.C_MS.MasterName2Code("Kept Sale Type", 13, 0)
        Try
            ConfUserControl.MasterDetails.SaleType_Add = True : ConfUserControl.MasterDetails.SaleType_Modify = True : ConfUserControl.MasterDetails.SaleType_Delete = False
            If Code() = 0 Then
                Using F As New frmSaleType2 With {.tmpSTPTType_Load = "SaleType"}
                    F.Show()
                    F.txtSaleTypeName.TextBox1.Text = "Kept Sale Type" : F.txtTypeTrans.TextBox1.Text = "Others"
                    GetType(TextBox).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F.txtTypeTrans.TextBox1, {New KeyEventArgs(Keys.Enter)})
                    GetType(frmSaleType2).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing, EventArgs.Empty})
                End Using
            End If
            Dim Kept As Long = Code()
            Assert.True(Kept > 0)
            Using T As Timer = AnswerYes(New List(Of String)), F As New frmSaleType2 With {.tmpSTPTType_Load = "SaleType", .ModMasterCode = Kept}
                F.Show()
                GetType(frmSaleType2).GetMethod("KpBackScreen1_ShortCutId", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.KpBackScreen1.lbl_Short4, EventArgs.Empty})
            End Using
            Assert.Equal(Kept, Code())
        Finally
            ConfUserControl.MasterDetails = Was
        End Try
    End Sub

    ' A user without the add right presses F3 in an account/contact list field of Account/Contact Creation, and in the
    ' BOM box of either inventory voucher form: no add dialog opens.
    <Fact>
    Public Sub AccContactListAndBomBox_F3WithoutAddRight_OpensNoAddDialog()
        GALRAZO.Tests.TestCompany.Open()
        Dim Was = ConfUserControl.MasterDetails
        Dim Opened As New List(Of String)
        Try
            ConfUserControl.MasterDetails.Account_Add = False : ConfUserControl.MasterDetails.BOM_Add = False
            Using T As Timer = CloseModal(Opened)
                Using F As New frmAccContactCreate
                    Dim L As New KPListBox With {.Name = "LM(1)"}
                    F.Controls.Add(L)
                    L.ListLoadType = ListLoadType.Acc_Contact1
                    GetType(frmAccContactCreate).GetField("LM", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(F, New KPListBox() {Nothing, L})
                    F.Show()
                    F.ActiveControl = L
                    F.Text_KeyDown(L, New KeyEventArgs(Keys.F3))
                End Using
                For Each F As Form In {New frmInventryVch_ReStr With {.InventryVchtype = 9}, New frmInventryVch With {.InventryVchtype = 9}}
                    Using F
                        F.GetType().GetMethod("txtBomList_Text_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing, New KeyEventArgs(Keys.F3)})
                    End Using
                Next
            End Using
        Finally
            ConfUserControl.MasterDetails = Was
        End Try
        Assert.Empty(Opened)
    End Sub

    ' A user who may modify BOMs but not locations presses Alt+M in the BOM box of either inventory voucher form on an
    ' existing BOM: the BOM master opens for the change.
    <Fact>
    Public Sub InventoryVoucherBomBox_AltMWithBomModifyRight_OpensTheBom()
        GALRAZO.Tests.TestCompany.Open()
        If GALRAZO.GlobalConstant.C_MS.MasterName2Code("Rights BOM", 15, 0) = 0 Then
            GALRAZO.MasterConfig.SetItemMaster(New GALRAZO.NewMasterService.udtMasterItem With {.Name = "Rights BOM Item", .MCName = 201}, Nothing, Nothing)
            Dim Item As Long = GALRAZO.GlobalConstant.C_MS.MasterName2Code("Rights BOM Item", 6, 0)
            GALRAZO.MasterConfig.SetBomMaster(New GALRAZO.MasterConfig.udtMasterBOM With {.Name = "Rights BOM", .ItemProduce = Item, .Qty = "1", .udtMasterBOMRawConsumedDetails = {New GALRAZO.MasterConfig.udtMasterBOMRawConsumedDetailsRow With {.MasterCode = Item, .Qty = 1, .Type = 1}}})
        End If
        Dim Was = ConfUserControl.MasterDetails
        Dim Opened As New List(Of String)
        Try
            ConfUserControl.MasterDetails.BOM_Modify = True : ConfUserControl.MasterDetails.MaterialCenter_Modify = False
            Using T As Timer = CloseModal(Opened)
                Using R As New frmInventryVch_ReStr With {.InventryVchtype = 9}, V As New frmInventryVch With {.InventryVchtype = 9}
                    R.txtBomList.TextBox1.Text = "Rights BOM" : V.txtBomList.TextBox1.Text = "Rights BOM"
                    For Each F As Form In {R, V}
                        F.GetType().GetMethod("txtBomList_Text_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing, New KeyEventArgs(Keys.M Or Keys.Alt)})
                    Next
                End Using
            End Using
        Finally
            ConfUserControl.MasterDetails = Was
        End Try
        Assert.Equal({"FrmBOM", "FrmBOM"}, Opened)
    End Sub

    ' A List field of the account creation form set to the tenth contact list (master type 1110, or 10) looks up that list.
    <Fact>
    Public Sub AccContactCreate_ListFieldOfTheTenthContactList_LooksUpThatList()
        Dim Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        For Each Code As Long In {1110, 10}
            Using F As New frmAccContactCreate
                Dim L As New KPListBox
                GetType(frmAccContactCreate).GetField("LB", Flags).SetValue(F, New Label() {Nothing, New Label})
                GetType(frmAccContactCreate).GetField("LM", Flags).SetValue(F, New KPListBox() {Nothing, L})
                GetType(frmAccContactCreate).GetField("tmpTabIndex", Flags).SetValue(F, 1)
                F.LoadOptFld("Zone", "List", 0, False, Code)
                Assert.Equal(ListLoadType.Acc_Contact10, L.ListLoadType)
            End Using
        Next
    End Sub

    ' A new account group saved with Configurable optional fields opens in Modify with the fields it was saved with.
    <Fact>
    Public Sub AccountGroup_SavedWithConfigurableFields_ModifyShowsThem()
        GALRAZO.Tests.TestCompany.Open()
        ConfUserControl.MasterDetails.AccountGroup_Add = True : ConfUserControl.MasterDetails.AccountGroup_Modify = True
        Using F As New frmAccGrp
            F.Show()
            F.txtName.TextBox1.Text = "Zone Parties"
            F.txtOptFldConfig.ListBox1.SelectedIndex = 2 : F.txtOptFldConfig.TextBox1.Text = "Configurable"
            F.txtAccount.TextBox1.Text = "1"
            F.KpGridW1.Grid.Rows(0).Cells(0).Value = "Zone" : F.KpGridW1.Grid.Rows(0).Cells(1).Value = "Text"
            GetType(frmAccGrp).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing, EventArgs.Empty})
        End Using
        Using F As New frmAccGrp With {.ModMasterCode = CInt(GALRAZO.GlobalConstant.C_MS.MasterName2Code("Zone Parties", 1, 0))}
            F.Show()
            Assert.Equal("Configurable", F.txtOptFldConfig.TextBox1.Text)
            Assert.Equal("1", F.txtAccount.TextBox1.Text)
            Assert.Equal("Zone", F.KpGridW1.Grid.Rows(0).Cells(0).Value)
        End Using
    End Sub

    ' A new material centre, contact or item group saved with Configurable optional fields keeps its field list under its
    ' own code.
    <Fact>
    Public Sub OtherGroups_SavedWithConfigurableFields_KeepThemUnderTheirCode()
        GALRAZO.Tests.TestCompany.Open()
        ConfUserControl.MasterDetails.MaterialCenterGroup_Add = True : ConfUserControl.MasterDetails.ContactGroup_Add = True : ConfUserControl.MasterDetails.ItemGroup_Add = True
        For Each Common As Long In {101, 102, 103, 104}   ' the common layouts, as a company's opening loads them
            GALRAZO.MasterStuctures.LoadConfigMastOptFld(Common)
        Next
        For Each G As Object() In {New Object() {New frmMCGrp, "Zone Centres", 10}, New Object() {New frmContactGrp, "Zone Contacts", 110}, New Object() {New frmItmGrp, "Zone Items", 5}}
            Dim Msgs As New List(Of String)
            Using F As Form = CType(G(0), Form), T As Timer = AnswerYes(Msgs)
                Dim C = Function(Name As String) F.GetType().GetProperty(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(F)
                F.Show()
                CType(C("txtName"), KPTextBox).TextBox1.Text = G(1) : CType(C("txtPrimary"), KPTextBox).TextBox1.Text = "Y"
                CType(C("txtOptFldConfig"), KPListDefault).ListBox1.SelectedIndex = 2 : CType(C("txtOptFldConfig"), KPListDefault).TextBox1.Text = "Configurable"
                CType(C("txtAccount"), KPTextBox).TextBox1.Text = "1"
                CType(C("KpGridW1"), KPGridW).Grid.Rows(0).Cells(0).Value = "Zone" : CType(C("KpGridW1"), KPGridW).Grid.Rows(0).Cells(1).Value = "Text"
                F.GetType().GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Nothing, EventArgs.Empty})
            End Using
            Dim Code As Long = GALRAZO.GlobalConstant.C_MS.MasterName2Code(G(1), G(2), 0)
            Assert.True(Code <> 0, G(1) & ": " & String.Join(" | ", Msgs))
            Assert.Equal("Zone", CStr(GALRAZO.Tests.TestCompany.Rows("Select T2 From Configuration2 Where MasterCode = " & Code & " And V1 = 1").Fields("T2").Value))
        Next
    End Sub

    ' Alt+M on a material centre named in the item opening stock's centre list opens that centre for modification.
    <Fact>
    Public Sub ItemOpeningCentreList_AltM_OpensThatCentre()
        GALRAZO.Tests.TestCompany.Open()
        Dim Was = ConfUserControl.MasterDetails
        Dim Opened As Long = -1
        Try
            ConfUserControl.MasterDetails.MaterialCenter_Modify = True
            Using F As New frmItemOpnRef2 With {.ItemName = "Opening Item", .MainUnit = "Pcs", .AltUnit = "Pcs", .SubUnit = "Pcs"}, T As New Timer With {.Interval = 200}
                AddHandler T.Tick, Sub()
                                       For Each M As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToArray()
                                           If TypeOf M Is frmMC Then Opened = CType(M, frmMC).ModMasterCode
                                           M.DialogResult = DialogResult.Cancel
                                       Next
                                   End Sub
                F.Show()
                T.Start()
                F.ListMaster.TextBox1.Text = CStr(GALRAZO.Tests.TestCompany.Rows("Select Name from Master1 where Code = 201").Fields("Name").Value)
                GetType(frmItemOpnRef2).GetMethod("ListMaster_Text_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.ListMaster, New KeyEventArgs(Keys.Alt Or Keys.M)})
            End Using
        Finally
            ConfUserControl.MasterDetails = Was
        End Try
        Assert.Equal(201L, Opened)
    End Sub
End Class
