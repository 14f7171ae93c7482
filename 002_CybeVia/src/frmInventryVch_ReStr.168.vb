' Handles bill sundry and party-account behaviour for an inventory voucher form. ApplyTCS checks
' whether the chosen party crosses the TCS limit on a voucher of type 9 and asks the user. If the
' user agrees, it adds a TCS sundry row to the grid and renumbers the stored BSunInfo rows, keyed
' by FormID, to match. checkAutoCreate_Ref compares item quantities in tran2 against Vchitemref
' for the same FormID. The party key handler opens the account master dialog and reads its result
' back through the shared Master_F3 and Master_AltM values, which are cleared around each use.
Imports System.Data.OleDb

Imports System.Net.Mail

Imports System

Imports System.Data.SqlTypes

Imports System.Security.Cryptography

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    Private Sub ApplyTCS()
        Dim MasterAcc As GALRAZO.NewMasterService.udtMasterAcc
        ' The party is resolved from the text in txtParty, with master type 2, before its TCS
        ' flags are read.
        MasterAcc = C_NMS.LoadAccMaster(C_MS.MasterName2Code(txtParty.TextBox1.Text, 2))

        If MasterAcc.TDSTCSApplicable = True Then
            ' The prompt is only reached for voucher type 9, and only when the account has TCS
            ' switched on or a TCS206C value above zero.
            If (MasterAcc.TCSApplicable = True Or MasterAcc.TCS206C > 0) And InventryVchtype = 9 Then
                Dim CurrentAccBal As GALRAZO.MasterService.udtAccBalance
                CurrentAccBal = C_MS.GetAccountBal(MasterAcc.MasterCode, txtDateNepali.TextDateBefore, 0, tmpCurrencyCode, ModVchCode)
                ' In VB, And binds tighter than Or, so TCS206C >= 2 passes on its own, without
                ' EnableTCS. Otherwise the bill amount plus the negated net sale balance must
                ' reach the warning limit. For example, with a limit of 5,000,000, a bill of
                ' 200,000 and a balance of -4,900,000, the total is 200,000 + 4,900,000 =
                ' 5,100,000, so the prompt shows.
                If (MasterAcc.TCS206C >= 2) Or (ConfWarningVij.txtTCSWarninglimit <= (Val(lblAmt.Text) + (CurrentAccBal.NetSaleBalance * -1))) And ConfTDSTCSVij.EnableTCS Then
                    ' The scan stops at the first row with an empty first cell. If any filled
                    ' sundry row already has TCS nature, the method leaves without prompting.
                    For i As Integer = 0 To Me.KpGridW2.Grid.RowCount - 1
                        If Len(Me.KpGridW2.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                        Dim CurrentBSun As GALRAZO.MasterConfig.udtMasterBillSundry
                        CurrentBSun = GALRAZO.MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(Me.KpGridW2.Grid.Rows(i).Cells(Me.GrdTag_ItmName).Value, 9))
                        If CurrentBSun.Nature = BSNature_TCS Then Exit Sub
                    Next

                    ' YesNoClick is reset before the dialog so that only an explicit Yes, which
                    ' sets it to 1, leads to charging.
                    YesNoClick = 0
                    frmMsgYesNo.tmpYesNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                    frmMsgYesNo.lblTitle.Text = "TCS Not Charged !"
                    frmMsgYesNo.lblMsg.Text = "TCS is applicable for Party '" & txtParty.TextBox1.Text & "' and TCS has not been charged. Would you like to apply in now ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()

                    If YesNoClick = 1 Then

                        Dim Rs As New ADODB.Recordset
                        Dim Rs1 As New ADODB.Recordset
                        Dim Rs2 As New ADODB.Recordset
                        Dim LastSrno As Integer = 0
                        Dim LastSrnoRefer As Integer = 0
                        Dim MainSrno As Integer = 0
                        Dim Srno As Integer = 0
                        ' The highest stored Srno for this form decides where the new TCS row
                        ' goes. When no rows exist, Max returns null and row 0 is used.
                        Rs = C_EQ.RunTmpSqlQueryReturn("SELECT Max(Srno) as M FROM BSunInfo where  FormID = '" & FormID & "' ")
                        If IsDBNull(Rs.Fields("M").Value) Then LastSrno = 0 Else LastSrno = Rs.Fields("M").Value + 1
                        ' The row gets the bill sundry whose master code is 1408, and
                        ' UpdateBSunRowSetting then applies that row's settings.
                        Me.KpGridW2.Grid.Rows(LastSrno).Cells(Me.GrdTag_BSName).Value = C_MS.MasterCode2Name(1408)
                        UpdateBSunRowSetting(LastSrno, Me.GrdTag_BSName, True, True)
                        If LastSrno < LastSrnoRefer Then LastSrno = LastSrno + 1 Else LastSrno = LastSrnoRefer + 1
                        MainSrno = LastSrno

                        ' Row headers are renumbered from 1 so that the visible numbering follows
                        ' the inserted row.
                        For Each dr As DataGridViewRow In KpGridW2.Grid.Rows
                            dr.HeaderCell.Value = String.Format("{0}", dr.Index + 1)
                        Next


                        LastSrno = 0
                        ' Stored rows after MainSrno are read in Srno order. Each one is rewritten
                        ' with a consecutive SrNo starting at MainSrno, or at 0 when MainSrno is
                        ' 0, and drawn into the grid row with the same index, so the table and the
                        ' grid stay aligned.
                        Rs = C_EQ.RunTmpSqlQueryReturn("select * from BsunInfo where SrNo > " & MainSrno & " and FormID = '" & FormID & "'    order by srno")
                        If MainSrno > 0 Then LastSrno = MainSrno
                        While Rs.EOF = False
                            Rs1 = C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = " & LastSrno & " where  FormID = '" & FormID & "' and SrNo = " & Rs.Fields("SrNo").Value)
                            Me.KpGridW2.Grid.Rows(LastSrno).Cells(Me.GrdTag_BSName).Value = C_MS.MasterCode2Name(Rs.Fields("BSCode").Value)
                            Me.KpGridW2.Grid.Rows(LastSrno).Cells(Me.GrdTag_BSAtRate).Value = KPCurrencyFormat(Rs.Fields("Percentage").Value, 2)
                            Me.KpGridW2.Grid.Rows(LastSrno).Cells(Me.GrdTag_BSAmount).Value = KPCurrencyFormat(Rs.Fields("Amount").Value, 2, , False)
                            ' The BSPerRs code picks the unit suffix shown beside the rate. Any
                            ' other code leaves both the suffix and the rate blank.
                            If Rs.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                                Me.KpGridW2.Grid.Rows(LastSrno).Cells(Me.GrdTag_BSPerRs).Value = "%"
                            ElseIf Rs.Fields("BSPerRs").Value = BSFedAs_PerMainQty Then
                                Me.KpGridW2.Grid.Rows(LastSrno).Cells(Me.GrdTag_BSPerRs).Value = "/MU"
                            ElseIf Rs.Fields("BSPerRs").Value = BSFedAs_PerAltQty Then
                                Me.KpGridW2.Grid.Rows(LastSrno).Cells(Me.GrdTag_BSPerRs).Value = "/AU"
                            ElseIf Rs.Fields("BSPerRs").Value = BSFedAs_PerSubQty Then
                                Me.KpGridW2.Grid.Rows(LastSrno).Cells(Me.GrdTag_BSPerRs).Value = "/SU"
                            Else
                                Me.KpGridW2.Grid.Rows(LastSrno).Cells(Me.GrdTag_BSPerRs).Value = ""
                                Me.KpGridW2.Grid.Rows(LastSrno).Cells(Me.GrdTag_BSAtRate).Value = ""
                            End If
                            LastSrno = LastSrno + 1
                            Rs.MoveNext()
                        End While

                        ' The grid and the table are renumbered before MainSrno is passed on here.
                        recbillsun(MainSrno)

                        Exit Sub
                    End If

                End If
            End If
        End If
    End Sub

    Private Sub KpGridW2_Grid_CellValueChange(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles KpGridW2.Grid_CellValueChange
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


    ''' <summary>
    ''' The check only runs for voucher type 12; for any other type it returns False. It returns
    ''' True when the quantity still to be referenced is nonzero, or when the query finds no
    ''' matching rows and gives null. For example, with MainQty 10, FreeMU 2 and a referenced
    ''' quantity of 12, the result is 0, so it returns False.
    ''' </summary>
    Private Function checkAutoCreate_Ref(ByRef VchType As Long, ByRef ItemCode As Long) As Boolean
        Dim Flg As Boolean = False
        Dim Rs As New ADODB.Recordset
        If InventryVchtype = 12 Then
            Rs = C_EQ.RunTmpSqlQueryReturn("select sum(a.MainQty+a.FreeMU) - sum(b.MainQty) as mytotal from [tran2]  as a left join [Vchitemref] as b on a.itemcode=b.itemcode where a.FormID = '" & FormID & "' and b.FormID = '" & FormID & "' and a.ItemCode = " & ItemCode & " and b.ItemCode = " & ItemCode & "")
            If IsDBNull(Rs.Fields("mytotal").Value) Then
                Flg = True
            ElseIf Rs.Fields("mytotal").Value <> 0 Then
                Flg = True
            End If
        End If
        Return Flg
    End Function
    
    Private Sub txtParty2_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParty2.Text_KeyDown
        ' F3 or Alt+C adds a new account, but only if the user has Account_Add rights.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            ' Master_F3 is cleared first, so an empty value after the dialog means no account name
            ' came back and a stale name cannot be reused.
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            Me.txtParty2.ListBox1.Items.Clear()
            Me.txtParty2.ListBox1.Items.Add(Master_F3)
            Me.txtParty2.ListBox1.SelectedIndex = 0
            Me.txtParty2.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            ' A simulated Enter lets the control act on the new party as if the user had confirmed
            ' it.
            SendKeys.Send("{Enter}")
        End If

        ' Alt+M or Ctrl+M opens the account of the current party for editing, looked up by name as
        ' master type 2. The field is refreshed only when Master_AltM comes back non-empty.
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(Me.txtParty2.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            Me.txtParty2.ListBox1.Items.Clear()
            Me.txtParty2.ListBox1.Items.Add(Master_AltM)
            Me.txtParty2.ListBox1.SelectedIndex = 0
            Me.txtParty2.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

End Class
