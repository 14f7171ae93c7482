' Edits the print setup of one voucher series: up to five print formats, each with its own flags
' for printing after save, showing print options, default copies, number of copies and whether the
' copy count can be changed. On load, the form picks the kind of format list that all five format
' pickers offer from the series code in vchseries, then copies the stored values from
' ConfVoucherSeries.udtConfigPrintOpt into the controls. Format codes are shown as names, and
' Boolean flags as Yes/No text. The key handler moves between the per-format tabs with F1 and F2
' and starts cmdSave_Click. The Text_Change handlers on the default-copies boxes of formats one to
' four turn the copy-count controls of their tab on or off.
Partial Public Class frmConfigInvoice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closes the form directly without going through cmdSave_Click, the same way Escape does in
    ''' frmConfigInvoice_KeyDown.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs every time the form becomes active, including when the user comes back from another
    ''' window, so focus returns to the format-count box each time rather than staying on the
    ''' control last used.
    ''' </summary>
    Private Sub frmConfigInvoice_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.txtNoofFormat.Focus()
    End Sub

    Private Sub frmConfigInvoice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Close does not end this handler. Escape simply matches none of the key tests below, so
        ' nothing else happens after the close request.
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' While saving is disabled, every shortcut below is ignored, including F1 and F2 tab
        ' navigation and not only the save keys.
        If Me.cmdSave.Enabled = False Then Exit Sub
        ' Ctrl+S or Alt+S saves from any tab. F2 saves at once only while Button5 is visible; the
        ' cmdSave.Enabled term is always True here because of the check above. VB's And and Or
        ' evaluate every operand, so all of these properties are read on every keystroke.
        If (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And Button5.Visible = True And cmdSave.Enabled = True) Then cmdSave_Click(sender, e) : Exit Sub
        ' With Button5 hidden, F2 means "next". For example, with a format count of 3: on tab
        ' index 0 it selects index 1, and on index 2 (2+1 = 3) it saves. If the count is larger
        ' than the number of tabs, F2 on the last tab does nothing.
        If e.KeyCode = Keys.F2 Then
            ' Val reads the leading number of the text. A blank or non-numeric count gives 0,
            ' which no SelectedIndex + 1 can equal, so F2 then only moves forward and never saves.
            If tabcontrol.SelectedIndex + 1 = Val(txtNoofFormat.TextBox1.Text) Then
                cmdSave_Click(sender, e)
            ElseIf tabcontrol.SelectedIndex + 1 < tabcontrol.TabCount Then
                tabcontrol.SelectTab(tabcontrol.SelectedIndex + 1)
            End If
            Exit Sub
        End If
        ' F1 steps back one tab and is ignored on the first tab, so the index never goes below 0.
        If e.KeyCode = Keys.F1 And tabcontrol.SelectedIndex > 0 Then
            tabcontrol.SelectTab(tabcontrol.SelectedIndex - 1)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Order matters in loading: the list type of the format pickers is set first, then every
    ''' control is filled from ConfVoucherSeries.udtConfigPrintOpt. Nothing is written back to that
    ''' structure here.
    ''' </summary>
    Private Sub frmConfigInvoice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Each series code maps to one ListLoadType, and the same type goes to all five format
        ' boxes, so every format slot offers the same kind of print format. The tests are separate
        ' Ifs, but the codes are all different, so at most one branch runs. A code that matches
        ' none leaves the boxes with whatever ListLoadType they already had. The comparison is an
        ' exact string match.
        If vchseries = "SLQT" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatSaleQuotation
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatSaleQuotation
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatSaleQuotation
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatSaleQuotation
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatSaleQuotation
        End If
        If vchseries = "SLOD" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatSaleOrder
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatSaleOrder
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatSaleOrder
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatSaleOrder
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatSaleOrder
        End If
        If vchseries = "DLNT" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatMaterialIssue
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatMaterialIssue
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatMaterialIssue
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatMaterialIssue
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatMaterialIssue
        End If
        If vchseries = "SALE" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatSale
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatSale
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatSale
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatSale
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatSale
        End If
        If vchseries = "SLRT" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatSaleReturn
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatSaleReturn
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatSaleReturn
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatSaleReturn
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatSaleReturn
        End If
        If vchseries = "PRQT" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchaseQuotation
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatPurchaseQuotation
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatPurchaseQuotation
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatPurchaseQuotation
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatPurchaseQuotation
        End If
        If vchseries = "PUOD" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchaseOrder
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatPurchaseOrder
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatPurchaseOrder
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatPurchaseOrder
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatPurchaseOrder
        End If
        If vchseries = "MRNT" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatMaterialReceipt
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatMaterialReceipt
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatMaterialReceipt
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatMaterialReceipt
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatMaterialReceipt
        End If
        If vchseries = "PURC" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchase
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatPurchase
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatPurchase
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatPurchase
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatPurchase
        End If
        If vchseries = "PRRT" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchaseReturn
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatPurchaseReturn
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatPurchaseReturn
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatPurchaseReturn
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatPurchaseReturn
        End If
        If vchseries = "RCPT" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatReceipt
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatReceipt
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatReceipt
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatReceipt
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatReceipt
        End If
        If vchseries = "PYMT" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPayment
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatPayment
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatPayment
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatPayment
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatPayment
        End If
        If vchseries = "JRNL" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatJOURNAL
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatJOURNAL
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatJOURNAL
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatJOURNAL
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatJOURNAL
        End If
        If vchseries = "CNTR" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatContra
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatContra
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatContra
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatContra
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatContra
        End If
        If vchseries = "DRNT" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatDrNote
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatDrNote
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatDrNote
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatDrNote
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatDrNote
        End If
        If vchseries = "CRNT" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatCrNote
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatCrNote
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatCrNote
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatCrNote
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatCrNote
        End If
        If vchseries = "STTF" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatStockTransfer
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatStockTransfer
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatStockTransfer
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatStockTransfer
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatStockTransfer
        End If
        If vchseries = "SJRL" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatStaockJournal
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatStaockJournal
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatStaockJournal
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatStaockJournal
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatStaockJournal
        End If
        If vchseries = "PROD" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatProduction
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatProduction
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatProduction
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatProduction
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatProduction
        End If
        If vchseries = "UNAS" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatUnassemble
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatUnassemble
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatUnassemble
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatUnassemble
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatUnassemble
        End If
        If vchseries = "PHST" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPStk_Verification
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatPStk_Verification
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatPStk_Verification
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatPStk_Verification
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatPStk_Verification
        End If
        If vchseries = "PKLT" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatPackingList
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatPackingList
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatPackingList
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatPackingList
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatPackingList
        End If
        If vchseries = "GTIN" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatGatePassIN
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatGatePassIN
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatGatePassIN
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatGatePassIN
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatGatePassIN
        End If
        If vchseries = "GTOT" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatGatePassOut
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatGatePassOut
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatGatePassOut
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatGatePassOut
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatGatePassOut
        End If
        If vchseries = "INDT" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatIndent
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatIndent
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatIndent
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatIndent
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatIndent
        End If
        If vchseries = "WKOD" Then
            Me.txtFormat1.ListLoadType = ListLoadType.PrintFormatWorkOrder
            Me.txtFormat2.ListLoadType = ListLoadType.PrintFormatWorkOrder
            Me.txtFormat3.ListLoadType = ListLoadType.PrintFormatWorkOrder
            Me.txtFormat4.ListLoadType = ListLoadType.PrintFormatWorkOrder
            Me.txtFormat5.ListLoadType = ListLoadType.PrintFormatWorkOrder
        End If

        ' Writing 0 first means the text changes at least once before the stored count goes in,
        ' even when the box already shows that count, so change handling on the box sees the
        ' loaded value. The Integer-to-String conversion is implicit.
        txtNoofFormat.TextBox1.Text = 0
        txtNoofFormat.TextBox1.Text = ConfVoucherSeries.udtConfigPrintOpt.NoOfFormat

        ' The stored values are format codes. C_MS.MasterCode2Name turns each one into the name
        ' the user sees in the picker, one call per slot, whether or not that slot is within the
        ' format count.
        txtFormat1.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigPrintOpt.FormatName1)
        txtFormat2.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigPrintOpt.FormatName2)
        txtFormat3.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigPrintOpt.FormatName3)
        txtFormat4.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigPrintOpt.FormatName4)
        txtFormat5.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigPrintOpt.FormatName5)

        ' Each Boolean flag is shown as Yes/No text through MasterTrueFalse2YesNo. The
        ' default-copies handlers below test this text for "Y", so they depend on the form of text
        ' it returns.
        txtPrintAfterSave1.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrintOpt.PromptAftSave1)
        txtPrintAfterSave2.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrintOpt.PromptAftSave2)
        txtPrintAfterSave3.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrintOpt.PromptAftSave3)
        txtPrintAfterSave4.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrintOpt.PromptAftSave4)
        txtPrintAfterSave5.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrintOpt.PromptAftSave5)
        txtShowPrintOpt1.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrintOpt.ShowPrintOption1)
        txtShowPrintOpt2.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrintOpt.ShowPrintOption2)
        txtShowPrintOpt3.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrintOpt.ShowPrintOption3)
        txtShowPrintOpt4.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrintOpt.ShowPrintOption4)
        txtShowPrintOpt5.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrintOpt.ShowPrintOption5)

        ' These boxes control whether each tab's copy count and can-change box are usable. When
        ' their Text_Change handlers fire for the loaded text, the dependent controls are turned
        ' on or off to match the stored setting before the user sees the tab.
        txtDefCopies1.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrintOpt.SpcDefNoofCopies1)
        txtDefCopies2.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrintOpt.SpcDefNoofCopies2)
        txtDefCopies3.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrintOpt.SpcDefNoofCopies3)
        txtDefCopies4.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrintOpt.SpcDefNoofCopies4)
        txtDefCopies5.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrintOpt.SpcDefNoofCopies5)

        ' Copy counts are written as plain text with no Yes/No conversion. They are filled even
        ' when the matching default-copies flag is off, so a disabled box still shows the stored
        ' number.
        txtNumCopies1.TextBox1.Text = ConfVoucherSeries.udtConfigPrintOpt.NumberCopies1
        txtNumCopies2.TextBox1.Text = ConfVoucherSeries.udtConfigPrintOpt.NumberCopies2
        txtNumCopies3.TextBox1.Text = ConfVoucherSeries.udtConfigPrintOpt.NumberCopies3
        txtNumCopies4.TextBox1.Text = ConfVoucherSeries.udtConfigPrintOpt.NumberCopies4
        txtNumCopies5.TextBox1.Text = ConfVoucherSeries.udtConfigPrintOpt.NumberCopies5

        txtCanChangeCopies1.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrintOpt.CanChangeCopies1)
        txtCanChangeCopies2.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrintOpt.CanChangeCopies2)
        txtCanChangeCopies3.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrintOpt.CanChangeCopies3)
        txtCanChangeCopies4.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrintOpt.CanChangeCopies4)
        txtCanChangeCopies5.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrintOpt.CanChangeCopies5)

    End Sub

    Private Sub KpTextBox5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefCopies1.Load

    End Sub

    ''' <summary>
    ''' Only the exact text "Y" turns on format one's copy-count box, its can-change box and the two
    ''' labels beside them. Any other text, including "N", lower-case "y" or an empty box, turns all
    ''' four off. Turning them off does not clear their text.
    ''' </summary>
    Private Sub KpTextBox5_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefCopies1.Text_Change
        If txtDefCopies1.TextBox1.Text = "Y" Then
            Label7.Enabled = True : txtNumCopies1.Enabled = True : Label10.Enabled = True : txtCanChangeCopies1.Enabled = True
        Else
            Label7.Enabled = False : txtNumCopies1.Enabled = False : Label10.Enabled = False : txtCanChangeCopies1.Enabled = False
        End If

    End Sub


    Private Sub KpTextBox11_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefCopies2.Load

    End Sub

    ''' <summary>
    ''' Same rule as for format one, applied to format two's copy-count and can-change boxes and to
    ''' Label13 and Label12.
    ''' </summary>
    Private Sub KpTextBox11_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefCopies2.Text_Change
        If txtDefCopies2.TextBox1.Text = "Y" Then
            Label13.Enabled = True : txtNumCopies2.Enabled = True : Label12.Enabled = True : txtCanChangeCopies2.Enabled = True
        Else
            Label13.Enabled = False : txtNumCopies2.Enabled = False : Label12.Enabled = False : txtCanChangeCopies2.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Same rule for format three, applied to its copy-count and can-change boxes and to Label19
    ''' and Label18. It fires on each text change, so typing in the box re-evaluates the whole group
    ''' every time.
    ''' </summary>
    Private Sub KpTextBox17_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefCopies3.Text_Change
        If txtDefCopies3.TextBox1.Text = "Y" Then
            Label19.Enabled = True : txtNumCopies3.Enabled = True : Label18.Enabled = True : txtCanChangeCopies3.Enabled = True
        Else
            Label19.Enabled = False : txtNumCopies3.Enabled = False : Label18.Enabled = False : txtCanChangeCopies3.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Same rule for format four, applied to its copy-count and can-change boxes and to Label25 and
    ''' Label24.
    ''' </summary>
    Private Sub KpTextBox23_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefCopies4.Text_Change
        If txtDefCopies4.TextBox1.Text = "Y" Then
            Label25.Enabled = True : txtNumCopies4.Enabled = True : Label24.Enabled = True : txtCanChangeCopies4.Enabled = True
        Else
            Label25.Enabled = False : txtNumCopies4.Enabled = False : Label24.Enabled = False : txtCanChangeCopies4.Enabled = False
        End If

    End Sub


End Class
