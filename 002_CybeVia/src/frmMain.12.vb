' Part of the main form that runs the menu area. It runs a security check that reads a signature
' record from a password-protected Jet database and sets the window caption. It also manages the
' menu labels and the tree views for each section, plus button handlers for maintenance and timing
' work. The menu labels share one marker: the active label gets a WhiteSmoke background, and
' ScreenBackPic_Click reads that colour to decide which tree view to reload and show. Tree loaders
' clear and refill their tree, then call its resize routine, and AdminTV is built node by node
' with keys looked up through Nodes.Find. TextBox1's KeyDown and KeyPress handlers share the
' OprationPlusMinus flag to decide when a plus sign is accepted.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the Signature field of the first row of the Signature table, splits it on pipes and
    ''' uses field 4 as a count. A count above zero reports a found security device with that count
    ''' and puts the model (field 2) and serial (field 5) in the caption. Zero, a negative count or
    ''' a connection that is not open reports Demo Mode instead. The field needs at least six
    ''' pipe-separated parts, and part 4 must convert to Integer, or the indexing and conversion
    ''' throw.
    ''' </summary>
    Private Sub LicenceACC_Found66()
        Dim conAcct As New ADODB.Connection

        conAcct.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Connects to a fixed file path with Jet 4.0. Open throws if the file cannot be opened, so
        ' the Demo Mode branch for a closed connection runs only when Open returns without leaving
        ' the connection in the open state.
        conAcct.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD" & ";Data source = F:\Off Work\TMPFiles\COMPINFO.BDS"

        conAcct.Open()


        ' CreateSubKey opens the HKEY_CURRENT_USER key or creates it when absent, so the
        ' StringModel value is written on every call, before the check and whatever its result.
        Dim winreg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("CybeVia")
        winreg.SetValue("StringModel", "Acc_Model")

        ' The array starts as 21 Nothing slots. Split below replaces it with an array exactly as
        ' long as the signature's field count.
        Dim SplArrList(20) As String, NewCounts As Integer, conCounts As Integer

        Dim rsTmp As ADODB.Recordset
        NewCounts = 0
        conCounts = 0


        If conAcct.State = ADODB.ObjectStateEnum.adStateOpen Then
            rsTmp = conAcct.Execute("Select  Signature from Signature")
            ' Worked example: a signature of A|B|M1|C|5|77 splits into fields 0 to 5, so the count
            ' is 5 and the caption reads Model : M1 (S.No. 77).
            SplArrList = Split(rsTmp.Fields("Signature").Value, "|")
            ' Both counters take the same field, and the implicit String-to-Integer conversion
            ' throws InvalidCastException on non-numeric text.
            NewCounts = SplArrList(4)
            conCounts = SplArrList(4)
            rsTmp.Close()
            If conCounts > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Security Checked !"
                frmMsgOk.lblMsg.Text = "A valid security device has been found. Program will start in 'Client Server Mode (ERP Edition, " & NewCounts & " Counts)'."
                ' ShowDialog blocks until the message form closes. Dispose then discards the
                ' default instance, so the next use of frmMsgOk builds a fresh form.
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : " & SplArrList(2) & " (S.No. " & SplArrList(5) & ")  " & ExeDate
            Else
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Could Not Check Security !"
                frmMsgOk.lblMsg.Text = "A valid security device could not been found. Program will start in 'Demo Mode'."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : " & SplArrList(2) & " (Demo Mode)  " & ExeDate
            End If
        Else
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Could Not Check Security !"
            frmMsgOk.lblMsg.Text = "A valid security device could not been found. Program will start in 'Demo Mode'."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' Split never ran on this path, so SplArrList(2) is still Nothing and concatenates as
            ' an empty model name.
            Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : " & SplArrList(2) & " (Demo Mode)  " & ExeDate
        End If

    End Sub

    Private Sub TransTV_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TransTV.AfterSelect

    End Sub
    Private Sub CompTV_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles CompTV.AfterSelect

    End Sub

    ''' <summary>
    ''' Shows the tree for whichever menu label carries the WhiteSmoke background set by label click
    ''' handlers such as lblBulkPrint_Click. Labels are tested in the order Company, Master,
    ''' Transactions, Reports, Administrator, Bulk Print, so only the first match acts. A click with
    ''' none of them marked, including when Addons is active, does nothing.
    ''' </summary>
    Private Sub ScreenBackPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScreenBackPic.Click

        ' The company tree is shown as already loaded, not rebuilt, and its first node is selected
        ' only when it has nodes. The other branches reload first and index Nodes(0) without a
        ' count check, so each loader must add at least one node.
        If Me.lblCompany.BackColor = System.Drawing.Color.WhiteSmoke Then
            ' DoEvents lets queued paint and input messages run before and after the tree is
            ' switched.
            Call Application.DoEvents()
            Me.CompTV.Visible = True
            Me.CompTV.BringToFront()
            If Me.CompTV.Nodes.Count > 0 Then
                Me.CompTV.SelectedNode = Me.CompTV.Nodes(0)
                Me.CompTV.Focus()
            End If
            Application.DoEvents()

        Else
            If Me.lblMaster.BackColor = System.Drawing.Color.WhiteSmoke Then

                Application.DoEvents()
                ' Each branch keeps the same order: load the tree, resize it to its new contents,
                ' show it, bring it on top, then select and focus the first node.
                Call LoadMasterTV()
                Call ResizeMasterTV()
                Me.MasterTV.Visible = True
                Me.MasterTV.BringToFront()
                Me.MasterTV.SelectedNode = Me.MasterTV.Nodes(0)
                Me.MasterTV.Focus()
            Else
                If Me.lblTransactions.BackColor = System.Drawing.Color.WhiteSmoke Then
                    Call LoadTranTV()
                    Call ResizeTranTV()
                    Me.TransTV.Visible = True
                    Me.TransTV.BringToFront()
                    Me.TransTV.SelectedNode = Me.TransTV.Nodes(0)
                    Me.TransTV.Focus()
                Else
                    If Me.lblReports.BackColor = System.Drawing.Color.WhiteSmoke Then
                        Call LoadDispTv()
                        Call ResizeDispTV()
                        Me.DispTV.Visible = True
                        Me.DispTV.BringToFront()
                        Me.DispTV.SelectedNode = Me.DispTV.Nodes(0)
                        Me.DispTV.Focus()
                    Else
                        If Me.lblAdminstrator.BackColor = System.Drawing.Color.WhiteSmoke Then
                            Call LoadAdminTV()
                            Call ResizeAdminTV()
                            Me.AdminTV.Visible = True
                            Me.AdminTV.BringToFront()
                            Me.AdminTV.SelectedNode = Me.AdminTV.Nodes(0)
                            Me.AdminTV.Focus()
                        Else
                            If Me.lblBulkPrint.BackColor = System.Drawing.Color.WhiteSmoke Then
                                Call LoadBulkPrintTV()
                                Call ResizeBulkPrintTV()
                                ' Unlike the other branches, BulkPrintTV is not brought to the
                                ' front here.
                                Me.BulkPrintTV.Visible = True
                                Me.BulkPrintTV.SelectedNode = Me.BulkPrintTV.Nodes(0)
                                Me.BulkPrintTV.Focus()
                            End If
                        End If
                    End If

                End If

            End If
        End If

    End Sub


    Private Sub lbl_Short3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_Short3.Click

    End Sub

    Private Sub lbl_Short1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_Short1.Click

    End Sub

    Private Sub lbl_Short5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_Short5.Click

    End Sub


    Private Sub AdminTV_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles AdminTV.AfterSelect

    End Sub

    Private Sub lbl_Short14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_Short14.Click

    End Sub

    Private Sub lbl_Short26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_Short26.Click

    End Sub

    Private Sub lbl_Short7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_Short7.Click

    End Sub

    Private Sub MasterTV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MasterTV.Click

    End Sub

    ''' <summary>
    ''' Rebuilds AdminTV from scratch, using group nodes with image 0 and leaf nodes with image 1.
    ''' Optional entries are added according to edition and configuration flags read from
    ''' GlobalConstant. Each Nodes.Find call searches the whole tree by key and the code takes the
    ''' first match, so a key must be unique when it is looked up.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim configInventory As udtConfigInventory
        configInventory = LoadConfigInventry()
        Dim temp() As TreeNode
        Dim objConfigMiscInfo As udtConfigMisc
        objConfigMiscInfo = LoadConfigMiscInfo()

        AdminTV.Nodes.Clear()
        AdminTV.Nodes.Add("Configuration", "Configuration", 0, 0)

        ' Find returns an array; temp(0) is the single root keyed Configuration that was just
        ' added.
        temp = AdminTV.Nodes.Find("Configuration", True)
        'Setting the Company Option
        temp(0).Nodes.Add("FeatureOptions", "Company Features", 1, 1)
        temp(0).Nodes.Add("VoucherConfig", "Voucher Configuration", 1, 1)

        temp = AdminTV.Nodes.Find("Configuration", True)
        ' temp(0) is a root node, so Nodes(temp(0).Index) is that same node, and Printing
        ' Configuration becomes a group nested under Configuration.
        AdminTV.Nodes(temp(0).Index).Nodes.Add("PrintingConfiguration", "Printing Configuration", 0, 0)

        temp = AdminTV.Nodes.Find("PrintingConfiguration", True)
        temp(0).Nodes.Add("StandardInvDocPrintConfig", "Standard Document Setting", 1, 1)
        temp(0).Nodes.Add("InvDocPrintConfig", "Standard Voucher Setting", 1, 1)
        temp(0).Nodes.Add("StandardAccVchPrintConfig", "Advanced Document Setting", 1, 1)
        temp(0).Nodes.Add("AccVchPrintConfig", "Advanced Voucher Setting", 1, 1)

        ' Edition constants compare as ordered numbers. The cheque entry appears when the current
        ' edition is Basic or higher and cheque printing is enabled; And evaluates both operands.
        If GlobalConstant.Basic_Edition <= GlobalConstant.CurrentEdition _
            And GlobalConstant.ConfAcctVij.ChequePrinting = True Then
            temp = AdminTV.Nodes.Find("Configuration", True)
            temp(0).Nodes.Add("ChequePrintSetting", "Cheque Print Setting", 1, 1)
        End If
        temp = AdminTV.Nodes.Find("Configuration", True)
        temp(0).Nodes.Add("MastersConfig", "Masters Configuration", 1, 1)
        temp(0).Nodes.Add("HardwareConfig", "Hardware Configuration", 1, 1)
        temp(0).Nodes.Add("WarningAlarams", "Warning Alarms", 1, 1)
        temp(0).Nodes.Add("BackupConfiguration", "Backup Configuration", 1, 1)
        temp(0).Nodes.Add("AgeSlabsAccount", "Ageing Time Slabs Account", 1, 1)
        temp(0).Nodes.Add("AgeSlabsInventory", "Ageing Time Slabs Inventory", 1, 1)
        temp(0).Nodes.Add("EMailConfiguration", "EMail Configuration", 1, 1)
        temp(0).Nodes.Add("RALBETOConfiguration", "RALBETO Configuration", 1, 1)

        ' The Party-Item group appears when any of sale discount, sale markup, sale price or
        ' purchase price mode is party-item wise. Inside it, Sales is added only for a sale flag
        ' and Purchase only for a purchase flag. For example, with only the purchase price flag
        ' set, the group holds just Purchase.
        If (GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_PartyItemWise = True Or GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_PartyItemWise = True Or GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_PartyItemWise = True Or GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_PartyItemWise = True) Then

            temp = AdminTV.Nodes.Find("Configuration", True)
            AdminTV.Nodes(temp(0).Index).Nodes.Add("PartyItemPriceStructure", "Party-Item Price Structure", 0, 0)

            If (GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_PartyItemWise = True Or GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_PartyItemWise = True Or GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_PartyItemWise = True Or GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_PartyItemWise = True Or GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_PartyItemWise = True) Then

                temp = AdminTV.Nodes.Find("PartyItemPriceStructure", True)
                temp(0).Nodes.Add("PartyItemWiseSales", "Sales", 1, 1)

            End If
            If (GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.PurDiscMode_PartyItemWise = True Or GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_PartyItemWise = True Or GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_PartyItemWise = True) Then

                temp = AdminTV.Nodes.Find("PartyItemPriceStructure", True)
                temp(0).Nodes.Add("PartyItemWisePurc", "Purchase", 1, 1)
            End If
        End If
        AdminTV.Nodes.Add("UserSetting", "User Setting", 0, 0)
        temp = AdminTV.Nodes.Find("UserSetting", True)
        temp(0).Nodes.Add("UserAdd", "Add", 1, 1)
        temp(0).Nodes.Add("UserModify", "Modify", 1, 1)
        temp(0).Nodes.Add("UserList", "List", 1, 1)


        AdminTV.Nodes.Add("DataExportImport", "Data Export Import", 0, 0)
        temp = AdminTV.Nodes.Find("DataExportImport", True)
        temp(0).Nodes.Add("ImpAccMasterExcel", "Import Accounts Master from Excel", 1, 1)
        temp(0).Nodes.Add("ImpItemsMasterExcel", "Import Items Master from Excel", 1, 1)
        temp(0).Nodes.Add("ImpBusy2CybeVia", "Import Busy XML Master 2 CybeVia", 1, 1)

        'Miscellaneous Data Entry
        AdminTV.Nodes.Add("MiscellaneousDataEntry", "Miscellaneous Data Entry", 0, 0)
        temp = AdminTV.Nodes.Find("MiscellaneousDataEntry", True)
        temp(0).Nodes.Add("UpdateDailyMessage", "Update Daily Message", 1, 1)
        temp(0).Nodes.Add("DailyMessageList", "List Daily Message", 1, 1)
        temp(0).Nodes.Add("UpdateTransportDetails", "Update Transport Details", 1, 1)
        ' From the NANO edition up, a Multi Payment entry is added. temp is re-found to the same
        ' node, so the Party Wise Item Code entry after the If attaches to Miscellaneous Data
        ' Entry whether or not the If runs.
        If GlobalConstant.NANO_Edition <= GlobalConstant.CurrentEdition Then
            temp = AdminTV.Nodes.Find("MiscellaneousDataEntry", True)
            temp(0).Nodes.Add("MultiPaymentReceEntry", "Multi Payment Receipt Entry", 1, 1)
        End If
        temp(0).Nodes.Add("PartyWiseItmCode", "Party Wise Item Code", 1, 1)

        AdminTV.Nodes.Add("BulkUpdation", "Bulk Updation", 0, 0)
        ' This lookup runs before the child with the same BulkUpdation key is added, so temp(0) is
        ' the root group.
        temp = AdminTV.Nodes.Find("BulkUpdation", True)
        temp(0).Nodes.Add("BulkUpdation", "Master Bulk updation/Modifcation", 1, 1)
        temp(0).Nodes.Add("ItemWisePriceList", "Item Wise Price List", 1, 1)
        If GlobalConstant.NANO_Edition <= GlobalConstant.CurrentEdition Then
            AdminTV.Nodes.Add("BarcodeSetting", "Barcode Setting", 0, 0)
            temp = AdminTV.Nodes.Find("BarcodeSetting", True)
            temp(0).Nodes.Add("BarcodeConfig", "Barcode Config", 1, 1)
        End If

        AdminTV.Nodes.Add("GSTMiscUtilities", "GST Misc. Utilities", 0, 0)
        temp = AdminTV.Nodes.Find("GSTMiscUtilities", True)
        temp(0).Nodes.Add("UpdateHSNSACDescription", "Update HSN/SAC Description", 1, 1)

    End Sub

    ''' <summary>
    ''' Sets MasterVchType before opening the series dialog modally, so the value is in place when
    ''' the dialog opens; its default instance is disposed afterwards. SelectVchSeriesCode is read
    ''' only after the dialog has closed.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        frmSeriesMenu.MasterVchType = 9
        frmSeriesMenu.ShowDialog(Me)
        frmSeriesMenu.Dispose()
        If SelectVchSeriesCode = 0 Then
        End If
    End Sub

    ''' <summary>
    ''' Refills AddonsTV through LoadAddOnNode between BeginUpdate and EndUpdate, so the tree does
    ''' not redraw once per added node, then resizes it. An error shows Err.Description in a message
    ''' box titled with Err.Erl, which is 0 because this routine has no numbered lines.
    ''' </summary>
    Public Sub LoadAddonsTV()
        Dim tmpTRN As TreeNode

        On Error GoTo ErrHndlr
        With Me.AddonsTV
            .BeginUpdate()
            .Nodes.Clear()
            LoadAddOnNode(Me.AddonsTV)
            .EndUpdate()
            ResizeAddOnTV()
        End With
        Exit Sub
ErrHndlr:
        MsgBox(Err.Description, , Err.Erl)
        Exit Sub
    End Sub


    ''' <summary>
    ''' Expanding or collapsing changes how many nodes are visible, so both events re-run
    ''' ResizeAddOnTV.
    ''' </summary>
    Private Sub AddonsTV_AfterCollapse(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles AddonsTV.AfterCollapse

        Call ResizeAddOnTV()

    End Sub

    Private Sub AddonsTV_AfterExpand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles AddonsTV.AfterExpand
        Call ResizeAddOnTV()
    End Sub

    Private Sub AddonsTV_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles AddonsTV.AfterSelect
    End Sub

    Private Sub AddonsTV_BeforeSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles AddonsTV.BeforeSelect

    End Sub

    Private Sub frmMain_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
    End Sub

    ''' <summary>
    ''' Replaces the contents of Master1 in the database behind GlobalConstant.C_EQ with the Master1
    ''' rows of another Jet file, named inline with the bracketed [MS Access;PWD=...;DATABASE=...]
    ''' source syntax. The delete runs first so the copied rows do not add to the existing ones.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        GlobalConstant.C_EQ.RunSqlQueryExecute("delete from  Master1", , , )
        GlobalConstant.C_EQ.RunSqlQueryExecute("Insert Into  Master1 SELECT * FROM " & "  [MS Access;PWD=YOUR_DB_PASSWORD;DATABASE=C:\DOLLAR\Data\COMP0001\db2021.dds].Master1 ", 1)

    End Sub

    Private Sub DispTV_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles DispTV.AfterSelect

    End Sub

    ''' <summary>
    ''' KeyDown and KeyPress share OprationPlusMinus. A numpad digit clears the flag. The numpad Add
    ''' key is suppressed when the flag is already set and sets it otherwise, and SuppressKeyPress
    ''' keeps KeyPress from firing for a suppressed key.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        Select Case e.KeyCode
            Case Keys.NumPad0, Keys.NumPad1 _
                , Keys.NumPad2, Keys.NumPad3, Keys.NumPad4, Keys.NumPad5, Keys.NumPad6 _
                , Keys.NumPad7, Keys.NumPad8, Keys.NumPad9

                OprationPlusMinus = False
            Case Keys.Add
                If OprationPlusMinus = True Then

                    e.SuppressKeyPress = True
                    Exit Sub
                Else
                    OprationPlusMinus = True
                End If


        End Select
    End Sub

    ''' <summary>
    ''' Keys.D0 to Keys.D9 have codes 48 to 57, the same as the characters 0 to 9, so this range
    ''' matches typed digits from either the top row or the numpad.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress

        Dim x As Char = e.KeyChar

        Select Case e.KeyChar

            Case Convert.ToChar(Keys.D0) To Convert.ToChar(Keys.D9)
                OprationPlusMinus = True
            ' Character 43 is the plus sign, which is replaced with Nothing (character 0) while
            ' the flag is False. Trace: for numpad 5, KeyDown clears the flag and KeyPress sets
            ' it, so a following numpad plus is suppressed in KeyDown.
            Case Convert.ToChar(43)
                If OprationPlusMinus = False Then
                    e.KeyChar = Nothing
                End If
        End Select
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub TextBox1_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.Validated


    End Sub

    Private Sub Timer2_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Each dialog is shown modally, then its default instance is disposed so the next opening
    ''' starts from a new form.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        BackupRestore.ShowDialog(Me)
        BackupRestore.Dispose()

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        FrmCompactDB.ShowDialog()
        FrmCompactDB.Dispose()
    End Sub

    ''' <summary>
    ''' Times two identical getAllUnderGrp calls, each followed by a message box showing the current
    ''' time under a caption holding the start time. It then walks the master1 group tree level by
    ''' level with OleDb readers, and finally shows the elapsed time and the collected code list.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        Dim TimeNow As String = Now
        C_MS.getAllUnderGrp("111, 112, 116, 117, 128")

        MsgBox(Now, , TimeNow)
        TimeNow = Now
        C_MS.getAllUnderGrp("111, 112, 116, 117, 128")
        MsgBox(Now, , TimeNow)

        Dim ConTmp As New System.Data.OleDb.OleDbConnection
        Dim RsTmp1 As New System.Data.OleDb.OleDbCommand

        Dim ConTmp1 As New System.Data.OleDb.OleDbConnection
        Dim rsLevel As New System.Data.OleDb.OleDbCommand

        Dim ConTmp2 As New System.Data.OleDb.OleDbCommand
        Dim rsLevel1 As New System.Data.OleDb.OleDbCommand
        Dim rsLevel2 As New System.Data.OleDb.OleDbCommand
        Dim Repname As String

        If ConTmp.State = ConnectionState.Open Then
            ConTmp.Close()
        End If

        Repname = My.Application.Info.DirectoryPath

        ConTmp.ConnectionString = "Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;data source= C:\DOLLAR\Data\COMP0013\db2019.dds"
        ConTmp1.ConnectionString = "Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;data source= C:\DOLLAR\Data\COMP0013\db2019.dds"



        Dim SqlQuery As String, SqlQuery1 As String
        ' SqlQuery accumulates the result, starting from the root group list plus a separator.
        ' SqlQuery1 holds the parent list for the next query.
        SqlQuery = "111, 112, 116, 117, 128"
        SqlQuery1 = "111, 112, 116, 117, 128"
        SqlQuery = SqlQuery & " , "
        TimeNow = Now
        Dim i As Integer
        ' The counter is rewritten inside the loop: it is set to 2 before reading and to 0 for any
        ' row read. Next therefore ends the loop after a pass that reads no rows and starts
        ' another pass otherwise.
        For i = 0 To 1
            If ConTmp.State = ConnectionState.Open Then
                ConTmp.Close()
            End If
            ConTmp.Open()

            RsTmp1.CommandText = "select code from master1 where  mastertype=1 and parentgrp in(" & SqlQuery1 & " )"
            RsTmp1.Connection = ConTmp

            Dim strMaster As String
            strMaster = ""
            Dim rstmp As System.Data.OleDb.OleDbDataReader = RsTmp1.ExecuteReader()
            ' SqlQuery1 is emptied, then rebuilt for each row below, so after a pass it holds only
            ' the children of the last row read, and that list drives the next pass.
            SqlQuery1 = ""
            i = 2
            While (rstmp.Read())
                i = 0

                Dim StrCode As String = rstmp("Code").ToString()
                ' The nested reader runs on its own connection because an OleDb connection allows
                ' one open data reader at a time. ConTmp1 is closed and reopened for each row,
                ' which ends the previous row's child reader.
                If ConTmp1.State = ConnectionState.Open Then
                    ConTmp1.Close()
                End If
                ConTmp1.Open()
                rsLevel.CommandText = "select code from master1 where  mastertype=1 and parentgrp in(" & rstmp("Code").ToString() & " )"
                rsLevel.Connection = ConTmp1


                SqlQuery1 = ""


                Dim rsLevelReader As System.Data.OleDb.OleDbDataReader = rsLevel.ExecuteReader()


                While (rsLevelReader.Read())
                    SqlQuery1 = SqlQuery1 & rsLevelReader("Code").ToString() & ", "
                End While
                ' Worked example: starting from "111, 112, 116, 117, 128 , ", a row with code 200
                ' and children 201 and 202 appends "201, 202, 200,". A childless row 300 appends
                ' "300,".
                If SqlQuery1 <> "" Then
                    SqlQuery = SqlQuery & SqlQuery1 & rstmp("Code").ToString() & ","
                Else
                    SqlQuery = SqlQuery & rstmp("Code").ToString() & ","
                End If
                ' A childless row would leave the next query with an empty IN list, so SqlQuery1
                ' is given a numeric value instead.
                If SqlQuery1 = "" Then
                    SqlQuery1 = -1234589
                End If
            End While
        Next

        MsgBox(Now, , TimeNow)
        MsgBox(SqlQuery)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        FrmMainBarCode.ShowDialog(Me)

    End Sub

    Private Sub AddonsTV_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AddonsTV.KeyUp


    End Sub

    Private Sub MasterTV_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles MasterTV.AfterSelect

    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click

    End Sub


    Private Sub PictureBox2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.DoubleClick
        CurrentUser = "Z"
    End Sub

    ''' <summary>
    ''' Val reads the leading number of the text, so 120px gives 120, and text that starts with no
    ''' number gives 0. The Double result is converted to the Integer Left, so a number outside the
    ''' Integer range throws.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        ProgBar.Visible = True
        Me.ProgBar.Left = Val(Me.TextBox2.Text)
    End Sub


    ''' <summary>
    ''' Works like TextBox2, but moves the progress bar vertically through Top.
    ''' </summary>
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged

        ProgBar.Visible = True
        Me.ProgBar.Top = Val(Me.TextBox3.Text)
    End Sub

    Private Sub TopGrpBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopGrpBox.Click

    End Sub

    ''' <summary>
    ''' Marks Bulk Print as the active menu with a WhiteSmoke background and black text, and gives
    ''' the other labels the menu colour and white text. ScreenBackPic_Click later reads that
    ''' background to know which tree to restore.
    ''' </summary>
    Private Sub lblBulkPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBulkPrint.Click
        lblCompany.BackColor = MENUHeaderFooterBackColor
        lblMaster.BackColor = MENUHeaderFooterBackColor
        lblAdminstrator.BackColor = MENUHeaderFooterBackColor
        lblBulkPrint.BackColor = System.Drawing.Color.WhiteSmoke
        lblTransactions.BackColor = MENUHeaderFooterBackColor
        lblReports.BackColor = MENUHeaderFooterBackColor
        lblAddons.BackColor = MENUHeaderFooterBackColor

        lblCompany.ForeColor = System.Drawing.Color.White
        lblMaster.ForeColor = System.Drawing.Color.White
        lblAdminstrator.ForeColor = System.Drawing.Color.White
        lblBulkPrint.ForeColor = System.Drawing.Color.Black
        lblTransactions.ForeColor = System.Drawing.Color.White
        lblReports.ForeColor = System.Drawing.Color.White
        lblAddons.ForeColor = System.Drawing.Color.White

        ' Every other section tree is hidden before the bulk print tree is rebuilt and shown, so
        ' only one of these trees stays visible.
        Me.CompTV.Visible = False
        Me.MasterTV.Visible = False
        Me.TransTV.Visible = False
        Me.DispTV.Visible = False
        Me.AddonsTV.Visible = False
        Me.AdminTV.Visible = False

        Call LoadBulkPrintTV()
        Call ResizeBulkPrintTV()
        Me.BulkPrintTV.Visible = True
        ' Nodes(0) assumes LoadBulkPrintingNode added at least one node.
        Me.BulkPrintTV.SelectedNode = Me.BulkPrintTV.Nodes(0)
        Me.BulkPrintTV.Focus()
    End Sub

    ''' <summary>
    ''' Clears BulkPrintTV, turns off its check boxes, fills it through LoadBulkPrintingNode, then
    ''' resizes it. Both callers shown run ResizeBulkPrintTV again afterwards. Errors are reported
    ''' in a message box with Err.Description and Err.Erl, as in LoadAddonsTV.
    ''' </summary>
    Public Sub LoadBulkPrintTV()

        On Error GoTo ErrHndlr

        BulkPrintTV.Nodes.Clear()
        BulkPrintTV.CheckBoxes = False

        With Me.BulkPrintTV
            .Nodes.Clear()

            Call LoadBulkPrintingNode(Me.BulkPrintTV)
            ResizeBulkPrintTV()

        End With
        Exit Sub
ErrHndlr:
        MsgBox(Err.Description, , Err.Erl)
        Exit Sub
    End Sub


End Class
