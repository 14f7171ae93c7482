' Validation and event handling for an inventory voucher form, run against rows held under this
' form's FormID. GetMismatchWarning checks one item line against its parameter detail rows, its
' tran2 row and parameter stock balances, and returns True when the line must be held back. The
' party validation handler re-derives the voucher rectype, loads the chosen account, stops on
' blocked masters and copies the party code onto this form's job rows. The drag handlers move a
' control by the mouse delta, then record every control's position and save the settings.
Imports CybeVia.Transaction_Module
Imports CybeVia.MasterStuctures
Imports VB = Microsoft.VisualBasic
Imports CybeVia.NewGlobalConstant
Imports CybeVia.ConfigStructures
Imports GALRAZO
Imports GALRAZO.NewMasterService
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the item line should not be accepted and False otherwise. Parameter rows
    ''' use itemsrno = srno + 1 while tran2 uses srno itself, so srno 0 matches itemsrno 1 and the
    ''' messages show "Item Srno : 1". Each failing check shows its own dialog, and most of them
    ''' return at once, so only the first problem found is reported.
    ''' </summary>
    Public Function GetMismatchWarning(ItemMasterCode As Long, srno As Long) As Boolean
        GetMismatchWarning = False
        Dim rs As ADODB.Recordset
        Dim rs2 As ADODB.Recordset
        rs = New ADODB.Recordset
        rs2 = New ADODB.Recordset
        Dim ItemData As udtMasterItem = LoadItemInfo_Vch(ItemMasterCode, "", True, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
        Dim str As String
        Dim i As Double
        Dim j, k As Double
        ' With EnforceFullQty set, a line with no parameter rows is blocked outright. Otherwise
        ' the user is asked and may continue. In both cases the function returns here, so no later
        ' check runs for a line without parameter rows.
        If ConfInventoryVij.udtInvParameterDet.EnforceFullQty Then
            str = "Select * from VchItemParameterDetails as ip where " & _
            " FormID = '" & FormID & "' and ItemCode =" & ItemMasterCode & _
                  " and itemsrno=" & srno + 1 & " "
            rs = C_EQ.RunTmpSqlQueryReturn(str, 1)
            If rs.RecordCount <= 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Warning !"
                frmMsgOk.lblMsg.Text = "Parameter's Qty. Missing."
                frmMsgOk.ShowDialog(Me)
                GetMismatchWarning = True
                frmMsgOk.Dispose()
                Exit Function
            End If
        Else
            str = "Select * from VchItemParameterDetails as ip where " & _
            " FormID = '" & FormID & "' and ItemCode =" & ItemMasterCode & _
                  " and itemsrno=" & srno + 1 & " "
            rs = C_EQ.RunTmpSqlQueryReturn(str, 1)
            If rs.RecordCount <= 0 Then
                YesNoClick = False
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Warning !"
                frmMsgYesNo.lblMsg.Text = "Parameter's Qty. Missing. in Item Srno : " & srno + 1
                frmMsgYesNo.ShowDialog(Me)
                ' A False or 27 value in YesNoClick after the dialog closes flags the line. Any
                ' other answer lets it through.
                If YesNoClick = False Or YesNoClick = 27 Then
                    GetMismatchWarning = True
                Else
                    GetMismatchWarning = False
                End If
                frmMsgYesNo.Dispose()
                Exit Function
            End If
        End If

        ' Sums MainQty, AltQty and SubQty over every parameter row of this line and compares them
        ' with the line's own quantities in tran2. Each pair is formatted by KPCurrencyFormat with
        ' the same decimal setting before comparing, so the formatted values are compared rather
        ' than the raw doubles.
        If ItemData.ParameterDet Then

            ' This sum filters only on FormID and itemsrno.
            str = "Select sum(MainQty) as mq, sum(AltQty) as aq, sum(SubQty) as sq from VchItemParameterDetails as ip where " & _
                " FormID = '" & FormID & "' and itemsrno=" & srno + 1 & " "
            rs = C_EQ.RunTmpSqlQueryReturn(str, 1)
            ' Only a mismatch is flagged. If either query returns no row, the line passes this
            ' check.
            If rs.RecordCount > 0 Then
                i = rs.Fields("mq").Value
                j = rs.Fields("aq").Value
                k = rs.Fields("sq").Value

                str = "Select MainQty, AltQty, SubQty from tran2  where " & _
                    " FormID = '" & FormID & "' and srno=" & srno & " "
                rs2 = C_EQ.RunTmpSqlQueryReturn(str, 1)
                If rs2.RecordCount > 0 Then
                    If KPCurrencyFormat(i, ConfInventoryVij.QtyDecimal) <> KPCurrencyFormat(rs2.Fields("MainQty").Value, ConfInventoryVij.QtyDecimal) _
                        Or KPCurrencyFormat(j, ConfInventoryVij.AltQtyDecimal) <> KPCurrencyFormat(rs2.Fields("AltQty").Value, ConfInventoryVij.AltQtyDecimal) _
                        Or KPCurrencyFormat(k, ConfInventoryVij.SubUnitDecimal) <> KPCurrencyFormat(rs2.Fields("SubQty").Value, ConfInventoryVij.SubUnitDecimal) Then
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Warning !"
                        frmMsgOk.lblMsg.Text = "Parameter Quantity not match with Item Quantity at Item Srno : " & srno + 1
                        frmMsgOk.ShowDialog(Me)
                        GetMismatchWarning = True
                        frmMsgOk.Dispose()
                        Exit Function
                    End If
                End If
            End If
        End If

        ' The negative-stock checks apply only to these six voucher types. Within them, balance
        ' checks run only for type 9.
        If InventryVchtype = 9 Or InventryVchtype = 2 _
            Or InventryVchtype = 3 Or InventryVchtype = 10 _
            Or InventryVchtype = 11 Or InventryVchtype = 4 Then

            Dim udtItemMaster As MasterStuctures.udtMasterItemGrp
            udtItemMaster = LoadItemGrpMaster(C_MS.MasterCode2ParGrpCode(ItemMasterCode))


            ' ParamVchLevelNegStk selects the behaviour: 2 blocks a line whose parameter stock
            ' would go non-positive, and 1 (below) asks the user instead. Only the first row by
            ' bcn with mainqty above 1 is checked, not every parameter row.
            If InventryVchtype = 9 And ConfWarningVij.ParamVchLevelNegStk = 2 Then
                str = "Select top 1 bcn,*  from VchItemParameterDetails as ip where mainqty > 1 and " & _
                " FormID = '" & FormID & "' and ItemCode =" & ItemMasterCode & _
                      " and itemsrno=" & srno + 1 & " order by bcn"
                rs = C_EQ.RunTmpSqlQueryReturn(str, 1)
                If rs.RecordCount > 0 Then
                    Dim udtParameterStkBalance As MasterService.udtParameterStkBalance
                    ' The balance is looked up for that row's item, master, bin, the five
                    ' parameters and its bcn, as of the voucher date, with ModVchCode passed
                    ' alongside.
                    udtParameterStkBalance = C_MS.GetParameterStk_Balance(rs.Fields("ItemCode").Value, rs.Fields("MasterCode1").Value, _
                                            rs.Fields("BinCode").Value, vchData.VchDate, rs.Fields("Para1").Value, _
                                            rs.Fields("Para2").Value, rs.Fields("Para3").Value, rs.Fields("Para4").Value, _
                                            rs.Fields("Para5").Value, "", rs.Fields("bcn").Value, ModVchCode, "")

                    If udtParameterStkBalance.MainStkBalance <= 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Warning !"
                        frmMsgOk.lblMsg.Text = "Parameter's  is going Negative in Item Srno : " & srno + 1
                        frmMsgOk.ShowDialog(Me)
                        GetMismatchWarning = True
                        frmMsgOk.Dispose()
                        Exit Function
                    End If
                End If
            End If

            ' Same query and balance lookup as the level-2 check, but the user may choose to
            ' continue.
            If InventryVchtype = 9 And ConfWarningVij.ParamVchLevelNegStk = 1 Then
                str = "Select top 1 bcn,*  from VchItemParameterDetails as ip where mainqty > 1 and " & _
                " FormID = '" & FormID & "' and ItemCode =" & ItemMasterCode & _
                      " and itemsrno=" & srno + 1 & " order by bcn"
                rs = C_EQ.RunTmpSqlQueryReturn(str, 1)
                If rs.RecordCount > 0 Then
                    Dim udtParameterStkBalance As MasterService.udtParameterStkBalance
                    udtParameterStkBalance = C_MS.GetParameterStk_Balance(rs.Fields("ItemCode").Value, rs.Fields("MasterCode1").Value, _
                                            rs.Fields("BinCode").Value, vchData.VchDate, rs.Fields("Para1").Value, _
                                            rs.Fields("Para2").Value, rs.Fields("Para3").Value, rs.Fields("Para4").Value, _
                                            rs.Fields("Para5").Value, "", rs.Fields("bcn").Value, ModVchCode, "")

                    If udtParameterStkBalance.MainStkBalance <= 0 Then
                        YesNoClick = False
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Warning !"
                        frmMsgYesNo.lblMsg.Text = "Parameter's  is going Negative in Item Srno : " & srno + 1
                        frmMsgYesNo.ShowDialog(Me)
                        If YesNoClick = False Or YesNoClick = 27 Then
                            GetMismatchWarning = True
                        Else
                            GetMismatchWarning = False
                        End If
                        frmMsgOk.Dispose()
                        Exit Function
                    End If
                End If
            End If

        End If

        If InventryVchtype = 9 Or InventryVchtype = 2 _
            Or InventryVchtype = 3 Or InventryVchtype = 10 _
            Or InventryVchtype = 11 Or InventryVchtype = 4 Then


            Dim udtItemMaster As MasterStuctures.udtMasterItemGrp
            udtItemMaster = LoadItemGrpMaster(C_MS.MasterCode2ParGrpCode(ItemMasterCode))
            ' Runs only when both the item group and the inventory configuration enable barcodes.
            ' It reads bcn from the first row of this line. An empty bcn flags the line, but there
            ' is no Exit Function here, so the checks below still run and their own result stays
            ' True.
            If udtItemMaster.EnableBCN And ConfInventoryVij.udtInvParameterDet.MaintainBarcode Then
                str = "Select top 1 bcn  from VchItemParameterDetails as ip where " & _
                " FormID = '" & FormID & "' and ItemCode =" & ItemMasterCode & _
                      " and itemsrno=" & srno + 1 & " order by bcn"
                rs = C_EQ.RunTmpSqlQueryReturn(str, 1)
                If rs.Fields("bcn").Value = "" Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Warning !"
                    frmMsgOk.lblMsg.Text = "Parameter's BCN. Missing in Item Srno : " & srno + 1
                    frmMsgOk.ShowDialog(Me)
                    GetMismatchWarning = True
                    frmMsgOk.Dispose()
                End If
            End If


            ' Repeats the balance lookup for type 9 with barcodes on and any positive
            ' negative-stock level. It flags the line only when the row carries a non-empty bcn
            ' and its main balance is zero or below.
            If InventryVchtype = 9 And udtItemMaster.EnableBCN And ConfInventoryVij.udtInvParameterDet.MaintainBarcode And ConfWarningVij.ParamVchLevelNegStk > 0 Then
                str = "Select top 1 bcn,*  from VchItemParameterDetails as ip where mainqty > 1 and " & _
                " FormID = '" & FormID & "' and ItemCode =" & ItemMasterCode & _
                      " and itemsrno=" & srno + 1 & " order by bcn"
                rs = C_EQ.RunTmpSqlQueryReturn(str, 1)
                If rs.RecordCount > 0 Then
                    Dim udtParameterStkBalance As MasterService.udtParameterStkBalance
                    udtParameterStkBalance = C_MS.GetParameterStk_Balance(rs.Fields("ItemCode").Value, rs.Fields("MasterCode1").Value, _
                                            rs.Fields("BinCode").Value, vchData.VchDate, rs.Fields("Para1").Value, _
                                            rs.Fields("Para2").Value, rs.Fields("Para3").Value, rs.Fields("Para4").Value, _
                                            rs.Fields("Para5").Value, "", rs.Fields("bcn").Value, ModVchCode, "")


                    If Len(rs.Fields("bcn").Value) > 0 And udtParameterStkBalance.MainStkBalance <= 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Warning !"
                        frmMsgOk.lblMsg.Text = "Parameter's BCN. is going Negative in Item Srno : " & srno + 1
                        frmMsgOk.ShowDialog(Me)
                        GetMismatchWarning = True
                        frmMsgOk.Dispose()
                    End If
                End If
            End If

        End If


    End Function
    Private Sub lblRemark1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRemark1.Click
    End Sub
    Private Sub lblRemark1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblRemark1.MouseMove
    End Sub
    ''' <summary>
    ''' This handler has no Handles clause. The wired TextChanged handler is TextBox2_TextChanged_1.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Async Sub TextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
    End Sub
    Private Sub TextBox2_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
    End Sub
    ''' <summary>
    ''' Re-runs the party-dependent setup each time the party box validates. The tmpPartyValidate
    ''' flag skips all of it.
    ''' </summary>
    Private Sub txtParty_TextLostFocus_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.TextLostFocus_Validate
        If tmpPartyValidate Then Exit Sub

        '''''''''''''rectype

        Dim udt1 As ModeTypeRectype.udtRectypeID = ModeTypeRectype.GetVchRectypeID(InventryVchtype, txtMode.TextBox1.Text, txtType2.TextBox1.Text)
        ' The rectype and its adjustment ID depend on voucher type, mode and type, so they are
        ' refreshed here along with the party.
        vchData.Rectype = udt1.newRectypeID
        vchData.RectypeAdjustID = udt1.AdjRectypeID

        ' Resolves the typed party name to a master code, loads that account and keeps it in both
        ' Acc and AccParty.
        Acc = C_NMS.LoadAccMaster(C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0), 0)
        AccParty = Acc
        ' The block check, party list and job-row update run only when the form's Opacity is
        ' exactly 1.
        If Not Me.Opacity <> 1 Then
            ' A blocked party stops validation, returns focus to the party box and skips
            ' loadChanges and the settlement update below.
            If BlockMasterYesNo(Acc.MasterCode, InventryVchtype) = True Then
                txtParty.StopValidListAfterEnter = True
                YesNoClick = False
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Block Master"
                frmMsgOk.lblMsg.Text = Trim(txtParty.TextBox1.Text) & " Master is blocked .( " & _
                BlockMasterRemark(Acc.MasterCode, InventryVchtype) & " )"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtParty.StopValidListAfterEnter = True
                txtParty.Focus()
                Exit Sub
            End If
            PartyLst(Acc.MasterCode)
            ' Moves every VchJobDetails row of this form to the new party in MasterCode2.
            C_EQ.RunTmpSqlQueryExecute("update VchJobDetails set MasterCode2 = " & Acc.MasterCode & " where FormID = '" & Me.FormID & "' ", 1)
        End If

        loadChanges(HeaderParty_ChangeIndex)

        ' Settlement details take the party code even when the opacity branch above was skipped.
        MasterStuctures_DLL.udtVchSettlementDetail_DLL.AccountParty = Acc.MasterCode
    End Sub
    Private Sub txtJobDueDate2_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJobDueDate2.Text_GotFocus
    End Sub
    Private Sub txtNarration1_Load(sender As System.Object, e As System.EventArgs) Handles txtNarration1.Load

    End Sub
    ''' <summary>
    ''' Records where inside the control the mouse went down. whileDragging offsets the control by
    ''' the movement from that point.
    ''' </summary>
    Private Sub startDrag(ByVal sender As Object, ByVal e As MouseEventArgs)
        dragging = True
        startX = e.X
        startY = e.Y
    End Sub
    Private Sub whileDragging(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Uses late binding on sender, so any object with a Point-valued Location can be dragged.
        ' The control moves by the mouse delta and the form is redrawn.
        If dragging Then sender.Location = New Point(sender.Location.X + e.X - startX, sender.Location.Y + e.Y - startY) : Me.Refresh()

    End Sub

    ''' <summary>
    ''' Rebuilds ControlLocations from scratch with one "name!x!y" entry for each top-level control,
    ''' then saves My.Settings. Controls nested inside containers are not listed.
    ''' </summary>
    Private Sub endDrag(ByVal sender As Object, ByVal e As EventArgs)
        dragging = False
        ControlLocations.Clear()

        For Each c As Control In Me.Controls
            ControlLocations.Add(c.Name & "!" & c.Location.X & "!" & c.Location.Y)
        Next

        My.Settings.Save()
    End Sub
End Class
