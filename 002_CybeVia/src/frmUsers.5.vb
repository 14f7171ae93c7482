' Builds a two-level checkbox tree in TransTV. Each root node is a transaction type and each child
' is an action on that type. A root appears only when the current edition is high enough, any
' required ConfInventoryVij switch is on, and its MastControl1 entry holds exactly "M" plus its
' number plus "T". Its children pass the same MastControl1 test under their own numbers. Roots
' appear in the order the blocks are written, not in numeric order, and every node is checked once
' the tree has been filled.
#Region "Imports"

Imports AxWBCXCLib
Imports System
Imports System.Drawing
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic
Imports DG
Imports System.Math
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting

#End Region


Partial Public Class frmUsers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds TransTV from scratch on each call and returns nothing. It reads CurrentEdition, the
    ''' edition constants, several ConfInventoryVij switches and MastControl1, and changes none of
    ''' them. MastControl1 must accept every integer index used below, from 1002 up to 1354. Node
    ''' keys reuse those same numbers, so key M1080 is shown only when MastControl1(1080) is
    ''' "M1080T".
    ''' </summary>
    Private Sub SetupGrid_Trans()
        '--------------------------Add Transaction In Grid------------------------
        Dim fn As TreeNode()
        ' i to m are the loop counters for the five nesting levels walked by the check pass at the
        ' end.
        Dim i, j, k, l, m, n, o As Integer

        ' Inside this block the code mixes .Nodes and TransTV.Nodes. Both refer to the same
        ' collection of the same control.
        With TransTV
            ' Clearing first means a repeated call does not add a second copy of every root beside
            ' the nodes left from the previous call.
            .Nodes.Clear()
            ' Turning CheckBoxes on gives each node a check box, which the pass after EndUpdate
            ' fills in.
            .CheckBoxes = True
            .Nodes.Clear()
            ' Suspends repainting while many nodes are added one at a time. It is paired with the
            ' TransTV.EndUpdate call after the With block, which must still run for the tree to
            ' repaint.
            .BeginUpdate()

            ' The test passes only when the current edition value is at or above STANDARD_Edition
            ' and the sale quotation switch is on. VB's And is not short-circuiting, so both
            ' operands are always evaluated, but the outcome is the same as a nested If.
            If ((STANDARD_Edition <= CurrentEdition) And ConfInventoryVij.EnableSalePurcQuotation) Then
                ' Only the exact string "M1002T" counts. Any other value in MastControl1(1002),
                ' including an empty one, leaves out the root and all ten of its actions.
                If MastControl1(1002) = "M1002T" Then
                    ' The three-argument Add sets the key, the text and image index 0, which every
                    ' root here uses. The key "M1002" is what Find looks up on the next line. New
                    ' roots go to the end of the collection, so this block's root comes first in
                    ' the tree.
                    TransTV.Nodes.Add("M1002", CaptionFullSaleQuotation, 0)
                    ' With searchAllChildren True, Find scans roots and children alike. Each key
                    ' is added at most once per call, and the Add just above guarantees a match,
                    ' so fn(0) is the root created by the previous line.
                    fn = TransTV.Nodes.Find("M1002", True)
                    ' The action checks sit inside the root's check, so an action set in
                    ' MastControl1 never shows without its root. For root 1002 the actions are
                    ' 1003 to 1012, in the order Add, Modify, List, Delete, View, Cancel, Print,
                    ' EMail, RALBETO, Export.
                    If MastControl1(1003) = "M1003T" Then fn(0).Nodes.Add("M1003", "Add", 1, 1)
                    ' Actions use the four-argument Add, with image 1 for both the normal and the
                    ' selected state. Each action is tested on its own, so skipped ones leave no
                    ' gap. For example, with 1004 and 1006 not set, the children run Add, List,
                    ' View, Cancel, Print, EMail, RALBETO, Export.
                    If MastControl1(1004) = "M1004T" Then fn(0).Nodes.Add("M1004", "Modify", 1, 1)
                    If MastControl1(1005) = "M1005T" Then fn(0).Nodes.Add("M1005", "List", 1, 1)
                    If MastControl1(1006) = "M1006T" Then fn(0).Nodes.Add("M1006", "Delete", 1, 1)
                    If MastControl1(1007) = "M1007T" Then fn(0).Nodes.Add("M1007", "View", 1, 1)
                    If MastControl1(1008) = "M1008T" Then fn(0).Nodes.Add("M1008", "Cancel", 1, 1)
                    If MastControl1(1009) = "M1009T" Then fn(0).Nodes.Add("M1009", "Print", 1, 1)
                    If MastControl1(1010) = "M1010T" Then fn(0).Nodes.Add("M1010", "EMail", 1, 1)
                    If MastControl1(1011) = "M1011T" Then fn(0).Nodes.Add("M1011", "RALBETO", 1, 1)
                    If MastControl1(1012) = "M1012T" Then fn(0).Nodes.Add("M1012", "Export", 1, 1)
                End If
            End If


            ' Sale order is gated by EnableSalePurOrder, a different switch from the
            ' EnableSalePurcQuotation flag used for 1002. Either root can appear without the
            ' other.
            If ((STANDARD_Edition <= CurrentEdition) And ConfInventoryVij.EnableSalePurOrder) Then
                If MastControl1(1068) = "M1068T" Then
                    TransTV.Nodes.Add("M1068", CaptionFullSaleOrder, 0)
                    fn = TransTV.Nodes.Find("M1068", True)
                    ' The action numbers follow from the root. With root 1068, Add is 1068 + 1 =
                    ' 1069 and Export is 1068 + 10 = 1078.
                    If MastControl1(1069) = "M1069T" Then fn(0).Nodes.Add("M1069", "Add", 1, 1)
                    If MastControl1(1070) = "M1070T" Then fn(0).Nodes.Add("M1070", "Modify", 1, 1)
                    If MastControl1(1071) = "M1071T" Then fn(0).Nodes.Add("M1071", "List", 1, 1)
                    If MastControl1(1072) = "M1072T" Then fn(0).Nodes.Add("M1072", "Delete", 1, 1)
                    If MastControl1(1073) = "M1073T" Then fn(0).Nodes.Add("M1073", "View", 1, 1)
                    If MastControl1(1074) = "M1074T" Then fn(0).Nodes.Add("M1074", "Cancel", 1, 1)
                    If MastControl1(1075) = "M1075T" Then fn(0).Nodes.Add("M1075", "Print", 1, 1)
                    If MastControl1(1076) = "M1076T" Then fn(0).Nodes.Add("M1076", "EMail", 1, 1)
                    If MastControl1(1077) = "M1077T" Then fn(0).Nodes.Add("M1077", "RALBETO", 1, 1)
                    If MastControl1(1078) = "M1078T" Then fn(0).Nodes.Add("M1078", "Export", 1, 1)
                End If
            End If


            ' Delivery note has only the edition test and no ConfInventoryVij switch. At
            ' STANDARD_Edition or above it depends solely on MastControl1(1222) and its actions
            ' 1223 to 1232.
            If ((STANDARD_Edition <= CurrentEdition)) Then
                If MastControl1(1222) = "M1222T" Then
                    TransTV.Nodes.Add("M1222", CaptionFullDeliveryNote, 0)
                    fn = TransTV.Nodes.Find("M1222", True)
                    If MastControl1(1223) = "M1223T" Then fn(0).Nodes.Add("M1223", "Add", 1, 1)
                    If MastControl1(1224) = "M1224T" Then fn(0).Nodes.Add("M1224", "Modify", 1, 1)
                    If MastControl1(1225) = "M1225T" Then fn(0).Nodes.Add("M1225", "List", 1, 1)
                    If MastControl1(1226) = "M1226T" Then fn(0).Nodes.Add("M1226", "Delete", 1, 1)
                    If MastControl1(1227) = "M1227T" Then fn(0).Nodes.Add("M1227", "View", 1, 1)
                    If MastControl1(1228) = "M1228T" Then fn(0).Nodes.Add("M1228", "Cancel", 1, 1)
                    If MastControl1(1229) = "M1229T" Then fn(0).Nodes.Add("M1229", "Print", 1, 1)
                    If MastControl1(1230) = "M1230T" Then fn(0).Nodes.Add("M1230", "EMail", 1, 1)
                    If MastControl1(1231) = "M1231T" Then fn(0).Nodes.Add("M1231", "RALBETO", 1, 1)
                    If MastControl1(1232) = "M1232T" Then fn(0).Nodes.Add("M1232", "Export", 1, 1)
                End If
            End If


            ' Here the edition test and the MastControl1(1079) check share one If. Because And
            ' does not short-circuit, MastControl1(1079) is read even when the edition is below
            ' NANO_Edition, but the node is still added only when both hold.
            If NANO_Edition <= CurrentEdition And MastControl1(1079) = "M1079T" Then
                ' Sales sits after the sale quotation, sale order and delivery note roots, so it
                ' appears fourth at most, even though 1079 is numerically lower than 1222.
                TransTV.Nodes.Add("M1079", CaptionFullSales, 0)
                fn = TransTV.Nodes.Find("M1079", True)
                If MastControl1(1080) = "M1080T" Then fn(0).Nodes.Add("M1080", "Add", 1, 1)
                If MastControl1(1081) = "M1081T" Then fn(0).Nodes.Add("M1081", "Modify", 1, 1)
                If MastControl1(1082) = "M1082T" Then fn(0).Nodes.Add("M1082", "List", 1, 1)
                If MastControl1(1083) = "M1083T" Then fn(0).Nodes.Add("M1083", "Delete", 1, 1)
                If MastControl1(1084) = "M1084T" Then fn(0).Nodes.Add("M1084", "View", 1, 1)
                If MastControl1(1085) = "M1085T" Then fn(0).Nodes.Add("M1085", "Cancel", 1, 1)
                If MastControl1(1086) = "M1086T" Then fn(0).Nodes.Add("M1086", "Print", 1, 1)
                If MastControl1(1087) = "M1087T" Then fn(0).Nodes.Add("M1087", "EMail", 1, 1)
                If MastControl1(1088) = "M1088T" Then fn(0).Nodes.Add("M1088", "RALBETO", 1, 1)
                If MastControl1(1089) = "M1089T" Then fn(0).Nodes.Add("M1089", "Export", 1, 1)
            End If


            ' Sale return needs only Basic_Edition or above. Its root 1101 carries actions 1102 to
            ' 1111.
            If (Basic_Edition <= CurrentEdition) Then

                If MastControl1(1101) = "M1101T" Then
                    TransTV.Nodes.Add("M1101", CaptionFullSaleReturn, 0)
                    fn = TransTV.Nodes.Find("M1101", True)
                    If MastControl1(1102) = "M1102T" Then fn(0).Nodes.Add("M1102", "Add", 1, 1)
                    If MastControl1(1103) = "M1103T" Then fn(0).Nodes.Add("M1103", "Modify", 1, 1)
                    If MastControl1(1104) = "M1104T" Then fn(0).Nodes.Add("M1104", "List", 1, 1)
                    If MastControl1(1105) = "M1105T" Then fn(0).Nodes.Add("M1105", "Delete", 1, 1)
                    If MastControl1(1106) = "M1106T" Then fn(0).Nodes.Add("M1106", "View", 1, 1)
                    If MastControl1(1107) = "M1107T" Then fn(0).Nodes.Add("M1107", "Cancel", 1, 1)
                    If MastControl1(1108) = "M1108T" Then fn(0).Nodes.Add("M1108", "Print", 1, 1)
                    If MastControl1(1109) = "M1109T" Then fn(0).Nodes.Add("M1109", "EMail", 1, 1)
                    If MastControl1(1110) = "M1110T" Then fn(0).Nodes.Add("M1110", "RALBETO", 1, 1)
                    If MastControl1(1111) = "M1111T" Then fn(0).Nodes.Add("M1111", "Export", 1, 1)
                End If
            End If

            'Add transaction In Purchase form as selected  

            If ((STANDARD_Edition <= CurrentEdition) And ConfInventoryVij.EnablePurcQuotation) Then
                ' Purchase quotation depends on EnablePurcQuotation, which is separate from the
                ' sale quotation switch. A configuration can therefore show one quotation root
                ' without the other.
                If MastControl1(1024) = "M1024T" Then
                    TransTV.Nodes.Add("M1024", CaptionFullPurchaseQuotation, 0)
                    ' As in every block, Find runs right after the root's Add. This keeps fn
                    ' pointing at the current root rather than at the one found in an earlier
                    ' block.
                    fn = TransTV.Nodes.Find("M1024", True)
                    If MastControl1(1025) = "M1025T" Then fn(0).Nodes.Add("M1025", "Add", 1, 1)
                    If MastControl1(1026) = "M1026T" Then fn(0).Nodes.Add("M1026", "Modify", 1, 1)
                    If MastControl1(1027) = "M1027T" Then fn(0).Nodes.Add("M1027", "List", 1, 1)
                    If MastControl1(1028) = "M1028T" Then fn(0).Nodes.Add("M1028", "Delete", 1, 1)
                    If MastControl1(1029) = "M1029T" Then fn(0).Nodes.Add("M1029", "View", 1, 1)
                    If MastControl1(1030) = "M1030T" Then fn(0).Nodes.Add("M1030", "Cancel", 1, 1)
                    If MastControl1(1031) = "M1031T" Then fn(0).Nodes.Add("M1031", "Print", 1, 1)
                    If MastControl1(1032) = "M1032T" Then fn(0).Nodes.Add("M1032", "EMail", 1, 1)
                    If MastControl1(1033) = "M1033T" Then fn(0).Nodes.Add("M1033", "RALBETO", 1, 1)
                    If MastControl1(1034) = "M1034T" Then fn(0).Nodes.Add("M1034", "Export", 1, 1)
                End If
            End If

            ' Purchase order uses EnablePurcOrder, independent of EnableSalePurOrder. It adds
            ' actions 1036 to 1045 under root 1035.
            If ((STANDARD_Edition <= CurrentEdition) And ConfInventoryVij.EnablePurcOrder) Then
                If MastControl1(1035) = "M1035T" Then
                    TransTV.Nodes.Add("M1035", CaptionFullPurchaseOrder, 0)
                    fn = TransTV.Nodes.Find("M1035", True)
                    If MastControl1(1036) = "M1036T" Then fn(0).Nodes.Add("M1036", "Add", 1, 1)
                    If MastControl1(1037) = "M1037T" Then fn(0).Nodes.Add("M1037", "Modify", 1, 1)
                    If MastControl1(1038) = "M1038T" Then fn(0).Nodes.Add("M1038", "List", 1, 1)
                    If MastControl1(1039) = "M1039T" Then fn(0).Nodes.Add("M1039", "Delete", 1, 1)
                    If MastControl1(1040) = "M1040T" Then fn(0).Nodes.Add("M1040", "View", 1, 1)
                    If MastControl1(1041) = "M1041T" Then fn(0).Nodes.Add("M1041", "Cancel", 1, 1)
                    If MastControl1(1042) = "M1042T" Then fn(0).Nodes.Add("M1042", "Print", 1, 1)
                    If MastControl1(1043) = "M1043T" Then fn(0).Nodes.Add("M1043", "EMail", 1, 1)
                    If MastControl1(1044) = "M1044T" Then fn(0).Nodes.Add("M1044", "RALBETO", 1, 1)
                    If MastControl1(1045) = "M1045T" Then fn(0).Nodes.Add("M1045", "Export", 1, 1)
                End If
            End If

            'Now Adding In Treeview
            If ((ERP_Edition <= CurrentEdition) And ConfInventoryVij.EnableGatePassSystem) Then

                ' Gate pass in requires ERP_Edition or above as well as EnableGatePassSystem.
                If MastControl1(1178) = "M1178T" Then
                    TransTV.Nodes.Add("M1178", CaptionFullGatePassIn, 0)
                    fn = TransTV.Nodes.Find("M1178", True)
                    If MastControl1(1179) = "M1179T" Then fn(0).Nodes.Add("M1179", "Add", 1, 1)
                    If MastControl1(1180) = "M1180T" Then fn(0).Nodes.Add("M1180", "Modify", 1, 1)
                    If MastControl1(1181) = "M1181T" Then fn(0).Nodes.Add("M1181", "List", 1, 1)
                    If MastControl1(1182) = "M1182T" Then fn(0).Nodes.Add("M1182", "Delete", 1, 1)
                    If MastControl1(1183) = "M1183T" Then fn(0).Nodes.Add("M1183", "View", 1, 1)
                    If MastControl1(1184) = "M1184T" Then fn(0).Nodes.Add("M1184", "Cancel", 1, 1)
                    If MastControl1(1185) = "M1185T" Then fn(0).Nodes.Add("M1185", "Print", 1, 1)
                    If MastControl1(1186) = "M1186T" Then fn(0).Nodes.Add("M1186", "EMail", 1, 1)
                    If MastControl1(1187) = "M1187T" Then fn(0).Nodes.Add("M1187", "RALBETO", 1, 1)
                    If MastControl1(1188) = "M1188T" Then fn(0).Nodes.Add("M1188", "Export", 1, 1)
                End If
            End If

            ' The same gate as the gate pass in block. With the switch off, both gate pass roots
            ' vanish together. With it on, each still needs its own MastControl1 entry, 1178 or
            ' 1233, so either can appear alone.
            If ((ERP_Edition <= CurrentEdition) And ConfInventoryVij.EnableGatePassSystem) Then

                If MastControl1(1233) = "M1233T" Then
                    TransTV.Nodes.Add("M1233", CaptionFullGatePassOut, 0)
                    fn = TransTV.Nodes.Find("M1233", True)
                    If MastControl1(1234) = "M1234T" Then fn(0).Nodes.Add("M1234", "Add", 1, 1)
                    If MastControl1(1235) = "M1235T" Then fn(0).Nodes.Add("M1235", "Modify", 1, 1)
                    If MastControl1(1236) = "M1236T" Then fn(0).Nodes.Add("M1236", "List", 1, 1)
                    If MastControl1(1237) = "M1237T" Then fn(0).Nodes.Add("M1237", "Delete", 1, 1)
                    If MastControl1(1238) = "M1238T" Then fn(0).Nodes.Add("M1238", "View", 1, 1)
                    If MastControl1(1239) = "M1239T" Then fn(0).Nodes.Add("M1239", "Cancel", 1, 1)
                    If MastControl1(1240) = "M1240T" Then fn(0).Nodes.Add("M1240", "Print", 1, 1)
                    If MastControl1(1241) = "M1241T" Then fn(0).Nodes.Add("M1241", "EMail", 1, 1)
                    If MastControl1(1242) = "M1242T" Then fn(0).Nodes.Add("M1242", "RALBETO", 1, 1)
                    If MastControl1(1243) = "M1243T" Then fn(0).Nodes.Add("M1243", "Export", 1, 1)
                End If
            End If

            If ((STANDARD_Edition <= CurrentEdition)) Then

                ' Material receipt note has only the STANDARD_Edition test. Root 1189 carries
                ' actions 1190 to 1199.
                If MastControl1(1189) = "M1189T" Then
                    TransTV.Nodes.Add("M1189", CaptionFullMaterialReceiptNote, 0)

                    ' Although 1189 is numerically below 1233, this root is added after both gate
                    ' pass roots, so it appears below them.
                    fn = TransTV.Nodes.Find("M1189", True)
                    If MastControl1(1190) = "M1190T" Then fn(0).Nodes.Add("M1190", "Add", 1, 1)
                    If MastControl1(1191) = "M1191T" Then fn(0).Nodes.Add("M1191", "Modify", 1, 1)
                    If MastControl1(1192) = "M1192T" Then fn(0).Nodes.Add("M1192", "List", 1, 1)
                    If MastControl1(1193) = "M1193T" Then fn(0).Nodes.Add("M1193", "Delete", 1, 1)
                    If MastControl1(1194) = "M1194T" Then fn(0).Nodes.Add("M1194", "View", 1, 1)
                    If MastControl1(1195) = "M1195T" Then fn(0).Nodes.Add("M1195", "Cancel", 1, 1)
                    If MastControl1(1196) = "M1196T" Then fn(0).Nodes.Add("M1196", "Print", 1, 1)
                    If MastControl1(1197) = "M1197T" Then fn(0).Nodes.Add("M1197", "EMail", 1, 1)
                    If MastControl1(1198) = "M1198T" Then fn(0).Nodes.Add("M1198", "RALBETO", 1, 1)
                    If MastControl1(1199) = "M1199T" Then fn(0).Nodes.Add("M1199", "Export", 1, 1)
                End If
            End If

            ' All three conditions must hold together. The direct-transfer flag is read from the
            ' nested udtInvJobworkOutDet member of ConfInventoryVij, so turning on
            ' EnableJobWorkOutSite alone is not enough to show job work transfer.
            If ((STANDARD_Edition <= CurrentEdition) And ConfInventoryVij.EnableJobWorkOutSite And ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOutDirectTransfer) Then
                ' Root 1013 and actions 1014 to 1023 sit numerically between sale quotation and
                ' purchase quotation, yet in the tree this block comes after material receipt
                ' note.
                If MastControl1(1013) = "M1013T" Then
                    TransTV.Nodes.Add("M1013", CaptionFullJobWorkTransfer, 0)

                    fn = TransTV.Nodes.Find("M1013", True)
                    If MastControl1(1014) = "M1014T" Then fn(0).Nodes.Add("M1014", "Add", 1, 1)
                    If MastControl1(1015) = "M1015T" Then fn(0).Nodes.Add("M1015", "Modify", 1, 1)
                    If MastControl1(1016) = "M1016T" Then fn(0).Nodes.Add("M1016", "List", 1, 1)
                    If MastControl1(1017) = "M1017T" Then fn(0).Nodes.Add("M1017", "Delete", 1, 1)
                    If MastControl1(1018) = "M1018T" Then fn(0).Nodes.Add("M1018", "View", 1, 1)
                    If MastControl1(1019) = "M1019T" Then fn(0).Nodes.Add("M1019", "Cancel", 1, 1)
                    If MastControl1(1020) = "M1020T" Then fn(0).Nodes.Add("M1020", "Print", 1, 1)
                    If MastControl1(1021) = "M1021T" Then fn(0).Nodes.Add("M1021", "EMail", 1, 1)
                    If MastControl1(1022) = "M1022T" Then fn(0).Nodes.Add("M1022", "RALBETO", 1, 1)
                    If MastControl1(1023) = "M1023T" Then fn(0).Nodes.Add("M1023", "Export", 1, 1)
                End If
            End If

            ' Purchase writes the MastControl1 check before the edition test in a single And. Both
            ' are evaluated, and the root needs both to be true.
            If MastControl1(1046) = "M1046T" And Basic_Edition <= CurrentEdition Then
                TransTV.Nodes.Add("M1046", CaptionFullPurchase, 0)

                fn = TransTV.Nodes.Find("M1046", True)
                If MastControl1(1047) = "M1047T" Then fn(0).Nodes.Add("M1047", "Add", 1, 1)
                If MastControl1(1048) = "M1048T" Then fn(0).Nodes.Add("M1048", "Modify", 1, 1)
                If MastControl1(1049) = "M1049T" Then fn(0).Nodes.Add("M1049", "List", 1, 1)
                If MastControl1(1050) = "M1050T" Then fn(0).Nodes.Add("M1050", "Delete", 1, 1)
                If MastControl1(1051) = "M1051T" Then fn(0).Nodes.Add("M1051", "View", 1, 1)
                If MastControl1(1052) = "M1052T" Then fn(0).Nodes.Add("M1052", "Cancel", 1, 1)
                If MastControl1(1053) = "M1053T" Then fn(0).Nodes.Add("M1053", "Print", 1, 1)
                If MastControl1(1054) = "M1054T" Then fn(0).Nodes.Add("M1054", "EMail", 1, 1)
                If MastControl1(1055) = "M1055T" Then fn(0).Nodes.Add("M1055", "RALBETO", 1, 1)
                If MastControl1(1056) = "M1056T" Then fn(0).Nodes.Add("M1056", "Export", 1, 1)
            End If

            ' Purchase return needs Basic_Edition or above. It adds actions 1058 to 1067 under
            ' root 1057.
            If (Basic_Edition <= CurrentEdition) Then
                If MastControl1(1057) = "M1057T" Then
                    TransTV.Nodes.Add("M1057", CaptionFullPurchaseReturn, 0)

                    fn = TransTV.Nodes.Find("M1057", True)
                    If MastControl1(1058) = "M1058T" Then fn(0).Nodes.Add("M1058", "Add", 1, 1)
                    If MastControl1(1059) = "M1059T" Then fn(0).Nodes.Add("M1059", "Modify", 1, 1)
                    If MastControl1(1060) = "M1060T" Then fn(0).Nodes.Add("M1060", "List", 1, 1)
                    If MastControl1(1061) = "M1061T" Then fn(0).Nodes.Add("M1061", "Delete", 1, 1)
                    If MastControl1(1062) = "M1062T" Then fn(0).Nodes.Add("M1062", "View", 1, 1)
                    If MastControl1(1063) = "M1063T" Then fn(0).Nodes.Add("M1063", "Cancel", 1, 1)
                    If MastControl1(1064) = "M1064T" Then fn(0).Nodes.Add("M1064", "Print", 1, 1)
                    If MastControl1(1065) = "M1065T" Then fn(0).Nodes.Add("M1065", "EMail", 1, 1)
                    If MastControl1(1066) = "M1066T" Then fn(0).Nodes.Add("M1066", "RALBETO", 1, 1)
                    If MastControl1(1067) = "M1067T" Then fn(0).Nodes.Add("M1067", "Export", 1, 1)
                End If
            End If

            ' Receipt, payment, journal, contra, debit note and credit note each need only
            ' Basic_Edition or above and no configuration switch. Whether each appears rests on
            ' its own MastControl1 entries.
            If (Basic_Edition <= CurrentEdition) Then
                If MastControl1(1112) = "M1112T" Then
                    TransTV.Nodes.Add("M1112", CaptionFullReceipt, 0)

                    ' Root 1112 carries actions 1113 to 1122. For example, Delete is 1112 + 4 =
                    ' 1116.
                    fn = TransTV.Nodes.Find("M1112", True)
                    If MastControl1(1113) = "M1113T" Then fn(0).Nodes.Add("M1113", "Add", 1, 1)
                    If MastControl1(1114) = "M1114T" Then fn(0).Nodes.Add("M1114", "Modify", 1, 1)
                    If MastControl1(1115) = "M1115T" Then fn(0).Nodes.Add("M1115", "List", 1, 1)
                    If MastControl1(1116) = "M1116T" Then fn(0).Nodes.Add("M1116", "Delete", 1, 1)
                    If MastControl1(1117) = "M1117T" Then fn(0).Nodes.Add("M1117", "View", 1, 1)
                    If MastControl1(1118) = "M1118T" Then fn(0).Nodes.Add("M1118", "Cancel", 1, 1)
                    If MastControl1(1119) = "M1119T" Then fn(0).Nodes.Add("M1119", "Print", 1, 1)
                    If MastControl1(1120) = "M1120T" Then fn(0).Nodes.Add("M1120", "EMail", 1, 1)
                    If MastControl1(1121) = "M1121T" Then fn(0).Nodes.Add("M1121", "RALBETO", 1, 1)
                    If MastControl1(1122) = "M1122T" Then fn(0).Nodes.Add("M1122", "Export", 1, 1)
                End If
            End If

            If (Basic_Edition <= CurrentEdition) Then
                If MastControl1(1123) = "M1123T" Then
                    ' Payment root 1123 carries actions 1124 to 1133.
                    TransTV.Nodes.Add("M1123", CaptionFullPayment, 0)

                    fn = TransTV.Nodes.Find("M1123", True)
                    If MastControl1(1124) = "M1124T" Then fn(0).Nodes.Add("M1124", "Add", 1, 1)
                    If MastControl1(1125) = "M1125T" Then fn(0).Nodes.Add("M1125", "Modify", 1, 1)
                    If MastControl1(1126) = "M1126T" Then fn(0).Nodes.Add("M1126", "List", 1, 1)
                    If MastControl1(1127) = "M1127T" Then fn(0).Nodes.Add("M1127", "Delete", 1, 1)
                    If MastControl1(1128) = "M1128T" Then fn(0).Nodes.Add("M1128", "View", 1, 1)
                    If MastControl1(1129) = "M1129T" Then fn(0).Nodes.Add("M1129", "Cancel", 1, 1)
                    If MastControl1(1130) = "M1130T" Then fn(0).Nodes.Add("M1130", "Print", 1, 1)
                    If MastControl1(1131) = "M1131T" Then fn(0).Nodes.Add("M1131", "EMail", 1, 1)
                    If MastControl1(1132) = "M1132T" Then fn(0).Nodes.Add("M1132", "RALBETO", 1, 1)
                    If MastControl1(1133) = "M1133T" Then fn(0).Nodes.Add("M1133", "Export", 1, 1)
                End If
            End If


            If (Basic_Edition <= CurrentEdition) Then
                If MastControl1(1134) = "M1134T" Then
                    ' Journal root 1134 carries actions 1135 to 1144.
                    TransTV.Nodes.Add("M1134", CaptionFullJournal, 0)

                    fn = TransTV.Nodes.Find("M1134", True)
                    If MastControl1(1135) = "M1135T" Then fn(0).Nodes.Add("M1135", "Add", 1, 1)
                    If MastControl1(1136) = "M1136T" Then fn(0).Nodes.Add("M1136", "Modify", 1, 1)
                    If MastControl1(1137) = "M1137T" Then fn(0).Nodes.Add("M1137", "List", 1, 1)
                    If MastControl1(1138) = "M1138T" Then fn(0).Nodes.Add("M1138", "Delete", 1, 1)
                    If MastControl1(1139) = "M1139T" Then fn(0).Nodes.Add("M1139", "View", 1, 1)
                    If MastControl1(1140) = "M1140T" Then fn(0).Nodes.Add("M1140", "Cancel", 1, 1)
                    If MastControl1(1141) = "M1141T" Then fn(0).Nodes.Add("M1141", "Print", 1, 1)
                    If MastControl1(1142) = "M1142T" Then fn(0).Nodes.Add("M1142", "EMail", 1, 1)
                    If MastControl1(1143) = "M1143T" Then fn(0).Nodes.Add("M1143", "RALBETO", 1, 1)
                    If MastControl1(1144) = "M1144T" Then fn(0).Nodes.Add("M1144", "Export", 1, 1)
                End If
            End If

            If (Basic_Edition <= CurrentEdition) Then
                If MastControl1(1145) = "M1145T" Then
                    ' Contra root 1145 carries actions 1146 to 1155.
                    TransTV.Nodes.Add("M1145", CaptionFullContra, 0)

                    fn = TransTV.Nodes.Find("M1145", True)
                    If MastControl1(1146) = "M1146T" Then fn(0).Nodes.Add("M1146", "Add", 1, 1)
                    If MastControl1(1147) = "M1147T" Then fn(0).Nodes.Add("M1147", "Modify", 1, 1)
                    If MastControl1(1148) = "M1148T" Then fn(0).Nodes.Add("M1148", "List", 1, 1)
                    If MastControl1(1149) = "M1149T" Then fn(0).Nodes.Add("M1149", "Delete", 1, 1)
                    If MastControl1(1150) = "M1150T" Then fn(0).Nodes.Add("M1150", "View", 1, 1)
                    If MastControl1(1151) = "M1151T" Then fn(0).Nodes.Add("M1151", "Cancel", 1, 1)
                    If MastControl1(1152) = "M1152T" Then fn(0).Nodes.Add("M1152", "Print", 1, 1)
                    If MastControl1(1153) = "M1153T" Then fn(0).Nodes.Add("M1153", "EMail", 1, 1)
                    If MastControl1(1154) = "M1154T" Then fn(0).Nodes.Add("M1154", "RALBETO", 1, 1)
                    If MastControl1(1155) = "M1155T" Then fn(0).Nodes.Add("M1155", "Export", 1, 1)
                End If
            End If

            If (Basic_Edition <= CurrentEdition) Then
                If MastControl1(1156) = "M1156T" Then
                    ' Debit note root 1156 carries actions 1157 to 1166.
                    TransTV.Nodes.Add("M1156", CaptionFullDebitNote, 0)

                    fn = TransTV.Nodes.Find("M1156", True)
                    If MastControl1(1157) = "M1157T" Then fn(0).Nodes.Add("M1157", "Add", 1, 1)
                    If MastControl1(1158) = "M1158T" Then fn(0).Nodes.Add("M1158", "Modify", 1, 1)
                    If MastControl1(1159) = "M1159T" Then fn(0).Nodes.Add("M1159", "List", 1, 1)
                    If MastControl1(1160) = "M1160T" Then fn(0).Nodes.Add("M1160", "Delete", 1, 1)
                    If MastControl1(1161) = "M1161T" Then fn(0).Nodes.Add("M1161", "View", 1, 1)
                    If MastControl1(1162) = "M1162T" Then fn(0).Nodes.Add("M1162", "Cancel", 1, 1)
                    If MastControl1(1163) = "M1163T" Then fn(0).Nodes.Add("M1163", "Print", 1, 1)
                    If MastControl1(1164) = "M1164T" Then fn(0).Nodes.Add("M1164", "EMail", 1, 1)
                    If MastControl1(1165) = "M1165T" Then fn(0).Nodes.Add("M1165", "RALBETO", 1, 1)
                    If MastControl1(1166) = "M1166T" Then fn(0).Nodes.Add("M1166", "Export", 1, 1)
                End If
            End If

            If (Basic_Edition <= CurrentEdition) Then
                If MastControl1(1167) = "M1167T" Then
                    ' Credit note root 1167 carries actions 1168 to 1177. It is the last of the
                    ' accounting roots added here.
                    TransTV.Nodes.Add("M1167", CaptionFullCreditNote, 0)

                    fn = TransTV.Nodes.Find("M1167", True)
                    If MastControl1(1168) = "M1168T" Then fn(0).Nodes.Add("M1168", "Add", 1, 1)
                    If MastControl1(1169) = "M1169T" Then fn(0).Nodes.Add("M1169", "Modify", 1, 1)
                    If MastControl1(1170) = "M1170T" Then fn(0).Nodes.Add("M1170", "List", 1, 1)
                    If MastControl1(1171) = "M1171T" Then fn(0).Nodes.Add("M1171", "Delete", 1, 1)
                    If MastControl1(1172) = "M1172T" Then fn(0).Nodes.Add("M1172", "View", 1, 1)
                    If MastControl1(1173) = "M1173T" Then fn(0).Nodes.Add("M1173", "Cancel", 1, 1)
                    If MastControl1(1174) = "M1174T" Then fn(0).Nodes.Add("M1174", "Print", 1, 1)
                    If MastControl1(1175) = "M1175T" Then fn(0).Nodes.Add("M1175", "EMail", 1, 1)
                    If MastControl1(1176) = "M1176T" Then fn(0).Nodes.Add("M1176", "RALBETO", 1, 1)
                    If MastControl1(1177) = "M1177T" Then fn(0).Nodes.Add("M1177", "Export", 1, 1)
                End If
            End If

            ' Internal challan out needs ERP_Edition or above and EnableInternalChalanSystem. Its
            ' caption is a fixed string rather than one of the CaptionFull values used elsewhere,
            ' so it does not follow any caption setting.
            If ((ERP_Edition <= CurrentEdition) And ConfInventoryVij.EnableInternalChalanSystem) Then
                If MastControl1(1322) = "M1322T" Then
                    TransTV.Nodes.Add("M1322", "Internal Challan Out (ICO)", 0)

                    fn = TransTV.Nodes.Find("M1322", True)
                    If MastControl1(1323) = "M1323T" Then fn(0).Nodes.Add("M1323", "Add", 1, 1)
                    If MastControl1(1324) = "M1324T" Then fn(0).Nodes.Add("M1324", "Modify", 1, 1)
                    If MastControl1(1325) = "M1325T" Then fn(0).Nodes.Add("M1325", "List", 1, 1)
                    If MastControl1(1326) = "M1326T" Then fn(0).Nodes.Add("M1326", "Delete", 1, 1)
                    If MastControl1(1327) = "M1327T" Then fn(0).Nodes.Add("M1327", "View", 1, 1)
                    If MastControl1(1328) = "M1328T" Then fn(0).Nodes.Add("M1328", "Cancel", 1, 1)
                    If MastControl1(1329) = "M1329T" Then fn(0).Nodes.Add("M1329", "Print", 1, 1)
                    If MastControl1(1330) = "M1330T" Then fn(0).Nodes.Add("M1330", "EMail", 1, 1)
                    If MastControl1(1331) = "M1331T" Then fn(0).Nodes.Add("M1331", "RALBETO", 1, 1)
                    If MastControl1(1332) = "M1332T" Then fn(0).Nodes.Add("M1332", "Export", 1, 1)
                End If
            End If

            ' Internal challan in shares the gate of the block above. Both depend on the same
            ' switch but on separate MastControl1 entries, 1322 and 1333.
            If ((ERP_Edition <= CurrentEdition) And ConfInventoryVij.EnableInternalChalanSystem) Then
                If MastControl1(1333) = "M1333T" Then
                    TransTV.Nodes.Add("M1333", "Internal Challan In (ICI)", 0)

                    fn = TransTV.Nodes.Find("M1333", True)
                    If MastControl1(1334) = "M1334T" Then fn(0).Nodes.Add("M1334", "Add", 1, 1)
                    If MastControl1(1335) = "M1335T" Then fn(0).Nodes.Add("M1335", "Modify", 1, 1)
                    If MastControl1(1336) = "M1336T" Then fn(0).Nodes.Add("M1336", "List", 1, 1)
                    If MastControl1(1337) = "M1337T" Then fn(0).Nodes.Add("M1337", "Delete", 1, 1)
                    If MastControl1(1338) = "M1338T" Then fn(0).Nodes.Add("M1338", "View", 1, 1)
                    If MastControl1(1339) = "M1339T" Then fn(0).Nodes.Add("M1339", "Cancel", 1, 1)
                    If MastControl1(1340) = "M1340T" Then fn(0).Nodes.Add("M1340", "Print", 1, 1)
                    If MastControl1(1341) = "M1341T" Then fn(0).Nodes.Add("M1341", "EMail", 1, 1)
                    If MastControl1(1342) = "M1342T" Then fn(0).Nodes.Add("M1342", "RALBETO", 1, 1)
                    If MastControl1(1343) = "M1343T" Then fn(0).Nodes.Add("M1343", "Export", 1, 1)
                End If
            End If

            ' Stock transfer needs only Basic_Edition. Its root 1255 carries actions 1256 to 1265.
            If (Basic_Edition <= CurrentEdition) Then
                If MastControl1(1255) = "M1255T" Then
                    TransTV.Nodes.Add("M1255", CaptionFullStockTransfer, 0)

                    fn = TransTV.Nodes.Find("M1255", True)
                    If MastControl1(1256) = "M1256T" Then fn(0).Nodes.Add("M1256", "Add", 1, 1)
                    If MastControl1(1257) = "M1257T" Then fn(0).Nodes.Add("M1257", "Modify", 1, 1)
                    If MastControl1(1258) = "M1258T" Then fn(0).Nodes.Add("M1258", "List", 1, 1)
                    If MastControl1(1259) = "M1259T" Then fn(0).Nodes.Add("M1259", "Delete", 1, 1)
                    If MastControl1(1260) = "M1260T" Then fn(0).Nodes.Add("M1260", "View", 1, 1)
                    If MastControl1(1261) = "M1261T" Then fn(0).Nodes.Add("M1261", "Cancel", 1, 1)
                    If MastControl1(1262) = "M1262T" Then fn(0).Nodes.Add("M1262", "Print", 1, 1)
                    If MastControl1(1263) = "M1263T" Then fn(0).Nodes.Add("M1263", "EMail", 1, 1)
                    If MastControl1(1264) = "M1264T" Then fn(0).Nodes.Add("M1264", "RALBETO", 1, 1)
                    If MastControl1(1265) = "M1265T" Then fn(0).Nodes.Add("M1265", "Export", 1, 1)
                End If
            End If

            ' Stock journal is gated at NANO_Edition, the same level used for sales. No
            ' configuration switch applies.
            If (NANO_Edition <= CurrentEdition) Then
                If MastControl1(1299) = "M1299T" Then
                    TransTV.Nodes.Add("M1299", CaptionFullStockJournal, 0)

                    fn = TransTV.Nodes.Find("M1299", True)
                    If MastControl1(1300) = "M1300T" Then fn(0).Nodes.Add("M1300", "Add", 1, 1)
                    If MastControl1(1301) = "M1301T" Then fn(0).Nodes.Add("M1301", "Modify", 1, 1)
                    If MastControl1(1302) = "M1302T" Then fn(0).Nodes.Add("M1302", "List", 1, 1)
                    If MastControl1(1303) = "M1303T" Then fn(0).Nodes.Add("M1303", "Delete", 1, 1)
                    If MastControl1(1304) = "M1304T" Then fn(0).Nodes.Add("M1304", "View", 1, 1)
                    If MastControl1(1305) = "M1305T" Then fn(0).Nodes.Add("M1305", "Cancel", 1, 1)
                    If MastControl1(1306) = "M1306T" Then fn(0).Nodes.Add("M1306", "Print", 1, 1)
                    If MastControl1(1307) = "M1307T" Then fn(0).Nodes.Add("M1307", "EMail", 1, 1)
                    If MastControl1(1308) = "M1308T" Then fn(0).Nodes.Add("M1308", "RALBETO", 1, 1)
                    If MastControl1(1309) = "M1309T" Then fn(0).Nodes.Add("M1309", "Export", 1, 1)
                End If
            End If

            ' Production needs STANDARD_Edition or above and EnableManufactureFeatures. Turning
            ' that switch off also removes the unassemble and work order roots below, since they
            ' test the same flag.
            If ((STANDARD_Edition <= CurrentEdition) And ConfInventoryVij.EnableManufactureFeatures) Then
                If MastControl1(1288) = "M1288T" Then
                    TransTV.Nodes.Add("M1288", CaptionFullProduction, 0)

                    fn = TransTV.Nodes.Find("M1288", True)
                    If MastControl1(1289) = "M1289T" Then fn(0).Nodes.Add("M1289", "Add", 1, 1)
                    If MastControl1(1290) = "M1290T" Then fn(0).Nodes.Add("M1290", "Modify", 1, 1)
                    If MastControl1(1291) = "M1291T" Then fn(0).Nodes.Add("M1291", "List", 1, 1)
                    If MastControl1(1292) = "M1292T" Then fn(0).Nodes.Add("M1292", "Delete", 1, 1)
                    If MastControl1(1293) = "M1293T" Then fn(0).Nodes.Add("M1293", "View", 1, 1)
                    If MastControl1(1294) = "M1294T" Then fn(0).Nodes.Add("M1294", "Cancel", 1, 1)
                    If MastControl1(1295) = "M1295T" Then fn(0).Nodes.Add("M1295", "Print", 1, 1)
                    If MastControl1(1296) = "M1296T" Then fn(0).Nodes.Add("M1296", "EMail", 1, 1)
                    If MastControl1(1297) = "M1297T" Then fn(0).Nodes.Add("M1297", "RALBETO", 1, 1)
                    If MastControl1(1298) = "M1298T" Then fn(0).Nodes.Add("M1298", "Export", 1, 1)
                End If
            End If

            ' Unassemble uses exactly the same edition and manufacturing gate as production, so
            ' the two are shown or hidden together apart from their own MastControl1 entries.
            If ((STANDARD_Edition <= CurrentEdition) And ConfInventoryVij.EnableManufactureFeatures) Then
                If MastControl1(1310) = "M1310T" Then
                    TransTV.Nodes.Add("M1310", CaptionFullUnassemble, 0)

                    fn = TransTV.Nodes.Find("M1310", True)
                    If MastControl1(1311) = "M1311T" Then fn(0).Nodes.Add("M1311", "Add", 1, 1)
                    If MastControl1(1312) = "M1312T" Then fn(0).Nodes.Add("M1312", "Modify", 1, 1)
                    If MastControl1(1314) = "M1314T" Then fn(0).Nodes.Add("M1314", "List", 1, 1)
                    If MastControl1(1315) = "M1315T" Then fn(0).Nodes.Add("M1315", "Delete", 1, 1)
                    If MastControl1(1316) = "M1316T" Then fn(0).Nodes.Add("M1316", "View", 1, 1)
                    If MastControl1(1317) = "M1317T" Then fn(0).Nodes.Add("M1317", "Cancel", 1, 1)
                    If MastControl1(1318) = "M1318T" Then fn(0).Nodes.Add("M1318", "Print", 1, 1)
                    If MastControl1(1319) = "M1319T" Then fn(0).Nodes.Add("M1319", "EMail", 1, 1)
                    If MastControl1(1320) = "M1320T" Then fn(0).Nodes.Add("M1320", "RALBETO", 1, 1)
                    If MastControl1(1321) = "M1321T" Then fn(0).Nodes.Add("M1321", "Export", 1, 1)
                End If
            End If

            ' Indent needs ERP_Edition or above and EnableIndent. Its root 1244 carries actions
            ' 1245 to 1254.
            If ((ERP_Edition <= CurrentEdition) And ConfInventoryVij.EnableIndent) Then
                If MastControl1(1244) = "M1244T" Then
                    TransTV.Nodes.Add("M1244", CaptionFullIndent, 0)

                    fn = TransTV.Nodes.Find("M1244", True)
                    If MastControl1(1245) = "M1245T" Then fn(0).Nodes.Add("M1245", "Add", 1, 1)
                    If MastControl1(1246) = "M1246T" Then fn(0).Nodes.Add("M1246", "Modify", 1, 1)
                    If MastControl1(1247) = "M1247T" Then fn(0).Nodes.Add("M1247", "List", 1, 1)
                    If MastControl1(1248) = "M1248T" Then fn(0).Nodes.Add("M1248", "Delete", 1, 1)
                    If MastControl1(1249) = "M1249T" Then fn(0).Nodes.Add("M1249", "View", 1, 1)
                    If MastControl1(1250) = "M1250T" Then fn(0).Nodes.Add("M1250", "Cancel", 1, 1)
                    If MastControl1(1251) = "M1251T" Then fn(0).Nodes.Add("M1251", "Print", 1, 1)
                    If MastControl1(1252) = "M1252T" Then fn(0).Nodes.Add("M1252", "EMail", 1, 1)
                    If MastControl1(1253) = "M1253T" Then fn(0).Nodes.Add("M1253", "RALBETO", 1, 1)
                    If MastControl1(1254) = "M1254T" Then fn(0).Nodes.Add("M1254", "Export", 1, 1)
                End If
            End If
            ' Job card has no edition test at all. With EnableJobCardNo on, it appears in any
            ' edition as long as MastControl1(1344) is "M1344T".
            If (ConfInventoryVij.EnableJobCardNo) Then
                If MastControl1(1344) = "M1344T" Then
                    TransTV.Nodes.Add("M1344", CaptionFullJobCard, 0)

                    fn = TransTV.Nodes.Find("M1344", True)
                    If MastControl1(1345) = "M1345T" Then fn(0).Nodes.Add("M1345", "Add", 1, 1)
                    If MastControl1(1346) = "M1346T" Then fn(0).Nodes.Add("M1346", "Modify", 1, 1)
                    If MastControl1(1347) = "M1347T" Then fn(0).Nodes.Add("M1347", "List", 1, 1)
                    If MastControl1(1348) = "M1348T" Then fn(0).Nodes.Add("M1348", "Delete", 1, 1)
                    If MastControl1(1349) = "M1349T" Then fn(0).Nodes.Add("M1349", "View", 1, 1)
                    If MastControl1(1350) = "M1350T" Then fn(0).Nodes.Add("M1350", "Cancel", 1, 1)
                    If MastControl1(1351) = "M1351T" Then fn(0).Nodes.Add("M1351", "Print", 1, 1)
                    If MastControl1(1352) = "M1352T" Then fn(0).Nodes.Add("M1352", "EMail", 1, 1)
                    If MastControl1(1353) = "M1353T" Then fn(0).Nodes.Add("M1353", "RALBETO", 1, 1)
                    If MastControl1(1354) = "M1354T" Then fn(0).Nodes.Add("M1354", "Export", 1, 1)
                End If
            End If


            ' Work order requires ERP_Edition, EnableWorkOrder and EnableManufactureFeatures
            ' together. Enabling work orders while manufacturing features are off still leaves it
            ' out.
            If ((ERP_Edition <= CurrentEdition) And ConfInventoryVij.EnableWorkOrder And ConfInventoryVij.EnableManufactureFeatures) Then
                If MastControl1(1277) = "M1277T" Then
                    TransTV.Nodes.Add("M1277", CaptionFullWorkOrder, 0)

                    fn = TransTV.Nodes.Find("M1277", True)
                    If MastControl1(1278) = "M1278T" Then fn(0).Nodes.Add("M1278", "Add", 1, 1)
                    If MastControl1(1279) = "M1279T" Then fn(0).Nodes.Add("M1279", "Modify", 1, 1)
                    If MastControl1(1280) = "M1280T" Then fn(0).Nodes.Add("M1280", "List", 1, 1)
                    If MastControl1(1281) = "M1281T" Then fn(0).Nodes.Add("M1281", "Delete", 1, 1)
                    If MastControl1(1282) = "M1282T" Then fn(0).Nodes.Add("M1282", "View", 1, 1)
                    If MastControl1(1283) = "M1283T" Then fn(0).Nodes.Add("M1283", "Cancel", 1, 1)
                    If MastControl1(1284) = "M1284T" Then fn(0).Nodes.Add("M1284", "Print", 1, 1)
                    If MastControl1(1285) = "M1285T" Then fn(0).Nodes.Add("M1285", "EMail", 1, 1)
                    If MastControl1(1286) = "M1286T" Then fn(0).Nodes.Add("M1286", "RALBETO", 1, 1)
                    If MastControl1(1287) = "M1287T" Then fn(0).Nodes.Add("M1287", "Export", 1, 1)
                End If
            End If

            ' Packing list needs STANDARD_Edition or above and EnablePackingList. Its root 1090
            ' carries actions 1091 to 1100.
            If ((STANDARD_Edition <= CurrentEdition) And ConfInventoryVij.EnablePackingList) Then

                If MastControl1(1090) = "M1090T" Then
                    TransTV.Nodes.Add("M1090", CaptionFullPackingList, 0)

                    fn = TransTV.Nodes.Find("M1090", True)
                    If MastControl1(1091) = "M1091T" Then fn(0).Nodes.Add("M1091", "Add", 1, 1)
                    If MastControl1(1092) = "M1092T" Then fn(0).Nodes.Add("M1092", "Modify", 1, 1)
                    If MastControl1(1093) = "M1093T" Then fn(0).Nodes.Add("M1093", "List", 1, 1)
                    If MastControl1(1094) = "M1094T" Then fn(0).Nodes.Add("M1094", "Delete", 1, 1)
                    If MastControl1(1095) = "M1095T" Then fn(0).Nodes.Add("M1095", "View", 1, 1)
                    If MastControl1(1096) = "M1096T" Then fn(0).Nodes.Add("M1096", "Cancel", 1, 1)
                    If MastControl1(1097) = "M1097T" Then fn(0).Nodes.Add("M1097", "Print", 1, 1)
                    If MastControl1(1098) = "M1098T" Then fn(0).Nodes.Add("M1098", "EMail", 1, 1)
                    If MastControl1(1099) = "M1099T" Then fn(0).Nodes.Add("M1099", "RALBETO", 1, 1)
                    If MastControl1(1100) = "M1100T" Then fn(0).Nodes.Add("M1100", "Export", 1, 1)
                End If
            End If

            ' Stock verification has only the STANDARD_Edition test. It is the last root added, so
            ' when present it is the bottom entry of the tree.
            If (STANDARD_Edition <= CurrentEdition) Then
                If MastControl1(1266) = "M1266T" Then
                    TransTV.Nodes.Add("M1266", CaptionFullStockVerification, 0)

                    fn = TransTV.Nodes.Find("M1266", True)
                    If MastControl1(1267) = "M1267T" Then fn(0).Nodes.Add("M1267", "Add", 1, 1)
                    If MastControl1(1268) = "M1268T" Then fn(0).Nodes.Add("M1268", "Modify", 1, 1)
                    If MastControl1(1269) = "M1269T" Then fn(0).Nodes.Add("M1269", "List", 1, 1)
                    If MastControl1(1270) = "M1270T" Then fn(0).Nodes.Add("M1270", "Delete", 1, 1)
                    If MastControl1(1271) = "M1271T" Then fn(0).Nodes.Add("M1271", "View", 1, 1)
                    If MastControl1(1272) = "M1272T" Then fn(0).Nodes.Add("M1272", "Cancel", 1, 1)
                    If MastControl1(1273) = "M1273T" Then fn(0).Nodes.Add("M1273", "Print", 1, 1)
                    If MastControl1(1274) = "M1274T" Then fn(0).Nodes.Add("M1274", "EMail", 1, 1)
                    If MastControl1(1275) = "M1275T" Then fn(0).Nodes.Add("M1275", "RALBETO", 1, 1)
                    If MastControl1(1276) = "M1276T" Then fn(0).Nodes.Add("M1276", "Export", 1, 1)
                End If
            End If

        End With

        ' Resumes painting after the batch of additions. The check pass below runs after this
        ' call, with the tree already populated.
        TransTV.EndUpdate()

        ' The check pass marks every node checked so the tree starts fully selected. On an empty
        ' tree the bound is 0 To -1 and the loop body never runs.
        For i = 0 To TransTV.Nodes.Count - 1
            ' Each parent is checked before its children are visited, so roots are set first and
            ' then their actions.
            TransTV.Nodes(i).Checked = True    ' Level 1
            ' Level 2 holds the action nodes added by the blocks above. A root with no permitted
            ' actions has a Count of 0 and skips this loop.
            For j = 0 To TransTV.Nodes(i).Nodes.Count - 1
                TransTV.Nodes(i).Nodes(j).Checked = True    ' Level 2 nodes
                ' This method builds only two levels, so for the nodes added here this loop and
                ' the two inside it run zero times.
                For k = 0 To TransTV.Nodes(i).Nodes(j).Nodes.Count - 1
                    TransTV.Nodes(i).Nodes(j).Nodes(k).Checked = True    ' Level 3 nodes

                    For l = 0 To TransTV.Nodes(i).Nodes(j).Nodes(k).Nodes.Count - 1
                        TransTV.Nodes(i).Nodes(j).Nodes(k).Nodes(l).Checked = True    ' Level 4 nodes

                        ' Level 5 is the deepest level visited. Any node nested below it would be
                        ' left with its current check state.
                        For m = 0 To TransTV.Nodes(i).Nodes(j).Nodes(k).Nodes(l).Nodes.Count - 1
                            TransTV.Nodes(i).Nodes(j).Nodes(k).Nodes(l).Nodes(m).Checked = True    ' Level 5 nodes
                        Next
                    Next
                Next
            Next
        Next

    End Sub
End Class
