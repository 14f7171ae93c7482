' Collects the bill-by-bill reference split of one account amount in a grid and, on save, copies
' each filled row into the shared GlobalConstant.udtAccountRef array before closing. Key handlers
' on KpGridV1 open pop-up pickers over the current cell: ListMethod for the method column,
' ListMaster for the reference group column, and txtRefList with RefList for choosing a pending
' reference. The caller sets the public fields (account name, D/C nature, date, amounts, limits)
' before showing the form, and reads the GlobalConstant values after it closes. The GrdTag_*
' indexes tie every cell read to a grid column, so they must match the grid layout.
Option Explicit On

Imports System.Windows.Forms

Public Class frmBillByBillRef
    'Use in New Grid Vr. 23/Dec/2017
    Public Master_F3New As Boolean
    ''' <summary>
    ''' When True, save also stores each row's currency code and currency amount from the
    ''' multi-currency columns.
    ''' </summary>
    Public MultiCurrINAccount As Boolean 'Multi Currency In Account Master
    Public MultiCurrINAmount As Double

    Public MultiCurrSymbol As String 'Symbol

    Public tmpVchNoForNewRef As String
    Public tmpPendingAmt As Double

    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Dim lastVisible_Colindex As Integer
    Dim GridLast_Colindex As Boolean

    Public AccountName As String
    Public AccountAmount As Double
    
    Public LimitSaleDays As Integer
    Public LimitPurDays As Integer
    Public AccountRow As Short

    ''' <summary>
    ''' Used as the Dated value of every saved row and as the date passed to LoadPendingAdjust when
    ''' pending references are listed.
    ''' </summary>
    Public CrOpDate As Date
    Public tmpNefRefVchNo As String
    ''' <summary>
    ''' Shown in the not-fully-allocated message with AccountDC_Nataure and the letter "r" appended.
    ''' </summary>
    Public OnAccountAmount As Double
    Public OnOrginalAmount As Double
    ''' <summary>
    ''' Passed to LoadPendingAdjust and used in the allocation message, where a value of D would
    ''' print as "Dr".
    ''' </summary>
    Public AccountDC_Nataure As String

    Public tmpAccountAmt As Double
    Public tmpModvchcode As Long
    
    ''' <summary>
    ''' Column indexes into KpGridV1.Grid; every cell this class reads, writes or tests is addressed
    ''' through one of these.
    ''' </summary>
    Dim GrdTag_Method As Integer
    Dim GrdTag_Ref As Integer
    Dim GrdTag_Amount As Integer
    Dim GrdTag_OrigAmt As Integer
    Dim GrdTag_DC As Integer
    Dim GrdTag_DueDate As Integer

    Dim GrdTag_MultiCurr As Integer
    Dim GrdTag_MultiCurrAmt As Integer

    Dim GrdTag_Group As Integer
    Dim GrdTag_Narration As Integer
    Dim GrdTag_SaleMan1 As Integer
    Dim GrdTag_SaleMan2 As Integer
    Dim GrdTag_SaleMan3 As Integer
    Dim GrdTag_SalemanEnable1 As Integer
    Dim GrdTag_SalemanEnable2 As Integer
    Dim GrdTag_SalemanEnable3 As Integer
    Dim GrdTag_DefCurrencyAmt As Integer
    Dim GrdTag_CurrencyCode As Integer
    Dim GrdTag_CurrencyRate As Integer

    Dim tmpGrdIndex As Integer
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        '-- For Grid Based
        GlobalConstant.FullAllocation_RefAmt = True
        ' The on-account label is visible while part of the account amount is still unallocated.
        ' The message then lets the user stop or carry on.
        If lblOnAccount.Visible = True Then
            CompInfo.YesNoClick = 0 'Close
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"

            frmMsgOk.lblMsg.Text = "Bill By Bill Amount is Not Fully Allocated. : " & OnAccountAmount & " " & AccountDC_Nataure & "r and Allocated Amt. : " & lblCrDr_Amt.Text & " " & lblCrDr_Nature.Text & " Bill By Bill Ref. is not fully adjusted."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            '-- For Grid Based
            GlobalConstant.FullAllocation_RefAmt = False
            ' YesNoClick is set to 0 before the dialog opens, so the save stops unless the dialog
            ' changes it.
            If CompInfo.YesNoClick = 0 Then
                Exit Sub
            End If
        End If

        ' CDbl throws if the label text is not numeric.
        GlobalConstant.Allocated_AccAmount = CDbl(lblCrDr_Amt.Text)
        '-- For Grid Based
        For i As Integer = 0 To KpGridV1.Grid.Rows.Count - 1
            ' Each slot that the grid can fill is reset from row 100 of udtAccountRefArray, so
            ' values from an earlier save do not survive in slots this save leaves unfilled.
            GlobalConstant.udtAccountRef(i) = GlobalConstant.udtAccountRefArray(100, i)
        Next

        ' Rows are copied in grid order, and the loop ends at the first row with an empty method
        ' cell, so no row after a gap is saved.
        For i As Integer = 0 To KpGridV1.Grid.Rows.Count - 1
            If KpGridV1.Grid.Rows(i).Cells(GrdTag_Method).Value = Nothing Then
                Exit For
            End If
            GlobalConstant.udtAccountRef(i).SrNo = i + 1
            GlobalConstant.udtAccountRef(i).Method = KpGridV1.Grid.Rows(i).Cells(GrdTag_Method).Value
            GlobalConstant.udtAccountRef(i).MasterCode = GlobalConstant.C_MS.MasterName2Code(AccountName, 2, 0)
            GlobalConstant.udtAccountRef(i).RefNo = KpGridV1.Grid.Rows(i).Cells(GrdTag_Ref).Value
            ' Debit rows keep a positive Amount and credit rows a negative one. For example, a
            ' credit row of 500 stores CreditAmt 500 and Amount -500.
            If KpGridV1.Grid.Rows(i).Cells(GrdTag_DC).Value = "D" Then
                GlobalConstant.udtAccountRef(i).DebitAmt = KpGridV1.Grid.Rows(i).Cells(GrdTag_Amount).Value
                GlobalConstant.udtAccountRef(i).Amount = KpGridV1.Grid.Rows(i).Cells(GrdTag_Amount).Value
                GlobalConstant.udtAccountRef(i).OrgnalBillAmt = KpGridV1.Grid.Rows(i).Cells(GrdTag_OrigAmt).Value
                If KpGridV1.Grid.Rows(i).Cells(GrdTag_Method).Value = "New Ref." Then
                    GlobalConstant.udtAccountRef(i).OrgnalBillAmt = KpGridV1.Grid.Rows(i).Cells(GrdTag_OrigAmt).Value
                Else
                    GlobalConstant.udtAccountRef(i).OrgnalBillAmt = (KpGridV1.Grid.Rows(i).Cells(GrdTag_OrigAmt).Value * (-1))
                End If
            Else
                GlobalConstant.udtAccountRef(i).CreditAmt = KpGridV1.Grid.Rows(i).Cells(GrdTag_Amount).Value
                GlobalConstant.udtAccountRef(i).Amount = (KpGridV1.Grid.Rows(i).Cells(GrdTag_Amount).Value * (-1))
                If KpGridV1.Grid.Rows(i).Cells(GrdTag_Method).Value = "New Ref." Then
                    GlobalConstant.udtAccountRef(i).OrgnalBillAmt = (KpGridV1.Grid.Rows(i).Cells(GrdTag_OrigAmt).Value * (-1))
                Else
                    GlobalConstant.udtAccountRef(i).OrgnalBillAmt = KpGridV1.Grid.Rows(i).Cells(GrdTag_OrigAmt).Value
                End If
            End If
            ' The original bill amount is set here straight from the cell, after the D/C branch.
            GlobalConstant.udtAccountRef(i).OrgnalBillAmt = KpGridV1.Grid.Rows(i).Cells(GrdTag_OrigAmt).Value

            ' Only adjusted references look up the code of the existing reference for this account
            ' and ref number. New references store 0.
            If GlobalConstant.udtAccountRef(i).Method = "Adj. Ref." Then
                GlobalConstant.udtAccountRef(i).RefCode = GlobalConstant.C_MS.GetAdjustment_RefCode(GlobalConstant.udtAccountRef(i).MasterCode, GlobalConstant.udtAccountRef(i).RefNo)
            Else
                GlobalConstant.udtAccountRef(i).RefCode = 0
            End If

            GlobalConstant.udtAccountRef(i).Dated = CrOpDate
            GlobalConstant.udtAccountRef(i).DC_Nature = GlobalConstant.MasterDrCr2Code(KpGridV1.Grid.Rows(i).Cells(GrdTag_DC).Value)
            ' The due date cell must hold text in dd-MM-yyyy form, such as "05-01-2018"; any other
            ' format makes ParseExact throw.
            GlobalConstant.udtAccountRef(i).DueDate = Date.ParseExact(KpGridV1.Grid.Rows(i).Cells(GrdTag_DueDate).Value, "dd-MM-yyyy", Nothing)
            GlobalConstant.udtAccountRef(i).DefCurrencyAmt = KpGridV1.Grid.Rows(i).Cells(GrdTag_DefCurrencyAmt).Value
            GlobalConstant.udtAccountRef(i).CurrencyCode = KpGridV1.Grid.Rows(i).Cells(GrdTag_CurrencyCode).Value
            GlobalConstant.udtAccountRef(i).CurrencyRate = KpGridV1.Grid.Rows(i).Cells(GrdTag_CurrencyRate).Value

            If MultiCurrINAccount = True Then
                GlobalConstant.udtAccountRef(i).MultiCur = GlobalConstant.C_MS.MasterName2Code(KpGridV1.Grid.Rows(i).Cells(GrdTag_MultiCurr).Value, 7, 0)
                GlobalConstant.udtAccountRef(i).MiltiCurrAmt = KpGridV1.Grid.Rows(i).Cells(GrdTag_MultiCurrAmt).Value
            End If
            ' Narration, reference group and salesman fields are copied only when the bill-by-bill
            ' configuration enables them.
            If GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnableBillRefNarration = True Then
                GlobalConstant.udtAccountRef(i).Narration = KpGridV1.Grid.Rows(i).Cells(GrdTag_Narration).Value
            End If
            If GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnableGrpRef = True Then
                GlobalConstant.udtAccountRef(i).RefGrp = GlobalConstant.C_MS.MasterName2Code(KpGridV1.Grid.Rows(i).Cells(GrdTag_Group).Value, 115, 0)
            End If
            If GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnableSaleMan = True Then
                GlobalConstant.udtAccountRef(i).SaleMan1 = KpGridV1.Grid.Rows(i).Cells(GrdTag_SaleMan1).Value
                GlobalConstant.udtAccountRef(i).SaleMan2 = KpGridV1.Grid.Rows(i).Cells(GrdTag_SaleMan2).Value
                GlobalConstant.udtAccountRef(i).SaleMan3 = KpGridV1.Grid.Rows(i).Cells(GrdTag_SaleMan3).Value
            End If
            ' The group check runs after the row has been copied, so an early exit leaves this row
            ' and the rows before it already in udtAccountRef. Allocated_AccAmount is also already
            ' set by then.
            If KpGridV1.Grid.Rows(i).Cells(GrdTag_Group).Value = "" And KpGridV1.Grid.Columns(GrdTag_Group).Visible = True Then
                CompInfo.YesNoClick = 0 'Close
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"

                frmMsgOk.lblMsg.Text = "Invalid Ref Group Name Row No : " & (i + 1)
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                If CompInfo.YesNoClick = 0 Then
                    Exit Sub
                End If
            End If

        Next
        ' The form closes only after every filled row has been copied without an early exit.
        Me.Close()
    End Sub
    
    ''' <summary>
    ''' Handles F3 (add a reference group), Alt+M or Ctrl+M (modify the group in the current cell)
    ''' and Enter on an empty group or method cell. Enter opens the matching picker. The F3 and
    ''' modify paths fall through to the code after the If block, which writes the chosen name into
    ''' the group cell.
    ''' </summary>
    Private Sub KpGridV1_RowColKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridV1.RowColKeyDown
        ' Master_F3 is cleared first, so if it is still empty after the add dialog closes, no
        ' group was created and nothing changes.
        If e.KeyCode = Keys.F3 And KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Group Then
            GlobalConstant.Master_F3 = ""

            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = 115
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            End If
            ' The new name becomes the only selected item in ListMaster. The lines after the If
            ' block then copy it into the current cell.
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""

        ElseIf (e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M) And KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Group Then

            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Modify"
            ' The modify dialog is given the master code for the group name in the current cell.
            frmF3DefaultMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(KpGridV1.Grid.CurrentCell.Value, 115, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If GlobalConstant.Master_AltM = "" Then
                Exit Sub
            End If
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""

        Else
            ' On Enter in an empty group cell, ListMaster is laid over that cell, with its
            ' position worked out from the cell's display rectangle plus the grid's offset on the
            ' form.
            If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Group And e.KeyCode = Keys.Enter And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Group).Value) = 0 Then
                ListMaster.TextBox1.Text = ""

                ListMaster.TextBox1.SelectionStart = 1

                ListMaster.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
                ListMaster.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
                ListMaster.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width

                ListMaster.Visible = True
                ListMaster.Focus()
                ListMaster.TextBox1.Text = ""
                ListMaster.TextBox1.SelectionStart = 1
                If ListMaster.ListBox1.Items.Count > 0 Then
                    ' A space is typed and then deleted, so the list's text box changes but ends
                    ' empty.
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
            End If
            ' On Enter in an empty method cell, the reference column is switched to nature 5 with
            ' a 25-character limit before the method list opens.
            If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Method And e.KeyCode = Keys.Enter And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Method).Value) = 0 Then
                KpGridV1.Grd_Nature(GrdTag_Ref) = 5 'Default
                KpGridV1.Grd_TextChr(GrdTag_Ref) = 25
                ListMethod.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
                ListMethod.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
                ListMethod.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width

                Application.DoEvents()
                ListMethod.Visible = True

                ' Starts with a fixed seed so the exclusion list is never empty. The reference
                ' code of each row that has an amount is appended; for example, rows with codes 12
                ' and 15 give "-99999,-99999,12,15".
                Dim tmpPendingRef As String = "-99999,-99999"
                Dim GridRow As DataGridViewRow
                For Each GridRow In KpGridV1.Grid.Rows
                    If KpGridV1.Grid.Rows(GridRow.Index).Cells(GrdTag_Amount).Value = Nothing Then
                        Exit For
                    Else
                        tmpPendingRef = tmpPendingRef & "," & MasterStuctures.GetRefNo2RefCode(CompInfo.DatabaseFullPath, KpGridV1.Grid.Rows(GridRow.Index).Cells(GrdTag_Ref).Value, 0)
                    End If
                Next
                ListMethod.ListBox1.Items.Clear()
                ' LoadPendingAdjust fills RefList with this account's pending references, leaving
                ' out the listed codes. "Adj. Ref." is offered only when it returns True, and "New
                ' Ref." is always offered.
                If MasterStuctures.LoadPendingAdjust(RefList, GlobalConstant.C_MS.MasterName2Code(AccountName, 2, 0), AccountDC_Nataure, 1391, tmpPendingRef, CrOpDate, False, 0) = True Then
                    ListMethod.ListBox1.Items.Add("Adj. Ref.")
                End If
                ListMethod.ListBox1.Items.Add("New Ref.")

                Application.DoEvents()
                Application.DoEvents()

                ListMethod.Focus()
                ListMethod.TextBox1.Text = ""
                ListMethod.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")

                ' Marks the Enter key as handled, since the key has been used to open the method
                ' list.
                CompInfo.EnterKey_NotValid = True
            End If
            ' Enter and other keys stop here, so only the F3 and modify paths reach the code that
            ' writes into the group cell.
            Exit Sub
        End If

        ' Copies the item selected in ListMaster into the group cell, then returns focus to the
        ' grid.
        ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
        KpGridV1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
        KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Group)
        KpGridV1.Focus()


        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Group And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Group).Value) > 0 Then
        End If
        ' The picker is cleared and hidden so the next use starts empty.
        ListMaster.TextBox1.Text = ""
        ListMaster.ListBox1.Items.Clear()
        ListMaster.Visible = False

    End Sub

    ''' <summary>
    ''' Opens the same pickers as the Enter key, but seeds each one with the typed character so
    ''' typing in a cell starts a search.
    ''' </summary>
    Private Sub KpGridV1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridV1.RowColKeyPress
        ' Tab (character 9) is left to the grid's own navigation.
        If Asc(e.KeyChar) = 9 Then
            Exit Sub
        End If
        ' Typing in the group column opens ListMaster over the cell. The space and backspace sent
        ' afterwards make its text change while keeping the typed character.
        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Group Then
            ListMaster.TextBox1.Text = ""

            ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            ListMaster.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            ListMaster.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True
            ListMaster.Focus()
            ListMaster.TextBox1.Text = e.KeyChar
            ListMaster.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        End If

        ' Typing in the method column rebuilds the same pending-reference check as Enter, so "Adj.
        ' Ref." appears only while unlinked pending references remain.
        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Method Then
            ListMethod.TextBox1.Text = ""
            ListMethod.TextBox1.SelectionStart = 1
            ListMethod.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            ListMethod.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            ListMethod.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width


            ListMethod.Visible = True
            Dim tmpPendingRef As String = "-99999,-99999"
            Dim GridRow As DataGridViewRow
            For Each GridRow In KpGridV1.Grid.Rows
                If KpGridV1.Grid.Rows(GridRow.Index).Cells(GrdTag_Amount).Value = Nothing Then
                    Exit For
                Else
                    tmpPendingRef = tmpPendingRef & "," & MasterStuctures.GetRefNo2RefCode(CompInfo.DatabaseFullPath, KpGridV1.Grid.Rows(GridRow.Index).Cells(GrdTag_Ref).Value, 0)
                End If
            Next
            ListMethod.ListBox1.Items.Clear()
            If MasterStuctures.LoadPendingAdjust(RefList, GlobalConstant.C_MS.MasterName2Code(AccountName, 2, 0), AccountDC_Nataure, 1391, tmpPendingRef, CrOpDate, False, 0) = True Then
                ListMethod.ListBox1.Items.Add("Adj. Ref.")
            End If
            ListMethod.ListBox1.Items.Add("New Ref.")
            ListMethod.Focus()
            ListMethod.TextBox1.Text = e.KeyChar
            ListMethod.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")


        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Ref And KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "New Ref." Then
            KpGridV1.Grd_Nature(GrdTag_Ref) = 5 'Default
            KpGridV1.Grd_TextChr(GrdTag_Ref) = 25

        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Ref Then

            ' For any other method, the reference cell switches to nature 11. Typing opens
            ' txtRefList over the cell, seeded with the key, and RefList shows the pending
            ' references.
            KpGridV1.Grd_Nature(GrdTag_Ref) = 11 'Deleting Reference
            txtRefList.Text = e.KeyChar
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True
            txtRefList.Size = KpGridV1.Grid.CurrentCell.Size
            txtRefList.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            txtRefList.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            txtRefList.Focus()
            RefList.Left = KpGridV1.Left
            ' RefList sits 5 pixels below the text box and is as wide as the grid.
            RefList.Top = txtRefList.Top + txtRefList.Height + 5
            RefList.Visible = True
            RefList.Width = KpGridV1.Width

        End If


    End Sub
End Class
