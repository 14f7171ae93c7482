' Handles the event wiring of an inventory voucher form. It fills the main item grid after an F4
' pick, copies the dual-date box into the job due date, and checks the voucher number against the
' series' numbering and duplicate rules. It also keeps the material-centre boxes and vchData.Party
' in step and opens the material-centre master for add or modify. Dialogs talk back only through
' shared fields such as YesNoClick, Master_F3 and Master_AltM, which are read after ShowDialog
' returns. A failed check sets EnterKey_NotValid and puts focus back on the field.
Imports System.Data.SqlClient
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.ConfigurationInfo
Imports GALRAZO.InventryVoucherConfigurationInfo
Imports GALRAZO.FinancialVoucherConfigurationInfo
Imports System.Drawing.Printing

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Async Sub KpGridConsumed_RowColEnter(sender As Object, e As KeyEventArgs) Handles KpGridConsumed.RowColEnter
        Dim SR1 As Integer = -1, SC1 As Integer
        Dim tmpF4MainQty As Double

        Select Case e.KeyCode
            Case Keys.F4
        End Select

    End Sub
    ''' <summary>
    ''' Fills the current row of KpGridW1 from the list pick and writes F4MainQty (0 when omitted)
    ''' into the row. It then reruns the cell calculations and moves the current cell on. tmpR1,
    ''' tmpC1 and tmpEnterFromListMasters are set just before the fill, giving it the row, the
    ''' item-name column and the list-entry flag.
    ''' </summary>
    Private Sub F4Setting(Optional ByVal F4MainQty As Double = 0)
        Dim SR1 As Integer, SC1 As Integer

        tmpR1 = KpGridW1.Grid.CurrentRow.Index
        tmpC1 = GrdTag_ItmName
        tmpEnterFromListMasters = True
        ' RunSynchronously runs the item entry on this thread, so it finishes before the quantities are
        ' written.
        Dim itemTask As New Task(AddressOf FillItemRow_FromList)
        itemTask.RunSynchronously()
        Application.DoEvents()

        ' Both quantity cells get the same text. For example, F4MainQty 12.5 puts
        ' KPCurrencyFormat(12.5, 2) into Qty and into MainQty.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPCurrencyFormat(F4MainQty, 2)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(F4MainQty, 2)

        ' The MainQty and Qty cells are recalculated first, then the row through
        ' GridEditCalculate, then SubQty. The DoEvents calls between steps let queued UI messages
        ' run before the next step.
        GridCellEditCalculate(GrdTag_MainQty, 0, False)
        GridCellEditCalculate(GrdTag_Qty, 0, False)

        GridEditCalculate(GrdTag_Qty, 0, False)

        Application.DoEvents()
        GridCellEditCalculate(GrdTag_SubQty, 0, False)
        Application.DoEvents()

        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()

        tmptestEnter_ProcessComplete = True

        ' SC1 has not been assigned yet, so it holds the Integer default 0 and this selects column
        ' 0 of the current row.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(SC1)

        ' A row whose unit is "N.A." jumps straight to the net-amount cell, and the search below
        ' starts from there.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "N.A." Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt)
        End If

        ' Looks right of the current cell for the first visible column whose grdTypes entry is 1.
        ' SC1 takes that index; when no column matches, SC1 stays 0.
        For SR1 = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(SR1).Visible = True And grdTypes(SR1) = 1 Then
                SC1 = SR1
                Exit For
            End If
        Next SR1

        ' Stays in the row when the target differs from the current column and the cell is not on
        ' NetAmt, or the target lies past NetAmt. Otherwise it goes to column 0 of the next row.
        ' After Exit For, SR1 equals SC1. For example, sitting on NetAmt with the next editable
        ' column after it keeps the row.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> SC1 And (KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_NetAmt Or SC1 > GrdTag_NetAmt) Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(SR1)
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
        End If

        KpGridW1.Focus()

        Application.DoEvents()
    End Sub
    Private Sub ListMasters_Leave(sender As Object, e As EventArgs) Handles ListMasters.Leave
        ListMasters.Visible = False
    End Sub

    ''' <summary>
    ''' The first assignment is overwritten at once, so the job due date ends up holding
    ''' TextDateBefore as its text, start and before values. vchData.JobworkDate takes the same
    ''' value.
    ''' </summary>
    Private Sub txtDateNepali_Load(sender As Object, e As EventArgs) Handles txtDateNepali.Load
        tmpDatekeypress = True
        txtJobDueDate2.TextBox1.Text = txtDateNepali.TextBox1.Text
        txtJobDueDate2.TextBox1.Text = txtDateNepali.TextDateBefore
        txtJobDueDate2.TextBox1.Text = txtDateNepali.TextDateBefore
        txtJobDueDate2.TextDateStart = txtDateNepali.TextDateBefore
        txtJobDueDate2.TextDateBefore = txtDateNepali.TextDateBefore
        vchData.JobworkDate = txtJobDueDate2.TextDateBefore
    End Sub
    ''' <summary>
    ''' Looks for the tab titled "Billing Info." and calls SideWaysSetting for it. The call after
    ''' the loop runs again with the same index, or with 0 when no tab matched.
    ''' </summary>
    Private Sub txtDateNepali_Text_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtDateNepali.Text_GotFocus
        Dim i As Integer
        Dim tabselected As Integer = 0
        SubSideWays_All_GotFocus = True
        For i = 0 To TabControl1.TabCount - 1
            If TabControl1.TabPages(i).Text = "Billing Info." Then
                tabselected = i
                SideWaysSetting(tabselected, txtDateNepali)
                Exit For
            End If
        Next
        SideWaysSetting(tabselected, txtDateNepali)
        Application.DoEvents()
        tmpDualDate_gotFoucs = True
    End Sub
    Private Sub txtVchNo_Load(sender As Object, e As EventArgs) Handles txtVchNo.Load

    End Sub

    ''' <summary>
    ''' Does nothing while the form has Opacity 0. A blank number in a manual series asks Yes/No,
    ''' with focus on No. A blank number in an auto-increment series only shows a message. Either
    ''' way, unless the dialog changes YesNoClick from 0, the field keeps focus. A blank number in
    ''' an "Auto Others" series passes to the duplicate check.
    ''' </summary>
    Private Sub txtVchNo_Text_Validate(sender As Object) Handles txtVchNo.Text_Validate
        If Me.Opacity = 0 Then Exit Sub

        If VchSer.NumberType = 1 Then 'Manual
            If Trim(txtVchNo.TextBox1.Text) = "" Then

                YesNoClick = 0

                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Voucher Number is Blank. Do you want to Continue ?"
                frmMsgYesNo.cmdOk.Text = "Yes"
                frmMsgYesNo.cmdCancel.Text = "No"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Then
                    EnterKey_NotValid = True
                    txtVchNo.Focus()
                    Exit Sub
                End If
            End If

        ElseIf VchSer.NumberType = 0 Then 'Auto Increment
            If Trim(txtVchNo.TextBox1.Text) = "" Then

                YesNoClick = 0

                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Voucher Number is Blank. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                If YesNoClick = 0 Then
                    EnterKey_NotValid = True
                    txtVchNo.Focus()
                    Exit Sub
                End If
            End If
        ElseIf VchSer.NumberType = 2 Then 'Auto Others
        End If

        Dim Var1 As String

        ' The number is left-padded with spaces to 20 characters before the lookup, so "45"
        ' becomes 18 spaces then "45". A non-empty Var1 is the message to show.
        Dim tmpText As String = txtVchNo.TextBox1.Text
        tmpText = tmpText.PadLeft(20, " "c)
        Var1 = C_MS.GetCheckDuplicateVch(InventryVchtype, tmpSeriescode, tmpText, ModVchCode, VchSer.DuplicateVch, CompanyInfoIxdatix.BooksFrom_Roman, CompanyInfoIxdatix.NepaliCompany)

        ' A DuplicateVch of 0 asks Yes/No and a DuplicateVch of 1 shows an OK box. A YesNoClick of
        ' 0 or 27 afterwards blocks the entry. Any other DuplicateVch value skips the message.
        If VchSer.DuplicateVch = 0 Then
            If Var1 <> "" Then
                YesNoClick = 0
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = Var1
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    txtVchNo.Focus()
                    EnterKey_NotValid = True
                    Exit Sub
                End If
            End If
        ElseIf VchSer.DuplicateVch = 1 Then
            If Var1 <> "" Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = Var1
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    txtVchNo.Focus()
                    EnterKey_NotValid = True
                    Exit Sub
                End If
            End If
        End If

        ' When ModVchCode is 0, the job ID copies the voucher number and the job process takes the
        ' name of master code 1443.
        If ModVchCode = 0 Then
            txtJobID.TextBox1.Text = txtVchNo.TextBox1.Text
            txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(1443)
        End If

    End Sub

    Private Sub txtVchNo_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVchNo.Text_KeyDown
        ' F7 fills in the last voucher number of the current series.
        If e.KeyCode = Keys.F7 Then txtVchNo.TextBox1.Text = C_MS.GetLastVchNo(tmpSeriescode)
    End Sub

    Private Sub txtMatCent_Load(sender As Object, e As EventArgs) Handles txtMatCent.Load

    End Sub

    Private Sub txtMatCent_Text_Change(sender As Object, e As EventArgs) Handles txtMatCent.Text_Change
        ' Runs only for these two voucher-type texts. Types 6 and 8 skip the copy into
        ' txtMatCent2. Types 6, 8 and 31 then resolve Party from txtMatCent2's text, with group
        ' 11.
        If txtType2.TextBox1.Text = "Against Production Order" Or txtType2.TextBox1.Text = "Purchase Requisitions" Then
            If Not InventryVchtype = 6 And Not InventryVchtype = 8 Then
                txtMatCent2.TextBox1.Text = txtMatCent.TextBox1.Text
            End If
            If InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 31 Then
                vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
            End If
        End If
    End Sub


    Private Sub txtMatCent2_Text_Change(sender As Object, e As EventArgs) Handles txtMatCent2.Text_Change
        ' Keeps vchData.Party in step when the second material-centre box is edited directly, for
        ' types 6, 8 and 31.
        If InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 31 Then
            vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
        End If
    End Sub

    Private Sub txtMatCent2_Text_GotFocus(sender As Object, e As EventArgs) Handles txtMatCent2.Text_GotFocus
        ' Brings the box to the front and marks its list input as valid on entry.
        txtMatCent2.BringToFront()

        txtMatCent2.TextListValid = TextListValid.ValidTrue
    End Sub

    Private Sub txtMatCent2_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMatCent2.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
        End If

        ' F3 or Alt+C opens the add form, but only with MaterialCenter_Add permission. Master_F3
        ' is cleared first, so a non-empty value afterwards is the newly saved name. That name
        ' becomes the only, selected list item and the box text, and both hand-off fields are then
        ' cleared.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.MaterialCenter_Add = False Then
                Exit Sub
            End If
            frmMC.Master_F3New = True
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "Material Centre Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtMatCent2.ListBox1.Items.Clear()
            txtMatCent2.ListBox1.Items.Add(Master_F3)
            txtMatCent2.ListBox1.SelectedIndex = 0
            txtMatCent2.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        ' Alt+M or Ctrl+M opens the master for the code of the current name, but only with
        ' MaterialCenter_Modify permission. A non-empty Master_AltM afterwards replaces the list
        ' and text in the same way.
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then
                Exit Sub
            End If

            frmMC.KpBackScreen1.lblTitle.Text = "Modify Material Centre Master"
            frmMC.ModMasterCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtMatCent2.ListBox1.Items.Clear()
            txtMatCent2.ListBox1.Items.Add(Master_AltM)
            txtMatCent2.ListBox1.SelectedIndex = 0
            txtMatCent2.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

    End Sub

End Class
