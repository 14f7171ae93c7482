''' <summary>
''' Edits a list of GST lines, each tied to a reference voucher, and shows how much of a party
''' amount they leave unadjusted. Load reads public fields that the caller must set first and seeds
''' row 0 from them. It then fills rows from gstsummary when tmpVchcode &gt; 0, or otherwise from
''' the udtSelnoviaReceiptRef array. Cells are typed into overlay controls placed over the current
''' cell; each control's Enter handler writes the value and steps to the next visible column.
''' Committing a rate splits its tax by AccountCentral, regroups the three summary label rows and
''' refreshes OnAccountAmount, and saving writes the rows back to udtSelnoviaReceiptRef.
''' </summary>
Public Class frmAdjDrCrNote
    Public AccountName As String
    ''' <summary>
    ''' True selects the IGST layout: only the IGST amount column and one tax label column are
    ''' shown, and a committed rate goes wholly to IGST. False shows CGST and SGST instead and
    ''' splits each rate into two equal halves. Load, both loaders, the rate handlers and the
    ''' summary rebuild all branch on it, so it must be set before the form loads.
    ''' </summary>
    Public AccountCentral As Boolean
    Public tmpAmount As Double
    Public tmpVchNo As String
    Public StateCode As Long

    ''' <summary>
    ''' Result of reCalculate: tmpAccountAmt minus the grid total of taxable and tax amounts, also
    ''' shown in lblCrDr_Amt. It is public, so it stays readable after the form closes.
    ''' </summary>
    Public OnAccountAmount As Double
    ''' <summary>
    ''' Party amount the grid lines are measured against; reCalculate subtracts every row's amount
    ''' and taxes from it. Example: 11,800 with one row of 10,000 plus 1,800 IGST leaves 0.
    ''' </summary>
    Public tmpAccountAmt As Double
    ''' <summary>
    ''' Together with tmpIGSTAmt, tmpCGSTAmt and tmpSGSTAmt below, seeds row 0 and summary slot 0
    ''' during Load before either loader runs. A loader that finds rows overwrites that row; one
    ''' that finds none leaves it in place.
    ''' </summary>
    Public tmpSale_PurchAmt As Double
    Public tmpIGSTAmt As Double
    Public tmpCGSTAmt As Double
    Public tmpSGSTAmt As Double
    ''' <summary>
    ''' "Sale" picks the sale list of transaction natures, hides the ITC column and makes the
    ''' voucher lookup search vchtype 9. Any other value picks the purchase list and vchtype 2. The
    ''' code-to-text mapping in both loaders follows the same split, so list order and codes must
    ''' change together.
    ''' </summary>
    Public tmpGstNature As String
    Private tmpAmtSale_Purch As Double
    ''' <summary>
    ''' Above zero, Load reads the existing lines of this voucher from gstsummary; at zero or below
    ''' it reads udtSelnoviaReceiptRef instead.
    ''' </summary>
    Public tmpVchcode As Long
    ''' <summary>
    ''' Date shown in row 0 and in every row LoadData fills. It is also the fallback date when a
    ''' typed voucher number is not found in gstsummary.
    ''' </summary>
    Public tmpvchdate As Date

    ''' <summary>
    ''' Column positions in KpGridW1. Enter moves to the next visible column by index, so this
    ''' numbering is also the typing order. For example, in IGST mode the step after the GST% column
    ''' lands on IGST AMT, skips the hidden CGST and SGST columns and goes on to ITC.
    ''' </summary>
    Dim GrdTag_VchNo As Integer = 0
    Dim GrdTag_Date As Integer = 1
    Dim GrdTag_HSN As Integer = 2
    Dim GrdTag_Unit As Integer = 3
    Dim GrdTag_Amount As Integer = 4
    Dim GrdTag_GSTTax As Integer = 5
    Dim GrdTag_IGSTAmt As Integer = 6
    Dim GrdTag_CGSTAmt As Integer = 7
    Dim GrdTag_SGSTAmt As Integer = 8
    Dim GrdTag_ITC As Integer = 9
    Dim GrdTag_TranNature As Integer = 10
    Dim GrdTag_IGSTPer As Integer = 11
    Dim GrdTag_CGSTPer As Integer = 12
    Dim GrdTag_SGSTPer As Integer = 13
    ''' <summary>
    ''' Column count given to the grid. It must stay one more than the highest GrdTag_ index, 13, or
    ''' the Columns(...) lookups in Load go out of range.
    ''' </summary>
    Dim tmpGrdIndex As Integer = 14
    ''' <summary>
    ''' Set by the lblTitle MouseDown handler and cleared by MouseUp; while it is set, MouseMove
    ''' drags the form. mousex and mousey hold the cursor's offset from the form's top-left corner.
    ''' </summary>
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Example: with the cursor at (500, 300) on a form at (400, 250), the stored offset is
        ' (100, 50). When the cursor reaches (520, 310), MouseMove places the form at (420, 260),
        ' so the grabbed point stays under the cursor.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    ''' <summary>
    ''' Escape asks for confirmation through frmMsgYesNo before closing; F2 runs the same save as
    ''' cmdSave. YesNoClick is shared with the dialog and is cleared first, so a value still at 0
    ''' after the dialog keeps the form open.
    ''' </summary>
    Private Sub frmAdjDrCrNote_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.save
            frmMsgYesNo.lblTitle.Text = "Quit ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            ' Disposing the default instance after each use means the next access to frmMsgYesNo
            ' gets a new form.
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then Exit Sub
            Me.Close()
            ' Reset after closing so that a quit by Escape leaves YesNoClick at 0, the same as the
            ' close label and the Quit button. Only cmdSave leaves it at 1.
            YesNoClick = 0
        ElseIf e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Three summary slots, one per label row. In CGST/SGST mode the IGST() labels show CGST
    ''' amounts, since Label5 is retitled to CGST, and SGST() is shown only in that mode. Load wires
    ''' these arrays to the designer labels; they are Nothing before that.
    ''' </summary>
    Dim TRate() As Label
    Dim TAmt() As Label
    Dim IGST() As Label
    Dim SGST() As Label
    Dim Total() As Label
    ''' <summary>
    ''' Builds the label arrays and lists, defines 14 columns and 100 rows, lays out for
    ''' AccountCentral, seeds row 0, runs one loader, then sizes the form and computes the remaining
    ''' amount. Columns must exist before any row is seeded, and the width is summed only after
    ''' column visibility is settled.
    ''' </summary>
    Private Sub frmAdjDrCrNote_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TRate = New Label() {TRate1, TRate2, TRate3}
        TAmt = New Label() {TAmt1, TAmt2, TAmt3}
        IGST = New Label() {IGST1, IGST2, IGST3}
        SGST = New Label() {SGST1, SGST2, SGST3}
        Total = New Label() {T1, T2, T3}
        ' List order is the stored ITC code: the loaders map "0" to "3" to these texts and cmdSave
        ' stores the item's index. So Input Goods is 0 and None is 3.
        ListITC.ListBox1.Items.Add("Input Goods")
        ListITC.ListBox1.Items.Add("Input Services")
        ListITC.ListBox1.Items.Add("Capital Goods")
        ListITC.ListBox1.Items.Add("None")

        ' An item's index here is its TranNature code. cmdSave stores IndexOf of the cell text,
        ' and both loaders map codes 0 to 10 (sale) or 0 to 8 (purchase) back to these texts.
        ' Reordering either list changes what saved codes mean.
        If tmpGstNature = "Sale" Then
            LstTranNature.ListBox1.Items.Add("Registered")
            LstTranNature.ListBox1.Items.Add("UnReg. (B2C Small)")
            LstTranNature.ListBox1.Items.Add("UnReg. (B2C Large)")
            LstTranNature.ListBox1.Items.Add("Nil-Rated")
            LstTranNature.ListBox1.Items.Add("Exempted")
            LstTranNature.ListBox1.Items.Add("Non-GST")
            LstTranNature.ListBox1.Items.Add("UnReg. (Export with Pymt.)")
            LstTranNature.ListBox1.Items.Add("UnReg. (Export w/o Pymt.)")
            LstTranNature.ListBox1.Items.Add("SEZ with Pymt. of IGST")
            LstTranNature.ListBox1.Items.Add("SEZ w/o Pymt. of IGST")
            LstTranNature.ListBox1.Items.Add("Deemed Export")
        Else
            LstTranNature.ListBox1.Items.Add("Registered")
            LstTranNature.ListBox1.Items.Add("UnRegistered")
            LstTranNature.ListBox1.Items.Add("Composition Dealer")
            LstTranNature.ListBox1.Items.Add("Nil-Rated")
            LstTranNature.ListBox1.Items.Add("Exempted")
            LstTranNature.ListBox1.Items.Add("Non-GST")
            LstTranNature.ListBox1.Items.Add("Import of Goods")
            LstTranNature.ListBox1.Items.Add("Import of Goods (SEZ)")
            LstTranNature.ListBox1.Items.Add("Deemed Export")
        End If

        LstReason.ListBox1.Items.Add("Sales/Purchase Return")
        LstReason.ListBox1.Items.Add("Post Sale/Purchase Discount")
        LstReason.ListBox1.Items.Add("Deficiency in Services")
        LstReason.ListBox1.Items.Add("Correction in Invoice")
        LstReason.ListBox1.Items.Add("Change in POS")
        LstReason.ListBox1.Items.Add("Finalization of Provisional Assessment")
        LstReason.ListBox1.Items.Add("Other")
        LstReason.TextBox1.Text = ""
        LstReason.Focus()

        KpGridW1.Grid.ColumnCount = tmpGrdIndex
        KpGridW1.Grid.Columns(GrdTag_VchNo).Name = "Vch. No."
        KpGridW1.Grid.Columns(GrdTag_Date).Name = "Date"
        KpGridW1.Grid.Columns(GrdTag_HSN).Name = "HSN No"
        KpGridW1.Grid.Columns(GrdTag_Unit).Name = "Unit"
        KpGridW1.Grid.Columns(GrdTag_Amount).Name = "Diff Amt."
        KpGridW1.Grid.Columns(GrdTag_GSTTax).Name = "GST%"
        KpGridW1.Grid.Columns(GrdTag_ITC).Name = "ITC"
        KpGridW1.Grid.Columns(GrdTag_TranNature).Name = "Tran Nature"
        KpGridW1.Grid.Columns(GrdTag_IGSTPer).Name = "IGST Per"
        KpGridW1.Grid.Columns(GrdTag_CGSTPer).Name = "CGST Per"
        KpGridW1.Grid.Columns(GrdTag_SGSTPer).Name = "SGST Per"
        KpGridW1.Grid.Columns(GrdTag_IGSTAmt).Name = "IGST AMT"
        KpGridW1.Grid.Columns(GrdTag_CGSTAmt).Name = "CGST AMT"
        KpGridW1.Grid.Columns(GrdTag_SGSTAmt).Name = "SGST AMT"

        ' The percentage columns stay hidden. They are filled when a rate is committed or a
        ' voucher is loaded, and cmdSave saves them, but they are never typed into. The Enter step
        ' skips them, so from Tran Nature it wraps to the next row.
        KpGridW1.Grid.Columns(GrdTag_IGSTPer).Visible = False
        KpGridW1.Grid.Columns(GrdTag_CGSTPer).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SGSTPer).Visible = False

        ' For sales the ITC column is hidden, so Enter skips it. cmdSave then stores ITC as "" for
        ' each row unless a loader put text in the hidden cell.
        If tmpGstNature = "Sale" Then KpGridW1.Grid.Columns(GrdTag_ITC).Visible = False

        KpGridW1.Grid.Columns(GrdTag_VchNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Date).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_HSN).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Unit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Amount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_GSTTax).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ITC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_TranNature).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_IGSTPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(GrdTag_CGSTPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(GrdTag_SGSTPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(GrdTag_IGSTAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_CGSTAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SGSTAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_VchNo).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Date).Width = 100
        KpGridW1.Grid.Columns(GrdTag_HSN).Width = 80
        KpGridW1.Grid.Columns(GrdTag_Unit).Width = 80
        KpGridW1.Grid.Columns(GrdTag_Amount).Width = 100
        KpGridW1.Grid.Columns(GrdTag_GSTTax).Width = 75
        KpGridW1.Grid.Columns(GrdTag_IGSTAmt).Width = 100
        KpGridW1.Grid.Columns(GrdTag_CGSTAmt).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SGSTAmt).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ITC).Width = 140
        KpGridW1.Grid.Columns(GrdTag_TranNature).Width = 150
        ' The grid has a fixed 100 rows. Loaders and Enter navigation write into these rows by
        ' index.
        KpGridW1.Grid.RowCount = 100
        Dim i As Integer
        ' First pass of the AccountCentral layout: label captions, group width, total label
        ' position and which tax amount columns show. The seeding below sets the same layout
        ' again, and so does each summary rebuild.
        If AccountCentral = False Then
            Label5.Text = "CGST"
            Label6.Visible = True
            KpGroup2.Width = 535
            Label15.Location = New Point(441, 326)
            KpGridW1.Grid.Columns(GrdTag_IGSTAmt).Visible = False
            KpGridW1.Grid.Columns(GrdTag_CGSTAmt).Visible = True
            KpGridW1.Grid.Columns(GrdTag_SGSTAmt).Visible = True
        Else
            Label5.Text = "IGST"
            Label6.Visible = False
            KpGroup2.Width = 416
            Label15.Location = New Point(341, 326)
            KpGridW1.Grid.Columns(GrdTag_IGSTAmt).Visible = True
            KpGridW1.Grid.Columns(GrdTag_CGSTAmt).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SGSTAmt).Visible = False
        End If

        ' Row 0 starts as one line covering the whole difference at the values the caller passed.
        ' Its rate is unknown, which is why summary slot 0 shows "0 %". Cells hold
        ' KPCurrencyFormat text, except the tax cells forced to the number 0.
        KpGridW1.Grid.Rows(0).Cells(GrdTag_Amount).Value = KPCurrencyFormat(tmpSale_PurchAmt, 2)
        KpGridW1.Grid.Rows(0).Cells(GrdTag_Date).Value = Format(tmpvchdate, "dd-MM-yyyy")

        If AccountCentral = True Then
            KpGridW1.Grid.Rows(0).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(tmpIGSTAmt, 2)
            KpGridW1.Grid.Rows(0).Cells(GrdTag_CGSTAmt).Value = 0
            KpGridW1.Grid.Rows(0).Cells(GrdTag_SGSTAmt).Value = 0
            TRate(0).Visible = True
            TRate(0).Text = "0 %"
            TAmt(0).Visible = True
            TAmt(0).Text = KPCurrencyFormat(tmpSale_PurchAmt, 2)
            IGST(0).Visible = True
            IGST(0).Text = KPCurrencyFormat(tmpIGSTAmt, 2)
            KpGroup2.Width = 416
            Label5.Text = "IGST"
            Label6.Visible = False
            Label15.Location = New Point(341, 326)
            Total(0).Visible = True
            Total(0).Location = New Point(341, 345)
            ' Example: taxable 10,000 and IGST 1,800 give a slot-0 total of 11,800.
            Total(0).Text = KPCurrencyFormat(tmpSale_PurchAmt + tmpIGSTAmt, 2)

        Else
            KpGridW1.Grid.Rows(0).Cells(GrdTag_IGSTAmt).Value = 0
            KpGridW1.Grid.Rows(0).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(tmpCGSTAmt, 2)
            KpGridW1.Grid.Rows(0).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(tmpSGSTAmt, 2)
            TRate(0).Visible = True
            TRate(0).Text = "0 %"
            TAmt(0).Visible = True
            TAmt(0).Text = KPCurrencyFormat(tmpSale_PurchAmt, 2)
            IGST(0).Visible = True
            IGST(0).Text = KPCurrencyFormat(tmpCGSTAmt, 2)
            SGST(0).Visible = True
            SGST(0).Text = KPCurrencyFormat(tmpSGSTAmt, 2)
            Label6.Visible = True
            Label5.Text = "CGST"
            KpGroup2.Width = 535
            Label15.Location = New Point(441, 326)
            Total(0).Visible = True
            ' Example: 10,000 with CGST 900 and SGST 900 gives a slot-0 total of 11,800.
            Total(0).Text = KPCurrencyFormat(tmpSale_PurchAmt + tmpCGSTAmt + tmpSGSTAmt, 2)

        End If

        ' Existing voucher lines come from the database; otherwise the lines passed in
        ' udtSelnoviaReceiptRef are shown. Either way, rows are written from index 0 over the
        ' seeded row.
        If tmpVchcode > 0 Then
            LoadModifyData()
        Else
            LoadData()
        End If

        ' Nothing gives 0 here. The width is the sum of visible column widths. In IGST mode for a
        ' sale (ITC hidden) that is 100+100+80+80+100+75+100+150 = 785, so the grid gets 870 and
        ' the form 940. CGST/SGST mode for a purchase sums to 1,025, giving 1,110 and 1,180.
        Dim TmpWidth As Long = Nothing
        For i = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(i).Visible = True Then TmpWidth = TmpWidth + KpGridW1.Grid.Columns(i).Width
        Next
        KpGridW1.Width = TmpWidth + 85
        Me.Width = KpGridW1.Width + 70
        lblClose.Left = Me.Width - lblClose.Width
        Dim row As DataGridViewRow
        ' Row headers show 1-based numbers, so row index 0 shows as 1, for all 100 rows.
        For Each row In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next

        ' Runs after loading so that lblCrDr_Amt reflects whatever rows the loader produced.
        reCalculate()
    End Sub

    ''' <summary>
    ''' Closing by the title-bar label skips the confirmation that Escape asks for, and leaves
    ''' YesNoClick at 0.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        YesNoClick = 0
        Me.Close()
    End Sub

    ' Grid rows back into udtSelnoviaReceiptRef (the reverse of LoadData), then closes with YesNoClick = 1.
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim i As Integer
        ' ReDim without Preserve discards the array's old contents and makes RowCount + 1 slots,
        ' 101 for the 100 rows. Slots after the last saved row keep default values, so their RefNo
        ' is Nothing, which is where LoadData stops on the next open.
        ReDim udtSelnoviaReceiptRef(KpGridW1.Grid.RowCount)
        For i = 0 To KpGridW1.Grid.RowCount - 1
            With KpGridW1.Grid.Rows(i)
                ' The first row with an empty Diff Amt. ends the save. With rows 1 and 3 filled
                ' and row 2 blank, only row 1 is written.
                If .Cells(GrdTag_Amount).Value = Nothing Then Exit For
                udtSelnoviaReceiptRef(i).SrNo = i + 1
                ' A row with an amount but no voucher number gets RefNo "". VB string comparison
                ' treats "" as equal to Nothing, so LoadData stops at that slot when the array is
                ' shown again.
                udtSelnoviaReceiptRef(i).RefNo = Trim(.Cells(GrdTag_VchNo).Value & "")
                udtSelnoviaReceiptRef(i).HSNNo = .Cells(GrdTag_HSN).Value & ""
                ' The unit cell holds a name, which is stored as its master code. LoadData turns
                ' it back into a name with C_MS.MasterCode2Name.
                udtSelnoviaReceiptRef(i).UNIT = C_MS.MasterName2Code(.Cells(GrdTag_Unit).Value & "", 8)
                ' Commas are stripped because Val stops at the first character it cannot read:
                ' "1,234.50" would give 1, while "1234.50" gives 1234.5. A blank cell gives 0.
                udtSelnoviaReceiptRef(i).SelnoviaAmt = Val(Replace(.Cells(GrdTag_Amount).Value & "", ",", ""))
                udtSelnoviaReceiptRef(i).TaxRate = Val(.Cells(GrdTag_GSTTax).Value & "")
                udtSelnoviaReceiptRef(i).IGSTAmt = Val(Replace(.Cells(GrdTag_IGSTAmt).Value & "", ",", ""))
                udtSelnoviaReceiptRef(i).CGSTAmt = Val(Replace(.Cells(GrdTag_CGSTAmt).Value & "", ",", ""))
                udtSelnoviaReceiptRef(i).SGSTAmt = Val(Replace(.Cells(GrdTag_SGSTAmt).Value & "", ",", ""))
                ' ITC is stored as the string form of the cell text's index in ListITC, "0" to
                ' "3". Text not in the list, including an empty cell, gives "".
                Dim n As Integer = ListITC.ListBox1.Items.IndexOf(.Cells(GrdTag_ITC).Value & "")
                udtSelnoviaReceiptRef(i).ITC = IIf(n < 0, "", CStr(n))
                ' TranNature is the cell text's index in the list built for tmpGstNature, and text
                ' not in that list falls back to 1. For example, the default "UnReg. (B2C Small)"
                ' set by the loaders is not in the purchase list, so such a row is stored as 1.
                n = LstTranNature.ListBox1.Items.IndexOf(.Cells(GrdTag_TranNature).Value & "")
                udtSelnoviaReceiptRef(i).TranNature = IIf(n < 0, 1, n)
                ' Percentages come from the hidden columns, which are filled only when a rate is
                ' committed or by a loader. A seeded row 0 that was never given a rate stores 0
                ' for all three.
                udtSelnoviaReceiptRef(i).IGSTPer = Val(.Cells(GrdTag_IGSTPer).Value & "")
                udtSelnoviaReceiptRef(i).CGSTPer = Val(.Cells(GrdTag_CGSTPer).Value & "")
                udtSelnoviaReceiptRef(i).SGSTPer = Val(.Cells(GrdTag_SGSTPer).Value & "")
            End With
        Next
        YesNoClick = 1
        Me.Close()
    End Sub

    ' Grid total (taxable + IGST + CGST + SGST) against the party amount; the rest is shown as still to adjust.
    Private Sub reCalculate()
        Dim i As Integer, Tot As Double
        ' Example: tmpAccountAmt 11,800 with rows of 10,000 + 1,800 IGST and 5,000 + 900 IGST
        ' gives Tot 17,700 and an on-account amount of -5,900. All four columns can be added in
        ' either mode because committing a rate zeroes the other mode's tax cells.
        For i = 0 To KpGridW1.Grid.RowCount - 1
            With KpGridW1.Grid.Rows(i)
                If .Cells(GrdTag_Amount).Value = Nothing Then Exit For
                Tot = Tot + Val(Replace(.Cells(GrdTag_Amount).Value & "", ",", "")) + Val(Replace(.Cells(GrdTag_IGSTAmt).Value & "", ",", "")) + Val(Replace(.Cells(GrdTag_CGSTAmt).Value & "", ",", "")) + Val(Replace(.Cells(GrdTag_SGSTAmt).Value & "", ",", ""))
            End With
        Next
        OnAccountAmount = tmpAccountAmt - Tot
        lblCrDr_Amt.Text = KPCurrencyFormat(OnAccountAmount, 2)
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        YesNoClick = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Whenever a grid cell takes focus, any of these overlay editors still showing is hidden
    ''' without writing its text; only the editors' Enter handlers copy a value into the grid.
    ''' DoEvents processes pending messages so the hide and the colour change paint at once.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        GridValueValid = False
        txtVchno.Visible = False
        txtUnit.Visible = False
        LstTranNature.Visible = False
        ListITC.Visible = False
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        Application.DoEvents()
    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub


    ''' <summary>
    ''' Fills the grid from the saved lines of voucher tmpVchcode, one grid row per gstsummary row
    ''' in srno order. It translates the stored unit, ITC and transaction-nature codes into the
    ''' texts that cmdSave later maps back.
    ''' </summary>
    Private Sub LoadModifyData()
        Dim i As Integer
        Dim rs As New ADODB.Recordset
        Dim Vch As Long
        Dim sql As String

        ' cm1, cm2 and CM3 carry the ITC code, the unit code and the transaction-nature code. The
        ' aliases itc and unit are the names the loop reads them by.
        sql = "select dated,hsncode,taxamt,taxrate,refno,igstamt,cgstamt,sgstamt,cm1 as itc,cm2 as unit,CM3,igstper,cgstper,sgstper from gstsummary where vchcode= " & tmpVchcode & " order by srno"
        rs = C_EQ.RunSqlQueryReturn(sql, 1)
        i = 0
        ' With no rows nothing changes, so row 0 keeps the values Load seeded from the caller's
        ' fields.
        If rs.RecordCount > 0 Then
            Do While rs.EOF = False
                KpGridW1.Grid.Rows(i).Cells(GrdTag_VchNo).Value = Trim(rs.Fields("refno").Value)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Date).Value = Format(rs.Fields("dated").Value, "dd-MM-yyyy")
                KpGridW1.Grid.Rows(i).Cells(GrdTag_HSN).Value = rs.Fields("hsncode").Value
                ' A NULL unit leaves the cell empty, and cmdSave then passes an empty name to
                ' C_MS.MasterName2Code.
                If IsDBNull(rs.Fields("unit").Value) = False Then KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = C_MS.MasterCode2Name(rs.Fields("unit").Value)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value = KPCurrencyFormat(rs.Fields("taxamt").Value, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_GSTTax).Value = rs.Fields("taxrate").Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(rs.Fields("igstamt").Value, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(rs.Fields("cgstamt").Value, 2)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(rs.Fields("sgstamt").Value, 2)
                ' ITC codes "0" to "3" are the ListITC item indexes. NULL or any other value
                ' leaves the cell empty, which cmdSave stores as "".
                If IsDBNull(rs.Fields("itc").Value) = False Then
                    If rs.Fields("itc").Value = "0" Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ITC).Value = "Input Goods"
                    If rs.Fields("itc").Value = "1" Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ITC).Value = "Input Services"
                    If rs.Fields("itc").Value = "2" Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ITC).Value = "Capital Goods"
                    If rs.Fields("itc").Value = "3" Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ITC).Value = "None"
                End If
                ' Default text is set first and then replaced when CM3 matches a code of the
                ' current list. A code outside the list keeps this sale-list text, even for
                ' purchases.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "UnReg. (B2C Small)"

                If tmpGstNature = "Sale" Then
                    If rs.Fields("CM3").Value = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Registered"
                    If rs.Fields("CM3").Value = 1 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "UnReg. (B2C Small)"
                    If rs.Fields("CM3").Value = 2 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "UnReg. (B2C Large)"
                    If rs.Fields("CM3").Value = 3 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Nil-Rated"
                    If rs.Fields("CM3").Value = 4 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Exempted"
                    If rs.Fields("CM3").Value = 5 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Non-GST"
                    If rs.Fields("CM3").Value = 6 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "UnReg. (Export with Pymt.)"
                    If rs.Fields("CM3").Value = 7 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "UnReg. (Export w/o Pymt.)"
                    If rs.Fields("CM3").Value = 8 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "SEZ with Pymt. of IGST"
                    If rs.Fields("CM3").Value = 9 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "SEZ w/o Pymt. of IGST"
                    If rs.Fields("CM3").Value = 10 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Deemed Export"

                Else
                    If rs.Fields("CM3").Value = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Registered"
                    If rs.Fields("CM3").Value = 1 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "UnRegistered"
                    If rs.Fields("CM3").Value = 2 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Composition Dealer"
                    If rs.Fields("CM3").Value = 3 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Nil-Rated"
                    If rs.Fields("CM3").Value = 4 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Exempted"
                    If rs.Fields("CM3").Value = 5 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Non-GST"
                    If rs.Fields("CM3").Value = 6 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Import of Goods"
                    If rs.Fields("CM3").Value = 7 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Import of Goods (SEZ)"
                    If rs.Fields("CM3").Value = 8 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Deemed Export"
                End If
                ' The hidden percentage columns are carried through so that an unchanged row saves
                ' the same split it was loaded with.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = rs.Fields("igstper").Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = rs.Fields("cgstper").Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = rs.Fields("sgstper").Value


                ' Summary labels exist for indexes 0 to 2 only. Rows past index 2 are loaded into
                ' the grid but get no summary line.
                If i > 2 Then
                    i = i + 1
                Else
                    ' Each loaded row up to index 2 gets its own summary slot, with a space before
                    ' the sign, e.g. "18 %". The rate-grouping rebuild in the edit handlers writes
                    ' "18%" and matches on that form, but it hides and redraws all slots first
                    ' anyway.
                    If AccountCentral = True Then
                        TRate(i).Visible = True
                        TRate(i).Text = KpGridW1.Grid.Rows(i).Cells(GrdTag_GSTTax).Value & " %"
                        TAmt(i).Visible = True
                        TAmt(i).Text = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value, 2)
                        IGST(i).Visible = True
                        IGST(i).Text = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value, 2)
                        KpGroup2.Width = 416
                        Label5.Text = "IGST"
                        Label6.Visible = False
                        Label15.Location = New Point(341, 326)
                        Total(i).Visible = True
                        Total(i).Location = New Point(341, 345)
                        Total(i).Text = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) + CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value), 2)

                    Else
                        TRate(i).Visible = True
                        TRate(i).Text = KpGridW1.Grid.Rows(i).Cells(GrdTag_GSTTax).Value & " %"
                        TAmt(i).Visible = True
                        TAmt(i).Text = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value, 2)
                        IGST(i).Visible = True
                        IGST(i).Text = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value, 2)
                        SGST(i).Visible = True
                        SGST(i).Text = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value, 2)
                        Label6.Visible = True
                        Label5.Text = "CGST"
                        KpGroup2.Width = 535
                        Label15.Location = New Point(441, 326)
                        Total(i).Visible = True
                        Total(i).Text = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) + CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value), 2)
                    End If
                    ' In this Do loop the row counter is advanced only by hand, so both branches
                    ' add 1 and the next record goes into the next grid row.
                    i = i + 1
                End If

                rs.MoveNext()

            Loop

        End If

    End Sub
    ''' <summary>
    ''' Loads a new note from udtSelnoviaReceiptRef, slots 0 to UBound - 1. It stops at the first slot
    ''' whose RefNo is Nothing. Every row takes tmpvchdate as its date.
    ''' </summary>
    Private Sub LoadData()
        Dim i As Integer
        ' UBound - 1 pairs with cmdSave's ReDim of RowCount + 1 slots. For 101 slots (0 to 100)
        ' this reads 0 to 99, exactly the 100 grid rows.
        For i = 0 To UBound(udtSelnoviaReceiptRef) - 1
            If udtSelnoviaReceiptRef(i).RefNo = Nothing Then Exit For
            KpGridW1.Grid.Rows(i).Cells(GrdTag_VchNo).Value = Trim(udtSelnoviaReceiptRef(i).RefNo)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Date).Value = Format(tmpvchdate, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(i).Cells(GrdTag_HSN).Value = udtSelnoviaReceiptRef(i).HSNNo
            ' Unit codes become names here; cmdSave turns them back into codes.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = C_MS.MasterCode2Name(udtSelnoviaReceiptRef(i).UNIT)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(i).SelnoviaAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_GSTTax).Value = udtSelnoviaReceiptRef(i).TaxRate
            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(i).IGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(i).CGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(udtSelnoviaReceiptRef(i).SGSTAmt, 2)
            ' Each match jumps past the remaining tests. A code other than "0" to "3" leaves the
            ' ITC cell empty.
            If udtSelnoviaReceiptRef(i).ITC = "0" Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ITC).Value = "Input Goods" : GoTo ITCLoad
            If udtSelnoviaReceiptRef(i).ITC = "1" Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ITC).Value = "Input Services" : GoTo ITCLoad
            If udtSelnoviaReceiptRef(i).ITC = "2" Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ITC).Value = "Capital Goods" : GoTo ITCLoad
            If udtSelnoviaReceiptRef(i).ITC = "3" Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ITC).Value = "None" : GoTo ITCLoad
ITCLoad:
            ' Set before the code tests so that a code outside the current list still shows text.
            ' As in LoadModifyData, that default is a sale-list item.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "UnReg. (B2C Small)"
            If tmpGstNature = "Sale" Then
                If udtSelnoviaReceiptRef(i).TranNature = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Registered" : GoTo TranNature
                If udtSelnoviaReceiptRef(i).TranNature = 1 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "UnReg. (B2C Small)" : GoTo TranNature
                If udtSelnoviaReceiptRef(i).TranNature = 2 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "UnReg. (B2C Large)" : GoTo TranNature
                If udtSelnoviaReceiptRef(i).TranNature = 3 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Nil-Rated" : GoTo TranNature
                If udtSelnoviaReceiptRef(i).TranNature = 4 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Exempted" : GoTo TranNature
                If udtSelnoviaReceiptRef(i).TranNature = 5 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Non-GST" : GoTo TranNature
                If udtSelnoviaReceiptRef(i).TranNature = 6 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "UnReg. (Export with Pymt.)" : GoTo TranNature
                If udtSelnoviaReceiptRef(i).TranNature = 7 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "UnReg. (Export w/o Pymt.)" : GoTo TranNature
                If udtSelnoviaReceiptRef(i).TranNature = 8 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "SEZ with Pymt. of IGST" : GoTo TranNature
                If udtSelnoviaReceiptRef(i).TranNature = 9 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "SEZ w/o Pymt. of IGST" : GoTo TranNature
                If udtSelnoviaReceiptRef(i).TranNature = 10 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Deemed Export" : GoTo TranNature
            Else
                If udtSelnoviaReceiptRef(i).TranNature = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Registered" : GoTo TranNature
                If udtSelnoviaReceiptRef(i).TranNature = 1 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "UnRegistered" : GoTo TranNature
                If udtSelnoviaReceiptRef(i).TranNature = 2 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Composition Dealer" : GoTo TranNature
                If udtSelnoviaReceiptRef(i).TranNature = 3 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Nil-Rated" : GoTo TranNature
                If udtSelnoviaReceiptRef(i).TranNature = 4 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Exempted" : GoTo TranNature
                If udtSelnoviaReceiptRef(i).TranNature = 5 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Non-GST" : GoTo TranNature
                If udtSelnoviaReceiptRef(i).TranNature = 6 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Import of Goods" : GoTo TranNature
                If udtSelnoviaReceiptRef(i).TranNature = 7 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Import of Goods (SEZ)" : GoTo TranNature
                If udtSelnoviaReceiptRef(i).TranNature = 8 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_TranNature).Value = "Deemed Export" : GoTo TranNature
            End If
TranNature:
            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = udtSelnoviaReceiptRef(i).IGSTPer
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = udtSelnoviaReceiptRef(i).CGSTPer
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = udtSelnoviaReceiptRef(i).SGSTPer


            ' Unlike LoadModifyData, the For loop advances i itself, so this empty branch just
            ' skips the summary for rows past index 2.
            If i > 2 Then
            Else
                If AccountCentral = True Then
                    TRate(i).Visible = True
                    TRate(i).Text = KpGridW1.Grid.Rows(i).Cells(GrdTag_GSTTax).Value & " %"
                    TAmt(i).Visible = True
                    TAmt(i).Text = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value, 2)
                    IGST(i).Visible = True
                    IGST(i).Text = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value, 2)
                    KpGroup2.Width = 416
                    Label5.Text = "IGST"
                    Label6.Visible = False
                    Label15.Location = New Point(341, 326)
                    Total(i).Visible = True
                    Total(i).Location = New Point(341, 345)
                    Total(i).Text = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) + CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value), 2)
                Else
                    TRate(i).Visible = True
                    TRate(i).Text = KpGridW1.Grid.Rows(i).Cells(GrdTag_GSTTax).Value & " %"
                    TAmt(i).Visible = True
                    TAmt(i).Text = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value, 2)
                    IGST(i).Visible = True
                    IGST(i).Text = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value, 2)
                    SGST(i).Visible = True
                    SGST(i).Text = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value, 2)
                    Label6.Visible = True
                    Label5.Text = "CGST"
                    KpGroup2.Width = 535
                    Label15.Location = New Point(441, 326)
                    Total(i).Visible = True
                    Total(i).Text = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) + CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value), 2)

                End If

            End If
        Next


    End Sub
    ''' <summary>
    ''' Handles keys pressed while a grid cell is current; F9 only refreshes the remaining amount.
    ''' Enter on an empty text, date, unit or amount cell opens the matching overlay editor. Any
    ''' other key goes to the final branch, which recomputes tax on the GST% column, rebuilds the
    ''' rate summary, then opens the ITC or nature list on Enter into an empty cell, or else steps
    ''' on.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter

        If e.KeyCode = Keys.F9 Then
            reCalculate()
            Exit Sub
        End If

        ' Len of an empty or unset cell is 0, so Enter opens an editor only on a blank cell. Enter
        ' on a filled cell falls to the final branch and just moves on, while typing a character
        ' goes through KpGridW1_RowColKeyPress instead.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_VchNo And (e.KeyCode = Keys.Enter) And (Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_VchNo).Value) = 0) Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            txtVchno.TextBox1.Text = ""
            txtVchno.TextBox1.SelectionStart = 1
            ' The editors sit on the form, not on the grid, so the rectangle from
            ' GetCellDisplayRectangle, which is relative to the inner grid, is shifted by
            ' KpGridW1's position. Example: a cell at (300, 40) in KpGridW1 at (10, 60) puts the
            ' editor at (310, 100).
            txtVchno.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtVchno.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtVchno.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtVchno.Visible = True
            txtVchno.Focus()
            txtVchno.TextBox1.Text = ""
            txtVchno.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Date And (e.KeyCode = Keys.Enter) And (Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value) = 0) Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            VchDate.TextBox1.Text = ""
            VchDate.TextBox1.SelectionStart = 1
            VchDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            VchDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            VchDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            VchDate.Visible = True
            VchDate.Focus()
            VchDate.TextBox1.Text = ""
            VchDate.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_HSN And (e.KeyCode = Keys.Enter) And (Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_HSN).Value) = 0) Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            txtVchno.TextBox1.Text = ""
            txtVchno.TextBox1.SelectionStart = 1
            txtVchno.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtVchno.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtVchno.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtVchno.Visible = True
            txtVchno.Focus()
            txtVchno.TextBox1.Text = ""
            txtVchno.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit And (e.KeyCode = Keys.Enter) And (Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value) = 0) Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            txtUnit.TextBox1.Text = ""
            txtUnit.TextBox1.SelectionStart = 1
            txtUnit.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtUnit.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtUnit.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtUnit.Visible = True
            txtUnit.Focus()
            txtUnit.TextBox1.Text = ""
            txtUnit.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount And (e.KeyCode = Keys.Enter) And (Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value) = 0) Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            txttaxPer.TextBox1.Text = ""
            txttaxPer.TextBox1.SelectionStart = 1
            txttaxPer.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txttaxPer.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txttaxPer.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txttaxPer.Visible = True
            txttaxPer.Focus()
            txttaxPer.TextBox1.Text = ""
            txttaxPer.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        Else
            ' The row's tax is recomputed from its cells on any key that reaches this branch while
            ' GST% is current, not only Enter, and also when txttaxPer commits a rate. Committing
            ' a new amount alone does not refresh the tax; the rate has to be committed or
            ' revisited.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GSTTax Then
                ' These locals hide the form's TRate array and TAmt1 label only inside this If
                ' block. After End If, TRate(i) refers to the label array again.
                Dim TRate As Double
                Dim TAmt1 As Double
                Dim TAmt2 As Double
                Dim TAmt3 As Double
                Dim dblTotal As Double
                Dim rs As ADODB.Recordset
                Dim blnAllow As Boolean
                ' Implicit conversion from the cell object: an unset cell gives 0, numeric text
                ' converts, and text that is not a number raises an InvalidCastException.
                TRate = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_GSTTax).Value
                TAmt1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Amount).Value
                'GST
                dblTotal = (TAmt1 * TRate / 100)

                ' TAmt1 is reused: it held the taxable amount and now gets a half of the tax.
                ' Example: 10,000 at 18 gives 1,800 with halves of 900 and 900. Two equal
                ' two-decimal halves always sum to an even number of paise, so an odd total such
                ' as 500.05 comes back as 500.04 or 500.06.
                TAmt3 = KPCurrencyFormat(dblTotal, 2)
                TAmt2 = KPCurrencyFormat(dblTotal / 2, 2)
                TAmt1 = KPCurrencyFormat(dblTotal / 2, 2)


                ' IGST mode puts the full rate and tax into IGST and zeroes the CGST/SGST cells,
                ' so reCalculate can add all three tax columns without counting tax twice.
                If AccountCentral = True Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(TRate, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(TAmt3, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_CGSTPer).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SGSTPer).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_CGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SGSTAmt).Value = 0
                Else

                    ' CGST/SGST mode puts half the rate and half the tax into each column and
                    ' zeroes IGST.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_IGSTPer).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_IGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(TRate / 2, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(TRate / 2, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(TAmt2, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(TAmt1, 2)
                End If

            End If

            ' The summary is rebuilt from scratch on every pass through this branch: all three
            ' slots are hidden first, then rows are grouped by rate.
            Dim i As Integer
            For i = 0 To 2
                TRate(i).Visible = False
                TAmt(i).Visible = False
                IGST(i).Visible = False
                SGST(i).Visible = False
                Total(i).Visible = False
            Next
            Dim row As DataGridViewRow
            Dim j As Integer
            ' Rows are grouped by rate into at most three slots, working down the grid until the
            ' first row with an empty amount.
            For Each row In KpGridW1.Grid.Rows
                If KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Amount).Value = Nothing Then Exit For
                For i = 0 To 2
                    ' Slot search: take the first slot whose text equals this row's rate written
                    ' as Val(rate) & "%", or else the first hidden slot. Val normalises the cell
                    ' text, so "18" and "18.00" both become "18%".
                    If TRate(i).Text = Val(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_GSTTax).Value) & "%" Then j = i : Exit For
                    If TRate(i).Visible = False Then j = i : Exit For
                Next
                ' Row 0 always starts slot 0, whatever the search found.
                If row.Index = 0 Then j = 0
                i = j
                ' A row adds to a slot only when that slot is already shown for the same rate;
                ' otherwise it starts the slot over. Example: rows of 10,000 at 18, 5,000 at 18
                ' and 2,000 at 5 give slot 0 "18%" with 15,000 and slot 1 "5%" with 2,000. A
                ' hidden slot whose stale text matches is overwritten, not added to.
                Dim blnAdd As Boolean = TRate(i).Visible AndAlso TRate(i).Text = Val(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_GSTTax).Value) & "%"
                If AccountCentral = True Then
                    TRate(i).Visible = True
                    TRate(i).Text = Val(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_GSTTax).Value) & "%"
                    TAmt(i).Visible = True
                    TAmt(i).Text = KPCurrencyFormat(If(blnAdd, CDbl(TAmt(i).Text) + CDbl(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Amount).Value), KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Amount).Value), 2)
                    IGST(i).Visible = True
                    IGST(i).Text = KPCurrencyFormat(If(blnAdd, CDbl(IGST(i).Text) + CDbl(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_IGSTAmt).Value), KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_IGSTAmt).Value), 2)
                    KpGroup2.Width = 416
                    Label5.Text = "IGST"
                    Label6.Visible = False
                    Label15.Location = New Point(341, 326)
                    ' In IGST mode each slot's total label is placed by its index, at heights 345,
                    ' 360 and 370. In the other mode the totals keep their designer positions.
                    If i = 0 Then
                        Total(i).Visible = True
                        Total(i).Location = New Point(341, 345)
                        Total(i).Text = KPCurrencyFormat(CDbl(TAmt(i).Text) + CDbl(IGST(i).Text), 2)
                    End If
                    If i = 1 Then
                        Total(i).Visible = True
                        Total(i).Location = New Point(341, 360)
                        Total(i).Text = KPCurrencyFormat(CDbl(TAmt(i).Text) + CDbl(IGST(i).Text), 2)
                    End If
                    If i = 2 Then
                        Total(i).Visible = True
                        Total(i).Location = New Point(341, 370)
                        Total(i).Text = KPCurrencyFormat(CDbl(TAmt(i).Text) + CDbl(IGST(i).Text), 2)
                    End If
                Else
                    TRate(i).Visible = True
                    TRate(i).Text = Val(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_GSTTax).Value) & "%"
                    TAmt(i).Visible = True
                    TAmt(i).Text = KPCurrencyFormat(If(blnAdd, CDbl(TAmt(i).Text) + CDbl(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Amount).Value), KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Amount).Value), 2)
                    IGST(i).Visible = True
                    IGST(i).Text = KPCurrencyFormat(If(blnAdd, CDbl(IGST(i).Text) + CDbl(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_CGSTAmt).Value), KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_CGSTAmt).Value), 2)
                    SGST(i).Visible = True
                    SGST(i).Text = KPCurrencyFormat(If(blnAdd, CDbl(SGST(i).Text) + CDbl(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_SGSTAmt).Value), KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_SGSTAmt).Value), 2)
                    Label6.Visible = True
                    Label5.Text = "CGST"
                    KpGroup2.Width = 535
                    Label15.Location = New Point(441, 326)
                    Total(i).Visible = True
                    Total(i).Text = KPCurrencyFormat(CDbl(TAmt(i).Text) + CDbl(IGST(i).Text) + CDbl(SGST(i).Text), 2)
                End If
            Next row


            ' Enter on an empty ITC or transaction-nature cell opens its pick list. These two are
            ' checked after the summary rebuild, so the rebuild also runs when they open.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ITC And (e.KeyCode = Keys.Enter) And (Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ITC).Value) = 0) Then
                EnterKey_NotValid = True
                e.SuppressKeyPress = True
                ListITC.TextBox1.Text = ""
                ListITC.TextBox1.SelectionStart = 1
                ListITC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListITC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListITC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListITC.Visible = True
                ListITC.Focus()
                ListITC.TextBox1.Text = ""
                ListITC.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TranNature And (e.KeyCode = Keys.Enter) And (Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TranNature).Value) = 0) Then
                EnterKey_NotValid = True
                e.SuppressKeyPress = True
                LstTranNature.TextBox1.Text = ""
                LstTranNature.TextBox1.SelectionStart = 1
                LstTranNature.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                LstTranNature.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                LstTranNature.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                LstTranNature.Visible = True
                LstTranNature.Focus()
                LstTranNature.TextBox1.Text = ""
                LstTranNature.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
            Else
                ' Enter on a filled cell steps to the next visible column on the right; if there
                ' is none, it goes to column 0 of the next row. Example: from Tran Nature the
                ' hidden percentage columns are skipped and the step wraps to the next row.
                If e.KeyCode = Keys.Enter Then
                    Dim startcol As Integer
                    startcol = KpGridW1.Grid.CurrentCell.ColumnIndex
                    Dim TagAmt As Integer = startcol
                    For col As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(col).Visible = True Then
                            startcol = col
                            Exit For
                        End If
                    Next

                    ' VB's And binds tighter than Or. With 14 columns the current index is never
                    ' 75 and TagAmt never exceeds it, so the result depends only on whether a
                    ' visible column was found to the right.
                    If (KpGridW1.Grid.CurrentCell.ColumnIndex <> startcol) And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or TagAmt > 75 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(startcol)
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    End If

                End If
                ' Runs for any key that reaches this point, including keys other than Enter.
                ' Values committed through the text, date, unit or list editors are therefore
                ' counted at the next key pressed on the grid, or by F9.
                reCalculate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Commits typed text into Amount or GST% on Enter. The summary rebuild and reCalculate after
    ''' the If run on every key pressed in the editor, but they read only grid cells, so text not
    ''' yet committed does not count.
    ''' </summary>
    Private Sub txttaxPer_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txttaxPer.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            txttaxPer.Visible = False
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount)
                ' The value is stored already formatted to two decimals; Val in the grouping turns
                ' a rate stored this way back into a plain number before adding "%".
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txttaxPer.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GSTTax Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GSTTax)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txttaxPer.TextBox1.Text, 2)
            End If
            ' Same computation as in KpGridW1_RowColEnter. It is checked before the move below
            ' changes the current column, so the tax is recomputed only when the committed value
            ' was a rate.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GSTTax Then

                Dim TRate As Double
                Dim TAmt1 As Double
                Dim TAmt2 As Double
                Dim TAmt3 As Double
                Dim dblTotal As Double

                TRate = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_GSTTax).Value
                TAmt1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Amount).Value
                'GST
                dblTotal = (TAmt1 * TRate / 100)

                TAmt3 = KPCurrencyFormat(dblTotal, 2)
                TAmt2 = KPCurrencyFormat(dblTotal / 2, 2)
                TAmt1 = KPCurrencyFormat(dblTotal / 2, 2)

                If AccountCentral = True Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(TRate, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(TAmt3, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_CGSTPer).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SGSTPer).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_CGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SGSTAmt).Value = 0
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_IGSTPer).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_IGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(TRate / 2, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(TRate / 2, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(TAmt2, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(TAmt1, 2)
                End If
            End If
            ' Moves on the same way as KpGridW1_RowColEnter; KpGridW1.Focus then takes focus away
            ' from the editor.
            Dim startcol As Integer
            startcol = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim TagAmt As Integer = startcol
            For col As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(col).Visible = True Then
                    startcol = col
                    Exit For
                End If
            Next

            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> startcol) And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or TagAmt > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(startcol)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            KpGridW1.Focus()

        End If
        Dim i As Integer
        For i = 0 To 2
            TRate(i).Visible = False
            TAmt(i).Visible = False
            IGST(i).Visible = False
            SGST(i).Visible = False
            Total(i).Visible = False
        Next
        Dim row As DataGridViewRow
        Dim j As Integer
        For Each row In KpGridW1.Grid.Rows
            If KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Amount).Value = Nothing Then Exit For
            For i = 0 To 2
                If TRate(i).Text = Val(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_GSTTax).Value) & "%" Then j = i : Exit For
                If TRate(i).Visible = False Then j = i : Exit For
            Next
            If row.Index = 0 Then j = 0
            i = j
            Dim blnAdd As Boolean = TRate(i).Visible AndAlso TRate(i).Text = Val(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_GSTTax).Value) & "%"
            If AccountCentral = True Then
                TRate(i).Visible = True
                TRate(i).Text = Val(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_GSTTax).Value) & "%"
                TAmt(i).Visible = True
                TAmt(i).Text = KPCurrencyFormat(If(blnAdd, CDbl(TAmt(i).Text) + CDbl(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Amount).Value), KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Amount).Value), 2)
                IGST(i).Visible = True
                IGST(i).Text = KPCurrencyFormat(If(blnAdd, CDbl(IGST(i).Text) + CDbl(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_IGSTAmt).Value), KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_IGSTAmt).Value), 2)
                KpGroup2.Width = 416
                Label5.Text = "IGST"
                Label6.Visible = False
                Label15.Location = New Point(341, 326)
                If i = 0 Then
                    Total(i).Visible = True
                    Total(i).Location = New Point(341, 345)
                    Total(i).Text = KPCurrencyFormat(CDbl(TAmt(i).Text) + CDbl(IGST(i).Text), 2)
                End If
                If i = 1 Then
                    Total(i).Visible = True
                    Total(i).Location = New Point(341, 360)
                    Total(i).Text = KPCurrencyFormat(CDbl(TAmt(i).Text) + CDbl(IGST(i).Text), 2)
                End If
                If i = 2 Then
                    Total(i).Visible = True
                    Total(i).Location = New Point(341, 370)
                    Total(i).Text = KPCurrencyFormat(CDbl(TAmt(i).Text) + CDbl(IGST(i).Text), 2)
                End If
            Else
                TRate(i).Visible = True
                TRate(i).Text = Val(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_GSTTax).Value) & "%"
                TAmt(i).Visible = True
                TAmt(i).Text = KPCurrencyFormat(If(blnAdd, CDbl(TAmt(i).Text) + CDbl(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Amount).Value), KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Amount).Value), 2)
                IGST(i).Visible = True
                IGST(i).Text = KPCurrencyFormat(If(blnAdd, CDbl(IGST(i).Text) + CDbl(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_CGSTAmt).Value), KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_CGSTAmt).Value), 2)
                SGST(i).Visible = True
                SGST(i).Text = KPCurrencyFormat(If(blnAdd, CDbl(SGST(i).Text) + CDbl(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_SGSTAmt).Value), KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_SGSTAmt).Value), 2)
                Label6.Visible = True
                Label5.Text = "CGST"
                KpGroup2.Width = 535
                Label15.Location = New Point(441, 326)
                Total(i).Visible = True
                Total(i).Text = KPCurrencyFormat(CDbl(TAmt(i).Text) + CDbl(IGST(i).Text) + CDbl(SGST(i).Text), 2)
            End If
        Next row
        reCalculate()

    End Sub

    ''' <summary>
    ''' A printable key on an editable column opens that column's editor over the cell, seeded with
    ''' the typed character, so typing replaces the cell's value rather than editing it. Voucher
    ''' number and HSN use txtVchno, date uses VchDate, unit uses txtUnit, amount and GST% use
    ''' txttaxPer, ITC uses ListITC, and nature uses LstTranNature.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Keys.Tab and Keys.Return equal the character codes 9 and 13, so Tab and Enter are not
        ' turned into editor input.
        If Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Return Then Exit Sub
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_VchNo Then
            txtVchno.TextBox1.SelectionStart = 1
            txtVchno.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtVchno.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtVchno.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtVchno.Visible = True
            txtVchno.Focus()
            txtVchno.TextBox1.Text = e.KeyChar
            txtVchno.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Date Then
            VchDate.TextBox1.SelectionStart = 1
            VchDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            VchDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            VchDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            VchDate.Visible = True
            VchDate.Focus()
            VchDate.TextBox1.Text = e.KeyChar
            VchDate.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_HSN Then
            txtVchno.TextBox1.SelectionStart = 1
            txtVchno.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtVchno.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtVchno.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtVchno.Visible = True
            txtVchno.Focus()
            txtVchno.TextBox1.Text = e.KeyChar
            txtVchno.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit Then
            txtUnit.TextBox1.SelectionStart = 1
            txtUnit.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtUnit.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtUnit.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtUnit.Visible = True
            txtUnit.Focus()
            txtUnit.TextBox1.Text = e.KeyChar
            txtUnit.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If


        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Then
            txttaxPer.TextBox1.SelectionStart = 1
            txttaxPer.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txttaxPer.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txttaxPer.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txttaxPer.Visible = True
            txttaxPer.Focus()
            txttaxPer.TextBox1.Text = e.KeyChar
            txttaxPer.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GSTTax Then
            txttaxPer.TextBox1.SelectionStart = 1
            txttaxPer.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txttaxPer.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txttaxPer.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txttaxPer.Visible = True
            txttaxPer.Focus()
            txttaxPer.TextBox1.Text = e.KeyChar
            txttaxPer.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ITC Then
            ListITC.TextBox1.SelectionStart = 1
            ListITC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListITC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListITC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListITC.Visible = True
            ListITC.Focus()
            ListITC.TextBox1.Text = e.KeyChar
            ListITC.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TranNature Then
            LstTranNature.TextBox1.SelectionStart = 1
            LstTranNature.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            LstTranNature.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            LstTranNature.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            LstTranNature.Visible = True
            LstTranNature.Focus()
            LstTranNature.TextBox1.Text = e.KeyChar
            LstTranNature.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
    End Sub

    ''' <summary>
    ''' Commits txtVchno on Enter, for either the voucher-number column or the HSN column. For a
    ''' voucher number it looks the voucher up and fills the date, HSN and unit from it.
    ''' </summary>
    Private Sub txtVchno_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVchno.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim rs As ADODB.Recordset
            Dim sql As String
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_VchNo Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_VchNo)
                KpGridW1.Grid.CurrentCell.Value = txtVchno.TextBox1.Text
                Dim Vch As Long
                rs = New ADODB.Recordset
                If tmpGstNature = "Sale" Then
                    ' The number is trimmed and right-aligned to 20 characters with leading
                    ' spaces, then its single quotes are doubled for the SQL literal; e.g. "A12"
                    ' is searched as 17 spaces followed by "A12". The unit comes from the tran2
                    ' line with srno 1 of the matching voucher.
                    sql = "select top 1 dated,hsncode,vchcode,(select v4 from tran2 where srno=1 and trantype=1and  vchcode=gstsummary.vchcode) as unit from gstsummary where vchno='" & Trim(KpGridW1.Grid.CurrentCell.Value).PadLeft(20, " ").Replace("'", "''") & "' and vchtype=9"
                Else
                    sql = "select top 1 dated,hsncode,vchcode,(select v4 from tran2 where srno=1 and trantype=1and  vchcode=gstsummary.vchcode) as unit from gstsummary where vchno='" & Trim(KpGridW1.Grid.CurrentCell.Value).PadLeft(20, " ").Replace("'", "''") & "' and vchtype=2"
                End If

                rs = C_EQ.RunSqlQueryReturn(sql, 1)
                ' When no voucher matches, only the date is set, to tmpvchdate; HSN and unit keep
                ' whatever they held.
                If rs.RecordCount > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(rs.Fields("dated").Value, "dd-MM-yyyy")
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_HSN).Value = rs.Fields("hsncode").Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = C_MS.MasterCode2Name(rs.Fields("unit").Value)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(tmpvchdate, "dd-MM-yyyy")
                End If
                rs.Close()

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_HSN Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_HSN)
                KpGridW1.Grid.CurrentCell.Value = txtVchno.TextBox1.Text
            End If

            Dim startcol As Integer
            startcol = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim TagAmt As Integer = startcol
            For j As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Visible = True Then
                    startcol = j
                    Exit For
                End If
            Next

            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> startcol) And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or TagAmt > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(startcol)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            ' This handler does not hide txtVchno; moving focus back to the grid does, through
            ' txtVchno_Text_LostFocus.
            KpGridW1.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Commits VchDate on Enter. The text is stored as typed, without parsing, so the cell holds
    ''' whatever format the user entered.
    ''' </summary>
    Private Sub VchDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles VchDate.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            VchDate.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date)
            KpGridW1.Focus()
            KpGridW1.Grid.CurrentCell.Value = VchDate.TextBox1.Text

            Dim startcol As Integer
            startcol = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim TagAmt As Integer = startcol
            For j As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Visible = True Then
                    startcol = j
                    Exit For
                End If
            Next

            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> startcol) And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or TagAmt > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(startcol)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            ' After the step, the current cell is set back to the Date column of whichever row the
            ' step reached, so focus ends on a Date cell.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date)
            KpGridW1.Focus()
        End If
    End Sub

    Private Sub txtUnit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnit.LostFocus
    End Sub
    ''' <summary>
    ''' Commits the unit picked in txtUnit; e.Handled keeps the Enter from being processed further
    ''' by the editor.
    ''' </summary>
    Private Sub txtUnit_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUnit.Text_KeyDown

        If e.KeyCode = Keys.Enter Then
            EnterKey_GridList = True
            e.Handled = True
            txtUnit.Visible = False
            ' The cell gets the highlighted list item rather than the typed text, and cmdSave maps
            ' that name to a master code.
            txtUnit.TextBox1.Text = txtUnit.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit)
            KpGridW1.Grid.CurrentCell.Value = txtUnit.TextBox1.Text

            Dim startcol As Integer
            startcol = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim TagAmt As Integer = startcol
            For j As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Visible = True Then
                    startcol = j
                    Exit For
                End If
            Next

            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> startcol) And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or TagAmt > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(startcol)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            KpGridW1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Writes the highlighted ITC item into the cell, so the cell text is a ListITC entry that
    ''' cmdSave turns back into its index.
    ''' </summary>
    Private Sub ListITC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListITC.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            ListITC.TextBox1.Text = ListITC.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ITC)
            KpGridW1.Grid.CurrentCell.Value = ListITC.TextBox1.Text
            Dim startcol As Integer
            startcol = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim TagAmt As Integer = startcol
            For j As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Visible = True Then
                    startcol = j
                    Exit For
                End If
            Next

            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> startcol) And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or TagAmt > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(startcol)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            KpGridW1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same as ListITC: the highlighted nature item becomes the cell text, and its position in
    ''' LstTranNature is the code that cmdSave stores.
    ''' </summary>
    Private Sub LstTranNature_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LstTranNature.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            LstTranNature.TextBox1.Text = LstTranNature.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TranNature)
            KpGridW1.Grid.CurrentCell.Value = LstTranNature.TextBox1.Text
            Dim startcol As Integer
            startcol = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim TagAmt As Integer = startcol
            For j As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Visible = True Then
                    startcol = j
                    Exit For
                End If
            Next

            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> startcol) And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or TagAmt > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(startcol)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            KpGridW1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Leaving an editor without Enter hides it and drops what was typed; the grid cell keeps its
    ''' previous value. The handlers below do the same for txtVchno, ListITC and LstTranNature.
    ''' </summary>
    Private Sub txttaxPer_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttaxPer.Text_LostFocus
        txttaxPer.Visible = False
    End Sub

    Private Sub txtVchno_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVchno.Text_LostFocus
        txtVchno.Visible = False
    End Sub

    Private Sub ListITC_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListITC.Text_LostFocus
        ListITC.Visible = False
    End Sub

    Private Sub LstTranNature_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstTranNature.Text_LostFocus
        LstTranNature.Visible = False
    End Sub

    Private Sub frmAdjDrCrNote_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged

    End Sub
End Class
