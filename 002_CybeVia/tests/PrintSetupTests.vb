Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Administration > Configuration > Printing Configuration on GALRAZO's shared test company: the Standard Document
' Setting of Sales (frmStandardPrintDesign, format 1321), the layout designer frmConfigInvFormat on a stored format,
' and Advanced Document Setting (frmConfigPrint) making a format and handing it to the designer. The forms'
' questions (frmMsgYesNo) are answered Ok, their messages (frmMsgOk) kept and closed.
Public Class PrintSetupTests
    Private Shared Msgs As New List(Of String)

    ' Runs a form's handler as its button does, while its dialogs are answered; a designer it opens takes Layout.
    Private Shared Sub Run(F As Form, Handler As String, Optional Layout As Action(Of CybeVia.frmConfigInvFormat) = Nothing)
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If TypeOf Open Is CybeVia.frmMsgYesNo Then
                                           Open.GetType().GetMethod("cmdOk_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Open, {Open, EventArgs.Empty})
                                       ElseIf TypeOf Open Is CybeVia.frmMsgOk Then
                                           Msgs.Add(CType(Open, CybeVia.frmMsgOk).lblMsg.Text) : Open.Close()
                                       ElseIf TypeOf Open Is CybeVia.frmConfigInvFormat AndAlso Layout IsNot Nothing Then
                                           Layout(CType(Open, CybeVia.frmConfigInvFormat))
                                           Open.GetType().GetMethod("cmdSaveQuit_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Open, {Open, EventArgs.Empty})
                                       End If
                                   Next
                               End Sub
            T.Start()
            F.GetType().GetMethod(Handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
        End Using
    End Sub

    ' Advanced Document Setting > Sales: a new format of that name, as the screen's Add makes it; its code.
    Private Shared Function NewSalesFormat(Name As String) As Long
        Using F As New CybeVia.frmConfigPrint With {.PrintingTypeInvAccount = 1}
            F.Show()
            F.FormatTV.SelectedNode = F.FormatTV.Nodes("9")
            F.txtFormatName.TextBox1.Text = Name
            Run(F, "cmdAdd_Click")
            Return F.FormatTV.SelectedNode.Tag
        End Using
    End Function

    ' The print engine's page text of a sale in format Code, as it lays it out before drawing; Image: its first page drawn.
    Private Shared Function PageOf(Sale As Long, Code As Long, Optional ByRef Image As System.Drawing.Bitmap = Nothing) As String
        Using P As New CybeVia.FrmPrintingPreview With {.VchCode = Sale, .VchType = 9, .MasterFormatCode = Code, .MastType = 105}
            Image = CType(P.GetType().GetMethod("RenderPages", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(P, Nothing), List(Of System.Drawing.Bitmap))(0)
            Return P.GetType().GetField("txtFinalPrinting", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(P)
        End Using
    End Function

    ' Standard Document Setting > Sales, as frmConfigStandardPrint opens it.
    Private Shared Function SalesDesign() As CybeVia.frmStandardPrintDesign
        Dim F As New CybeVia.frmStandardPrintDesign With {.tmpVchType = 9, .ModMasterCode = 1321, .MasterType = 105, .PrintingTypeInvAccount = 1}
        F.Show()
        Application.DoEvents()
        Return F
    End Function

    ' Enter on Sales shows the stored setting (its S.N. caption, T62); a switch turned (Print Page Number, B43) and saved
    ' is shown so when the setting is opened again.
    <Fact>
    Public Sub StandardDocumentSetting_Sales_ShowsItsSettingAndKeepsASavedSwitch()
        TestCompany.Open()
        GlobalConstant.KP_Query("create table PST_Keep as select * from StandardPrintSetting where [code] = 1321", 1)
        Try
            Dim Turned As String
            Using F As CybeVia.frmStandardPrintDesign = SalesDesign()
                Assert.Equal("S.N.", F.txtSrnoCaption.TextBox1.Text)
                Turned = If(F.txtPageNumber.TextBox1.Text = "Y", "N", "Y")
                F.txtPageNumber.TextBox1.Text = Turned
                Run(F, "cmdSave_Click")
            End Using
            Using F As CybeVia.frmStandardPrintDesign = SalesDesign()
                Assert.Equal(Turned, F.txtPageNumber.TextBox1.Text)
            End Using
        Finally
            GlobalConstant.KP_Query("delete from StandardPrintSetting where [code] = 1321", 1)
            GlobalConstant.KP_Query("insert into StandardPrintSetting select * from PST_Keep", 1)
            GlobalConstant.KP_Query("drop table PST_Keep", 1)
        End Try
    End Sub

    ' A logo height (V23) and a footer logo's top (Type 2 V1) left empty save as 0, and the boxes saved beside them (logo
    ' width V24, footer logo left V6) keep what was typed when the setting is opened again.
    <Fact>
    Public Sub StandardDocumentSetting_Sales_SavesAnEmptySizeBoxAsZeroWithTheBoxesBesideIt()
        TestCompany.Open()
        GlobalConstant.KP_Query("create table PST_Keep as select * from StandardPrintSetting where [code] = 1321", 1)
        Try
            Using F As CybeVia.frmStandardPrintDesign = SalesDesign()
                F.txtHeightLogo1.TextBox1.Text = ""
                F.txtWidthLogo1.TextBox1.Text = "37.5"
                F.txtFooterLogoTop1.TextBox1.Text = ""
                F.txtFooterLogoLeft1.TextBox1.Text = "15"
                Run(F, "cmdSave_Click")
            End Using
            Using F As CybeVia.frmStandardPrintDesign = SalesDesign()
                Assert.Equal(0.0, Val(F.txtHeightLogo1.TextBox1.Text))
                Assert.Equal(37.5, Val(F.txtWidthLogo1.TextBox1.Text))
                Assert.Equal(0.0, Val(F.txtFooterLogoTop1.TextBox1.Text))
                Assert.Equal(15.0, Val(F.txtFooterLogoLeft1.TextBox1.Text))
            End Using
        Finally
            GlobalConstant.KP_Query("delete from StandardPrintSetting where [code] = 1321", 1)
            GlobalConstant.KP_Query("insert into StandardPrintSetting select * from PST_Keep", 1)
            GlobalConstant.KP_Query("drop table PST_Keep", 1)
        End Try
    End Sub

    ' Enter on the menu's Standard Document Setting opens the screen when the key is let go, not while it is down, so
    ' the key (or its repeats while held) cannot reach the screen's tree, which opens a designer on Enter.
    <Fact>
    Public Sub StandardDocumentSetting_FromTheMenuByEnter_OpensOnTheKeysRelease()
        TestCompany.Open()
        Dim Opened As New List(Of Long)
        Using Main As New CybeVia.frmMain, T As New Timer With {.Interval = 200}
            Main.AdminTV.SelectedNode = Main.AdminTV.Nodes.Add("StandardInvDocPrintConfig", "Standard Document Setting")
            AddHandler T.Tick, Sub()
                                   Dim Top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(F) F.Modal AndAlso F.Visible)
                                   If TypeOf Top Is CybeVia.frmConfigStandardPrint Then Opened.Add(CType(Top, CybeVia.frmConfigStandardPrint).MasterType)
                                   If Top IsNot Nothing Then Top.Close()
                               End Sub
            T.Start()
            For Each Handler As String In {"MenuTV_KeyDown", "MenuTV_KeyUp"}
                Main.GetType().GetMethod(Handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Main, {Main.AdminTV, New KeyEventArgs(Keys.Enter)})
                Assert.Equal(If(Handler = "MenuTV_KeyDown", 0, 1), Opened.Count)
            Next
        End Using
        Assert.Equal(105L, Opened(0))
    End Sub

    ' A click on the Configuration list's Standard Printing Settings, not yet selected, opens the document list (MasterType
    ' 105), as Enter does.
    <Fact>
    Public Sub StandardPrintingSettings_ByAClick_OpensTheDocumentList()
        TestCompany.Open()
        Dim Opened As Long = -1
        Using S As New CybeVia.frmShortCut, T As New Timer With {.Interval = 200}
            Dim Node As TreeNode = S.AdminTV.Nodes.Add("Standard Printing Settings")
            AddHandler T.Tick, Sub()
                                   Dim Top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(F) F.Modal AndAlso F.Visible)
                                   If TypeOf Top Is CybeVia.frmConfigStandardPrint Then Opened = CType(Top, CybeVia.frmConfigStandardPrint).MasterType
                                   If Top IsNot Nothing Then Top.Close()
                               End Sub
            T.Start()
            S.GetType().GetMethod("AdminTV_NodeMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(S, {S.AdminTV, New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 1, 0, 0)})
        End Using
        Assert.Equal(105L, Opened)
    End Sub

    ' Masters Configuration in the Configuration list opens what the menu's entry opens: Master Configurations.
    <Fact>
    Public Sub MastersConfiguration_InTheList_OpensMasterConfigurations()
        TestCompany.Open()
        Dim Opened As String = Nothing
        Using S As New CybeVia.frmShortCut, T As New Timer With {.Interval = 200}
            Dim Node As TreeNode = S.AdminTV.Nodes.Add("Masters Configuration")
            AddHandler T.Tick, Sub()
                                   Dim Top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(F) F.Modal AndAlso F.Visible)
                                   If TypeOf Top Is CybeVia.frmConfigMaster Then Opened = CType(Top, CybeVia.frmConfigMaster).KpBackScreen1.lblTitle.Text
                                   If Top IsNot Nothing Then Top.Close()
                               End Sub
            T.Start()
            S.GetType().GetMethod("AdminTV_NodeMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(S, {S.AdminTV, New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 1, 0, 0)})
        End Using
        Assert.Equal("Master Configurations", Opened)
    End Sub

    ' Standard Document Setting > Receipt (frmAccStdPrintDesign, format 1326) shows its stored setting: T63 in Terms 3.
    <Fact>
    Public Sub StandardDocumentSetting_Receipt_ShowsItsStoredSetting()
        TestCompany.Open()
        Using F As New CybeVia.frmAccStdPrintDesign With {.tmpVchType = 14, .ModMasterCode = 1326, .MasterType = 105, .PrintingTypeInvAccount = 1}
            F.Show()
            Assert.Equal("Description of Item", F.txtFooterTerms3.TextBox1.Text)
        End Using
    End Sub

    ' The layout designer opened on the Standard sale format shows its stored line counts, frame and item line.
    <Fact>
    Public Sub LayoutDesigner_OnTheStandardSaleFormat_ShowsItsStoredLayout()
        TestCompany.Open()
        Using F As New CybeVia.frmConfigInvFormat With {.ModMasterCode = 1321, .PrintingTypeInvAccount = 1}
            F.Show()
            Assert.Equal("20", F.txtLineBody.TextBox1.Text)
            Assert.Equal("Y", F.txtOuterBox.TextBox1.Text)
            Assert.StartsWith("{Item_SrNo,4,L}", F.txtItemDetails.Text)
        End Using
    End Sub

    ' The Standard sale format (1321) prints the amount in words on two lines, the second going on where the first, 69
    ' wide, stops: the page of a sale of 3,122.20 (70 characters) has one text row more at its left edge than that of 100.00.
    <Fact>
    Public Sub StandardSaleFormat_LongAmountInWords_PrintsWhole()
        TestCompany.Open()
        If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New CybeVia.PdfFontResolver()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PST Words", .MCName = 201}, Nothing, Nothing)
        Dim Sales As New List(Of Long), Rows As New List(Of Integer)
        Try
            For Each Amt As Double In {3122.2, 100}
                Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = New Date(2024, 4, 19), .Vchno = "W" & Amt, .Party = 1083, .MatCent = 201, .VchAmount = Amt}
                Vch.GridInfo = {New InventryVoucherUDT.TranInvBodyDetails With {.ItemCode = GlobalConstant.C_MS.MasterName2Code("PST Words", 6, 0), .SrNo = 1, .MainQty = 1, .ListPriceMU = Amt, .NetAmt = Amt}}
                Sales.Add(New InventryVoucherUDT().SaveInvVoucher(Vch, 9, Nothing, 0, "F2", Date.MinValue, False, False))
                Dim Page As System.Drawing.Bitmap = Nothing
                PageOf(Sales.Last, 1321, Page)
                ' Text rows starting in the page's left column: runs of rows with ink there.
                Dim Ink = Function(Y As Integer) Enumerable.Range(12, 6).Any(Function(X) Page.GetPixel(X, Y).R < 128)
                Rows.Add(Enumerable.Range(1, Page.Height - 1).Count(Function(Y) Ink(Y) And Not Ink(Y - 1)))
            Next
            Assert.True(Rows(0) > Rows(1), Rows(0) & " runs against " & Rows(1))
        Finally
            For Each Sale As Long In Sales
                CybeVia.GlobalVariables.DeleteInvTransaction(Sale, False)
            Next
            GlobalConstant.KP_Query("delete from Master1 where Name = 'PST Words'", 1)
        End Try
    End Sub

    ' Advanced Document Setting: a format named under Sales is made (type 105, V1 9) and selected; the same name again
    ' and a blank one are refused; the designer opened on it saves its layout to it, under its name, where the print
    ' dialog finds it by name.
    <Fact>
    Public Sub AdvancedDocumentSetting_NewSalesFormat_IsMadeAndTheDesignerSavesItsLayout()
        TestCompany.Open()
        Msgs.Clear()
        Try
            Using F As New CybeVia.frmConfigPrint With {.PrintingTypeInvAccount = 1}
                F.Show()
                F.FormatTV.SelectedNode = F.FormatTV.Nodes("9")
                Assert.Equal("Sales", F.FormatTV.SelectedNode.Text)
                F.txtFormatName.TextBox1.Text = "PST Bill"
                Run(F, "cmdAdd_Click")
                Assert.Equal("PST Bill", F.FormatTV.SelectedNode.Text)
                Dim Code As Long = F.FormatTV.SelectedNode.Tag
                Dim Row As ADODB.Recordset = GlobalConstant.KP_Query("select MasterType, V1 from Master1 where Code = ?", 1, Code)
                Assert.Equal("105 9", Val(Row.Fields("MasterType").Value & "") & " " & Val(Row.Fields("V1").Value & ""))
                F.txtFormatName.TextBox1.Text = "PST Bill"
                Run(F, "cmdAdd_Click")
                F.txtFormatName.TextBox1.Text = " "
                Run(F, "cmdAdd_Click")
                Assert.Equal({"Format Name Already Exists.", "Format Name is Blank. "}, Msgs.ToArray())
                Run(F, "cmdFormat_Click", Sub(D)
                                               D.txtLineBody.TextBox1.Text = "12"
                                               D.txtItemDetails.Text = "{Item_Name,22,L}"
                                           End Sub)
                Row = GlobalConstant.KP_Query("select Name, MasterType, V1, V3, P3 from Master1 where Code = ?", 1, Code)
                Assert.Equal("PST Bill 105 9 12 {Item_Name,22,L}", Row.Fields("Name").Value & " " & Val(Row.Fields("MasterType").Value & "") & " " & Val(Row.Fields("V1").Value & "") & " " & Val(Row.Fields("V3").Value & "") & " " & Row.Fields("P3").Value)
                Assert.Equal(Code, GlobalConstant.C_MS.MasterName2Code("PST Bill", 105, 9))
            End Using
        Finally
            GlobalConstant.KP_Query("delete from Master1 where MasterType = 105 and Name = 'PST Bill'", 1)
        End Try
    End Sub

    ' A header typed on two lines in the designer (here the box ends a typed line with vbLf) is saved as the two lines
    ' the print engine splits it into (vbCrLf).
    <Fact>
    Public Sub LayoutDesigner_HeaderOfTwoLines_IsSavedAsTwoPrintLines()
        TestCompany.Open()
        Try
            Dim Code As Long = NewSalesFormat("PST Lines")
            Using D As New CybeVia.frmConfigInvFormat With {.ModMasterCode = Code, .PrintingTypeInvAccount = 1}
                D.Show()
                D.txtHeaderSetting.Text = "{Party_Name,25,L}" & vbLf & "{Voucher_Number,10,L}"
                Run(D, "cmdSave_Click")
            End Using
            Dim P1 As String = GlobalConstant.KP_Query("select P1 from Master1 where Code = ?", 1, Code).Fields("P1").Value & ""
            Assert.Equal({"{Party_Name,25,L}", "{Voucher_Number,10,L}"}, Split(P1, vbCrLf))
        Finally
            GlobalConstant.KP_Query("delete from Master1 where MasterType = 105 and Name = 'PST Lines'", 1)
        End Try
    End Sub

    ' A sale's print dialog, as Alt+P opens it, offers the Invoice / Accounts choice; Accounts Vch. lists the sale's
    ' type-106 formats (the Standard one, 1372).
    <Fact>
    Public Sub SalePrintDialog_AccountsVch_ListsTheSalesVoucherFormats()
        TestCompany.Open()
        Using F As New CybeVia.frmVchPrint With {.PrintTypeInvAcc = 3, .VchType = 9, .SeriesCode = 258, .FormatCode = 1321}
            F.lblInvAcc.Visible = True
            F.Show()
            Assert.True(F.txtInvAcc.Visible)
            F.txtInvAcc.TextControl = "Accounts Vch."
            Assert.Equal(1372L, GlobalConstant.C_MS.MasterName2Code(F.txtFormat.TextControl, 106, 9))
        End Using
    End Sub

    ' Standard Voucher Setting > Sales (frmAccStdPrintDesign, format 1372): Print Narration (B34) turned and saved is
    ' shown so when the setting is opened again.
    <Fact>
    Public Sub StandardVoucherSetting_Sales_KeepsASavedSwitch()
        TestCompany.Open()
        GlobalConstant.KP_Query("create table PST_KeepVch as select * from StandardPrintSetting where [code] = 1372", 1)
        Try
            Dim Turned As String
            Using F As New CybeVia.frmAccStdPrintDesign With {.tmpVchType = 9, .ModMasterCode = 1372, .MasterType = 106, .PrintingTypeInvAccount = 1}
                F.Show()
                Turned = If(F.KpTextBox1.TextBox1.Text = "Y", "N", "Y")
                F.KpTextBox1.TextBox1.Text = Turned
                Run(F, "CmdSave_Click")
            End Using
            Using F As New CybeVia.frmAccStdPrintDesign With {.tmpVchType = 9, .ModMasterCode = 1372, .MasterType = 106, .PrintingTypeInvAccount = 1}
                F.Show()
                Assert.Equal(Turned, F.KpTextBox1.TextBox1.Text)
            End Using
        Finally
            GlobalConstant.KP_Query("delete from StandardPrintSetting where [code] = 1372", 1)
            GlobalConstant.KP_Query("insert into StandardPrintSetting select * from PST_KeepVch", 1)
            GlobalConstant.KP_Query("drop table PST_KeepVch", 1)
        End Try
    End Sub

    ' Header > Load Default in the designer fills the header box; saved, the print engine's page of a sale in that format
    ' heads it with the company, the sale's number and date and its party (its fields filled as the engine fills them),
    ' and, for an untaxed, a local and an interstate sale, the item captions at the widths of the item row it prints.
    <Fact>
    Public Sub LayoutDesigner_HeaderLoadDefault_PrintsTheCompanyTheSaleAndItsParty()
        TestCompany.Open()
        If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New CybeVia.PdfFontResolver()
        Dim Sales As New List(Of Long)
        Try
            Dim Code As Long = NewSalesFormat("PST Header")
            Using D As New CybeVia.frmConfigInvFormat With {.ModMasterCode = Code, .PrintingTypeInvAccount = 1}
                D.Show()
                D.TabControl1.SelectedTab = D.TabHeader
                D.BtnDefHdr.PerformClick()
                Run(D, "BtnItems_Click")
                Run(D, "cmdSave_Click")
            End Using
            MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PST Cap", .MCName = 201}, Nothing, Nothing)
            Dim Widths = Function(Page As String, Row As String) String.Join(" ", Text.RegularExpressions.Regex.Matches(Split(Page, vbCrLf).Single(Function(L) L.Contains(Row)), ",(\d+),[LRC]\}").Cast(Of Text.RegularExpressions.Match).Select(Function(M) M.Groups(1).Value))
            Dim First As System.Drawing.Bitmap = Nothing
            For Each SaleType As String In {Nothing, "1183", "1184"}
                Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = New Date(2024, 4, 19), .Vchno = "79".PadLeft(20, " "c), .Party = 1083, .MatCent = 201, .SalePurType = SaleType}
                Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(0) {}
                Vch.GridInfo(0).ItemCode = GlobalConstant.KP_Query("select Code from Master1 where Name = ?", 1, "PST Cap").Fields(0).Value : Vch.GridInfo(0).SrNo = 1 : Vch.GridInfo(0).MainQty = 1
                Sales.Add(New InventryVoucherUDT().SaveInvVoucher(Vch, 9, Nothing, 0, "F2", Date.MinValue, False, False))
                Dim Page As String = PageOf(Sales.Last, Code, First)
                Assert.Equal(Widths(Page, "{Item_SrNo,"), Widths(Page, "{TEXT,S.N.,"))
                Dim Head As String = Text.RegularExpressions.Regex.Replace(Page.Substring(0, Page.IndexOf("{TEXT,Amount,")), "\{(\w+),\d+,[LRC]\}", Function(M) CStr(CallByName(New PrintFuntions, M.Groups(1).Value, CallType.Method, Sales.Last, 0L)))
                For Each Shown As String In {GlobalConstant.KP_Query("Select Name From CompanyInfo", 0).Fields(0).Value & "", "79", "19-04-2024", "Cash"}
                    Assert.Contains(Shown, Head)
                Next
            Next
            ' On the interstate sale's first page the header's full lines run across the page (A4: 10 to 817) under its rows, which start at 12.
            Assert.True(Enumerable.Range(0, First.Height).Any(Function(Y) Enumerable.Range(20, 780).All(Function(X) First.GetPixel(X, Y).R < 128)))
            ' Its 136-column item row fits the portrait page: the last text row, the item's, shows all six of its values.
            Dim Ink = Function(X As Integer, Y As Integer) First.GetPixel(X, Y).R < 128
            Dim RowY As Integer = Enumerable.Range(0, First.Height).Last(Function(Y) Enumerable.Range(12, 6).Any(Function(X) Ink(X, Y)))
            Dim Cols = Enumerable.Range(0, First.Width).Where(Function(X) Enumerable.Range(RowY - 6, 7).Any(Function(Y) Ink(X, Y))).ToList()
            Assert.Equal(6, Cols.Where(Function(X, I) I = 0 OrElse X - Cols(I - 1) > 10).Count())
        Finally
            For Each Sale As Long In Sales
                CybeVia.GlobalVariables.DeleteInvTransaction(Sale, False)
            Next
            GlobalConstant.KP_Query("delete from Master1 where Name in ('PST Cap', 'PST Header')", 1)
        End Try
    End Sub

    ' Load Default on the body and totals tabs, saved: the print engine's page of a local GST sale in that format has the
    ' line's values (fields the engine fills by name) and only the CGST + SGST variant of each section.
    <Fact>
    Public Sub LayoutDesigner_BodyLoadDefaults_PrintALocalSaleInItsTaxVariant()
        TestCompany.Open()
        If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New CybeVia.PdfFontResolver()
        Dim Sale As Long = 0
        Try
            Dim Code As Long = NewSalesFormat("PST Body")
            Using D As New CybeVia.frmConfigInvFormat With {.ModMasterCode = Code, .PrintingTypeInvAccount = 1}
                D.Show()
                For Each Btn As String In {"BtnItems_Click", "BtnSubTotal_Click", "BtnBS_Click", "BtnGrandTotal_Click", "BtnCarry_Click", "BtnBrought_Click", "cmdSave_Click"}
                    Run(D, Btn)
                Next
            End Using
            MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PST Item", .MCName = 201}, Nothing, Nothing)
            Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = New Date(2024, 4, 19), .Vchno = "80", .Party = 1083, .MatCent = 201, .SalePurType = "1183", .VchAmount = 236}
            Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(0) {}
            With Vch.GridInfo(0)
                .ItemCode = GlobalConstant.KP_Query("select Code from Master1 where Name = ?", 1, "PST Item").Fields(0).Value : .SrNo = 1 : .MainQty = 2 : .ListPriceMU = 100 : .NetPriceMU = 100 : .AmtBeforeTax = 200 : .NetAmt = 236
                .CGSTPer = 9 : .SGSTPer = 9 : .CGSTAmt = 18 : .SGSTAmt = 18 : .TaxAmt = 36
            End With
            Sale = New InventryVoucherUDT().SaveInvVoucher(Vch, 9, Nothing, 0, "F2", Date.MinValue, False, False)
            Dim Page As String = PageOf(Sale, Code)
            Dim Values = Function(Row As String) Text.RegularExpressions.Regex.Matches(Row, "\{(\w+),\d+,[LRC]\}").Cast(Of Text.RegularExpressions.Match).Select(Function(M) CStr(CallByName(New PrintFuntions, M.Groups(1).Value, CallType.Method, Sale, 1L))).Where(Function(V) IsNumeric(V)).ToArray()
            Assert.Equal({"1", "2.00", "100.00", "9.00", "18.00", "9.00", "18.00", "236.00"}, Values(Split(Page, vbCrLf).Single(Function(L) L.Contains("{Item_SrNo,"))))
            Assert.Equal({"2.00", "236.00"}, Values(Split(Page, vbCrLf).Single(Function(L) L.Contains("GRAND TOTAL"))))
            Assert.Equal({"SUB TOTAL,40", "GRAND TOTAL,40"}, Text.RegularExpressions.Regex.Matches(Page, "(SUB|GRAND) TOTAL,\d+").Cast(Of Text.RegularExpressions.Match).Select(Function(M) M.Value).ToArray())
        Finally
            If Sale > 0 Then CybeVia.GlobalVariables.DeleteInvTransaction(Sale, False)
            GlobalConstant.KP_Query("delete from Master1 where Name in ('PST Item', 'PST Body')", 1)
        End Try
    End Sub

    ' The designer's preview lays a header shorter than its count over that count of rows and starts the footer on a row
    ' of its own after the bill sundries; Enter or a double-click on its lists with nothing selected does nothing.
    <Fact>
    Public Sub LayoutDesigner_Preview_KeepsTheLineCounts_AndListsWithNothingSelectedDoNothing()
        TestCompany.Open()
        If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New CybeVia.PdfFontResolver()
        Try
            Using D As New CybeVia.frmConfigInvFormat With {.ModMasterCode = NewSalesFormat("PST Preview"), .PrintingTypeInvAccount = 1}
                D.Show()
                D.txtLineHeader.TextBox1.Text = "3" : D.txtLineBody.TextBox1.Text = "5" : D.txtLineFooter.TextBox1.Text = "2"
                D.txtHeaderSetting.Text = "{TEXT,HEAD,10,L}"
                D.txtItemDetails.Text = "{TEXT,BODY,10,L}"
                D.txtSubTotal.Text = "" : D.txtGrandTotal.Text = ""
                D.txtBillSundry.Text = "{TEXT,SUNDRY,10,L}"
                D.txtFooterSetting.Text = "{TEXT,FOOT,10,L}"
                D.GetType().GetMethod("cmdPrev_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(D, {D, EventArgs.Empty})
                Dim Lines As String() = Split(D.txtPageCoding.Text, vbNewLine)
                Assert.Equal(3, Array.IndexOf(Lines, "{TEXT,BODY,10,L}"))
                Assert.Contains("{TEXT,FOOT,10,L}", Lines)
                For Each L As ListBox In {D.ListPrintStyle, D.ListDefault}
                    L.SelectedIndex = -1
                    D.GetType().GetMethod(L.Name & "_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(D, {L, New KeyEventArgs(Keys.Enter)})
                    D.GetType().GetMethod(L.Name & "_DoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(D, {L, EventArgs.Empty})
                Next
            End Using
        Finally
            GlobalConstant.KP_Query("delete from Master1 where MasterType = 105 and Name = 'PST Preview'", 1)
            IO.File.Delete(IO.Path.Combine(Application.StartupPath, "KPG.pdf"))   ' the preview's page
        End Try
    End Sub
End Class
