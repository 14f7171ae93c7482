' Restores a saved accounting voucher into the journal voucher form and into shared global
' structures. LoadUdtData takes a loaded TranHeaderDetails and copies its currency, per-line
' cost-centre allocations, bill references, GST detail records and extra fields into
' GlobalConstant and MasterStuctures arrays. Because it writes into existing grid rows, it has an
' effect only after the grid has rows. CopDupJournalVch fetches a voucher by code through
' LoadCopDupVch and fills the header controls, voucher numbering, currency and up to 100 grid
' rows, so the voucher can be saved as a new journal voucher. Both methods overwrite the shared
' tmpCurrencyCode and tmpCurrencyConRate globals, so whichever runs last decides the currency.
Imports System
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports ThoughtWorks.QRCode
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.IO.Compression
Imports System.Management
Imports GALRAZO
Imports BarcodeLib.SimpleBarcode
Imports System.Data.OleDb


Partial Public Class FrmAccountingVch
    Inherits System.Windows.Forms.Form

    'Grid Index Number Defination

    Private Sub LoadUdtData(ByVal vchPay As AccountingVoucherUDT.TranHeaderDetails)


        ' The voucher's currency replaces whatever an earlier voucher left in these shared
        ' globals.
        GlobalConstant.tmpCurrencyCode = vchPay.CurrencyCode
        GlobalConstant.tmpCurrencyConRate = vchPay.CurrencyRate

        ' ReDim without Preserve discards every earlier reference and gives 101 by 101 default
        ' slots (indexes 0 to 100). Any AccountRow or SrNo outside 1 to 101 therefore makes the
        ' index below go out of range.
        ReDim GlobalConstant.udtAccountRefArray(100, 100)
        ' Each line's cost centre allocations go back into the grid's hidden column, where the save reads them.
        For i As Integer = 0 To Math.Min(vchPay.GridInfo.Count, KpGridW1.Grid.RowCount) - 1
            ' Math.Min keeps both sides in range. For example, 5 voucher lines and 100 grid rows
            ' fill rows 0 to 4 only, and 120 lines with 100 rows stop at row 99.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CostCentre).Value = vchPay.GridInfo(i).CCInfo
        Next

        Dim friI As Integer
        Dim friJ As Integer
        Dim friL As Integer
        Dim maxRow As Integer
        Dim maxCol As Integer
        Dim Acc_Row, Opn_Row, RegB2Brw, SelnoviaRecRow As Integer
        Acc_Row = 0
        Opn_Row = 0
        RegB2Brw = 0

        ' When OpnInfo is Nothing, IsArray is False and udtAccountRef keeps its previous contents.
        If IsArray(vchPay.OpnInfo) = True Then
            Dim Ocnt As Integer = 0
            maxRow = UBound(vchPay.OpnInfo)
            While Ocnt <= maxRow

                ' Copying stops at the first entry whose RefNo is blank after trimming. With RefNo
                ' values "A", "", "C", only "A" is copied and "C" is ignored.
                If Len(Trim(vchPay.OpnInfo(Ocnt).RefNo)) = 0 Then
                    Exit While
                End If

                ' ReDim Preserve keeps earlier entries and sets the upper bound to Ocnt+1, so
                ' there is always one default slot after the last copied entry. For three
                ' references the upper bound ends at 3, and element 3 is empty. A longer array
                ' left from before is cut down to this size.
                ReDim Preserve GlobalConstant.udtAccountRef(Ocnt + 1)

                ' AccountRow and SrNo are one-based, and the matrix is zero-based. An entry with
                ' AccountRow 3 and SrNo 2 lands at udtAccountRefArray(2, 1), while the flat
                ' udtAccountRef list keeps input order.
                Acc_Row = vchPay.OpnInfo(Ocnt).AccountRow - 1
                Opn_Row = vchPay.OpnInfo(Ocnt).SrNo - 1

                GlobalConstant.udtAccountRef(Ocnt).SrNo = vchPay.OpnInfo(Ocnt).SrNo
                GlobalConstant.udtAccountRef(Ocnt).RefNo = vchPay.OpnInfo(Ocnt).RefNo
                GlobalConstant.udtAccountRef(Ocnt).Dated = vchPay.OpnInfo(Ocnt).Dated
                GlobalConstant.udtAccountRef(Ocnt).Method = vchPay.OpnInfo(Ocnt).Method
                GlobalConstant.udtAccountRef(Ocnt).Amount = vchPay.OpnInfo(Ocnt).Amount
                GlobalConstant.udtAccountRef(Ocnt).DC_Nature = vchPay.OpnInfo(Ocnt).DC_Nature
                GlobalConstant.udtAccountRef(Ocnt).DueDate = vchPay.OpnInfo(Ocnt).DueDate
                GlobalConstant.udtAccountRef(Ocnt).MultiCur = vchPay.OpnInfo(Ocnt).MultiCur
                GlobalConstant.udtAccountRef(Ocnt).Narration = vchPay.OpnInfo(Ocnt).Narration
                GlobalConstant.udtAccountRef(Ocnt).RefGrp = vchPay.OpnInfo(Ocnt).RefGrp
                GlobalConstant.udtAccountRef(Ocnt).RefCode = vchPay.OpnInfo(Ocnt).RefCode
                GlobalConstant.udtAccountRef(Ocnt).OrgnalBillAmt = vchPay.OpnInfo(Ocnt).OrgnalBillAmt

                ' The matrix copy also carries AccountRow, the multi-currency amount, currency
                ' code and rate, and the default-currency amount, which the flat udtAccountRef
                ' copy does not get.
                GlobalConstant.udtAccountRefArray(Acc_Row, Opn_Row).RefCode = vchPay.OpnInfo(Ocnt).RefCode
                GlobalConstant.udtAccountRefArray(Acc_Row, Opn_Row).AccountRow = vchPay.OpnInfo(Ocnt).AccountRow
                GlobalConstant.udtAccountRefArray(Acc_Row, Opn_Row).SrNo = vchPay.OpnInfo(Ocnt).SrNo
                GlobalConstant.udtAccountRefArray(Acc_Row, Opn_Row).RefNo = vchPay.OpnInfo(Ocnt).RefNo
                GlobalConstant.udtAccountRefArray(Acc_Row, Opn_Row).Dated = vchPay.OpnInfo(Ocnt).Dated
                GlobalConstant.udtAccountRefArray(Acc_Row, Opn_Row).Method = vchPay.OpnInfo(Ocnt).Method
                GlobalConstant.udtAccountRefArray(Acc_Row, Opn_Row).Amount = vchPay.OpnInfo(Ocnt).Amount
                GlobalConstant.udtAccountRefArray(Acc_Row, Opn_Row).OrgnalBillAmt = vchPay.OpnInfo(Ocnt).OrgnalBillAmt
                GlobalConstant.udtAccountRefArray(Acc_Row, Opn_Row).DC_Nature = vchPay.OpnInfo(Ocnt).DC_Nature
                GlobalConstant.udtAccountRefArray(Acc_Row, Opn_Row).DueDate = vchPay.OpnInfo(Ocnt).DueDate
                GlobalConstant.udtAccountRefArray(Acc_Row, Opn_Row).MultiCur = vchPay.OpnInfo(Ocnt).MultiCur
                GlobalConstant.udtAccountRefArray(Acc_Row, Opn_Row).MiltiCurrAmt = vchPay.OpnInfo(Ocnt).MiltiCurrAmt : GlobalConstant.udtAccountRefArray(Acc_Row, Opn_Row).CurrencyCode = vchPay.OpnInfo(Ocnt).CurrencyCode
                GlobalConstant.udtAccountRefArray(Acc_Row, Opn_Row).CurrencyRate = vchPay.OpnInfo(Ocnt).CurrencyRate : GlobalConstant.udtAccountRefArray(Acc_Row, Opn_Row).DefCurrencyAmt = vchPay.OpnInfo(Ocnt).DefCurrencyAmt
                GlobalConstant.udtAccountRefArray(Acc_Row, Opn_Row).Narration = vchPay.OpnInfo(Ocnt).Narration
                GlobalConstant.udtAccountRefArray(Acc_Row, Opn_Row).RefGrp = vchPay.OpnInfo(Ocnt).RefGrp

                Ocnt = Ocnt + 1

            End While
        End If

        ' This is an exact, case-sensitive string match. Only this nature copies B2B records.
        ' Every other nature, including the two GST payment natures below, takes the Else branch
        ' and copies SelnoviaReceipt instead.
        If vchPay.GstNature = "Registered Expense (B2B)" Then
            If IsArray(vchPay.RegB2B) = True Then
                maxRow = UBound(vchPay.RegB2B)
                While RegB2Brw <= maxRow
                    ' Same growth pattern as the reference list: the upper bound is RegB2Brw+1,
                    ' leaving one trailing default element. When RegB2B is not an array,
                    ' udtRegB2BRef keeps its earlier contents.
                    ReDim Preserve GlobalConstant.udtRegB2BRef(RegB2Brw + 1)


                    GlobalConstant.udtRegB2BRef(RegB2Brw).AccountCode = vchPay.RegB2B(RegB2Brw).AccountCode
                    GlobalConstant.udtRegB2BRef(RegB2Brw).AccountName = vchPay.RegB2B(RegB2Brw).AccountName
                    GlobalConstant.udtRegB2BRef(RegB2Brw).PurInvNo = vchPay.RegB2B(RegB2Brw).PurInvNo
                    GlobalConstant.udtRegB2BRef(RegB2Brw).PurInvDate = vchPay.RegB2B(RegB2Brw).PurInvDate
                    GlobalConstant.udtRegB2BRef(RegB2Brw).HSNCode = vchPay.RegB2B(RegB2Brw).HSNCode
                    GlobalConstant.udtRegB2BRef(RegB2Brw).Unit = vchPay.RegB2B(RegB2Brw).Unit
                    GlobalConstant.udtRegB2BRef(RegB2Brw).UnitCode = vchPay.RegB2B(RegB2Brw).UnitCode
                    GlobalConstant.udtRegB2BRef(RegB2Brw).Taxableamt = vchPay.RegB2B(RegB2Brw).Taxableamt
                    GlobalConstant.udtRegB2BRef(RegB2Brw).GstRate = vchPay.RegB2B(RegB2Brw).GstRate
                    GlobalConstant.udtRegB2BRef(RegB2Brw).GstRate = vchPay.RegB2B(RegB2Brw).GstRate
                    GlobalConstant.udtRegB2BRef(RegB2Brw).CGST = vchPay.RegB2B(RegB2Brw).CGST
                    GlobalConstant.udtRegB2BRef(RegB2Brw).SGST = vchPay.RegB2B(RegB2Brw).SGST
                    GlobalConstant.udtRegB2BRef(RegB2Brw).IGST = vchPay.RegB2B(RegB2Brw).IGST
                    GlobalConstant.udtRegB2BRef(RegB2Brw).Party = vchPay.RegB2B(RegB2Brw).Party
                    GlobalConstant.udtRegB2BRef(RegB2Brw).PartyCode = vchPay.RegB2B(RegB2Brw).PartyCode
                    GlobalConstant.udtRegB2BRef(RegB2Brw).TaxCat = vchPay.RegB2B(RegB2Brw).TaxCat
                    GlobalConstant.udtRegB2BRef(RegB2Brw).CGStRate = vchPay.RegB2B(RegB2Brw).CGStRate
                    GlobalConstant.udtRegB2BRef(RegB2Brw).SGStRate = vchPay.RegB2B(RegB2Brw).SGStRate
                    GlobalConstant.udtRegB2BRef(RegB2Brw).IGStRate = vchPay.RegB2B(RegB2Brw).IGStRate
                    GlobalConstant.udtRegB2BRef(RegB2Brw).State = vchPay.RegB2B(RegB2Brw).State
                    GlobalConstant.udtRegB2BRef(RegB2Brw).StateCode = vchPay.RegB2B(RegB2Brw).StateCode
                    GlobalConstant.udtRegB2BRef(RegB2Brw).ParyStateCode = vchPay.RegB2B(RegB2Brw).ParyStateCode
                    GlobalConstant.udtRegB2BRef(RegB2Brw).ItCCode = vchPay.RegB2B(RegB2Brw).ItCCode
                    GlobalConstant.udtRegB2BRef(RegB2Brw).TypeOfDealer = vchPay.RegB2B(RegB2Brw).TypeOfDealer
                    GlobalConstant.udtRegB2BRef(RegB2Brw).ITC = vchPay.RegB2B(RegB2Brw).ITC
                    GlobalConstant.udtRegB2BRef(RegB2Brw).ActCentralCode = vchPay.RegB2B(RegB2Brw).ActCentralCode
                    GlobalConstant.udtRegB2BRef(RegB2Brw).ActCentral = vchPay.RegB2B(RegB2Brw).ActCentral
                    RegB2Brw = RegB2Brw + 1

                End While
            End If
        Else
            ' The receipt array goes to MasterStuctures, not GlobalConstant. Its index runs from 0
            ' up to and including UBound.
            If IsArray(vchPay.SelnoviaReceipt) = True Then
                maxRow = UBound(vchPay.SelnoviaReceipt)
                ' SelnoviaRecRow relies on the Integer default of 0. The previous udtSelnoviaReceiptRef
                ' contents remain when SelnoviaReceipt is not an array.
                While SelnoviaRecRow <= maxRow
                    ReDim Preserve MasterStuctures.udtSelnoviaReceiptRef(SelnoviaRecRow + 1)

                    MasterStuctures.udtSelnoviaReceiptRef(SelnoviaRecRow).SrNo = vchPay.SelnoviaReceipt(SelnoviaRecRow).SrNo
                    MasterStuctures.udtSelnoviaReceiptRef(SelnoviaRecRow).RefNo = vchPay.SelnoviaReceipt(SelnoviaRecRow).RefNo
                    MasterStuctures.udtSelnoviaReceiptRef(SelnoviaRecRow).SelnoviaAmt = vchPay.SelnoviaReceipt(SelnoviaRecRow).SelnoviaAmt
                    MasterStuctures.udtSelnoviaReceiptRef(SelnoviaRecRow).TaxRate = vchPay.SelnoviaReceipt(SelnoviaRecRow).TaxRate
                    MasterStuctures.udtSelnoviaReceiptRef(SelnoviaRecRow).IGSTPer = vchPay.SelnoviaReceipt(SelnoviaRecRow).IGSTPer
                    MasterStuctures.udtSelnoviaReceiptRef(SelnoviaRecRow).CGSTPer = vchPay.SelnoviaReceipt(SelnoviaRecRow).CGSTPer
                    MasterStuctures.udtSelnoviaReceiptRef(SelnoviaRecRow).SGSTPer = vchPay.SelnoviaReceipt(SelnoviaRecRow).SGSTPer
                    MasterStuctures.udtSelnoviaReceiptRef(SelnoviaRecRow).IGSTAmt = vchPay.SelnoviaReceipt(SelnoviaRecRow).IGSTAmt
                    MasterStuctures.udtSelnoviaReceiptRef(SelnoviaRecRow).CGSTAmt = vchPay.SelnoviaReceipt(SelnoviaRecRow).CGSTAmt
                    MasterStuctures.udtSelnoviaReceiptRef(SelnoviaRecRow).SGSTAmt = vchPay.SelnoviaReceipt(SelnoviaRecRow).SGSTAmt
                    MasterStuctures.udtSelnoviaReceiptRef(SelnoviaRecRow).TaxAmt = vchPay.SelnoviaReceipt(SelnoviaRecRow).TaxAmt
                    SelnoviaRecRow = SelnoviaRecRow + 1

                End While
            End If


        End If
        ' The adjustment nature copies the full set: totals, record type, payment type, and the
        ' CGST, SGST, IGST, Cess and Acess parts of tax, interest, penalty and late fee.
        If vchPay.GstNature = "GST Tax Adjustments" Then
            ' Resetting first means no field from an earlier voucher survives. Any field not
            ' assigned below keeps its default value.
            GlobalConstant.udtGstPayment = Nothing
            GlobalConstant.udtGstPayment.PeriodEnding = vchPay.GstPayment.PeriodEnding
            GlobalConstant.udtGstPayment.TotalTax = vchPay.GstPayment.TotalTax

            GlobalConstant.udtGstPayment.RecType = vchPay.GstPayment.RecType
            GlobalConstant.udtGstPayment.RecTypeID = vchPay.GstPayment.RecTypeID
            GlobalConstant.udtGstPayment.Description = vchPay.GstPayment.Description
            GlobalConstant.udtGstPayment.I1 = vchPay.GstPayment.I1

            GlobalConstant.udtGstPayment.ChallaNo = vchPay.GstPayment.ChallaNo
            GlobalConstant.udtGstPayment.ChallanDate = vchPay.GstPayment.ChallanDate

            GlobalConstant.udtGstPayment.ChequeNo = vchPay.GstPayment.ChequeNo
            GlobalConstant.udtGstPayment.ChequeDate = vchPay.GstPayment.ChequeDate

            GlobalConstant.udtGstPayment.BankName = vchPay.GstPayment.BankName
            GlobalConstant.udtGstPayment.BankCode = vchPay.GstPayment.BankCode

            GlobalConstant.udtGstPayment.TotalInt = vchPay.GstPayment.TotalInt
            GlobalConstant.udtGstPayment.TotalPen = vchPay.GstPayment.TotalPen

            GlobalConstant.udtGstPayment.PayMentType = vchPay.GstPayment.PayMentType
            GlobalConstant.udtGstPayment.PayMentID = vchPay.GstPayment.PayMentID


            GlobalConstant.udtGstPayment.PerCGST = vchPay.GstPayment.PerCGST

            GlobalConstant.udtGstPayment.PerSGST = vchPay.GstPayment.PerSGST
            GlobalConstant.udtGstPayment.PerIGST = vchPay.GstPayment.PerIGST
            GlobalConstant.udtGstPayment.PerCess = vchPay.GstPayment.PerCess
            GlobalConstant.udtGstPayment.PerAcess = vchPay.GstPayment.PerAcess

            GlobalConstant.udtGstPayment.TaxCGST = vchPay.GstPayment.TaxCGST
            GlobalConstant.udtGstPayment.TaxSGST = vchPay.GstPayment.TaxSGST
            GlobalConstant.udtGstPayment.TaxIGST = vchPay.GstPayment.TaxIGST
            GlobalConstant.udtGstPayment.TaxCess = vchPay.GstPayment.TaxCess
            GlobalConstant.udtGstPayment.TaxAcess = vchPay.GstPayment.TaxAcess

            GlobalConstant.udtGstPayment.IntCGST = vchPay.GstPayment.IntCGST
            GlobalConstant.udtGstPayment.IntSGST = vchPay.GstPayment.IntSGST
            GlobalConstant.udtGstPayment.IntIGST = vchPay.GstPayment.IntIGST
            GlobalConstant.udtGstPayment.IntCess = vchPay.GstPayment.IntCess
            GlobalConstant.udtGstPayment.IntAcess = vchPay.GstPayment.IntAcess

            GlobalConstant.udtGstPayment.PenlCGST = vchPay.GstPayment.PenlCGST
            GlobalConstant.udtGstPayment.PenlSGST = vchPay.GstPayment.PenlSGST
            GlobalConstant.udtGstPayment.PenlIGST = vchPay.GstPayment.PenlIGST
            GlobalConstant.udtGstPayment.PenlCess = vchPay.GstPayment.PenlCess
            GlobalConstant.udtGstPayment.PenlAcess = vchPay.GstPayment.PenlAcess

            GlobalConstant.udtGstPayment.LateFCGST = vchPay.GstPayment.LateFCGST
            GlobalConstant.udtGstPayment.LateFSGST = vchPay.GstPayment.LateFSGST
            GlobalConstant.udtGstPayment.LateFIGST = vchPay.GstPayment.LateFIGST
            GlobalConstant.udtGstPayment.LateFCess = vchPay.GstPayment.LateFCess
            GlobalConstant.udtGstPayment.LateFAcess = vchPay.GstPayment.LateFAcess

            GlobalConstant.udtGstPayment.TotalLatefee = vchPay.GstPayment.TotalLatefee

        End If
        ' The payment nature copies only the CGST, SGST and IGST parts plus identifiers, so Cess,
        ' Acess and the totals stay at the defaults set by the reset. For natures other than these
        ' two, udtGstPayment keeps whatever it held before.
        If vchPay.GstNature = "GST Payment to Government" Then
            GlobalConstant.udtGstPayment = Nothing
            GlobalConstant.udtGstPayment.PeriodEnding = vchPay.GstPayment.PeriodEnding

            GlobalConstant.udtGstPayment.PayMentType = vchPay.GstPayment.PayMentType
            GlobalConstant.udtGstPayment.PayMentID = vchPay.GstPayment.PayMentID
            GlobalConstant.udtGstPayment.Description = vchPay.GstPayment.Description
            GlobalConstant.udtGstPayment.I1 = vchPay.GstPayment.I1

            GlobalConstant.udtGstPayment.ChallaNo = vchPay.GstPayment.ChallaNo
            GlobalConstant.udtGstPayment.ChallanDate = vchPay.GstPayment.ChallanDate

            GlobalConstant.udtGstPayment.ChequeNo = vchPay.GstPayment.ChequeNo
            GlobalConstant.udtGstPayment.ChequeDate = vchPay.GstPayment.ChequeDate

            GlobalConstant.udtGstPayment.BankName = vchPay.GstPayment.BankName
            GlobalConstant.udtGstPayment.BankCode = vchPay.GstPayment.BankCode

            GlobalConstant.udtGstPayment.TaxCGST = vchPay.GstPayment.TaxCGST
            GlobalConstant.udtGstPayment.TaxSGST = vchPay.GstPayment.TaxSGST
            GlobalConstant.udtGstPayment.TaxIGST = vchPay.GstPayment.TaxIGST

            GlobalConstant.udtGstPayment.IntCGST = vchPay.GstPayment.IntCGST
            GlobalConstant.udtGstPayment.IntSGST = vchPay.GstPayment.IntSGST
            GlobalConstant.udtGstPayment.IntIGST = vchPay.GstPayment.IntIGST

            GlobalConstant.udtGstPayment.PenlCGST = vchPay.GstPayment.PenlCGST
            GlobalConstant.udtGstPayment.PenlSGST = vchPay.GstPayment.PenlSGST
            GlobalConstant.udtGstPayment.PenlIGST = vchPay.GstPayment.PenlIGST

            GlobalConstant.udtGstPayment.LateFCGST = vchPay.GstPayment.LateFCGST
            GlobalConstant.udtGstPayment.LateFSGST = vchPay.GstPayment.LateFSGST
            GlobalConstant.udtGstPayment.LateFIGST = vchPay.GstPayment.LateFIGST

        End If

        ' The loop runs to UBound-1, so indexes 0 through UBound-1 are copied and the element at
        ' UBound itself is not. OFld_Vch must have at least UBound(OFld) elements.
        For friL = 0 To UBound(vchPay.OFld) - 1
            MasterStuctures.OFld_Vch(friL) = vchPay.OFld(friL)

        Next

    End Sub

    ''' <summary>
    ''' Loads the voucher with the given code and shows it as a new journal voucher. The header,
    ''' numbering, currency and grid come from the loaded copy. A voucher whose first line has
    ''' nature 0 is shown locked as cancelled.
    ''' </summary>
    Private Sub CopDupJournalVch(ByVal vchcode As Long)
        Dim Ctr As Integer
        Dim Acccode As Long
        Acccode = 0

        ' The title says "Add" because the copy is saved as a new voucher, not as a change to the
        ' source voucher.
        KpBackScreen1.lblTitle.Text = "Add Journal Voucher"
        Dim udtVoucher As AccountingVoucherUDT.TranHeaderDetails
        udtVoucher = GlobalConstant.C_AccVchUdt.LoadCopDupVch(vchcode)

        ' The series label shows the source voucher number. For example, source number 15 gives
        ' "Series Name : <series>  (Copy of 15) ".
        KpBackScreen1.lblTitleSeries.Text = "Series Name : " + GlobalConstant.C_MS.MasterCode2Name(udtVoucher.SeriesCode) + "  (Copy of " + udtVoucher.Vchno + ") "

        ' The series name and code are kept in form fields. The numbering checks below turn the
        ' name back into a code through MasterSeriesName2Code.
        tmpSeriesName = GlobalConstant.C_MS.MasterCode2Name(udtVoucher.SeriesCode)
        tmpSeriescode = udtVoucher.SeriesCode
        'SET VOUCHER DATE
        txtDateNepali.TextBox1.Text = Format(udtVoucher.VchDate, "dd-MM-yyyy")
        ' TextDateBefore holds the date as a value. GetVchNumber later receives it reformatted as
        ' dd.MM.yyyy.
        txtDateNepali.TextDateBefore = udtVoucher.VchDate

        txtGSTNature.TextBox1.Text = udtVoucher.GstNature

        txtNarration1.TextBox1.Text = udtVoucher.Narr1
        txtNarration2.TextBox1.Text = udtVoucher.Narr2
        ' Both totals show the same header Amount. The cancelled branch in the grid loop later
        ' replaces both with zero.
        lblCreditAmt.Text = GlobalConstant.KPCurrencyFormat(udtVoucher.Amount, 2)
        lblDebitAmt.Text = GlobalConstant.KPCurrencyFormat(udtVoucher.Amount, 2)            'Update Debit and Credit Amounts on Amount Screen

        ' The remark from T15 is stored globally and shown in the cancel label when remarks are
        ' enabled.
        GlobalConstant.VchRemark = udtVoucher.T15

        ' The label is enlarged to 650 by 120 to fit the remark text. Without remarks, 250 by 50
        ' holds the short message.
        If GlobalConstant.ConfGeneralVij.AskRemarkModCancel = True Then
            lblCancel.Size = New Point(650, 120)
            lblCancel.Text = "Cancelled Voucher. Remarks : " + GlobalConstant.VchRemark + "."
        Else
            lblCancel.Size = New Point(250, 50)
            lblCancel.Text = "Cancelled Voucher."
        End If

        ExterNalVoucherCode = 0
        ' A positive V15 disables save and delete. The grid loop below enables cmdSave for a
        ' voucher that is not cancelled only when V15 is not positive. BtnDelete is not changed there.
        ExterNalVoucherCode = udtVoucher.V15
        If ExterNalVoucherCode > 0 Then
            cmdSave.Enabled = False
            BtnDelete.Enabled = False
        End If

        ' GetVchNo_Type decides numbering. Type 0 fetches the next number into a disabled box, but
        ' only when ModVchCode is 0. Type 1 lets the user type a number. Type 2 hides the number.
        ' With type 0 and a non-zero ModVchCode, none of the branches match and the number
        ' controls stay as they were.
        If GlobalConstant.C_MS.GetVchNo_Type(GlobalConstant.C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype)) = 0 And ModVchCode = 0 Then
            txtVchNo.Enabled = False
            txtVchNo.Visible = True
            lblVchno.Visible = True
            Dim udtVchSetting As MasterService.udtVchSetting
            ' The series code, voucher date, the text already in the box and the books-start
            ' setting go to GetVchNumber. Only the returned VchNo is used.
            udtVchSetting = GlobalConstant.C_MS.GetVchNumber(GlobalConstant.C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype), txtDateNepali.TextDateBefore.ToString("dd.MM.yyyy"), txtVchNo.TextBox1.Text, NewGlobalConstant.CompanyInfoIxdatix.BooksFrom_Roman)
            txtVchNo.TextBox1.Text = udtVchSetting.VchNo

        ElseIf GlobalConstant.C_MS.GetVchNo_Type(GlobalConstant.C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype)) = 1 Then
            txtVchNo.Enabled = True
            txtVchNo.Visible = True
            lblVchno.Visible = True
        ElseIf GlobalConstant.C_MS.GetVchNo_Type(GlobalConstant.C_MS.MasterSeriesName2Code(tmpSeriesName, Vchtype)) = 2 Then
            txtVchNo.Visible = False
            lblVchno.Visible = False
        End If

        ' The currency code is shown by name through MasterCode2Name. That name is then compared
        ' with the company currency symbol.
        GlobalConstant.tmpCurrencyCode = udtVoucher.CurrencyCode
        txtCurrency.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.tmpCurrencyCode)
        GlobalConstant.tmpCurrencyConRate = udtVoucher.CurrencyRate

        ' The rate is shown with the configured currency decimals. A rate of 1.5 with 4 decimals
        ' displays as 1.5000.
        txtConRate.TextDecimalLen = GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal
        txtConRate.TextBox1.Text = FormatNumber(GlobalConstant.tmpCurrencyConRate, GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
        ' When the voucher is in the company's own currency, the conversion rate is locked and its
        ' label greyed out. Any other currency unlocks both.
        If (txtCurrency.TextBox1.Text = NewGlobalConstant.CompanyInfoIxdatix.CurrSymbol) Then
            txtConRate.TextLocked = TextLocked.LockTrue
            lblConRate.Enabled = False
        Else
            txtConRate.TextLocked = TextLocked.LockFalse
            lblConRate.Enabled = True
        End If


        ' At most 100 lines are loaded, rows 0 to 99. GridInfo and the grid must both have an
        ' element for each row reached before a line with nature 0.
        For Ctr = 0 To 99
            ' A nature of 0 on the first line marks the whole voucher as cancelled. Totals are
            ' zeroed, editing and saving are disabled, and the loop exits at Ctr 0 before any grid
            ' row is filled.
            If udtVoucher.GridInfo(0).DC_Nature = 0 Then 'Voucher Is Cancelled
                lblCreditAmt.Text = GlobalConstant.KPCurrencyFormat(0, 2)                       'Update Debit and Credit Amounts on Amount Screen
                lblDebitAmt.Text = GlobalConstant.KPCurrencyFormat(0, 2)                            'Update Debit and Credit Amounts on Amount Screen
                lblCancel.Visible = True
                KpGridW1.Enabled = False
                TabControl1.Enabled = False
                cmdSave.Enabled = False
                KpBackScreen1.lbl_Short26.Text = "Alt. X - Activate"
                Exit For
            Else
                ' Later lines with nature 0 mark the end of the voucher's lines. For lines with
                ' nature 1, 1 and 0, rows 0 and 1 are filled and the loop stops at Ctr 2.
                If udtVoucher.GridInfo(Ctr).DC_Nature = 0 Then Exit For
                lblCancel.Visible = False
                KpGridW1.Enabled = True
                TabControl1.Enabled = True
                ' Save is re-enabled once per loaded line unless the external-code check above
                ' already disabled it.
                If ExterNalVoucherCode <= 0 Then cmdSave.Enabled = True
                KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"
            End If


            ' Acccode keeps the first non-zero Mastercode1 met among the loaded lines.
            If Acccode = 0 Then
                Acccode = udtVoucher.GridInfo(Ctr).Mastercode1
            End If

            ' The DC cell gets the text form of the nature. The branch below reads that text back
            ' to choose a column.
            KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_DC).Value = GlobalConstant.MasterCode2DrCr(udtVoucher.GridInfo(Ctr).DC_Nature)
            KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_Account).Value = GlobalConstant.C_MS.MasterCode2Name(udtVoucher.GridInfo(Ctr).Mastercode1)
            KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_ShortNarr).Value = udtVoucher.GridInfo(Ctr).Narration
            KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_InstType).Value = GetInstString(udtVoucher.GridInfo(Ctr).V4)
            KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_InstNO).Value = udtVoucher.GridInfo(Ctr).T2

            ' Only "D" fills the debit column. Any other DC text puts CreditAmt in the credit
            ' column, so each row fills exactly one amount column.
            If KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_DC).Value = "D" Then
                KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_Debit).Value = GlobalConstant.KPCurrencyFormat(udtVoucher.GridInfo(Ctr).DebitAmt, 2)
            Else
                KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_Credit).Value = GlobalConstant.KPCurrencyFormat(udtVoucher.GridInfo(Ctr).CreditAmt, 2)
            End If

            ' The three salesman sets (name, mode, percentage, amount, applied flag) go into their
            ' own hidden grid columns, unchanged from the loaded lines.
            KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_Saleman1).Value = udtVoucher.GridInfo(Ctr).Saleman1
            KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_Saleman2).Value = udtVoucher.GridInfo(Ctr).Saleman2
            KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_Saleman3).Value = udtVoucher.GridInfo(Ctr).Saleman3

            KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_SalemanMode1).Value = udtVoucher.GridInfo(Ctr).SalemanMode1
            KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_SalemanMode2).Value = udtVoucher.GridInfo(Ctr).SalemanMode2
            KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_SalemanMode3).Value = udtVoucher.GridInfo(Ctr).SalemanMode3

            KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_SalemanPer1).Value = udtVoucher.GridInfo(Ctr).SalemanPer1
            KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_SalemanPer2).Value = udtVoucher.GridInfo(Ctr).SalemanPer2
            KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_SalemanPer3).Value = udtVoucher.GridInfo(Ctr).SalemanPer3

            KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_SalemanAmt1).Value = udtVoucher.GridInfo(Ctr).SalemanAmt1
            KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_SalemanAmt2).Value = udtVoucher.GridInfo(Ctr).SalemanAmt2
            KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_SalemanAmt3).Value = udtVoucher.GridInfo(Ctr).SalemanAmt3

            KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_SalemanApplied1).Value = udtVoucher.GridInfo(Ctr).SpcSalemanApplied1
            KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_SalemanApplied2).Value = udtVoucher.GridInfo(Ctr).SpcSalemanApplied2
            KpGridW1.Grid.Rows(Ctr).Cells(GrdTag_SalemanApplied3).Value = udtVoucher.GridInfo(Ctr).SpcSalemanApplied3

        Next

        ' Without GST, the nature box is hidden and its Text is set to "Not Applicable/Non-GST".
        If GlobalConstant.ConfGSTVij.EnableGST = True Then
            Label5.Enabled = True
            txtGSTNature.Visible = True
        Else
            Label5.Enabled = False
            txtGSTNature.Visible = False
            txtGSTNature.Text = "Not Applicable/Non-GST"
        End If

        ' This check runs after the GST check, so under a VAT company type the nature controls
        ' stay hidden even when GST is enabled.
        If NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" Then
            Label5.Visible = False
            txtGSTNature.Visible = False
        End If

    End Sub

End Class
