' Refreshes the posting accounts of each inventory voucher grid row and saves them to the tran2
' table. MC_Setting first calls MCBinSetting_Change, then walks the grid rows in order. For each
' item row it loads the item master and picks the account to post to. It then writes that
' account's code and the row's cess account values into tran2, matching the row index to SrNo and
' scoping rows by FormID.
Imports System.Data.OleDb


Imports adodb
Imports GALRAZO.MasterConfig
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.NewMasterService

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    Private Sub MC_Setting()
        MCBinSetting_Change()

        For mcBinSettingCnt As Integer = 0 To KpGridW1.Grid.RowCount - 1
            ' The loop exits on the first row whose item name is empty, so any rows after a blank
            ' row are not updated.
            If Len(KpGridW1.Grid.Rows(mcBinSettingCnt).Cells(GrdTag_ItmName).Value) = 0 Then Exit Sub

            ' The item code is read from vchData.GridInfo at the grid row index, so GridInfo must
            ' line up row for row with the grid.
            Dim tmpITmCode As Long = vchData.GridInfo(mcBinSettingCnt).ItemCode

            With KpGridW1.Grid.Rows(mcBinSettingCnt).Cells(GrdTag_ItmName)
                Dim tmpItCode As udtMasterItem = LoadItemInfo_Vch(tmpITmCode, .Value, True, 0, 9, #12:00:00 AM#, 0, False, 0, False, False, 201, "", "", "", 1)
                tmpItem_Code = tmpItCode.MasterCode

                ' An item-level sales account takes priority over every configured material-centre
                ' account.
                If tmpItCode.SpcSalesAcc Then
                    KpGridW1.Grid.Rows(mcBinSettingCnt).Cells(GrdTag_AccountPost).Value = tmpItCode.SalesAccountName
                Else
                    ' Issue vouchers (type 11) use the header material centre when txtMatCent is
                    ' shown, and otherwise use the row's own MatCentCode.
                    If txtMatCent.Visible = True And InventryVchtype = 11 And (ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatIssue And ConfInventoryVij.AccountingPureInventoryVch) Then
                        KpGridW1.Grid.Rows(mcBinSettingCnt).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetPureAccMCAccFromConfig(tmpItCode.MasterCode, tmpItCode.UnderGrp, STypes.MasterCode, vchData.MatCent, ConfInventoryVij.TagStkAccWith, CDbl(KpGridW1.Grid.Rows(mcBinSettingCnt).Cells(GrdTag_IGSTPer).Value), 0, 0, InventryVchtype)
                    ElseIf InventryVchtype = 11 And (ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatIssue And ConfInventoryVij.AccountingPureInventoryVch) Then
                        KpGridW1.Grid.Rows(mcBinSettingCnt).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetPureAccMCAccFromConfig(tmpItCode.MasterCode, tmpItCode.UnderGrp, STypes.MasterCode, vchData.GridInfo(mcBinSettingCnt).MatCentCode, ConfInventoryVij.TagStkAccWith, CDbl(KpGridW1.Grid.Rows(mcBinSettingCnt).Cells(GrdTag_IGSTPer).Value), 0, 0, InventryVchtype)
                    End If
                    ' Receipt types 4 and 39 follow the same header-or-row rule. When neither
                    ' branch applies, the cell keeps its earlier value.
                    If txtMatCent.Visible = True And (InventryVchtype = 4 Or InventryVchtype = 39) And (ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatRece And ConfInventoryVij.AccountingPureInventoryVch) Then
                        KpGridW1.Grid.Rows(mcBinSettingCnt).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetPureAccMCAccFromConfig(tmpItCode.MasterCode, tmpItCode.UnderGrp, STypes.MasterCode, vchData.MatCent, ConfInventoryVij.TagStkAccWith, CDbl(KpGridW1.Grid.Rows(mcBinSettingCnt).Cells(GrdTag_IGSTPer).Value), 0, 0, InventryVchtype)
                    ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And (ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatRece And ConfInventoryVij.AccountingPureInventoryVch) Then
                        KpGridW1.Grid.Rows(mcBinSettingCnt).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetPureAccMCAccFromConfig(tmpItCode.MasterCode, tmpItCode.UnderGrp, STypes.MasterCode, vchData.GridInfo(mcBinSettingCnt).MatCentCode, ConfInventoryVij.TagStkAccWith, CDbl(KpGridW1.Grid.Rows(mcBinSettingCnt).Cells(GrdTag_IGSTPer).Value), 0, 0, InventryVchtype)
                    End If
                End If
            End With
            ' The cell holds an account name, which is converted to its master code before saving.
            ' Single quotes in FormID are doubled for the SQL literal.
            tmpQry_vchdata = "UPDATE tran2 SET AccPostName = " & GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(mcBinSettingCnt).Cells(GrdTag_AccountPost).Value, 2, 0) & "  where SrNo = " & mcBinSettingCnt & " and  FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' The cess account cells are converted straight to Long, so each must hold a numeric
            ' value.
            tmpQry_vchdata = "UPDATE tran2 SET AccPostTaxableNameCess = " & CLng(KpGridW1.Grid.Rows(mcBinSettingCnt).Cells(GrdTag_CessAccPost).Value) & " , AccPostTaxableNameACess = " & CLng(KpGridW1.Grid.Rows(mcBinSettingCnt).Cells(GrdTag_ACessAccPost).Value) & "   where SrNo = " & mcBinSettingCnt & " and  FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        Next mcBinSettingCnt
    End Sub
End Class
