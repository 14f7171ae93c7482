' Builds the Masters rights tree on the user form. MasterTV is emptied, then gets one top-level
' node for each master whose MastControl1 entry is switched on and whose configuration or edition
' gate allows it. Action leaves and a List node sit beneath each master, with output actions under
' List. Each node is found again by key right after it is added, and that result becomes the
' parent for the next adds. MastControl1 must be filled before SetupGrid_Master runs, and once the
' tree is built every node in it is checked.
Partial Public Class frmUsers
    Inherits System.Windows.Forms.Form

#Region "Setup Master (User Right)"

    ''' <summary>
    ''' Rebuilds the master rights tree from nothing. Each node key "Mn" pairs with MastControl1(n),
    ''' and a node is added only when that entry holds the key followed by "T". Most masters use a
    ''' run of eleven numbers. With n as the master, they are: n+1 Add, n+2 Modify, n+3 List, n+4
    ''' Delete, n+5 View, n+6 Cancel, and n+7 to n+10 Print, EMail, RALBETO and Export under List. For
    ''' Item at 24 that gives Add 25, Modify 26, List 27, Delete 28, View 29, Cancel 30, Print 31
    ''' through Export 34, and the next master starts at 35. MastControl1 must be long enough for
    ''' every index that gets read. The highest is 434, in the manufacturing branch. A shorter array
    ''' throws before the tree is finished. Tree order follows the order of this code, not the
    ''' numbers. Cost Center (333) shows after Location, and Manufacturing Masters (355) shows
    ''' before Additional Masters (255).
    ''' </summary>
    Private Sub SetupGrid_Master()
        ' Clearing first lets this method be called again to rebuild the tree from scratch.
        ' Without it, a second call would add every key a second time. Find below keeps only
        ' element 0 of its matches, so it could then return the old node instead of the new one,
        ' and children would land under the stale copy.
        MasterTV.Nodes.Clear()
        ' Check boxes are turned on before any node exists, so every node added below shows a box.
        ' Their Checked state is set only at the end, after EndUpdate.
        MasterTV.CheckBoxes = True

        ' Painting is held off while the whole tree is built and resumes at the single EndUpdate
        ' after the Additional Masters block. Every path between the two must reach that EndUpdate
        ' for the tree to redraw.
        MasterTV.BeginUpdate()
        ' oArrNode1 always holds the top-level master just added. For a top-level master,
        ' oArrNode2 holds its List node. Under Manufacturing Masters and Additional Masters,
        ' oArrNode2 holds the sub-master and oArrNode3 its List node. Each holds the array Find
        ' returns, and only element 0 is read. The variables are reused from block to block, and
        ' each is reassigned before it is used again.
        Dim oArrNode1, oArrNode2, oArrNode3 As TreeNode()


        ' Account uses numbers 2 to 12. The test compares the whole entry with the key plus "T".
        ' So for n = 2 only the text "M2T" adds the node, and any other text, such as "M2" or
        ' "M2F", leaves Account out without reading entries 3 to 12 at all.
        If MastControl1(2) = "M2T" Then
            MasterTV.Nodes.Add("M2", "Account", 0)
            ' Find with True searches every level of the tree, not just the roots. Because Clear
            ' ran first and each key is added once, the match is the node added on the line above.
            ' An empty result would make element 0 throw, which cannot happen while the Add just
            ' before it succeeds.
            oArrNode1 = MasterTV.Nodes.Find("M2", True)
            ' Action leaves pass image index 1 for both the normal and the selected image. Masters
            ' and List nodes pass only image index 0, so the two kinds of node carry different
            ' images. Add, Modify, Delete, View and Cancel read 3, 4, 6, 7 and 8, skipping 5,
            ' which belongs to List.
            If MastControl1(3) = "M3T" Then oArrNode1(0).Nodes.Add("M3", "Add", 1, 1)
            If MastControl1(4) = "M4T" Then oArrNode1(0).Nodes.Add("M4", "Modify", 1, 1)
            If MastControl1(6) = "M6T" Then oArrNode1(0).Nodes.Add("M6", "Delete", 1, 1)
            If MastControl1(7) = "M7T" Then oArrNode1(0).Nodes.Add("M7", "View", 1, 1)
            If MastControl1(8) = "M8T" Then oArrNode1(0).Nodes.Add("M8", "Cancel", 1, 1)

            ' List is added after Add, Modify, Delete, View and Cancel, so it shows last under the
            ' master even though its number 5 falls between Modify 4 and Delete 6. Print, EMail,
            ' RALBETO and Export hang under List. When M5 is off, entries 9 to 12 are never read and
            ' those actions never appear.
            If MastControl1(5) = "M5T" Then
                ' Indexing MasterTV.Nodes with oArrNode1(0).Index returns oArrNode1(0) itself,
                ' because Account is a root node and Index is its place among the roots. This only
                ' holds for top-level nodes. For a node nested deeper, the same Index would point
                ' at an unrelated root.
                MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M5", "List", 0)
                ' The List node is found again by its key through a whole-tree search, and the
                ' output actions go under it as leaves with image index 1. With M5T, M9T and M12T
                ' present but not M10T or M11T, List gets Print and Export and nothing else.
                oArrNode2 = MasterTV.Nodes.Find("M5", True)
                If MastControl1(9) = "M9T" Then oArrNode2(0).Nodes.Add("M9", "Print", 1, 1)
                If MastControl1(10) = "M10T" Then oArrNode2(0).Nodes.Add("M10", "EMail", 1, 1)
                If MastControl1(11) = "M11T" Then oArrNode2(0).Nodes.Add("M11", "RALBETO", 1, 1)
                If MastControl1(12) = "M12T" Then oArrNode2(0).Nodes.Add("M12", "Export", 1, 1)
            End If
        End If

        ' Account Group covers 13 to 23: Add 14, Modify 15, List 16, Delete 17, View 18, Cancel
        ' 19, and Print 20 to Export 23 under List. No configuration switch gates it, only its own
        ' MastControl1 entries.
        If MastControl1(13) = "M13T" Then
            MasterTV.Nodes.Add("M13", "Account Group", 0)
            oArrNode1 = MasterTV.Nodes.Find("M13", True)
            If MastControl1(14) = "M14T" Then oArrNode1(0).Nodes.Add("M14", "Add", 1, 1)
            If MastControl1(15) = "M15T" Then oArrNode1(0).Nodes.Add("M15", "Modify", 1, 1)
            If MastControl1(17) = "M17T" Then oArrNode1(0).Nodes.Add("M17", "Delete", 1, 1)
            If MastControl1(18) = "M18T" Then oArrNode1(0).Nodes.Add("M18", "View", 1, 1)
            If MastControl1(19) = "M19T" Then oArrNode1(0).Nodes.Add("M19", "Cancel", 1, 1)

            If MastControl1(16) = "M16T" Then
                MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M16", "List", 0)
                oArrNode2 = MasterTV.Nodes.Find("M16", True)
                If MastControl1(20) = "M20T" Then oArrNode2(0).Nodes.Add("M20", "Print", 1, 1)
                If MastControl1(21) = "M21T" Then oArrNode2(0).Nodes.Add("M21", "EMail", 1, 1)
                If MastControl1(22) = "M22T" Then oArrNode2(0).Nodes.Add("M22", "RALBETO", 1, 1)
                If MastControl1(23) = "M23T" Then oArrNode2(0).Nodes.Add("M23", "Export", 1, 1)
            End If
        End If

        ' Account, Account Group, Item, Item Group, Unit, Bill Sundry, Std.Narration and
        ' Additional Masters are the top-level masters that depend only on MastControl1. Every
        ' other top-level master is also behind a configuration or edition switch, so its entries
        ' can hold their "T" values and still not show.
        If MastControl1(24) = "M24T" Then
            MasterTV.Nodes.Add("M24", "Item", 0)
            oArrNode1 = MasterTV.Nodes.Find("M24", True)
            If MastControl1(25) = "M25T" Then oArrNode1(0).Nodes.Add("M25", "Add", 1, 1)
            If MastControl1(26) = "M26T" Then oArrNode1(0).Nodes.Add("M26", "Modify", 1, 1)
            If MastControl1(28) = "M28T" Then oArrNode1(0).Nodes.Add("M28", "Delete", 1, 1)
            If MastControl1(29) = "M29T" Then oArrNode1(0).Nodes.Add("M29", "View", 1, 1)
            If MastControl1(30) = "M30T" Then oArrNode1(0).Nodes.Add("M30", "Cancel", 1, 1)

            If MastControl1(27) = "M27T" Then
                MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M27", "List", 0)
                oArrNode2 = MasterTV.Nodes.Find("M27", True)
                If MastControl1(31) = "M31T" Then oArrNode2(0).Nodes.Add("M31", "Print", 1, 1)
                If MastControl1(32) = "M32T" Then oArrNode2(0).Nodes.Add("M32", "EMail", 1, 1)
                If MastControl1(33) = "M33T" Then oArrNode2(0).Nodes.Add("M33", "RALBETO", 1, 1)
                If MastControl1(34) = "M34T" Then oArrNode2(0).Nodes.Add("M34", "Export", 1, 1)
            End If
        End If

        ' Item Group covers 35 to 45. Location, when allowed, begins right after at 46, so the
        ' numbering stays continuous through 67.
        If MastControl1(35) = "M35T" Then
            MasterTV.Nodes.Add("M35", "Item Group", 0)
            oArrNode1 = MasterTV.Nodes.Find("M35", True)
            If MastControl1(36) = "M36T" Then oArrNode1(0).Nodes.Add("M36", "Add", 1, 1)
            If MastControl1(37) = "M37T" Then oArrNode1(0).Nodes.Add("M37", "Modify", 1, 1)
            If MastControl1(39) = "M39T" Then oArrNode1(0).Nodes.Add("M39", "Delete", 1, 1)
            If MastControl1(40) = "M40T" Then oArrNode1(0).Nodes.Add("M40", "View", 1, 1)
            If MastControl1(41) = "M41T" Then oArrNode1(0).Nodes.Add("M41", "Cancel", 1, 1)

            If MastControl1(38) = "M38T" Then
                MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M38", "List", 0)
                oArrNode2 = MasterTV.Nodes.Find("M38", True)
                If MastControl1(42) = "M42T" Then oArrNode2(0).Nodes.Add("M42", "Print", 1, 1)
                If MastControl1(43) = "M43T" Then oArrNode2(0).Nodes.Add("M43", "EMail", 1, 1)
                If MastControl1(44) = "M44T" Then oArrNode2(0).Nodes.Add("M44", "RALBETO", 1, 1)
                If MastControl1(45) = "M45T" Then oArrNode2(0).Nodes.Add("M45", "Export", 1, 1)
            End If
        End If

        ' With EnableMultiGodown off, neither Location (46 to 56) nor Location Catogery (57 to 67)
        ' is built, and none of those entries is read, whatever they hold. Comparing with True
        ' gives the same result as testing the flag itself.
        If ConfInventoryVij.EnableMultiGodown = True Then
            If MastControl1(46) = "M46T" Then
                MasterTV.Nodes.Add("M46", "Location", 0)
                oArrNode1 = MasterTV.Nodes.Find("M46", True)
                If MastControl1(47) = "M47T" Then oArrNode1(0).Nodes.Add("M47", "Add", 1, 1)
                If MastControl1(48) = "M48T" Then oArrNode1(0).Nodes.Add("M48", "Modify", 1, 1)
                If MastControl1(50) = "M50T" Then oArrNode1(0).Nodes.Add("M50", "Delete", 1, 1)
                If MastControl1(51) = "M51T" Then oArrNode1(0).Nodes.Add("M51", "View", 1, 1)
                If MastControl1(52) = "M52T" Then oArrNode1(0).Nodes.Add("M52", "Cancel", 1, 1)

                ' Location's List is at 49, so Print to Export at 53 to 56 are read only once M49T
                ' is present as well.
                If MastControl1(49) = "M49T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M49", "List", 0)
                    oArrNode2 = MasterTV.Nodes.Find("M49", True)
                    If MastControl1(53) = "M53T" Then oArrNode2(0).Nodes.Add("M53", "Print", 1, 1)
                    If MastControl1(54) = "M54T" Then oArrNode2(0).Nodes.Add("M54", "EMail", 1, 1)
                    If MastControl1(55) = "M55T" Then oArrNode2(0).Nodes.Add("M55", "RALBETO", 1, 1)
                    If MastControl1(56) = "M56T" Then oArrNode2(0).Nodes.Add("M56", "Export", 1, 1)
                End If
            End If

            ' Location Catogery uses 57 to 67: Add 58, Modify 59, List 60, Delete 61, View 62,
            ' Cancel 63, then Print 64 to Export 67 under List.
            If MastControl1(57) = "M57T" Then
                MasterTV.Nodes.Add("M57", "Location Catogery", 0)
                oArrNode1 = MasterTV.Nodes.Find("M57", True)
                If MastControl1(58) = "M58T" Then oArrNode1(0).Nodes.Add("M58", "Add", 1, 1)
                If MastControl1(59) = "M59T" Then oArrNode1(0).Nodes.Add("M59", "Modify", 1, 1)
                If MastControl1(61) = "M61T" Then oArrNode1(0).Nodes.Add("M61", "Delete", 1, 1)
                If MastControl1(62) = "M62T" Then oArrNode1(0).Nodes.Add("M62", "View", 1, 1)
                If MastControl1(63) = "M63T" Then oArrNode1(0).Nodes.Add("M63", "Cancel", 1, 1)

                If MastControl1(60) = "M60T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M60", "List", 0)
                    oArrNode2 = MasterTV.Nodes.Find("M60", True)
                    If MastControl1(64) = "M64T" Then oArrNode2(0).Nodes.Add("M64", "Print", 1, 1)
                    If MastControl1(65) = "M65T" Then oArrNode2(0).Nodes.Add("M65", "EMail", 1, 1)
                    If MastControl1(66) = "M66T" Then oArrNode2(0).Nodes.Add("M66", "RALBETO", 1, 1)
                    If MastControl1(67) = "M67T" Then oArrNode2(0).Nodes.Add("M67", "Export", 1, 1)
                End If
            End If
        End If

        ' Cost Center and Cost Center Group read 333 to 354, yet they are built here, between
        ' Location and Unit, so tree order and index order part ways. Turning CostCentres off
        ' removes both masters and skips all twenty-two entries.
        If ConfAcctVij.CostCentres = True Then
            If MastControl1(333) = "M333T" Then
                MasterTV.Nodes.Add("M333", "Cost Center", 0)
                oArrNode1 = MasterTV.Nodes.Find("M333", True)
                If MastControl1(334) = "M334T" Then oArrNode1(0).Nodes.Add("M334", "Add", 1, 1)
                If MastControl1(335) = "M335T" Then oArrNode1(0).Nodes.Add("M335", "Modify", 1, 1)
                If MastControl1(337) = "M337T" Then oArrNode1(0).Nodes.Add("M337", "Delete", 1, 1)
                If MastControl1(338) = "M338T" Then oArrNode1(0).Nodes.Add("M338", "View", 1, 1)
                If MastControl1(339) = "M339T" Then oArrNode1(0).Nodes.Add("M339", "Cancel", 1, 1)

                ' Cost Center's List is at 336, with Print to Export at 340 to 343.
                If MastControl1(336) = "M336T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M336", "List", 0)
                    oArrNode2 = MasterTV.Nodes.Find("M336", True)
                    If MastControl1(340) = "M340T" Then oArrNode2(0).Nodes.Add("M340", "Print", 1, 1)
                    If MastControl1(341) = "M341T" Then oArrNode2(0).Nodes.Add("M341", "EMail", 1, 1)
                    If MastControl1(342) = "M342T" Then oArrNode2(0).Nodes.Add("M342", "RALBETO", 1, 1)
                    If MastControl1(343) = "M343T" Then oArrNode2(0).Nodes.Add("M343", "Export", 1, 1)
                End If
            End If

            ' Cost Center Group spans 344 to 354, with List at 347 and Print to Export at 351 to
            ' 354. Its last number sits directly below Manufacturing Masters at 355.
            If MastControl1(344) = "M344T" Then
                MasterTV.Nodes.Add("M344", "Cost Center Group", 0)
                oArrNode1 = MasterTV.Nodes.Find("M344", True)
                If MastControl1(345) = "M345T" Then oArrNode1(0).Nodes.Add("M345", "Add", 1, 1)
                If MastControl1(346) = "M346T" Then oArrNode1(0).Nodes.Add("M346", "Modify", 1, 1)
                If MastControl1(348) = "M348T" Then oArrNode1(0).Nodes.Add("M348", "Delete", 1, 1)
                If MastControl1(349) = "M349T" Then oArrNode1(0).Nodes.Add("M349", "View", 1, 1)
                If MastControl1(350) = "M350T" Then oArrNode1(0).Nodes.Add("M350", "Cancel", 1, 1)

                If MastControl1(347) = "M347T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M347", "List", 0)
                    oArrNode2 = MasterTV.Nodes.Find("M347", True)
                    If MastControl1(351) = "M351T" Then oArrNode2(0).Nodes.Add("M351", "Print", 1, 1)
                    If MastControl1(352) = "M352T" Then oArrNode2(0).Nodes.Add("M352", "EMail", 1, 1)
                    If MastControl1(353) = "M353T" Then oArrNode2(0).Nodes.Add("M353", "RALBETO", 1, 1)
                    If MastControl1(354) = "M354T" Then oArrNode2(0).Nodes.Add("M354", "Export", 1, 1)
                End If
            End If
        End If

        ' Unit uses 68 to 78. The next master read, Bill Sundry, starts at 90, so entries 79 to 89
        ' are not read anywhere in this method and their contents have no effect on the tree.
        If MastControl1(68) = "M68T" Then
            MasterTV.Nodes.Add("M68", "Unit", 0)
            oArrNode1 = MasterTV.Nodes.Find("M68", True)
            If MastControl1(69) = "M69T" Then oArrNode1(0).Nodes.Add("M69", "Add", 1, 1)
            If MastControl1(70) = "M70T" Then oArrNode1(0).Nodes.Add("M70", "Modify", 1, 1)
            If MastControl1(72) = "M72T" Then oArrNode1(0).Nodes.Add("M72", "Delete", 1, 1)
            If MastControl1(73) = "M73T" Then oArrNode1(0).Nodes.Add("M73", "View", 1, 1)
            If MastControl1(74) = "M74T" Then oArrNode1(0).Nodes.Add("M74", "Cancel", 1, 1)

            ' Unit's List at 71 carries Print to Export at 75 to 78.
            If MastControl1(71) = "M71T" Then
                MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M71", "List", 0)
                oArrNode2 = MasterTV.Nodes.Find("M71", True)
                If MastControl1(75) = "M75T" Then oArrNode2(0).Nodes.Add("M75", "Print", 1, 1)
                If MastControl1(76) = "M76T" Then oArrNode2(0).Nodes.Add("M76", "EMail", 1, 1)
                If MastControl1(77) = "M77T" Then oArrNode2(0).Nodes.Add("M77", "RALBETO", 1, 1)
                If MastControl1(78) = "M78T" Then oArrNode2(0).Nodes.Add("M78", "Export", 1, 1)
            End If
        End If

        ' Bill Sundry spans 90 to 100. Keys are the letter M followed by the number in decimal,
        ' and the test adds a trailing T, so a key grows longer with its number: index 100 is
        ' compared with "M100T" and added under the key "M100".
        If MastControl1(90) = "M90T" Then
            MasterTV.Nodes.Add("M90", "Bill Sundry", 0)
            oArrNode1 = MasterTV.Nodes.Find("M90", True)
            If MastControl1(91) = "M91T" Then oArrNode1(0).Nodes.Add("M91", "Add", 1, 1)
            If MastControl1(92) = "M92T" Then oArrNode1(0).Nodes.Add("M92", "Modify", 1, 1)
            If MastControl1(94) = "M94T" Then oArrNode1(0).Nodes.Add("M94", "Delete", 1, 1)
            If MastControl1(95) = "M95T" Then oArrNode1(0).Nodes.Add("M95", "View", 1, 1)
            If MastControl1(96) = "M96T" Then oArrNode1(0).Nodes.Add("M96", "Cancel", 1, 1)

            If MastControl1(93) = "M93T" Then
                MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M93", "List", 0)
                oArrNode2 = MasterTV.Nodes.Find("M93", True)
                If MastControl1(97) = "M97T" Then oArrNode2(0).Nodes.Add("M97", "Print", 1, 1)
                If MastControl1(98) = "M98T" Then oArrNode2(0).Nodes.Add("M98", "EMail", 1, 1)
                If MastControl1(99) = "M99T" Then oArrNode2(0).Nodes.Add("M99", "RALBETO", 1, 1)
                If MastControl1(100) = "M100T" Then oArrNode2(0).Nodes.Add("M100", "Export", 1, 1)
            End If
        End If

        ' EnableGST gates three masters: Sale Type (101 to 111), Purchase Type (112 to 122) and
        ' Tax Category (123 to 133). With it off, all 33 entries are skipped.
        If CompanyInfoIxdatix.EnableGST = True Then
            If MastControl1(101) = "M101T" Then
                MasterTV.Nodes.Add("M101", "Sale Type", 0)
                oArrNode1 = MasterTV.Nodes.Find("M101", True)
                If MastControl1(102) = "M102T" Then oArrNode1(0).Nodes.Add("M102", "Add", 1, 1)
                If MastControl1(103) = "M103T" Then oArrNode1(0).Nodes.Add("M103", "Modify", 1, 1)
                If MastControl1(105) = "M105T" Then oArrNode1(0).Nodes.Add("M105", "Delete", 1, 1)
                If MastControl1(106) = "M106T" Then oArrNode1(0).Nodes.Add("M106", "View", 1, 1)
                If MastControl1(107) = "M107T" Then oArrNode1(0).Nodes.Add("M107", "Cancel", 1, 1)

                ' Sale Type's List is at 104, so Print to Export at 108 to 111 need M104T as well
                ' as their own entries.
                If MastControl1(104) = "M104T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M104", "List", 0)
                    oArrNode2 = MasterTV.Nodes.Find("M104", True)
                    If MastControl1(108) = "M108T" Then oArrNode2(0).Nodes.Add("M108", "Print", 1, 1)
                    If MastControl1(109) = "M109T" Then oArrNode2(0).Nodes.Add("M109", "EMail", 1, 1)
                    If MastControl1(110) = "M110T" Then oArrNode2(0).Nodes.Add("M110", "RALBETO", 1, 1)
                    If MastControl1(111) = "M111T" Then oArrNode2(0).Nodes.Add("M111", "Export", 1, 1)
                End If
            End If

            ' Purchase Type also needs the current edition to differ from NANO_Edition. With GST
            ' on and that edition active, Sale Type and Tax Category can appear while Purchase
            ' Type does not. This test compares for inequality, unlike the ordered comparison used
            ' for the manufacturing branch.
            If GlobalConstant.CurrentEdition <> GlobalConstant.NANO_Edition Then
                If MastControl1(112) = "M112T" Then
                    MasterTV.Nodes.Add("M112", "Purchase Type", 0)
                    oArrNode1 = MasterTV.Nodes.Find("M112", True)
                    If MastControl1(113) = "M113T" Then oArrNode1(0).Nodes.Add("M113", "Add", 1, 1)
                    If MastControl1(114) = "M114T" Then oArrNode1(0).Nodes.Add("M114", "Modify", 1, 1)
                    If MastControl1(116) = "M116T" Then oArrNode1(0).Nodes.Add("M116", "Delete", 1, 1)
                    If MastControl1(117) = "M117T" Then oArrNode1(0).Nodes.Add("M117", "View", 1, 1)
                    If MastControl1(118) = "M118T" Then oArrNode1(0).Nodes.Add("M118", "Cancel", 1, 1)

                    If MastControl1(115) = "M115T" Then
                        MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M115", "List", 0)
                        oArrNode2 = MasterTV.Nodes.Find("M115", True)
                        If MastControl1(119) = "M119T" Then oArrNode2(0).Nodes.Add("M119", "Print", 1, 1)
                        If MastControl1(120) = "M120T" Then oArrNode2(0).Nodes.Add("M120", "EMail", 1, 1)
                        If MastControl1(121) = "M121T" Then oArrNode2(0).Nodes.Add("M121", "RALBETO", 1, 1)
                        If MastControl1(122) = "M122T" Then oArrNode2(0).Nodes.Add("M122", "Export", 1, 1)
                    End If
                End If
            End If

            ' Tax Category sits outside the edition test, so it depends only on GST and its own
            ' entries: Add 124, Modify 125, List 126, Delete 127, View 128, Cancel 129, and Print
            ' 130 to Export 133.
            If MastControl1(123) = "M123T" Then
                MasterTV.Nodes.Add("M123", "Tax Category", 0)
                oArrNode1 = MasterTV.Nodes.Find("M123", True)
                If MastControl1(124) = "M124T" Then oArrNode1(0).Nodes.Add("M124", "Add", 1, 1)
                If MastControl1(125) = "M125T" Then oArrNode1(0).Nodes.Add("M125", "Modify", 1, 1)
                If MastControl1(127) = "M127T" Then oArrNode1(0).Nodes.Add("M127", "Delete", 1, 1)
                If MastControl1(128) = "M128T" Then oArrNode1(0).Nodes.Add("M128", "View", 1, 1)
                If MastControl1(129) = "M129T" Then oArrNode1(0).Nodes.Add("M129", "Cancel", 1, 1)

                If MastControl1(126) = "M126T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M126", "List", 0)
                    oArrNode2 = MasterTV.Nodes.Find("M126", True)
                    If MastControl1(130) = "M130T" Then oArrNode2(0).Nodes.Add("M130", "Print", 1, 1)
                    If MastControl1(131) = "M131T" Then oArrNode2(0).Nodes.Add("M131", "EMail", 1, 1)
                    If MastControl1(132) = "M132T" Then oArrNode2(0).Nodes.Add("M132", "RALBETO", 1, 1)
                    If MastControl1(133) = "M133T" Then oArrNode2(0).Nodes.Add("M133", "Export", 1, 1)
                End If
            End If
        End If

        ' AccountAddCategory gates Account Category (134 to 144) and Account Category Group (145
        ' to 155) together. The two share this one switch, and each still needs its own
        ' MastControl1 entry to appear.
        If ConfAcctVij.AccountAddCategory = True Then
            If MastControl1(134) = "M134T" Then
                MasterTV.Nodes.Add("M134", "Account Category", 0)
                oArrNode1 = MasterTV.Nodes.Find("M134", True)
                If MastControl1(135) = "M135T" Then oArrNode1(0).Nodes.Add("M135", "Add", 1, 1)
                If MastControl1(136) = "M136T" Then oArrNode1(0).Nodes.Add("M136", "Modify", 1, 1)
                If MastControl1(138) = "M138T" Then oArrNode1(0).Nodes.Add("M138", "Delete", 1, 1)
                If MastControl1(139) = "M139T" Then oArrNode1(0).Nodes.Add("M139", "View", 1, 1)
                If MastControl1(140) = "M140T" Then oArrNode1(0).Nodes.Add("M140", "Cancel", 1, 1)

                If MastControl1(137) = "M137T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M137", "List", 0)
                    oArrNode2 = MasterTV.Nodes.Find("M137", True)
                    If MastControl1(141) = "M141T" Then oArrNode2(0).Nodes.Add("M141", "Print", 1, 1)
                    If MastControl1(142) = "M142T" Then oArrNode2(0).Nodes.Add("M142", "EMail", 1, 1)
                    If MastControl1(143) = "M143T" Then oArrNode2(0).Nodes.Add("M143", "RALBETO", 1, 1)
                    If MastControl1(144) = "M144T" Then oArrNode2(0).Nodes.Add("M144", "Export", 1, 1)
                End If
            End If

            ' Account Category Group: Add 146, Modify 147, List 148, Delete 149, View 150, Cancel
            ' 151, and Print 152 to Export 155.
            If MastControl1(145) = "M145T" Then
                MasterTV.Nodes.Add("M145", "Account Category Group", 0)
                oArrNode1 = MasterTV.Nodes.Find("M145", True)
                If MastControl1(146) = "M146T" Then oArrNode1(0).Nodes.Add("M146", "Add", 1, 1)
                If MastControl1(147) = "M147T" Then oArrNode1(0).Nodes.Add("M147", "Modify", 1, 1)
                If MastControl1(149) = "M149T" Then oArrNode1(0).Nodes.Add("M149", "Delete", 1, 1)
                If MastControl1(150) = "M150T" Then oArrNode1(0).Nodes.Add("M150", "View", 1, 1)
                If MastControl1(151) = "M151T" Then oArrNode1(0).Nodes.Add("M151", "Cancel", 1, 1)

                If MastControl1(148) = "M148T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M148", "List", 0)
                    oArrNode2 = MasterTV.Nodes.Find("M148", True)
                    If MastControl1(152) = "M152T" Then oArrNode2(0).Nodes.Add("M152", "Print", 1, 1)
                    If MastControl1(153) = "M153T" Then oArrNode2(0).Nodes.Add("M153", "EMail", 1, 1)
                    If MastControl1(154) = "M154T" Then oArrNode2(0).Nodes.Add("M154", "RALBETO", 1, 1)
                    If MastControl1(155) = "M155T" Then oArrNode2(0).Nodes.Add("M155", "Export", 1, 1)
                End If
            End If
        End If


        ' ItemAddCategory gates Item Category (156 to 166) and Item Category Group (167 to 177),
        ' in the same way as the account category pair above.
        If ConfInventoryVij.ItemAddCategory = True Then
            If MastControl1(156) = "M156T" Then
                MasterTV.Nodes.Add("M156", "Item Category", 0)
                oArrNode1 = MasterTV.Nodes.Find("M156", True)
                If MastControl1(157) = "M157T" Then oArrNode1(0).Nodes.Add("M157", "Add", 1, 1)
                If MastControl1(158) = "M158T" Then oArrNode1(0).Nodes.Add("M158", "Modify", 1, 1)
                If MastControl1(160) = "M160T" Then oArrNode1(0).Nodes.Add("M160", "Delete", 1, 1)
                If MastControl1(161) = "M161T" Then oArrNode1(0).Nodes.Add("M161", "View", 1, 1)
                If MastControl1(162) = "M162T" Then oArrNode1(0).Nodes.Add("M162", "Cancel", 1, 1)

                If MastControl1(159) = "M159T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M159", "List", 0)
                    oArrNode2 = MasterTV.Nodes.Find("M159", True)
                    If MastControl1(163) = "M163T" Then oArrNode2(0).Nodes.Add("M163", "Print", 1, 1)
                    If MastControl1(164) = "M164T" Then oArrNode2(0).Nodes.Add("M164", "EMail", 1, 1)
                    If MastControl1(165) = "M165T" Then oArrNode2(0).Nodes.Add("M165", "RALBETO", 1, 1)
                    If MastControl1(166) = "M166T" Then oArrNode2(0).Nodes.Add("M166", "Export", 1, 1)
                End If
            End If

            If MastControl1(167) = "M167T" Then
                MasterTV.Nodes.Add("M167", "Item Category Group", 0)
                oArrNode1 = MasterTV.Nodes.Find("M167", True)
                If MastControl1(168) = "M168T" Then oArrNode1(0).Nodes.Add("M168", "Add", 1, 1)
                If MastControl1(169) = "M169T" Then oArrNode1(0).Nodes.Add("M169", "Modify", 1, 1)
                If MastControl1(171) = "M171T" Then oArrNode1(0).Nodes.Add("M171", "Delete", 1, 1)
                If MastControl1(172) = "M172T" Then oArrNode1(0).Nodes.Add("M172", "View", 1, 1)
                If MastControl1(173) = "M173T" Then oArrNode1(0).Nodes.Add("M173", "Cancel", 1, 1)

                If MastControl1(170) = "M170T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M170", "List", 0)
                    oArrNode2 = MasterTV.Nodes.Find("M170", True)
                    If MastControl1(174) = "M174T" Then oArrNode2(0).Nodes.Add("M174", "Print", 1, 1)
                    If MastControl1(175) = "M175T" Then oArrNode2(0).Nodes.Add("M175", "EMail", 1, 1)
                    If MastControl1(176) = "M176T" Then oArrNode2(0).Nodes.Add("M176", "RALBETO", 1, 1)
                    If MastControl1(177) = "M177T" Then oArrNode2(0).Nodes.Add("M177", "Export", 1, 1)
                End If
            End If
        End If

        ' SalesManBroker gates a single master, Salesman, over 178 to 188, with List at 181.
        If ConfAcctVij.SalesManBroker = True Then
            If MastControl1(178) = "M178T" Then
                MasterTV.Nodes.Add("M178", "Salesman", 0)
                oArrNode1 = MasterTV.Nodes.Find("M178", True)
                If MastControl1(179) = "M179T" Then oArrNode1(0).Nodes.Add("M179", "Add", 1, 1)
                If MastControl1(180) = "M180T" Then oArrNode1(0).Nodes.Add("M180", "Modify", 1, 1)
                If MastControl1(182) = "M182T" Then oArrNode1(0).Nodes.Add("M182", "Delete", 1, 1)
                If MastControl1(183) = "M183T" Then oArrNode1(0).Nodes.Add("M183", "View", 1, 1)
                If MastControl1(184) = "M184T" Then oArrNode1(0).Nodes.Add("M184", "Cancel", 1, 1)

                If MastControl1(181) = "M181T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M181", "List", 0)
                    oArrNode2 = MasterTV.Nodes.Find("M181", True)
                    If MastControl1(185) = "M185T" Then oArrNode2(0).Nodes.Add("M185", "Print", 1, 1)
                    If MastControl1(186) = "M186T" Then oArrNode2(0).Nodes.Add("M186", "EMail", 1, 1)
                    If MastControl1(187) = "M187T" Then oArrNode2(0).Nodes.Add("M187", "RALBETO", 1, 1)
                    If MastControl1(188) = "M188T" Then oArrNode2(0).Nodes.Add("M188", "Export", 1, 1)
                End If
            End If
        End If

        ' Std.Narration (189 to 199) has no switch and is built whenever M189T is present.
        If MastControl1(189) = "M189T" Then
            MasterTV.Nodes.Add("M189", "Std.Narration", 0)
            oArrNode1 = MasterTV.Nodes.Find("M189", True)
            If MastControl1(190) = "M190T" Then oArrNode1(0).Nodes.Add("M190", "Add", 1, 1)
            If MastControl1(191) = "M191T" Then oArrNode1(0).Nodes.Add("M191", "Modify", 1, 1)
            If MastControl1(193) = "M193T" Then oArrNode1(0).Nodes.Add("M193", "Delete", 1, 1)
            If MastControl1(194) = "M194T" Then oArrNode1(0).Nodes.Add("M194", "View", 1, 1)
            If MastControl1(195) = "M195T" Then oArrNode1(0).Nodes.Add("M195", "Cancel", 1, 1)

            If MastControl1(192) = "M192T" Then
                MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M192", "List", 0)
                oArrNode2 = MasterTV.Nodes.Find("M192", True)
                If MastControl1(196) = "M196T" Then oArrNode2(0).Nodes.Add("M196", "Print", 1, 1)
                If MastControl1(197) = "M197T" Then oArrNode2(0).Nodes.Add("M197", "EMail", 1, 1)
                If MastControl1(198) = "M198T" Then oArrNode2(0).Nodes.Add("M198", "RALBETO", 1, 1)
                If MastControl1(199) = "M199T" Then oArrNode2(0).Nodes.Add("M199", "Export", 1, 1)
            End If
        End If

        ' EnableTDS gates TDS Category over 200 to 210, with List at 203 and Print to Export at
        ' 207 to 210.
        If ConfTDSTCSVij.EnableTDS = True Then
            If MastControl1(200) = "M200T" Then
                MasterTV.Nodes.Add("M200", "TDS Category", 0)
                oArrNode1 = MasterTV.Nodes.Find("M200", True)
                If MastControl1(201) = "M201T" Then oArrNode1(0).Nodes.Add("M201", "Add", 1, 1)
                If MastControl1(202) = "M202T" Then oArrNode1(0).Nodes.Add("M202", "Modify", 1, 1)
                If MastControl1(204) = "M204T" Then oArrNode1(0).Nodes.Add("M204", "Delete", 1, 1)
                If MastControl1(205) = "M205T" Then oArrNode1(0).Nodes.Add("M205", "View", 1, 1)
                If MastControl1(206) = "M206T" Then oArrNode1(0).Nodes.Add("M206", "Cancel", 1, 1)

                If MastControl1(203) = "M203T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M203", "List", 0)
                    oArrNode2 = MasterTV.Nodes.Find("M203", True)
                    If MastControl1(207) = "M207T" Then oArrNode2(0).Nodes.Add("M207", "Print", 1, 1)
                    If MastControl1(208) = "M208T" Then oArrNode2(0).Nodes.Add("M208", "EMail", 1, 1)
                    If MastControl1(209) = "M209T" Then oArrNode2(0).Nodes.Add("M209", "RALBETO", 1, 1)
                    If MastControl1(210) = "M210T" Then oArrNode2(0).Nodes.Add("M210", "Export", 1, 1)
                End If
            End If
        End If

        ' EnableMultiContacts gates Contact (211 to 221) and Contact Group (222 to 232).
        If ConfAcctVij.EnableMultiContacts = True Then
            If MastControl1(211) = "M211T" Then
                MasterTV.Nodes.Add("M211", "Contact", 0)
                oArrNode1 = MasterTV.Nodes.Find("M211", True)
                If MastControl1(212) = "M212T" Then oArrNode1(0).Nodes.Add("M212", "Add", 1, 1)
                If MastControl1(213) = "M213T" Then oArrNode1(0).Nodes.Add("M213", "Modify", 1, 1)
                If MastControl1(215) = "M215T" Then oArrNode1(0).Nodes.Add("M215", "Delete", 1, 1)
                If MastControl1(216) = "M216T" Then oArrNode1(0).Nodes.Add("M216", "View", 1, 1)
                If MastControl1(217) = "M217T" Then oArrNode1(0).Nodes.Add("M217", "Cancel", 1, 1)

                If MastControl1(214) = "M214T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M214", "List", 0)
                    oArrNode2 = MasterTV.Nodes.Find("M214", True)
                    If MastControl1(218) = "M218T" Then oArrNode2(0).Nodes.Add("M218", "Print", 1, 1)
                    If MastControl1(219) = "M219T" Then oArrNode2(0).Nodes.Add("M219", "EMail", 1, 1)
                    If MastControl1(220) = "M220T" Then oArrNode2(0).Nodes.Add("M220", "RALBETO", 1, 1)
                    If MastControl1(221) = "M221T" Then oArrNode2(0).Nodes.Add("M221", "Export", 1, 1)
                End If
            End If

            If MastControl1(222) = "M222T" Then
                MasterTV.Nodes.Add("M222", "Contact Group", 0)
                oArrNode1 = MasterTV.Nodes.Find("M222", True)
                If MastControl1(223) = "M223T" Then oArrNode1(0).Nodes.Add("M223", "Add", 1, 1)
                If MastControl1(224) = "M224T" Then oArrNode1(0).Nodes.Add("M224", "Modify", 1, 1)
                If MastControl1(226) = "M226T" Then oArrNode1(0).Nodes.Add("M226", "Delete", 1, 1)
                If MastControl1(227) = "M227T" Then oArrNode1(0).Nodes.Add("M227", "View", 1, 1)
                If MastControl1(228) = "M228T" Then oArrNode1(0).Nodes.Add("M228", "Cancel", 1, 1)

                If MastControl1(225) = "M225T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M225", "List", 0)
                    oArrNode2 = MasterTV.Nodes.Find("M225", True)
                    If MastControl1(229) = "M229T" Then oArrNode2(0).Nodes.Add("M229", "Print", 1, 1)
                    If MastControl1(230) = "M230T" Then oArrNode2(0).Nodes.Add("M230", "EMail", 1, 1)
                    If MastControl1(231) = "M231T" Then oArrNode2(0).Nodes.Add("M231", "RALBETO", 1, 1)
                    If MastControl1(232) = "M232T" Then oArrNode2(0).Nodes.Add("M232", "Export", 1, 1)
                End If
            End If
        End If

        ' MultiCurrency gates Currency (233 to 243) and Currency Coversion (244 to 254).
        ' Currency's List is at 236, with Print to Export at 240 to 243.
        If ConfAcctVij.MultiCurrency = True Then
            If MastControl1(233) = "M233T" Then
                MasterTV.Nodes.Add("M233", "Currency", 0)
                oArrNode1 = MasterTV.Nodes.Find("M233", True)
                If MastControl1(234) = "M234T" Then oArrNode1(0).Nodes.Add("M234", "Add", 1, 1)
                If MastControl1(235) = "M235T" Then oArrNode1(0).Nodes.Add("M235", "Modify", 1, 1)
                If MastControl1(237) = "M237T" Then oArrNode1(0).Nodes.Add("M237", "Delete", 1, 1)
                If MastControl1(238) = "M238T" Then oArrNode1(0).Nodes.Add("M238", "View", 1, 1)
                If MastControl1(239) = "M239T" Then oArrNode1(0).Nodes.Add("M239", "Cancel", 1, 1)


                If MastControl1(236) = "M236T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M236", "List", 0)
                    oArrNode2 = MasterTV.Nodes.Find("M236", True)
                    If MastControl1(240) = "M240T" Then oArrNode2(0).Nodes.Add("M240", "Print", 1, 1)
                    If MastControl1(241) = "M241T" Then oArrNode2(0).Nodes.Add("M241", "EMail", 1, 1)
                    If MastControl1(242) = "M242T" Then oArrNode2(0).Nodes.Add("M242", "RALBETO", 1, 1)
                    If MastControl1(243) = "M243T" Then oArrNode2(0).Nodes.Add("M243", "Export", 1, 1)
                End If
            End If

            ' Currency Coversion ends at 254, one below Additional Masters at 255. So from 2 to
            ' 254 the numbers run in unbroken blocks, apart from the unread 79 to 89.
            If MastControl1(244) = "M244T" Then
                MasterTV.Nodes.Add("M244", "Currency Coversion", 0)
                oArrNode1 = MasterTV.Nodes.Find("M244", True)
                If MastControl1(245) = "M245T" Then oArrNode1(0).Nodes.Add("M245", "Add", 1, 1)
                If MastControl1(246) = "M246T" Then oArrNode1(0).Nodes.Add("M246", "Modify", 1, 1)
                If MastControl1(248) = "M248T" Then oArrNode1(0).Nodes.Add("M248", "Delete", 1, 1)

                If MastControl1(249) = "M249T" Then oArrNode1(0).Nodes.Add("M249", "View", 1, 1)
                If MastControl1(250) = "M250T" Then oArrNode1(0).Nodes.Add("M250", "Cancel", 1, 1)

                If MastControl1(247) = "M247T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M247", "List", 0)
                    oArrNode2 = MasterTV.Nodes.Find("M247", True)
                    If MastControl1(251) = "M251T" Then oArrNode2(0).Nodes.Add("M251", "Print", 1, 1)
                    If MastControl1(252) = "M252T" Then oArrNode2(0).Nodes.Add("M252", "EMail", 1, 1)
                    If MastControl1(253) = "M253T" Then oArrNode2(0).Nodes.Add("M253", "RALBETO", 1, 1)
                    If MastControl1(254) = "M254T" Then oArrNode2(0).Nodes.Add("M254", "Export", 1, 1)
                End If
            End If
        End If

        ' The manufacturing branch needs an edition that compares at or above STANDARD_Edition,
        ' and it needs EnableManufactureFeatures on. The edition test relies on the edition values
        ' being ordered. Inside it the tree goes one level deeper than for other masters.
        ' Manufacturing Masters is the root and each sub-master hangs under it. Each sub-master's
        ' Add to Cancel and its List sit a level below that, with Print to Export at the fourth
        ' level.
        If GlobalConstant.CurrentEdition >= GlobalConstant.STANDARD_Edition Then
            If ConfInventoryVij.EnableManufactureFeatures = True Then
                ' Manufacturing Masters at 355 gets no action leaves of its own and only groups
                ' sub-masters. With M355 off, none of 356 to 434 is read, so no manufacturing
                ' sub-master shows even if its entries are set.
                If MastControl1(355) = "M355T" Then
                    MasterTV.Nodes.Add("M355", "Manufacturing Masters", 0)
                    ' oArrNode1 keeps pointing at Manufacturing Masters for every sub-block down
                    ' to Machine, because each of them reaches the parent through
                    ' oArrNode1(0).Index. If anything in between reassigned oArrNode1, later
                    ' sub-masters would be added under the wrong root.
                    oArrNode1 = MasterTV.Nodes.Find("M355", True)
                    ' This test repeats the one just outside and is always true here, so Bill Of
                    ' Material depends only on its own entries.
                    If ConfInventoryVij.EnableManufactureFeatures = True Then
                        If MastControl1(356) = "M356T" Then
                            ' Bill Of Material spans 356 to 366, with the layout counted from 356:
                            ' Add 357, Modify 358, List 359, Delete 360, View 361, Cancel 362, and
                            ' Print 363 to Export 366 under List.
                            MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M356", "Bill Of Material", 0)
                            oArrNode2 = MasterTV.Nodes.Find("M356", True)
                            If MastControl1(357) = "M357T" Then oArrNode2(0).Nodes.Add("M357", "Add", 1, 1)
                            If MastControl1(358) = "M358T" Then oArrNode2(0).Nodes.Add("M358", "Modify", 1, 1)
                            If MastControl1(360) = "M360T" Then oArrNode2(0).Nodes.Add("M360", "Delete", 1, 1)
                            If MastControl1(361) = "M361T" Then oArrNode2(0).Nodes.Add("M361", "View", 1, 1)
                            If MastControl1(362) = "M362T" Then oArrNode2(0).Nodes.Add("M362", "Cancel", 1, 1)

                            If MastControl1(359) = "M359T" Then
                                ' The List node is added through a two-step path. The root's Index
                                ' into MasterTV.Nodes gives Manufacturing Masters. Then
                                ' oArrNode2(0).Index, which is Bill Of Material's place among that
                                ' root's children, gives the sub-master itself. Both steps only
                                ' work while the first node is a root and the second is its direct
                                ' child.
                                MasterTV.Nodes(oArrNode1(0).Index).Nodes(oArrNode2(0).Index).Nodes.Add("M359", "List", 0)
                                ' Whole-tree lookup of the new List node. oArrNode3 is used only
                                ' for the Print to Export leaves that follow.
                                oArrNode3 = MasterTV.Nodes.Find("M359", True)
                                If MastControl1(363) = "M363T" Then oArrNode3(0).Nodes.Add("M363", "Print", 1, 1)
                                If MastControl1(364) = "M364T" Then oArrNode3(0).Nodes.Add("M364", "EMail", 1, 1)
                                If MastControl1(365) = "M365T" Then oArrNode3(0).Nodes.Add("M365", "RALBETO", 1, 1)
                                If MastControl1(366) = "M366T" Then oArrNode3(0).Nodes.Add("M366", "Export", 1, 1)
                            End If
                        End If
                    End If
                    ' Within the outer check EnableManufactureFeatures is already true, so Process
                    ' Master and Process Category hinge on EnableProcessManagement. VB's And,
                    ' unlike AndAlso, evaluates both operands every time.
                    If ConfInventoryVij.EnableManufactureFeatures = True And ConfInventoryVij.EnableProcessManagement = True Then
                        If MastControl1(367) = "M367T" Then
                            ' Process Master uses 367 for the master, then 368 Add, 369 Modify,
                            ' 370 List, 371 Delete, 372 View and 373 Cancel, with 374 Print and
                            ' 375 EMail under List.
                            MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M367", "Process Master", 0)
                            oArrNode2 = MasterTV.Nodes.Find("M367", True)
                            If MastControl1(368) = "M368T" Then oArrNode2(0).Nodes.Add("M368", "Add", 1, 1)
                            If MastControl1(369) = "M369T" Then oArrNode2(0).Nodes.Add("M369", "Modify", 1, 1)
                            If MastControl1(371) = "M371T" Then oArrNode2(0).Nodes.Add("M371", "Delete", 1, 1)
                            If MastControl1(372) = "M372T" Then oArrNode2(0).Nodes.Add("M372", "View", 1, 1)
                            If MastControl1(373) = "M373T" Then oArrNode2(0).Nodes.Add("M373", "Cancel", 1, 1)

                            If MastControl1(370) = "M370T" Then
                                MasterTV.Nodes(oArrNode1(0).Index).Nodes(oArrNode2(0).Index).Nodes.Add("M370", "List", 0)
                                oArrNode3 = MasterTV.Nodes.Find("M370", True)
                                If MastControl1(374) = "M374T" Then oArrNode3(0).Nodes.Add("M374", "Print", 1, 1)
                                If MastControl1(375) = "M375T" Then oArrNode3(0).Nodes.Add("M375", "EMail", 1, 1)
                                ' In this block RALBETO and Export read 378 and 379, not 376 and 377,
                                ' so Process Master spans 367 to 379. The eleven-number layout
                                ' does not hold for it.
                                If MastControl1(378) = "M378T" Then oArrNode3(0).Nodes.Add("M378", "RALBETO", 1, 1)
                                If MastControl1(379) = "M379T" Then oArrNode3(0).Nodes.Add("M379", "Export", 1, 1)
                            End If
                        End If

                        ' Process Category returns to the regular layout starting at 380: List at
                        ' 383, Cancel at 386, and Print to Export at 387 to 390. It shares the
                        ' Process Master switch pair and is added after it, so it appears below
                        ' Process Master when both are present.
                        If MastControl1(380) = "M380T" Then
                            MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M380", "Process Category", 0)
                            oArrNode2 = MasterTV.Nodes.Find("M380", True)
                            If MastControl1(381) = "M381T" Then oArrNode2(0).Nodes.Add("M381", "Add", 1, 1)
                            If MastControl1(382) = "M382T" Then oArrNode2(0).Nodes.Add("M382", "Modify", 1, 1)
                            If MastControl1(384) = "M384T" Then oArrNode2(0).Nodes.Add("M384", "Delete", 1, 1)
                            If MastControl1(385) = "M385T" Then oArrNode2(0).Nodes.Add("M385", "View", 1, 1)
                            If MastControl1(386) = "M386T" Then oArrNode2(0).Nodes.Add("M386", "Cancel", 1, 1)

                            If MastControl1(383) = "M383T" Then
                                MasterTV.Nodes(oArrNode1(0).Index).Nodes(oArrNode2(0).Index).Nodes.Add("M383", "List", 0)
                                oArrNode3 = MasterTV.Nodes.Find("M383", True)
                                If MastControl1(387) = "M387T" Then oArrNode3(0).Nodes.Add("M387", "Print", 1, 1)
                                If MastControl1(388) = "M388T" Then oArrNode3(0).Nodes.Add("M388", "EMail", 1, 1)
                                If MastControl1(389) = "M389T" Then oArrNode3(0).Nodes.Add("M389", "RALBETO", 1, 1)
                                If MastControl1(390) = "M390T" Then oArrNode3(0).Nodes.Add("M390", "Export", 1, 1)
                            End If
                        End If
                    End If

                    ' Process BOM checks the same two flags as the block above in reverse order,
                    ' which gives the same result. It spans 391 to 401, with List at 394 and Print
                    ' to Export at 398 to 401.
                    If ConfInventoryVij.EnableProcessManagement = True And ConfInventoryVij.EnableManufactureFeatures = True Then
                        If MastControl1(391) = "M391T" Then
                            MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M391", "Process BOM", 0)
                            oArrNode2 = MasterTV.Nodes.Find("M391", True)
                            If MastControl1(392) = "M392T" Then oArrNode2(0).Nodes.Add("M392", "Add", 1, 1)
                            If MastControl1(393) = "M393T" Then oArrNode2(0).Nodes.Add("M393", "Modify", 1, 1)
                            If MastControl1(395) = "M395T" Then oArrNode2(0).Nodes.Add("M395", "Delete", 1, 1)
                            If MastControl1(396) = "M396T" Then oArrNode2(0).Nodes.Add("M396", "View", 1, 1)
                            If MastControl1(397) = "M397T" Then oArrNode2(0).Nodes.Add("M397", "Cancel", 1, 1)

                            If MastControl1(394) = "M394T" Then
                                MasterTV.Nodes(oArrNode1(0).Index).Nodes(oArrNode2(0).Index).Nodes.Add("M394", "List", 0)
                                oArrNode3 = MasterTV.Nodes.Find("M394", True)
                                If MastControl1(398) = "M398T" Then oArrNode3(0).Nodes.Add("M398", "Print", 1, 1)
                                If MastControl1(399) = "M399T" Then oArrNode3(0).Nodes.Add("M399", "EMail", 1, 1)
                                If MastControl1(400) = "M400T" Then oArrNode3(0).Nodes.Add("M400", "RALBETO", 1, 1)
                                If MastControl1(401) = "M401T" Then oArrNode3(0).Nodes.Add("M401", "Export", 1, 1)
                            End If
                        End If
                    End If

                    ' Worker and Worker Group need EnableProcessManagement and the EnableWorker
                    ' flag of udtInvProcessManageDet. EnableManufactureFeatures is already
                    ' guaranteed by the outer test. Worker uses 402 to 412, with List at 405 and
                    ' Print to Export at 409 to 412.
                    If ConfInventoryVij.EnableProcessManagement = True And ConfInventoryVij.udtInvProcessManageDet.EnableWorker = True Then
                        If MastControl1(402) = "M402T" Then
                            MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M402", "Worker", 0)
                            oArrNode2 = MasterTV.Nodes.Find("M402", True)
                            If MastControl1(403) = "M403T" Then oArrNode2(0).Nodes.Add("M403", "Add", 1, 1)
                            If MastControl1(404) = "M404T" Then oArrNode2(0).Nodes.Add("M404", "Modify", 1, 1)
                            If MastControl1(406) = "M406T" Then oArrNode2(0).Nodes.Add("M406", "Delete", 1, 1)
                            If MastControl1(407) = "M407T" Then oArrNode2(0).Nodes.Add("M407", "View", 1, 1)
                            If MastControl1(408) = "M408T" Then oArrNode2(0).Nodes.Add("M408", "Cancel", 1, 1)

                            If MastControl1(405) = "M405T" Then
                                MasterTV.Nodes(oArrNode1(0).Index).Nodes(oArrNode2(0).Index).Nodes.Add("M405", "List", 0)
                                oArrNode3 = MasterTV.Nodes.Find("M405", True)
                                If MastControl1(409) = "M409T" Then oArrNode3(0).Nodes.Add("M409", "Print", 1, 1)
                                If MastControl1(410) = "M410T" Then oArrNode3(0).Nodes.Add("M410", "EMail", 1, 1)
                                If MastControl1(411) = "M411T" Then oArrNode3(0).Nodes.Add("M411", "RALBETO", 1, 1)
                                If MastControl1(412) = "M412T" Then oArrNode3(0).Nodes.Add("M412", "Export", 1, 1)
                            End If
                        End If

                        ' Worker Group uses 413 to 423 and is added only after Worker's block has
                        ' finished, so reassigning oArrNode2 here affects nothing already built.
                        If MastControl1(413) = "M413T" Then
                            MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M413", "Worker Group", 0)
                            oArrNode2 = MasterTV.Nodes.Find("M413", True)
                            If MastControl1(414) = "M414T" Then oArrNode2(0).Nodes.Add("M414", "Add", 1, 1)
                            If MastControl1(415) = "M415T" Then oArrNode2(0).Nodes.Add("M415", "Modify", 1, 1)
                            If MastControl1(417) = "M417T" Then oArrNode2(0).Nodes.Add("M417", "Delete", 1, 1)
                            If MastControl1(418) = "M418T" Then oArrNode2(0).Nodes.Add("M418", "View", 1, 1)
                            If MastControl1(419) = "M419T" Then oArrNode2(0).Nodes.Add("M419", "Cancel", 1, 1)

                            If MastControl1(416) = "M416T" Then
                                MasterTV.Nodes(oArrNode1(0).Index).Nodes(oArrNode2(0).Index).Nodes.Add("M416", "List", 0)
                                oArrNode3 = MasterTV.Nodes.Find("M416", True)
                                If MastControl1(420) = "M420T" Then oArrNode3(0).Nodes.Add("M420", "Print", 1, 1)
                                If MastControl1(421) = "M421T" Then oArrNode3(0).Nodes.Add("M421", "EMail", 1, 1)
                                If MastControl1(422) = "M422T" Then oArrNode3(0).Nodes.Add("M422", "RALBETO", 1, 1)
                                If MastControl1(423) = "M423T" Then oArrNode3(0).Nodes.Add("M423", "Export", 1, 1)
                            End If
                        End If
                    End If

                    ' Machine shares EnableProcessManagement but reads the EnableMachine flag
                    ' instead of EnableWorker, so Worker and Machine can be shown or hidden
                    ' independently. It spans 424 to 434: List 427, Delete 428, and Print 431 to
                    ' Export 434.
                    If ConfInventoryVij.EnableProcessManagement = True And ConfInventoryVij.udtInvProcessManageDet.EnableMachine = True Then
                        If MastControl1(424) = "M424T" Then
                            MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M424", "Machine", 0)
                            oArrNode2 = MasterTV.Nodes.Find("M424", True)
                            If MastControl1(425) = "M425T" Then oArrNode2(0).Nodes.Add("M425", "Add", 1, 1)
                            If MastControl1(426) = "M426T" Then oArrNode2(0).Nodes.Add("M426", "Modify", 1, 1)
                            If MastControl1(428) = "M428T" Then oArrNode2(0).Nodes.Add("M428", "Delete", 1, 1)
                            If MastControl1(429) = "M429T" Then oArrNode2(0).Nodes.Add("M429", "View", 1, 1)
                            If MastControl1(430) = "M430T" Then oArrNode2(0).Nodes.Add("M430", "Cancel", 1, 1)

                            If MastControl1(427) = "M427T" Then
                                ' Machine's List goes under the Machine node by the same two-step
                                ' index path used for Bill Of Material.
                                MasterTV.Nodes(oArrNode1(0).Index).Nodes(oArrNode2(0).Index).Nodes.Add("M427", "List", 0)
                                oArrNode3 = MasterTV.Nodes.Find("M427", True)
                                If MastControl1(431) = "M431T" Then oArrNode3(0).Nodes.Add("M431", "Print", 1, 1)
                                If MastControl1(432) = "M432T" Then oArrNode3(0).Nodes.Add("M432", "EMail", 1, 1)
                                If MastControl1(433) = "M433T" Then oArrNode3(0).Nodes.Add("M433", "RALBETO", 1, 1)
                                If MastControl1(434) = "M434T" Then oArrNode3(0).Nodes.Add("M434", "Export", 1, 1)
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Additional Masters at 255 is a grouping root like Manufacturing Masters. Its children
        ' are sub-masters in blocks of eleven: Discount Structure 256, Markup Structure 267, State
        ' 278, City 289, Country 300, Transport 311 and Bin 322. The last block ends at 332, one
        ' below Cost Center. With M255 off, none of 256 to 332 is read.
        If MastControl1(255) = "M255T" Then
            MasterTV.Nodes.Add("M255", "Additional Masters", 0)
            ' As in the manufacturing branch, oArrNode1 must keep pointing at this root through
            ' the Bin block. Every sub-master and List below is parented through
            ' oArrNode1(0).Index.
            oArrNode1 = MasterTV.Nodes.Find("M255", True)
            ' EnableItemWiseDiscount gates Discount Structure: Add 257, Modify 258, List 259,
            ' Delete 260, View 261, Cancel 262, and Print 263 to Export 266.
            If ConfInventoryVij.EnableItemWiseDiscount = True Then
                If MastControl1(256) = "M256T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M256", "Discount Structure", 0)
                    oArrNode2 = MasterTV.Nodes.Find("M256", True)
                    If MastControl1(257) = "M257T" Then oArrNode2(0).Nodes.Add("M257", "Add", 1, 1)
                    If MastControl1(258) = "M258T" Then oArrNode2(0).Nodes.Add("M258", "Modify", 1, 1)
                    If MastControl1(260) = "M260T" Then oArrNode2(0).Nodes.Add("M260", "Delete", 1, 1)
                    If MastControl1(261) = "M261T" Then oArrNode2(0).Nodes.Add("M261", "View", 1, 1)
                    If MastControl1(262) = "M262T" Then oArrNode2(0).Nodes.Add("M262", "Cancel", 1, 1)

                    If MastControl1(259) = "M259T" Then
                        MasterTV.Nodes(oArrNode1(0).Index).Nodes(oArrNode2(0).Index).Nodes.Add("M259", "List", 0)
                        oArrNode3 = MasterTV.Nodes.Find("M259", True)
                        If MastControl1(263) = "M263T" Then oArrNode3(0).Nodes.Add("M263", "Print", 1, 1)
                        If MastControl1(264) = "M264T" Then oArrNode3(0).Nodes.Add("M264", "EMail", 1, 1)
                        If MastControl1(265) = "M265T" Then oArrNode3(0).Nodes.Add("M265", "RALBETO", 1, 1)
                        If MastControl1(266) = "M266T" Then oArrNode3(0).Nodes.Add("M266", "Export", 1, 1)
                    End If
                End If
            End If

            ' EnableItemWiseMarkup gates Markup Structure over 267 to 277, with List at 270 and
            ' Print to Export at 274 to 277.
            If ConfInventoryVij.EnableItemWiseMarkup = True Then
                If MastControl1(267) = "M267T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M267", "Markup Structure", 0)
                    oArrNode2 = MasterTV.Nodes.Find("M267", True)
                    If MastControl1(268) = "M268T" Then oArrNode2(0).Nodes.Add("M268", "Add", 1, 1)
                    If MastControl1(269) = "M269T" Then oArrNode2(0).Nodes.Add("M269", "Modify", 1, 1)
                    If MastControl1(271) = "M271T" Then oArrNode2(0).Nodes.Add("M271", "Delete", 1, 1)
                    If MastControl1(272) = "M272T" Then oArrNode2(0).Nodes.Add("M272", "View", 1, 1)
                    If MastControl1(273) = "M273T" Then oArrNode2(0).Nodes.Add("M273", "Cancel", 1, 1)

                    If MastControl1(270) = "M270T" Then
                        MasterTV.Nodes(oArrNode1(0).Index).Nodes(oArrNode2(0).Index).Nodes.Add("M270", "List", 0)
                        oArrNode3 = MasterTV.Nodes.Find("M270", True)
                        If MastControl1(274) = "M274T" Then oArrNode3(0).Nodes.Add("M274", "Print", 1, 1)
                        If MastControl1(275) = "M275T" Then oArrNode3(0).Nodes.Add("M275", "EMail", 1, 1)
                        If MastControl1(276) = "M276T" Then oArrNode3(0).Nodes.Add("M276", "RALBETO", 1, 1)
                        If MastControl1(277) = "M277T" Then oArrNode3(0).Nodes.Add("M277", "Export", 1, 1)
                    End If
                End If
            End If

            ' State, City, Country and Transport have no switch of their own, so under Additional
            ' Masters they need only their MastControl1 entries. State spans 278 to 288, with List
            ' at 281.
            If MastControl1(278) = "M278T" Then
                MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M278", "State", 0)
                oArrNode2 = MasterTV.Nodes.Find("M278", True)
                If MastControl1(279) = "M279T" Then oArrNode2(0).Nodes.Add("M279", "Add", 1, 1)
                If MastControl1(280) = "M280T" Then oArrNode2(0).Nodes.Add("M280", "Modify", 1, 1)
                If MastControl1(282) = "M282T" Then oArrNode2(0).Nodes.Add("M282", "Delete", 1, 1)
                If MastControl1(283) = "M283T" Then oArrNode2(0).Nodes.Add("M283", "View", 1, 1)
                If MastControl1(284) = "M284T" Then oArrNode2(0).Nodes.Add("M284", "Cancel", 1, 1)

                If MastControl1(281) = "M281T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes(oArrNode2(0).Index).Nodes.Add("M281", "List", 0)
                    oArrNode3 = MasterTV.Nodes.Find("M281", True)
                    If MastControl1(285) = "M285T" Then oArrNode3(0).Nodes.Add("M285", "Print", 1, 1)
                    If MastControl1(286) = "M286T" Then oArrNode3(0).Nodes.Add("M286", "EMail", 1, 1)
                    If MastControl1(287) = "M287T" Then oArrNode3(0).Nodes.Add("M287", "RALBETO", 1, 1)
                    If MastControl1(288) = "M288T" Then oArrNode3(0).Nodes.Add("M288", "Export", 1, 1)
                End If
            End If

            ' City spans 289 to 299, with List at 292 and Print to Export at 296 to 299.
            If MastControl1(289) = "M289T" Then
                MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M289", "City", 0)
                oArrNode2 = MasterTV.Nodes.Find("M289", True)
                If MastControl1(290) = "M290T" Then oArrNode2(0).Nodes.Add("M290", "Add", 1, 1)
                If MastControl1(291) = "M291T" Then oArrNode2(0).Nodes.Add("M291", "Modify", 1, 1)
                If MastControl1(293) = "M293T" Then oArrNode2(0).Nodes.Add("M293", "Delete", 1, 1)
                If MastControl1(294) = "M294T" Then oArrNode2(0).Nodes.Add("M294", "View", 1, 1)
                If MastControl1(295) = "M295T" Then oArrNode2(0).Nodes.Add("M295", "Cancel", 1, 1)

                If MastControl1(292) = "M292T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes(oArrNode2(0).Index).Nodes.Add("M292", "List", 0)
                    oArrNode3 = MasterTV.Nodes.Find("M292", True)
                    If MastControl1(296) = "M296T" Then oArrNode3(0).Nodes.Add("M296", "Print", 1, 1)
                    If MastControl1(297) = "M297T" Then oArrNode3(0).Nodes.Add("M297", "EMail", 1, 1)
                    If MastControl1(298) = "M298T" Then oArrNode3(0).Nodes.Add("M298", "RALBETO", 1, 1)
                    If MastControl1(299) = "M299T" Then oArrNode3(0).Nodes.Add("M299", "Export", 1, 1)
                End If
            End If

            ' Country spans 300 to 310, with List at 303 and Print to Export at 307 to 310.
            If MastControl1(300) = "M300T" Then
                MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M300", "Country", 0)
                oArrNode2 = MasterTV.Nodes.Find("M300", True)
                If MastControl1(301) = "M301T" Then oArrNode2(0).Nodes.Add("M301", "Add", 1, 1)
                If MastControl1(302) = "M302T" Then oArrNode2(0).Nodes.Add("M302", "Modify", 1, 1)
                If MastControl1(304) = "M304T" Then oArrNode2(0).Nodes.Add("M304", "Delete", 1, 1)
                If MastControl1(305) = "M305T" Then oArrNode2(0).Nodes.Add("M305", "View", 1, 1)
                If MastControl1(306) = "M306T" Then oArrNode2(0).Nodes.Add("M306", "Cancel", 1, 1)

                If MastControl1(303) = "M303T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes(oArrNode2(0).Index).Nodes.Add("M303", "List", 0)
                    oArrNode3 = MasterTV.Nodes.Find("M303", True)
                    If MastControl1(307) = "M307T" Then oArrNode3(0).Nodes.Add("M307", "Print", 1, 1)
                    If MastControl1(308) = "M308T" Then oArrNode3(0).Nodes.Add("M308", "EMail", 1, 1)
                    If MastControl1(309) = "M309T" Then oArrNode3(0).Nodes.Add("M309", "RALBETO", 1, 1)
                    If MastControl1(310) = "M310T" Then oArrNode3(0).Nodes.Add("M310", "Export", 1, 1)
                End If
            End If

            ' Transport spans 311 to 321, with List at 314 and Print to Export at 318 to 321.
            If MastControl1(311) = "M311T" Then
                MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M311", "Transport", 0)
                oArrNode2 = MasterTV.Nodes.Find("M311", True)
                If MastControl1(312) = "M312T" Then oArrNode2(0).Nodes.Add("M312", "Add", 1, 1)
                If MastControl1(313) = "M313T" Then oArrNode2(0).Nodes.Add("M313", "Modify", 1, 1)
                If MastControl1(315) = "M315T" Then oArrNode2(0).Nodes.Add("M315", "Delete", 1, 1)
                If MastControl1(316) = "M316T" Then oArrNode2(0).Nodes.Add("M316", "View", 1, 1)
                If MastControl1(317) = "M317T" Then oArrNode2(0).Nodes.Add("M317", "Cancel", 1, 1)

                If MastControl1(314) = "M314T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes(oArrNode2(0).Index).Nodes.Add("M314", "List", 0)
                    oArrNode3 = MasterTV.Nodes.Find("M314", True)
                    If MastControl1(318) = "M318T" Then oArrNode3(0).Nodes.Add("M318", "Print", 1, 1)
                    If MastControl1(319) = "M319T" Then oArrNode3(0).Nodes.Add("M319", "EMail", 1, 1)
                    If MastControl1(320) = "M320T" Then oArrNode3(0).Nodes.Add("M320", "RALBETO", 1, 1)
                    If MastControl1(321) = "M321T" Then oArrNode3(0).Nodes.Add("M321", "Export", 1, 1)
                End If
            End If

            ' EnableBin gates the last sub-master, Bin, over 322 to 332, with List at 325.
            If ConfInventoryVij.EnableBin = True Then
                If MastControl1(322) = "M322T" Then
                    MasterTV.Nodes(oArrNode1(0).Index).Nodes.Add("M322", "Bin", 0)
                    oArrNode2 = MasterTV.Nodes.Find("M322", True)
                    If MastControl1(323) = "M323T" Then oArrNode2(0).Nodes.Add("M323", "Add", 1, 1)
                    If MastControl1(324) = "M324T" Then oArrNode2(0).Nodes.Add("M324", "Modify", 1, 1)
                    If MastControl1(326) = "M326T" Then oArrNode2(0).Nodes.Add("M326", "Delete", 1, 1)
                    If MastControl1(327) = "M327T" Then oArrNode2(0).Nodes.Add("M327", "View", 1, 1)
                    If MastControl1(328) = "M328T" Then oArrNode2(0).Nodes.Add("M328", "Cancel", 1, 1)

                    If MastControl1(325) = "M325T" Then
                        MasterTV.Nodes(oArrNode1(0).Index).Nodes(oArrNode2(0).Index).Nodes.Add("M325", "List", 0)
                        oArrNode3 = MasterTV.Nodes.Find("M325", True)
                        If MastControl1(329) = "M329T" Then oArrNode3(0).Nodes.Add("M329", "Print", 1, 1)
                        If MastControl1(330) = "M330T" Then oArrNode3(0).Nodes.Add("M330", "EMail", 1, 1)
                        If MastControl1(331) = "M331T" Then oArrNode3(0).Nodes.Add("M331", "RALBETO", 1, 1)
                        If MastControl1(332) = "M332T" Then oArrNode3(0).Nodes.Add("M332", "Export", 1, 1)
                    End If
                End If
            End If

        End If
        ' Painting resumes once every node is in place. The check marks below are set afterwards,
        ' outside the update block.
        MasterTV.EndUpdate()


        ' One counter per tree level, from i for the roots down to m for a fifth level.
        Dim i, j, k, l, m As Integer
        ' The loops walk the tree level by level and tick every node. The deepest path built above
        ' has four levels, such as Manufacturing Masters, Bill Of Material, List, Print, so the
        ' innermost m loop finds no children. An empty tree makes the outer loop run zero times.
        ' Each Checked assignment can raise the TreeView's BeforeCheck and AfterCheck events.
        For i = 0 To MasterTV.Nodes.Count - 1
            ' Roots: each top-level master is ticked before its children.
            MasterTV.Nodes(i).Checked = True
            For j = 0 To MasterTV.Nodes(i).Nodes.Count - 1
                ' Second level: action leaves and List under a top-level master, or a sub-master
                ' under Manufacturing Masters or Additional Masters.
                MasterTV.Nodes(i).Nodes(j).Checked = True
                For k = 0 To MasterTV.Nodes(i).Nodes(j).Nodes.Count - 1
                    ' Third level: Print to Export under a top-level List, or the actions and List
                    ' of a sub-master.
                    MasterTV.Nodes(i).Nodes(j).Nodes(k).Checked = True
                    For l = 0 To MasterTV.Nodes(i).Nodes(j).Nodes(k).Nodes.Count - 1
                        ' Fourth level: Print to Export under a sub-master's List, the deepest
                        ' nodes this method adds.
                        MasterTV.Nodes(i).Nodes(j).Nodes(k).Nodes(l).Checked = True
                        For m = 0 To MasterTV.Nodes(i).Nodes(j).Nodes(k).Nodes(l).Nodes.Count - 1
                            ' Fifth level: reached only if the tree held nodes deeper than any
                            ' added above.
                            MasterTV.Nodes(i).Nodes(j).Nodes(k).Nodes(l).Nodes(m).Checked = True
                        Next m
                    Next l
                Next k
            Next j
        Next i
    End Sub

#End Region


End Class
