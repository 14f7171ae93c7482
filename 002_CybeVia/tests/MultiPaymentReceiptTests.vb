' Tests for frmPaymentReceipt, the multi-line receipt form, on the shared test company. Each test
' creates its own party under group 116, and two also create a bank under group 112, with
' SaveAllMaster. The tests type into the grid cells directly and run the form's private key
' handler, SaveMultiEntryVch and BlankGrid by reflection. Results are read from Tran1 joined to
' Tran2 on vchcode, from the form's list and balance label, or by opening the saved voucher in
' FrmAccountingVch. The last test drives frmBillByBillRefAct instead, against an advance inserted
' straight into MasterOpening.
Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports Xunit

' Multi Payment Receipt Entry: Enter on a line's empty account cell opens the account list filled, and the line
' picked from it is saved as a receipt against the mode's bank.
Public Class MultiPaymentReceiptTests
    <Fact>
    Public Sub AccountCell_OpensTheFilledList_AndTheLineSavesAsAReceipt()
        GALRAZO.Tests.TestCompany.Open()
        Dim Party As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "MPR Party", .PrintName = "MPR Party", .AliasName = "", .ParentGrp = 116}, 2)
        Dim Bank As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "MPR Bank", .PrintName = "MPR Bank", .AliasName = "", .ParentGrp = 112}, 2)
        Using F As New frmPaymentReceipt
            F.Show()
            ' The mode box names the bank that the save posts the receipt against.
            F.txtReceiptSeries.TextBox1.Text = "Main" : F.txtMode.TextBox1.Text = "MPR Bank"
            Dim G As DataGridView = F.KpGridW1.Grid
            ' Column 0 holds the line's side, C here; column 1 holds the account and column 3 the
            ' amount.
            G.Rows(0).Cells(0).Value = "C"
            G.CurrentCell = G.Rows(0).Cells(1)
            ' Enter is sent with the cursor on the empty account cell; unlike frmMultiCurrency,
            ' this handler is passed the DataGridView itself as sender.
            GetType(frmPaymentReceipt).GetMethod("KpGridW1_RowColEnter", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {G, New KeyEventArgs(Keys.Enter)})
            ' Lets pending window messages be processed before the account list is read.
            Application.DoEvents()
            Assert.Contains("MPR Party", F.ListMaster.ListBox1.Items.Cast(Of String)())
            G.Rows(0).Cells(1).Value = "MPR Party" : G.Rows(0).Cells(3).Value = "750.00"
            ' The second argument, 14, is the voucher type that the assertion below expects on the
            ' saved row.
            GetType(frmPaymentReceipt).GetMethod("SaveMultiEntryVch", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {0, 14})
        End Using
        ' The voucher is found through its Tran2 line against the bank, and only the first row
        ' returned is checked.
        Dim Rs As ADODB.Recordset = GALRAZO.Tests.TestCompany.Rows("Select t.vchcode, t.vchtype, t.amount, t.seriescode, t.vchno From Tran1 t, Tran2 b where b.vchcode = t.vchcode and b.mastercode1 = " & Bank)
        Assert.Equal(14.0, CDbl(Rs.Fields("vchtype").Value))
        Assert.Equal(750.0, CDbl(Rs.Fields("amount").Value))
        ' Receipt > Modify finds it by the number as typed.
        Assert.NotEqual("NOVchFound", GlobalConstant.C_MS.GetLastDate_Series(14, Rs.Fields("seriescode").Value, Trim(Rs.Fields("vchno").Value)))
        ' and shows its GST Nature as the screen had it.
        Using M As New FrmAccountingVch With {.Vchtype = 14, .ModVchCode = CLng(Rs.Fields("vchcode").Value)}
            M.Show()
            Assert.Equal("Not Applicable", M.txtGSTNature.TextBox1.Text)
        End Using
    End Sub

    ' After a save the form blanks its grid (every cell ""), and the next line saves as well.
    <Fact>
    Public Sub TheLineAfterASave_SavesToo()
        GALRAZO.Tests.TestCompany.Open()
        Dim Party As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "MPR2 Party", .PrintName = "MPR2 Party", .AliasName = "", .ParentGrp = 116}, 2)
        MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "MPR2 Bank", .PrintName = "MPR2 Bank", .AliasName = "", .ParentGrp = 112}, 2)
        Using F As New frmPaymentReceipt
            F.Show()
            F.txtReceiptSeries.TextBox1.Text = "Main" : F.txtMode.TextBox1.Text = "MPR2 Bank"
            Dim G As DataGridView = F.KpGridW1.Grid
            ' Two lines of 100 and 200 are saved in turn, with the grid blanked between them.
            For Each Amt As String In {"100.00", "200.00"}
                G.Rows(0).Cells(0).Value = "C" : G.Rows(0).Cells(1).Value = "MPR2 Party" : G.Rows(0).Cells(3).Value = Amt
                GetType(frmPaymentReceipt).GetMethod("SaveMultiEntryVch", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {0, 14})
                ' BlankGrid clears the grid as the form does after a save, so the second line
                ' starts from empty cells.
                GetType(frmPaymentReceipt).GetMethod("BlankGrid", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Nothing)
            Next
        End Using
        ' The query sums voucher amounts over vouchers that have a line against the party; both
        ' saves together give 100 + 200 = 300.
        Dim Rs As ADODB.Recordset = GALRAZO.Tests.TestCompany.Rows("Select sum(t.amount) as s From Tran1 t, Tran2 b where b.vchcode = t.vchcode and b.mastercode1 = " & Party)
        Assert.Equal(300.0, CDbl(Rs.Fields("s").Value))
    End Sub
    ' A first line of 500 received from a party with no balance shows the party's balance as 500 Cr, the line counted once.
    <Fact>
    Public Sub CurBal_CountsTheLinesAmountOnce()
        GALRAZO.Tests.TestCompany.Open()
        MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "MPR3 Party", .PrintName = "MPR3 Party", .AliasName = "", .ParentGrp = 116}, 2)
        Using F As New frmPaymentReceipt
            F.Show()
            Dim G As DataGridView = F.KpGridW1.Grid
            G.Rows(0).Cells(0).Value = "C" : G.Rows(0).Cells(1).Value = "MPR3 Party" : G.Rows(0).Cells(3).Value = "500.00"
            ' Down from the amount cell makes the form refresh the balance label: a party with no
            ' balance plus 500 received gives 500 Cr, where counting the line twice would show
            ' 1000.
            G.CurrentCell = G.Rows(0).Cells(3)
            GetType(frmPaymentReceipt).GetMethod("KpGridW1_RowColEnter", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {G, New KeyEventArgs(Keys.Down)})
            Assert.Equal("(Cur Bal : Rs. 500 Cr )", F.lblCurBalance.Text)
        End Using
    End Sub

    ' In the bill window a C line's Append Ref. row picked from the party's pending advance takes the line's side (C), so
    ' the line's amount is fully allocated.
    <Fact>
    Public Sub AppendRefRow_TakesTheLinesSide()
        GALRAZO.Tests.TestCompany.Open()
        Dim Party As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "MPR4 Party", .PrintName = "MPR4 Party", .AliasName = "", .ParentGrp = 116}, 2)
        ' The advance is stored with Amount -300, OrginalBillAmt 300 and vchcode 0, meaning it
        ' belongs to no voucher.
        GALRAZO.Tests.TestCompany.Exec("Insert into MasterOpening (MasterCode, Vchcode, Amount, method, refno, OrginalBillAmt) values (" & Party & ", 0, -300, 'Advance', 'MPR4A', 300)")
        ReDim GlobalConstant.udtAccountRefArray(100, 100)
        ' AccountAmount and OnAccountAmount are both 100, so the whole line starts unallocated.
        Using F As New frmBillByBillRefAct With {.MultiCurrSymbol = GlobalConstant.C_MS.MasterCode2Name(1391), .AccountName = "MPR4 Party", .AccountAmount = 100, .OnAccountAmount = 100,
                                                 .AccountDC_Nataure = "C", .AccountRow = 0, .CrOpDate = New Date(2024, 4, 12)}
            GetType(frmBillByBillRefAct).GetMethod("frmBillByBillRefAct_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, EventArgs.Empty})
            F.Show()
            F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(0)
            ' Append Ref. is added to the method list and typed in, so the Enter that follows
            ' selects it.
            F.ListMethod.ListBox1.Items.Add("Append Ref.") : F.ListMethod.TextBox1.Text = "Append Ref."
            GetType(frmBillByBillRefAct).GetMethod("ListMethod_Text_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, New KeyEventArgs(Keys.Enter)})
            ' Enter in the reference list takes the party's pending reference; MPR4A is the
            ' reference expected in column 1.
            GetType(frmBillByBillRefAct).GetMethod("txtRefList_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, New KeyEventArgs(Keys.Enter)})
            Assert.Equal("MPR4A", F.KpGridW1.Grid.Rows(0).Cells(1).Value)
            Assert.Equal("C", F.KpGridW1.Grid.Rows(0).Cells(4).Value)
            ' A hidden on-account label means nothing is left unallocated: all 100 of the line
            ' goes against the reference.
            Assert.False(F.lblOnAccount.Visible)
        End Using
    End Sub
End Class
