''' <summary>
''' Lets the user edit the print settings of one voucher series. There are two parallel sets of
''' settings: the Acc set is used when tmpAccPrint is True, and the Inv set is used otherwise. The
''' caller must set tmpAccPrint, vchseries and tmpvchseries before the form loads, because the Load
''' handler reads them to choose txtFormat1's list type and to fill every field from
''' ConfVoucherSeries. Saving turns the entered format name back into a code and the Y/N texts into
''' Booleans, writes them into MasterStuctures, copies them into
''' NewGlobalConstant.ConfVoucherSeries, and then closes the form. Escape and lblClose close the
''' form without writing anything, and F2 runs the same save as cmdSave.
''' </summary>
Public Class frmConfigAccInv
    ''' <summary>
    ''' Chooses which settings set the form works on: True means udtConfigPrtAcc and the ...Acc list
    ''' types, False means udtConfigPrtInv and the plain list types. Both Load and cmdSave_Click
    ''' branch on it, so it should hold the same value from load to save. Otherwise the fields shown
    ''' would come from one set and be written into the other.
    ''' </summary>
    Public tmpAccPrint As Boolean
    ''' <summary>
    ''' Used only as the caption text put into Label1 during Load. No branch in this form compares
    ''' it, so it can differ from vchseries without changing any behaviour.
    ''' </summary>
    Public tmpvchseries As String
    ''' <summary>
    ''' Four-letter series code that every If in Load and cmdSave_Click compares against. A code
    ''' that matches no branch leaves txtFormat1.ListLoadType and FormatName as they already were,
    ''' and the rest of the load or save still runs.
    ''' </summary>
    Public vchseries As String
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub


    ''' <summary>
    ''' Keeps the copy-count controls in step with the default-copies answer: txtNumCopies1 and
    ''' txtCanChangeCopies1 only make sense when a default number of copies is in use. Nothing else
    ''' in this form sets their Enabled state, so this handler is the single place that rule lives.
    ''' </summary>
    Private Sub KpTextBox4_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDefCopies1.Text_Change
        ' Only the exact texts "Y" and "N" are acted on. Any other text, including an empty box or
        ' a lowercase "y", leaves all four controls exactly as they were.
        If (Me.txtDefCopies1.TextBox1.Text = "Y") Then
            ' Label7 and Label6 are switched together with the two fields, so all four always
            ' share one Enabled state after either branch runs.
            Me.txtNumCopies1.Enabled = True : Me.txtCanChangeCopies1.Enabled = True : Me.Label7.Enabled = True : Me.Label6.Enabled = True
        ElseIf (Me.txtDefCopies1.TextBox1.Text = "N") Then
            Me.txtNumCopies1.Enabled = False : Me.txtCanChangeCopies1.Enabled = False : Me.Label7.Enabled = False : Me.Label6.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Closes without saving: nothing typed into the fields reaches MasterStuctures or
    ''' ConfVoucherSeries, so the stored settings stay as they were when the form opened.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the edited settings back in two stages. First it fills
    ''' MasterStuctures.udtConfigPrtAcc or udtConfigPrtInv from the fields, then it copies each of
    ''' the six values from there into the matching structure under
    ''' NewGlobalConstant.ConfVoucherSeries. The format name becomes a code through
    ''' C_MS.MasterName2Code. The first number passed is 106 in the Acc branch and 105 in the Inv
    ''' branch, and the second number depends only on the series, with the same value in both
    ''' branches.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Same test as in Load, so the set written here is the one whose values were shown when
        ' the form opened.
        If (Me.tmpAccPrint = True) Then
            ' The Ifs are separate statements rather than ElseIf, but vchseries holds one value,
            ' so at most one of them assigns FormatName. If none matches, FormatName keeps
            ' whatever MasterStuctures already held, and that older value is still copied into
            ' ConfVoucherSeries further down.
            If (Me.vchseries = "SLQT") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 26)
            End If

            If (Me.vchseries = "SLOD") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 12)
            End If

            If (Me.vchseries = "DLNT") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 11)
            End If

            If (Me.vchseries = "SALE") Then
                ' Worked case: with vchseries "SALE" and tmpAccPrint True, the call is
                ' MasterName2Code(text, 106, 9). The same series in the Inv branch becomes
                ' MasterName2Code(text, 105, 9).
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 9)
            End If

            If (Me.vchseries = "SLRT") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 3)
            End If

            If (Me.vchseries = "PRQT") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 27)
            End If

            If (Me.vchseries = "PUOD") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 13)
            End If

            If (Me.vchseries = "MRNT") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 4)
            End If

            If (Me.vchseries = "PURC") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 2)
            End If

            If (Me.vchseries = "PRRT") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 10)
            End If

            If (Me.vchseries = "RCPT") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 14)
            End If

            If (Me.vchseries = "PYMT") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 19)
            End If

            If (Me.vchseries = "JRNL") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 16)
            End If

            If (Me.vchseries = "CNTR") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 15)
            End If

            If (Me.vchseries = "DRNT") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 17)
            End If

            If (Me.vchseries = "CRNT") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 18)
            End If

            If (Me.vchseries = "STTF") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 5)
            End If

            If (Me.vchseries = "SJRL") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 8)
            End If

            If (Me.vchseries = "PROD") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 6)
            End If

            ' Each series code pairs with a different second argument in this table. When adding a
            ' series, the Inv branch below needs the same number, because the two tables mirror
            ' each other entry for entry.
            If (Me.vchseries = "UNAS") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 7)
            End If

            If (Me.vchseries = "PHST") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 36)
            End If

            If (Me.vchseries = "PKLT") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 35)
            End If

            If (Me.vchseries = "GTIN") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 28)
            End If

            If (Me.vchseries = "GTOT") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 29)
            End If

            If (Me.vchseries = "INDT") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 31)
            End If

            If (Me.vchseries = "WKOD") Then
                MasterStuctures.udtConfigPrtAcc.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 106, 30)
            End If


            ' The Y/N fields are converted whether or not a series matched above, so these
            ' settings are saved even when FormatName was left unchanged.
            MasterStuctures.udtConfigPrtAcc.PromptAftSave = MasterYesNo2TrueFalse(Me.txtPrintAfterSave1.TextBox1.Text)
            MasterStuctures.udtConfigPrtAcc.ShowPrintOption = MasterYesNo2TrueFalse(Me.txtShowPrintOpt1.TextBox1.Text)
            MasterStuctures.udtConfigPrtAcc.SpcDefNoofCopies = MasterYesNo2TrueFalse(Me.txtDefCopies1.TextBox1.Text)
            ' Val reads the leading number of the text. For example, "3" gives 3, "3 copies" also
            ' gives 3, and empty or non-numeric text gives 0. The count is stored even when
            ' txtDefCopies1 is "N" and txtNumCopies1 is disabled, so the last value in that box is
            ' kept.
            MasterStuctures.udtConfigPrtAcc.NumberCopies = Val(Me.txtNumCopies1.TextBox1.Text)
            MasterStuctures.udtConfigPrtAcc.CanChangeCopies = MasterYesNo2TrueFalse(Me.txtCanChangeCopies1.TextBox1.Text)

            ' The six assignments copy field by field from the MasterStuctures set filled just
            ' above. They must run after those lines, or ConfVoucherSeries would receive the
            ' values left over from the previous save.
            NewGlobalConstant.ConfVoucherSeries.udtConfigPrtAcc.FormatName = MasterStuctures.udtConfigPrtAcc.FormatName
            NewGlobalConstant.ConfVoucherSeries.udtConfigPrtAcc.PromptAftSave = MasterStuctures.udtConfigPrtAcc.PromptAftSave
            NewGlobalConstant.ConfVoucherSeries.udtConfigPrtAcc.ShowPrintOption = MasterStuctures.udtConfigPrtAcc.ShowPrintOption
            NewGlobalConstant.ConfVoucherSeries.udtConfigPrtAcc.SpcDefNoofCopies = MasterStuctures.udtConfigPrtAcc.SpcDefNoofCopies
            NewGlobalConstant.ConfVoucherSeries.udtConfigPrtAcc.NumberCopies = MasterStuctures.udtConfigPrtAcc.NumberCopies
            NewGlobalConstant.ConfVoucherSeries.udtConfigPrtAcc.CanChangeCopies = MasterStuctures.udtConfigPrtAcc.CanChangeCopies


        Else
            ' The Inv branch uses the same series-to-number table as the Acc branch, with 105 in
            ' place of 106 as the first argument. For example, "SLQT" calls MasterName2Code(text,
            ' 105, 26).
            If (Me.vchseries = "SLQT") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 26)
            End If

            If (Me.vchseries = "SLOD") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 12)
            End If

            If (Me.vchseries = "DLNT") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 11)
            End If

            If (Me.vchseries = "SALE") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 9)
            End If

            If (Me.vchseries = "SLRT") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 3)
            End If

            If (Me.vchseries = "PRQT") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 27)
            End If

            If (Me.vchseries = "PUOD") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 13)
            End If

            If (Me.vchseries = "MRNT") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 4)
            End If

            If (Me.vchseries = "PURC") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 2)
            End If

            If (Me.vchseries = "PRRT") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 10)
            End If

            If (Me.vchseries = "RCPT") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 14)
            End If

            If (Me.vchseries = "PYMT") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 19)
            End If

            If (Me.vchseries = "JRNL") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 16)
            End If

            If (Me.vchseries = "CNTR") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 15)
            End If

            If (Me.vchseries = "DRNT") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 17)
            End If

            If (Me.vchseries = "CRNT") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 18)
            End If

            If (Me.vchseries = "STTF") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 5)
            End If

            If (Me.vchseries = "SJRL") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 8)
            End If

            If (Me.vchseries = "PROD") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 6)
            End If


            ' A series that matches no branch here leaves udtConfigPrtInv.FormatName unchanged,
            ' just as in the Acc branch.
            If (Me.vchseries = "UNAS") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 7)
            End If

            If (Me.vchseries = "PHST") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 36)
            End If

            If (Me.vchseries = "PKLT") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 35)
            End If

            If (Me.vchseries = "GTIN") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 28)
            End If

            If (Me.vchseries = "GTOT") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 29)
            End If

            If (Me.vchseries = "INDT") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 31)
            End If

            If (Me.vchseries = "WKOD") Then
                MasterStuctures.udtConfigPrtInv.FormatName = C_MS.MasterName2Code(Me.txtFormat1.TextBox1.Text, 105, 30)
            End If


            ' Same conversions as the Acc branch, but written into udtConfigPrtInv. "Y" and "N"
            ' become Booleans through MasterYesNo2TrueFalse, and the count goes through Val, so
            ' non-numeric text is saved as 0.
            MasterStuctures.udtConfigPrtInv.PromptAftSave = MasterYesNo2TrueFalse(Me.txtPrintAfterSave1.TextBox1.Text)
            MasterStuctures.udtConfigPrtInv.ShowPrintOption = MasterYesNo2TrueFalse(Me.txtShowPrintOpt1.TextBox1.Text)
            MasterStuctures.udtConfigPrtInv.SpcDefNoofCopies = MasterYesNo2TrueFalse(Me.txtDefCopies1.TextBox1.Text)
            MasterStuctures.udtConfigPrtInv.NumberCopies = Val(Me.txtNumCopies1.TextBox1.Text)
            MasterStuctures.udtConfigPrtInv.CanChangeCopies = MasterYesNo2TrueFalse(Me.txtCanChangeCopies1.TextBox1.Text)

            ' Copies into ConfVoucherSeries.udtConfigPrtInv in the same order and from the same
            ' just-filled staging values as the Acc branch.
            NewGlobalConstant.ConfVoucherSeries.udtConfigPrtInv.FormatName = MasterStuctures.udtConfigPrtInv.FormatName
            NewGlobalConstant.ConfVoucherSeries.udtConfigPrtInv.PromptAftSave = MasterStuctures.udtConfigPrtInv.PromptAftSave
            NewGlobalConstant.ConfVoucherSeries.udtConfigPrtInv.ShowPrintOption = MasterStuctures.udtConfigPrtInv.ShowPrintOption
            NewGlobalConstant.ConfVoucherSeries.udtConfigPrtInv.SpcDefNoofCopies = MasterStuctures.udtConfigPrtInv.SpcDefNoofCopies
            NewGlobalConstant.ConfVoucherSeries.udtConfigPrtInv.NumberCopies = MasterStuctures.udtConfigPrtInv.NumberCopies
            NewGlobalConstant.ConfVoucherSeries.udtConfigPrtInv.CanChangeCopies = MasterStuctures.udtConfigPrtInv.CanChangeCopies
        End If
        ' Runs after either branch, so every save ends with the form closing. There is no path in
        ' this method that writes the values and keeps the form open.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts for the two form actions.
    ''' </summary>
    Private Sub frmConfigAccInv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape behaves like lblClose: the form closes and nothing is written.
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' In a single-line If, every statement after Then joined by a colon belongs to the If, so
        ' Handled is set and the save runs only on F2. The KeyEventArgs is passed as the EventArgs
        ' argument, which it derives from. The save then closes the form.
        If e.KeyCode = Keys.F2 Then e.Handled = True : Me.cmdSave_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Prepares the form in two steps. First it sets txtFormat1.ListLoadType from tmpAccPrint and
    ''' vchseries, then it fills every field from the chosen ConfVoucherSeries set. Both steps read
    ''' the public fields, so those must be assigned before the form is shown.
    ''' </summary>
    Private Sub frmConfigAccInv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' True selects the ListLoadType members ending in Acc, False selects the members without
        ' that suffix. The series codes tested are the same in both branches.
        If (Me.tmpAccPrint = True) Then
            ' Each matching code sets one ListLoadType member on txtFormat1. A code with no branch
            ' leaves ListLoadType at whatever value the control already had.
            If (Me.vchseries = "SLQT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatSaleQuotationAcc
            End If


            If (Me.vchseries = "SLOD") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatSaleOrderAcc
            End If

            If (Me.vchseries = "DLNT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatMaterialIssueAcc
            End If

            If (Me.vchseries = "SALE") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatSaleAcc
            End If

            If (Me.vchseries = "SLRT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatSaleReturnAcc
            End If

            If (Me.vchseries = "PRQT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchaseQuotationAcc
            End If

            If (Me.vchseries = "PUOD") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchaseOrderAcc
            End If

            If (Me.vchseries = "MRNT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatMaterialReceiptAcc
            End If

            If (Me.vchseries = "PURC") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchaseAcc
            End If

            If (Me.vchseries = "PRRT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchaseReturnAcc
            End If

            ' This code has a branch here and in the Inv branch of Load.
            If (Me.vchseries = "PRRQ") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchaseRequisitionAcc
            End If

            If (Me.vchseries = "RCPT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatReceiptAcc
            End If

            If (Me.vchseries = "PYMT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPaymentAcc
            End If

            If (Me.vchseries = "JRNL") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatJOURNALAcc
            End If

            If (Me.vchseries = "CNTR") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatContraAcc
            End If

            If (Me.vchseries = "DRNT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatDrNoteAcc
            End If

            If (Me.vchseries = "CRNT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatCrNoteAcc
            End If

            If (Me.vchseries = "STTF") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatStockTransferAcc
            End If

            If (Me.vchseries = "SJRL") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatStaockJournalAcc
            End If

            If (Me.vchseries = "PROD") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatProductionAcc
            End If

            If (Me.vchseries = "UNAS") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatUnassembleAcc
            End If

            If (Me.vchseries = "PHST") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPStk_VerificationAcc
            End If

            If (Me.vchseries = "PKLT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPackingListAcc
            End If

            If (Me.vchseries = "GTIN") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatGatePassINAcc
            End If

            If (Me.vchseries = "GTOT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatGatePassOutAcc
            End If

            If (Me.vchseries = "INDT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatIndentAcc
            End If

            If (Me.vchseries = "WKOD") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatWorkOrderAcc
            End If


        Else
            ' Mirrors the Acc branch above code for code, choosing the member without the Acc
            ' suffix.
            If (Me.vchseries = "SLQT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatSaleQuotation
            End If


            If (Me.vchseries = "SLOD") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatSaleOrder
            End If

            If (Me.vchseries = "DLNT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatMaterialIssue
            End If

            If (Me.vchseries = "SALE") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatSale
            End If

            If (Me.vchseries = "SLRT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatSaleReturn
            End If

            If (Me.vchseries = "PRQT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchaseQuotation
            End If

            If (Me.vchseries = "PUOD") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchaseOrder
            End If

            If (Me.vchseries = "MRNT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatMaterialReceipt
            End If

            If (Me.vchseries = "PURC") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchase
            End If

            If (Me.vchseries = "PRRT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchaseReturn
            End If

            If (Me.vchseries = "PRRQ") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchaseRequisition
            End If

            If (Me.vchseries = "RCPT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatReceipt
            End If

            If (Me.vchseries = "PYMT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPayment
            End If

            If (Me.vchseries = "JRNL") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatJOURNAL
            End If

            If (Me.vchseries = "CNTR") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatContra
            End If

            If (Me.vchseries = "DRNT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatDrNote
            End If

            If (Me.vchseries = "CRNT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatCrNote
            End If

            If (Me.vchseries = "STTF") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatStockTransfer
            End If

            If (Me.vchseries = "SJRL") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatStaockJournal
            End If

            If (Me.vchseries = "PROD") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatProduction
            End If

            If (Me.vchseries = "UNAS") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatUnassemble
            End If

            If (Me.vchseries = "PHST") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPStk_Verification
            End If

            If (Me.vchseries = "PKLT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPackingList
            End If

            If (Me.vchseries = "GTIN") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatGatePassIN
            End If

            If (Me.vchseries = "GTOT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatGatePassOut
            End If

            If (Me.vchseries = "INDT") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatIndent
            End If

            If (Me.vchseries = "WKOD") Then
                Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatWorkOrder
            End If

        End If


        ' The caption comes from tmpvchseries, not from vchseries, which drives every branch in
        ' this form.
        Me.Label1.Text = Me.tmpvchseries

        ' Chooses the same set as the ListLoadType branch above, then fills each field with the
        ' inverse of the conversions cmdSave_Click applies. Codes become names through
        ' C_MS.MasterCode2Name, and Booleans become Y/N text through MasterTrueFalse2YesNo.
        If (Me.tmpAccPrint = True) Then

            ' The stored format code is shown as a name, and cmdSave_Click converts that name back
            ' into a code. For that reason, an unchanged name should save back to the code it came
            ' from.
            Me.txtFormat1.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigPrtAcc.FormatName)
            Me.txtPrintAfterSave1.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrtAcc.PromptAftSave)
            Me.txtShowPrintOpt1.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrtAcc.ShowPrintOption)
            ' This method never sets the Enabled state of txtNumCopies1 and txtCanChangeCopies1.
            ' Only KpTextBox4_Text_Change does, reacting to the text in txtDefCopies1.
            Me.txtDefCopies1.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrtAcc.SpcDefNoofCopies)
            ' NumberCopies goes into the box with no Y/N conversion, and cmdSave_Click reads it
            ' back with Val. A stored count of 2 therefore shows as 2 and saves again as 2.
            Me.txtNumCopies1.TextBox1.Text = ConfVoucherSeries.udtConfigPrtAcc.NumberCopies
            Me.txtCanChangeCopies1.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrtAcc.CanChangeCopies)
        Else
            ' The Inv set is filled field for field in the same order and with the same
            ' conversions as the Acc set above.
            Me.txtFormat1.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigPrtInv.FormatName)
            Me.txtPrintAfterSave1.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrtInv.PromptAftSave)
            Me.txtShowPrintOpt1.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrtInv.ShowPrintOption)
            Me.txtDefCopies1.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrtInv.SpcDefNoofCopies)
            ' Read back with Val on save, like the Acc count, so clearing this box and saving
            ' stores 0.
            Me.txtNumCopies1.TextBox1.Text = ConfVoucherSeries.udtConfigPrtInv.NumberCopies
            Me.txtCanChangeCopies1.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrtInv.CanChangeCopies)
        End If
    End Sub
End Class
