' Keeps a voucher form's item grid in step with its side panels and a per-row extra-field table.
' InsertModifyGridAddFeildChanges rewrites one grid row's AddFldInfo entries from vchData by
' deleting them and inserting them again. PartyLst and ItemLst fill the two side list views from
' the seriessideways captions for tmpSeriescode, with each value resolved by
' C_MissInfo.LoadMissInfo; ItemLst also puts the stock balance in lblStk. Grid focus and
' cell-leave events hide the lookup popups, and cell-leave calls ItemLst only when the row's item
' code differs from vchData.SideWay_Itemcode, which ItemLst itself records.
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.MasterService

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces the stored extra fields for one grid row: every AddFldInfo row matching FormID and
    ''' GridRowIndex is deleted, then one row is inserted per Info entry, numbered from 1. For
    ''' example, three Info entries for row 4 are stored under GridRowIndex 4 with sequence values
    ''' 1, 2 and 3.
    ''' </summary>
    Private Sub InsertModifyGridAddFeildChanges(ByVal GridRowIndex As Integer)
        ' Any runtime error jumps to the label at the end, so a failed delete or insert ends the
        ' method with no message and no rethrow.
        On Error GoTo lbllblGridWAddFeildChanges

        ' A row with an empty item name is skipped entirely, so its earlier AddFldInfo entries are
        ' not deleted.
        If Len(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value) = 0 Then Exit Sub

        Dim aRs As New ADODB.Recordset

        Dim iLoop As Integer, loopto As Integer

        ' The delete runs even when the insert step is skipped, so a row with no Info array, or
        ' with AddFld off for the series, ends with no stored entries.
        aRs = C_EQ.RunTmpSqlQueryExecute("delete from  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridRowIndex = " & GridRowIndex, 1)

        ' IsArray guards against an Info array that was never dimensioned.
        If IsArray(vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info) And VchSer.AddFld Then

            For iLoop = 0 To UBound(vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info) Step 1

                ' Columns are written by position: FormID, a literal 0, the grid row, the 1-based
                ' sequence and the three AddfldNumber values with single quotes doubled, then
                ' CopyToResult without escaping.
                aRs = C_EQ.RunTmpSqlQueryExecute("Insert into  AddFldInfo VALUES ('" & Replace(FormID, "'", "''") & "',0," & GridRowIndex & "," & iLoop + 1 & ",'" & Replace(vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(iLoop).AddfldNumber1, "'", "''") & "','" & Replace(vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(iLoop).AddfldNumber2, "'", "''") & "','" & Replace(vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(iLoop).AddfldNumber3, "'", "''") & "','" & vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(iLoop).CopyToResult & "') ", 1)

            Next

        End If

Exit Sub
lbllblGridWAddFeildChanges:
End Sub

    Private Sub txtParty_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub PartyLst(ByVal mastercode As Long)
        ' Returns before the list is cleared, so while the party side display is off, ListParty
        ' keeps whatever it last showed.
        If VchSer.ShowSideWayParty = False Then Exit Sub

        ListParty.Items.Clear()
        ListParty.Columns.Clear()
        ListParty.Refresh()
        ListParty.Columns.Add("Particular", 100, HorizontalAlignment.Left)
        ListParty.Columns.Add("Value", 400, HorizontalAlignment.Left)
        ListParty.View = View.Details
        ListParty.GridLines = True
        ListParty.FullRowSelect = True
        ' The array has indices 0 to 2, but only the first two are filled, one for each of the two
        ' columns.
        Dim particular(2) As String
        Dim Prtyitem As ListViewItem
        ' The test holds for any non-negative code, so code 0 still lists the captions, and a
        ' negative code goes straight to the purchase lines.
        If mastercode > 0 Or mastercode = 0 Then
            Dim aRsSide As ADODB.Recordset
            Dim sqlqrysrch As String
            Dim tmpoptional As String = ""
            Dim Particularstr As String = ""
            sqlqrysrch = "select particular,caption from seriessideways where code=" & tmpSeriescode & " and sidewaytype=1 order by srno "
            aRsSide = New ADODB.Recordset
            aRsSide = C_EQ.RunSqlQueryReturn(sqlqrysrch, 1)

            Do While aRsSide.EOF = False
                particular(0) = ""
                particular(1) = ""
                particular(0) = aRsSide.Fields("caption").Value
                ' The party code is passed with the item code and the centre both set to 0,
                ' together with the voucher code, the series and the date text converted by
                ' SetDateString_2_QryDDMM.
                particular(1) = C_MissInfo.LoadMissInfo(aRsSide.Fields("particular").Value, mastercode, 0, 0, ModVchCode, tmpSeriescode, GlobalConstant.SetDateString_2_QryDDMM(txtDateNepali.TextBox1.Text), "")
                Prtyitem = New ListViewItem(particular)
                Prtyitem.Tag = ModVchCode
                ListParty.Items.Add(Prtyitem)
                aRsSide.MoveNext()
            Loop
        End If
        ' For voucher types 10 and 3, three lines from the purchase details follow the series
        ' captions.
        If InventryVchtype = 10 Or InventryVchtype = 3 Then
            particular(0) = "Original Bill No."
            particular(1) = vchData.udtPurchaseVch_Det.PurVchNo
            Prtyitem = New ListViewItem(particular)
            ListParty.Items.Add(Prtyitem)
            particular(0) = "Original Bill Date"
            particular(1) = Format(vchData.udtPurchaseVch_Det.PurVchDate, "dd-MM-yyyy")
            Prtyitem = New ListViewItem(particular)
            ListParty.Items.Add(Prtyitem)

            particular(0) = "Original Bill Amt"
            ' Shows the taxable amount through KPCurrencyFormat with 2 decimals.
            particular(1) = KPCurrencyFormat(vchData.udtPurchaseVch_Det.VchTaxableAmt, 2)
            Prtyitem = New ListViewItem(particular)
            ListParty.Items.Add(Prtyitem)

        End If
    End Sub
    ''' <summary>
    ''' Chooses the stock centre from the header (vchData.MatCent) when txtMatCent is visible,
    ''' otherwise from the current grid row. Types 31, 40, 41 and 5 also pass True and a party code
    ''' to GetStk_Balance, while the other types pass False and 0.
    ''' </summary>
    Private Sub ItemLst(ByVal mastercode As Long)
        Dim StkMatCent As Double
        If VchSer.ShowSideWayItem = False Then Exit Sub
        ' A zero item code returns before lblStk, SideWay_Itemcode or ListItem are changed.
        If mastercode = 0 Then Exit Sub

        Dim ItmStkBal As GALRAZO.MasterService.udtStkBalance

        If InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Then
            If txtMatCent.TextBox1.Visible = True Then
                ItmStkBal = C_MS.GetStk_Balance(mastercode, vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, True, vchData.Party)
                StkMatCent = vchData.MatCent
            Else
                ' Both the centre and the party come from the current row's GridInfo entry, so a
                ' current grid row is needed here.
                ItmStkBal = C_MS.GetStk_Balance(mastercode, vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode, vchData.VchDate, ModVchCode, 0, 0, True, vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).PartyCode)
                StkMatCent = vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode
            End If
        ElseIf InventryVchtype = 6 Then
            If txtMatCent.TextBox1.Visible = True Then
                ' Here the header centre is passed as the second argument.
                ' StkMatCent is not set on this path and stays 0 for LoadMissInfo.
                ItmStkBal = C_MS.GetStk_Balance(mastercode, vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, False, 0)
            Else
                ItmStkBal = C_MS.GetStk_Balance(mastercode, vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode, vchData.VchDate, ModVchCode, 0, 0, False, 0)
            End If
        Else
            If txtMatCent.TextBox1.Visible = True Then
                ItmStkBal = C_MS.GetStk_Balance(mastercode, vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, False, 0)
                StkMatCent = vchData.MatCent
            Else
                ItmStkBal = C_MS.GetStk_Balance(mastercode, vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode, vchData.VchDate, ModVchCode, 0, 0, False, 0)
                StkMatCent = vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode
            End If
        End If

        If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True Then
            ' GetGridMRP is given the 1-based row number, hence Index + 1.
            lblStk.Text = ItmStkBal.StkBalanceString & "  " & GlobalConstant.GetGridMRP(KpGridW1.Grid.CurrentRow.Index + 1)
        Else
            lblStk.Text = ItmStkBal.StkBalanceString & "  "
        End If

        ' Records the item now shown, so the cell-leave handler can skip reloading it.
        vchData.SideWay_Itemcode = mastercode

        ListItem.Items.Clear()
        ListItem.Columns.Clear()
        ListItem.Refresh()
        ListItem.Columns.Add("Particular", 100, HorizontalAlignment.Left)
        ListItem.Columns.Add("Value", 400, HorizontalAlignment.Left)
        ListItem.View = View.Details
        ListItem.GridLines = True
        ListItem.FullRowSelect = True
        Dim particular(2) As String
        Dim itmitem As ListViewItem
        Dim aRsSide As ADODB.Recordset
        Dim sqlqrysrch As String
        Dim tmpoptional As String = ""
        Dim Particularstr As String = ""

        sqlqrysrch = "select particular,caption from seriessideways where code=" & tmpSeriescode & " and sidewaytype=2 order by srno "
        aRsSide = New ADODB.Recordset
        aRsSide = C_EQ.RunSqlQueryReturn(sqlqrysrch, 1)

        Do While aRsSide.EOF = False

            particular(0) = ""
            particular(1) = ""
            particular(0) = aRsSide.Fields("caption").Value
            ' Unlike PartyLst, this passes the header party, the item code, the centre chosen
            ' above and the current row's BCN cell value.
            particular(1) = C_MissInfo.LoadMissInfo(aRsSide.Fields("particular").Value, vchData.Party, mastercode, CLng(StkMatCent), ModVchCode, tmpSeriescode, GlobalConstant.SetDateString_2_QryDDMM(txtDateNepali.TextBox1.Text), KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value)
            itmitem = New ListViewItem(particular)
            itmitem.Tag = ModVchCode
            ListItem.Items.Add(itmitem)
            aRsSide.MoveNext()

        Loop


    End Sub
    Private Sub KpGridW1_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles KpGridW1.GiveFeedback

    End Sub

    Private Sub KpGridW1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.GotFocus

    End Sub

    ''' <summary>
    ''' Hides the lookup popups whenever a grid cell gets focus.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ListMaster.Visible = False
        txtNumber.Visible = False
        ListMC.Visible = False
        txtItemSerialNo.Visible = False
        ListMasters.Visible = False
    End Sub

    Private Sub KpGridW1_RowCol_CellLeave(sender As Object, e As EventArgs) Handles KpGridW1.RowCol_CellLeave
        ' Both guards are needed because the lines below index GridInfo and the grid by the
        ' current row.
        If Not IsArray(vchData.GridInfo) Then Exit Sub
        If IsNothing(KpGridW1.Grid.CurrentCell) Then Exit Sub
        Dim lastTab As Integer = 0
        ListMaster.Visible = False
        ListMC.Visible = False
        txtItemSerialNo.Visible = False
        If Me.TabControl1.Visible = True Then
            ' Looks for the tab captioned Item Details; if no tab has that caption, lastTab stays
            ' 0 and this loop never calls SideWaysSetting.
            For i = 0 To TabControl1.TabCount - 1
                If TabControl1.TabPages.Item(i).Text = "Item Details" Then
                    lastTab = i
                    SideWaysSetting(lastTab, KpGridW1)
                    Exit For
                End If
            Next
            ' Reloads only when the row's item code is positive and differs from the item last
            ' shown. For example, leaving cells within a row holding item 25 finds
            ' SideWay_Itemcode already at 25, so nothing is reloaded.
            If vchData.SideWay_Itemcode <> Val(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode) And Val(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode) > 0 Then
                SideWaysSetting(lastTab, KpGridW1)
                ItemLst(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode)
            End If
        End If
        ' Clears WaitAsyncEnterResponse only while the grid control itself is the form's active
        ' control.
        If Me.ActiveControl.Name = "KpGridW1" Then WaitAsyncEnterResponse = False
    End Sub

End Class
