Public Class FrmMultiEntry
    Dim ConfAcct As udtConfigAccount
    ''' <summary>
    ''' Zero means a new voucher. A positive value is handed to IsInstrumentExist, LoadAccMaster and
    ''' frmBillByBillRefAct, and it makes cmdSave_Click close the form once the rows are saved.
    ''' </summary>
    Public ModVchCode As Long = 0
    Public AutoVchNo As Long = 0
    ''' <summary>
    ''' Compared with tmpAccountAmtCr in RowColEnter2. When the two are equal and non-zero, leaving
    ''' the short narration cell of the last filled row sends focus to txtNarration1 instead of to
    ''' the next grid row.
    ''' </summary>
    Public tmpAccountAmt As Double
    Public tmpAccountAmtCr As Double
    ''' <summary>
    ''' Column indexes of KpGridV1.Grid. Setgrid builds the columns in this order and handlers read
    ''' cells through these names. Several places also use the literal indexes 0, 1, 2, 3 and 8 for
    ''' D/C, Account, Debit, Credit and Short Narration, so any reordering has to change both.
    ''' </summary>
    Dim GrdTag_DC As Integer = 0
    Dim GrdTag_Account As Integer = 1
    Dim GrdTag_Debit As Integer = 2
    Dim GrdTag_Credit As Integer = 3
    Dim GrdTag_PDCType As Integer = 4
    Dim GrdTag_PDCDate As Integer = 5
    Dim GrdTag_InstType As Integer = 6
    Dim GrdTag_InstNO As Integer = 7
    Dim GrdTag_ShortNarr As Integer = 8
    Dim GrdTag_Narration1 As Integer = 9
    Dim GrdTag_Narration2 As Integer = 10

    ''' <summary>
    ''' Column count used by Setgrid. It must stay one more than the highest index above (10), or
    ''' Columns(GrdTag_Narration2) is out of range.
    ''' </summary>
    Dim tmpGrdIndex As Integer = 11
    ''' <summary>
    ''' The D/C value the cell held when a key went down in column 0, recorded by RowColKeyDown.
    ''' RowColEnter2 compares it with the value after the edit; an empty string means no comparison
    ''' is made.
    ''' </summary>
    Dim DefCrDr As String = ""

    ''' <summary>
    ''' InitializeComponent must run first so that KpGridV1 exists before its Grid_CellGotFocus
    ''' event is wired here by AddHandler rather than by a Handles clause.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler KpGridV1.Grid_CellGotFocus, AddressOf KpGridV1_Grid_CellGotFocus
    End Sub

    Private Sub FrmReceiptVch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' YesNoClick is a shared flag the dialog sets. Clearing it first means that closing
            ' the dialog without answering Yes counts as No, and the form stays open.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.save
            frmMsgYesNo.lblTitle.Text = "Quit ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog()
            ' Disposing the default instance after ShowDialog makes the next reference to
            ' frmMsgYesNo create a fresh form, so the title, message and image set here don't
            ' carry into the next prompt.
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then
                Exit Sub
            End If
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
        If e.KeyCode = Keys.F6 Then
            ' F6 opens the series GST nature chooser for voucher type 14, then copies the
            ' module-level SelectVchGSTNature it leaves behind into txtGSTNature.
            frmSeriesGSTNature.MasterVchType = 14
            frmSeriesGSTNature.ShowDialog()
            frmSeriesGSTNature.Dispose()
            txtGSTNature.Text = SelectVchGSTNature
        End If
        ' e.Control Or e.Alt is a Boolean Or, so either modifier with L opens the ledger filter
        ' through frmRepFilter's default instance.
        If (e.Control Or e.Alt) And (e.KeyCode = Keys.L) Then
            frmRepFilter.ReportID = "Rep5026"
            frmRepFilter.KpBackScreen1.lblTitle.Text = "Account Ledger"
            frmRepFilter.ShowDialog()
            frmRepFilter.Dispose()
        End If
        If (e.Control Or e.Alt) And (e.KeyCode = Keys.I) Then
            ' The item ledger uses its own new frmRepFilter instance owned by this form, unlike
            ' the ledger shortcut above, so the two reports don't share a form object.
            Dim tmpFrmRepFilter As New frmRepFilter
            tmpFrmRepFilter.ReportID = "StockLedgerItemWise"
            tmpFrmRepFilter.KpBackScreen1.lblTitle.Text = "Item Ledger"
            tmpFrmRepFilter.ShowDialog(Me)
            tmpFrmRepFilter.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Prepares the form for a new voucher. It resets shared arrays, sizes the form to the screen,
    ''' builds the grid, fills the three popup lists and the shortcut captions, and sets the date
    ''' and voucher number.
    ''' </summary>
    Private Sub FrmReceiptVch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Erase followed by ReDim leaves each module-level array with fresh default elements: 0 to
        ' 999 payment rows, 0 to 100 account references, a 101 by 101 reference matrix and 0 to
        ' 100 receipt references. Nothing from an earlier voucher survives in them.
        Erase udtPaymentGridDetails
        ReDim udtPaymentGridDetails(999)
        Erase udtAccountRef
        ReDim udtAccountRef(100)
        Erase udtAccountRefArray
        ReDim udtAccountRefArray(100, 100)
        Erase udtSelnoviaReceiptRef
        ReDim udtSelnoviaReceiptRef(100)
        KpBackScreen1.frm = Me
        ' The form fills the screen width, sits 22 pixels from the top, and is 112 pixels shorter
        ' than ScreenHeight.
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.lblTitle.Text = "Add Multi Entry Voucher"
        KpBackScreen1.lblTitleSeries.Visible = False
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 128)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(220, 250, 250)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 128)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(220, 250, 250)
        Me.BackColor = Color.FromArgb(220, 250, 250)
        ' GST nature starts as Not Applicable, and the list offers only that and Advance Receipt.
        txtGSTNature.Text = "Not Applicable"
        Setgrid()
        txtGSTNature.ListBox1.Items.Clear()
        txtGSTNature.ListBox1.Items.Add("Not Applicable")
        txtGSTNature.ListBox1.Items.Add("Advance Receipt")
        ' These captions are matched exactly elsewhere. GetInstNo and GetInstString map them to
        ' and from 0 to 8, and --N.A.-- is tested to skip and clear the instrument number.
        ListInstType.ListBox1.Items.Clear()
        ListInstType.ListBox1.Items.Add("--N.A.--")
        ListInstType.ListBox1.Items.Add("RTGS")
        ListInstType.ListBox1.Items.Add("NEFT")
        ListInstType.ListBox1.Items.Add("CHQ")
        ListInstType.ListBox1.Items.Add("P.O.")
        ListInstType.ListBox1.Items.Add("D.D.")
        ListInstType.ListBox1.Items.Add("ECS")
        ListInstType.ListBox1.Items.Add("A2A")
        ListInstType.ListBox1.Items.Add("Other")
        ' Regular and PDC are the only row types. Regular is tested by RowColValid, RowColEnter2
        ' and ListTranType_Text_KeyDown to skip or clear the PDC date.
        ListTranType.ListBox1.Items.Clear()
        ListTranType.ListBox1.Items.Add("Regular")
        ListTranType.ListBox1.Items.Add("PDC")
        ' The voucher date defaults to the books-from date in dd-MM-yyyy form. GetAccountBalance
        ' and the PDC date pre-fill take this text as is.
        txtDate.TextBox1.Text = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
        KpBackScreen1.lblTitleSeries.Text = "Series Name : Main"
        KpBackScreen1.lbl_Short1.Text = "F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2 - Save"
        KpBackScreen1.lbl_Short4.Text = "F3 - Add Master"
        KpBackScreen1.lbl_Short5.Text = "F4 - Std. Narration"
        KpBackScreen1.lbl_Short6.Text = "F5 - Change Series"
        KpBackScreen1.lbl_Short7.Text = "F6 - GST Nature"
        KpBackScreen1.lbl_Short10.Text = "Alt. F5 - Contra"
        KpBackScreen1.lbl_Short11.Text = "Alt. F5 - Payment"
        KpBackScreen1.lbl_Short12.Text = "Alt. F7 - Journal"
        KpBackScreen1.lbl_Short13.Text = "Alt. F8 - Sales"
        KpBackScreen1.lbl_Short14.Text = "Alt. F9 - Purchase"
        KpBackScreen1.lbl_Short17.Text = "F12 - Copy Voucher"
        KpBackScreen1.lbl_Short20.Text = "Alt. F12 - Paste"
        KpBackScreen1.lbl_Short21.Text = "Alt. R - Repeat"
        KpBackScreen1.lbl_Short22.Text = "Alt. P - Print"
        KpBackScreen1.lbl_Short23.Text = "Alt. E - Email"
        KpBackScreen1.lbl_Short24.Text = "Alt. S - RALBETO"
        KpBackScreen1.lbl_Short25.Text = "Alt. D - Delete"
        KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"
        KpBackScreen1.lbl_Short8.Visible = False
        KpBackScreen1.lbl_Short9.Visible = False
        KpBackScreen1.lbl_Short15.Visible = False
        KpBackScreen1.lbl_Short16.Visible = False
        KpBackScreen1.lbl_Short18.Visible = False
        KpBackScreen1.lbl_Short19.Visible = False
        KpBackScreen1.lbl_Short27.Visible = False
        KpBackScreen1.lbl_Short28.Visible = False

        ' Every shortcut caption gets the form's back colour (220, 250, 250) as its fore colour,
        ' so the labels stay Visible but their text matches the form background.
        KpBackScreen1.lbl_Short1.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short2.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short3.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short4.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short5.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short6.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short7.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short8.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short9.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short10.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short11.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short12.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short13.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short14.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short15.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short16.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short17.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short18.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short19.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short20.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short21.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short22.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short23.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short24.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short25.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short26.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short27.ForeColor = Me.BackColor
        KpBackScreen1.lbl_Short28.ForeColor = Me.BackColor

        ' udtPaymentGridDetails and udtAccountRef are emptied a second time, with the same bounds,
        ' after the layout steps.
        Erase udtPaymentGridDetails
        ReDim udtPaymentGridDetails(999)
        Erase udtAccountRef
        ReDim udtAccountRef(100)

        ' The narration boxes are 79 pixels narrower than the 1120-pixel grid, so each is 1041
        ' wide.
        KpGridV1.Width = 1120
        txtNarration1.Width = KpGridV1.Width - 79
        txtNarration2.Width = KpGridV1.Width - 79
        ' A new voucher (ModVchCode 0) shows number 1 in a disabled box. A positive ModVchCode
        ' leaves the number box as the designer set it.
        If ModVchCode = 0 Then
            txtVchNo.TextBox1.Text = 1
            txtVchNo.Enabled = False
            txtVchNo.Visible = True
            lblVchno.Visible = True
        ElseIf ModVchCode > 0 Then
        End If

    End Sub
    ''' <summary>
    ''' Builds the 11 columns, giving each a name, an alignment, a width and a Grd_Nature code for
    ''' KpGridV1's editing, then creates 100 numbered rows.
    ''' </summary>
    Private Sub Setgrid()
        KpGridV1.Grid.ColumnCount = tmpGrdIndex

        KpGridV1.Grid.Columns(GrdTag_DC).Name = "D/C"
        KpGridV1.Grid.Columns(GrdTag_Account).Name = "Account"
        KpGridV1.Grid.Columns(GrdTag_Debit).Name = "Debit (Rs.)"
        KpGridV1.Grid.Columns(GrdTag_Credit).Name = "Credit (Rs.)"
        KpGridV1.Grid.Columns(GrdTag_PDCType).Name = "Type"
        KpGridV1.Grid.Columns(GrdTag_PDCDate).Name = "PDC Date"
        KpGridV1.Grid.Columns(GrdTag_InstType).Name = "Inst. Type"
        KpGridV1.Grid.Columns(GrdTag_InstNO).Name = "Inst. No."
        KpGridV1.Grid.Columns(GrdTag_ShortNarr).Name = "Short Narration"
        KpGridV1.Grid.Columns(GrdTag_Narration1).Name = "Narration 1"
        KpGridV1.Grid.Columns(GrdTag_Narration2).Name = "Narration 2"
        ' No column sorts, so rows stay in entry order. The save and scan loops rely on this,
        ' because they stop at the first blank row.
        For I As Integer = 0 To KpGridV1.Grid.ColumnCount - 1
            KpGridV1.Grid.Columns(I).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        KpGridV1.Grid.Columns(GrdTag_DC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridV1.Grd_Nature(GrdTag_DC) = 6 'D/CText
        KpGridV1.Grid.Columns(GrdTag_Account).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grd_Nature(GrdTag_Account) = 17 'ACCOUNTText
        KpGridV1.Grid.Columns(GrdTag_Debit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridV1.Grd_Nature(GrdTag_Debit) = 1 'AMOUNT
        KpGridV1.Grid.Columns(GrdTag_Credit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridV1.Grd_Nature(GrdTag_Credit) = 1 'AMOUNT
        KpGridV1.Grid.Columns(GrdTag_InstType).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grd_Nature(GrdTag_InstType) = 17 'ACCOUNTText
        KpGridV1.Grid.Columns(GrdTag_PDCType).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grd_Nature(GrdTag_PDCType) = 17 'ACCOUNTText
        KpGridV1.Grid.Columns(GrdTag_PDCDate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridV1.Grd_Nature(GrdTag_PDCDate) = 4 'DateColText
        KpGridV1.Grid.Columns(GrdTag_InstNO).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grd_Nature(GrdTag_InstNO) = 16 'NarrationYes
        KpGridV1.Grid.Columns(GrdTag_ShortNarr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grd_Nature(GrdTag_ShortNarr) = 16 'NarrationYes
        ' GrdVchtype 14 matches the voucher type 14 this form passes to GetLastSavedAct,
        ' GetLongNarration1 and 2, and the GST chooser.
        KpGridV1.GrdVchtype = 14

        KpGridV1.Grid.Columns(GrdTag_DC).Width = 50
        KpGridV1.Grid.Columns(GrdTag_Account).Width = 260
        KpGridV1.Grid.Columns(GrdTag_Debit).Width = 120
        KpGridV1.Grid.Columns(GrdTag_Credit).Width = 120
        KpGridV1.Grid.Columns(GrdTag_PDCType).Width = 80
        KpGridV1.Grid.Columns(GrdTag_PDCDate).Width = 90
        KpGridV1.Grid.Columns(GrdTag_InstType).Width = 75
        KpGridV1.Grid.Columns(GrdTag_InstNO).Width = 110
        KpGridV1.Grid.Columns(GrdTag_ShortNarr).Width = 130
        KpGridV1.Grid.Columns(GrdTag_Narration1).Width = -10
        KpGridV1.Grid.Columns(GrdTag_Narration2).Width = -10
        ' Narration 1 and 2 are hidden storage columns. RowColEnter2 fills them from
        ' FrmMultiEntryNarration; they are not typed into directly.
        KpGridV1.Grid.Columns(GrdTag_Narration1).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Narration2).Visible = False
        ' Without the PostDated setting, the PDC Type and PDC Date columns are hidden and Short
        ' Narration (index 8) grows from 130 to 300, taking up their 80 + 90 pixels.
        If Not GlobalConstant.ConfAcctVij.PostDated Then
            KpGridV1.Grid.Columns(GrdTag_PDCType).Visible = False
            KpGridV1.Grid.Columns(GrdTag_PDCDate).Visible = False
            KpGridV1.Grid.Columns(8).Width = 300
        End If
        ' The grid has a fixed 100 rows. Header cells show 1-based serial numbers, so row index 0
        ' is S.No 1 in the save messages.
        KpGridV1.Grid.RowCount = 100
        Application.DoEvents()
        For Each row As DataGridViewRow In KpGridV1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
        ' A white selection background makes the current cell look unselected. CellLostFocus sets
        ' it to white again after each cell change.
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Quit button. It shows the same Yes/No prompt as Escape, but disposes the form instead of
    ''' calling Close.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog()
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Then Exit Sub
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Scans filled rows from the top and returns True once it finds an account whose parent group
    ''' code is 112. The scan stops at the first row missing either D/C or account, so rows after a
    ''' gap are not looked at.
    ''' </summary>
    Private Function IsBankExist() As Boolean
        IsBankExist = False
        For Crow As Integer = 0 To KpGridV1.Grid.RowCount - 1
            If Len(KpGridV1.Grid.Rows(Crow).Cells(GrdTag_DC).Value) = 0 Or Len(KpGridV1.Grid.Rows(Crow).Cells(GrdTag_Account).Value) = 0 Then
                Exit For
            End If
            ' MasterName2Code turns the displayed account name into its master code, using the
            ' selector 2 that this form passes everywhere. MasterCode2ParGrpCode then gives that
            ' master's parent group code.
            If C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpGridV1.Grid.Rows(Crow).Cells(1).Value, 2)) = 112 Then
                IsBankExist = True
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Validates, confirms and saves the voucher row by row. Afterwards it clears the grid for the
    ''' next entry, or closes the form when an existing voucher was being edited.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim CashBal As Double = 0
        Dim CrCashAmt As Double = 0
        ' The starting value is the group 111 balance at the voucher date. The loop below replaces
        ' it with an account's own balance for each credit row under group 111.
        CashBal = C_MS.GetAccountGrpBalance(111, txtDate.TextBox1.Text)
        ' Stops at the first row with an empty D/C cell. For each C row whose account sits under
        ' parent group 111, CashBal becomes that account's balance and the row's credit is added
        ' to CrCashAmt. With several such rows, the last one's balance is kept while the credits
        ' accumulate.
        For I As Integer = 0 To KpGridV1.Grid.RowCount - 1
            If Len(KpGridV1.Grid.Rows(I).Cells(GrdTag_DC).Value) = 0 Then
                Exit For
            End If
            If KpGridV1.Grid.Rows(I).Cells(GrdTag_DC).Value = "C" Then
                If C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpGridV1.Grid.Rows(I).Cells(GrdTag_Account).Value, 2)) = 111 Then
                    CashBal = C_MS.GetAccountBalance(C_MS.MasterName2Code(KpGridV1.Grid.Rows(I).Cells(GrdTag_Account).Value, 2), txtDate.TextBox1.Text, 0, True, False)
                    CrCashAmt = CrCashAmt + KpGridV1.Grid.Rows(I).Cells(GrdTag_Credit).Value
                End If
            End If
        Next I
        ' Worked example: the last such account has a balance of 5000 and credit rows of 3000 and
        ' 4000 were entered. CashBal becomes 5000 - 7000 = -2000, and the warning below appears.
        CashBal = CashBal - CrCashAmt
        ' With no group 111 credit rows, CrCashAmt stays 0 and no warning is shown, whatever the
        ' group balance is. Answering No cancels the save.
        If CashBal < 0 And CrCashAmt > 0 Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.lblTitle.Text = "Negative Cash !"
            frmMsgYesNo.lblMsg.Text = "Cash Balance Going Negative " & KPCurrencyFormat(CashBal, 2) & ". Would you like to continue ?"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then
                Exit Sub
            End If
        End If
        ' Only the first row's account is checked here. Later rows are saved down to the first
        ' empty account cell.
        If Len(KpGridV1.Grid.Rows(0).Cells(GrdTag_Account).Value) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Invalid Account Name S.No 1"
            frmMsgOk.ShowDialog()
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ' The totals are read back from the labels ReCalculate fills, so they are only as current
        ' as the last ReCalculate call. CDbl parses the formatted text.
        If CDbl(lblCreditAmt.Text) = 0 And CDbl(lblDebitAmt.Text) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Amount Should not be Zero"
            frmMsgOk.ShowDialog()
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ' Final confirmation. Everything above only validates, and nothing has been written yet.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Multi Entry Voucher ?"
        frmMsgYesNo.ShowDialog()
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Then
            Exit Sub
        End If
        ' Both buttons are disabled while rows are saved and the progress bar runs, because the
        ' DoEvents calls in loadProg let clicks through.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False
        ' Each row is saved with 19 when its D/C is D and with 14 when it is C. CurDC is not reset
        ' per row, so a row with any other D/C value reuses the previous row's code, or 0 on the
        ' first row.
        Dim CurDC As Integer = 0
        ' Saving stops at the first row whose account is empty, even if rows below it hold data.
        For Crow As Integer = 0 To KpGridV1.Grid.RowCount - 1
            If Len(KpGridV1.Grid.Rows(Crow).Cells(GrdTag_Account).Value) = 0 Then
                Exit For
            End If
            If KpGridV1.Grid.Rows(Crow).Cells(GrdTag_DC).Value = "D" Then
                CurDC = 19
            ElseIf KpGridV1.Grid.Rows(Crow).Cells(GrdTag_DC).Value = "C" Then
                CurDC = 14
            End If
            SaveMultiEntryVch(Crow, CurDC)
        Next
        ' After saving, the code runs the progress bar, clears the narrations and the balance
        ' label, blanks the grid, and puts the voucher number back to 1.
        loadProg()
        Application.DoEvents()
        txtNarration1.TextBox1.Text = ""
        txtNarration2.TextBox1.Text = ""
        ListMaster.ListLoadType = ListLoadType.Account
        lblCurBalance.Text = "(Cur. Balance. 0.00 Cr)"
        lblCurBalance.Visible = False
        txtDate.Focus()
        txtVchNo.TextBox1.Text = ""
        BlankGrid()
        txtVchNo.TextBox1.Text = 1
        ' When an existing voucher was being edited, the form closes here. The resets below only
        ' matter for the next new voucher.
        If ModVchCode > 0 Then
            Me.Close()
        End If
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        lblDebitAmt.Text = "0.00"
        lblCreditAmt.Text = "0.00"
        cmdSave.Enabled = True
        cmdQuit.Enabled = True
        txtDate.Focus()
        ' Row 1 is pre-set to C and made current, so the next voucher starts on the credit side.
        KpGridV1.Grid.Rows(0).Cells(0).Value = "C"
        KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(0).Cells(0)

        Exit Sub
    End Sub
    ''' <summary>
    ''' Maps an instrument type caption from ListInstType to a code from RTGS 1 to Other 8.
    ''' --N.A.--, an empty string or any other text gives 0. The result is the type argument to
    ''' IsInstrumentExist.
    ''' </summary>
    Private Function GetInstNo(P_InstStr As String) As Long
        GetInstNo = 0
        Select Case P_InstStr
            Case "RTGS"
                GetInstNo = 1
            Case "NEFT"
                GetInstNo = 2
            Case "CHQ"
                GetInstNo = 3
            Case "P.O."
                GetInstNo = 4
            Case "D.D."
                GetInstNo = 5
            Case "ECS"
                GetInstNo = 6
            Case "A2A"
                GetInstNo = 7
            Case "Other"
                GetInstNo = 8
            Case Else
                GetInstNo = 0
        End Select
    End Function
    ''' <summary>
    ''' Inverse of GetInstNo: 3 gives CHQ, while 0 or any value outside 1 to 8 gives --N.A.--. An
    ''' empty caption therefore round-trips to --N.A.-- rather than back to empty.
    ''' </summary>
    Private Function GetInstString(P_InstStr As Long) As String
        GetInstString = ""
        Select Case P_InstStr
            Case 1
                GetInstString = "RTGS"
            Case 2
                GetInstString = "NEFT"
            Case 3
                GetInstString = "CHQ"
            Case 4
                GetInstString = "P.O."
            Case 5
                GetInstString = "D.D."
            Case 6
                GetInstString = "ECS"
            Case 7
                GetInstString = "A2A"
            Case 8
                GetInstString = "Other"
            Case Else
                GetInstString = "--N.A.--"
        End Select
    End Function
    ''' <summary>
    ''' Clears every cell from row 1 down to the first row whose D/C cell is empty; rows after that
    ''' gap are left as they were. Cells are set to an empty string, which the Len checks elsewhere
    ''' treat as blank.
    ''' </summary>
    Private Sub BlankGrid()
        For Crow As Integer = 0 To KpGridV1.Grid.RowCount - 1
            If Len(KpGridV1.Grid.Rows(Crow).Cells(0).Value) = 0 Then Exit For
            For Ccol As Integer = 0 To KpGridV1.Grid.ColumnCount - 1
                KpGridV1.Grid.Rows(Crow).Cells(Ccol).Value = ""
            Next
        Next
    End Sub
    ''' <summary>
    ''' Steps the progress bar from 1 to 100, with a 1 ms sleep and DoEvents on each step. This is a
    ''' visual delay of roughly 100 ms or more after saving, and it needs ProgBar's Maximum to be at
    ''' least 100.
    ''' </summary>
    Private Sub loadProg()
        For ProgCount As Integer = 1 To 100
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = ProgCount
            Application.DoEvents()
            Threading.Thread.Sleep(1)
            Application.DoEvents()
        Next
        KpBackScreen1.ProgBar.Value = 100
    End Sub
    ''' <summary>
    ''' Whenever a cell loses focus, the selection colour is reset to white and the totals are
    ''' refreshed.
    ''' </summary>
    Private Sub KpGridV1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.Grid_CellLostFocus
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        ReCalculate()
    End Sub
    ''' <summary>
    ''' Runs when the grid enters a cell and decides where the cursor really goes. It opens a popup
    ''' list over empty lookup cells, moves past columns that don't apply to the row's side or type,
    ''' warns about zero credits and duplicate instruments, and opens the narration and bill-by-bill
    ''' dialogs at Short Narration. It then updates the balance label and totals. The branches are
    ''' tested in order, and only the first match acts.
    ''' </summary>
    Private Sub KpGridV1_RowColEnter2(ByVal sender As Object) Handles KpGridV1.RowColEnter2
        ' When the amount trackers agree and are non-zero, and the row after the current one has
        ' no D/C, leaving Short Narration sends focus to txtNarration1 below the grid.
        If tmpAccountAmt = tmpAccountAmtCr And tmpAccountAmtCr <> 0 And KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index + 1).Cells(GrdTag_DC).Value) = 0 Then
            txtNarration1.Focus()
        End If
        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_DC And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value) = 0 Then
        End If
        ' An empty Account cell opens ListMaster exactly over it. The cell's rectangle is relative
        ' to the grid, so the grid's own Left and Top are added. Exit Sub returns before the
        ' balance label and totals are touched.
        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value) = 0 Then
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            ListMaster.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            ListMaster.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True
            ListMaster.Focus()
            Exit Sub
        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_InstType And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value) = 0 Then
            ListInstType.TextBox1.Text = ""
            ListInstType.TextBox1.SelectionStart = 1
            ListInstType.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            ListInstType.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            ListInstType.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            ListInstType.Visible = True
            ListInstType.Focus()
            Exit Sub
        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_PDCType And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType).Value) = 0 Then
            ListTranType.TextBox1.Text = ""
            ListTranType.TextBox1.SelectionStart = 1
            ListTranType.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            ListTranType.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            ListTranType.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            ListTranType.Visible = True
            ListTranType.Focus()
            Exit Sub
        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = 3 And Val(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Amount Should not be Zero"
            frmMsgOk.ShowDialog()
            frmMsgOk.Dispose()
            Exit Sub
        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = 0 And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value) > 0 Then
            If DefCrDr <> KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value And Len(DefCrDr) > 0 Then
                DefCrDr = ""
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value = ""
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value = ""
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--"
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstNO).Value = ""
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr).Value = ""
            End If
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(1)
        ElseIf KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" And KpGridV1.Grid.CurrentCell.ColumnIndex = 1 And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value) > 0 Then
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(3)
        ElseIf KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "D" And KpGridV1.Grid.CurrentCell.ColumnIndex = 1 And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value) > 0 Then
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(KpGridV1.Grid.CurrentCell.ColumnIndex + 1)
        ElseIf KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value = "C" And KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Debit Then
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(3)
        ElseIf KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value = "D" And KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Credit Then
            If KpGridV1.Grid.Columns(GrdTag_PDCType).Visible Then
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType)
            ElseIf KpGridV1.Grid.Columns(GrdTag_InstType).Visible And KpGridV1.Grid.Columns(GrdTag_InstNO).Visible Then
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType)
            Else
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr)
            End If
        ElseIf Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value) > 0 And (KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Credit Or KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Debit) Then
            If KpGridV1.Grid.Columns(GrdTag_PDCType).Visible Then
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType)
            ElseIf KpGridV1.Grid.Columns(GrdTag_InstType).Visible And KpGridV1.Grid.Columns(GrdTag_InstNO).Visible Then
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType)
            Else
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr)
            End If
            If Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(1).Value) > 0 Then
                If C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(1).Value, 2)) = 111 Then
                    KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr)
                End If
            End If
        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_PDCType Then
            If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType).Value = "Regular" Then
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType + 2)
            Else
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType + 1)
            End If
        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_PDCDate Then
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_PDCDate + 1)
        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_InstType Then
            If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--" Then
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType + 2)
            Else
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType + 1)
            End If
        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_InstNO Then
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstNO + 1)
            Dim VchNo As String = ""
            Dim NDate As String = ""
            If C_MS.IsInstrumentExist(GetInstNo(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value), KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstNO).Value, VchNo, NDate, ModVchCode) Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "This Instrument No. Allready Saved on Dated :" & NDate & "  , VchnO : " & VchNo & " Would you like to continue ?"
                frmMsgYesNo.ShowDialog()
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Then

                    Exit Sub
                End If
            End If
        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr Then
            ' When KpTextBox1 holds Y, the row's hidden long narrations go to
            ' FrmMultiEntryNarration through the shared KP_MLongNarration1 and KP_MLongNarration2
            ' values, together with the 1-based serial number and the account. They are read back
            ' into the hidden columns after the dialog closes.
            If KpTextBox1.TextBox1.Text = "Y" Then
                KP_MLongNarration1 = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Narration1).Value
                KP_MLongNarration2 = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Narration2).Value
                FrmMultiEntryNarration.P_SRno = KpGridV1.Grid.CurrentRow.Index + 1
                FrmMultiEntryNarration.P_ActName = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value
                FrmMultiEntryNarration.ShowDialog()
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Narration1).Value = KP_MLongNarration1
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Narration2).Value = KP_MLongNarration2

            End If

            ' For a row with a side, the account master is loaded. A bill-by-bill account opens
            ' the reference dialog with the credit days, voucher date, side and voucher number. It
            ' also gets the row's amount, taken from Credit for C rows and from Debit otherwise,
            ' passed as both the total and the on-account amount.
            If Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value) > 0 Then

                Dim AccMasterInfo As udtMasterAcc
                AccMasterInfo = LoadAccMaster(C_MS.MasterName2Code(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2), ModVchCode)

                If AccMasterInfo.BillByBill Then

                    frmBillByBillRefAct.AccountRow = KpGridV1.Grid.CurrentRow.Index
                    frmBillByBillRefAct.LimitSaleDays = AccMasterInfo.CreditDaySale
                    frmBillByBillRefAct.LimitPurDays = AccMasterInfo.CreditDayPur
                    frmBillByBillRefAct.CrOpDate = txtDate.TextBox1.Text
                    frmBillByBillRefAct.AccountDC_Nataure = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value
                    frmBillByBillRefAct.tmpModvchcode = ModVchCode
                    frmBillByBillRefAct.tmpVchNoForNewRef = txtVchNo.TextBox1.Text
                    frmBillByBillRefAct.AccountName = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value
                    If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" Then
                        frmBillByBillRefAct.AccountAmount = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value
                        frmBillByBillRefAct.OnAccountAmount = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value
                    Else
                        frmBillByBillRefAct.AccountAmount = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                        frmBillByBillRefAct.OnAccountAmount = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                    End If
                    frmBillByBillRefAct.lblCrDayPur.Visible = True
                    frmBillByBillRefAct.ShowDialog()
                    frmBillByBillRefAct.Dispose()
                End If
            End If
            ' Finishing Short Narration moves to column 0 of the next row and copies the side of
            ' the row just left, so consecutive rows default to the same D or C.
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index + 1).Cells(0)
            If KpGridV1.Grid.CurrentRow.Index > 0 Then
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index - 1).Cells(0).Value
            End If
        End If
        ' With an account in the current row, the balance label shows its balance at the voucher
        ' date after this row's amount. A credit is passed as a positive pending amount and a
        ' debit as a negative one; zero is passed when neither is entered.
        If Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value) > 0 Then
            lblCurBalance.Visible = True
            Dim AccBal As Double
            AccBal = 0
            If Val(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value) > 0 Or Val(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value) <= 0 Then
                If Val(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value) = 0 Then
                    AccBal = C_MS.GetAccountBalance(C_MS.MasterName2Code(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2), txtDate.TextBox1.Text, 0, True, False)
                Else
                    AccBal = C_MS.GetAccountBalance(C_MS.MasterName2Code(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2), txtDate.TextBox1.Text, KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value, True, False)
                End If
            ElseIf Val(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value) > 0 Then
                If Val(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value) = 0 Then
                    AccBal = C_MS.GetAccountBalance(C_MS.MasterName2Code(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2), txtDate.TextBox1.Text, 0, True, False)
                Else
                    AccBal = C_MS.GetAccountBalance(C_MS.MasterName2Code(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2), txtDate.TextBox1.Text, KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value * -1, True, False)
                End If

            End If
            ' Negative balances print as Dr with the sign removed, and all others as Cr. For
            ' example, -1500 shows 1500 formatted to two decimals, followed by Dr.
            If AccBal < 0 Then
                lblCurBalance.Text = "(Cur. Balance. " & KPCurrencyFormat(AccBal * -1, 2) & " Dr)"
            Else
                lblCurBalance.Text = "(Cur. Balance. " & KPCurrencyFormat(AccBal, 2) & " Cr)"
            End If

        End If
        If KpGridV1.Grid.CurrentRow.Index = 1 And KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value = "D" Then
            KpGridV1.Grd_Nature(GrdTag_Account) = 17  'ACCOUNTText
        Else
            KpGridV1.Grd_Nature(GrdTag_Account) = 17  'ACCOUNTText
        End If
        If KpGridV1.Grid.CurrentCell.ColumnIndex = 1 Or KpGridV1.Grid.CurrentCell.ColumnIndex = 2 Then
        End If
        ReCalculate()

    End Sub

    ''' <summary>
    ''' Handles keys typed in the grid. It records the D/C value before it changes and fills the
    ''' account with F7. It adds or modifies an account master with F3/Alt+C or Alt/Ctrl+M, and
    ''' opens the matching popup list when Enter is pressed on an empty lookup cell.
    ''' </summary>
    Private Sub KpGridV1_RowColKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridV1.RowColKeyDown
        Dim AccBal As Double
        ' Captured before the key edits the cell, so that RowColEnter2 can tell whether the side
        ' was changed.
        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_DC Then
            DefCrDr = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value
        End If
        ' F7 in Account fills in the last account saved on voucher type 14 for this row's side and
        ' resets the instrument type to --N.A.--. SuppressKeyPress keeps F7 out of the KeyPress
        ' step.
        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And e.KeyCode = Keys.F7 Then
            e.SuppressKeyPress = True
            Dim LastActCode As Long
            LastActCode = C_MS.GetLastSavedAct(14, KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value)
            If LastActCode > 0 Then
                KpGridV1.Grid.CurrentCell.Value = C_MS.MasterCode2Name(LastActCode)
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--"
            End If
        End If
        ' And binds tighter than Or, so this matches F3 alone or Alt+C. The add is refused without
        ' the Account_Add right. frmAccount reports the new name through Master_F3, where empty
        ' means nothing was added, and that name is then placed in ListMaster.
        If (KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account) And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add Then
                Exit Sub
            End If
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog()
            frmAccount.Dispose()

            If Master_F3 = "" Then
                Exit Sub
            End If
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            e.SuppressKeyPress = True
        ElseIf (KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account) And ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify Then
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(KpGridV1.Grid.CurrentCell.Value, 2)
            frmAccount.ShowDialog()
            frmAccount.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""
        Else
            ' Enter on an empty Account, Instrument Type or PDC Type cell opens the matching list
            ' over the cell. SendKeys then types a space and a backspace into the focused list,
            ' which leaves its text empty but passes keystrokes through it.
            If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And e.KeyCode = Keys.Enter And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value) = 0 Then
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
                    System.Windows.Forms.SendKeys.Send(" ")
                    System.Windows.Forms.SendKeys.Send("{backspace}")
                End If
            ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_InstType And e.KeyCode = Keys.Enter And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value) = 0 Then
                ListInstType.TextBox1.Text = ""
                ListInstType.TextBox1.SelectionStart = 1
                ListInstType.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
                ListInstType.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
                ListInstType.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
                ListInstType.Visible = True
                ListInstType.Focus()
                ListInstType.TextBox1.Text = ""
                ListInstType.TextBox1.SelectionStart = 1
                If ListInstType.ListBox1.Items.Count > 0 Then
                    System.Windows.Forms.SendKeys.Send(" ")
                    System.Windows.Forms.SendKeys.Send("{backspace}")
                End If
            ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_PDCType And e.KeyCode = Keys.Enter And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType).Value) = 0 Then
                ListTranType.TextBox1.Text = ""
                ListTranType.TextBox1.SelectionStart = 1
                ListTranType.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
                ListTranType.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
                ListTranType.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
                ListTranType.Visible = True
                ListTranType.Focus()
                ListTranType.TextBox1.Text = ""
                ListTranType.TextBox1.SelectionStart = 1
                If ListTranType.ListBox1.Items.Count > 0 Then
                    System.Windows.Forms.SendKeys.Send(" ")
                    System.Windows.Forms.SendKeys.Send("{backspace}")
                End If
            End If
            ' Every key outside the add and modify branches ends here after the totals are
            ' refreshed. The lines below run only when one of those branches got a name back.
            ReCalculate()
            Exit Sub
        End If
        ' Shows the chosen account's balance at the voucher date, then writes the name from
        ' ListMaster into the current cell.
        lblCurBalance.Visible = True
        AccBal = C_MS.GetAccountBalance(C_MS.MasterName2Code(ListMaster.TextBox1.Text, 2), txtDate.TextBox1.Text, 0, True, False)
        If AccBal < 0 Then
            lblCurBalance.Text = "(Cur. Balance. " & KPCurrencyFormat(AccBal * -1, 2) & " Dr)"
        Else
            lblCurBalance.Text = "(Cur. Balance. " & KPCurrencyFormat(AccBal, 2) & " Cr)"
        End If
        KpGridV1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
        ReCalculate()

    End Sub

    ''' <summary>
    ''' Printable keys typed in a lookup cell start a search: the popup list opens over the cell,
    ''' seeded with the typed character. Asc of the key char is compared with Keys.Tab (9) and
    ''' Keys.Enter (13), so those two characters pass through untouched. Keys in the D/C column are
    ''' left to the grid.
    ''' </summary>
    Private Sub KpGridV1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridV1.RowColKeyPress
        If Asc(e.KeyChar) = Keys.Tab Then
            Exit Sub
        ElseIf Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Enter Then
            Exit Sub
        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_DC Then
        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account Then
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            ListMaster.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            ListMaster.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True
            ListMaster.Focus()
            ' The typed character becomes the list text, and SelectionStart 1 places the caret
            ' after it so the next keystrokes append. The space-backspace pair then runs input
            ' through the list's text box.
            ListMaster.TextBox1.Text = e.KeyChar
            ListMaster.TextBox1.SelectionStart = 1
            System.Windows.Forms.SendKeys.Send(" ")
            System.Windows.Forms.SendKeys.Send("{backspace}")
        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_InstType Then
            ListInstType.TextBox1.Text = ""
            ListInstType.TextBox1.SelectionStart = 1
            ListInstType.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            ListInstType.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            ListInstType.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            ListInstType.Visible = True
            ListInstType.Focus()
            ' The instrument and PDC lists get the typed character but no SendKeys pair.
            ListInstType.TextBox1.Text = e.KeyChar
            ListInstType.TextBox1.SelectionStart = 1
        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_PDCType Then
            ListTranType.TextBox1.Text = ""
            ListTranType.TextBox1.SelectionStart = 1
            ListTranType.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            ListTranType.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            ListTranType.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            ListTranType.Visible = True
            ListTranType.Focus()
            ListTranType.TextBox1.Text = e.KeyChar
            ListTranType.TextBox1.SelectionStart = 1
        End If
        ReCalculate()
    End Sub
    ''' <summary>
    ''' Sets the shared GridValueValid flag to False for cells that don't apply to the current row.
    ''' These are Debit on C rows, Credit on D rows, Instrument No. when the type is --N.A.--, and
    ''' PDC Date on Regular rows. Any other cell is valid.
    ''' </summary>
    Private Sub KpGridV1_RowColValid(ByVal sender As Object) Handles KpGridV1.RowColValid
        GridValueValid = True
        If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value = "C" And KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Debit Then
            GridValueValid = False
        ElseIf KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value = "D" And KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Credit Then
            GridValueValid = False
        End If
        If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--" And KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_InstNO Then
            GridValueValid = False
        End If
        If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType).Value = "Regular" And KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_PDCDate Then
            GridValueValid = False
        End If
        ReCalculate()
    End Sub
    ''' <summary>
    ''' Commits an account from ListMaster into the grid. F7 fetches the last saved account for this
    ''' row's side, and F3/Alt+C or Alt/Ctrl+M adds or edits a master. Any key other than Enter
    ''' leaves the list open.
    ''' </summary>
    Private Sub ListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMaster.Text_KeyDown
        Dim LastActCode As Long
        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And e.KeyCode = Keys.F7 Then
            LastActCode = C_MS.GetLastSavedAct(14, KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value)
            If LastActCode > 0 Then
                ListMaster.TextBox1.Text = C_MS.MasterCode2Name(LastActCode)
                ' GoTo skips the add, modify and Enter checks and goes straight to the commit code
                ' below.
                GoTo EnterLoop
            End If
        End If
        ' As in RowColKeyDown, And binds tighter than Or, so this matches F3 or Alt+C. The new
        ' name returned in Master_F3 replaces the list contents and falls through to the commit.
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add Then
                Exit Sub
            End If
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog()
            frmAccount.Dispose()

            If Master_F3 = "" Then
                Exit Sub
            End If
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        ElseIf e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify Then
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(ListMaster.TextBox1.Text, 2)
            frmAccount.ShowDialog()
            frmAccount.Dispose()

            If Master_AltM = "" Then
                Exit Sub
            End If
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If
EnterLoop:
        ' The list's selected item overwrites the text box before the commit, so the value written
        ' is ListBox1's current text.
        ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
        Dim AccBal As Double
        lblCurBalance.Visible = True
        AccBal = C_MS.GetAccountBalance(C_MS.MasterName2Code(ListMaster.TextBox1.Text, 2), txtDate.TextBox1.Text, 0, True, False)
        If AccBal < 0 Then
            lblCurBalance.Text = "(Cur. Balance. " & KPCurrencyFormat(AccBal * -1, 2) & " Dr)"
        Else
            lblCurBalance.Text = "(Cur. Balance. " & KPCurrencyFormat(AccBal, 2) & " Cr)"
        End If
        ' Converting the name to a code and back to a name stores the account under the spelling
        ' held in the master.
        KpGridV1.Grid.CurrentCell.Value = C_MS.MasterCode2Name(C_MS.MasterName2Code(ListMaster.TextBox1.Text, 2))
        KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account)
        KpGridV1.Focus()
        ' New rows default to instrument type --N.A.-- and row type Regular. RowColValid and
        ' RowColEnter2 use these defaults to skip Instrument No. and PDC Date.
        If Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value) = 0 Then
            KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--"
        End If
        If Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType).Value) = 0 Then
            KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType).Value = "Regular"
        End If
        ReCalculate()

        Dim tmpNxtCol As Integer = 0
        Dim tmpColCount As Integer = KpGridV1.Grid.CurrentCell.ColumnIndex + 2
        ' Moves to Credit (index 3) for C rows and to Debit (index 2) otherwise, then clears and
        ' hides ListMaster.
        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value) > 0 Then
            If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" Then
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(3)
            Else
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(2)
            End If
        End If
        ListMaster.TextBox1.Text = ""
        ListMaster.ListBox1.Items.Clear()
        ListMaster.Visible = False

    End Sub
    ''' <summary>
    ''' On Enter, moves the current cell to Account and hides ListMaster.
    ''' </summary>
    Private Sub ListDrCr_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC + 1)
            KpGridV1.Focus()
            Dim tmpNxtCol As Integer = 0
            Dim tmpColCount As Integer = KpGridV1.Grid.CurrentCell.ColumnIndex + 1
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(1)
            ListMaster.TextBox1.Text = ""
            ListMaster.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' On Enter, writes the selected instrument type into the cell. --N.A.-- clears Instrument No.
    ''' and moves to Short Narration; any other type moves to Instrument No. SuppressKeyPress keeps
    ''' Enter from reaching the KeyPress stage.
    ''' </summary>
    Private Sub ListInstType_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListInstType.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            ListInstType.TextBox1.Text = ListInstType.ListBox1.Text
            KpGridV1.Grid.CurrentCell.Value = ListInstType.TextBox1.Text
            If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--" Then
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstNO).Value = ""
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType + 2)
            Else
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType + 1)
            End If
            KpGridV1.Focus()
            Dim tmpNxtCol As Integer = 0
            Dim tmpColCount As Integer = 0
            ListInstType.TextBox1.Text = ""
            ListInstType.Visible = False
        End If
    End Sub
    Private Sub txtNarration1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarration1.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4StdNarr.MasterVchType = 116
            frmF4StdNarr.LongNar1 = True
            frmF4StdNarr.tmpVchtype = 14
            frmF4StdNarr.ShowDialog()
            frmF4StdNarr.Dispose()
            txtNarration1.TextBox1.Text = SelectedNarr
        End If
        If e.KeyCode = Keys.F7 Or (e.Alt And e.KeyCode = Keys.R) Then
            txtNarration1.TextBox1.Text = C_MS.GetLongNarration1(14)
        End If
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.StandardNarration_Add Then
                Exit Sub
            End If
            Master_F3_ShortNarr = ""
            frmStdNarration.KpBackScreen1.lblTitle.Text = "Standard Narration Master - Add"
            frmStdNarration.F3CreateMaster = True
            frmStdNarration.ShowDialog()
            frmStdNarration.Dispose()
            txtNarration1.TextBox1.Text = Master_F3_LongNarr1
        ElseIf e.KeyCode = Keys.M And e.Alt Then
        ElseIf e.KeyCode = Keys.Escape Then

        End If

    End Sub
    Private Sub txtNarration2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarration2.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4StdNarr.MasterVchType = 116
            frmF4StdNarr.LongNar2 = True
            frmF4StdNarr.tmpVchtype = 14
            frmF4StdNarr.ShowDialog()
            frmF4StdNarr.Dispose()
            txtNarration2.TextBox1.Text = SelectedNarr
        End If
        If e.KeyCode = Keys.F7 Or (e.Alt And e.KeyCode = Keys.R) Then
            txtNarration2.TextBox1.Text = C_MS.GetLongNarration2(14)
        End If
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.StandardNarration_Add Then
                Exit Sub
            End If
            Master_F3_ShortNarr = ""
            frmStdNarration.KpBackScreen1.lblTitle.Text = "Standard Narration Master - Add"
            frmStdNarration.F3CreateMaster = True
            frmStdNarration.ShowDialog()
            frmStdNarration.Dispose()
            txtNarration2.TextBox1.Text = Master_F3_LongNarr2
        ElseIf e.KeyCode = Keys.M And e.Alt Then
        ElseIf e.KeyCode = Keys.Escape Then

        End If
    End Sub
    ''' <summary>
    ''' On Enter, writes Regular or PDC into the cell. Regular clears PDC Date and moves to
    ''' Instrument Type. PDC pre-fills PDC Date with the voucher date text and moves onto it.
    ''' </summary>
    Private Sub ListTranType_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListTranType.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            ListTranType.TextBox1.Text = ListTranType.ListBox1.Text
            KpGridV1.Grid.CurrentCell.Value = ListTranType.TextBox1.Text
            If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType).Value = "Regular" Then
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_PDCDate).Value = ""
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType + 2)
            Else
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_PDCDate).Value = txtDate.TextBox1.Text
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType + 1)
            End If
            KpGridV1.Focus()
            Dim tmpNxtCol As Integer = 0
            Dim tmpColCount As Integer = 0
            ListTranType.TextBox1.Text = ""
            ListTranType.Visible = False
        End If


    End Sub
    ''' <summary>
    ''' Shows or hides detail columns according to the account in KpListBox3. Under parent group 111
    ''' the instrument columns are hidden, and the PDC columns too when PostDated is off. Otherwise
    ''' the instrument columns show and the PDC columns follow PostDated. Short Narration (index 8)
    ''' takes up the hidden width.
    ''' </summary>
    Private Sub KpListBox3_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpListBox3.Text_Change
        If C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpListBox3.TextBox1.Text, 2)) = 111 Then
            If Not GlobalConstant.ConfAcctVij.PostDated Then
                KpGridV1.Grid.Columns(GrdTag_PDCType).Visible = False
                KpGridV1.Grid.Columns(GrdTag_PDCDate).Visible = False
                KpGridV1.Grid.Columns(8).Width = 300
            End If
            KpGridV1.Grid.Columns(GrdTag_InstType).Visible = False
            KpGridV1.Grid.Columns(GrdTag_InstNO).Visible = False
            If Not KpGridV1.Grid.Columns(GrdTag_PDCType).Visible And Not KpGridV1.Grid.Columns(GrdTag_PDCDate).Visible Then
                ' 485 is 130, plus 80 + 90 for both PDC columns, plus 75 + 110 for both instrument
                ' columns.
                KpGridV1.Grid.Columns(8).Width = 485
            Else
                KpGridV1.Grid.Columns(8).Width = 300
            End If
        Else
            If GlobalConstant.ConfAcctVij.PostDated Then
                KpGridV1.Grid.Columns(GrdTag_PDCType).Visible = True
                KpGridV1.Grid.Columns(GrdTag_PDCDate).Visible = True
                KpGridV1.Grid.Columns(8).Width = 130
            End If
            KpGridV1.Grid.Columns(GrdTag_InstType).Visible = True
            KpGridV1.Grid.Columns(GrdTag_InstNO).Visible = True
            ' 300 is 130 plus the 80 + 90 of the hidden PDC columns. With those columns shown,
            ' Short Narration goes back to 130.
            If Not KpGridV1.Grid.Columns(GrdTag_PDCType).Visible And Not KpGridV1.Grid.Columns(GrdTag_PDCDate).Visible Then
                KpGridV1.Grid.Columns(8).Width = 300
            Else
                KpGridV1.Grid.Columns(8).Width = 130
            End If
        End If
    End Sub

    ''' <summary>
    ''' Account add and modify shortcuts for KpListBox3, the same as for ListMaster. The two checks
    ''' are separate Ifs, and a refused right or an empty result ends the method.
    ''' </summary>
    Private Sub KpListBox3_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpListBox3.Text_KeyDown
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add Then
                Exit Sub
            End If
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog()
            frmAccount.Dispose()

            If Master_F3 = "" Then
                Exit Sub
            End If
            KpListBox3.ListBox1.Items.Clear()
            KpListBox3.ListBox1.Items.Add(Master_F3)
            KpListBox3.ListBox1.SelectedIndex = 0
            KpListBox3.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify Then
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(KpListBox3.TextBox1.Text, 2)
            frmAccount.ShowDialog()
            frmAccount.Dispose()

            If Master_AltM = "" Then
                Exit Sub
            End If
            KpListBox3.ListBox1.Items.Clear()
            KpListBox3.ListBox1.Items.Add(Master_AltM)
            KpListBox3.ListBox1.SelectedIndex = 0
            KpListBox3.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub KpListBox3_Load(sender As Object, e As EventArgs) Handles KpListBox3.Load

    End Sub
    ' Debit and credit totals of the grid.
    Private Sub ReCalculate()
        ' GridColumnTotal sums a grid column. The formatted results are what cmdSave_Click parses
        ' with CDbl for its zero-amount test, so this has to run after edits for that test to see
        ' current values.
        lblDebitAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridV1.Grid, GrdTag_Debit), 2)
        lblCreditAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridV1.Grid, GrdTag_Credit), 2)
    End Sub
End Class
