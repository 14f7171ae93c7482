' Prepares the item master form each time it loads. It clears the working tables and reads the
' inventory, account, warning and GST settings and the current edition to decide which fields are
' enabled or shown. It fills the pick lists and grids and sets decimal places for the quantity and
' price boxes. When ModMasterCode is above zero the stored item is loaded and its applied-on lists
' are rebuilt from its units. When Master_Duplicate is set, that loaded item becomes an unsaved
' copy. Several controls are set more than once, so the last block that touches a control decides
' its state.
Imports ADODB
Imports GALRAZO
Imports System.Data.SqlClient
Imports CybeVia.clsStructCollection
Partial Public Class frmItem
    Inherits Form

    ''''' LOAD EVENT
    Private Sub frmItem_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Dim PriceCaption As Integer
        Dim C_rs As ADODB.Recordset
        Dim C_Str As String
        Dim LookupSql As String
        Dim i As Integer
        Dim L_rsSaleMultiPicList As ADODB.Recordset
        Dim EntOn1 As String
        Dim AvlYear As Integer
        Dim EntOn2 As String
        Dim L_rsPurchasePrice As ADODB.Recordset
        Dim rowGrd3 As DataGridViewRow

        ' The form is disabled before any settings are read or tables are touched; this method
        ' does not enable it again itself.
        Enabled = False


        ' Both settings loads run before anything else reads ConfigMisc3 or ConfInv.
        ConfigMisc3 = LoadConfigMiscInfo3(7)
        ConfInv = LoadConfigInventry(1)

        C_rs = New ADODB.Recordset
        ' Removes every row from MasterBinItem through the temp-query runner, so each opening
        ' starts with that table empty whether the form adds, modifies or duplicates.
        C_Str = "Delete from  MasterBinItem  "
        C_rs = C_EQ.RunTmpSqlQueryExecute(C_Str)

        ' Runs before any box is filled, so the shared arrays and salesman details never carry
        ' values from an item handled earlier in the session.
        BlankItemInfo()

        'Escape From General Tab
        TB = {txtOp1, txtOp2, txtOp3, txtOp4, txtOp5, txtOp6, txtOp7, txtOp8, txtOp9, txtOp10, txtOp11, txtOp12, txtOp13, txtOp14, txtOp15, txtOp16, txtOp17, txtOp18, txtOp19, txtOp20}
        ' Filled in the same order as TB above, so position k in TB, LB and LM always refers to
        ' controls with the same number k.
        LB = {lblOp1, lblOp2, lblOp3, lblOp4, lblOp5, lblOp6, lblOp7, lblOp8, lblOp9, lblOp10, lblOp11, lblOp12, lblOp13, lblOp14, lblOp15, lblOp16, lblOp17, lblOp18, lblOp19, lblOp20}
        LM = {LM1, LM2, LM3, LM4, LM5, LM6, LM7, LM8, LM9, LM10, LM11, LM12, LM13, LM14, LM15, LM16, LM17, LM18, LM19, LM20}


        ' The captions are fixed here; the visibility lines below and the rights checks that
        ' follow decide which of them the user actually sees.
        KpBackScreen1.lbl_Short1.Text = "Alt F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2/Alt S - Save"
        KpBackScreen1.lbl_Short4.Text = "F8/Alt D - Delete"
        KpBackScreen1.lbl_Short5.Text = "F12- Copy/Duplicate"
        KpBackScreen1.lbl_Short6.Text = "Alt V - Paste"
        KpBackScreen1.lbl_Short7.Text = "F11 - Show List"
        KpBackScreen1.lbl_Short8.Text = "Alt F - Configuration"

        KpBackScreen1.lbl_Short8.Visible = True

        KpBackScreen1.lbl_Short7.Visible = True
        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
        KpBackScreen1.lbl_Short6.Visible = True
        KpBackScreen1.lbl_Short4.Visible = False

        ' Delete and Copy are offered only when an existing item is open, because a new item has
        ' nothing to delete or copy yet.
        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If

        'User Control - START
        If ConfUserControl.MasterDetails.Item_Modify = False And ModMasterCode > 0 Then
            ' Save rules: an existing item needs Item_Modify, while a new item or a duplicate
            ' needs Item_Add. For example, a user with Add but not Modify rights can save a copy
            ' but not change the item it was copied from.
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        ElseIf ConfUserControl.MasterDetails.Item_Add = False And (ModMasterCode = 0 Or Master_Duplicate = True) Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If
        KpBackScreen1.lbl_Short4.Visible = False
        ' The delete hint was hidden on the line above, so it reappears only with both Delete and
        ' Modify rights on an existing item; this replaces the result of the earlier ModMasterCode
        ' check.
        If ConfUserControl.MasterDetails.Item_Delete = True And ConfUserControl.MasterDetails.Item_Modify = True And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If
        If ConfUserControl.MasterDetails.Item_List = False Then
            KpBackScreen1.lbl_Short7.Visible = False
        End If
        'User Control - END

        FirstTimeActive = False

        ' With no alternate unit configured, the alt-unit box is hidden and its label greyed,
        ' which is the pattern most feature switches below follow.
        If GlobalConstant.ConfInventoryVij.AltUnit = False Then
            lblAltU.Enabled = False
            txtAltUnit.Visible = False
        End If

        If GlobalConstant.ConfInventoryVij.SubUnit = False Then
            lblSubU.Enabled = False
            txtSubUnit.Visible = False
        End If

        ' Client-side cursor location is set on this recordset, but each query result assigned to
        ' the variable further down replaces it.
        Dim L_rsPriceconfig As Recordset
        L_rsPriceconfig = New Recordset
        L_rsPriceconfig.CursorLocation = CursorLocationEnum.adUseClient


        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceOption = 1 Then

            ' The loop keeps v2 from the last row returned. With no rows, PriceCaption keeps its
            ' starting value of 0, and no sale price captions are listed.
            LookupSql = "select v2 from Configuration2 where Mastercode = 6 and mastertype = 5"
            L_rsPriceconfig = C_EQ.RunSqlQueryReturn(LookupSql)

            If L_rsPriceconfig.RecordCount > 0 Then
                Do While Not L_rsPriceconfig.EOF
                    PriceCaption = L_rsPriceconfig.Fields("v2").Value

                    L_rsPriceconfig.MoveNext()
                Loop
            End If

            txtDefaultSalePrice.ListBox1.Items.Clear()
            TempSalePrice.ListBox1.Items.Clear()
            If PriceCaption > 0 Then
                ' One query per caption column from T1 to T(PriceCaption+1). For example, v2 = 3
                ' reads T1, T2, T3 and T4, and each value goes into both lists. T2 becomes the
                ' shown default, or "Default" when it is null.
                For i = 1 To (PriceCaption + 1)
                    EntOn1 = "select T" & i & " from Configuration2 where Mastercode = 6 and mastertype = 5"
                    L_rsSaleMultiPicList = New ADODB.Recordset
                    L_rsSaleMultiPicList = C_EQ.RunSqlQueryReturn(EntOn1)

                    If L_rsSaleMultiPicList.RecordCount > 0 Then
                        Do While Not L_rsSaleMultiPicList.EOF

                            TempSalePrice.ListBox1.Items.Add(L_rsSaleMultiPicList.Fields("T" & i & "").Value)
                            txtDefaultSalePrice.ListBox1.Items.Add(L_rsSaleMultiPicList.Fields("T" & i & "").Value)

                            If i = 2 Then 'If 2nd caption for Sale Price
                                If Not IsDBNull(L_rsSaleMultiPicList.Fields("T2").Value) Then
                                    txtDefaultSalePrice.ListBox1.Text = L_rsSaleMultiPicList.Fields("T2").Value
                                    txtDefaultSalePrice.TextBox1.Text = L_rsSaleMultiPicList.Fields("T2").Value
                                Else
                                    txtDefaultSalePrice.ListBox1.Text = "Default"
                                    txtDefaultSalePrice.TextBox1.Text = "Default"
                                End If
                            End If
                            L_rsSaleMultiPicList.MoveNext()
                        Loop
                    End If

                Next i
            End If
            ' Sorting is applied only after all captions are added and only to the default-price
            ' list; TempSalePrice keeps the order in which the columns were read.
            txtDefaultSalePrice.ListBox1.Sorted = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceOption = 1 Then

            ' With no rows for v4, PriceCaption keeps its current value: 0 when the sale block did
            ' not run, otherwise the count read for sale prices.
            LookupSql = "select v4 from Configuration2 where Mastercode = 6 and mastertype = 5"
            L_rsPriceconfig = C_EQ.RunSqlQueryReturn(LookupSql)

            If L_rsPriceconfig.RecordCount > 0 Then
                Do While Not L_rsPriceconfig.EOF
                    PriceCaption = L_rsPriceconfig.Fields("v4").Value
                    L_rsPriceconfig.MoveNext()
                Loop
            End If

            tempPurchaseSaleprice.ListBox1.Items.Clear()
            txtDefaultPurchasePrice.ListBox1.Items.Clear()
            If PriceCaption > 0 Then

                For i = 1 To (PriceCaption + 1)
                    ' Purchase captions are read from config columns offset by 25. For example,
                    ' PriceCaption = 2 gives i = 1..3 and reads T26, T27 and T28. T27 is the
                    ' second caption and becomes the shown default, or "Default" when it is null.
                    AvlYear = i + 25
                    EntOn2 = "select T" & AvlYear & " from config where mastercode=10 and mastertype=10"
                    L_rsPurchasePrice = New ADODB.Recordset
                    L_rsPurchasePrice = C_EQ.RunSqlQueryReturn(EntOn2)
                    If L_rsPurchasePrice.RecordCount > 0 Then
                        Do While Not L_rsPurchasePrice.EOF

                            tempPurchaseSaleprice.ListBox1.Items.Add(L_rsPurchasePrice.Fields("T" & AvlYear & "").Value)
                            txtDefaultPurchasePrice.ListBox1.Items.Add(L_rsPurchasePrice.Fields("T" & AvlYear & "").Value)

                            If AvlYear = 27 Then
                                If Not IsDBNull(L_rsPurchasePrice.Fields("T27").Value) Then
                                    txtDefaultPurchasePrice.ListBox1.Text = L_rsPurchasePrice.Fields("T27").Value
                                    txtDefaultPurchasePrice.TextBox1.Text = L_rsPurchasePrice.Fields("T27").Value
                                Else
                                    txtDefaultPurchasePrice.ListBox1.Text = "Default"
                                    txtDefaultPurchasePrice.TextBox1.Text = "Default"
                                End If
                            End If
                            L_rsPurchasePrice.MoveNext()
                        Loop
                    End If
                Next i
            End If
            txtDefaultPurchasePrice.ListBox1.Sorted = True
        End If

        ' Both applied-on choices start at Main Unit; for an existing item, the block after
        ' ModifyMaster_Load rebuilds their lists from its units.
        txtSaleAppOn.TextBox1.Text = "Main Unit"
        txtPurAppOn.TextBox1.Text = "Main Unit"
        txtSaleAppOn.ListBox1.Text = "Main Unit"
        txtPurAppOn.ListBox1.Text = "Main Unit"

        txtPickItemInfo.ListBox1.Items.Add("Not Required")
        txtPickItemInfo.ListBox1.Items.Add("From Item Description")
        txtPickItemInfo.ListBox1.Items.Add("From Item Add. Feild")
        txtPickItemInfo.ListBox1.Text = "Not Required"
        txtPickItemInfo.TextBox1.Text = "Not Required"

        ' The six valuation methods, with Weighted Average preselected for a new item.
        txtStkValuation.ListBox1.Items.Add("FIFO")
        txtStkValuation.ListBox1.Items.Add("Last Purchase")
        txtStkValuation.ListBox1.Items.Add("Last Sale")
        txtStkValuation.ListBox1.Items.Add("Weighted Average")
        txtStkValuation.ListBox1.Items.Add("Last Qty. In")
        txtStkValuation.ListBox1.Items.Add("Self Evaluation")


        txtStkValuation.ListBox1.Text = "Weighted Average"
        txtStkValuation.TextBox1.Text = "Weighted Average"

        KpBackScreen1.frm = Me
        ' The form takes the full screen width and the screen height less 112, and sits 22 pixels
        ' below the top.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth

        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        'BackGround Colour Set
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(CInt(64), CInt(128), CInt(200))
        ' The dark blue goes on the top and bottom bands, and the pale lavender on the side panel,
        ' the background and the form; the tab pages below copy the form colour.
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(CInt(64), CInt(128), CInt(200))
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(CInt(235), CInt(235), CInt(250))
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(CInt(235), CInt(235), CInt(250))
        Me.BackColor = Color.FromArgb(CInt(235), CInt(235), CInt(250))

        '''''Tab Control Background
        TabItemInfo.BackColor = Me.BackColor
        TabPriceInfo.BackColor = Me.BackColor
        TabDiscountMarkup.BackColor = Me.BackColor
        TabAdvancedFeatures.BackColor = Me.BackColor
        TabDesNotes.BackColor = Me.BackColor
        TabOptFld.BackColor = Me.BackColor
        TabImage.BackColor = Me.BackColor


        'Items Info tab Fields
        txtStkQty.TextDecimalLen = GlobalConstant.ConfInventoryVij.QtyDecimal
        ' Each numeric box gets its decimal length from the inventory settings, and its current
        ' text is then reformatted to that many places. Prices use ItemPriceDecimal, main quantity
        ' QtyDecimal, and the two conversion factors their own settings.
        txtStkQty.TextBox1.Text = KPCurrencyFormat(txtStkQty.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)

        txtConFact.TextDecimalLen = GlobalConstant.ConfInventoryVij.AltQtyDecimal
        txtConFact.TextBox1.Text = KPCurrencyFormat(txtConFact.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)

        txtSubConFact.TextDecimalLen = GlobalConstant.ConfInventoryVij.SubUnitDecimal
        txtSubConFact.TextBox1.Text = KPCurrencyFormat(txtSubConFact.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

        txtSalePrice.TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemPriceDecimal
        txtSalePrice.TextBox1.Text = KPCurrencyFormat(txtSalePrice.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        txtPurPrice.TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemPriceDecimal
        txtPurPrice.TextBox1.Text = KPCurrencyFormat(txtPurPrice.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        txtMRPPrice.TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemPriceDecimal
        txtMRPPrice.TextBox1.Text = KPCurrencyFormat(txtMRPPrice.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        txtMinSale.TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemPriceDecimal
        txtMinSale.TextBox1.Text = KPCurrencyFormat(txtMinSale.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        txtSelfPrice.TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemPriceDecimal
        txtSelfPrice.TextBox1.Text = KPCurrencyFormat(txtSelfPrice.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)


        txtAltSalePrice.TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemPriceDecimal
        txtAltSalePrice.TextBox1.Text = KPCurrencyFormat(txtAltSalePrice.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        txtAltPurPrice.TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemPriceDecimal
        txtAltPurPrice.TextBox1.Text = KPCurrencyFormat(txtAltPurPrice.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)


        txtAltMRPPrice.TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemPriceDecimal
        txtAltMRPPrice.TextBox1.Text = KPCurrencyFormat(txtAltMRPPrice.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        txtAltMinSale.TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemPriceDecimal
        txtAltMinSale.TextBox1.Text = KPCurrencyFormat(txtAltMinSale.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)


        txtSubSalePrice.TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemPriceDecimal
        txtSubSalePrice.TextBox1.Text = KPCurrencyFormat(txtSubSalePrice.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)


        txtSubPurPrice.TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemPriceDecimal
        txtSubPurPrice.TextBox1.Text = KPCurrencyFormat(txtSubPurPrice.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        txtSubMRPPrice.TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemPriceDecimal
        txtSubMRPPrice.TextBox1.Text = KPCurrencyFormat(txtSubMRPPrice.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        txtSubMinSale.TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemPriceDecimal
        txtSubMinSale.TextBox1.Text = KPCurrencyFormat(txtSubMinSale.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        ' Stock value is always formatted to 2 places, whatever the settings say.
        txtStkValue.TextBox1.Text = KPCurrencyFormat(txtStkValue.TextBox1.Text, 2)


        ' The opening alt and sub quantities take ItemPriceDecimal for their decimal length.
        txtOpAltStk.TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemPriceDecimal
        txtOpAltStk.TextBox1.Text = KPCurrencyFormat(txtOpAltStk.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        txtOpSubQty.TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemPriceDecimal
        txtOpSubQty.TextBox1.Text = KPCurrencyFormat(txtOpSubQty.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)


        'Commission Mode
        txtCommMode1.ListBox1.Items.Add("Percentage")
        ' The list position of each mode depends on the settings. For example, with AltUnit off,
        ' SubUnit on and at least the Standard edition, Per Sub Qty. sits at index 3; with both
        ' on, it sits at index 4.
        txtCommMode1.ListBox1.Items.Add("Lumpsum Amt")
        txtCommMode1.ListBox1.Items.Add("Per Main Qty.")
        If GlobalConstant.ConfInventoryVij.AltUnit Then
            txtCommMode1.ListBox1.Items.Add("Per Alt Qty.")
        End If

        If GlobalConstant.ConfInventoryVij.SubUnit And CurrentEdition >= STANDARD_Edition Then
            txtCommMode1.ListBox1.Items.Add("Per Sub Qty.")
        End If

        txtCommMode1.ListBox1.SelectedIndex = 0
        txtCommMode1.TextBox1.Text = "Percentage"

        ' The item type field appears only if bundles or packing lists are enabled and the edition
        ' is Standard or higher.
        If (GlobalConstant.ConfInventoryVij.EnableBundle Or GlobalConstant.ConfInventoryVij.EnablePackingList) And CurrentEdition >= STANDARD_Edition Then
            Label30.Enabled = True
            txtTypeOfItem.Visible = True
        Else
            Label30.Enabled = False
            txtTypeOfItem.Visible = False
        End If

        If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
            Label27.Text = "Tag Bom/Process Bom"
            ' With both manufacturing and process management on, the tag list loads process BOM
            ' vouchers; otherwise it loads plain BOMs.
            txtTagProccessBom.ListLoadType = ListLoadType.VchBOMProcessList
        Else
            Label27.Text = "Tag Bom"
            txtTagProccessBom.ListLoadType = ListLoadType.BOM
        End If
        ' The tag BOM row is hidden here whichever branch ran above; only its caption and list
        ' type depend on the settings.
        Label27.Enabled = False
        txtEnableTagProcessBom.Visible = False
        txtTagProccessBom.Visible = False


        'Type of Item
        txtTypeOfItem.ListBox1.Items.Add("General")
        ' General is always index 0 and is preselected. Bundle and Packing Material follow only
        ' when their features are on.
        If GlobalConstant.ConfInventoryVij.EnableBundle Then
            txtTypeOfItem.ListBox1.Items.Add("Bundle")
        End If

        If GlobalConstant.ConfInventoryVij.EnablePackingList Then
            txtTypeOfItem.ListBox1.Items.Add("Packing Material")
        End If

        txtTypeOfItem.TextBox1.Text = "General"
        txtTypeOfItem.ListBox1.SelectedIndex = 0


        ' When purchase price is treated as the minimum sale price, the separate minimum sale box
        ' is hidden. The same test runs again after the item is loaded, so its result stands at
        ' the end.
        If GlobalConstant.ConfWarningVij.TreatPurPriceMSP = True Then
            lblMinSaleMain.Enabled = False
            txtMinSale.Visible = False
        Else
            lblMinSaleMain.Enabled = True
            txtMinSale.Visible = True
        End If


        ' These controls are set again in the edition block further down with the opposite outcome
        ' for this setting, and that later result is the one that stands.
        If GlobalConstant.ConfInventoryVij.SeparateStkValuationMethodForItems And CurrentEdition >= Basic_Edition Then
            Label42.Enabled = False
            txtStkValMethod.Visible = False
            txtStkValMethod.TextBox1.Text = "N"
            txtStkValuation.Visible = False
        Else
            Label42.Enabled = True
            txtStkValMethod.Visible = True
        End If

        ' The sale multi-price list field is shown only when that price mode is enabled.
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList Then
            lblMultiPriceSale.Enabled = True
            txtMultiPriceSale.Visible = True
        Else
            lblMultiPriceSale.Enabled = False
            txtMultiPriceSale.Visible = False
        End If

        ''''Multiple godown
        If GlobalConstant.ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = True Then
            ' With item-level material centres off, the specify and freeze flags are forced to
            ' "N", so a hidden field never carries a Yes into the item.
            Label38.Enabled = True
            txtSpcMC.Visible = True
        Else
            Label38.Enabled = False
            txtSpcMC.Visible = False
            txtSpcMC.TextBox1.Text = "N"
            txtMC.Visible = False
            lblFrzMC.Enabled = False
            txtFrzMC.Visible = False
            txtFrzMC.TextBox1.Text = "N"
        End If

        ' The salesman field follows the salesman/broker account setting.
        If Not GlobalConstant.ConfAcctVij.SalesManBroker Then
            lblSpcSalesMan.Enabled = False
            txtSpcSalesman.Visible = False
        Else
            lblSpcSalesMan.Enabled = True
            txtSpcSalesman.Visible = True
        End If


        '''''Item wise Discount
        If GlobalConstant.ConfInventoryVij.EnableItemWiseDiscount Then
            ' The special-discount boxes are only ever hidden here, in the Else branch; turning
            ' the feature on does not show them.
            Label64.Enabled = True
            txtSaleDisComp.Visible = True
            Label63.Enabled = True
            txtSaleDisStructure.Visible = True
            Label67.Enabled = True
            txtPurDisComp.Visible = True
            Label66.Enabled = True
            txtPurDisStructure.Visible = True
        Else
            Label64.Enabled = False
            txtSaleDisComp.Visible = False
            Label63.Enabled = False
            txtSaleDisStructure.Visible = False
            txtSaleSpcDiscount.Visible = False
            Label67.Enabled = False
            txtPurDisComp.Visible = False
            Label66.Enabled = False
            txtPurDisStructure.Visible = False
            txtPurSpcDiscount.Visible = False
        End If


        '''''Item Wise Mark Up
        If GlobalConstant.ConfInventoryVij.EnableItemWiseMarkup And CurrentEdition >= STANDARD_Edition Then
            ' Markup fields need the feature and at least the Standard edition; the special-markup
            ' boxes are, as with discounts, only hidden here.
            Label73.Enabled = True
            txtSaleCompMarkUp.Visible = True
            Label70.Enabled = True
            txtPurCompMarkUp.Visible = True
            Label72.Enabled = True
            txtSaleStrucMarkUp.Visible = True
            Label69.Enabled = True
            txtPurStrucMarkUp.Visible = True
        Else
            Label73.Enabled = False
            txtSaleCompMarkUp.Visible = False
            Label70.Enabled = False
            txtPurCompMarkUp.Visible = False
            Label72.Enabled = False
            txtSaleStrucMarkUp.Visible = False
            Label69.Enabled = False
            txtPurStrucMarkUp.Visible = False
            txtSaleSpcMarkup.Visible = False
            txtPurSpcMarkup.Visible = False
        End If

        ' The purchase multi-price list field is shown only when that price mode is enabled.
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList Then
            lblMultiPricePur.Enabled = True
            txtMultiPricePur.Visible = True
        Else
            lblMultiPricePur.Enabled = False
            txtMultiPricePur.Visible = False
        End If


        '''''End Of price structure

        'Tag SalePur Account ''''''

        If GlobalConstant.ConfInventoryVij.TagSalePurAcc <> 1 Then
            ' Both branches default the accounts to Sales and Purchase. Only the value 1 also sets
            ' both specify flags to "Y" and hides them, so a user cannot switch them off.
            txtSaleAcc.TextBox1.Text = "Sales"
            txtPurAccount.TextBox1.Text = "Purchase"

        ElseIf GlobalConstant.ConfInventoryVij.TagSalePurAcc = 1 Then

            lblSpcSaleAcc.Enabled = True
            lblSpcPurAcc.Enabled = True

            txtSaleAcc.TextBox1.Text = "Sales"
            txtPurAccount.TextBox1.Text = "Purchase"

            txtSpcSaleAcc.TextBox1.Text = "Y"
            txtSpcPurAcc.TextBox1.Text = "Y"

            txtSpcSaleAcc.Visible = False
            txtSpcPurAcc.Visible = False
        End If

        '''' End Of Tag SalePurAcc


        '''''Image

        If GlobalConstant.ConfInventoryVij.EnableItmImage And CurrentEdition >= STANDARD_Edition Then
            ' ImgItmFolder is copied from the settings only when images are enabled for a Standard
            ' or higher edition; otherwise it keeps whatever value it already held.
            AccImage.Enabled = True
            ImgItmFolder = GlobalConstant.ConfInventoryVij.ImgItmFolder
            cmdBrowse.Enabled = True
        Else
            AccImage.Enabled = False
            cmdBrowse.Enabled = False
        End If

        '''End Of Image

        If GlobalConstant.ConfInventoryVij.EnableNotional And CurrentEdition >= STANDARD_Edition Then
            ' Notional value boxes need both the setting and at least the Standard edition.
            txtSaleNotionalValue.Visible = True
            txtPurNotionalValue.Visible = True

            Label18.Enabled = True
            Label19.Enabled = True

        Else
            txtSaleNotionalValue.Visible = False
            txtPurNotionalValue.Visible = False

            Label18.Enabled = False
            Label19.Enabled = False
        End If

        'Item Additional Category
        If GlobalConstant.ConfInventoryVij.ItemAddCategory And CurrentEdition >= STANDARD_Edition Then
            ' The category grid is built with 99 one-column rows, numbered 1 to 99 in the row
            ' headers, even when it is hidden.
            KpGridW1.Visible = True
        Else
            KpGridW1.Visible = False
        End If
        KpGridW2.Visible = False
        KpGridW1.Grid.ColumnCount = 1
        KpGridW1.Grid.RowCount = 99
        KpGridW1.Grid.Columns(0).Name = "Category"
        KpGridW1.Grid.Columns(0).Width = 150
        KpGridW1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        For Each rowGrd3 In KpGridW1.Grid.Rows
            rowGrd3.HeaderCell.Value = String.Format("{0}", rowGrd3.Index + 1)
        Next

        ' Without GST, the tax category is fixed to None and locked, and the HSN field and the
        ' inclusive sale and purchase flags are hidden.
        If Not CompanyInfoIxdatix.EnableGST Then
            txtTaxCategory.TextBox1.Text = "<<---None--->>"
            txtTaxCategory.ListBox1.Text = "<<---None--->>"
            txtTaxCategory.Enabled = False
            txtHSNCode.Visible = False
            Button18.Visible = False

            Label32.Visible = False
            Label20.Visible = False
            Label21.Visible = False
            txtInclusiveSale.Visible = False
            txtInclusivePur.Visible = False


        End If

        ' txtMC starts with the name that C_MS.MasterCode2Name returns for 201, before any item is
        ' loaded.
        txtMC.TextBox1.Text = C_MS.MasterCode2Name(201)


        ' A VAT-type company keeps the tax fields but hides the HSN code.
        If CompanyInfoIxdatix.GSTType = "VAT" Then
            Label32.Visible = False
            txtHSNCode.Visible = False
            Button18.Visible = False
        End If

        ' The alias grid has seven columns: alias, quantity, unit and four prices. Text columns
        ' are left-aligned and numbers right-aligned, and the 100 rows are numbered from 1.
        KpGridMultiAlias.Grid.Width = 935
        KpGridMultiAlias.Grid.ColumnCount = 7
        KpGridMultiAlias.Grid.RowCount = 100
        KpGridMultiAlias.Grid.Columns(0).Name = "Item Alias"
        KpGridMultiAlias.Grid.Columns(0).Width = 150
        KpGridMultiAlias.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridMultiAlias.Grid.Columns(1).Name = "Qty"
        KpGridMultiAlias.Grid.Columns(1).Width = 100
        KpGridMultiAlias.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridMultiAlias.Grid.Columns(2).Name = "Unit"
        KpGridMultiAlias.Grid.Columns(2).Width = 120
        KpGridMultiAlias.Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridMultiAlias.Grid.Columns(3).Name = "Sale Price"
        KpGridMultiAlias.Grid.Columns(3).Width = 120
        KpGridMultiAlias.Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridMultiAlias.Grid.Columns(4).Name = "Purc Price"
        KpGridMultiAlias.Grid.Columns(4).Width = 120
        KpGridMultiAlias.Grid.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridMultiAlias.Grid.Columns(5).Name = "MRP"
        KpGridMultiAlias.Grid.Columns(5).Width = 120
        KpGridMultiAlias.Grid.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridMultiAlias.Grid.Columns(6).Name = "Min Sales Price"
        KpGridMultiAlias.Grid.Columns(6).Width = 120
        KpGridMultiAlias.Grid.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        For Each row As DataGridViewRow In KpGridMultiAlias.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next

        ''Drop temp Table MultiPriceList
        Dim L_rsDrop As New ADODB.Recordset
        ' Dropping the table first lets the CREATE below start from an empty MutiPriceList with
        ' exactly the listed columns on every opening.
        C_Str = "Drop table  MutiPriceList  "
        L_rsDrop = C_EQ.RunTmpSqlQueryExecute(C_Str)

        'CREATING TEMP TABLE
        Dim L_StrCr As String
        ' Every price-list value column is Varchar(50), so prices and discounts are stored as
        ' text, while GrdID, MasterCode and SalePurType are FLOAT.
        L_StrCr = "CREATE TABLE MutiPriceList ([GrdID] FLOAT,[MasterCode] FLOAT, [AppDate] DateTime ,[SalePurType] FLOAT, [PriceListCode] Varchar(50) ,[Price] Varchar(50),[MRP] Varchar(50),[CompDis] Varchar(50),[CompMark] Varchar(50),[Notional] Varchar(50) "
        L_StrCr = L_StrCr & " ) "
        L_rsDrop = C_EQ.RunTmpSqlQueryExecute(L_StrCr)
        ''END OF CREATING TABLE


        If CurrentEdition = NANO_Edition Or CurrentEdition = Basic_Edition Then
            lblBatch.Enabled = False
            txtBatchDetails.Visible = False
            Label46.Enabled = False
            txtSerialWise.Visible = False
            Label49.Enabled = False
            txtMRPWise.Visible = False
            Label47.Enabled = False
            txtParameter.Visible = False
            Label62.Enabled = False
            txtPickItemInfo.Visible = False
            Label42.Enabled = False
            txtStkValMethod.Visible = False
            txtStkValuation.Visible = False
        Else
            'Enable Batch
            If GlobalConstant.ConfInventoryVij.EnableBatch And CurrentEdition > Basic_Edition Then
                ' A new item defaults batch tracking to "Y". Because the text was just set, the
                ' expiry row below shows exactly when MaintainExpDate is on.
                lblBatch.Enabled = True
                txtBatchDetails.Visible = True


                txtBatchDetails.TextBox1.Text = "Y"

                If txtBatchDetails.TextBox1.Text = "Y" And GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainExpDate Then
                    Label22.Enabled = True
                    txtBatchDayExpiry.Visible = True
                End If
            Else
                lblBatch.Enabled = False
                txtBatchDetails.Visible = False
            End If

            'Multi Mrp and enable batch logic
            If Not GlobalConstant.ConfInventoryVij.EnableBatch And GlobalConstant.ConfInventoryVij.ParameterDetails And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 1 And CurrentEdition > Basic_Edition Then
                ' Without batches, parameter details of batch type can still require expiry, which
                ' shows the same expiry row.
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainExpiryDate Then
                    Label22.Enabled = True
                    txtBatchDayExpiry.Visible = True
                End If
            End If

            'Serial Number Configuration
            If GlobalConstant.ConfInventoryVij.SerialNoWiseDetails And CurrentEdition > Basic_Edition Then
                ' Serial, MRP-wise and parameter tracking each default to "Y" for a new item
                ' whenever their feature is on.
                Label46.Enabled = True
                txtSerialWise.Visible = True
                txtSerialWise.TextBox1.Text = "Y"


            Else
                Label46.Enabled = False
                txtSerialWise.Visible = False
            End If
            'MRP Wise Details

            If GlobalConstant.ConfInventoryVij.MRPWiseDetails And CurrentEdition > Basic_Edition Then
                Label49.Enabled = True
                txtMRPWise.Visible = True
                txtMRPWise.TextBox1.Text = "Y"
            Else
                Label49.Enabled = False
                txtMRPWise.Visible = False
            End If


            'Parameter details configuration

            If GlobalConstant.ConfInventoryVij.ParameterDetails And CurrentEdition > Basic_Edition Then
                Label47.Enabled = True
                txtParameter.Visible = True
                txtParameter.TextBox1.Text = "Y"


            Else
                Label47.Enabled = False
                txtParameter.Visible = False
            End If

            ' The size-information pick field shows only when PickItemSizeInformation is above
            ' zero.
            If GlobalConstant.ConfInventoryVij.PickItemSizeInformation > 0 And CurrentEdition > Basic_Edition Then
                Label62.Enabled = True
                txtPickItemInfo.Visible = True

            Else
                Label62.Enabled = False
                txtPickItemInfo.Visible = False
            End If

            'STOCK VALUATION
            If GlobalConstant.ConfInventoryVij.SeparateStkValuationMethodForItems And CurrentEdition >= Basic_Edition Then
                ' This is the final say on the valuation controls for editions above Basic: they
                ' are shown when the setting is on and hidden when it is off.
                Label42.Enabled = True
                txtStkValMethod.Visible = True
            Else
                Label42.Enabled = False
                txtStkValMethod.Visible = False
                txtStkValuation.Visible = False
            End If

        End If

        ' Built from the unit texts as they are before any item is loaded. For example, main Box,
        ' alt Pcs and sub Strip give Strip/Pcs, Pcs/Strip, Strip/Box and Box/Strip, in that order.
        txtSubConType.ListBox1.Items.Clear()
        txtSubConType.ListBox1.Items.Add(txtSubUnit.TextBox1.Text & "/" & txtAltUnit.TextBox1.Text)
        txtSubConType.ListBox1.Items.Add(txtAltUnit.TextBox1.Text & "/" & txtSubUnit.TextBox1.Text)
        txtSubConType.ListBox1.Items.Add(txtSubUnit.TextBox1.Text & "/" & txtUnit.TextBox1.Text)
        txtSubConType.ListBox1.Items.Add(txtUnit.TextBox1.Text & "/" & txtSubUnit.TextBox1.Text)

        ' The loaded item's units drive the applied-on lists below, so ModifyMaster_Load must run
        ' before they are rebuilt.
        If ModMasterCode > 0 Then 'Modify Master
            ModifyMaster_Load()

            LoadOptionalText()

            'AppliedOn
            If txtUnit.TextBox1.Text = txtAltUnit.TextBox1.Text Then
                ' When the main and alt units match, only Main Unit can be chosen, and both
                ' applied-on fields are disabled.
                txtSaleAppOn.ListBox1.Items.Clear()
                txtSaleAppOn.ListBox1.Items.Add("Main Unit")

                txtPurAppOn.ListBox1.Items.Clear()
                txtPurAppOn.ListBox1.Items.Add("Main Unit")

                txtSaleAppOn.Enabled = False
                txtPurAppOn.Enabled = False
                lblPurApp.Enabled = False

            End If

            ' The third block runs after the second and replaces its lists. For example, main Box,
            ' alt Pcs and sub Box keep Main, Alt and All, while sub Strip adds Sub. Unit.
            If txtUnit.TextBox1.Text <> txtAltUnit.TextBox1.Text Then
                txtSaleAppOn.Enabled = True
                txtPurAppOn.Enabled = True
                lblPurApp.Enabled = True
                lblSaleApp.Enabled = True

                txtSaleAppOn.ListBox1.Items.Clear()
                txtSaleAppOn.ListBox1.Items.Add("Main Unit")
                txtSaleAppOn.ListBox1.Items.Add("Alt. Unit")
                txtSaleAppOn.ListBox1.Items.Add("All Unit")

                txtPurAppOn.ListBox1.Items.Clear()
                txtPurAppOn.ListBox1.Items.Add("Main Unit")
                txtPurAppOn.ListBox1.Items.Add("Alt. Unit")
                txtPurAppOn.ListBox1.Items.Add("All Unit")
            End If
            If txtUnit.TextBox1.Text <> txtAltUnit.TextBox1.Text And txtUnit.TextBox1.Text <> txtSubUnit.TextBox1.Text Then
                txtSaleAppOn.Enabled = True
                txtPurAppOn.Enabled = True
                lblPurApp.Enabled = True
                lblSaleApp.Enabled = True

                txtSaleAppOn.ListBox1.Items.Clear()
                txtSaleAppOn.ListBox1.Items.Add("Main Unit")
                txtSaleAppOn.ListBox1.Items.Add("Alt. Unit")
                txtSaleAppOn.ListBox1.Items.Add("Sub. Unit")
                txtSaleAppOn.ListBox1.Items.Add("All Unit")

                txtPurAppOn.ListBox1.Items.Clear()
                txtPurAppOn.ListBox1.Items.Add("Main Unit")
                txtPurAppOn.ListBox1.Items.Add("Alt. Unit")
                txtPurAppOn.ListBox1.Items.Add("Sub. Unit")
                txtPurAppOn.ListBox1.Items.Add("All Unit")

            End If


        End If

        ' Runs for new, modified and duplicated items alike, after the applied-on lists have their
        ' final contents.
        SettingAppliedOn()

        ' Repeated after the item load and SettingAppliedOn, so this setting decides the minimum
        ' sale box's visibility last.
        If GlobalConstant.ConfWarningVij.TreatPurPriceMSP = True Then
            lblMinSaleMain.Enabled = False
            txtMinSale.Visible = False
        Else
            lblMinSaleMain.Enabled = True
            txtMinSale.Visible = True
        End If

        ' This path depends on ModMasterCode still holding the source item's code above, so that
        ' ModifyMaster_Load filled the boxes. Clearing it now makes the copy save as a new item
        ' and skips the modify-only locks further down.
        If Master_Duplicate = True Then
            ReDim udtItemMCRef(100)
            ''To Manage duplicate master error, special case
            KpBackScreen1.lblTitleSeries.Visible = True
            ' The title marks the form as a copy, and the modal message tells the user that the
            ' name must change before saving.
            KpBackScreen1.lblTitleSeries.Text = "Copy of '" & txtName.TextBox1.Text & "'"
            ModMasterCode = 0
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Master duplicate !"
            frmMsgOk.lblMsg.Text = "Master duplicated successfully. Change the name of the master to save it."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            ' The copy releases the unit and conversion locks so they can be edited. Its opening
            ' quantities and value restart at zero instead of the source item's.
            txtUnit.TextListLocked = TextListLocked.LockFalse
            txtAltUnit.TextListLocked = TextListLocked.LockFalse
            txtConFact.TextLocked = TextLocked.LockFalse
            txtConType.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
            txtSubUnit.TextListLocked = TextListLocked.LockFalse
            txtSubConFact.TextLocked = TextLocked.LockFalse
            txtSubConType.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
            txtStkQty.TextBox1.Text = KPCurrencyFormat(0, 2)
            txtStkValue.TextBox1.Text = KPCurrencyFormat(0, 2)
            txtOpAltStk.TextBox1.Text = KPCurrencyFormat(0, 2)
            txtOpSubQty.TextBox1.Text = KPCurrencyFormat(0, 2)

        End If
        KpGridMultiAlias.Focus()

        ' When the sub unit equals the alt unit, the sub conversion factor, conversion type and
        ' opening sub quantity are hidden.
        If txtSubUnit.TextBox1.Text = txtAltUnit.TextBox1.Text Then
            lblSubCF.Enabled = False 'Sub Conv. Fac
            lblSubCT.Enabled = False 'Sub Conv. Type
            lblOpSU.Enabled = False 'OP Sub Qty.
            txtSubConFact.Visible = False
            txtSubConType.Visible = False
            txtOpSubQty.Visible = False

        Else
            lblSubCF.Enabled = True 'Sub Conv. Fac
            lblSubCT.Enabled = True 'Sub Conv. Type
            lblOpSU.Enabled = True 'OP Sub Qty.
            txtSubConFact.Visible = True
            txtSubConType.Visible = True
            txtOpSubQty.Visible = True
        End If

        ' Unless LoadDetails is "FY1", opening stock, opening value and the opening alt and sub
        ' quantities are locked for every item, and the unit lists are locked for existing items.
        If LoadDetails <> "FY1" Then
            If ModMasterCode > 0 Then
                txtUnit.TextListLocked = TextListLocked.LockTrue
                txtAltUnit.TextListLocked = TextListLocked.LockTrue
                txtSubUnit.TextListLocked = TextListLocked.LockTrue
            End If
            txtStkQty.TextLocked = TextLocked.LockTrue
            txtStkValue.TextLocked = TextLocked.LockTrue
            txtOpAltStk.TextLocked = TextLocked.LockTrue
            txtOpSubQty.TextLocked = TextLocked.LockTrue
        End If

        If ModMasterCode > 0 Then
            ' Each tracking flag is locked when rows for this item exist in its detail table. A
            ' flag that currently reads "N" is unlocked anyway; for example, an item with
            ' parameter rows but txtParameter "N" stays editable.
            If GlobalConstant.ConfInventoryVij.ParameterDetails Then
                LookupSql = "select vchcode from ItemParameterDetails  where ItemCode =" & ModMasterCode & ""
                L_rsPriceconfig = C_EQ.RunSqlQueryReturn(LookupSql)
                If L_rsPriceconfig.RecordCount > 0 Then
                    txtParameter.TextLocked = TextLocked.LockTrue
                Else
                    txtParameter.TextLocked = TextLocked.LockFalse
                End If

                If txtParameter.TextBox1.Text = "N" Then
                    txtParameter.TextLocked = TextLocked.LockFalse
                End If
            End If

            If GlobalConstant.ConfInventoryVij.MRPWiseDetails Then
                LookupSql = "select vchcode from ItemMRPWiseDetails  where ItemCode =" & ModMasterCode & ""
                L_rsPriceconfig = C_EQ.RunSqlQueryReturn(LookupSql)
                If L_rsPriceconfig.RecordCount > 0 Then
                    txtMRPWise.TextLocked = TextLocked.LockTrue
                Else
                    txtMRPWise.TextLocked = TextLocked.LockFalse
                End If

                If txtMRPWise.TextBox1.Text = "N" Then
                    txtMRPWise.TextLocked = TextLocked.LockFalse
                End If

            End If

            If GlobalConstant.ConfInventoryVij.SerialNoWiseDetails Then
                LookupSql = "select vchcode from ItemSerialNumer  where ItemCode =" & ModMasterCode & ""
                L_rsPriceconfig = C_EQ.RunSqlQueryReturn(LookupSql)
                If L_rsPriceconfig.RecordCount > 0 Then
                    txtSerialWise.TextLocked = TextLocked.LockTrue
                Else
                    txtSerialWise.TextLocked = TextLocked.LockFalse
                End If

                If txtSerialWise.TextBox1.Text = "N" Then
                    txtSerialWise.TextLocked = TextLocked.LockFalse
                End If
            End If

            If GlobalConstant.ConfInventoryVij.EnableBatch Then
                LookupSql = "select vchcode from BatchDetails  where MasterCode1 =" & ModMasterCode & ""
                L_rsPriceconfig = C_EQ.RunSqlQueryReturn(LookupSql)
                If L_rsPriceconfig.RecordCount > 0 Then
                    txtBatchDetails.TextLocked = TextLocked.LockTrue
                Else
                    txtBatchDetails.TextLocked = TextLocked.LockFalse
                End If

                If txtBatchDetails.TextBox1.Text = "N" Then
                    txtBatchDetails.TextLocked = TextLocked.LockFalse
                End If

            End If

        End If

        ' Button17 appears only for an existing item whose TMP main, alt and sub units are
        ' identical and whose unit list is locked.
        Button17.Visible = False
        ChageUnitInAll = False
        If ModMasterCode > 0 Then
            If txtTMPMU.TextBox1.Text = txtTMPAU.TextBox1.Text And txtTMPAU.TextBox1.Text = txtTMPSU.TextBox1.Text Then
                If txtUnit.TextListLocked = TextListLocked.LockTrue Then
                    Button17.Visible = True
                End If
            End If
        End If

        ' The name box takes focus last, after the earlier focus call on the alias grid.
        txtName.Focus()

    End Sub

    ''' <summary>
    ''' Blanks what the dialogs keep for the item being entered (critical levels, opening per
    ''' material centre, the working tables, salesman details): on each open, and after a new item
    ''' is saved for the next.
    ''' </summary>
    Private Sub BlankItemInfo()
        'Setting for ItmCriticalWarning
        Erase udtMasterItemCriticalDetails
        ' Erase and then ReDim give a fresh array with indices 0 to 999, so no critical-level
        ' entries from a previous item remain.
        ReDim udtMasterItemCriticalDetails(999)

        ' The working tables are cleared before the material-centre references are recreated
        ' below.
        BlankTable_ForNewMaster()

        ' This gives 101 empty material-centre reference slots, indices 0 to 100; the duplicate
        ' path in the load event resets them the same way.
        ReDim udtItemMCRef(100)

        ' All three salesman slots return to not specified, with name, mode and commission set to
        ' zero.
        udtItemSalemanDetail.SpecifySalesman1 = False
        udtItemSalemanDetail.SalesmanName1 = 0
        udtItemSalemanDetail.Mode1 = 0
        udtItemSalemanDetail.Commission1 = 0
        udtItemSalemanDetail.SpecifySalesman2 = False
        udtItemSalemanDetail.SalesmanName2 = 0
        udtItemSalemanDetail.Mode2 = 0
        udtItemSalemanDetail.Commission2 = 0
        udtItemSalemanDetail.SpecifySalesman3 = False
        udtItemSalemanDetail.SalesmanName3 = 0
        udtItemSalemanDetail.Mode3 = 0
        udtItemSalemanDetail.Commission3 = 0
    End Sub

    ' The boxes as a new item starts them, taken when the Add form is first shown; saving a new
    ' item puts them back, so the next starts from the same defaults and not from the last one's.
    Private NewItemBoxes As New Dictionary(Of Control, String)
End Class
