' Handles the Enter key in the floating description editor that sits over the voucher grid. It
' writes the typed text into the current row's short-narration or instrument-number cell. After a
' short narration it opens follow-up dialogs for bill-by-bill references, cost centres, salesmen
' and TDS, and it can copy a paired duty row. It then moves focus according to the debit and
' credit totals. The dialogs pass results back through shared fields such as Allocated_AccAmount,
' YesNoClick and the TDS_ values, so each field is reset before its dialog is shown and read only
' after the dialog closes.
#Region "Imports"
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System.Math
Imports System
Imports GALRAZO

Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

#End Region

Partial Public Class FrmAccountingVch
    Inherits System.Windows.Forms.Form

#Region "Voucher Grid Events"
    ''' <summary>
    ''' Only Enter does anything here; every other key falls through both Else branches untouched.
    ''' The rest of the handler reads the current row, so a grid row and cell must be current when
    ''' Enter is pressed.
    ''' </summary>
    Private Sub txtDescription_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescription.Text_KeyDown

        If e.KeyCode = Keys.Enter Then
            txtDescription.Visible = False
            EnterKey_NotValid = True
            EnterKey_GridList = True
            ' Suppressing the key press stops the Enter from also reaching the text box after the
            ' editor has been hidden and its text committed.
            e.SuppressKeyPress = True

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr)
                KpGridW1.Grid.CurrentCell.Value = txtDescription.TextBox1.Text
                txtDescription.TextBox1.Text = ""
                ' Len returns 0 for an empty or Nothing cell, so an instrument type that was never
                ' chosen gets the "--N.A.--" placeholder once the narration is committed.
                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--"
                End If
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InstNO Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstNO)
                KpGridW1.Grid.CurrentCell.Value = txtDescription.TextBox1.Text
                txtDescription.TextBox1.Text = ""
            End If

            ' The account follow-ups run only after a short narration on a row whose D/C column is
            ' already set. Rows without a D/C, and instrument-number edits, skip straight to the
            ' salesman, TDS and focus steps.
            If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value) > 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr Then
                Dim tmpAccRef As MasterStuctures.udtMasterAcc

                ' The account name in the grid is turned into its master code (lookup type 2) and
                ' the full account record is loaded for this voucher code. Its BillByBill,
                ' MultiCurrency, credit-day and cost-centre flags drive the branches below.
                tmpAccRef = MasterStuctures.LoadAccMaster(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2), ModVchCode)

                ' A bill-by-bill account that is also multi-currency gets no reference dialog when
                ' the voucher currency resolves to code 1391. The warning is shown instead, and
                ' Allocated_AccAmount stays 0, so the amount cell is never auto-filled for it.
                If tmpAccRef.BillByBill = True And tmpAccRef.MultiCurrency = True And GlobalConstant.C_MS.MasterName2Code(txtCurrency.TextBox1.Text, 7) = 1391 Then

                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Warning !"
                    frmMsgOk.lblMsg.Text = "Bill By Bill Reference for  Account ( " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value & " ) Will Be Managed In Foreign Currency Only."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                    Allocated_AccAmount = 0

                ElseIf tmpAccRef.BillByBill = True Then
                    ' Allocated_AccAmount is cleared before the dialog, so only a value written
                    ' while it is open can fill the amount cell in the check below.
                    Allocated_AccAmount = 0
                    tmpCurrencyConRate = txtConRate.TextBox1.Text
                    ' The visibility of the currency and rate boxes decides the dialog's currency.
                    ' When the boxes are hidden, code 1391 and rate 1 are used. When they are
                    ' visible, the typed currency is looked up (type 7) and the typed rate is
                    ' passed as it stands.
                    If txtCurrency.Visible = False Then
                        frmBillByBillRefAct.MultiCurrCode = 1391
                    End If
                    If txtConRate.Visible = False Then
                        frmBillByBillRefAct.MultiCurrRate = 1
                    End If
                    If txtCurrency.Visible = True Then
                        frmBillByBillRefAct.MultiCurrCode = GlobalConstant.C_MS.MasterName2Code(txtCurrency.TextBox1.Text, 7)
                    End If
                    If txtConRate.Visible = True Then
                        frmBillByBillRefAct.MultiCurrRate = txtConRate.TextBox1.Text
                    End If
                    frmBillByBillRefAct.MultiCurrSymbol = txtCurrency.TextBox1.Text
                    frmBillByBillRefAct.MultiCurrency = GlobalConstant.ConfAcctVij.MultiCurrency
                    frmBillByBillRefAct.CurrecyDecimal = GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal
                    frmBillByBillRefAct.AccountRow = KpGridW1.Grid.CurrentRow.Index
                    frmBillByBillRefAct.LimitSaleDays = tmpAccRef.CreditDaySale
                    frmBillByBillRefAct.LimitPurDays = tmpAccRef.CreditDayPur
                    frmBillByBillRefAct.CrOpDate = txtDateNepali.TextBox1.Text
                    frmBillByBillRefAct.AccountDC_Nataure = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value
                    frmBillByBillRefAct.tmpModvchcode = ModVchCode
                    frmBillByBillRefAct.tmpVchNoForNewRef = txtVchNo.TextBox1.Text
                    frmBillByBillRefAct.AccountName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value
                    ' The dialog receives the amount from the column that matches the row's D/C.
                    ' Both AccountAmount and OnAccountAmount start from that same figure.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" Then
                        frmBillByBillRefAct.AccountAmount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value
                        frmBillByBillRefAct.OnAccountAmount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value
                    Else
                        frmBillByBillRefAct.AccountAmount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                        frmBillByBillRefAct.OnAccountAmount = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                    End If

                    frmBillByBillRefAct.lblCrDayPur.Visible = True
                    frmBillByBillRefAct.ShowDialog()
                    frmBillByBillRefAct.Dispose()
                    ' referencelist runs only after the dialog has closed and been disposed, so it
                    ' sees whatever references were entered during it.
                    referencelist()
                End If
                If tmpAccRef.BillByBill = True Then
                    ' An allocated total fills the amount only when the matching amount cell is
                    ' still zero or empty (Val of an empty cell is 0), so an amount the user typed
                    ' is never overwritten. For example, a D row with an empty debit and 1500
                    ' allocated gets KPCurrencyFormat(1500, 2) in its debit, then ReCalculate
                    ' runs.
                    If Allocated_AccAmount > 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "D" And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value) = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value = KPCurrencyFormat(Allocated_AccAmount, 2)
                        ReCalculate()
                    ElseIf Allocated_AccAmount > 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value) = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value = KPCurrencyFormat(Allocated_AccAmount, 2)
                        ReCalculate()
                    End If
                End If
                ' Cost-centre allocation is offered for every account that reaches this branch,
                ' whether or not it is bill-by-bill, after any amount has been filled in above.
                AllocateCostCentres(tmpAccRef)
            End If

            ' This salesman block applies to Vchtype 19 when SMPayment is on. The identical block
            ' below applies to Vchtype 14 when SMReceipt is on. Both act only on accounts whose
            ' primary group code is 116 or 117.
            If GlobalConstant.ConfAcctVij.SalesManBroker = True And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPayment = True And Vchtype = 19 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr Then
                Dim tmpPrimaryGroupCode As Int64 = 0
                tmpPrimaryGroupCode = MasterCode2PrimaryGroupCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2))

                If tmpPrimaryGroupCode = 116 Or tmpPrimaryGroupCode = 117 Then
                    ' GetOrSerSalesMan("SET") has to run before the dialog and ("GET") after it.
                    ' Swapping the order would hand the dialog stale values or read back nothing.
                    GetOrSerSalesMan("SET")
                    Dim Party As Int64
                    Party = Module_Variables.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2)
                    YesNoClick = 0

                    frmAccVchSalesMan.tmpPartyCode = Party
                    frmAccVchSalesMan.ModVchcode = ModVchCode
                    ' The quantity and default-percentage fields are zeroed, so the line amount
                    ' passed just below is the only figure this line supplies. Net and taxable
                    ' amount are both set to that same value.
                    frmAccVchSalesMan.tmpVchMainQty = 0
                    frmAccVchSalesMan.tmpVchAltQty = 0
                    frmAccVchSalesMan.tmpVchSubQty = 0
                    frmAccVchSalesMan.tmpItemDefaultPerApplied = False
                    frmAccVchSalesMan.tmpItemDefaultPer = 0
                    frmAccVchSalesMan.tmpItemDefaultMode = 1

                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" Then
                        frmAccVchSalesMan.tmpVchNetAmt = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value
                        frmAccVchSalesMan.tmpVchTaxableAmt = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value
                    Else
                        frmAccVchSalesMan.tmpVchNetAmt = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                        frmAccVchSalesMan.tmpVchTaxableAmt = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                    End If

                    frmAccVchSalesMan.ShowDialog()
                    frmAccVchSalesMan.Dispose()

                    GetOrSerSalesMan("GET")
                End If
            End If

            ' Same flow as the block above, gated on Vchtype 14 and SMReceipt instead of Vchtype
            ' 19 and SMPayment.
            If GlobalConstant.ConfAcctVij.SalesManBroker = True And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMReceipt = True And Vchtype = 14 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr Then
                Dim tmpPrimaryGroupCode As Int64 = 0
                tmpPrimaryGroupCode = MasterCode2PrimaryGroupCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2))

                If tmpPrimaryGroupCode = 116 Or tmpPrimaryGroupCode = 117 Then
                    GetOrSerSalesMan("SET")
                    Dim Party As Int64
                    Party = Module_Variables.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2)
                    YesNoClick = 0

                    frmAccVchSalesMan.tmpPartyCode = Party
                    frmAccVchSalesMan.ModVchcode = ModVchCode
                    frmAccVchSalesMan.tmpVchMainQty = 0
                    frmAccVchSalesMan.tmpVchAltQty = 0
                    frmAccVchSalesMan.tmpVchSubQty = 0
                    frmAccVchSalesMan.tmpItemDefaultPerApplied = False
                    frmAccVchSalesMan.tmpItemDefaultPer = 0
                    frmAccVchSalesMan.tmpItemDefaultMode = 1

                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" Then
                        frmAccVchSalesMan.tmpVchNetAmt = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value
                        frmAccVchSalesMan.tmpVchTaxableAmt = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value
                    Else
                        frmAccVchSalesMan.tmpVchNetAmt = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                        frmAccVchSalesMan.tmpVchTaxableAmt = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                    End If

                    frmAccVchSalesMan.ShowDialog()
                    frmAccVchSalesMan.Dispose()

                    GetOrSerSalesMan("GET")
                End If
            End If
            '*******************  AUTO CALCULATION OF TDS GRID ***********************
            If Vchtype = 19 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr Then
                ' The duty pairing reads the previous row (Index - 1), so it is skipped on the
                ' first row. It also writes the next row, so a row must exist below the current
                ' one.
                If tmpGstNature = "Registered Expense(B2B)" And KpGridW1.Grid.CurrentRow.Index > 0 Then

                    ' 1113 and 1112 are the two duty account codes treated as a pair here.
                    ' IGST_DutyAcccode ends up holding the partner of the current code, or 0 when
                    ' no row should be added.
                    Dim CGST_DutyAcccode As Short = 1113
                    Dim SGST_DutyAcccode As Integer = 1112
                    Dim IGST_DutyAcccode As Integer = 0
                    Dim Nature As Integer = 0
                    Dim FutDutyAccCode As Integer = 0
                    Dim PreDutyAccCode As Short = 0
                    Dim CurrDutyAccCode As Integer = 0

                    If C_MS.CheckTaxDuty(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, Nature) = True Then
                        If Nature = 1 Or Nature = 2 Then
                            PreDutyAccCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2)
                            FutDutyAccCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Account).Value, 2)

                            ' A partner is chosen only when all of these hold. The current account
                            ' is a tax duty of nature 1 or 2 and is one of the pair. The previous
                            ' row is not the other member of the pair. The next row is not already
                            ' one of the pair. For example, current 1113, previous non-duty and
                            ' next empty gives 1112.
                            If FutDutyAccCode = PreDutyAccCode Or (FutDutyAccCode <> CGST_DutyAcccode And FutDutyAccCode <> SGST_DutyAcccode) Then
                                If (PreDutyAccCode = CGST_DutyAcccode) Or (PreDutyAccCode = SGST_DutyAcccode) Then

                                    CurrDutyAccCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Account).Value, 2)

                                    If CurrDutyAccCode <> SGST_DutyAcccode And CurrDutyAccCode <> CGST_DutyAcccode Then
                                        If PreDutyAccCode = CGST_DutyAcccode Then
                                            IGST_DutyAcccode = SGST_DutyAcccode

                                        ElseIf PreDutyAccCode = SGST_DutyAcccode Then
                                            IGST_DutyAcccode = CGST_DutyAcccode
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' Columns 0 to 6 of the current row are copied into the next row, with column
                    ' 1 replaced by the partner account's name. The new row therefore carries the
                    ' same D/C and amounts as the current duty line.
                    If IGST_DutyAcccode > 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(1).Value = C_MS.MasterCode2Name(IGST_DutyAcccode)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(4).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(4).Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(5).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(5).Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(6).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(6).Value

                    End If
                End If

                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value) > 0 Then

                    ' The account's balance is fetched as of the voucher date and fiscal-year
                    ' start in the global currency. Its AccountBalance decides below whether the
                    ' TDS prompt appears.
                    getBal = GlobalConstant.C_MS.GetAccountBal(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2), txtDateNepali.TextBox1.Text, 0, GlobalConstant.tmpCurrencyCode, ModVchCode, CompanyInfoIxdatix.FYBegin, LoadDetails)

                    ' The TDS results are cleared first, so a cancelled or empty TDS dialog leaves
                    ' TDS_DutyAccCode empty and the grid is left unchanged.
                    TDS_DutyAccCode = ""
                    TDS_AccAmt = 0.0
                    TDS_TaxAmt = 0.0
                    TDS_FinalAmount = 0.0
                    TDS_Narr = " "
                    Dim ACC_CODE As Int64 = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2)
                    Dim ACC_GRP_CODE As Int64 = GlobalConstant.C_MS.MasterCode2ParGrpCode(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value, 2))

                    ' TDS is offered only when the account itself is TDS-applicable and its parent
                    ' group is bill-by-bill. The expense amount is always taken from the debit
                    ' cell, whatever the row's D/C.
                    If GlobalConstant.C_MS.MasterCode2TDSApplicable(ACC_CODE) Then
                        If GlobalConstant.C_MS.getBillByBillAccountGrp(ACC_GRP_CODE) Then
                            TDSPaymentCalculate.Payee_Code = GlobalConstant.C_MS.MasterCode2PayeeCategory(ACC_CODE)
                            TDSPaymentCalculate.ExpAmt = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                            TDSPaymentCalculate.Acc_Name = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value
                            TDSPaymentCalculate.Acc_Code = ACC_CODE

                            ' The prompt appears only when the balance is zero or below. With a
                            ' positive balance nothing further happens in this block.
                            If getBal.AccountBalance <= 0 Then
                                '**** if advance outstanding then also now we will count bill by bill
                                YesNoClick = 0
                                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                                frmMsgYesNo.lblTitle.Text = "TDS On Advance Entry !"
                                frmMsgYesNo.lblMsg.Text = "This seems to be advance entry. Would you like to calculate TDS ? "
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()

                                ' A YesNoClick of 0 or 27 counts as declining. Any other value
                                ' opens the TDS calculation.
                                If Not (YesNoClick = 0 Or YesNoClick = 27) Then

                                    TDSPaymentCalculate.ShowDialog()
                                    TDSPaymentCalculate.Dispose()

                                    If Len(TDS_DutyAccCode) > 0 Then
                                        ' A returned duty account produces a credit row below the
                                        ' current one for the tax amount. The current debit is
                                        ' replaced with TDS_AccAmt, and the voucher narration is
                                        ' replaced with TDS_Narr.
                                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_DC).Value = "C"
                                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Account).Value = TDS_DutyAccCode
                                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Credit).Value = KPCurrencyFormat(TDS_TaxAmt, 2)
                                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value = KPCurrencyFormat(TDS_AccAmt, 2)
                                        txtNarration1.TextBox1.Text = TDS_Narr

                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

            End If
            '*******************  END of AUTO CALCULATION OF TDS GRID ***********************

            If KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_ShortNarr Then
                ' After an instrument-number edit, focus moves to column 4 when that column is
                ' visible, otherwise to column 6.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(4).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(4)
                    KpGridW1.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(6)
                    KpGridW1.Focus()
                End If

            ElseIf CDbl(lblCreditAmt.Text) < CDbl(lblDebitAmt.Text) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr Then
                txtDescription.Visible = False
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0).Value = "C"
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            ElseIf CDbl(lblCreditAmt.Text) > CDbl(lblDebitAmt.Text) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr Then
                txtDescription.Visible = False
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0).Value = "D"
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            ElseIf CDbl(lblCreditAmt.Text) = CDbl(lblDebitAmt.Text) And Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0).Value)) = 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr Then
                txtDescription.Visible = False
                txtNarration1.Focus()
            ElseIf CDbl(lblCreditAmt.Text) = CDbl(lblDebitAmt.Text) And Not (Len(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0).Value)) = 0) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr Then
                txtDescription.Visible = False
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            Else
            End If
        Else
        End If

    End Sub
#End Region


    ' An account that allocates its amounts to cost centres takes the current line's shares in frmCostCenterDetail
    ' after its short narration; they stay in the hidden column GrdTag_CostCentre until the save.
    Private Sub AllocateCostCentres(ByVal Acc As MasterStuctures.udtMasterAcc)
        ' The dialog opens only when cost centres are enabled in the configuration and the account
        ' has EnableCostCenterAmt set. If either is off, the hidden column is left as it was.
        If Not (GlobalConstant.ConfAcctVij.CostCentres And Acc.EnableCostCenterAmt) Then Exit Sub
        With KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index)
            frmCostCenterDetail.CCAccName = .Cells(GrdTag_Account).Value & ""
            frmCostCenterDetail.CCDC = .Cells(GrdTag_DC).Value & ""
            ' The amount comes from the credit or debit cell to match the row's D/C. Appending ""
            ' turns an empty or Nothing cell into a string before KP_DoubleValue converts it.
            frmCostCenterDetail.CCAmt = KP_DoubleValue(.Cells(If(frmCostCenterDetail.CCDC = "C", GrdTag_Credit, GrdTag_Debit)).Value & "")
            ' Any earlier allocation stored in the hidden column is passed in, so reopening a line
            ' shows and edits its previous shares rather than starting afresh.
            frmCostCenterDetail.CCInfo = .Cells(GrdTag_CostCentre).Value
            frmCostCenterDetail.ShowDialog(Me)
            ' CCInfo is read back before Dispose, so the row keeps whatever the dialog left in it,
            ' including the unchanged input when the user simply closes it.
            .Cells(GrdTag_CostCentre).Value = frmCostCenterDetail.CCInfo
            frmCostCenterDetail.Dispose()
        End With
    End Sub
End Class
