' Builds the administration permission tree on the user form, and lets the user check or clear a
' whole tree in one click. SetupGrid_Config rebuilds AdminTV from scratch. Each entry is added
' only when MastControl1 at its number holds that entry's key followed by "T", and some entries
' also need an edition level or a configuration flag in GlobalConstant. Every node's Name is its
' "M" code, which Nodes.Find uses to reach a parent it has just added so that children can be
' attached under it. After building, every node is checked, so a fresh tree starts with all
' entries selected. The Select All/Clear All buttons walk TransTV and AdminTV level by level and
' use their own caption as the toggle state.
Partial Public Class frmUsers
    Inherits System.Windows.Forms.Form

#Region "Initialising User TreeView"

    ''' <summary>
    ''' Rebuilds AdminTV as a tree of at most three levels: section, group, entry. An entry numbered
    ''' n appears only when MastControl1(n) equals "M" &amp; n &amp; "T", so M2005 needs
    ''' MastControl1(2005) = "M2005T". A child's test sits inside its parent's If, so a child whose
    ''' parent is not enabled is never added, even when its own test would pass. Group nodes use
    ''' image index 0 and leaf entries use 1.
    ''' </summary>
    Private Sub SetupGrid_Config()
        Dim SelText() As TreeNode
        Dim SubText() As TreeNode
        AdminTV.Nodes.Clear()
        ' The per-node checkboxes turned on here are what the checking loop at the end and the
        ' Select All buttons work on.
        AdminTV.CheckBoxes = True
        ' BeginUpdate stops the control from repainting while dozens of nodes are added, and it is
        ' paired with the EndUpdate after the last section.
        AdminTV.BeginUpdate()
        AdminTV.Nodes.Clear()

        ' This is the Configuration section. Every group and entry in it is nested inside this If,
        ' so when entry 2002 is not enabled the whole section is left out.
        If MastControl1(2002) = "M2002T" Then
            AdminTV.Nodes.Add("M2002", "Configuration", 0, 0)
            ' Find searches the whole tree by Name and returns an array. Index 0 is the section
            ' just added, because each key here is added once. Every Find sits inside the If that
            ' adds its node, so the array is never empty when indexed.
            SelText = AdminTV.Nodes.Find("M2002", True)
            If MastControl1(2003) = "M2003T" Then SelText(0).Nodes.Add("M2003", "Company Features", 1, 1)

            If MastControl1(2004) = "M2004T" Then
                ' SelText(0) is a root node, so its Index is its position in AdminTV.Nodes and
                ' this reaches the same node as SelText(0).Nodes. The group becomes a second-level
                ' node.
                AdminTV.Nodes(SelText(0).Index).Nodes.Add("M2004", "Voucher Configuration", 0, 0)
                ' SubText is reused for every group. It is reassigned right after each group is
                ' added, so children attach under the current group rather than an earlier one.
                SubText = AdminTV.Nodes.Find("M2004", True)
                If MastControl1(2005) = "M2005T" Then SubText(0).Nodes.Add("M2005", "Series Configuration", 1, 1)
                If MastControl1(2006) = "M2006T" Then SubText(0).Nodes.Add("M2006", "Series Grouping", 1, 1)
            End If
            If MastControl1(2007) = "M2007T" Then
                AdminTV.Nodes(SelText(0).Index).Nodes.Add("M2007", "Printing Configuration", 0, 0)
                SubText = AdminTV.Nodes.Find("M2007", True)
                If MastControl1(2008) = "M2008T" Then SubText(0).Nodes.Add("M2008", "Standard Document Setting", 1, 1)
                If MastControl1(2009) = "M2009T" Then SubText(0).Nodes.Add("M2009", "Standard Voucher Setting", 1, 1)
                If MastControl1(2010) = "M2010T" Then SubText(0).Nodes.Add("M2010", "Advanced Document Setting", 1, 1)
                If MastControl1(2011) = "M2011T" Then SubText(0).Nodes.Add("M2011", "Advanced Voucher Setting", 1, 1)
            End If
            ' Cheque Print Setting needs the edition check and the accounts cheque printing flag
            ' as well as its own MastControl1 entry.
            If Basic_Edition <= CurrentEdition And GlobalConstant.ConfAcctVij.ChequePrinting = True Then
                If MastControl1(2012) = "M2012T" Then SelText(0).Nodes.Add("M2012", "Cheque Print Setting", 1, 1)
            End If
            If MastControl1(2013) = "M2013T" Then SelText(0).Nodes.Add("M2013", "Masters Configuration", 1, 1)
            If MastControl1(2014) = "M2014T" Then SelText(0).Nodes.Add("M2014", "Hardware Configuration", 1, 1)
            If MastControl1(2015) = "M2015T" Then SelText(0).Nodes.Add("M2015", "Warning Alerts", 1, 1)
            If MastControl1(2016) = "M2016T" Then SelText(0).Nodes.Add("M2016", "Backup Configuration", 1, 1)
            ' Ageing slabs for accounts are limited by edition, while the inventory slabs on the
            ' next line are not.
            If MastControl1(2017) = "M2017T" And CurrentEdition >= Basic_Edition Then SelText(0).Nodes.Add("M2017", "Ageing Time Slabs Account", 1, 1)
            If MastControl1(2018) = "M2018T" Then SelText(0).Nodes.Add("M2018", "Ageing Time Slabs Inventory", 1, 1)

            ' Email and RALBETO entries are offered only from STANDARD_Edition upward, even when their
            ' entries are enabled.
            If CurrentEdition >= STANDARD_Edition Then
                If MastControl1(2019) = "M2019T" Then SelText(0).Nodes.Add("M2019", "EMail Configuration", 1, 1)
                If MastControl1(2020) = "M2020T" Then SelText(0).Nodes.Add("M2020", "RALBETO Configuration", 1, 1)
            End If
            If MastControl1(2062) = "M2062T" Then SelText(0).Nodes.Add("M2062", "Config Report Size and Font Style", 1, 1)
            ' The Party-Item Price Structure group appears only when at least one of the six
            ' party-item-wise discount, markup or price modes is on. Its Sales and Purchase
            ' children then each test their own sale-side or purchase-side flags and MastControl1
            ' entry, so the group can end up with one child or none.
            If GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_PartyItemWise = True Or _
            GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_PartyItemWise = True Or _
            GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_PartyItemWise = True Or _
            GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_PartyItemWise = True Or _
            GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.PurDiscMode_PartyItemWise = True Or _
            GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_PartyItemWise = True Then
                If MastControl1(2021) = "M2021T" Then
                    AdminTV.Nodes(SelText(0).Index).Nodes.Add("M2021", "Party-Item Price Structure", 0, 0)
                    SubText = AdminTV.Nodes.Find("M2021", True)

                    If GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_PartyItemWise = True Or _
                GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_PartyItemWise = True Or _
                GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_PartyItemWise = True Or _
                GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_PartyItemWise = True Or _
                GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_PartyItemWise = True Then
                        If MastControl1(2022) = "M2022T" Then SubText(0).Nodes.Add("M2022", "Sales", 1, 1)
                    End If

                    If GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.PurDiscMode_PartyItemWise = True Or _
                    GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_PartyItemWise = True Or _
                    GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_PartyItemWise = True Then
                        If MastControl1(2023) = "M2023T" Then SubText(0).Nodes.Add("M2023", "Purchase", 1, 1)
                    End If
                End If
            End If

            ' Reference Management and its two children need an edition of at least Basic_Edition.
            If MastControl1(2024) = "M2024T" And CurrentEdition >= Basic_Edition Then
                AdminTV.Nodes(SelText(0).Index).Nodes.Add("M2024", "Reference Management", 0, 0)
                SubText = AdminTV.Nodes.Find("M2024", True)
                If MastControl1(2025) = "M2025T" Then SubText(0).Nodes.Add("M2025", "Clear BBB References", 1, 1)
                If MastControl1(2026) = "M2026T" Then SubText(0).Nodes.Add("M2026", "Auto Adjust BBB References", 1, 1)
            End If
        End If

        ' From here each section is a new root. SelText is reassigned to the new root before its
        ' entries are added, so they never land under Configuration.
        If MastControl1(2027) = "M2027T" Then
            AdminTV.Nodes.Add("M2027", "User Setting", 0, 0)
            SelText = AdminTV.Nodes.Find("M2027", True)
            If MastControl1(2028) = "M2028T" Then SelText(0).Nodes.Add("M2028", "Add", 1, 1)
            If MastControl1(2029) = "M2029T" Then SelText(0).Nodes.Add("M2029", "Modify", 1, 1)
            If MastControl1(2030) = "M2030T" Then SelText(0).Nodes.Add("M2030", "List", 1, 1)
        End If

        ' This follows the same pattern: the root M2031 is added, then up to four leaf entries
        ' under it.
        If MastControl1(2031) = "M2031T" Then 'Utilities
            AdminTV.Nodes.Add("M2031", "Data Export Import", 0, 0)
            SelText = AdminTV.Nodes.Find("M2031", True)
            If MastControl1(2032) = "M2032T" Then SelText(0).Nodes.Add("M2032", "Import Accounts Master from Excel", 1, 1)
            If MastControl1(2033) = "M2033T" Then SelText(0).Nodes.Add("M2033", "Import Items Master from Excel", 1, 1)
            If MastControl1(2034) = "M2034T" Then SelText(0).Nodes.Add("M2034", "Import Busy XML Master 2 CybeVia", 1, 1)
            If MastControl1(2035) = "M2035T" Then SelText(0).Nodes.Add("M2035", "Data Export (XML)", 1, 1)
        End If

        If MastControl1(2036) = "M2036T" Then 'Misc. Data Entry
            AdminTV.Nodes.Add("M2036", "Miscellaneous Data Entry", 0, 0)
            SelText = AdminTV.Nodes.Find("M2036", True)
            If MastControl1(2037) = "M2037T" Then SelText(0).Nodes.Add("M2037", "DashBoard", 1, 1)
            If MastControl1(2038) = "M2038T" Then SelText(0).Nodes.Add("M2038", "Update Daily Message", 1, 1)
            If MastControl1(2039) = "M2039T" Then SelText(0).Nodes.Add("M2039", "List Daily Message", 1, 1)
            If MastControl1(2040) = "M2040T" Then SelText(0).Nodes.Add("M2040", "Update Transport Details", 1, 1)
            ' Labour Charges needs both process management and worker labour charges switched on.
            ' And evaluates both flags before the MastControl1 test is reached.
            If GlobalConstant.ConfInventoryVij.EnableProcessManagement = True And GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableWorkerLabourCharges Then
                If MastControl1(2041) = "M2041T" Then SelText(0).Nodes.Add("M2041", "Labour Charges", 1, 1)
            End If
            ' Here the configuration flag and the MastControl1 test share one condition instead of
            ' being nested, which gives the same result.
            If GlobalConstant.ConfInventoryVij.EnablePartywiseItems = True And MastControl1(2042) = "M2042T" Then SelText(0).Nodes.Add("M2042", "Party Wise Item Code", 1, 1)
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainCriticalLevel = True Then
                If MastControl1(2043) = "M2043T" Then SelText(0).Nodes.Add("M2043", "Parameter Wise Critical Level", 1, 1)
            End If
            ' The installation detail entry is offered if either installation dates or item serial
            ' warranty is maintained.
            If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainInstallationDate = True Or _
           GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainItemSerialWarranty = True Then
                If MastControl1(2044) = "M2044T" Then SelText(0).Nodes.Add("M2044", "Item Serial No Installation Detail", 1, 1)
            End If

            ' The party-wise discount and interest rate groups become third-level branches under
            ' Miscellaneous Data Entry. Each is enabled by its own accounts flag, and each has Add
            ' and List leaves.
            If GlobalConstant.ConfAcctVij.AccWiseDiscRate = True Then
                If MastControl1(2045) = "M2045T" Then
                    AdminTV.Nodes(SelText(0).Index).Nodes.Add("M2045", "Party Wise Discount Rate", 0, 0)
                    SubText = AdminTV.Nodes.Find("M2045", True)
                    If MastControl1(2046) = "M2046T" Then SubText(0).Nodes.Add("M2046", "Add", 1, 1)
                    If MastControl1(2047) = "M2047T" Then SubText(0).Nodes.Add("M2047", "List", 1, 1)
                End If
            End If
            If GlobalConstant.ConfAcctVij.AccWiseIntrestRate = True Then
                If MastControl1(2048) = "M2048T" Then
                    AdminTV.Nodes(SelText(0).Index).Nodes.Add("M2048", "Party Wise Intrest Rate", 0, 0)
                    SubText = AdminTV.Nodes.Find("M2048", True)
                    If MastControl1(2049) = "M2049T" Then SubText(0).Nodes.Add("M2049", "Add", 1, 1)
                    If MastControl1(2050) = "M2050T" Then SubText(0).Nodes.Add("M2050", "List", 1, 1)
                End If
            End If
        End If

        If MastControl1(2051) = "M2051T" Then 'Bulk Update
            AdminTV.Nodes.Add("M2051", "Bulk Updation", 0, 0)
            SelText = AdminTV.Nodes.Find("M2051", True)
            If MastControl1(2052) = "M2052T" Then SelText(0).Nodes.Add("M2052", "Master Bulk updation/Modifcation", 1, 1)
            ' Date Wise Price List shows only when date-wise item pricing is enabled. The alias
            ' entries below likewise depend on the inventory and accounts auto-alias flags
            ' respectively.
            If GlobalConstant.ConfInventoryVij.EnableDateWiseItemPricing = True Then
                If MastControl1(2053) = "M2053T" Then SelText(0).Nodes.Add("M2053", "Date Wise Price List", 1, 1)
            End If
            If MastControl1(2054) = "M2054T" Then SelText(0).Nodes.Add("M2054", "Block Master", 1, 1)
            If MastControl1(2055) = "M2055T" Then SelText(0).Nodes.Add("M2055", "Deactivate Master", 1, 1)
            If GlobalConstant.ConfInventoryVij.EnableAutoAlias = True Then
                If MastControl1(2056) = "M2056T" Then SelText(0).Nodes.Add("M2056", "Generate Item Bulk Alias", 1, 1)
            End If
            If GlobalConstant.ConfAcctVij.EnableAutoAlias = True Then
                If MastControl1(2057) = "M2057T" Then SelText(0).Nodes.Add("M2057", "Generate Account Bulk Alias", 1, 1)
            End If
        End If

        ' The barcode section needs STANDARD_Edition or higher, the same level as the Email
        ' entries.
        If CurrentEdition >= STANDARD_Edition Then
            If MastControl1(2058) = "M2058T" Then
                AdminTV.Nodes.Add("M2058", "Barcode Setting", 0, 0)
                SelText = AdminTV.Nodes.Find("M2058", True)
                If MastControl1(2059) = "M2059T" Then SelText(0).Nodes.Add("M2059", "Barcode Config", 1, 1)
            End If
        End If

        If MastControl1(2060) = "M2060T" Then 'GST Misc. Utilities
            AdminTV.Nodes.Add("M2060", "GST Misc. Utilities", 0, 0)
            SelText = AdminTV.Nodes.Find("M2060", True)
            If MastControl1(2061) = "M2061T" Then SelText(0).Nodes.Add("M2061", "Update HSN/SAC Description", 1, 1)
        End If
        AdminTV.EndUpdate()

        ' Marks every node checked, so a freshly built tree starts with all entries granted.
        ' Setting Checked on a TreeNode does not pass down to its children, so each level is
        ' walked explicitly. The loops go five levels deep, but the tree built above reaches only
        ' three, so the two inner loops find no children.
        Dim i, X, Y, Z, M As Integer
        For X = 0 To AdminTV.Nodes.Count - 1
            AdminTV.Nodes(X).Checked = True
            For Y = 0 To AdminTV.Nodes(X).Nodes.Count - 1
                AdminTV.Nodes(X).Nodes(Y).Checked = True
                For Z = 0 To AdminTV.Nodes(X).Nodes(Y).Nodes.Count - 1
                    AdminTV.Nodes(X).Nodes(Y).Nodes(Z).Checked = True
                    For M = 0 To AdminTV.Nodes(X).Nodes(Y).Nodes(Z).Nodes.Count - 1
                        AdminTV.Nodes(X).Nodes(Y).Nodes(Z).Nodes(M).Checked = True
                        For i = 0 To AdminTV.Nodes(X).Nodes(Y).Nodes(Z).Nodes(M).Nodes.Count - 1
                            AdminTV.Nodes(X).Nodes(Y).Nodes(Z).Nodes(M).Nodes(i).Checked = True
                        Next
                    Next
                Next
            Next
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Closes the form; nothing else is done in this handler.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Toggles the check state of every TreeView node down to five levels and uses the button
    ''' caption as the only state. With "Select All" showing, all nodes are checked and the caption
    ''' becomes "Clear All". Any other caption clears all nodes and resets the caption to "Select
    ''' All". So two clicks starting from "Select All" first check everything, then clear it.
    ''' </summary>
    Private Sub CmdTran1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdTran1.Click
        Dim X, Y, Z, M, N As Integer
        If CmdTran1.Text = "Select All" Then
            Me.CmdTran1.Text = "Clear All"
            ' Checked does not cascade to children, so each of the five levels is set in its own
            ' loop. Nodes below the fifth level are left as they were.
            For X = 0 To TransTV.Nodes.Count - 1
                TransTV.Nodes(X).Checked = True
                For Y = 0 To TransTV.Nodes(X).Nodes.Count - 1
                    TransTV.Nodes(X).Nodes(Y).Checked = True
                    For Z = 0 To TransTV.Nodes(X).Nodes(Y).Nodes.Count - 1
                        TransTV.Nodes(X).Nodes(Y).Nodes(Z).Checked = True
                        For M = 0 To TransTV.Nodes(X).Nodes(Y).Nodes(Z).Nodes.Count - 1
                            TransTV.Nodes(X).Nodes(Y).Nodes(Z).Nodes(M).Checked = True
                            For N = 0 To TransTV.Nodes(X).Nodes(Y).Nodes(Z).Nodes(M).Nodes.Count - 1
                                TransTV.Nodes(X).Nodes(Y).Nodes(Z).Nodes(M).Nodes(N).Checked = True
                            Next
                        Next
                    Next
                Next
            Next
        Else
            ' The check-clearing branch runs for any caption that is not exactly "Select All", not
            ' only for "Clear All".
            Me.CmdTran1.Text = "Select All"
            For X = 0 To TransTV.Nodes.Count - 1
                TransTV.Nodes(X).Checked = False
                For Y = 0 To TransTV.Nodes(X).Nodes.Count - 1
                    TransTV.Nodes(X).Nodes(Y).Checked = False
                    For Z = 0 To TransTV.Nodes(X).Nodes(Y).Nodes.Count - 1
                        TransTV.Nodes(X).Nodes(Y).Nodes(Z).Checked = False
                        For M = 0 To TransTV.Nodes(X).Nodes(Y).Nodes(Z).Nodes.Count - 1
                            TransTV.Nodes(X).Nodes(Y).Nodes(Z).Nodes(M).Checked = False
                            For N = 0 To TransTV.Nodes(X).Nodes(Y).Nodes(Z).Nodes(M).Nodes.Count - 1
                                TransTV.Nodes(X).Nodes(Y).Nodes(Z).Nodes(M).Nodes(N).Checked = False
                            Next
                        Next
                    Next
                Next
            Next
        End If

    End Sub

    ''' <summary>
    ''' Applies the same toggle as CmdTran1_Click to AdminTV, using CmdAdmin3's caption.
    ''' SetupGrid_Config checks every node but does not change this caption. If the caption reads
    ''' "Select All" after a rebuild, the first click re-checks nodes that are already checked, and
    ''' only the second click clears them.
    ''' </summary>
    Private Sub CmdAdmin3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAdmin3.Click
        Dim X, Y, Z, M, N As Integer
        If CmdAdmin3.Text = "Select All" Then
            Me.CmdAdmin3.Text = "Clear All"
            ' As in the transaction tree, the loops stop at five levels. That covers the
            ' three-level tree built by SetupGrid_Config.
            For X = 0 To AdminTV.Nodes.Count - 1
                AdminTV.Nodes(X).Checked = True
                For Y = 0 To AdminTV.Nodes(X).Nodes.Count - 1
                    AdminTV.Nodes(X).Nodes(Y).Checked = True
                    For Z = 0 To AdminTV.Nodes(X).Nodes(Y).Nodes.Count - 1
                        AdminTV.Nodes(X).Nodes(Y).Nodes(Z).Checked = True
                        For M = 0 To AdminTV.Nodes(X).Nodes(Y).Nodes(Z).Nodes.Count - 1
                            AdminTV.Nodes(X).Nodes(Y).Nodes(Z).Nodes(M).Checked = True
                            For N = 0 To AdminTV.Nodes(X).Nodes(Y).Nodes(Z).Nodes(M).Nodes.Count - 1
                                AdminTV.Nodes(X).Nodes(Y).Nodes(Z).Nodes(M).Nodes(N).Checked = True
                            Next
                        Next
                    Next
                Next
            Next
        Else
            Me.CmdAdmin3.Text = "Select All"
            For X = 0 To AdminTV.Nodes.Count - 1
                AdminTV.Nodes(X).Checked = False
                For Y = 0 To AdminTV.Nodes(X).Nodes.Count - 1
                    AdminTV.Nodes(X).Nodes(Y).Checked = False
                    For Z = 0 To AdminTV.Nodes(X).Nodes(Y).Nodes.Count - 1
                        AdminTV.Nodes(X).Nodes(Y).Nodes(Z).Checked = False
                        For M = 0 To AdminTV.Nodes(X).Nodes(Y).Nodes(Z).Nodes.Count - 1
                            AdminTV.Nodes(X).Nodes(Y).Nodes(Z).Nodes(M).Checked = False
                            For N = 0 To AdminTV.Nodes(X).Nodes(Y).Nodes(Z).Nodes(M).Nodes.Count - 1
                                AdminTV.Nodes(X).Nodes(Y).Nodes(Z).Nodes(M).Nodes(N).Checked = False
                            Next
                        Next
                    Next
                Next
            Next
        End If
    End Sub

End Class
