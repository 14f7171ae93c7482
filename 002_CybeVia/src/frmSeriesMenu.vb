''' <summary>
''' Lets the user pick a voucher series for the voucher kind held in MasterVchType, then either just
''' records the pick or opens the matching voucher entry form in that series, depending on
''' SelectedNodeText. The caller sets MasterVchType and SelectedNodeText before showing the form.
''' Load maps the type number to the series kind that txtSeries lists, and the first Activated event
''' picks the series on its own when the list holds one entry. Pressing Enter in the series box, or
''' that automatic pick, runs LoadSeletedSeries_Vch, which resolves the name into the shared
''' SelectVchSeriesCode. Escape and Label4 close the form without choosing.
''' </summary>
Public Class frmSeriesMenu
    ''' <summary>
    ''' The caller must set this voucher type number before the form loads. The default of 0 matches
    ''' no branch in Load and falls to frmInventryVch in LoadSeletedSeries_Vch.
    ''' </summary>
    Public MasterVchType As Integer = New Integer
    Public SelectedNodeText As String
    ''' <summary>
    ''' Activated fires again each time the form regains focus, so this flag keeps the single-series
    ''' pick to the first activation only.
    ''' </summary>
    Public FirsttimeActivate As Boolean

    Public Sub New()
        InitializeComponent()
        ' This handler is wired here rather than with Handles, and it routes Escape to the same
        ' exit as Label4.
        AddHandler Me.KeyDown, AddressOf frmSeriesMenu_KeyDown
    End Sub

    Private Sub frmSeriesMenu_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If FirsttimeActivate = True Then Exit Sub
        FirsttimeActivate = True
        ' With exactly one series there is nothing to choose. The name is copied into TextBox1
        ' because LoadSeletedSeries_Vch reads the series name from there and not from the list.
        If txtSeries.ListBox1.Items.Count = 1 Then
            txtSeries.ListBox1.SelectedIndex = 0
            txtSeries.TextBox1.Text = txtSeries.ListBox1.Text
            LoadSeletedSeries_Vch()
        End If
    End Sub

    Private Sub frmSeriesMenu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load fires before the first Activated, so the series kind is set before the one-item
        ' check there reads the list. A type number not listed here leaves ListTextSeriesType as
        ' txtSeries already had it.
        If MasterVchType = 26 Then
            txtSeries.ListTextSeriesType = TextSeriesType.SaleQuotationSeries
        ElseIf MasterVchType = 12 Then
            txtSeries.ListTextSeriesType = TextSeriesType.SaleOrderSeries
        ElseIf MasterVchType = 11 Then
            txtSeries.ListTextSeriesType = TextSeriesType.MaterialIssueToParty
        ElseIf MasterVchType = 9 Then
            txtSeries.ListTextSeriesType = TextSeriesType.SalesSeries
        ElseIf MasterVchType = 3 Then
            txtSeries.ListTextSeriesType = TextSeriesType.SaleReturnSeries
        ElseIf MasterVchType = 27 Then
            txtSeries.ListTextSeriesType = TextSeriesType.PurchaseQuotationSeries
        ElseIf MasterVchType = 13 Then
            txtSeries.ListTextSeriesType = TextSeriesType.PurchaseOrderSeries
        ElseIf MasterVchType = 4 Then
            txtSeries.ListTextSeriesType = TextSeriesType.MaterialRecvFromParty
        ElseIf MasterVchType = 39 Then
            txtSeries.ListTextSeriesType = TextSeriesType.JobworkTransferSeries
        ElseIf MasterVchType = 2 Then
            txtSeries.ListTextSeriesType = TextSeriesType.PurchaseSeries
        ElseIf MasterVchType = 10 Then
            txtSeries.ListTextSeriesType = TextSeriesType.PurchaseReturnSeries
        ElseIf MasterVchType = 14 Then
            txtSeries.ListTextSeriesType = TextSeriesType.ReceiptSeries
        ElseIf MasterVchType = 19 Then
            txtSeries.ListTextSeriesType = TextSeriesType.PaymentSeries
        ElseIf MasterVchType = 16 Then
            txtSeries.ListTextSeriesType = TextSeriesType.JournalSeries
        ElseIf MasterVchType = 15 Then
            txtSeries.ListTextSeriesType = TextSeriesType.ContraSeries
        ElseIf MasterVchType = 17 Then
            txtSeries.ListTextSeriesType = TextSeriesType.DebitNoteSeries
        ElseIf MasterVchType = 18 Then
            txtSeries.ListTextSeriesType = TextSeriesType.CreditNoteSeries
        ElseIf MasterVchType = 5 Then
            txtSeries.ListTextSeriesType = TextSeriesType.StockTransferSeries
        ElseIf MasterVchType = 8 Then
            txtSeries.ListTextSeriesType = TextSeriesType.StockJournalSeries
        ElseIf MasterVchType = 6 Then
            txtSeries.ListTextSeriesType = TextSeriesType.ProductionSeries
        ElseIf MasterVchType = 7 Then
            txtSeries.ListTextSeriesType = TextSeriesType.UnAssembleSeries
        ElseIf MasterVchType = 36 Then
            txtSeries.ListTextSeriesType = TextSeriesType.PStkVerificationSeries
        ElseIf MasterVchType = 35 Then
            txtSeries.ListTextSeriesType = TextSeriesType.PackingListSeries
        ElseIf MasterVchType = 28 Then
            txtSeries.ListTextSeriesType = TextSeriesType.GatePassInSeries
        ElseIf MasterVchType = 29 Then
            txtSeries.ListTextSeriesType = TextSeriesType.GatePassOutSeries
        ElseIf MasterVchType = 33 Then
            txtSeries.ListTextSeriesType = TextSeriesType.QCMaterialInSeries
        ElseIf MasterVchType = 34 Then
            txtSeries.ListTextSeriesType = TextSeriesType.QCMaterialOutSeries
        ElseIf MasterVchType = 31 Then
            txtSeries.ListTextSeriesType = TextSeriesType.IndentSeries
        ElseIf MasterVchType = 42 Then
            txtSeries.ListTextSeriesType = TextSeriesType.OpenJobCardSeries
        ElseIf MasterVchType = 30 Then
            txtSeries.ListTextSeriesType = TextSeriesType.WorkOrderSeries
        End If
    End Sub

  
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        ' Escape also comes through here, so both ways out reset CompInfo.YesNoClick to 0 before
        ' closing.
        CompInfo.YesNoClick = 0
        Me.Close()
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub


    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      
    End Sub

   
    Private Sub txtSeries_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSeries.KeyDown

    End Sub

    Private Sub txtSeries_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeries.Load

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub txtSeries_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeries.Text_GotFocus

    End Sub

    Private Sub txtSeries_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSeries.Text_KeyDown
        ' Enter confirms whatever name is in the series text box, whether it was typed or picked
        ' from the list.
        If e.KeyCode = Keys.Enter Then
            LoadSeletedSeries_Vch()
        End If
    End Sub

    Private Sub lblTitle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTitle.Click

    End Sub

    Private Sub frmSeriesMenu_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then Label4_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The series named in txtSeries becomes SelectVchSeriesCode. Without a SelectedNodeText the
    ''' menu only picks the series; with one it opens the Add form of MasterVchType in that series,
    ''' as the menus do for a type with a single series, and closes when the voucher form does.
    ''' </summary>
    Private Sub LoadSeletedSeries_Vch()
        ' SelectVchSeriesCode is not a member of this form. The lookup is keyed by both the name
        ' and MasterVchType, so the same name under another voucher type does not resolve here.
        SelectVchSeriesCode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
        ' A code of 0 is treated as no match. The form stays open with focus back in the series
        ' box so the user can correct the name.
        If SelectVchSeriesCode = 0 Then txtSeries.Focus() : Exit Sub
        ' In VB, Nothing compares equal to "", so an unset SelectedNodeText also takes this path.
        ' The resolved code is left in SelectVchSeriesCode for whoever opened the menu.
        If SelectedNodeText = "" Then Me.Close() : Exit Sub
        Dim FrmVch As Object
        Select Case MasterVchType
            Case 14, 15, 16, 17, 18, 19 : FrmVch = New FrmAccountingVch : FrmVch.Vchtype = MasterVchType
            Case 28, 29 : FrmVch = New frmGatePassInOut
            Case 30 : FrmVch = New FrmWorkOrder
            Case 35 : FrmVch = New frmVchPackingList
            Case 36 : FrmVch = New frmPhysicalStkTaking
            Case 42 : FrmVch = New frmJobCardCreation
            ' Every type not listed above, such as sales, purchase or stock types, opens the
            ' inventory voucher form.
            Case Else : FrmVch = New frmInventryVch
        End Select
        ' FrmVch is declared As Object, so Vchtype and InventryVchtype are resolved by late
        ' binding at run time.
        If Not TypeOf FrmVch Is FrmAccountingVch Then FrmVch.InventryVchtype = MasterVchType
        Dim Caption() As String = {CaptionFullSaleQuotation, CaptionFullSaleOrder, CaptionFullDeliveryNote, CaptionFullSales, CaptionFullSaleReturn, CaptionFullPurchaseQuotation, CaptionFullPurchaseOrder, CaptionFullMaterialReceiptNote, CaptionFullJobWorkTransfer, CaptionFullPurchase, CaptionFullPurchaseReturn, CaptionFullPurchaseRequisition, CaptionFullReceipt, CaptionFullPayment, CaptionFullJournal, CaptionFullContra, CaptionFullDebitNote, CaptionFullCreditNote, CaptionFullStockTransfer, CaptionFullStockJournal, CaptionFullProduction, CaptionFullUnassemble, CaptionFullStockVerification, CaptionFullPackingList, CaptionFullGatePassIn, CaptionFullGatePassOut, CaptionFullQCMaterialIn, CaptionFullQCMaterialOut, CaptionFullIndent, CaptionFullWorkOrder, CaptionFullJobCard, CaptionFullInterChallanIssue, CaptionFullInterChallanReceipt}
        ' The two arrays are parallel, and both hold 33 entries. For example, type 14 sits at
        ' index 12, which gives CaptionFullReceipt. An unlisted type gives -1 and leaves the title
        ' untouched.
        Dim i As Integer = Array.IndexOf(New Integer() {26, 12, 11, 9, 3, 27, 13, 4, 39, 2, 10, 32, 14, 19, 16, 15, 17, 18, 5, 8, 6, 7, 36, 35, 28, 29, 33, 34, 31, 30, 42, 40, 41}, MasterVchType)
        ' KpBackScreen1 is Friend, which late binding cannot reach, so it is found by name.
        Dim BackScreen As KPBackScreen = CType(FrmVch, Form).Controls("KpBackScreen1")
        ' Types 11 and 4 (index 2, delivery note, and index 7, material receipt note) are titled
        ' without the trailing " Voucher".
        If i >= 0 Then BackScreen.lblTitle.Text = "Add " & Caption(i) & IIf(MasterVchType = 11 Or MasterVchType = 4, "", " Voucher")
        BackScreen.lblTitleSeries.Text = "Series Name : " & txtSeries.TextBox1.Text
        ' The series name and code are set before ShowDialog, because the voucher form's Load runs
        ' inside that call.
        FrmVch.tmpSeriesName = txtSeries.TextBox1.Text
        FrmVch.tmpSeriescode = SelectVchSeriesCode
        ' ShowDialog blocks until the voucher form closes. A form shown modally is not disposed on
        ' close, hence the Dispose call before this menu closes as well.
        FrmVch.ShowDialog(Me)
        FrmVch.Dispose()
        Me.Close()
    End Sub

End Class
