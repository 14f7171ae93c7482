' Reassigns the posting account of each voucher grid row after material-center settings change,
' and mirrors those accounts into the temporary tran2 table. MC_Setting first refreshes bin
' settings. It then walks the grid from top to bottom, loading each row's item master, choosing an
' account, and running two UPDATE statements keyed by the row index and the form's FormID.
' CellAccountCode turns cess account cell values into numeric codes for those statements.
Imports ADODB
Imports System.IO.File
Imports System.Drawing.Drawing2D
Imports VB = Microsoft.VisualBasic
Imports GALRAZO.GlobalConstant
Imports GALRAZO.CommonExport
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    '----Data Update

    '----Data Update

#Region "Material Centers"

    Private Sub MC_Setting()

        ' Runs before the row loop, so bin changes are applied before accounts are recalculated.
        MCBinSetting_Change()

        '===================GST Pur & Sales Accounts replace with material Centers
        Dim iRow As Integer
        For iRow = 0 To KpGridW1.Grid.RowCount - 1

            ' This is Exit Sub, not Exit For: the first row with an empty item name ends the whole
            ' method, so no row after a blank row is updated.
            If Len(KpGridW1.Grid.Rows(iRow).Cells(GrdTag_ItmName).Value) = 0 Then Exit Sub

            Dim tmpitemcode As Long = vchData.GridInfo(iRow).ItemCode

            With KpGridW1.Grid.Rows(iRow).Cells(GrdTag_ItmName)
                Dim item As GALRAZO.NewMasterService.udtMasterItem = GALRAZO.NewMasterService.LoadItemInfo_Vch(tmpitemcode, .Value, True, 0, 9, DateTime.MinValue, 0, False, 0, False, False, 201, "", "", "", 1)

                ' Stores the loaded item's master code in the shared tmpItem_Code field, which
                ' holds the last processed row's value once the loop ends.
                tmpItem_Code = item.MasterCode

                ' An item with its own sales account overrides every material-center rule below.
                If item.SpcSalesAcc Then
                    KpGridW1.Grid.Rows(iRow).Cells(GrdTag_AccountPost).Value = item.SalesAccountName
                Else
                    ' When the header material-center box is visible, the header's vchData.MatCent
                    ' picks the account; otherwise the row's own MatCentCode is used. If no branch
                    ' matches, the cell keeps its previous account.
                    If (txtMatCent.Visible = True And InventryVchtype = ConfInventoryVij.EnumInventryVchtype.MatIssue) And _
                                    (ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatIssue = True And ConfInventoryVij.AccountingPureInventoryVch = True) Then
                        KpGridW1.Grid.Rows(iRow).Cells(GrdTag_AccountPost).Value = C_MS.GetPureAccMCAccFromConfig(item.MasterCode, item.UnderGrp, STypes.MasterCode, vchData.MatCent, ConfInventoryVij.TagStkAccWith, KpGridW1.Grid.Rows(iRow).Cells(GrdTag_IGSTPer).Value, 0, 0, InventryVchtype)
                    ElseIf (InventryVchtype = ConfInventoryVij.EnumInventryVchtype.MatIssue) And _
                             (ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatIssue = True And ConfInventoryVij.AccountingPureInventoryVch = True) Then
                        KpGridW1.Grid.Rows(iRow).Cells(GrdTag_AccountPost).Value = C_MS.GetPureAccMCAccFromConfig(item.MasterCode, item.UnderGrp, STypes.MasterCode, vchData.GridInfo(iRow).MatCentCode, ConfInventoryVij.TagStkAccWith, KpGridW1.Grid.Rows(iRow).Cells(GrdTag_IGSTPer).Value, 0, 0, InventryVchtype)
                    End If


                    ' Receipts and packing issues make the same header-versus-row choice, but they
                    ' depend on the receipt-side pure-inventory flag instead of the issue-side
                    ' one.
                    If (txtMatCent.Visible = True And (InventryVchtype = ConfInventoryVij.EnumInventryVchtype.MatRece Or InventryVchtype = ConfInventoryVij.EnumInventryVchtype.PackingIssue)) And _
                                    (ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatRece = True And ConfInventoryVij.AccountingPureInventoryVch = True) Then
                        KpGridW1.Grid.Rows(iRow).Cells(GrdTag_AccountPost).Value = C_MS.GetPureAccMCAccFromConfig(item.MasterCode, item.UnderGrp, STypes.MasterCode, vchData.MatCent, ConfInventoryVij.TagStkAccWith, KpGridW1.Grid.Rows(iRow).Cells(GrdTag_IGSTPer).Value, 0, 0, InventryVchtype)
                    ElseIf (InventryVchtype = ConfInventoryVij.EnumInventryVchtype.MatRece Or InventryVchtype = ConfInventoryVij.EnumInventryVchtype.PackingIssue) And _
                             (ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatRece = True And ConfInventoryVij.AccountingPureInventoryVch = True) Then
                        KpGridW1.Grid.Rows(iRow).Cells(GrdTag_AccountPost).Value = C_MS.GetPureAccMCAccFromConfig(item.MasterCode, item.UnderGrp, STypes.MasterCode, vchData.GridInfo(iRow).MatCentCode, ConfInventoryVij.TagStkAccWith, KpGridW1.Grid.Rows(iRow).Cells(GrdTag_IGSTPer).Value, 0, 0, InventryVchtype)
                    End If
                End If
            End With

            ' The grid index iRow is used as SrNo in tran2, so grid order and table serial numbers
            ' must line up. Single quotes in FormID are doubled to keep the SQL literal intact.
            tmpQry_vchdata = "UPDATE tran2 SET AccPostName = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(iRow).Cells(GrdTag_AccountPost).Value, 2, 0) _
                  & "  where SrNo = " & iRow & " and  FormID = '" & VB.Replace(FormID, "'", "''") & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            tmpQry_vchdata = "UPDATE tran2 SET AccPostTaxableNameCess = " & CellAccountCode(KpGridW1.Grid.Rows(iRow).Cells(GrdTag_CessAccPost).Value) _
            & " , AccPostTaxableNameACess = " & CellAccountCode(KpGridW1.Grid.Rows(iRow).Cells(GrdTag_ACessAccPost).Value) _
            & "   where SrNo = " & iRow & " and  FormID = '" & VB.Replace(FormID, "'", "''") & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

        Next
        'End of Outer loop
        '================================End GST Pur & Sales Accounts
    End Sub

    ''' <summary>
    ''' Val reads the leading number of the cell text and CLng converts it, so "45" gives 45, while
    ''' an empty or null cell gives 0.
    ''' </summary>
    Private Shared Function CellAccountCode(ByVal value As Object) As Long
        Return CLng(Val(Convert.ToString(value)))
    End Function

#End Region
End Class
