' Lets the user split one account's amount into bill references and writes them back into the
' shared udtAccountRef array. Load sets up the grid columns, fills rows from udtAccountRef and
' works out the signed allocated total. KpGridV1_Grid_CellChanged then recomputes that total and
' fills in blank amount, due date and D/C cells. The labels under the grid show the allocated
' total and any amount left on account. cmdSave_Click clears udtAccountRef and rebuilds it from
' the grid rows, then closes the form.
Partial Public Class frmBillByBill
    Public MultiCurrINAccount As Boolean
    ''' <summary>
    ''' Rate used in KpGridV1_Grid_CellChanged and KpGridV1_Grid_TextKeyDown: the multi-currency
    ''' cell is the row amount times this value, e.g. 300.00 * 1.5 gives 450.00.
    ''' </summary>
    Public MultiCurrINAmount As Double
    Public MultiCurrSymbol As String
    Public tmpVchNoForNewRef As String

    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    ''' <summary>
    ''' Set to False in both branches of KpGridV1_Grid_CellkeyDown and read nowhere else in this
    ''' class.
    ''' </summary>
    Private GridLast_Colindex As Boolean

    Public AccountName As String
    Public AccountAmount As Double
    Public LimitSaleDays As Integer
    Public LimitPurDays As Integer
    Public CrOpDate As Date
    Public tmpNefRefVchNo As String
    Public OnAccountAmount As Double

    ''' <summary>
    ''' The account's nature letter. Code compares it with "C" and treats any other value as debit,
    ''' so grid D/C cells must hold the same letters for rows to add rather than subtract.
    ''' </summary>
    Public AccountDC_Nataure As String
    ''' <summary>
    ''' Signed allocated total. Rows whose D/C matches AccountDC_Nataure add and other rows
    ''' subtract. The label code then replaces a negative total with its magnitude.
    ''' </summary>
    Public tmpAccountAmt As Double

    ''' <summary>
    ''' Column indexes 0 to 4 are fixed. tmpGrdIndex is the next free index, and Load gives the
    ''' optional columns indexes from it.
    ''' </summary>
    Dim GrdTag_Method As Integer = 0
    Dim GrdTag_Ref As Integer = 1
    Dim GrdTag_Amount As Integer = 2
    Dim GrdTag_DC As Integer = 3
    Dim GrdTag_DueDate As Integer = 4
    Dim tmpGrdIndex As Integer = 5
    ''' <summary>
    ''' Stays 0 unless Load gives it a column. The same holds for GrdTag_Group and GrdTag_Narration.
    ''' </summary>
    Dim GrdTag_MultiCurr As Integer
    Dim GrdTag_Group As Integer
    Dim GrdTag_Narration As Integer

    Public Sub New()
        InitializeComponent()
        ' cmdSave_Click has no Handles clause, so this line is what connects the Save button to
        ' it.
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub
    Private Sub frmAccBillByBillOpn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        ' Alt+S and F2 go through the same save path as the button, but only while the button is
        ' enabled.
        If (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmAccBillByBillOpn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Optional columns get indexes in a fixed order: multi-currency, then group, then
        ' narration. For example, with multi-currency and narration on and group off, MultiCurr
        ' gets 5, Narration gets 6 and ColumnCount is 7.
        If MultiCurrINAccount = True Then
            GrdTag_MultiCurr = tmpGrdIndex
            tmpGrdIndex = tmpGrdIndex + 1
        End If

        If ConfAcctVij.udtAccountBillByBillConfigDet.EnableGrpRef = True Then
            GrdTag_Group = tmpGrdIndex
            tmpGrdIndex = tmpGrdIndex + 1
        End If

        If ConfAcctVij.udtAccountBillByBillConfigDet.EnableBillRefNarration = True Then
            GrdTag_Narration = tmpGrdIndex
            tmpGrdIndex = tmpGrdIndex + 1
        End If

        ' ColumnCount must be set before any Columns(index) access below, because every index used
        ' must already exist.
        KpGridV1.Grid.ColumnCount = tmpGrdIndex
        KpGridV1.Grid.Columns(GrdTag_Method).Name = "Method"
        KpGridV1.Grid.Columns(GrdTag_Ref).Name = "Ref."
        KpGridV1.Grid.Columns(GrdTag_Amount).Name = "Amount (Rs.)"
        KpGridV1.Grid.Columns(GrdTag_DC).Name = "D/C"
        KpGridV1.Grid.Columns(GrdTag_DueDate).Name = "Due Date"


        KpGridV1.Grid.Columns(GrdTag_Method).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grd_Nature(GrdTag_Method) = Enum_Grd_Nature.LookUp

        KpGridV1.Grid.Columns(GrdTag_Amount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridV1.Grd_Nature(GrdTag_Amount) = Enum_Grd_Nature.TextNumBox

        KpGridV1.Grid.Columns(GrdTag_Ref).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grd_Nature(GrdTag_Ref) = Enum_Grd_Nature.TextMaster
        KpGridV1.Grd_TextChr(GrdTag_Ref) = 25

        KpGridV1.Grid.Columns(GrdTag_DC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridV1.Grd_Nature(GrdTag_DC) = Enum_Grd_Nature.ComboBox

        KpGridV1.Grid.Columns(GrdTag_DueDate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridV1.Grd_Nature(GrdTag_DueDate) = Enum_Grd_Nature.TextNumDate

        KpGridV1.Width = 931
        KpGridV1.Grid.Columns(GrdTag_Ref).Width = 515
        KpGridV1.Grid.Columns(GrdTag_Method).Width = 90
        KpGridV1.Grid.Columns(GrdTag_Amount).Width = 100
        KpGridV1.Grid.Columns(GrdTag_DC).Width = 50
        KpGridV1.Grid.Columns(GrdTag_DueDate).Width = 90

        If MultiCurrINAccount = True Then
            KpGridV1.Grid.Columns(GrdTag_MultiCurr).Name = "Multi Curr (" & MultiCurrSymbol & ")"
            KpGridV1.Grid.Columns(GrdTag_MultiCurr).Width = 100

            ' Each optional column takes its width from the Ref column, which keeps the grid at
            ' 931. With all three optional columns, Ref ends at 515-100-125-128 = 162.
            KpGridV1.Grid.Columns(GrdTag_Ref).Width = KpGridV1.Grid.Columns(GrdTag_Ref).Width - 100
            KpGridV1.Grid.Columns(GrdTag_MultiCurr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            KpGridV1.Grd_Nature(GrdTag_MultiCurr) = Enum_Grd_Nature.TextNumBox
        End If

        If ConfAcctVij.udtAccountBillByBillConfigDet.EnableGrpRef = True Then
            KpGridV1.Grid.Columns(GrdTag_Group).Name = "Group"
            KpGridV1.Grid.Columns(GrdTag_Group).Width = 125

            KpGridV1.Grid.Columns(GrdTag_Ref).Width = KpGridV1.Grid.Columns(GrdTag_Ref).Width - 125
            KpGridV1.Grid.Columns(GrdTag_Group).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            KpGridV1.Grd_Nature(GrdTag_Group) = Enum_Grd_Nature.MasterLookUp

        End If

        If ConfAcctVij.udtAccountBillByBillConfigDet.EnableBillRefNarration = True Then
            KpGridV1.Grid.Columns(GrdTag_Narration).Name = "Narration"
            KpGridV1.Grid.Columns(GrdTag_Narration).Width = 128

            KpGridV1.Grid.Columns(GrdTag_Ref).Width = KpGridV1.Grid.Columns(GrdTag_Ref).Width - 128
            KpGridV1.Grid.Columns(GrdTag_Narration).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            KpGridV1.Grd_Nature(GrdTag_Narration) = Enum_Grd_Nature.TextMaster
            KpGridV1.Grd_TextChr(GrdTag_Narration) = 25
        End If


        ' There are always 100 rows. cmdSave_Click keeps only as many rows as udtAccountRef can
        ' hold.
        KpGridV1.Grid.RowCount = 100
        Application.DoEvents()

        For Each m As DataGridViewRow In KpGridV1.Grid.Rows
            ' Row headers number rows from 1.
            m.HeaderCell.Value = String.Format("{0}", m.Index + 1)
        Next

        ' Stops at the first entry with no RefNo, so stored references must be contiguous from
        ' index 0. Every loaded row is shown as "New Ref.", whatever Method it was saved with.
        For cntAcc As Integer = 0 To UBound(udtAccountRef) - 1
            If udtAccountRef(cntAcc).RefNo = Nothing Then Exit For
            KpGridV1.Grid.Rows(cntAcc).Cells(GrdTag_Ref).Value = udtAccountRef(cntAcc).RefNo
            KpGridV1.Grid.Rows(cntAcc).Cells(GrdTag_Amount).Value = FormatNumber(udtAccountRef(cntAcc).Amount, 2)
            KpGridV1.Grid.Rows(cntAcc).Cells(GrdTag_Method).Value = "New Ref."
            KpGridV1.Grid.Rows(cntAcc).Cells(GrdTag_DC).Value = MasterCode2DrCr(udtAccountRef(cntAcc).DC_Nature)
            KpGridV1.Grid.Rows(cntAcc).Cells(GrdTag_DueDate).Value = Format(udtAccountRef(cntAcc).DueDate, "dd-MM-yyyy")

            If MultiCurrINAccount = True Then
                KpGridV1.Grid.Rows(cntAcc).Cells(GrdTag_MultiCurr).Value = FormatNumber(udtAccountRef(cntAcc).MultiCur, 2)
            End If

            If ConfAcctVij.udtAccountBillByBillConfigDet.EnableBillRefNarration = True Then
                KpGridV1.Grid.Rows(cntAcc).Cells(GrdTag_Narration).Value = udtAccountRef(cntAcc).Narration
            End If

            If ConfAcctVij.udtAccountBillByBillConfigDet.EnableGrpRef = True Then
                KpGridV1.Grid.Rows(cntAcc).Cells(GrdTag_Group).Value = C_MS.MasterCode2Name(udtAccountRef(cntAcc).RefGrp)
            End If
        Next

        Application.DoEvents()

        lblAccount.Text = lblAccount.Text & AccountName
        lblAmount.Text = lblAmount.Text & " Rs. " & FormatNumber(AccountAmount, 2) & " " & AccountDC_Nataure & "r"
        lblOnAccount.Text = lblOnAccount.Text & " Rs. " & FormatNumber(AccountAmount, 2) & " " & AccountDC_Nataure & "r ) "
        ' Sums amounts down to the first blank amount cell. Example: a C account with rows 1000 C
        ' and 300 D gives 700.
        tmpAccountAmt = 0

        For Each XRow As DataGridViewRow In KpGridV1.Grid.Rows
            If KpGridV1.Grid.Rows(XRow.Index).Cells(GrdTag_Amount).Value = Nothing Then Exit For
            If KpGridV1.Grid.Rows(XRow.Index).Cells(GrdTag_DC).Value = AccountDC_Nataure Then
                tmpAccountAmt = tmpAccountAmt + KpGridV1.Grid.Rows(XRow.Index).Cells(GrdTag_Amount).Value
            Else
                tmpAccountAmt = tmpAccountAmt - KpGridV1.Grid.Rows(XRow.Index).Cells(GrdTag_Amount).Value
            End If
        Next

        ' This is an exact Double comparison. The on-account label shows unless the signed total
        ' equals AccountAmount exactly.
        If tmpAccountAmt = AccountAmount Then
            lblOnAccount.Visible = False
        Else
            lblOnAccount.Visible = True
        End If

        ' A negative total means the other side outweighs the account side. Example: a C account
        ' of 1000 with rows 200 C and 500 D gives -300. The label shows 300 Dr, and on account is
        ' 1000+300 = 1300 Cr.
        If tmpAccountAmt < 0 Then
            tmpAccountAmt = tmpAccountAmt * (-1)
            If AccountDC_Nataure = "C" Then
                lblCrDr_Nature.Text = "Dr"
                lblOnAccount.Text = "( On Account :  Rs. " & FormatNumber(AccountAmount + tmpAccountAmt, 2) & " Cr ) "
            Else
                lblCrDr_Nature.Text = "Cr"
                lblOnAccount.Text = "( On Account :  Rs. " & FormatNumber(AccountAmount + tmpAccountAmt, 2) & " Dr ) "
            End If
        Else
            ' With a non-negative total, what is left on account is AccountAmount minus the total.
            ' For example, 1000 - 700 = 300.
            If AccountDC_Nataure = "C" Then
                lblCrDr_Nature.Text = "Cr"
                lblOnAccount.Text = "( On Account :  Rs. " & FormatNumber(AccountAmount - tmpAccountAmt, 2) & " Cr ) "
            Else
                lblCrDr_Nature.Text = "Dr"
                lblOnAccount.Text = "( On Account :  Rs. " & FormatNumber(AccountAmount - tmpAccountAmt, 2) & " Dr ) "
            End If
        End If

        lblCrDr_Amt.Text = FormatNumber(tmpAccountAmt, 2)
        reCalculate()
        ' Columns 2 and 3 are the Amount and D/C columns. The total labels are placed under them
        ' using the current row, which exists because the grid has 100 rows.
        lblCrDr_Amt.Left = KpGridV1.Grid.GetCellDisplayRectangle(2, KpGridV1.Grid.CurrentRow.Index, False).Left + KpGridV1.Left
        lblCrDr_Amt.Width = KpGridV1.Grid.GetCellDisplayRectangle(2, KpGridV1.Grid.CurrentRow.Index, False).Width
        lblCrDr_Nature.Left = KpGridV1.Grid.GetCellDisplayRectangle(3, KpGridV1.Grid.CurrentRow.Index, False).Left + KpGridV1.Left
        lblCrDr_Nature.Width = KpGridV1.Grid.GetCellDisplayRectangle(3, KpGridV1.Grid.CurrentRow.Index, False).Width
        KpGridV1.ListBox1.Items.Clear()
        Application.DoEvents()

        ' "Adj. Ref." is offered, and the Ref column switches to an auto lookup, only if the
        ' account code and nature have adjustment references. "New Ref." is always added after it.
        If C_MS.CheckAdjustment_Ref(C_MS.MasterName2Code(AccountName, 2, Nothing), AccountDC_Nataure, Nothing) = True Then
            KpGridV1.ListBox1.Items.Add("Adj. Ref.")
            KpGridV1.Grd_Nature(GrdTag_Ref) = Enum_Grd_Nature.TextAutoLookup
            Application.DoEvents()
        End If

        KpGridV1.ListBox1.Items.Add("New Ref.")
        Application.DoEvents()
    End Sub
    Private Sub KpGridV1_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)

    End Sub
    Private Sub KpGridV1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Runs only when the current row has a Ref. It recomputes the signed total over the rows above
    ''' the first blank amount, then fills any empty cells in the current row.
    ''' </summary>
    Private Sub KpGridV1_Grid_CellChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Ref).Value = Nothing Then Exit Sub
        tmpAccountAmt = 0
        For Each XRow As DataGridViewRow In KpGridV1.Grid.Rows
            If KpGridV1.Grid.Rows(XRow.Index).Cells(GrdTag_Amount).Value = Nothing Then Exit For
            If KpGridV1.Grid.Rows(XRow.Index).Cells(GrdTag_DC).Value = AccountDC_Nataure Then
                tmpAccountAmt = tmpAccountAmt + KpGridV1.Grid.Rows(XRow.Index).Cells(GrdTag_Amount).Value
            Else
                tmpAccountAmt = tmpAccountAmt - KpGridV1.Grid.Rows(XRow.Index).Cells(GrdTag_Amount).Value
            End If
        Next

        ' Fires only on the Ref column (index 1) below the first row. A blank amount takes the
        ' unallocated balance. For example, AccountAmount 1000 and total 700 put 300.00 in the row
        ' and raise the total to 1000.
        If KpGridV1.Grid.CurrentRow.Index > 0 And KpGridV1.Grid.CurrentCell.ColumnIndex = 1 Then
            If Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value) = Nothing Then
                If AccountAmount - tmpAccountAmt < 0 Then
                    KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = FormatNumber(tmpAccountAmt - AccountAmount, 2)
                    tmpAccountAmt = tmpAccountAmt + (tmpAccountAmt - AccountAmount)
                Else
                    KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = FormatNumber(AccountAmount - tmpAccountAmt, 2)
                    tmpAccountAmt = tmpAccountAmt + (AccountAmount - tmpAccountAmt)
                End If
            End If
        End If

        ' A reference with no due date gets CrOpDate in the dd-MM-yyyy format that cmdSave_Click
        ' parses.
        If Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Ref).Value) > 0 And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value) = Nothing Then
            KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value = Format(CrOpDate, "dd-MM-yyyy")
        End If

        ' This covers rows the branch above left blank, such as the first row. Here the total is
        ' not increased by the filled amount.
        If Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Ref).Value) > 0 And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value) = Nothing Then
            If tmpAccountAmt >= 0 Then KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = FormatNumber(AccountAmount - tmpAccountAmt, 2)
            If tmpAccountAmt < 0 Then KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = FormatNumber(tmpAccountAmt - AccountAmount, 2)
            ' The multi-currency cell is recomputed only when the amount is auto-filled here.
            If MultiCurrINAccount = True Then
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_MultiCurr).Value = FormatNumber(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value * MultiCurrINAmount, 2)
            End If
        End If

        ' A blank D/C defaults to the account's own side, "C" or "D".
        If Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Ref).Value) > 0 And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value) = Nothing Then
            If AccountDC_Nataure = "C" Then
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C"
            Else
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "D"
            End If
        End If


        If tmpAccountAmt = AccountAmount Then
            lblOnAccount.Visible = False
        Else
            lblOnAccount.Visible = True
        End If

        ' This mirrors Load, except for positive totals. On a C account, a total of 1200 against
        ' 1000 shows 200 Dr, and a total of 700 shows 300 Cr. A total of exactly 0 leaves both
        ' labels unchanged.
        If tmpAccountAmt < 0 Then
            tmpAccountAmt = tmpAccountAmt * (-1)
            If AccountDC_Nataure = "C" Then
                lblCrDr_Nature.Text = "Dr"
                lblOnAccount.Text = "( On Account :  Rs. " & FormatNumber(AccountAmount + tmpAccountAmt, 2) & " Cr ) "
            Else
                lblCrDr_Nature.Text = "Cr"
                lblOnAccount.Text = "( On Account :  Rs. " & FormatNumber(AccountAmount + tmpAccountAmt, 2) & " Dr ) "
            End If
        Else
            If tmpAccountAmt > 0 Then
                If AccountDC_Nataure = "C" Then
                    lblCrDr_Nature.Text = "Cr"
                    lblOnAccount.Text = "( On Account :  Rs. " & FormatNumber(tmpAccountAmt - AccountAmount, 2) & " Dr ) "
                    If tmpAccountAmt - AccountAmount < 0 Then
                        lblOnAccount.Text = "( On Account :  Rs. " & FormatNumber(AccountAmount - tmpAccountAmt, 2) & " Cr ) "
                    End If
                Else
                    lblCrDr_Nature.Text = "Dr"
                    lblOnAccount.Text = "( On Account :  Rs. " & FormatNumber(tmpAccountAmt - AccountAmount, 2) & " Cr ) "
                    If tmpAccountAmt - AccountAmount < 0 Then
                        lblOnAccount.Text = "( On Account :  Rs. " & FormatNumber(AccountAmount - tmpAccountAmt, 2) & " Dr ) "
                    End If
                End If
            End If
        End If

        ' Shows the magnitude, because a negative total was turned positive above.
        lblCrDr_Amt.Text = FormatNumber(tmpAccountAmt, 2)

    End Sub
    Private Sub KpGridV1_Grid_CellkeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            ' Enter in any column of a row with no Method shows "Blank Reference". It then hides
            ' every popup editor of the grid control so that none stays open over the grid.
            If (KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Method).Value = Nothing And KpGridV1.Grid.CurrentCell.ColumnIndex <> GrdTag_Method) Then
                YesNoClick = Enum_YesNo.No
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Reference. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridV1.Grid.Focus()
                KpGridV1.txtLst.Visible = False
                KpGridV1.txtLstMaster.Visible = False
                KpGridV1.ListBox1.Visible = False
                KpGridV1.ListMaster.Visible = False
                KpGridV1.TextBox1.Visible = False
                Exit Sub
            End If
        End If

        ' A full recalculation through BillRefRecalculate runs on each key only when the
        ' F9GridRefesh flag is set.
        If F9GridRefesh = True Then RecalculateGrid()

        ' Focus moves to Save only on Enter in the last column, and only when nothing is left on
        ' account.
        If ((KpGridV1.Grid.ColumnCount = KpGridV1.Grid.CurrentCell.ColumnIndex + 1) And lblOnAccount.Visible = False And e.KeyCode = Keys.Enter) Then
            GridLast_Colindex = False
            cmdSave.Focus()
        Else
            GridLast_Colindex = False
        End If
    End Sub
    ''' <summary>
    ''' The selection colour goes white when a cell loses focus and silver when it gains it, so only
    ''' the focused grid shows a highlight.
    ''' </summary>
    Private Sub KpGridV1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.Grid_CellLostFocus
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub
    Private Sub KpGridV1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.Grid_CellGotFocus
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub
    Private Sub KpGridV1_Grid_TextKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Index 3 is the D/C column. A key there recomputes the multi-currency cell from the
        ' amount at the MultiCurrINAmount rate.
        If KpGridV1.Grid.CurrentCell.ColumnIndex = 3 Then
            KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_MultiCurr).Value = FormatNumber(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value * MultiCurrINAmount, 2)
        End If
    End Sub
    Private Sub KpGridV1_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub KpGridV1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub KpGridV1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True  'Sets drag to true
        mousex = Windows.Forms.Cursor.Position.X - Me.Left    'Gets the co-ordinates of mouse click
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top     'and stores it in x and y
    End Sub
    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then         'Checks if Drag is true, i.e mouse button is clicked on the control 
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey     'sets the location of the form to where the mouse moves
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False           'Sets drag to false, as the mouse button is no longer held down
    End Sub

    Private Sub KpGridV1_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridV1.Load

    End Sub

    Private Sub lblTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTitle.Click

    End Sub

    ' Writes the grid rows back into udtAccountRef (the fields Load shows), up to the first row with
    ' no Method; a part left on account is accepted only after the message is answered.
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' YesNoClick is reset to 0 before the dialog. Saving goes on only if the dialog changes
        ' it.
        If lblOnAccount.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Bill By Bill Amount is Not Fully Allocated. " & lblOnAccount.Text
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            If YesNoClick = 0 Then Exit Sub
        End If
        Dim AccCode As Long = C_MS.MasterName2Code(AccountName, 2, Nothing)
        ' Every entry is cleared first, so references from earlier saves cannot survive beyond the
        ' new rows.
        For i As Integer = 0 To UBound(udtAccountRef)
            udtAccountRef(i) = Nothing
        Next
        ' The upper bound is the smaller of the grid's last row and the array's, so the copy stays
        ' inside both.
        For i As Integer = 0 To Math.Min(KpGridV1.Grid.Rows.Count - 1, UBound(udtAccountRef))
            Dim R As DataGridViewRow = KpGridV1.Grid.Rows(i)
            If R.Cells(GrdTag_Method).Value = Nothing Then Exit For
            udtAccountRef(i).SrNo = i + 1
            udtAccountRef(i).Method = R.Cells(GrdTag_Method).Value
            udtAccountRef(i).MasterCode = AccCode
            udtAccountRef(i).RefNo = R.Cells(GrdTag_Ref).Value
            ' Commas are stripped before Val, because Val stops at the first comma: "1,250.00"
            ' would give 1, while "1250.00" gives 1250.
            udtAccountRef(i).Amount = Val(Replace(R.Cells(GrdTag_Amount).Value & "", ",", ""))
            udtAccountRef(i).DC_Nature = MasterDrCr2Code(R.Cells(GrdTag_DC).Value)
            udtAccountRef(i).Dated = CrOpDate
            ' The cell must hold a date in exact dd-MM-yyyy form, the same format Load and the
            ' auto-fill write. Otherwise ParseExact throws.
            udtAccountRef(i).DueDate = DateTime.ParseExact(R.Cells(GrdTag_DueDate).Value, "dd-MM-yyyy", Nothing)
            ' Only "Adj. Ref." rows get a RefCode, looked up by account code and the typed
            ' reference.
            If udtAccountRef(i).Method = "Adj. Ref." Then udtAccountRef(i).RefCode = C_MS.GetAdjustment_RefCode(AccCode, udtAccountRef(i).RefNo)
            If MultiCurrINAccount = True Then udtAccountRef(i).MultiCur = Val(Replace(R.Cells(GrdTag_MultiCurr).Value & "", ",", ""))
            If ConfAcctVij.udtAccountBillByBillConfigDet.EnableBillRefNarration = True Then udtAccountRef(i).Narration = R.Cells(GrdTag_Narration).Value
            ' The group cell holds a name, and it is stored back as a code.
            If ConfAcctVij.udtAccountBillByBillConfigDet.EnableGrpRef = True Then udtAccountRef(i).RefGrp = C_MS.MasterName2Code(R.Cells(GrdTag_Group).Value, 115, 0)
        Next
        Me.Close()
    End Sub

    ' The totals under the grid, refreshed from its rows.
    Private Sub reCalculate()
        RecalculateGrid()
    End Sub

    ' Allocated total and the part of the account amount left on account.
    Private Sub RecalculateGrid()
        ' The helper gets the grid, the amount and D/C column indexes, the account amount and
        ' nature, and the three total labels. Its result becomes OnAccountAmount.
        OnAccountAmount = BillRefRecalculate(KpGridV1.Grid, GrdTag_Amount, GrdTag_DC, AccountAmount, AccountDC_Nataure, lblCrDr_Amt, lblCrDr_Nature, lblOnAccount)
    End Sub
End Class
