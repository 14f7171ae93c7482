' Adds tax collected at source to an inventory voucher when the party qualifies, and handles a few
' grid and party-field events of the same form. ApplyTCS reads the party's account master and
' checks the sale against a warning limit. It then scans the bill sundry grid for an existing TCS
' line and, after a Yes answer, inserts the TCS sundry, renumbers the BSunInfo rows that follow it
' and rewrites those grid rows. checkAutoCreate_Ref compares item quantities in tran2 with those
' already referenced in Vchitemref for the current FormID. The party key handler opens the account
' master dialog to add or modify, and reads its result back from the shared Master_F3 and
' Master_AltM values.
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    '-- Grid Start ====================================================
    '-- Grid End ======================================================

    Private Sub ApplyTCS()
        Dim tmpNMS As GALRAZO.NewMasterService = C_NMS
        Dim tmpMS As GALRAZO.MasterService = C_MS

        Dim PartyCode As Long
        ' The party name typed in the field is turned into a master code (type 2) and its full
        ' account record is loaded; every later check reads this record.
        Dim PartyDetails_Rcd As GALRAZO.NewMasterService.udtMasterAcc = tmpNMS.LoadAccMaster(tmpMS.MasterName2Code(txtParty.TextBox1.Text, 2, PartyCode), 0)


        ' Runs only for voucher type 9, and only when the party has TDS/TCS enabled together with
        ' either the TCS flag or a TCS206C value above zero.
        If PartyDetails_Rcd.TDSTCSApplicable = True And (PartyDetails_Rcd.TCSApplicable = True Or PartyDetails_Rcd.TCS206C > 0) And InventryVchtype = 9 Then
            ' The balance is taken as of the day before the voucher date, in the current currency,
            ' so NetSaleBalance covers earlier sales only.
            Dim tmpMAB As GALRAZO.MasterService.udtAccBalance = GlobalConstant.C_MS.GetAccountBal(PartyDetails_Rcd.MasterCode, txtDateNepali.TextDateBefore, 0, GlobalConstant.tmpCurrencyCode, ModVchCode, Date.MinValue, "FY1")

            ' And binds tighter than Or, so the routine goes on when TCS206C is below 2, or when
            ' the limit is reached and TCS is enabled. Example: limit 5,000,000, amount 200,000
            ' and NetSaleBalance -4,900,000 give 200,000 + 4,900,000 = 5,100,000, which reaches
            ' the limit.
            If Not (PartyDetails_Rcd.TCS206C < 2 Or GlobalConstant.ConfWarningVij.txtTCSWarninglimit <= CDbl(lblAmt.Text) + (tmpMAB.NetSaleBalance * -1) And GlobalConstant.ConfTDSTCSVij.EnableTCS) Then
                Exit Sub
            End If

            Dim ilp As Integer

            Dim TCSBSCode As Long
            ' Rows are checked in order up to the first one whose first cell is empty, and each
            ' name is resolved as a bill sundry master (type 9).
            For ilp = 0 To KpGridW2.Grid.RowCount - 1
                If Len(KpGridW2.Grid.Rows(ilp).Cells(0).Value) = 0 Then
                    Exit For
                End If
                ' Reset on every row so each lookup starts from zero.
                TCSBSCode = 0
                Dim tmpBSD As GALRAZO.MasterConfig.udtMasterBillSundry = GALRAZO.MasterConfig.LoadBSundryMaster(tmpMS.MasterName2Code(KpGridW2.Grid.Rows(ilp).Cells(GrdTag_ItmName).Value, 9, TCSBSCode))
                If tmpBSD.Nature = BSNature_TCS Then
                    Exit Sub  ' exit always if tcs already added in entry
                End If
            Next

            ' ask user if tcs is not applied in entry
            YesNoClick = 0
            ' YesNoClick is shared with the dialog; it is cleared first and read after the dialog
            ' closes, where 1 means Yes.
            frmMsgYesNo.tmpYesNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.Question
            frmMsgYesNo.lblTitle.Text = "TCS Not Charged !"
            frmMsgYesNo.lblMsg.Text = "TCS is applicable for Party '" & txtParty.TextBox1.Text & "' and TCS has not been charged. Would you like to apply in now ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Dim rs As New ADODB.Recordset
                Dim rs2 As New ADODB.Recordset
                Dim rsT As New ADODB.Recordset
                Dim ilp2 As Integer
                Dim ok As Integer
                Dim irs As Integer
                Dim itp As Integer

                ilp2 = 0
                ok = 0
                irs = 0
                itp = 0


                ' Max(Srno) is NULL when no sundry rows exist for this FormID, which gives slot 0;
                ' otherwise the TCS line goes one past the highest serial, so a Max of 2 gives row
                ' 3.
                rs = C_EQ.RunTmpSqlQueryReturn("SELECT Max(Srno) as M FROM BSunInfo where  FormID = '" & Replace(FormID, "'", "''") & "' ", 1)
                If IsDBNull(rs.Fields("M").Value) = True Then
                    ilp2 = 0
                Else
                    ilp2 = rs.Fields("M").Value + 1
                End If

                ' The fixed master code is turned into its name and written into the chosen grid
                ' row, then that row's settings are applied.
                KpGridW2.Grid.Rows(ilp2).Cells(GrdTag_BSName).Value = GlobalConstant.C_MS.MasterCode2Name(1408)
                UpdateBSunRowSetting(ilp2, GrdTag_BSName, True)

                If ilp2 < ok Then
                    ilp2 = ilp2 + 1
                Else
                    ilp2 = ok + 1
                End If

                ' itp marks where renumbering starts, and the final recbillsun call also starts
                ' from it.
                itp = ilp2

                Dim itemcount As DataGridViewRow
                For Each itemcount In KpGridW2.Grid.Rows
                    ' Row headers show 1-based numbers, so grid row 0 reads 1.
                    itemcount.HeaderCell.Value = String.Format("{0}", itemcount.Index + 1)
                Next

                ilp2 = 0

                ' Sundry rows with a serial above itp are read in serial order and renumbered one
                ' by one from itp, which keeps the table serials and the grid rows in step.
                rs2 = C_EQ.RunTmpSqlQueryReturn("select * from BsunInfo where SrNo > " & itp & " and FormID = '" & Replace(FormID, "'", "''") & "'    order by srno", 1)
                If itp > 0 Then ilp2 = itp

                While rs2.EOF = False
                    C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = " & CStr(ilp2) & " where  FormID = '" & Replace(FormID, "'", "''") & "' and SrNo = " & rs2.Fields("SrNo").Value, 1)
                    KpGridW2.Grid.Rows(ilp2).Cells(GrdTag_BSName).Value = GlobalConstant.C_MS.MasterCode2Name(rs2.Fields("BSCode").Value)
                    KpGridW2.Grid.Rows(ilp2).Cells(GrdTag_BSAtRate).Value = GlobalConstant.KPCurrencyFormat(rs2.Fields("Percentage").Value, 2)
                    KpGridW2.Grid.Rows(ilp2).Cells(GrdTag_BSAmount).Value = GlobalConstant.KPCurrencyFormat(rs2.Fields("Amount").Value, 2)

                    ' The BSPerRs code picks the unit label shown next to the rate; any other code
                    ' clears both the label cell and the rate cell.
                    If rs2.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                        KpGridW2.Grid.Rows(ilp2).Cells(GrdTag_BSPerRs).Value = "%"
                    ElseIf rs2.Fields("BSPerRs").Value = BSFedAs_PerMainQty Then
                        KpGridW2.Grid.Rows(ilp2).Cells(GrdTag_BSPerRs).Value = "/MU"
                    ElseIf rs2.Fields("BSPerRs").Value = BSFedAs_PerAltQty Then
                        KpGridW2.Grid.Rows(ilp2).Cells(GrdTag_BSPerRs).Value = "/AU"
                    ElseIf rs2.Fields("BSPerRs").Value = BSFedAs_PerSubQty Then
                        KpGridW2.Grid.Rows(ilp2).Cells(GrdTag_BSPerRs).Value = "/SU"
                    Else
                        KpGridW2.Grid.Rows(ilp2).Cells(GrdTag_BSPerRs).Value = ""
                        KpGridW2.Grid.Rows(ilp2).Cells(GrdTag_BSAtRate).Value = ""

                    End If

                    ilp2 = ilp2 + 1
                    rs2.MoveNext()
                End While

                ' Called only after the table and the grid agree, so it sees the renumbered rows.
                recbillsun(itp, 0)

            End If



        End If
    End Sub

    Private Sub KpGridW2_Grid_CellValueChange(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles KpGridW2.Grid_CellValueChange

        If e.ColumnIndex = GrdTag_BSAmount And e.RowIndex = 0 Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_BSAmount Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_BSName Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_BSAtRate Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_BSCalculateOn Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = RecIssStk_AdjustHeadPost Then
            GrdTag_SubQty = GrdTag_SubQty
        End If
    End Sub

    Private Function checkAutoCreate_Ref(ByRef VchType As Long, ByRef ItemCode As Long) As Boolean
        checkAutoCreate_Ref = False
        Dim TmpRS As New ADODB.Recordset
        ' Only the voucher types that make their own references (AutoRefOption) are checked; every other type returns False.
        If AutoRefOption() Then
            ' The WHERE filters on b keep only matched rows, and each tran2 row pairs with each
            ' matching reference row. Example: one tran2 row of 10 plus 2 free against one
            ' reference of 12 gives 0 and False; a reference of 5 gives 7 and True.
            TmpRS = C_EQ.RunTmpSqlQueryReturn("select sum(a.MainQty+a.FreeMU) - sum(b.MainQty) as mytotal from [tran2]  as a left join [Vchitemref] as b on a.itemcode=b.itemcode where a.FormID = '" & Replace(FormID, "'", "''") & "' and b.FormID = '" & Replace(FormID, "'", "''") & "' and a.ItemCode = " & ItemCode & " and b.ItemCode = " & ItemCode & "", 1)
            ' A NULL total, as when the item has no reference rows, also returns True.
            If IsDBNull(TmpRS.Fields("mytotal").Value) = True Then
                checkAutoCreate_Ref = True
            Else
                If TmpRS.Fields("mytotal").Value <> 0 Then
                    checkAutoCreate_Ref = True
                End If
            End If
        End If
    End Function

    Private Sub txtParty2_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtParty2.Text_KeyDown
        ' F3 or Alt+C opens the add dialog, but only when the user has account-add rights.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then 'F3
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then
                Exit Sub
            End If
            frmAccount.Master_F3New = True
            ' Master_F3 is cleared before the dialog and read after it; an empty value means
            ' nothing was saved, so the field is left as it was.
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ' The new account becomes the only list entry and is selected, then the globals are
            ' cleared and Enter is sent to move on as if it had been chosen by hand.
            txtParty2.ListBox1.Items.Clear()
            txtParty2.ListBox1.Items.Add(Master_F3)
            txtParty2.ListBox1.SelectedIndex = 0
            txtParty2.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            SendKeys.Send("{Enter}")
        End If
        ' And binds tighter than Or, so this matches Alt+M or Ctrl+M, and it needs modify rights.
        If e.Alt = True And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The account currently named in the field is opened by its master code.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtParty2.TextBox1.Text, 2, 0)

            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' Master_AltM holds the name after the dialog closes; when it is empty the field is
            ' left unchanged.
            If Master_AltM = "" Then
                Exit Sub
            End If
            txtParty2.ListBox1.Items.Clear()
            txtParty2.ListBox1.Items.Add(Master_AltM)
            txtParty2.ListBox1.SelectedIndex = 0
            txtParty2.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

End Class
