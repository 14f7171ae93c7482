' Handles confirming an item cell in the stock-taking grid: it shows the item's stock balance and
' MRP, may show its group, and then, depending on series settings and the item's PickItemInfo
' value, opens a multi-line additional-field dialog or an item description dialog for that row.
' Additional-field entries are copied from vchData.GridInfo into the udtAddFieldMultiple_Details
' buffer before the dialog. When OK is pressed they are reloaded into the grid and written to the
' AddFldInfo table by InsertGridAddFeildChanges. Description values take a similar route through
' tmpUdtVchInfo. Every exit path ends by setting tmptestEnter_ProcessComplete and clearing
' WaitAsyncEnterResponse.
Imports GALRAZO.MasterService
Imports BarcodeLib
Imports System.Drawing.Imaging
Imports System.Linq

Partial Public Class frmPhysicalStkTaking
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on the grid's current row, which it stores in tmpR1. It relies on tmpC1 already
    ''' holding the column being left.
    ''' </summary>
    Private Sub GridColEnter_Item_WithoutEdit_Async()
        tmpR1 = Me.KpGridW1.Grid.CurrentRow.Index
        EnterkeyForDllProcess = False
        ' Lets pending window messages run before the service lookups and dialogs below.
        Application.DoEvents()
        Dim tmpItemudt1 As GALRAZO.NewMasterService.udtMasterItem
        Dim tmpStkBal As GALRAZO.MasterService.udtStkBalance

        ' Goes on only when the column is the item column and the item cell is not empty.
        ' Otherwise it jumps straight to TestExit, which only resets the two flags.
        If tmpC1 = GrdTag_Item And Len(Me.KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Item).Value) > 0 Then
            ' The returned item info supplies MaintainStk and PickItemInfo, which decide which
            ' dialogs open further down.
            tmpItemudt1 = GALRAZO.NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(tmpR1).ItemCode, "", True, vchData.Party, vchData.VchType, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
            ' The item name and the txtMC text are turned into codes with MasterName2Code before
            ' the balance is read for the voucher date.
            tmpStkBal = GlobalConstant.C_MS.GetStk_Balance(GlobalConstant.C_MS.MasterName2Code(Me.KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Item).Value, 6, 0), GlobalConstant.C_MS.MasterName2Code(txtMC.TextBox1.Text, 11, 0), vchData.VchDate, ModVchCode, 0, 0, False, 0)
            ' GetGridMRP is passed tmpR1 + 1, so grid row index 0 asks for row 1.
            Me.lblStk.Text = tmpStkBal.StkBalanceString & "  " & GetGridMRP(tmpR1 + 1)

            ' The label is made visible only when the item keeps stock and the inventory setting
            ' asks for the current balance.
            If tmpItemudt1.MaintainStk = True And GlobalConstant.ConfInventoryVij.ShowItemsCurrentBalanceVchEntry = True Then Me.lblStk.Visible = True

            Application.DoEvents()
            If VchSer.ShowItemGrp = True Then
                ' The group dialog opens only while the group column is hidden, so the group still
                ' reaches the user.
                If Me.KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemGrp).Visible = False Then
                    frmVchItemGrp.Label1.Text = GlobalConstant.C_MS.MasterCode2Name(Me.KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemGrp).Value)
                    frmVchItemGrp.ShowDialog(Me)
                    frmVchItemGrp.Dispose()
                End If
            End If
        Else
            GoTo TestExit
        End If
        'Testing End


        'Testing Start

        If (tmpItemudt1.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld = True And VchSer.udtMasterConfigAddFld.EnableMultiline = True And VchSer.udtMasterConfigAddFld.ShowInItmMaster = True) Or (VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld = True And VchSer.udtMasterConfigAddFld.EnableMultiline = True And VchSer.udtMasterConfigAddFld.ShowInItmMaster = False) Then
            CompInfo.EnterKey_NotValid = False

            ' The three branches share the first title and differ only in the second label.
            If tmpItemudt1.PickItemInfo = 0 Then
                frmAddFldMultiple.lblTitle.Text = "Item   " & Me.KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Item).Value
                frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
            ElseIf tmpItemudt1.PickItemInfo = 1 Then
                frmAddFldMultiple.lblTitle.Text = "Item   " & Me.KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Item).Value
                frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
            ElseIf tmpItemudt1.PickItemInfo = 2 Then
                frmAddFldMultiple.lblTitle.Text = "Item   " & Me.KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Item).Value
                frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
            End If

            frmAddFldMultiple.tmpItemGridSrno = Me.tmpR1
            frmAddFldMultiple.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld
            frmAddFldMultiple.tmpMaxDesChar = VchSer.ItemDesFldChar

            ' tmpNotReure is only ever set to True here, for PickItemInfo 2.
            If tmpItemudt1.PickItemInfo = 2 Then
                frmAddFldMultiple.tmpNotReure = True
            End If
            ' Clears the row's buffer first, so a shorter saved list cannot leave stale entries
            ' from an earlier edit of the same row.
            udtAddFieldMultiple_Details(tmpR1).Info = Nothing
            ' When the row has no saved entries, the buffer stays Nothing.
            If IsArray(vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info) = True Then
                For k As Integer = 0 To vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info.Length - 1
                    ' Grows the array by one slot on each pass, so three saved entries leave an
                    ' upper bound of 2.
                    ReDim Preserve udtAddFieldMultiple_Details(Me.tmpR1).Info(k)
                    udtAddFieldMultiple_Details(Me.tmpR1).Info(k).AddfldNumber1 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(k).AddfldNumber1
                    udtAddFieldMultiple_Details(Me.tmpR1).Info(k).AddfldNumber2 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(k).AddfldNumber2
                    udtAddFieldMultiple_Details(Me.tmpR1).Info(k).AddfldNumber3 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(k).AddfldNumber3
                    udtAddFieldMultiple_Details(Me.tmpR1).Info(k).CopyToResult = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(k).CopyToResult
                Next
            End If

            VchSer.udtMasterConfigAddFld.NoofAddFld = VchSer.udtMasterConfigAddFld.NoofAddFld
            frmAddFldMultiple.tmpSeries = Me.tmpSeriescode
            frmAddFldMultiple.ShowDialog(Me)
            ' Only on OK is the edited buffer loaded into the grid and then saved. Cancel just
            ' disposes the dialog.
            If frmAddFldMultiple.OKButtonClickYes = True Then
                frmAddFldMultiple.Dispose()

                Me.loadGridAddField(Me.tmpR1, 0)
                Call InsertGridAddFeildChanges(Me.tmpR1)
            Else
                frmAddFldMultiple.Dispose()
            End If

        End If

        'Testing End
        ReDim udtVchItemDesFld(20)


        ' Same shape as the additional-field test, but it uses the description config,
        ' ItmDescription and PickItemInfo 1.
        If (tmpItemudt1.PickItemInfo = 1 And VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription = True And VchSer.udtMasterConfigDesFld.ShowInItmMaster = True) Or (VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription = True And VchSer.udtMasterConfigDesFld.ShowInItmMaster = False) Then
            ' Stages the row's twenty description values in tmpUdtVchInfo, with Desc1 in
            ' ItemDesc(0) through Desc20 in ItemDesc(19).
            With tmpUdtVchInfo(tmpR1)
                .AddFld = vchData.GridInfo(tmpR1).AddFld
                .ItemDesc(0).DesciptionValue = vchData.GridInfo(tmpR1).Desc1
                .ItemDesc(1).DesciptionValue = vchData.GridInfo(tmpR1).Desc2
                .ItemDesc(2).DesciptionValue = vchData.GridInfo(tmpR1).Desc3
                .ItemDesc(3).DesciptionValue = vchData.GridInfo(tmpR1).Desc4
                .ItemDesc(4).DesciptionValue = vchData.GridInfo(tmpR1).Desc5
                .ItemDesc(5).DesciptionValue = vchData.GridInfo(tmpR1).Desc6
                .ItemDesc(6).DesciptionValue = vchData.GridInfo(tmpR1).Desc7
                .ItemDesc(7).DesciptionValue = vchData.GridInfo(tmpR1).Desc8
                .ItemDesc(8).DesciptionValue = vchData.GridInfo(tmpR1).Desc9
                .ItemDesc(9).DesciptionValue = vchData.GridInfo(tmpR1).Desc10
                .ItemDesc(10).DesciptionValue = vchData.GridInfo(tmpR1).Desc11
                .ItemDesc(11).DesciptionValue = vchData.GridInfo(tmpR1).Desc12
                .ItemDesc(12).DesciptionValue = vchData.GridInfo(tmpR1).Desc13
                .ItemDesc(13).DesciptionValue = vchData.GridInfo(tmpR1).Desc14
                .ItemDesc(14).DesciptionValue = vchData.GridInfo(tmpR1).Desc15
                .ItemDesc(15).DesciptionValue = vchData.GridInfo(tmpR1).Desc16
                .ItemDesc(16).DesciptionValue = vchData.GridInfo(tmpR1).Desc17
                .ItemDesc(17).DesciptionValue = vchData.GridInfo(tmpR1).Desc18
                .ItemDesc(18).DesciptionValue = vchData.GridInfo(tmpR1).Desc19
                .ItemDesc(19).DesciptionValue = vchData.GridInfo(tmpR1).Desc20

            End With

            CompInfo.EnterKey_NotValid = False
            frmVchItemDesc.lblTitle.Text = "Item Description of Item   " & Me.KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Item).Value
            frmVchItemDesc.tmpItemGridSrno = Me.tmpR1
            frmVchItemDesc.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld
            frmVchItemDesc.tmpMaxDesChar = VchSer.ItemDesFldChar
            If tmpItemudt1.PickItemInfo = 1 Then
                frmVchItemDesc.tmpNotReure = True
            End If
            If tmpItemudt1.PickItemInfo = 0 Then
                frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
            ElseIf tmpItemudt1.PickItemInfo = 1 Then
                frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
            ElseIf tmpItemudt1.PickItemInfo = 2 Then
                frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
            End If
            frmVchItemDesc.VchSer = VchSer
            frmVchItemDesc.ShowDialog(Me)
            ' Marked incomplete while the results are copied back. It is set again before
            ' returning.
            tmptestEnter_ProcessComplete = False

            frmVchItemDesc.Dispose()
            ' Values are copied back from tmpUdtVchInfo however the dialog was closed, and then
            ' UpdateRowSetting refreshes the row.
            vchData.GridInfo(tmpR1).Desc1 = tmpUdtVchInfo(tmpR1).ItemDesc(0).DesciptionValue
            vchData.GridInfo(tmpR1).Desc2 = tmpUdtVchInfo(tmpR1).ItemDesc(1).DesciptionValue
            vchData.GridInfo(tmpR1).Desc3 = tmpUdtVchInfo(tmpR1).ItemDesc(2).DesciptionValue
            vchData.GridInfo(tmpR1).Desc4 = tmpUdtVchInfo(tmpR1).ItemDesc(3).DesciptionValue
            vchData.GridInfo(tmpR1).Desc5 = tmpUdtVchInfo(tmpR1).ItemDesc(4).DesciptionValue
            vchData.GridInfo(tmpR1).Desc6 = tmpUdtVchInfo(tmpR1).ItemDesc(5).DesciptionValue
            vchData.GridInfo(tmpR1).Desc7 = tmpUdtVchInfo(tmpR1).ItemDesc(6).DesciptionValue
            vchData.GridInfo(tmpR1).Desc8 = tmpUdtVchInfo(tmpR1).ItemDesc(7).DesciptionValue
            vchData.GridInfo(tmpR1).Desc9 = tmpUdtVchInfo(tmpR1).ItemDesc(8).DesciptionValue
            vchData.GridInfo(tmpR1).Desc10 = tmpUdtVchInfo(tmpR1).ItemDesc(9).DesciptionValue
            vchData.GridInfo(tmpR1).Desc11 = tmpUdtVchInfo(tmpR1).ItemDesc(10).DesciptionValue
            vchData.GridInfo(tmpR1).Desc12 = tmpUdtVchInfo(tmpR1).ItemDesc(11).DesciptionValue
            vchData.GridInfo(tmpR1).Desc13 = tmpUdtVchInfo(tmpR1).ItemDesc(12).DesciptionValue
            vchData.GridInfo(tmpR1).Desc14 = tmpUdtVchInfo(tmpR1).ItemDesc(13).DesciptionValue
            vchData.GridInfo(tmpR1).Desc15 = tmpUdtVchInfo(tmpR1).ItemDesc(14).DesciptionValue
            vchData.GridInfo(tmpR1).Desc16 = tmpUdtVchInfo(tmpR1).ItemDesc(15).DesciptionValue
            vchData.GridInfo(tmpR1).Desc17 = tmpUdtVchInfo(tmpR1).ItemDesc(16).DesciptionValue
            vchData.GridInfo(tmpR1).Desc18 = tmpUdtVchInfo(tmpR1).ItemDesc(17).DesciptionValue
            vchData.GridInfo(tmpR1).Desc19 = tmpUdtVchInfo(tmpR1).ItemDesc(18).DesciptionValue
            vchData.GridInfo(tmpR1).Desc20 = tmpUdtVchInfo(tmpR1).ItemDesc(19).DesciptionValue

            UpdateRowSetting(tmpR1, 0, 0)
        End If

        ' Normal flow also runs on through TestExit, so the flags are reset on both paths.
        tmptestEnter_ProcessComplete = True
TestExit:

        tmptestEnter_ProcessComplete = True
        ' Cleared on every exit, including the early jump when the cell is not the item.
        WaitAsyncEnterResponse = False
    End Sub

    ''' <summary>
    ''' Replaces the stored additional-field records of one grid row with the contents of
    ''' udtAddFieldMultiple_Details for that row.
    ''' </summary>
    Private Sub InsertGridAddFeildChanges(ByVal GridRowIndex As Integer)

        ' A runtime error jumps to the end, so a failure partway through the loop keeps the
        ' inserts already made.
        On Error GoTo TestExit
        Dim rsBranches As ADODB.Recordset

        ' An empty item cell leaves the table untouched: nothing is deleted or inserted.
        If Len(Me.KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Item).Value) = 0 Then Exit Sub
        Dim cClsid As New Guid("00000535-0000-0010-8000-00AA006D2EA4")
        rsBranches = New ADODB.Recordset
        ' Deletes the row's old records for this FormID first, so saving again replaces entries
        ' instead of adding duplicates. Single quotes in FormID are doubled to keep the SQL
        ' literal intact.
        rsBranches = C_EQ.RunTmpSqlQueryExecute("delete from  AddFldInfo  where  FormID = '" & Replace(Me.FormID, "'", "''") & "' and  GridRowIndex = " & GridRowIndex, 1)

        ' With no buffered entries, the delete alone takes effect and the row ends up with no
        ' records.
        If IsArray(udtAddFieldMultiple_Details(GridRowIndex).Info) = True Then
            For k As Integer = 0 To UBound(udtAddFieldMultiple_Details(GridRowIndex).Info)
                ' Inserts values by position: FormID, 0, row index, a 1-based sequence (entry k =
                ' 0 is stored as 1), the three field values with quotes doubled, and CopyToResult.
                rsBranches = C_EQ.RunTmpSqlQueryExecute("Insert into  AddFldInfo VALUES ('" & Replace(Me.FormID, "'", "''") & "',0," & GridRowIndex & "," & k + 1 & ",'" & Replace(udtAddFieldMultiple_Details(GridRowIndex).Info(k).AddfldNumber1, "'", "''") & "','" & Replace(udtAddFieldMultiple_Details(GridRowIndex).Info(k).AddfldNumber2, "'", "''") & "','" & Replace(udtAddFieldMultiple_Details(GridRowIndex).Info(k).AddfldNumber3, "'", "''") & "','" & udtAddFieldMultiple_Details(GridRowIndex).Info(k).CopyToResult & "') ", 1)
            Next
        End If

TestExit:
    End Sub


End Class
