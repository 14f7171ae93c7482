' Fills two parallel list boxes with the hidden grid columns of a voucher series. ListBox1 gets
' each column's display caption, and ListBox2 gets its GridID key at the same index.
' SetupGrid_Trans reads the series' GridSetting rows whose visible flag is 0, in SrNo order, and
' runs each row through one If/ElseIf chain in which the first matching branch wins. Early empty
' branches drop columns that are never offered, or whose feature is off in the inventory settings
' or the form's tmpItem* flags. Later branches add the column, taking captions from the discount
' and markup structures or from the series' additional-field setup where those apply. The two
' lists stay aligned only while every add writes to both boxes.
Imports ADODB.CursorLocationEnum
Imports ADODB.ObjectStateEnum
Imports ADODB.LockTypeEnum
Imports ADODB.CommandTypeEnum
Imports GALRAZO
Imports System.Data.SqlClient
Imports ADODB

Partial Public Class frmConfigGridSetting4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the form fields tmpSeriesCode, tmpItemDis_Acc, tmpItemMark_Acc, tmpItemDisc,
    ''' tmpItemMarkup, tmpItemAddFld, tmpItemMRP, tmpItemGroup and tmpItemNotionalField, so these
    ''' must be set before the call. ListBox1 and ListBox2 are only appended to here, never cleared,
    ''' so a second call adds the same rows again.
    ''' </summary>
    Private Sub SetupGrid_Trans()
        Dim tmpClm As New DataGridViewCheckBoxColumn()
        Dim ComboboxColumn As DataGridViewTextBoxColumn
        ComboboxColumn = New DataGridViewTextBoxColumn()

        Dim currentRow As Integer
        tmpClm.HeaderText = "Select Items"
        ComboboxColumn.HeaderText = "Field Type"
        Dim indx As Integer = 0
        Dim rs As New ADODB.Recordset
        rs.CursorLocation = adUseClient
        ' Only rows with visible=0 come back, so columns already shown in the grid never reach the
        ' lists. The SrNo ordering fixes the order in which both list boxes are filled.
        rs = C_EQ.RunSqlQueryReturn("select * from GridSetting where [SeriesCode] = " & tmpSeriesCode & "  and visible=0 order by SrNo", 1)
        currentRow = 0
        Dim udtPartyConfing As udtConfigInventory
        udtPartyConfing = LoadConfigInventry(1)

        Dim udtDisSummatyDetails As MasterConfig.udtMasterDisStruc
        Dim udtMarkSummatyDetails As MasterConfig.udtMasterDisStruc
        ' The series' additional fields, as the series screen opened them (or its setup dialog left them).
        Dim udtMasterConfigAddFld As ConfigurationInfo.udtMConfigAddFldSet = ConfVoucherSeries.udtMasterConfigAddFld

        ' Both structures are loaded once, before the loop. Their MaxNo limits how many numbered
        ' Discount/Markup columns are listed, and their udtDisStrdetails captions replace the
        ' stored captions for those columns.
        udtDisSummatyDetails = C_MConfig.LoadDisStruct(tmpItemDis_Acc)
        ' Same load for the markup key; only the markup branch below reads this result.
        udtMarkSummatyDetails = C_MConfig.LoadDisStruct(tmpItemMark_Acc)

        ' An empty result adds nothing to either list. The MoveNext at the end of the body is the
        ' only advance, so any new Continue While or early jump inside the loop must also move the
        ' cursor, or the loop never ends.
        While (Not rs.EOF)

            ' Empty branches drop the row. AccountPost, the Bill* quantity columns, PriceCategory,
            ' the Cess IGST columns, DisStructure, MarkStructure, MainUnit, MainQty and
            ' ItemMultiPriceLst are never listed; the rest are dropped only when their feature
            ' flag is off. Because the first matching branch wins, each feature's skip test must
            ' stay above its add branch. For example, GrdTag_MC is dropped here when
            ' EnableItemLevelMC is False and otherwise reaches its add branch further down.
            If GlobalConstant.ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = False And rs.Fields("GridID").Value = "GrdTag_MC" Then
            ElseIf rs.Fields("GridID").Value = "GrdTag_AccountPost" Then
            ElseIf rs.Fields("GridID").Value = "GrdTag_BillMainQty" Or rs.Fields("GridID").Value = "GrdTag_BillFreeMU" Or rs.Fields("GridID").Value = "GrdTag_BillAltQty" Or rs.Fields("GridID").Value = "GrdTag_BillFreeAU" Or rs.Fields("GridID").Value = "GrdTag_BillSubQty" Or rs.Fields("GridID").Value = "GrdTag_BillFreeSU" Or rs.Fields("GridID").Value = "GrdTag_BillMainPlusFree" _
                Or rs.Fields("GridID").Value = "GrdTag_BillAltPlusFree" Or rs.Fields("GridID").Value = "GrdTag_BillSubPlusFree" Then
            ElseIf rs.Fields("GridID").Value = "GrdTag_PriceCategory" Then
            ElseIf rs.Fields("GridID").Value = "GrdTag_CessIGSTPer" Or rs.Fields("GridID").Value = "GrdTag_CessIGSTAmt" Then
            ElseIf rs.Fields("GridID").Value = "GrdTag_ACessIGSTPer" Or rs.Fields("GridID").Value = "GrdTag_ACessIGSTAmt" Then
            ElseIf GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = False And rs.Fields("GridID").Value = "GrdTag_FreeUnit" Then
            ElseIf GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = False And rs.Fields("GridID").Value = "GrdTag_FreeQty" Then
            ElseIf GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = False And rs.Fields("GridID").Value = "GrdTag_FreeMU" Then
            ElseIf GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = False And rs.Fields("GridID").Value = "GrdTag_FreeAU" Then
            ElseIf GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = False And rs.Fields("GridID").Value = "GrdTag_FreeSU" Then
            ElseIf tmpItemNotionalField = False And (rs.Fields("GridID").Value = "GrdTag_NotionalPer" Or rs.Fields("GridID").Value = "GrdTag_NotionalAmt") Then
            ElseIf rs.Fields("GridID").Value = "GrdTag_DisStructure" Or rs.Fields("GridID").Value = "GrdTag_DisStructure" Then
            ElseIf rs.Fields("GridID").Value = "GrdTag_MarkStructure" Or rs.Fields("GridID").Value = "GrdTag_MarkStructure" Then
            ElseIf rs.Fields("GridID").Value = "GrdTag_MainUnit" Or rs.Fields("GridID").Value = "GrdTag_MainUnit" Then
            ElseIf rs.Fields("GridID").Value = "GrdTag_MainQty" Or rs.Fields("GridID").Value = "GrdTag_MainQty" Then
            ElseIf (tmpItemDisc = False And tmpItemMarkup = False) And (rs.Fields("GridID").Value = "GrdTag_AfterDiscount" Or rs.Fields("GridID").Value = "GrdTag_ListPriceAllUnit" Or rs.Fields("GridID").Value = "GrdTag_ListPriceMU" Or rs.Fields("GridID").Value = "GrdTag_ListPriceAU" Or rs.Fields("GridID").Value = "GrdTag_ListPriceSU") Then
            ElseIf (tmpItemAddFld <> True Or udtMasterConfigAddFld.EnableMultiline <> True And tmpItemAddFld <> True Or udtMasterConfigAddFld.EnableMultiline = True And tmpItemAddFld = True) _
                    And (rs.Fields("GridID").Value = "GrdTag_ItemAddFld1" Or rs.Fields("GridID").Value = "GrdTag_ItemAddFld2" Or rs.Fields("GridID").Value = "GrdTag_ItemAddFld3") Then
            ElseIf tmpItemDisc = False And (rs.Fields("GridID").Value = "GrdTag_Discount1" Or rs.Fields("GridID").Value = "GrdTag_Discount2" Or rs.Fields("GridID").Value = "GrdTag_Discount3" Or rs.Fields("GridID").Value = "GrdTag_Discount4" Or rs.Fields("GridID").Value = "GrdTag_Discount5") Then
            ElseIf tmpItemDisc = False And (rs.Fields("GridID").Value = "GrdTag_DisAmt1" Or rs.Fields("GridID").Value = "GrdTag_DisAmt2" Or rs.Fields("GridID").Value = "GrdTag_DisAmt3" Or rs.Fields("GridID").Value = "GrdTag_DisAmt4" Or rs.Fields("GridID").Value = "GrdTag_DisAmt5" Or rs.Fields("GridID").Value = "GrdTag_TotalDis") Then
            ElseIf tmpItemMarkup = False And (rs.Fields("GridID").Value = "GrdTag_Markup1" Or rs.Fields("GridID").Value = "GrdTag_Markup2" Or rs.Fields("GridID").Value = "GrdTag_Markup3" Or rs.Fields("GridID").Value = "GrdTag_Markup4" Or rs.Fields("GridID").Value = "GrdTag_Markup5" Or rs.Fields("GridID").Value = "GrdTag_TotalMrk") Then
            ElseIf tmpItemMarkup = False And (rs.Fields("GridID").Value = "GrdTag_MarkAmt1" Or rs.Fields("GridID").Value = "GrdTag_MarkAmt2" Or rs.Fields("GridID").Value = "GrdTag_MarkAmt3" Or rs.Fields("GridID").Value = "GrdTag_MarkAmt4" Or rs.Fields("GridID").Value = "GrdTag_MarkAmt5") Then
            ElseIf GlobalConstant.ConfInventoryVij.ParameterDetails = False And (rs.Fields("GridID").Value = "GrdTag_BCN" Or rs.Fields("GridID").Value = "GrdTag_Para1" Or rs.Fields("GridID").Value = "GrdTag_Para2" Or rs.Fields("GridID").Value = "GrdTag_Para3" Or rs.Fields("GridID").Value = "GrdTag_Para4" Or rs.Fields("GridID").Value = "GrdTag_Para5") Then
            ElseIf tmpItemMRP = False And rs.Fields("GridID").Value = "GrdTag_ItemMRP" Then
            ElseIf GlobalConstant.ConfInventoryVij.SerialNoWiseDetails = False And rs.Fields("GridID").Value = "GrdTag_ItemSrno" Then
            ElseIf GlobalConstant.ConfInventoryVij.AltUnit = False And (rs.Fields("GridID").Value = "GrdTag_AltQty" Or rs.Fields("GridID").Value = "GrdTag_ConFAU" Or rs.Fields("GridID").Value = "GrdTag_ConFTypeAU" Or rs.Fields("GridID").Value = "GrdTag_AltUnit" Or rs.Fields("GridID").Value = "GrdTag_ListPriceAU" Or rs.Fields("GridID").Value = "GrdTag_NetPriceAU") Then
            ElseIf GlobalConstant.ConfInventoryVij.SubUnit = False And (rs.Fields("GridID").Value = "GrdTag_SubQty" Or rs.Fields("GridID").Value = "GrdTag_ConFSU" Or rs.Fields("GridID").Value = "GrdTag_ConFTypeSU" Or rs.Fields("GridID").Value = "GrdTag_SubUnit" Or rs.Fields("GridID").Value = "GrdTag_ListPriceSU" Or rs.Fields("GridID").Value = "GrdTag_NetPriceSU") Then
            ElseIf tmpItemGroup = False And rs.Fields("GridID").Value = "GrdTag_ItemGRP" Then
            ElseIf rs.Fields("GridID").Value = "GrdTag_ItemMultiPriceLst" Then
            ElseIf (GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList <> True Or (GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceOption <> 1)) And rs.Fields("GridID").Value = "GrdTag_ItemMultiPriceName" Then
            ElseIf rs.Fields("GridID").Value = "GrdTag_MC" Then
                ' The skip test above already removed GrdTag_MC when item-level MC is off, so this
                ' check only confirms the flag before the stored caption is listed.
                If GlobalConstant.ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = True Then
                    ListBox1.Items.Add(rs.Fields("Caption").Value)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                Else
                End If
            ElseIf rs.Fields("GridID").Value = "GrdTag_ItemMultiPriceName" Then
                ' Listed as "Multi Price" rather than its stored caption, and only when the multi
                ' price list is on with option 1. That is the exact negation of the test that
                ' drops this row above.
                If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList = True And (GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceOption = 1) Then
                    ListBox1.Items.Add("Multi Price")
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                Else
                End If
            ElseIf tmpItemAddFld = True And (rs.Fields("GridID").Value = "GrdTag_ItemAddFld1" Or rs.Fields("GridID").Value = "GrdTag_ItemAddFld2" Or rs.Fields("GridID").Value = "GrdTag_ItemAddFld3") Then
                ' Rows get here only when tmpItemAddFld is True and EnableMultiline is not True:
                ' since And binds tighter than Or, the skip test above reduces to "tmpItemAddFld
                ' not True Or EnableMultiline True". NoofAddFld limits which GridIDs pass: 1
                ' allows only ItemAddFld1, 2 allows 1 and 2, and 3 allows all; any other count
                ' lists none. The stored Caption text, not the GridID, picks which AFields entry
                ' supplies the shown caption, so a row whose Caption is none of the three expected
                ' strings is dropped.
                If udtMasterConfigAddFld.NoofAddFld = 1 And rs.Fields("GridID").Value = "GrdTag_ItemAddFld1" Then
                    If rs.Fields("Caption").Value = "Item AdFld1" Then
                        ' AFields is indexed from 0, so the caption "Item AdFld1" maps to
                        ' AFields(0), "Item AdFld2" to AFields(1), and so on.
                        ListBox1.Items.Add(udtMasterConfigAddFld.AFields(0).Caption)
                        ListBox2.Items.Add(rs.Fields("GridID").Value)
                    End If
                    If rs.Fields("Caption").Value = "Item AdFld2" Then
                        ListBox1.Items.Add(udtMasterConfigAddFld.AFields(1).Caption)
                        ListBox2.Items.Add(rs.Fields("GridID").Value)
                    End If
                    If rs.Fields("Caption").Value = "Item AdFld3" Then
                        ListBox1.Items.Add(udtMasterConfigAddFld.AFields(2).Caption)
                        ListBox2.Items.Add(rs.Fields("GridID").Value)
                    End If
                ElseIf udtMasterConfigAddFld.NoofAddFld = 2 And (rs.Fields("GridID").Value = "GrdTag_ItemAddFld1" Or rs.Fields("GridID").Value = "GrdTag_ItemAddFld2") Then
                    ' With two fields, an ItemAddFld3 row fails this branch's GridID test, so it
                    ' leaves the chain unlisted.
                    If rs.Fields("Caption").Value = "Item AdFld1" Then
                        ListBox1.Items.Add(udtMasterConfigAddFld.AFields(0).Caption)
                        ListBox2.Items.Add(rs.Fields("GridID").Value)
                    End If
                    If rs.Fields("Caption").Value = "Item AdFld2" Then
                        ListBox1.Items.Add(udtMasterConfigAddFld.AFields(1).Caption)
                        ListBox2.Items.Add(rs.Fields("GridID").Value)
                    End If
                    If rs.Fields("Caption").Value = "Item AdFld3" Then
                        ListBox1.Items.Add(udtMasterConfigAddFld.AFields(2).Caption)
                        ListBox2.Items.Add(rs.Fields("GridID").Value)
                    End If
                ElseIf udtMasterConfigAddFld.NoofAddFld = 3 Then
                    ' With three fields every ItemAddFld row is accepted, and the caption match
                    ' alone decides which entry is shown.
                    If rs.Fields("Caption").Value = "Item AdFld1" Then
                        ListBox1.Items.Add(udtMasterConfigAddFld.AFields(0).Caption)
                        ListBox2.Items.Add(rs.Fields("GridID").Value)
                    End If
                    If rs.Fields("Caption").Value = "Item AdFld2" Then
                        ListBox1.Items.Add(udtMasterConfigAddFld.AFields(1).Caption)
                        ListBox2.Items.Add(rs.Fields("GridID").Value)
                    End If
                    If rs.Fields("Caption").Value = "Item AdFld3" Then
                        ListBox1.Items.Add(udtMasterConfigAddFld.AFields(2).Caption)
                        ListBox2.Items.Add(rs.Fields("GridID").Value)
                    End If

                Else

                End If
            ElseIf GlobalConstant.ConfInventoryVij.ParameterDetails = True And (rs.Fields("GridID").Value = "GrdTag_BCN" Or rs.Fields("GridID").Value = "GrdTag_Para1" Or rs.Fields("GridID").Value = "GrdTag_Para2" Or rs.Fields("GridID").Value = "GrdTag_Para3" Or rs.Fields("GridID").Value = "GrdTag_Para4" Or rs.Fields("GridID").Value = "GrdTag_Para5") Then
                ' The barcode column needs at least one parameter and MaintainBarcode set. ParaN
                ' needs NumberofParameter of at least N, so with 3 parameters Para4 and Para5 are
                ' dropped. Each separate If tests a different GridID, so at most one adds per row.
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter >= 1 And rs.Fields("GridID").Value = "GrdTag_BCN" And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode Then
                    ListBox1.Items.Add(rs.Fields("Caption").Value)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                End If
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter >= 1 And rs.Fields("GridID").Value = "GrdTag_Para1" Then
                    ListBox1.Items.Add(rs.Fields("Caption").Value)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                End If
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter >= 2 And rs.Fields("GridID").Value = "GrdTag_Para2" Then
                    ListBox1.Items.Add(rs.Fields("Caption").Value)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                End If
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter >= 3 And rs.Fields("GridID").Value = "GrdTag_Para3" Then
                    ListBox1.Items.Add(rs.Fields("Caption").Value)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                End If
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter >= 4 And rs.Fields("GridID").Value = "GrdTag_Para4" Then
                    ListBox1.Items.Add(rs.Fields("Caption").Value)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                End If
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter >= 5 And rs.Fields("GridID").Value = "GrdTag_Para5" Then
                    ListBox1.Items.Add(rs.Fields("Caption").Value)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                End If
            ElseIf tmpItemDisc = True And (rs.Fields("GridID").Value = "GrdTag_Discount1" Or rs.Fields("GridID").Value = "GrdTag_Discount2" Or rs.Fields("GridID").Value = "GrdTag_Discount3" Or rs.Fields("GridID").Value = "GrdTag_Discount4" Or rs.Fields("GridID").Value = "GrdTag_Discount5" Or rs.Fields("GridID").Value = "GrdTag_DisAmt1" Or rs.Fields("GridID").Value = "GrdTag_DisAmt2" Or rs.Fields("GridID").Value = "GrdTag_DisAmt3" Or rs.Fields("GridID").Value = "GrdTag_DisAmt4" Or rs.Fields("GridID").Value = "GrdTag_DisAmt5") Then
                ' DiscountN takes its caption from entry N-1 of the discount structure, while
                ' DisAmtN keeps its stored caption, each only when MaxNo is at least N. For
                ' example, MaxNo 2 lists Discount1, DisAmt1, Discount2 and DisAmt2 and drops the
                ' rest. GrdTag_TotalDis is not in this branch's list, so when discounts are on it
                ' reaches the last branch and keeps its stored caption.
                If udtDisSummatyDetails.MaxNo >= 1 And rs.Fields("GridID").Value = "GrdTag_Discount1" Then
                    ListBox1.Items.Add(udtDisSummatyDetails.udtDisStrdetails(0).DisCaption)
                    ' ListBox2 always receives the GridID, never a caption, so its entries keep
                    ' working as keys even when ListBox1 shows a structure caption.
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                ElseIf udtDisSummatyDetails.MaxNo >= 1 And rs.Fields("GridID").Value = "GrdTag_DisAmt1" Then
                    ListBox1.Items.Add(rs.Fields("Caption").Value)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                ElseIf udtDisSummatyDetails.MaxNo >= 2 And rs.Fields("GridID").Value = "GrdTag_Discount2" Then
                    ListBox1.Items.Add(udtDisSummatyDetails.udtDisStrdetails(1).DisCaption)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                ElseIf udtDisSummatyDetails.MaxNo >= 2 And rs.Fields("GridID").Value = "GrdTag_DisAmt2" Then
                    ListBox1.Items.Add(rs.Fields("Caption").Value)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                ElseIf udtDisSummatyDetails.MaxNo >= 3 And rs.Fields("GridID").Value = "GrdTag_Discount3" Then
                    ListBox1.Items.Add(udtDisSummatyDetails.udtDisStrdetails(2).DisCaption)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                ElseIf udtDisSummatyDetails.MaxNo >= 3 And rs.Fields("GridID").Value = "GrdTag_DisAmt3" Then
                    ListBox1.Items.Add(rs.Fields("Caption").Value)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                ElseIf udtDisSummatyDetails.MaxNo >= 4 And rs.Fields("GridID").Value = "GrdTag_Discount4" Then
                    ListBox1.Items.Add(udtDisSummatyDetails.udtDisStrdetails(3).DisCaption)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                ElseIf udtDisSummatyDetails.MaxNo >= 4 And rs.Fields("GridID").Value = "GrdTag_DisAmt4" Then
                    ListBox1.Items.Add(rs.Fields("Caption").Value)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                ElseIf udtDisSummatyDetails.MaxNo >= 5 And rs.Fields("GridID").Value = "GrdTag_Discount5" Then
                    ListBox1.Items.Add(udtDisSummatyDetails.udtDisStrdetails(4).DisCaption)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                ElseIf udtDisSummatyDetails.MaxNo >= 5 And rs.Fields("GridID").Value = "GrdTag_DisAmt5" Then
                    ListBox1.Items.Add(rs.Fields("Caption").Value)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                End If
            ElseIf tmpItemMarkup = True And (rs.Fields("GridID").Value = "GrdTag_Markup1" Or rs.Fields("GridID").Value = "GrdTag_Markup2" Or rs.Fields("GridID").Value = "GrdTag_Markup3" Or rs.Fields("GridID").Value = "GrdTag_Markup4" Or rs.Fields("GridID").Value = "GrdTag_Markup5" Or rs.Fields("GridID").Value = "GrdTag_MarkAmt1" Or rs.Fields("GridID").Value = "GrdTag_MarkAmt2" Or rs.Fields("GridID").Value = "GrdTag_MarkAmt3" Or rs.Fields("GridID").Value = "GrdTag_MarkAmt4" Or rs.Fields("GridID").Value = "GrdTag_MarkAmt5") Then
                ' Same scheme as the discount branch, using the structure loaded from
                ' tmpItemMark_Acc. GrdTag_TotalMrk likewise falls to the last branch when markup
                ' is on.
                If udtMarkSummatyDetails.MaxNo >= 1 And rs.Fields("GridID").Value = "GrdTag_Markup1" Then
                    ListBox1.Items.Add(udtMarkSummatyDetails.udtDisStrdetails(0).DisCaption)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                ElseIf udtMarkSummatyDetails.MaxNo >= 1 And rs.Fields("GridID").Value = "GrdTag_MarkAmt1" Then
                    ListBox1.Items.Add(rs.Fields("Caption").Value)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                ElseIf udtMarkSummatyDetails.MaxNo >= 2 And rs.Fields("GridID").Value = "GrdTag_Markup2" Then
                    ListBox1.Items.Add(udtMarkSummatyDetails.udtDisStrdetails(1).DisCaption)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                ElseIf udtMarkSummatyDetails.MaxNo >= 2 And rs.Fields("GridID").Value = "GrdTag_MarkAmt2" Then
                    ListBox1.Items.Add(rs.Fields("Caption").Value)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                ElseIf udtMarkSummatyDetails.MaxNo >= 3 And rs.Fields("GridID").Value = "GrdTag_Markup3" Then
                    ListBox1.Items.Add(udtMarkSummatyDetails.udtDisStrdetails(2).DisCaption)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                ElseIf udtMarkSummatyDetails.MaxNo >= 3 And rs.Fields("GridID").Value = "GrdTag_MarkAmt3" Then
                    ListBox1.Items.Add(rs.Fields("Caption").Value)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                ElseIf udtMarkSummatyDetails.MaxNo >= 4 And rs.Fields("GridID").Value = "GrdTag_Markup4" Then
                    ListBox1.Items.Add(udtMarkSummatyDetails.udtDisStrdetails(3).DisCaption)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                ElseIf udtMarkSummatyDetails.MaxNo >= 4 And rs.Fields("GridID").Value = "GrdTag_MarkAmt4" Then
                    ListBox1.Items.Add(rs.Fields("Caption").Value)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                ElseIf udtMarkSummatyDetails.MaxNo >= 5 And rs.Fields("GridID").Value = "GrdTag_Markup5" Then
                    ListBox1.Items.Add(udtMarkSummatyDetails.udtDisStrdetails(4).DisCaption)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                ElseIf udtMarkSummatyDetails.MaxNo >= 5 And rs.Fields("GridID").Value = "GrdTag_MarkAmt5" Then
                    ListBox1.Items.Add(rs.Fields("Caption").Value)
                    ListBox2.Items.Add(rs.Fields("GridID").Value)
                End If
            ElseIf tmpItemMRP = True And (rs.Fields("GridID").Value = "GrdTag_ItemMRP") Then
                ' MRP is listed under its stored caption only when tmpItemMRP is True; the False
                ' case was dropped above.
                ListBox1.Items.Add(rs.Fields("Caption").Value)
                ListBox2.Items.Add(rs.Fields("GridID").Value)
            ElseIf GlobalConstant.ConfInventoryVij.AltUnit = True And (rs.Fields("GridID").Value = "GrdTag_AltQty" Or rs.Fields("GridID").Value = "GrdTag_ConFAU" Or rs.Fields("GridID").Value = "GrdTag_ConFTypeAU" Or rs.Fields("GridID").Value = "GrdTag_AltUnit" Or rs.Fields("GridID").Value = "GrdTag_ListPriceAU") Then
                ' Alternate-unit columns keep their stored caption. GrdTag_NetPriceAU is skipped
                ' above when AltUnit is False but is not named here, so with AltUnit True the last
                ' branch lists it. GrdTag_ListPriceAU is still dropped above whenever discount and
                ' markup are both off.
                ListBox1.Items.Add(rs.Fields("Caption").Value)
                ListBox2.Items.Add(rs.Fields("GridID").Value)
            ElseIf GlobalConstant.ConfInventoryVij.SubUnit = True And (rs.Fields("GridID").Value = "GrdTag_SubQty" Or rs.Fields("GridID").Value = "GrdTag_ConFSU" Or rs.Fields("GridID").Value = "GrdTag_ConFTypeSU" Or rs.Fields("GridID").Value = "GrdTag_SubUnit" Or rs.Fields("GridID").Value = "GrdTag_ListPriceSU") Then
                ' Sub-unit columns follow the same pattern. GrdTag_NetPriceSU reaches the last
                ' branch, and GrdTag_ListPriceSU is dropped when discount and markup are both off.
                ListBox1.Items.Add(rs.Fields("Caption").Value)
                ListBox2.Items.Add(rs.Fields("GridID").Value)
            ElseIf tmpItemGroup = True And rs.Fields("GridID").Value = "GrdTag_ItemGRP" Then
                ' The item group column is listed under its stored caption only when tmpItemGroup
                ' is True.
                ListBox1.Items.Add(rs.Fields("Caption").Value)
                ListBox2.Items.Add(rs.Fields("GridID").Value)
            ElseIf rs.Fields("Visible").Value = False Then
                ' Catch-all for rows not matched above. This covers the free-quantity columns when
                ' EnableFreeQtyinVch is True, the notional columns when tmpItemNotionalField is
                ' True, ItemSrno with serial-number details on, and any GridID the chain does not
                ' name. The query returns only visible=0 rows, so a row whose Visible field reads
                ' False is listed with its stored caption.
                ListBox1.Items.Add(rs.Fields("Caption").Value)
                ListBox2.Items.Add(rs.Fields("GridID").Value)
            End If


            indx = indx + 1

            ' Every path through the chain, including the empty skip branches, reaches this
            ' advance.
            rs.MoveNext()
        End While


    End Sub

End Class
