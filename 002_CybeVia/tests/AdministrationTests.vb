Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Administration's House Keeping jobs on GALRAZO's test company, and the License Manager's Validate Key
' against the licence server's stand-in, each run through the handler its button runs.
Public Class AdministrationTests

    ' Runs a form's handler as its button does; the message box it then shows is answered (closed) at once.
    Private Shared Sub Click(F As Form, Handler As String)
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If Open.Modal Then Open.Close()
                                   Next
                               End Sub
            T.Start()
            F.GetType().GetMethod(Handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
        End Using
    End Sub

    ' A sale on 17-04-2024 (a date no other test's voucher has) of 2 at 100 with CGST and SGST at 9% each at the main material centre; its code.
    Private Shared Function SaleWithGST(ItemName As String) As Long
        Dim It As NewMasterService.udtMasterItem = Nothing
        It.Name = ItemName : It.MCName = 201
        MasterConfig.SetItemMaster(It, Nothing, Nothing)
        Dim Vch As InventryVoucherUDT.TranSaleVchHeaderDetails = Nothing
        Vch.SeriesCode = 258 : Vch.VchDate = New Date(2024, 4, 17) : Vch.Vchno = "71".PadLeft(20, " "c) : Vch.Party = 1083 : Vch.VchAmount = 236
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(1) {}   ' the grid's last row is empty
        With Vch.GridInfo(0)
            .SrNo = 1 : .ItemCode = CLng(TestCompany.Rows("Select Code from Master1 where Name = '" & ItemName & "'").Fields("Code").Value)
            .MatCentCode = 201 : .MainQty = 2 : .ListPriceMU = 100 : .NetAmt = 236 : .AccPostName = "4"
            .CGSTPer = 9 : .SGSTPer = 9 : .CGSTAmt = 18 : .SGSTAmt = 18 : .GSTCGST_AMT = 18 : .GSTSGST_AMT = 18
        End With
        Return New InventryVoucherUDT().SaveInvVoucher(Vch, 9, Nothing, 0, "F2", Date.MinValue, False, False)
    End Function

    ' House Keeping > Recalculate Item Tax Amount: a line's tax amount (v61) becomes its CGST + SGST again,
    ' 18 + 18 = 36, and its taxable amount (v45) 236 - 36 = 200.
    <Fact>
    Public Sub RecalItemTaxAmt_OK_GivesEachLineItsTaxAmountAgain()
        TestCompany.Open()
        Dim VchCode As Long = SaleWithGST("Tax Recalc Item")
        TestCompany.Exec("Update Tran2 set v61 = 0, v45 = 0 where vchcode = " & VchCode & " and TranType = 1")
        Using F As New CybeVia.frmRegenrate
            F.ItemTaxOnly = True
            F.Show()   ' its Load makes its regenerate engine
            F.txtStartDate2.TextDateBefore = New Date(2024, 4, 17) : F.txtEndDate2.TextDateBefore = New Date(2024, 4, 17)
            F.SelectAllVch.Checked = True
            Click(F, "cmdSave_Click")
        End Using
        Dim Rs As ADODB.Recordset = TestCompany.Rows("Select v61, v45 from Tran2 where vchcode = " & VchCode & " and TranType = 1")
        Assert.Equal(36.0, CDbl(Rs.Fields("v61").Value))
        Assert.Equal(200.0, CDbl(Rs.Fields("v45").Value))
    End Sub

    ' House Keeping > Regenerate Master Files (Item): a sale of 2 whose stock rows were lost gets them back,
    ' 2 out of the main material centre.
    <Fact>
    Public Sub RegenerateItemStock_OK_RebuildsTheVouchersStockRows()
        TestCompany.Open()
        Dim VchCode As Long = SaleWithGST("Stock Regen Item")
        TestCompany.Exec("Delete from MasterBinItem where vchcode = " & VchCode)
        Using F As New CybeVia.RegenerateItemStock
            Click(F, "cmdSave_Click")
        End Using
        Dim Rs As ADODB.Recordset = TestCompany.Rows("Select sum(V1) as Qty, min(MasterCode1) as MC from MasterBinItem where vchcode = " & VchCode)
        Assert.Equal(-2.0, CDbl(Rs.Fields("Qty").Value))
        Assert.Equal(201.0, CDbl(Rs.Fields("MC").Value))
    End Sub

    ' License Manager > Validate Key: the licence server's stand-in refuses every serial and key, and the
    ' program says so in its own message.
    <Fact>
    Public Sub ValidateKey_AnySerialAndKey_IsRefusedWithTheProgramsInvalidKeyMessage()
        Using F As New CybeVia.frmLicManagement
            F.txtSerialNo.TextBox1.Text = "SN12345"
            For Each K As CybeVia.KPTextBox In {F.txtRegkey1, F.txtRegkey2, F.txtRegkey3, F.txtRegkey4, F.txtRegkey5, F.txtRegkey6}
                K.TextBox1.Text = "AB12"
            Next
            CybeVia.My.MyProject.Forms.frmMsgOk.lblTitle.Text = ""
            Click(F, "Button1_Click")
        End Using
        Assert.Equal("Invalid Key", CybeVia.My.MyProject.Forms.frmMsgOk.lblTitle.Text)
        CybeVia.My.MyProject.Forms.frmMsgOk.Dispose()
    End Sub

    ' Change Password of a super user with the data checklist option: the form shows the option as saved
    ' (N), and a save keeps the user's other rights (right 5 off) while it stores the option's new value.
    <Fact>
    Public Sub ChangePassword_SuperUser_ShowsSavedCheckListAndKeepsOtherRights()
        TestCompany.Open()
        Dim C1 As String = "Æ" & String.Join("Æ", Enumerable.Range(1, 6000).Select(Function(i) "M" & i & If(i = 5 Or i = 2312, "F", "T"))) & "Æ"
        TestCompany.Exec("Insert into UserControl ([Name],[SuperUser],[Password],[UT],[C1]) Values ('Cpw Admin',-1,'" & GlobalConstant.EncryptPassword("OLD") & "',2,'" & C1 & "')", 0)
        Dim WasUser As String = CybeVia.CompInfo.CurrentUser, WasCheckList As Boolean = GlobalConstant.ConfGeneralVij.EnableDataCheckList
        Try
            CybeVia.CompInfo.CurrentUser = "Cpw Admin" : GlobalConstant.ConfGeneralVij.EnableDataCheckList = True
            Using F As New CybeVia.frmChangePassword
                F.Show()
                Assert.Equal("N", F.txtDataCheckList.TextBox1.Text)
                F.txtDataCheckList.TextBox1.Text = "Y"
                Click(F, "cmdSave_Click")
            End Using
        Finally
            CybeVia.CompInfo.CurrentUser = WasUser : GlobalConstant.ConfGeneralVij.EnableDataCheckList = WasCheckList
        End Try
        Dim Saved As String = GlobalConstant.C_EQ.RunSqlQueryReturn("Select C1 from UserControl where Name = 'Cpw Admin'", 0).Fields("C1").Value & ""
        TestCompany.Exec("Delete from UserControl where Name = 'Cpw Admin'", 0)
        Assert.Contains("ÆM5FÆ", Saved, StringComparison.Ordinal)
        Assert.Contains("ÆM2312TÆ", Saved, StringComparison.Ordinal)
    End Sub

    ' Change Password to another user's name in other letters' case is refused, so no two users share a name.
    <Fact>
    Public Sub ChangePassword_ToAnotherUsersNameInOtherCase_IsRefused()
        TestCompany.Open()
        For Each Name As String In {"Cpw First", "Cpw Second"}
            TestCompany.Exec("Insert into UserControl ([Name],[SuperUser],[Password],[UT],[C1]) Values ('" & Name & "',0,'" & GlobalConstant.EncryptPassword("OLD") & "',1,'Æ')", 0)
        Next
        Dim WasUser As String = CybeVia.CompInfo.CurrentUser
        Try
            CybeVia.CompInfo.CurrentUser = "Cpw First"
            Using F As New CybeVia.frmChangePassword
                F.Show()
                F.txtUserName.TextBox1.Text = "CPW SECOND"
                Click(F, "cmdSave_Click")
            End Using
        Finally
            CybeVia.CompInfo.CurrentUser = WasUser
        End Try
        Dim Kept As Integer = CInt(GlobalConstant.C_EQ.RunSqlQueryReturn("Select Count(*) as N from UserControl where Name = 'Cpw First'", 0).Fields("N").Value)
        TestCompany.Exec("Delete from UserControl where Name In ('Cpw First', 'Cpw Second')", 0)
        Assert.Equal(1, Kept)
    End Sub

    ' Compact Database's Select with no company selected in the list does nothing, before the backup question.
    <Fact>
    Public Sub CompactDB_SelectWithNoRowSelected_DoesNothing()
        Dim WasModel As String = CybeVia.CompInfo.KP_Model
        Try
            CybeVia.CompInfo.KP_Model = "Acc_Model"
            Using F As New CybeVia.FrmCompactDB
                Using T As New Timer With {.Interval = 200}
                    AddHandler T.Tick, Sub()
                                           For Each Open As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                               CybeVia.CompInfo.YesNoClick = 1 : Open.Close()
                                           Next
                                       End Sub
                    T.Start()
                    GetType(CybeVia.FrmCompactDB).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
                End Using
                Assert.True(F.cmdSave.Enabled)
            End Using
        Finally
            CybeVia.CompInfo.KP_Model = WasModel
        End Try
    End Sub

    ' Merge Items: a voucher line's batch reference to the source item (on party 1083) moves to the target item.
    <Fact>
    Public Sub MergeItems_MovesTheSourceItemsVoucherReferenceToTheTarget()
        TestCompany.Open()
        For Each Name As String In {"Merge Source Item", "Merge Target Item"}
            Dim It As NewMasterService.udtMasterItem = Nothing
            It.Name = Name : It.MCName = 201
            MasterConfig.SetItemMaster(It, Nothing, Nothing)
        Next
        Dim Source As Long = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'Merge Source Item'").Fields("Code").Value)
        Dim Target As Long = CLng(TestCompany.Rows("Select Code from Master1 where Name = 'Merge Target Item'").Fields("Code").Value)
        TestCompany.Exec("Insert Into VchItemRef (FormID, ItemCode, PartyCode, method, MainQty) Values ('MRG1', " & Source & ", 1083, 1, 5)")
        Using F As New CybeVia.frmMergeItemAccount With {.MergeType = 2}
            Assert.True(CBool(GetType(CybeVia.frmMergeItemAccount).GetMethod("MergeItem", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, New Object() {Source, Target})))
        End Using
        Assert.Equal(CDbl(Target), CDbl(TestCompany.Rows("Select ItemCode from VchItemRef where FormID = 'MRG1'").Fields("ItemCode").Value))
    End Sub

    ' House Keeping > Deactivate Master for Bill Sundry, Enter on the status "All": the grid lists every bill sundry.
    <Fact>
    Public Sub DeactivateMaster_BillSundryAll_ListsTheBillSundries()
        TestCompany.Open()
        MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "Deactivate Freight", .PrintName = "Deactivate Freight", .AliasName = ""}, 9)
        Using F As New CybeVia.frmMasterBlockDeactive
            F.Show()
            F.KpListDefault1.TextBox1.Text = "Bill Sundry"
            GetType(CybeVia.frmMasterBlockDeactive).GetMethod("KpListDefault2_Text_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, New KeyEventArgs(Keys.Enter)})
            Assert.Equal(CInt(TestCompany.Rows("Select Count(*) as N from Master1 where MasterType = 9").Fields("N").Value), F.KpGridW1.Grid.RowCount)
        End Using
    End Sub

    ' House Keeping > Block Master: a group blocked in the grid loaded for Account Group is saved as blocked, even when
    ' the master type was changed to Item Group before the save.
    <Fact>
    Public Sub BlockMaster_TypeChangedBeforeSave_BlocksTheGroupTheGridShowed()
        TestCompany.Open()
        Using F As New CybeVia.frmMasterBlock
            F.Show()
            F.txtMasterType.TextBox1.Text = "Account Group"
            GetType(CybeVia.frmMasterBlock).GetMethod("KpListDefault2_Text_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, New KeyEventArgs(Keys.Enter)})
            Dim Name As String = F.KpGridW1.Grid.Rows(0).Cells(0).Value
            F.KpGridW1.Grid.Rows(0).Cells(1).Value = "Y"
            F.txtMasterType.TextBox1.Text = "Item Group"
            Using T As New Timer With {.Interval = 200}
                AddHandler T.Tick, Sub()
                                       For Each Open As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                           CybeVia.CompInfo.YesNoClick = 1 : Open.Close()
                                       Next
                                   End Sub
                T.Start()
                GetType(CybeVia.frmMasterBlock).GetMethod("Button1_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            End Using
            Dim Code As Long = GlobalConstant.C_MS.MasterName2Code(Name, 1, 0)
            Assert.NotEqual(0, CInt(TestCompany.Rows("Select BlockMaster from MasterHelp where Mastercode = " & Code).Fields("BlockMaster").Value))
        End Using
    End Sub

    ' House Keeping > Update Daily Message: a saved message stays when the delete prompt is closed with Escape.
    <Fact>
    Public Sub UpdateDailyMessage_EscapeInTheDeletePrompt_KeepsTheMessage()
        TestCompany.Open()
        Using F As New CybeVia.frmUpdateDailyMessage, T As New Timer With {.Interval = 200}
            Dim Answer As Keys = Keys.Enter
            AddHandler T.Tick, Sub()
                                   For Each Open As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                       If TypeOf Open Is CybeVia.frmMsgYesNo Then
                                           GetType(CybeVia.frmMsgYesNo).GetMethod(If(Answer = Keys.Escape, "frmMsgYesNo_KeyDown", "cmdOk_Click"), BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Open, {Open, New KeyEventArgs(Answer)})
                                       Else
                                           Open.Close()
                                       End If
                                   Next
                               End Sub
            T.Start()
            FormKeys.Show(F)
            F.txtDate.TextBox1.Text = "01-01-2024"
            F.txtVchType.TextBox1.Text = "-All-"
            F.txtMsg1.TextBox1.Text = "Escape keeps this message"
            GetType(CybeVia.frmUpdateDailyMessage).GetMethod("Button1_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            Assert.Equal(1, TestCompany.Rows("Select Msg1 from DailyMassage where Msg1 = 'Escape keeps this message'").RecordCount)
            Answer = Keys.Escape
            GetType(CybeVia.frmUpdateDailyMessage).GetMethod("cmdDelete_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            Assert.Equal(1, TestCompany.Rows("Select Msg1 from DailyMassage where Msg1 = 'Escape keeps this message'").RecordCount)
        End Using
    End Sub

    ' Configuration > Config Report Size and Font Style: Apply with the size box cleared keeps the list's font and
    ' shows the font with size 0.00 (the font was made at size 0 and threw).
    <Fact>
    Public Sub ReportSizeFont_ApplyWithTheSizeCleared_ShowsSizeZero()
        TestCompany.Open()
        Using F As New CybeVia.frmSetReportSizeFont
            F.Show()
            F.txtFontSize.TextBox1.Text = ""
            F.GetType().GetMethod("Button1_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            Assert.Equal("0.00", F.MastList.Items(0).SubItems(1).Text)
        End Using
    End Sub
End Class
