' Sets up and drives a multi-row receipt and payment voucher entry screen: its keyboard shortcuts,
' load-time defaults and the layout of its entry grid. Load fills the fixed pick lists, starts
' both date boxes at the books-from date, clears InstruMentEnable and then calls Setgrid and
' RefreshFormCntrl. Setgrid picks which grid columns show, and how wide they are, from the shared
' PostDated setting and InstruMentEnable. Pressing Enter in txtMode recomputes InstruMentEnable
' from the chosen account's parent group and runs Setgrid again. The grid's cell focus events
' switch the selection colour and hide every pop-up editor.
Partial Public Class frmPaymentReceipt
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Escape quits and Ctrl+S, Alt+S or F2 save; any other key is left to the focused control.
    ''' </summary>
    Private Sub frmPaymentReceipt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            If e.KeyCode = Keys.Escape Then

                ' Only the first row's account is checked: if it is blank or only spaces, nothing
                ' counts as entered and the form closes without asking.
                If Len(Trim(Me.KpGridW1.Grid.Rows(0).Cells(GrdTag_Account).Value)) = 0 Then
                    Me.Close()
                    e.Handled = True
                    Exit Sub
                End If


                ' Reset to 0 before the prompt so a value left by an earlier prompt can't count as
                ' a yes; if it is still 0 after the dialog closes, the form stays open.
                CompInfo.YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.save
                frmMsgYesNo.lblTitle.Text = "Quit ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"

                frmMsgYesNo.ShowDialog()
                frmMsgYesNo.Dispose()

                If CompInfo.YesNoClick = 0 Then
                    Exit Sub
                End If
                Me.Close()
                e.Handled = True
                Exit Sub
            End If

        ElseIf (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            ' The keyboard save keeps the same gate as the button, so a disabled Save can't be
            ' reached through F2 or Ctrl+S.
            If Not Me.cmdSave.Enabled Then Exit Sub
            cmdSave_Click(sender, e)

        End If

    End Sub


    Private Sub frmPaymentReceipt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        KpBackScreen1.frm = Me
        ' Uses the full screen width and a height 112 pixels less than the screen height, placed
        ' 22 pixels from the top.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        Dim uaa As New System.Drawing.Color
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 128)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(220, 250, 250)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 128)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(220, 250, 250)
        Me.BackColor = Color.FromArgb(220, 250, 250)
        KpBackScreen1.lblTitle.Text = "Add Receipt Payment Multi Voucher "
        KpBackScreen1.lbl_Short1.Text = "F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2 - Save"
        KpBackScreen1.lbl_Short4.Text = "F3 - Add Master"

        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
        KpBackScreen1.lbl_Short4.Visible = True

        ' Choices for the grid's D/C column.
        Me.lstDC.ListBox1.Items.Add("C")
        Me.lstDC.ListBox1.Items.Add("D")

        ' Each GST nature list offers a single entry, which is set as both the list selection and
        ' the shown text, so the box always starts on it.
        Me.txtRGSTNature.ListBox1.Items.Clear()
        Me.txtRGSTNature.ListBox1.Items.Add("Not Applicable")

        Me.txtRGSTNature.ListBox1.Text = "Not Applicable"
        Me.txtRGSTNature.TextBox1.Text = "Not Applicable"

        Me.txtPGSTNature.ListBox1.Items.Clear()
        Me.txtPGSTNature.ListBox1.Items.Add("Not Applicable/Non-GST")

        Me.txtPGSTNature.ListBox1.Text = "Not Applicable/Non-GST"
        Me.txtPGSTNature.TextBox1.Text = "Not Applicable/Non-GST"

        ' New vouchers default to Regular; PDC is the other choice.
        Me.txtTranType.ListBox1.Items.Clear()
        Me.txtTranType.ListBox1.Items.Add("Regular")
        Me.txtTranType.ListBox1.Items.Add("PDC")
        Me.txtTranType.ListBox1.Text = "Regular"
        Me.txtTranType.TextBox1.Text = "Regular"

        Me.ListInstType.ListBox1.Items.Clear()

        ' The instrument type list starts with "--N.A.--", ahead of the real instrument kinds.
        Me.ListInstType.ListBox1.Items.Add("--N.A.--")
        Me.ListInstType.ListBox1.Items.Add("RTGS")
        Me.ListInstType.ListBox1.Items.Add("NEFT")
        Me.ListInstType.ListBox1.Items.Add("CHQ")
        Me.ListInstType.ListBox1.Items.Add("P.O.")
        Me.ListInstType.ListBox1.Items.Add("D.D.")
        Me.ListInstType.ListBox1.Items.Add("ECS")
        Me.ListInstType.ListBox1.Items.Add("A2A")
        Me.ListInstType.ListBox1.Items.Add("Other")

        ' The voucher date and the PDC date both start at the books-from date, shown as
        ' day-month-year.
        Me.txtDateNepali.TextDateBefore = CompanyInfoIxdatix.BooksFrom
        Me.txtDateNepali.TextBox1.Text = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")

        Me.txtPDCDate.TextBox1.Text = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
        ' The vouchers are in the company's own currency, as in FrmAccountingVch.
        GlobalConstant.tmpCurrencyCode = C_MS.MasterName2Code(CompanyInfoIxdatix.CurrSymbol, 7, 0)

        ' Cleared before the first Setgrid, so the opening layout depends only on the PostDated
        ' setting.
        InstruMentEnable = False

        Setgrid()
        ' The voucher arrays (bill references of each row and the rest) start empty, as after a save.
        RefreshFormCntrl()

    End Sub
    ''' <summary>
    ''' Builds the grid's columns and rows, then places the total and balance labels under it; it
    ''' runs again whenever InstruMentEnable changes.
    ''' </summary>
    Private Sub Setgrid()

        Dim iColCnt As Integer

        ' Every GrdTag_ column index used below must be less than tmpGrdIndex.
        Me.KpGridW1.Grid.ColumnCount = tmpGrdIndex

        Me.KpGridW1.Grid.Columns(GrdTag_DC).Name = "D/C"
        Me.KpGridW1.Grid.Columns(GrdTag_Account).Name = "Account"
        Me.KpGridW1.Grid.Columns(GrdTag_Debit).Name = "Debit (Rs.)"
        Me.KpGridW1.Grid.Columns(GrdTag_Credit).Name = "Credit (Rs.)"
        Me.KpGridW1.Grid.Columns(GrdTag_InstType).Name = "Inst. Type"
        Me.KpGridW1.Grid.Columns(GrdTag_InstNO).Name = "Inst. No."
        Me.KpGridW1.Grid.Columns(GrdTag_PDCDate).Name = "PDC Date"
        Me.KpGridW1.Grid.Columns(GrdTag_PDCType).Name = "PDC Type"
        Me.KpGridW1.Grid.Columns(GrdTag_ShortNarr).Name = "Short Narration"

        Dim IDGrid As Integer = 0
        Dim uaa As New System.Drawing.Color
        ' Header clicks never re-sort the rows, so the row numbers written into the headers below
        ' keep matching their rows.
        For iColCnt = IDGrid To Me.KpGridW1.Grid.ColumnCount - 1
            Me.KpGridW1.Grid.Columns(iColCnt).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        Me.KpGridW1.Grid.Columns(GrdTag_DC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.KpGridW1.Grid.Columns(GrdTag_Account).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.KpGridW1.Grid.Columns(GrdTag_Debit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridW1.Grid.Columns(GrdTag_Credit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridW1.Grid.Columns(GrdTag_PDCDate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.KpGridW1.Grid.Columns(GrdTag_PDCType).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.KpGridW1.Grid.Columns(GrdTag_InstType).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.KpGridW1.Grid.Columns(GrdTag_InstNO).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.KpGridW1.Grid.Columns(GrdTag_ShortNarr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' The default widths come to 1050, which fits in the 1120-wide grid; the branches below
        ' change them.
        Me.KpGridW1.Width = 1120

        Me.KpGridW1.Grid.Columns(GrdTag_DC).Width = 50
        Me.KpGridW1.Grid.Columns(GrdTag_Account).Width = 250
        Me.KpGridW1.Grid.Columns(GrdTag_Debit).Width = 120
        Me.KpGridW1.Grid.Columns(GrdTag_Credit).Width = 120
        Me.KpGridW1.Grid.Columns(GrdTag_InstType).Width = 80
        Me.KpGridW1.Grid.Columns(GrdTag_PDCType).Width = 80
        Me.KpGridW1.Grid.Columns(GrdTag_InstNO).Width = 100
        Me.KpGridW1.Grid.Columns(GrdTag_PDCDate).Width = 100
        Me.KpGridW1.Grid.Columns(GrdTag_ShortNarr).Width = 150

        ' A fixed 100 rows, so a voucher holds at most 100 lines.
        Me.KpGridW1.Grid.RowCount = 100

        ' Four cases from PostDated and InstruMentEnable. With both off, only D/C, Account, Debit,
        ' Credit and Short Narration show, at 50+350+170+170+300 = 1040.
        If Not GlobalConstant.ConfAcctVij.PostDated And Not InstruMentEnable Then
            Me.KpGridW1.Grid.Columns(GrdTag_PDCType).Visible = False
            Me.KpGridW1.Grid.Columns(GrdTag_PDCDate).Visible = False
            Me.KpGridW1.Grid.Columns(GrdTag_InstType).Visible = False
            Me.KpGridW1.Grid.Columns(GrdTag_InstNO).Visible = False
            Me.KpGridW1.Grid.Columns(GrdTag_Account).Width = 350
            Me.KpGridW1.Grid.Columns(GrdTag_Debit).Width = 170
            Me.KpGridW1.Grid.Columns(GrdTag_Credit).Width = 170
            Me.KpGridW1.Grid.Columns(GrdTag_ShortNarr).Width = 300
        ElseIf GlobalConstant.ConfAcctVij.PostDated And Not InstruMentEnable Then
            Me.KpGridW1.Grid.Columns(GrdTag_PDCType).Visible = True
            Me.KpGridW1.Grid.Columns(GrdTag_PDCDate).Visible = True
            Me.KpGridW1.Grid.Columns(GrdTag_InstType).Visible = False
            Me.KpGridW1.Grid.Columns(GrdTag_InstNO).Visible = False
            Me.KpGridW1.Grid.Columns(GrdTag_Account).Width = 350
            Me.KpGridW1.Grid.Columns(GrdTag_Debit).Width = 140
            Me.KpGridW1.Grid.Columns(GrdTag_Credit).Width = 140
            Me.KpGridW1.Grid.Columns(GrdTag_ShortNarr).Width = 220
        ElseIf Not GlobalConstant.ConfAcctVij.PostDated And InstruMentEnable Then
            Me.KpGridW1.Grid.Columns(GrdTag_PDCType).Visible = False
            Me.KpGridW1.Grid.Columns(GrdTag_PDCDate).Visible = False
            Me.KpGridW1.Grid.Columns(GrdTag_InstType).Visible = True
            Me.KpGridW1.Grid.Columns(GrdTag_InstNO).Visible = True
            Me.KpGridW1.Grid.Columns(GrdTag_Account).Width = 350
            Me.KpGridW1.Grid.Columns(GrdTag_Debit).Width = 140
            Me.KpGridW1.Grid.Columns(GrdTag_Credit).Width = 140
            Me.KpGridW1.Grid.Columns(GrdTag_ShortNarr).Width = 220
        ElseIf GlobalConstant.ConfAcctVij.PostDated And InstruMentEnable Then
            Me.KpGridW1.Grid.Columns(GrdTag_PDCType).Visible = True
            Me.KpGridW1.Grid.Columns(GrdTag_PDCDate).Visible = True
            Me.KpGridW1.Grid.Columns(GrdTag_InstType).Visible = True
            Me.KpGridW1.Grid.Columns(GrdTag_InstNO).Visible = True
            Me.KpGridW1.Grid.Columns(GrdTag_DC).Width = 50
            Me.KpGridW1.Grid.Columns(GrdTag_Account).Width = 250
            Me.KpGridW1.Grid.Columns(GrdTag_Debit).Width = 120
            Me.KpGridW1.Grid.Columns(GrdTag_Credit).Width = 120
            Me.KpGridW1.Grid.Columns(GrdTag_InstType).Width = 80
            Me.KpGridW1.Grid.Columns(GrdTag_PDCType).Width = 80
            Me.KpGridW1.Grid.Columns(GrdTag_InstNO).Width = 100
            Me.KpGridW1.Grid.Columns(GrdTag_PDCDate).Width = 100
            Me.KpGridW1.Grid.Columns(GrdTag_ShortNarr).Width = 150
        End If

        ' Hides the spare columns past the nine named ones. Columns(25) must exist, so tmpGrdIndex
        ' has to be at least 26 or this loop throws. (A width of 0, below a column's minimum width,
        ' is refused, so hiding them is all.)
        For iColCnt = 9 To 25
            Me.KpGridW1.Grid.Columns(iColCnt).Visible = False
        Next

        ' Lines the debit and credit total labels up under their columns. It uses the current
        ' row's cell rectangles plus the grid control's Left, and runs after the widths change so
        ' the labels follow the new layout.
        Me.lblDebitAmt.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Debit, Me.KpGridW1.Grid.CurrentRow.Index, False).Left + Me.KpGridW1.Left
        Me.lblDebitAmt.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Debit, Me.KpGridW1.Grid.CurrentRow.Index, False).Width

        Me.lblCreditAmt.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Credit, Me.KpGridW1.Grid.CurrentRow.Index, False).Left + Me.KpGridW1.Left
        Me.lblCreditAmt.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Credit, Me.KpGridW1.Grid.CurrentRow.Index, False).Width

        ' The balance label sits 3 pixels under the grid and the totals sit 5 pixels under it.
        Me.lblCurBalance.Top = Me.KpGridW1.Top + Me.KpGridW1.Height + 3

        Me.lblDebitAmt.Top = Me.KpGridW1.Top + Me.KpGridW1.Height + 5
        Me.lblCreditAmt.Top = Me.KpGridW1.Top + Me.KpGridW1.Height + 5

        ' Lets pending layout and paint messages run before the row headers are filled.
        Application.DoEvents()

        ' Row headers count from 1, so the row at Index 0 shows "1" and the last of the 100 rows
        ' shows "100".
        For Each r As DataGridViewRow In KpGridW1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next

        ' Selection stays white until a cell gets focus, when CellGotFocus turns it silver.
        Me.KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        Application.DoEvents()
        Me.KpGridW1.Focus()


    End Sub
    Private Sub txtMode_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMode.Text_Change

    End Sub

    ''' <summary>
    ''' Enter confirms the list choice, copies it into the text box and re-lays out the grid for it.
    ''' </summary>
    Private Sub txtMode_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMode.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.txtMode.TextBox1.Text = Me.txtMode.ListBox1.Text

            ' The chosen name is looked up as a master of type 2, then its parent group is taken.
            ' Group 111 hides the instrument columns and every other result shows them; with
            ' PostDated off, the second case gives the 1080 layout with Inst. Type and Inst. No.
            Select Case GlobalConstant.C_MS.MasterCode2ParGrpCode(GlobalConstant.C_MS.MasterName2Code(Me.txtMode.TextBox1.Text, 2, 0))
                Case 111
                    InstruMentEnable = False
                Case Else
                    InstruMentEnable = True
            End Select

            ' Re-run so the instrument columns show or hide for the new mode.
            Setgrid()
        End If
    End Sub


    ''' <summary>
    ''' Puts the selection back to white when the cell loses focus, matching the load-time look.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        Dim uaa As New System.Drawing.Color
        Me.KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White


    End Sub

    ''' <summary>
    ''' Marks the new cell's value as not yet validated and hides every pop-up list and editor, so
    ''' none is left showing from the previous cell.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        GridValueValid = False
        ListMaster.Visible = False
        ListInstType.Visible = False
        lstDC.Visible = False
        txtDescription.Visible = False
        txtNumber.Visible = False
        txtTranType.Visible = False
        txtPDCDate.Visible = False
    End Sub

End Class
