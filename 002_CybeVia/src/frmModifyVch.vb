' Lets the user pick a voucher series, number and date to reopen an existing voucher for
' modification, then hands the voucher to the editor form for its type. The caller sets
' MasterVchType, and optionally tmpCalSalePrice, before showing the form. Load turns that code
' into the series list type and, for many types, copies it into tmpTesting. Validating the series
' fills in its last voucher number and date, validating the number looks up that voucher's date
' into TextDateBefore, and the date box checks an entered date against the voucher. OK resolves
' series, padded number and TextDateBefore to a voucher code through GlobalConstant.C_MS, opens
' the matching editor modally, then empties the series for the next voucher.
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Drawing.Graphics
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.ComponentModel

''' <summary>
''' Every lookup keys on MasterSeriesName2Code(series text, MasterVchType), so the series box must
''' hold a name valid for the current MasterVchType; each of the four lookup handlers first checks
''' that the series text is not empty.
''' </summary>
Public Class frmModifyVch
    ''' <summary>
    ''' Voucher type code set by the caller before the form loads; Nothing makes it 0, which matches
    ''' no branch in Load. Load leaves it as given except 700, which it rewrites to 2, so every
    ''' later lookup sees 2 for that case.
    ''' </summary>
    Public MasterVchType As Integer = Nothing
    ''' <summary>
    ''' Copy of the original type code, set by Load only for the types whose branch assigns it (for
    ''' 700 it stays 700 while MasterVchType becomes 2); otherwise it keeps the caller's value, 0 by
    ''' default. cmdOk_Click tests it before MasterVchType to choose the editor.
    ''' </summary>
    Public tmpTesting As Integer = Nothing
    ''' <summary>
    ''' When True, a found voucher opens the sale-price update dialog instead of its editor.
    ''' </summary>
    Public tmpCalSalePrice As Boolean
    ''' <summary>
    ''' Date held by the date box when it got the focus; txtDateNepali_Validated puts it back when
    ''' the entered date does not fit the voucher.
    ''' </summary>
    Public gotFocusDate As Date

    ''' <summary>
    ''' F2 runs OK only when a series is chosen and OK is enabled; the empty-series test comes
    ''' first, so F2 with no series does nothing at all, while Escape closes the form in either
    ''' case.
    ''' </summary>
    Private Sub frmModifyVch_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 And txtSeries.TextBox1.Text = "" Then
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F2 And cmdOk.Enabled = True Then
            Call cmdOk_Click(sender, e)
        End If
    End Sub


    ''' <summary>
    ''' Sizes the form to the full screen width and the screen height less 112, placed 22 pixels
    ''' from the top, colours the backdrop, then sets the series list and the starting date from
    ''' MasterVchType and the company settings.
    ''' </summary>
    Private Sub frmModifyVch_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        KpBackScreen1.frm = Me
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.BackGroundScreen.Width = 400
        KpBackScreen1.BackGroundScreen.Height = 300


        KpBackScreen1.frm = Me
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        ' Each type code selects the series list the box offers. Codes not listed here (for
        ' example 3 or 10) leave the list type unchanged and tmpTesting untouched.
        If MasterVchType = 14 Then
            txtSeries.ListTextSeriesType = TextSeriesType.ReceiptSeries
        ElseIf MasterVchType = 19 Then
            txtSeries.ListTextSeriesType = TextSeriesType.PaymentSeries
        ElseIf MasterVchType = 15 Then
            txtSeries.ListTextSeriesType = TextSeriesType.ContraSeries
        ElseIf MasterVchType = 16 Then
            txtSeries.ListTextSeriesType = TextSeriesType.JournalSeries
        ElseIf MasterVchType = 2 Then
            txtSeries.ListTextSeriesType = TextSeriesType.PurchaseSeries

        ElseIf MasterVchType = 9 Then
            txtSeries.ListTextSeriesType = TextSeriesType.SalesSeries

        ElseIf MasterVchType = 41 Then
            txtSeries.ListTextSeriesType = TextSeriesType.InternalChallanReceiptSeries

        ElseIf MasterVchType = 40 Then
            txtSeries.ListTextSeriesType = TextSeriesType.InternalChallanIssueSeries

        ElseIf MasterVchType = 18 Then
            txtSeries.ListTextSeriesType = TextSeriesType.CreditNoteSeries
        ElseIf MasterVchType = 17 Then
            txtSeries.ListTextSeriesType = TextSeriesType.DebitNoteSeries
        ElseIf MasterVchType = 11 Then
            txtSeries.ListTextSeriesType = TextSeriesType.MaterialIssueToParty
            MasterVchType = 11
            tmpTesting = 11
        ElseIf MasterVchType = 6 Then
            txtSeries.ListTextSeriesType = TextSeriesType.ProductionSeries
            MasterVchType = 6
            tmpTesting = 6
        ElseIf MasterVchType = 5 Then
            txtSeries.ListTextSeriesType = TextSeriesType.StockTransferSeries
            MasterVchType = 5
            tmpTesting = 5
        ElseIf MasterVchType = 8 Then
            txtSeries.ListTextSeriesType = TextSeriesType.StockJournalSeries
            MasterVchType = 8
            tmpTesting = 8

        ElseIf MasterVchType = 32 Then
            txtSeries.ListTextSeriesType = TextSeriesType.PurchaseRequisitionSeries

            MasterVchType = 32
            tmpTesting = 32


        ElseIf MasterVchType = 31 Then
            txtSeries.ListTextSeriesType = TextSeriesType.IndentSeries

            MasterVchType = 31
            tmpTesting = 31

        ElseIf MasterVchType = 12 Then
            txtSeries.ListTextSeriesType = TextSeriesType.SaleOrderSeries
            MasterVchType = 12
            tmpTesting = 12

        ElseIf MasterVchType = 13 Then
            txtSeries.ListTextSeriesType = TextSeriesType.PurchaseOrderSeries
            MasterVchType = 13
            tmpTesting = 13

        ElseIf MasterVchType = 36 Then
            txtSeries.ListTextSeriesType = TextSeriesType.PStkVerificationSeries
            MasterVchType = 36
            tmpTesting = 36

        ElseIf MasterVchType = 35 Then
            txtSeries.ListTextSeriesType = TextSeriesType.PackingListSeries
            MasterVchType = 35
            tmpTesting = 35

        ElseIf MasterVchType = 26 Then
            txtSeries.ListTextSeriesType = TextSeriesType.SaleQuotationSeries
            MasterVchType = 26
            tmpTesting = 26
        ElseIf MasterVchType = 27 Then
            txtSeries.ListTextSeriesType = TextSeriesType.PurchaseQuotationSeries
            MasterVchType = 27
            tmpTesting = 27

        ElseIf MasterVchType = 4 Then
            txtSeries.ListTextSeriesType = TextSeriesType.MaterialRecvFromParty
            MasterVchType = 4
            tmpTesting = 4
        ElseIf MasterVchType = 39 Then
            txtSeries.ListTextSeriesType = TextSeriesType.JobworkTransferSeries
            MasterVchType = 39

            tmpTesting = 39


        ElseIf MasterVchType = 7 Then 'Unassemble
            ' Type 7 keeps MasterVchType as 7; only tmpTesting is set.
            txtSeries.ListTextSeriesType = TextSeriesType.UnAssembleSeries
            tmpTesting = 7
        ElseIf MasterVchType = 700 Then
            txtSeries.ListTextSeriesType = TextSeriesType.PurchaseSeries
            MasterVchType = 2
            tmpTesting = 700


        ElseIf MasterVchType = 28 Then
            txtSeries.ListTextSeriesType = TextSeriesType.GatePassInSeries
            MasterVchType = 28
            tmpTesting = 28

        ElseIf MasterVchType = 29 Then
            txtSeries.ListTextSeriesType = TextSeriesType.GatePassOutSeries
            MasterVchType = 29
            tmpTesting = 29


        ElseIf MasterVchType = 30 Then
            txtSeries.ListTextSeriesType = TextSeriesType.WorkOrderSeries
            MasterVchType = 30
            tmpTesting = 30

        ElseIf MasterVchType = 42 Then
            txtSeries.ListTextSeriesType = TextSeriesType.OpenJobCardSeries
            MasterVchType = 42
            tmpTesting = 42

        End If

        ' The starting date is the books-from date, taken in the Roman form when the company keeps
        ' Nepali dates and in the plain form otherwise.
        If NewGlobalConstant.CompanyInfoIxdatix.CompanyDateType = NewGlobalConstant.CompanyDateType_NepaliDate Then
            txtDateNepali.TextDateBefore = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom_Roman
        Else
            txtDateNepali.TextDateBefore = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom
        End If
    End Sub


    ''' <summary>
    ''' Resolves the chosen series, number and date to a voucher code and opens its editor; OK is
    ''' re-enabled on every path that gets past the empty-series check.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click
        If txtSeries.TextBox1.Text = "" Then
            txtSeries.Focus()
            Exit Sub
        End If
        ' Disabled while the lookup and any editor run; besides blocking a second click, a
        ' disabled OK makes a pending BackToVchNo skip its own message.
        cmdOk.Enabled = False
        Dim DataK_Vch As String
        Dim tmpVchCode As String = txtVchNo.TextBox1.Text
        ' The stored numbers are matched right-aligned in 20 characters: "57" becomes 18 spaces
        ' followed by 57. Text already 20 or more characters long is passed unchanged, as PadLeft
        ' never cuts.
        tmpVchCode = tmpVchCode.PadLeft(20, " ")
        ' Finds the voucher by type, series code, padded number and the date held in
        ' TextDateBefore, within the books-from date; it returns either the voucher code as text
        ' or "NOVchFound".
        DataK_Vch = GlobalConstant.C_MS.GetVchCode_Series(MasterVchType, GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType) _
                                                          , tmpVchCode, txtDateNepali.TextDateBefore, NewGlobalConstant.CompanyInfoIxdatix.BooksFrom_Roman)

        ' Nothing found: message, OK back on with the focus, and the series, number and date are
        ' left as typed so the user can correct them.
        If DataK_Vch = "NOVchFound" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Vch. Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdOk.Enabled = True
            cmdOk.Focus()
            Exit Sub
        Else
            ' The price-update path exits before the reset at the end of this method, so the
            ' series box keeps its text and no editor opens.
            If tmpCalSalePrice = True Then
                Dim tmpUpdateItmSP As New UpdateItmSPFromPurPrice
                ' Val turns the returned code text into the number the dialog expects.
                tmpUpdateItmSP.ModvchCode = Val(DataK_Vch)
                Call tmpUpdateItmSP.ShowDialog()
                Call tmpUpdateItmSP.Dispose()
                cmdOk.Enabled = True
                Exit Sub
            End If

            ' tmpTesting must be tested before MasterVchType here. Load turns 700 into 2, so a
            ' direct purchase reaches this point with MasterVchType 2 and is recognised only by
            ' tmpTesting.
            If tmpTesting = 7 Then 'Unassemble
                ' Every branch follows one pattern: create the editor, give it the type, the
                ' series code (looked up again with MasterVchType) and the voucher code, show it
                ' modally over this form, then dispose it.
                Dim tmpFrmSale As New frmInventryVch
                tmpFrmSale.InventryVchtype = 7
                tmpFrmSale.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpFrmSale.ModVchCode = Val(DataK_Vch)
                tmpFrmSale.ShowDialog(Me)
                tmpFrmSale.Dispose()
            ElseIf tmpTesting = 700 Then
                Dim tmpFrmSale As New frmInventryVch
                tmpFrmSale.InventryVchtype = 2
                tmpFrmSale.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpFrmSale.ModVchCode = Val(DataK_Vch)
                tmpFrmSale.ShowDialog(Me)
                tmpFrmSale.Dispose()


            ElseIf tmpTesting = 28 Then
                Dim tmpFrmGatePassOutIn As New frmGatePassInOut
                tmpFrmGatePassOutIn.InventryVchtype = 28
                tmpFrmGatePassOutIn.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpFrmGatePassOutIn.ModVchCode = Val(DataK_Vch)
                tmpFrmGatePassOutIn.ShowDialog(Me)
                tmpFrmGatePassOutIn.Dispose()
            ElseIf tmpTesting = 29 Then
                Dim tmpFrmGatePassOutIn As New frmGatePassInOut
                tmpFrmGatePassOutIn.InventryVchtype = 29
                tmpFrmGatePassOutIn.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpFrmGatePassOutIn.ModVchCode = Val(DataK_Vch)
                tmpFrmGatePassOutIn.ShowDialog(Me)
                tmpFrmGatePassOutIn.Dispose()
            ElseIf tmpTesting = 11 Then 'Labour JobWork
                Dim tmpfrmInventryVch As New frmInventryVch
                tmpfrmInventryVch.InventryVchtype = 11
                tmpfrmInventryVch.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmInventryVch.ModVchCode = Val(DataK_Vch)
                tmpfrmInventryVch.ShowDialog(Me)
                Call tmpfrmInventryVch.Dispose()

            ElseIf MasterVchType = 40 Then
                Dim tmpfrmInternalChallanIssue As New frmInventryVch
                tmpfrmInternalChallanIssue.InventryVchtype = 40
                tmpfrmInternalChallanIssue.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmInternalChallanIssue.ModVchCode = Val(DataK_Vch)
                tmpfrmInternalChallanIssue.ShowDialog(Me)
                Call tmpfrmInternalChallanIssue.Dispose()
            ElseIf MasterVchType = 41 Then
                Dim tmpfrmInternalChallanRecieved As New frmInventryVch
                tmpfrmInternalChallanRecieved.InventryVchtype = 41
                tmpfrmInternalChallanRecieved.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmInternalChallanRecieved.ModVchCode = Val(DataK_Vch)
                tmpfrmInternalChallanRecieved.ShowDialog(Me)
                Call tmpfrmInternalChallanRecieved.Dispose()


            ElseIf tmpTesting = 30 Then 'Work Order
                Dim tmpFrmWorkOrder As New FrmWorkOrder
                tmpFrmWorkOrder.InventryVchtype = 30
                tmpFrmWorkOrder.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpFrmWorkOrder.ModVchCode = Val(DataK_Vch)
                tmpFrmWorkOrder.ShowDialog(Me)
                Call tmpFrmWorkOrder.Dispose()
            ElseIf tmpTesting = 39 Then
                Dim tmpfrmInventryVch As New frmInventryVch
                tmpfrmInventryVch.InventryVchtype = 39
                tmpfrmInventryVch.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmInventryVch.ModVchCode = Val(DataK_Vch)
                tmpfrmInventryVch.ShowDialog(Me)
                Call tmpfrmInventryVch.Dispose()
            ElseIf tmpTesting = 31 Then
                Dim tmpfrmInventryVch As New frmInventryVch
                tmpfrmInventryVch.InventryVchtype = 31
                tmpfrmInventryVch.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmInventryVch.ModVchCode = Val(DataK_Vch)
                tmpfrmInventryVch.ShowDialog(Me)
                Call tmpfrmInventryVch.Dispose()
            ElseIf tmpTesting = 5 Then
                Dim tmpFrmStkTransfer As New frmInventryVch
                tmpFrmStkTransfer.InventryVchtype = 5
                tmpFrmStkTransfer.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpFrmStkTransfer.ModVchCode = Val(DataK_Vch)
                tmpFrmStkTransfer.ShowDialog(Me)
                Call tmpFrmStkTransfer.Dispose()
            ElseIf tmpTesting = 8 Then
                Dim tmpfrmInventryVch As New frmInventryVch
                tmpfrmInventryVch.InventryVchtype = 8
                tmpfrmInventryVch.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmInventryVch.ModVchCode = Val(DataK_Vch)
                tmpfrmInventryVch.ShowDialog(Me)
                Call tmpfrmInventryVch.Dispose()
            ElseIf tmpTesting = 6 Then 'Production
                Dim tmpfrmInventryVch As New frmInventryVch
                tmpfrmInventryVch.InventryVchtype = 6
                tmpfrmInventryVch.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmInventryVch.ModVchCode = Val(DataK_Vch)
                tmpfrmInventryVch.ShowDialog(Me)
                Call tmpfrmInventryVch.Dispose()
            ElseIf tmpTesting = 4 Then
                Dim tmpFrmVoucher As New frmInventryVch
                tmpFrmVoucher.InventryVchtype = 4
                tmpFrmVoucher.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpFrmVoucher.ModVchCode = Val(DataK_Vch)
                tmpFrmVoucher.ShowDialog(Me)
                Call tmpFrmVoucher.Dispose()

            ElseIf tmpTesting = 36 Then 'Phy.ChkStk"
                Dim tmpfrmPhyStkTaking As New frmPhysicalStkTaking
                tmpfrmPhyStkTaking.InventryVchtype = 36
                tmpfrmPhyStkTaking.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmPhyStkTaking.ModVchCode = Val(DataK_Vch)
                tmpfrmPhyStkTaking.ShowDialog(Me)
                Call tmpfrmPhyStkTaking.Dispose()


            ElseIf tmpTesting = 35 Then 'PackingList
                Dim tmpfrmVchPackingList As New frmVchPackingList
                tmpfrmVchPackingList.InventryVchtype = 35
                tmpfrmVchPackingList.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmVchPackingList.ModVchCode = Val(DataK_Vch)
                tmpfrmVchPackingList.ShowDialog(Me)
                Call tmpfrmVchPackingList.Dispose()

            ElseIf tmpTesting = 32 Then
                Dim tmpfrmInventryVch As New frmInventryVch
                tmpfrmInventryVch.InventryVchtype = 32
                tmpfrmInventryVch.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmInventryVch.ModVchCode = Val(DataK_Vch)
                tmpfrmInventryVch.ShowDialog(Me)
                Call tmpfrmInventryVch.Dispose()
            ElseIf MasterVchType = 42 Then
                Dim tmpfrmInventryVch As New frmJobCardCreation
                tmpfrmInventryVch.InventryVchtype = 42
                tmpfrmInventryVch.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmInventryVch.ModVchCode = Val(DataK_Vch)
                tmpfrmInventryVch.ShowDialog(Me)
                Call tmpfrmInventryVch.Dispose()

            ElseIf MasterVchType = 14 Then
                Dim tmpfrmAccountVch As New FrmAccountingVch
                tmpfrmAccountVch.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmAccountVch.ModVchCode = Val(DataK_Vch)
                tmpfrmAccountVch.Vchtype = 14
                tmpfrmAccountVch.ShowDialog(Me)
                Call tmpfrmAccountVch.Dispose()
            ElseIf MasterVchType = 19 Then
                Dim tmpfrmAccountVch As New FrmAccountingVch
                tmpfrmAccountVch.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmAccountVch.ModVchCode = Val(DataK_Vch)
                tmpfrmAccountVch.Vchtype = 19
                tmpfrmAccountVch.ShowDialog(Me)
                Call tmpfrmAccountVch.Dispose()
            ElseIf MasterVchType = 15 Then
                Dim tmpfrmAccountVch As New FrmAccountingVch
                tmpfrmAccountVch.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmAccountVch.ModVchCode = Val(DataK_Vch)
                tmpfrmAccountVch.Vchtype = 15
                tmpfrmAccountVch.ShowDialog(Me)
                Call tmpfrmAccountVch.Dispose()
            ElseIf MasterVchType = 16 Then
                Dim tmpfrmAccountVch As New FrmAccountingVch
                tmpfrmAccountVch.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmAccountVch.ModVchCode = Val(DataK_Vch)
                tmpfrmAccountVch.Vchtype = 16
                tmpfrmAccountVch.ShowDialog(Me)
                Call tmpfrmAccountVch.Dispose()
            ElseIf MasterVchType = 18 Then
                Dim tmpfrmAccountVch As New FrmAccountingVch
                tmpfrmAccountVch.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmAccountVch.ModVchCode = Val(DataK_Vch)
                tmpfrmAccountVch.Vchtype = 18
                tmpfrmAccountVch.ShowDialog(Me)
                Call tmpfrmAccountVch.Dispose()
            ElseIf MasterVchType = 17 Then
                Dim tmpfrmAccountVch As New FrmAccountingVch
                tmpfrmAccountVch.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmAccountVch.ModVchCode = Val(DataK_Vch)
                tmpfrmAccountVch.Vchtype = 17
                tmpfrmAccountVch.ShowDialog(Me)
                Call tmpfrmAccountVch.Dispose()

            ElseIf MasterVchType = 2 Then 'Purchase
                Dim tmpFrm As New frmInventryVch
                tmpFrm.InventryVchtype = 2
                tmpFrm.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpFrm.ModVchCode = Val(DataK_Vch)
                tmpFrm.ShowDialog(Me)
                tmpFrm.Dispose()
            ElseIf MasterVchType = 10 Then 'DebitNote     
                Dim tmpfrmInventryVch As New frmInventryVch
                tmpfrmInventryVch.InventryVchtype = 10
                tmpfrmInventryVch.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmInventryVch.ModVchCode = Val(DataK_Vch)
                tmpfrmInventryVch.ShowDialog(Me)
                Call tmpfrmInventryVch.Dispose()
            ElseIf MasterVchType = 9 Then 'Sales
                Dim tmpFrm As New frmInventryVch
                tmpFrm.InventryVchtype = 9
                tmpFrm.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpFrm.ModVchCode = Val(DataK_Vch)
                tmpFrm.ShowDialog(Me)
                tmpFrm.Dispose()
            ElseIf MasterVchType = 3 Then 'CreditNote
                Dim tmpFrmSale As New frmInventryVch
                tmpFrmSale.InventryVchtype = 3
                tmpFrmSale.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpFrmSale.ModVchCode = Val(DataK_Vch)
                tmpFrmSale.ShowDialog(Me)
                tmpFrmSale.Dispose()
            ElseIf MasterVchType = 12 Then
                Dim tmpfrmInventryVch As New frmInventryVch
                tmpfrmInventryVch.InventryVchtype = 12
                tmpfrmInventryVch.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmInventryVch.ModVchCode = Val(DataK_Vch)
                tmpfrmInventryVch.ShowDialog(Me)
                Call tmpfrmInventryVch.Dispose()
            ElseIf MasterVchType = 13 Then
                Dim tmpfrmInventryVch As New frmInventryVch
                tmpfrmInventryVch.InventryVchtype = 13
                tmpfrmInventryVch.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmInventryVch.ModVchCode = Val(DataK_Vch)
                tmpfrmInventryVch.ShowDialog(Me)
                Call tmpfrmInventryVch.Dispose()
            ElseIf MasterVchType = 26 Then
                Dim tmpfrmInventryVch As New frmInventryVch
                tmpfrmInventryVch.InventryVchtype = 26
                tmpfrmInventryVch.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmInventryVch.ModVchCode = Val(DataK_Vch)
                tmpfrmInventryVch.ShowDialog(Me)
                Call tmpfrmInventryVch.Dispose()
            ElseIf MasterVchType = 27 Then
                Dim tmpfrmInventryVch As New frmInventryVch
                tmpfrmInventryVch.InventryVchtype = 27
                tmpfrmInventryVch.tmpSeriescode = GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                tmpfrmInventryVch.ModVchCode = Val(DataK_Vch)
                tmpfrmInventryVch.ShowDialog(Me)
                Call tmpfrmInventryVch.Dispose()
            End If
        End If

        ' Empties the series and shows its list, so the next voucher starts with a fresh series
        ' choice and txtSeries_Validating fills number and date again.
        txtSeries.TextBox1.Text = ""
        txtSeries.ListBox1.Visible = True
        txtSeries.Focus()
        ' The first DoEvents handles pending messages while OK is still disabled, so a click
        ' queued during the editor does not start another lookup before OK is re-enabled.
        Application.DoEvents()
        cmdOk.Enabled = True
        Application.DoEvents()

    End Sub

  
    Private Sub txtSeries_Load(sender As Object, e As EventArgs) Handles txtSeries.Load

    End Sub

    Private Sub txtSeries_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSeries.Text_KeyDown

    End Sub

    ''' <summary>
    ''' Fills the number and date boxes with the series' last voucher; a series with no vouchers is
    ''' refused with the message and e.Cancel, so the focus stays in the series box.
    ''' </summary>
    Private Sub txtSeries_Validating(sender As Object, e As CancelEventArgs) Handles txtSeries.Validating
        ' As in the number and date boxes, no series means nothing to look up (cmdOk_Click empties it after each voucher).
        If txtSeries.TextBox1.Text = "" Then Exit Sub
        ' First call only tests whether the series has any voucher; the same call is made again to
        ' fill the number box.
        Dim tmpVchCode As String = GlobalConstant.C_MS.GetLastVchNo_Series(MasterVchType, GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType) _
                                                                           , GlobalConstant.ConfDefaultInfoVij.DateFormat, GlobalConstant.ConfDefaultInfoVij.DateSeparator, NewGlobalConstant.CompanyInfoIxdatix.BooksFrom_Roman)

        If tmpVchCode = "NOVchFound" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Vch. Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            e.Cancel = True
            Exit Sub
        End If

        txtVchNo.TextBox1.Text = GlobalConstant.C_MS.GetLastVchNo_Series(MasterVchType, GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType) _
                                                                           , GlobalConstant.ConfDefaultInfoVij.DateFormat, GlobalConstant.ConfDefaultInfoVij.DateSeparator, NewGlobalConstant.CompanyInfoIxdatix.BooksFrom_Roman)

        ' The date is looked up with the number exactly as GetLastVchNo_Series returned it, before
        ' the trim below; the number and date checks elsewhere pad the trimmed text back to 20
        ' characters.
        txtDateNepali.TextBox1.Text = GlobalConstant.C_MS.GetLastDate_Series(MasterVchType, GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType), txtVchNo.TextBox1.Text _
                                                                           , GlobalConstant.ConfDefaultInfoVij.DateFormat, GlobalConstant.ConfDefaultInfoVij.DateSeparator, NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany _
                                                                           , NewGlobalConstant.CompanyInfoIxdatix.CompanyDateType, NewGlobalConstant.CompanyInfoIxdatix.BooksFrom_Roman)

        ' A last voucher whose number finds no date gives "NOVchFound", which is no date; the date kept is the one before.
        If txtDateNepali.TextBox1.Text <> "NOVchFound" Then txtDateNepali.TextDateBefore = GlobalConstant.C_MS.GetLastDate_Series(MasterVchType, GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType), txtVchNo.TextBox1.Text _
                                                                           , GlobalConstant.ConfDefaultInfoVij.DateFormat, GlobalConstant.ConfDefaultInfoVij.DateSeparator, NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany _
                                                                           , NewGlobalConstant.CompanyInfoIxdatix.CompanyDateType, NewGlobalConstant.CompanyInfoIxdatix.BooksFrom_Roman)
        ' Trimming only affects what the user sees and edits in the number box.
        txtVchNo.TextBox1.Text = Trim(txtVchNo.TextBox1.Text)
    End Sub

    ''' <summary>
    ''' Enter on a series with no vouchers keeps the focus in the box: the list then sends no Tab,
    ''' whose cancelled move into the number box showed the message again, and another series can be picked.
    ''' </summary>
    Private Sub txtSeries_Text_Validate(sender As Object, e As EventArgs) Handles txtSeries.Text_Validate
        ' A new CancelEventArgs starts with Cancel False, so only the not-found path makes the
        ' list stop after Enter; an empty or valid series lets it carry on.
        Dim Stay As New CancelEventArgs
        Call txtSeries_Validating(sender, Stay)
        txtSeries.StopValidListAfterEnter = Stay.Cancel
    End Sub

    Private Sub txtVchNo_Load(sender As Object, e As EventArgs) Handles txtVchNo.Load

    End Sub

    ''' <summary>
    ''' Checks that the typed number exists in the chosen series and, if so, loads its date. With no
    ''' series the focus goes back to the series box without cancelling, since there is nothing to
    ''' check against.
    ''' </summary>
    Private Sub txtVchNo_Validating(sender As Object, e As CancelEventArgs) Handles txtVchNo.Validating
        If txtSeries.TextBox1.Text = "" Then
            txtSeries.Focus()
            Exit Sub
        End If
        Dim result As String
        Dim tmpVchCode As String = txtVchNo.TextBox1.Text
        ' Same 20-character right alignment as in cmdOk_Click, so both look the number up in the
        ' same form.
        tmpVchCode = tmpVchCode.PadLeft(20, " ")
        ' GetLastDate_Series returns the voucher's date as text or "NOVchFound"; the same result
        ' serves both as the existence check and as the date.
        result = GlobalConstant.C_MS.GetLastDate_Series(MasterVchType, GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType), tmpVchCode, GlobalConstant.ConfDefaultInfoVij.DateFormat, GlobalConstant.ConfDefaultInfoVij.DateSeparator, NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany, NewGlobalConstant.CompanyInfoIxdatix.CompanyDateType, NewGlobalConstant.CompanyInfoIxdatix.BooksFrom_Roman)
        If result = "NOVchFound" Then
            ' By Enter (Text_Validate) the box keeps the focus. Left by a click or Tab, the focus moves on and is given back
            ' with the message: a message shown on the way out came back with each OK clicked, and a move into a KP box
            ' (the date) refused here left that box pointing at this one, which ended the program at its next focus.
            If sender IsNot txtVchNo Then SayNoVchFound() : e.Cancel = True : Exit Sub
            ' BeginInvoke posts the call to the message queue, so it runs after the focus has
            ' finished moving and ActiveControl is the control the user went to; e.Cancel stays
            ' False so that move is not blocked.
            BeginInvoke(New MethodInvoker(AddressOf BackToVchNo))
            Exit Sub
        End If
        txtDateNepali.TextDateBefore = result   ' the date the OK and date-box lookups use; it shows it in the box too
    End Sub

    ''' <summary>
    ''' Shared "No Vch. Found." message for the number checks; clears CompInfo.YesNoClick first, as
    ''' the other message paths in this form do.
    ''' </summary>
    Private Sub SayNoVchFound()
        CompInfo.YesNoClick = 0
        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = "Invalid Data !"
        frmMsgOk.lblMsg.Text = "No Vch. Found."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
    End Sub

    ''' <summary>
    ''' OK clicked says it itself (cmdOk_Click). Any other box the number was left for gives the focus back unchecked.
    ''' </summary>
    Private Sub BackToVchNo()
        ' Or evaluates both tests; either one means cmdOk_Click is handling the click and will
        ' report a missing voucher through its own lookup.
        If cmdOk.Focused Or Not cmdOk.Enabled Then Exit Sub
        SayNoVchFound()
        ' Because of the deferred call, ActiveControl here is the box the user moved into.
        Dim LeftFor As Control = ActiveControl
        ' Validation on that box is switched off only for the move back and switched on again at
        ' once, so returning to the number box does not run that box's checks.
        LeftFor.CausesValidation = False
        txtVchNo.Focus()
        LeftFor.CausesValidation = True
    End Sub

    ''' <summary>
    ''' Enter on a number the series does not have keeps the focus in the number box, as the series box does.
    ''' </summary>
    Private Sub txtVchNo_Text_Validate(sender As Object) Handles txtVchNo.Text_Validate
        ' The result goes to CompInfo.EnterKey_NotValid: True only when the not-found branch
        ' showed the message and set Cancel, False for an empty series or a found number.
        Dim Stay As New CancelEventArgs
        Call txtVchNo_Validating(sender, Stay)
        CompInfo.EnterKey_NotValid = Stay.Cancel
    End Sub

    Private Sub txtDateNepali_Load(sender As Object, e As EventArgs) Handles txtDateNepali.Load

    End Sub

    ''' <summary>
    ''' Saves the date shown on entry so an invalid edit can be undone in txtDateNepali_Validated.
    ''' </summary>
    Private Sub txtDateNepali_Text_GotFocus(sender As Object, e As EventArgs) Handles txtDateNepali.Text_GotFocus
        gotFocusDate = txtDateNepali.TextDateBefore
    End Sub

    Private Sub txtDateNepali_Text_Validvij(errString As String, InValidEntry As Boolean) Handles txtDateNepali.Text_Validvij

    End Sub

    ''' <summary>
    ''' Checks the date the user left in the box against the chosen voucher. Validated cannot cancel
    ''' the move, so an invalid date restores the saved one and the focus is sent back explicitly.
    ''' </summary>
    Private Sub txtDateNepali_Validated(sender As Object, e As EventArgs) Handles txtDateNepali.Validated
        If txtSeries.TextBox1.Text = "" Then
            txtSeries.Focus()
            Exit Sub
        End If
        Dim result As String
        Dim tmpVchCode As String = txtVchNo.TextBox1.Text
        tmpVchCode = tmpVchCode.PadLeft(20, " ")
        ' Sends type, series code, the number padded to 20 characters and the entered date;
        ' "NOVchFound" means that date does not fit this voucher.
        result = GlobalConstant.C_MS.GetCheckValidDate_ForModify(MasterVchType, GlobalConstant.C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType), tmpVchCode, txtDateNepali.TextDateBefore)
        If result = "NOVchFound" Then
            ' Restores the date saved when the box got the focus, so TextDateBefore, which OK
            ' uses, never keeps a date that failed this check.
            txtDateNepali.TextDateBefore = gotFocusDate
            CompInfo.YesNoClick = 0
            Dim strNote As String
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            strNote = "Invalid Date for this Voucher Number."
            frmMsgOk.lblMsg.Text = strNote
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' The user has to leave the date box again, which runs this check once more on
            ' whatever date it then holds.
            txtDateNepali.Focus()
            Exit Sub
        Else

        End If
    End Sub


End Class
