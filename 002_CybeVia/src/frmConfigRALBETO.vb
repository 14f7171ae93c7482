''' <summary>
''' Dialog that edits up to five print formats for one voucher series, each with a prompt-after-save
''' flag and a show-print-option flag, and saves them to the SeriesConfig2 row whose Code equals
''' ModifyVchcode. The caller sets vchseries and ModifyVchcode and fills
''' ConfVoucherSeries.udtConfigPrtRALBETO. Load then picks the list each format box offers from
''' vchseries and shows the stored codes and flags as names and Yes/No text. The count in
''' txtNoofFormat enables one tab per format, and the next buttons and the F1/F2 keys move between
''' tabs; a step past the last counted tab becomes a save. Button2_Click turns the boxes back into
''' codes and booleans in the private udtConfigPrtRALBETO, issues one UPDATE built from column/value
''' pairs, copies the edited fields into ConfVoucherSeries and closes the form.
''' </summary>
Public Class frmConfigRALBETO
    ''' <summary>
    ''' Series code set by the caller before the form is shown. Load and Button2_Click compare it by
    ''' plain equality against the same 31 four-letter codes in the same order, so it chooses both
    ''' the list each format box offers and the third argument used to turn chosen names back into
    ''' codes.
    ''' </summary>
    Public vchseries As String
    ''' <summary>
    ''' Working record that Button2_Click assembles. The count, the five format codes and the two
    ''' flags per format come from the boxes. The copies and change-copies fields go to the database
    ''' as this record holds them and are not copied back into ConfVoucherSeries.
    ''' </summary>
    Private udtConfigPrtRALBETO As MasterStuctures.udtConfigPrintOption
    ''' <summary>
    ''' Key of the SeriesConfig2 row to update. It is appended after "Code = " with no quoting, so a
    ''' value of 42 ends the statement with " where  Code = 42 ".
    ''' </summary>
    Public ModifyVchcode As Long
    Private firstactive As Boolean

    ''' <summary>
    ''' Text_Change is wired here with AddHandler instead of a Handles clause. The call must come
    ''' after InitializeComponent, because txtNoofFormat is Nothing until the designer code creates
    ''' it, and AddHandler on Nothing would fail.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler txtNoofFormat.Text_Change, AddressOf KpTextBox2_Text_Change
    End Sub

    ''' <summary>
    ''' Closes without saving, the same as Button1 and the Escape key.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every activation, not only the first, so when the user comes back to this window the
    ''' cursor returns to the count box, whatever tab was last in use.
    ''' </summary>
    Private Sub frmConfigRALBETO_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        txtNoofFormat.Focus()
    End Sub

    ''' <summary>
    ''' Form-wide shortcuts. Escape closes. Ctrl+S or Alt+S saves. F2 steps forward or saves, and F1
    ''' steps back. All but Escape are ignored while Button2 is disabled.
    ''' </summary>
    Private Sub frmConfigRALBETO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Me.Close does not end this handler, so the tests below still run for Escape, though none
        ' of them match that key.
        If e.KeyCode = Keys.Escape Then Me.Close() 'Esc

        ' A disabled Button2 blocks every shortcut below, including F1, which never saves.
        If Button2.Enabled = False Then Exit Sub

        ' Each "=" comparison binds before And, so each And joins two Booleans. F2 saves at once
        ' only while Button10 is visible. Otherwise it falls through to the tab-stepping branch.
        If (e.KeyCode = Keys.S And e.Control = True) Or (e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2 And Button10.Visible = True And Button2.Enabled = True) Then
            Button2_Click(sender, e) : Exit Sub
        ElseIf e.KeyCode = Keys.F2 Then
            ' With a count of 3, F2 on the third tab (index 2) gives 2 + 1 = 3 and saves, while on
            ' index 0 it selects index 1. Val turns an empty or non-numeric count into 0, which
            ' never equals an index plus one, so F2 then only steps forward.
            If TabControl1.SelectedIndex + 1 = Val(txtNoofFormat.TextBox1.Text) Then 'If last tabindex then Instead of moving to nextindex, Save option will invoke
                Button2_Click(sender, e) : Exit Sub
            Else
                TabControl1.SelectTab(TabControl1.SelectedIndex + 1) 'Move next tabindex
            End If
        ElseIf e.KeyCode = Keys.F1 Then
            If TabControl1.SelectedIndex > 0 Then
                ' F1 never saves, even on the last counted tab, and does nothing on the first tab.
                TabControl1.SelectTab(TabControl1.SelectedIndex - 1) 'Force F1 key down Move previous tabindex only if TabIndex greater than 0
            End If
        End If
    End Sub

    Private Sub frmConfigRALBETO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load reads vchseries and the values already in ConfVoucherSeries.udtConfigPrtRALBETO, so the
        ' caller must set both before showing the form. A series code not handled below leaves
        ' every list on PrintFormatSale from the designer.
        txtNoofFormat.Focus()

        'Change Print Format by vchtype
        If vchseries = "SLQT" Then
            ' All five format boxes get the same list type, so every format of a series is picked
            ' from one list. Button2_Click must look these names up with third argument 26.
            txtFormat1.ListLoadType = ListLoadType.PrintFormatSaleQuotation : txtFormat2.ListLoadType = ListLoadType.PrintFormatSaleQuotation : txtFormat3.ListLoadType = ListLoadType.PrintFormatSaleQuotation : txtFormat4.ListLoadType = ListLoadType.PrintFormatSaleQuotation : txtFormat5.ListLoadType = ListLoadType.PrintFormatSaleQuotation
        End If
        ' These are separate If tests rather than an ElseIf chain. Every code is still compared
        ' after a match, but one string equals at most one code, so at most one block takes
        ' effect.
        If vchseries = "OPSO" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatOpenSalesOrder : txtFormat2.ListLoadType = ListLoadType.PrintFormatOpenSalesOrder : txtFormat3.ListLoadType = ListLoadType.PrintFormatOpenSalesOrder : txtFormat4.ListLoadType = ListLoadType.PrintFormatOpenSalesOrder : txtFormat5.ListLoadType = ListLoadType.PrintFormatOpenSalesOrder
        End If
        If vchseries = "SLOD" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatSaleOrder : txtFormat2.ListLoadType = ListLoadType.PrintFormatSaleOrder : txtFormat3.ListLoadType = ListLoadType.PrintFormatSaleOrder : txtFormat4.ListLoadType = ListLoadType.PrintFormatSaleOrder : txtFormat5.ListLoadType = ListLoadType.PrintFormatSaleOrder
        End If
        If vchseries = "MTIS" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatMaterialIssue : txtFormat2.ListLoadType = ListLoadType.PrintFormatMaterialIssue : txtFormat3.ListLoadType = ListLoadType.PrintFormatMaterialIssue : txtFormat4.ListLoadType = ListLoadType.PrintFormatMaterialIssue : txtFormat5.ListLoadType = ListLoadType.PrintFormatMaterialIssue
        End If
        If vchseries = "SALE" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatSale : txtFormat2.ListLoadType = ListLoadType.PrintFormatSale : txtFormat3.ListLoadType = ListLoadType.PrintFormatSale : txtFormat4.ListLoadType = ListLoadType.PrintFormatSale : txtFormat5.ListLoadType = ListLoadType.PrintFormatSale
        End If
        If vchseries = "SLRT" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatSaleReturn : txtFormat2.ListLoadType = ListLoadType.PrintFormatSaleReturn : txtFormat3.ListLoadType = ListLoadType.PrintFormatSaleReturn : txtFormat4.ListLoadType = ListLoadType.PrintFormatSaleReturn : txtFormat5.ListLoadType = ListLoadType.PrintFormatSaleReturn
        End If
        If vchseries = "PRQT" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchaseQuotation : txtFormat2.ListLoadType = ListLoadType.PrintFormatPurchaseQuotation : txtFormat3.ListLoadType = ListLoadType.PrintFormatPurchaseQuotation : txtFormat4.ListLoadType = ListLoadType.PrintFormatPurchaseQuotation : txtFormat5.ListLoadType = ListLoadType.PrintFormatPurchaseQuotation
        End If
        If vchseries = "OPPO" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatOpenPurchaseOrder : txtFormat2.ListLoadType = ListLoadType.PrintFormatOpenPurchaseOrder : txtFormat3.ListLoadType = ListLoadType.PrintFormatOpenPurchaseOrder : txtFormat4.ListLoadType = ListLoadType.PrintFormatOpenPurchaseOrder : txtFormat5.ListLoadType = ListLoadType.PrintFormatOpenPurchaseOrder
        End If
        If vchseries = "PUOD" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchaseOrder : txtFormat2.ListLoadType = ListLoadType.PrintFormatPurchaseOrder : txtFormat3.ListLoadType = ListLoadType.PrintFormatPurchaseOrder : txtFormat4.ListLoadType = ListLoadType.PrintFormatPurchaseOrder : txtFormat5.ListLoadType = ListLoadType.PrintFormatPurchaseOrder
        End If
        If vchseries = "MTRC" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatMaterialReceipt : txtFormat2.ListLoadType = ListLoadType.PrintFormatMaterialReceipt : txtFormat3.ListLoadType = ListLoadType.PrintFormatMaterialReceipt : txtFormat4.ListLoadType = ListLoadType.PrintFormatMaterialReceipt : txtFormat5.ListLoadType = ListLoadType.PrintFormatMaterialReceipt
        End If
        If vchseries = "PURC" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchase : txtFormat2.ListLoadType = ListLoadType.PrintFormatPurchase : txtFormat3.ListLoadType = ListLoadType.PrintFormatPurchase : txtFormat4.ListLoadType = ListLoadType.PrintFormatPurchase : txtFormat5.ListLoadType = ListLoadType.PrintFormatPurchase
        End If
        If vchseries = "PRRT" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchaseReturn : txtFormat2.ListLoadType = ListLoadType.PrintFormatPurchaseReturn : txtFormat3.ListLoadType = ListLoadType.PrintFormatPurchaseReturn : txtFormat4.ListLoadType = ListLoadType.PrintFormatPurchaseReturn : txtFormat5.ListLoadType = ListLoadType.PrintFormatPurchaseReturn
        End If
        If vchseries = "PRRQ" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchaseRequisition : txtFormat2.ListLoadType = ListLoadType.PrintFormatPurchaseRequisition : txtFormat3.ListLoadType = ListLoadType.PrintFormatPurchaseRequisition : txtFormat4.ListLoadType = ListLoadType.PrintFormatPurchaseRequisition : txtFormat5.ListLoadType = ListLoadType.PrintFormatPurchaseRequisition
        End If
        If vchseries = "RCPT" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatReceipt : txtFormat2.ListLoadType = ListLoadType.PrintFormatReceipt : txtFormat3.ListLoadType = ListLoadType.PrintFormatReceipt : txtFormat4.ListLoadType = ListLoadType.PrintFormatReceipt : txtFormat5.ListLoadType = ListLoadType.PrintFormatReceipt
        End If
        If vchseries = "PYMT" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatPayment : txtFormat2.ListLoadType = ListLoadType.PrintFormatPayment : txtFormat3.ListLoadType = ListLoadType.PrintFormatPayment : txtFormat4.ListLoadType = ListLoadType.PrintFormatPayment : txtFormat5.ListLoadType = ListLoadType.PrintFormatPayment
        End If
        If vchseries = "JRNL" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatJOURNAL : txtFormat2.ListLoadType = ListLoadType.PrintFormatJOURNAL : txtFormat3.ListLoadType = ListLoadType.PrintFormatJOURNAL : txtFormat4.ListLoadType = ListLoadType.PrintFormatJOURNAL : txtFormat5.ListLoadType = ListLoadType.PrintFormatJOURNAL
        End If
        If vchseries = "CNTR" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatContra : txtFormat2.ListLoadType = ListLoadType.PrintFormatContra : txtFormat3.ListLoadType = ListLoadType.PrintFormatContra : txtFormat4.ListLoadType = ListLoadType.PrintFormatContra : txtFormat5.ListLoadType = ListLoadType.PrintFormatContra
        End If
        If vchseries = "DRNT" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatDrNote : txtFormat2.ListLoadType = ListLoadType.PrintFormatDrNote : txtFormat3.ListLoadType = ListLoadType.PrintFormatDrNote : txtFormat4.ListLoadType = ListLoadType.PrintFormatDrNote : txtFormat5.ListLoadType = ListLoadType.PrintFormatDrNote
        End If
        If vchseries = "CRNT" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatCrNote : txtFormat2.ListLoadType = ListLoadType.PrintFormatCrNote : txtFormat3.ListLoadType = ListLoadType.PrintFormatCrNote : txtFormat4.ListLoadType = ListLoadType.PrintFormatCrNote : txtFormat5.ListLoadType = ListLoadType.PrintFormatCrNote
        End If
        If vchseries = "STTF" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatStockTransfer : txtFormat2.ListLoadType = ListLoadType.PrintFormatStockTransfer : txtFormat3.ListLoadType = ListLoadType.PrintFormatStockTransfer : txtFormat4.ListLoadType = ListLoadType.PrintFormatStockTransfer : txtFormat5.ListLoadType = ListLoadType.PrintFormatStockTransfer
        End If
        If vchseries = "SJRL" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatStaockJournal : txtFormat2.ListLoadType = ListLoadType.PrintFormatStaockJournal : txtFormat3.ListLoadType = ListLoadType.PrintFormatStaockJournal : txtFormat4.ListLoadType = ListLoadType.PrintFormatStaockJournal : txtFormat5.ListLoadType = ListLoadType.PrintFormatStaockJournal
        End If
        If vchseries = "PROD" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatProduction : txtFormat2.ListLoadType = ListLoadType.PrintFormatProduction : txtFormat3.ListLoadType = ListLoadType.PrintFormatProduction : txtFormat4.ListLoadType = ListLoadType.PrintFormatProduction : txtFormat5.ListLoadType = ListLoadType.PrintFormatProduction
        End If
        If vchseries = "UNAS" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatUnassemble : txtFormat2.ListLoadType = ListLoadType.PrintFormatUnassemble : txtFormat3.ListLoadType = ListLoadType.PrintFormatUnassemble : txtFormat4.ListLoadType = ListLoadType.PrintFormatUnassemble : txtFormat5.ListLoadType = ListLoadType.PrintFormatUnassemble
        End If
        If vchseries = "PHYS" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatPStk_Verification : txtFormat2.ListLoadType = ListLoadType.PrintFormatPStk_Verification : txtFormat3.ListLoadType = ListLoadType.PrintFormatPStk_Verification : txtFormat4.ListLoadType = ListLoadType.PrintFormatPStk_Verification : txtFormat5.ListLoadType = ListLoadType.PrintFormatPStk_Verification
        End If
        If vchseries = "PKNG" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatPackingList : txtFormat2.ListLoadType = ListLoadType.PrintFormatPackingList : txtFormat3.ListLoadType = ListLoadType.PrintFormatPackingList : txtFormat4.ListLoadType = ListLoadType.PrintFormatPackingList : txtFormat5.ListLoadType = ListLoadType.PrintFormatPackingList
        End If
        If vchseries = "GTIN" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatGatePassIN : txtFormat2.ListLoadType = ListLoadType.PrintFormatGatePassIN : txtFormat3.ListLoadType = ListLoadType.PrintFormatGatePassIN : txtFormat4.ListLoadType = ListLoadType.PrintFormatGatePassIN : txtFormat5.ListLoadType = ListLoadType.PrintFormatGatePassIN
        End If
        If vchseries = "GTOT" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatGatePassOut : txtFormat2.ListLoadType = ListLoadType.PrintFormatGatePassOut : txtFormat3.ListLoadType = ListLoadType.PrintFormatGatePassOut : txtFormat4.ListLoadType = ListLoadType.PrintFormatGatePassOut : txtFormat5.ListLoadType = ListLoadType.PrintFormatGatePassOut
        End If
        If vchseries = "QCIN" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatQCMaterialIn : txtFormat2.ListLoadType = ListLoadType.PrintFormatQCMaterialIn : txtFormat3.ListLoadType = ListLoadType.PrintFormatQCMaterialIn : txtFormat4.ListLoadType = ListLoadType.PrintFormatQCMaterialIn : txtFormat5.ListLoadType = ListLoadType.PrintFormatQCMaterialIn
        End If
        If vchseries = "QCOT" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatQCMaterialOut : txtFormat2.ListLoadType = ListLoadType.PrintFormatQCMaterialOut : txtFormat3.ListLoadType = ListLoadType.PrintFormatQCMaterialOut : txtFormat4.ListLoadType = ListLoadType.PrintFormatQCMaterialOut : txtFormat5.ListLoadType = ListLoadType.PrintFormatQCMaterialOut
        End If
        If vchseries = "INDT" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatIndent : txtFormat2.ListLoadType = ListLoadType.PrintFormatIndent : txtFormat3.ListLoadType = ListLoadType.PrintFormatIndent : txtFormat4.ListLoadType = ListLoadType.PrintFormatIndent : txtFormat5.ListLoadType = ListLoadType.PrintFormatIndent
        End If
        If vchseries = "WKOD" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatWorkOrder : txtFormat2.ListLoadType = ListLoadType.PrintFormatWorkOrder : txtFormat3.ListLoadType = ListLoadType.PrintFormatWorkOrder : txtFormat4.ListLoadType = ListLoadType.PrintFormatWorkOrder : txtFormat5.ListLoadType = ListLoadType.PrintFormatWorkOrder
        End If

        txtNoofFormat.TextBox1.Text = 1
        ' The box is left holding the stored NoOfFormat. Whenever the control raises Text_Change,
        ' KpTextBox2_Text_Change clamps the value to 5 and enables one tab per counted format.
        txtNoofFormat.TextBox1.Text = ConfVoucherSeries.udtConfigPrtRALBETO.NoOfFormat

        ' All five names are filled in whatever the count. A tab disabled by the count therefore
        ' still carries its stored name, and Button2_Click converts and saves that name again.
        txtFormat1.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigPrtRALBETO.FormatName1)
        txtFormat2.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigPrtRALBETO.FormatName2)
        txtFormat3.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigPrtRALBETO.FormatName3)
        txtFormat4.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigPrtRALBETO.FormatName4)
        txtFormat5.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigPrtRALBETO.FormatName5)
        ' The txtPromtRALBETO boxes show PromptAftSave1–5 and the txtShowRALBETO boxes show
        ' ShowPrintOption1–5. Button2_Click writes the same pairing back as columns b1–b5 and
        ' b6–b10.
        txtPromtRALBETO1.TextBox1.Text = MasterTrueFalse2YesNo((ConfVoucherSeries.udtConfigPrtRALBETO.PromptAftSave1))
        txtPromtRALBETO2.TextBox1.Text = MasterTrueFalse2YesNo((ConfVoucherSeries.udtConfigPrtRALBETO.PromptAftSave2))
        txtPromtRALBETO3.TextBox1.Text = MasterTrueFalse2YesNo((ConfVoucherSeries.udtConfigPrtRALBETO.PromptAftSave3))
        txtPromtRALBETO4.TextBox1.Text = MasterTrueFalse2YesNo((ConfVoucherSeries.udtConfigPrtRALBETO.PromptAftSave4))
        txtPromtRALBETO5.TextBox1.Text = MasterTrueFalse2YesNo((ConfVoucherSeries.udtConfigPrtRALBETO.PromptAftSave5))

        ' The Yes/No text written here is what MasterYesNo2TrueFalse reads back in Button2_Click,
        ' so the wording must survive that round trip.
        txtShowRALBETO1.TextBox1.Text = MasterTrueFalse2YesNo((ConfVoucherSeries.udtConfigPrtRALBETO.ShowPrintOption1))
        txtShowRALBETO2.TextBox1.Text = MasterTrueFalse2YesNo((ConfVoucherSeries.udtConfigPrtRALBETO.ShowPrintOption2))
        txtShowRALBETO3.TextBox1.Text = MasterTrueFalse2YesNo((ConfVoucherSeries.udtConfigPrtRALBETO.ShowPrintOption3))
        txtShowRALBETO4.TextBox1.Text = MasterTrueFalse2YesNo((ConfVoucherSeries.udtConfigPrtRALBETO.ShowPrintOption4))
        txtShowRALBETO5.TextBox1.Text = MasterTrueFalse2YesNo((ConfVoucherSeries.udtConfigPrtRALBETO.ShowPrintOption5))
    End Sub

    ''' <summary>
    ''' Steps to the next tab, or saves when the current tab is the last counted one. For example,
    ''' with a count of 2, a click on the second tab (index 1) saves. A count of 0, or an empty box
    ''' that Val reads as 0, makes the click do nothing.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        If Val(txtNoofFormat.TextBox1.Text) = 0 Then Exit Sub
        If TabControl1.SelectedIndex + 1 = Val(txtNoofFormat.TextBox1.Text) Then 'If last tabindex then Instead of moving to nextindex, Save option will invoke
            Button2_Click(sender, e) : Exit Sub
        Else
            TabControl1.SelectTab(TabControl1.SelectedIndex + 1) 'Move next tabindex
        End If

    End Sub


    ''' <summary>
    ''' Same logic as cmdNext_Click. The four next buttons and the F2 branch of the form's KeyDown
    ''' each hold their own copy of this rule, so a change to it has to be made in all five places.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If Val(txtNoofFormat.TextBox1.Text) = 0 Then Exit Sub
        If TabControl1.SelectedIndex + 1 = Val(txtNoofFormat.TextBox1.Text) Then 'If last tabindex then Instead of moving to nextindex, Save option will invoke
            Button2_Click(sender, e) : Exit Sub
        Else
            TabControl1.SelectTab(TabControl1.SelectedIndex + 1) 'Move next tabindex
        End If
    End Sub

    ''' <summary>
    ''' Same step-or-save rule as cmdNext_Click, for the button on another tab.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If Val(txtNoofFormat.TextBox1.Text) = 0 Then Exit Sub
        If TabControl1.SelectedIndex + 1 = Val(txtNoofFormat.TextBox1.Text) Then 'If last tabindex then Instead of moving to nextindex, Save option will invoke
            Button2_Click(sender, e) : Exit Sub
        Else
            TabControl1.SelectTab(TabControl1.SelectedIndex + 1) 'Move next tabindex
        End If
    End Sub

    ''' <summary>
    ''' Same step-or-save rule again. On the last tab (index 4), a count of 5 saves, while a smaller
    ''' count asks SelectTab for index 5.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If Val(txtNoofFormat.TextBox1.Text) = 0 Then Exit Sub
        If TabControl1.SelectedIndex + 1 = Val(txtNoofFormat.TextBox1.Text) Then 'If last tabindex then Instead of moving to nextindex, Save option will invoke
            Button2_Click(sender, e) : Exit Sub
        Else
            TabControl1.SelectTab(TabControl1.SelectedIndex + 1) 'Move next tabindex
        End If
    End Sub

    ''' <summary>
    ''' Saves without the last-tab test. KeyDown also routes F2 here, in effect, while Button10 is
    ''' visible.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Button2_Click(sender, e)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' SelectTab does not look at the count. If this tab is disabled, SelectedIndexChanged
        ' moves focus to Button2 because txtFormat4 then reports itself disabled.
        TabControl1.SelectTab(3)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        TabControl1.SelectTab(2)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        TabControl1.SelectTab(1)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Button6 to Button9 select indexes 0 to 3. None of the handlers here selects index 4.
        TabControl1.SelectTab(0)
    End Sub

    ''' <summary>
    ''' Quit closes without touching udtConfigPrtRALBETO, ConfVoucherSeries or the database.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Save path. It is reached from Button2, Button10, Ctrl+S or Alt+S, F2, and the next buttons
    ''' on the last counted tab. It reads every box into udtConfigPrtRALBETO, writes one UPDATE,
    ''' refreshes ConfVoucherSeries and closes the form.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Any runtime error from here on jumps to ErrPart. Fields of udtConfigPrtRALBETO that were set
        ' before the error stay changed. ConfVoucherSeries is only touched after the UPDATE call.
        On Error GoTo ErrPart

        udtConfigPrtRALBETO.NoOfFormat = 1
        ' Val takes the leading number, so an empty box saves 0 and "3x" saves 3.
        ' KpTextBox2_Text_Change has already cut anything above 5 down to 5. The assignment of 1
        ' on the line before is replaced at once.
        udtConfigPrtRALBETO.NoOfFormat = Val(txtNoofFormat.TextBox1.Text)

        ' The third argument to MasterName2Code is specific to each series. It must stay paired
        ' with the ListLoadType that frmConfigRALBETO_Load sets for the same series, or a name picked
        ' from one list is looked up under another. If vchseries matches none of these codes,
        ' FormatName1–5 keep the values udtConfigPrtRALBETO already held. All five names are converted
        ' even when the count is smaller.
        If vchseries = "SLQT" Then
            ' Pairs with PrintFormatSaleQuotation in Load. Every call in these blocks passes 105
            ' as the second argument, and no two series share a third argument.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 26)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 26)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 26)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 26)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 26)
        End If
        If vchseries = "OPSO" Then
            ' Pairs with PrintFormatOpenSalesOrder in Load, third argument 37.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 37)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 37)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 37)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 37)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 37)
        End If
        If vchseries = "SLOD" Then
            ' Pairs with PrintFormatSaleOrder in Load, third argument 12.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 12)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 12)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 12)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 12)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 12)
        End If
        If vchseries = "MTIS" Then
            ' Pairs with PrintFormatMaterialIssue in Load, third argument 11.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 11)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 11)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 11)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 11)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 11)
        End If
        If vchseries = "SALE" Then
            ' Pairs with PrintFormatSale in Load, third argument 9. That list type is also the
            ' designer default the existing Load comment mentions.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 9)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 9)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 9)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 9)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 9)
        End If
        If vchseries = "SLRT" Then
            ' Pairs with PrintFormatSaleReturn in Load, third argument 3.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 3)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 3)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 3)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 3)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 3)
        End If
        If vchseries = "PRQT" Then
            ' Pairs with PrintFormatPurchaseQuotation in Load, third argument 27.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 27)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 27)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 27)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 27)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 27)
        End If
        If vchseries = "OPPO" Then
            ' Pairs with PrintFormatOpenPurchaseOrder in Load, third argument 38.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 38)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 38)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 38)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 38)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 38)
        End If
        If vchseries = "PUOD" Then
            ' Pairs with PrintFormatPurchaseOrder in Load, third argument 13.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 13)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 13)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 13)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 13)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 13)
        End If
        If vchseries = "MTRC" Then 'GRN Receipt
            ' Pairs with PrintFormatMaterialReceipt in Load, third argument 4.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 4)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 4)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 4)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 4)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 4)
        End If
        If vchseries = "PURC" Then
            ' Pairs with PrintFormatPurchase in Load, third argument 2.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 2)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 2)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 2)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 2)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 2)
        End If
        If vchseries = "PRRT" Then
            ' Pairs with PrintFormatPurchaseReturn in Load, third argument 10.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 10)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 10)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 10)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 10)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 10)
        End If
        If vchseries = "PRRQ" Then
            ' Pairs with PrintFormatPurchaseRequisition in Load, third argument 32.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 32)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 32)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 32)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 32)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 32)
        End If
        If vchseries = "RCPT" Then
            ' Pairs with PrintFormatReceipt in Load, third argument 14.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 14)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 14)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 14)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 14)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 14)
        End If
        If vchseries = "PYMT" Then
            ' Pairs with PrintFormatPayment in Load, third argument 19.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 19)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 19)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 19)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 19)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 19)
        End If
        If vchseries = "JRNL" Then
            ' Pairs with PrintFormatJOURNAL in Load, third argument 16.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 16)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 16)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 16)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 16)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 16)
        End If
        If vchseries = "CNTR" Then
            ' Pairs with PrintFormatContra in Load, third argument 15.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 15)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 15)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 15)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 15)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 15)
        End If
        If vchseries = "DRNT" Then
            ' Pairs with PrintFormatDrNote in Load, third argument 17.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 17)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 17)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 17)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 17)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 17)
        End If
        If vchseries = "CRNT" Then
            ' Pairs with PrintFormatCrNote in Load, third argument 18.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 18)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 18)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 18)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 18)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 18)
        End If
        If vchseries = "STTF" Then
            ' Pairs with PrintFormatStockTransfer in Load, third argument 5.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 5)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 5)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 5)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 5)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 5)
        End If
        If vchseries = "SJRL" Then
            ' Pairs with PrintFormatStaockJournal in Load, third argument 8.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 8)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 8)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 8)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 8)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 8)
        End If
        If vchseries = "PROD" Then
            ' Pairs with PrintFormatProduction in Load, third argument 6.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 6)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 6)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 6)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 6)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 6)
        End If
        If vchseries = "UNAS" Then
            ' Pairs with PrintFormatUnassemble in Load, third argument 7.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 7)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 7)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 7)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 7)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 7)
        End If
        If vchseries = "PHYS" Then
            ' Pairs with PrintFormatPStk_Verification in Load, third argument 36.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 36)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 36)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 36)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 36)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 36)
        End If
        If vchseries = "PKNG" Then
            ' Pairs with PrintFormatPackingList in Load, third argument 35.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 35)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 35)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 35)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 35)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 35)
        End If
        If vchseries = "GTIN" Then
            ' Pairs with PrintFormatGatePassIN in Load, third argument 28.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 28)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 28)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 28)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 28)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 28)
        End If
        If vchseries = "GTOT" Then
            ' Pairs with PrintFormatGatePassOut in Load, third argument 29.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 29)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 29)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 29)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 29)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 29)
        End If
        If vchseries = "QCIN" Then
            ' Pairs with PrintFormatQCMaterialIn in Load, third argument 33.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 33)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 33)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 33)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 33)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 33)
        End If
        If vchseries = "QCOT" Then
            ' Pairs with PrintFormatQCMaterialOut in Load, third argument 34.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 34)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 34)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 34)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 34)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 34)
        End If
        If vchseries = "INDT" Then
            ' Pairs with PrintFormatIndent in Load, third argument 31.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 31)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 31)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 31)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 31)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 31)
        End If
        If vchseries = "WKOD" Then
            ' Pairs with PrintFormatWorkOrder in Load, third argument 30.
            udtConfigPrtRALBETO.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 30)
            udtConfigPrtRALBETO.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 30)
            udtConfigPrtRALBETO.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 30)
            udtConfigPrtRALBETO.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 30)
            udtConfigPrtRALBETO.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 30)
        End If
        ' Reverses the MasterTrueFalse2YesNo text that Load wrote. All five flags of each kind are
        ' read, even for tabs the count has disabled.
        udtConfigPrtRALBETO.PromptAftSave1 = MasterYesNo2TrueFalse(txtPromtRALBETO1.TextBox1.Text)
        udtConfigPrtRALBETO.PromptAftSave2 = MasterYesNo2TrueFalse(txtPromtRALBETO2.TextBox1.Text)
        udtConfigPrtRALBETO.PromptAftSave3 = MasterYesNo2TrueFalse(txtPromtRALBETO3.TextBox1.Text)
        udtConfigPrtRALBETO.PromptAftSave4 = MasterYesNo2TrueFalse(txtPromtRALBETO4.TextBox1.Text)
        udtConfigPrtRALBETO.PromptAftSave5 = MasterYesNo2TrueFalse(txtPromtRALBETO5.TextBox1.Text)

        udtConfigPrtRALBETO.ShowPrintOption1 = MasterYesNo2TrueFalse(txtShowRALBETO1.TextBox1.Text)
        udtConfigPrtRALBETO.ShowPrintOption2 = MasterYesNo2TrueFalse(txtShowRALBETO2.TextBox1.Text)
        udtConfigPrtRALBETO.ShowPrintOption3 = MasterYesNo2TrueFalse(txtShowRALBETO3.TextBox1.Text)
        udtConfigPrtRALBETO.ShowPrintOption4 = MasterYesNo2TrueFalse(txtShowRALBETO4.TextBox1.Text)
        udtConfigPrtRALBETO.ShowPrintOption5 = MasterYesNo2TrueFalse(txtShowRALBETO5.TextBox1.Text)

        ' Column keys: v1 is the count, v2–v6 are format codes 1–5, v7–v11 are NumberCopies1–5,
        ' b1–b5 are PromptAftSave1–5, b6–b10 are ShowPrintOption1–5, b11–b15 are
        ' SpcDefNoofCopies1–5 and b16–b20 are CanChangeCopies1–5. This form never edits the
        ' NumberCopies, SpcDefNoofCopies or CanChangeCopies fields. Those fifteen columns are
        ' rewritten with whatever udtConfigPrtRALBETO already holds.
        Dim lst As New List(Of Galaxy)
        ' Thirty-one pairs in all: v1 to v11, then b1 to b20. The order decides the order of the
        ' SET clause, and only the first pair goes out without a leading comma.
        lst.Add(New Galaxy("v1", udtConfigPrtRALBETO.NoOfFormat))
        lst.Add(New Galaxy("v2", udtConfigPrtRALBETO.FormatName1))
        lst.Add(New Galaxy("v3", udtConfigPrtRALBETO.FormatName2))
        lst.Add(New Galaxy("v4", udtConfigPrtRALBETO.FormatName3))
        lst.Add(New Galaxy("v5", udtConfigPrtRALBETO.FormatName4))
        lst.Add(New Galaxy("v6", udtConfigPrtRALBETO.FormatName5))
        lst.Add(New Galaxy("v7", udtConfigPrtRALBETO.NumberCopies1))
        lst.Add(New Galaxy("v8", udtConfigPrtRALBETO.NumberCopies2))
        lst.Add(New Galaxy("v9", udtConfigPrtRALBETO.NumberCopies3))
        lst.Add(New Galaxy("v10", udtConfigPrtRALBETO.NumberCopies4))
        lst.Add(New Galaxy("v11", udtConfigPrtRALBETO.NumberCopies5))
        lst.Add(New Galaxy("b1", udtConfigPrtRALBETO.PromptAftSave1))
        lst.Add(New Galaxy("b2", udtConfigPrtRALBETO.PromptAftSave2))
        lst.Add(New Galaxy("b3", udtConfigPrtRALBETO.PromptAftSave3))
        lst.Add(New Galaxy("b4", udtConfigPrtRALBETO.PromptAftSave4))
        lst.Add(New Galaxy("b5", udtConfigPrtRALBETO.PromptAftSave5))
        lst.Add(New Galaxy("b6", udtConfigPrtRALBETO.ShowPrintOption1))
        lst.Add(New Galaxy("b7", udtConfigPrtRALBETO.ShowPrintOption2))
        lst.Add(New Galaxy("b8", udtConfigPrtRALBETO.ShowPrintOption3))
        lst.Add(New Galaxy("b9", udtConfigPrtRALBETO.ShowPrintOption4))
        lst.Add(New Galaxy("b10", udtConfigPrtRALBETO.ShowPrintOption5))
        lst.Add(New Galaxy("b11", udtConfigPrtRALBETO.SpcDefNoofCopies1))
        lst.Add(New Galaxy("b12", udtConfigPrtRALBETO.SpcDefNoofCopies2))
        lst.Add(New Galaxy("b13", udtConfigPrtRALBETO.SpcDefNoofCopies3))
        lst.Add(New Galaxy("b14", udtConfigPrtRALBETO.SpcDefNoofCopies4))
        lst.Add(New Galaxy("b15", udtConfigPrtRALBETO.SpcDefNoofCopies5))
        lst.Add(New Galaxy("b16", udtConfigPrtRALBETO.CanChangeCopies1))
        lst.Add(New Galaxy("b17", udtConfigPrtRALBETO.CanChangeCopies2))
        lst.Add(New Galaxy("b18", udtConfigPrtRALBETO.CanChangeCopies3))
        lst.Add(New Galaxy("b19", udtConfigPrtRALBETO.CanChangeCopies4))
        lst.Add(New Galaxy("b20", udtConfigPrtRALBETO.CanChangeCopies5))


        ' The statement is built as plain text: a SET list of name=value pairs, then a WHERE
        ' clause on Code.
        Dim pQry As String = " UPDATE SeriesConfig2 SET "
        ' Each pair is added as ColumnName, "=", then ColumnValue, with no quoting added here, so
        ' the text ColumnValue converts to goes into the SQL unchanged. If v1 renders as 3 and v2
        ' as 12, the text so far reads " UPDATE SeriesConfig2 SET v1=3,v2=12".
        For t As Integer = 0 To lst.Count - 1
            Dim var As Galaxy = lst(t)
            If t > 0 Then pQry = pQry & ","
            pQry = pQry & var.ColumnName
            pQry = pQry & "="
            pQry = pQry & var.ColumnValue
        Next
        ' The WHERE clause limits the change to one Code. The code below does not check how many
        ' rows were updated, so ConfVoucherSeries is refreshed even if no row has this Code.
        pQry = pQry & " where  Code = " & ModifyVchcode & " "
        ' If this call raises an error, control jumps to ErrPart. The copy-back and Me.Close are
        ' then skipped, and the form stays open with the user's entries.
        GlobalConstant.C_EQ.RunSqlQueryExecute(pQry, 1, 0, "")

        ' ConfVoucherSeries is refreshed only after the UPDATE call returns. Only the count, the
        ' format codes and the two flags per format are copied back. The copy-related columns were
        ' written from udtConfigPrtRALBETO unchanged.
        ConfVoucherSeries.udtConfigPrtRALBETO.NoOfFormat = udtConfigPrtRALBETO.NoOfFormat
        ConfVoucherSeries.udtConfigPrtRALBETO.FormatName1 = udtConfigPrtRALBETO.FormatName1
        ConfVoucherSeries.udtConfigPrtRALBETO.FormatName2 = udtConfigPrtRALBETO.FormatName2
        ConfVoucherSeries.udtConfigPrtRALBETO.FormatName3 = udtConfigPrtRALBETO.FormatName3
        ConfVoucherSeries.udtConfigPrtRALBETO.FormatName4 = udtConfigPrtRALBETO.FormatName4
        ConfVoucherSeries.udtConfigPrtRALBETO.FormatName5 = udtConfigPrtRALBETO.FormatName5

        ' These are the same booleans written to b1 to b5 above. Both copies must agree, or the
        ' next opening of the form would show values that differ from the database.
        ConfVoucherSeries.udtConfigPrtRALBETO.PromptAftSave1 = udtConfigPrtRALBETO.PromptAftSave1
        ConfVoucherSeries.udtConfigPrtRALBETO.PromptAftSave2 = udtConfigPrtRALBETO.PromptAftSave2
        ConfVoucherSeries.udtConfigPrtRALBETO.PromptAftSave3 = udtConfigPrtRALBETO.PromptAftSave3
        ConfVoucherSeries.udtConfigPrtRALBETO.PromptAftSave4 = udtConfigPrtRALBETO.PromptAftSave4
        ConfVoucherSeries.udtConfigPrtRALBETO.PromptAftSave5 = udtConfigPrtRALBETO.PromptAftSave5

        ConfVoucherSeries.udtConfigPrtRALBETO.ShowPrintOption1 = udtConfigPrtRALBETO.ShowPrintOption1
        ConfVoucherSeries.udtConfigPrtRALBETO.ShowPrintOption2 = udtConfigPrtRALBETO.ShowPrintOption2
        ConfVoucherSeries.udtConfigPrtRALBETO.ShowPrintOption3 = udtConfigPrtRALBETO.ShowPrintOption3
        ConfVoucherSeries.udtConfigPrtRALBETO.ShowPrintOption4 = udtConfigPrtRALBETO.ShowPrintOption4
        ConfVoucherSeries.udtConfigPrtRALBETO.ShowPrintOption5 = udtConfigPrtRALBETO.ShowPrintOption5


        ' Closing is the last step of a successful save. Any trapped error above skips it, so the
        ' user can correct the boxes and save again.
        Me.Close()

        ' Keeps the success path from falling into the ErrPart handler.
        Exit Sub
ErrPart:
        ' ErrorToText runs for every trapped error, but the message box appears only when
        ' Err.Description has text. Str puts a leading space before a positive error number.
        ErrorToText()
        If Err.Description <> "" Then
            MsgBox("There was a problem, Please Contact Support Desk with below info" & vbCrLf & vbCrLf & Str(Err.Number) & ": " & Err.Description, vbOKOnly + vbInformation, "Error")
        End If
    End Sub

    ''' <summary>
    ''' Focus follows the selected tab: it goes to that tab's format box when the box is enabled,
    ''' otherwise to Button2. A WinForms control reports Enabled = False while its parent is
    ''' disabled, so landing on a tab beyond the count puts focus on the save button.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Set to True on every tab change, before focus moves, whichever tab was chosen.
        CompInfo.EnterKey_NotValid = True
        If TabControl1.SelectedIndex = 0 Then
            If txtFormat1.Enabled Then
                txtFormat1.Focus()
            Else
                Button2.Focus()
            End If
        End If
        If TabControl1.SelectedIndex = 1 Then
            If txtFormat2.Enabled Then
                txtFormat2.Focus()
            Else
                Button2.Focus()
            End If
        End If
        If TabControl1.SelectedIndex = 2 Then
            If txtFormat3.Enabled Then
                txtFormat3.Focus()
            Else
                Button2.Focus()
            End If
        End If
        If TabControl1.SelectedIndex = 3 Then
            If txtFormat4.Enabled Then
                txtFormat4.Focus()
            Else
                Button2.Focus()
            End If
        End If
        If TabControl1.SelectedIndex = 4 Then
            If txtFormat5.Enabled Then
                txtFormat5.Focus()
            Else
                Button2.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter starts editing at the first tab. Setting SelectedIndex to 0 raises
    ''' SelectedIndexChanged only when another tab was showing, so txtFormat1 is also focused
    ''' directly to cover the case where tab one was already selected. A count of 0, or an empty
    ''' box, leaves focus where it is.
    ''' </summary>
    Private Sub txtNoofFormat_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNoofFormat.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If Val(txtNoofFormat.TextBox1.Text) > 0 Then
                TabControl1.SelectedIndex = 0
                txtFormat1.Focus()
            End If
        End If
    End Sub
    ' At most 5 formats; only the tabs of the formats counted can be filled in (as frmConfigInvoice).
    Private Sub KpTextBox2_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A count of 7 becomes 5, and assigning 5 to Text stores the string "5". Zero and negative
        ' counts are left as typed.
        If Val(txtNoofFormat.TextBox1.Text) > 5 Then txtNoofFormat.TextBox1.Text = 5
        Dim Pages() As TabPage = {TabPage1, TabPage2, TabPage3, TabPage4, TabPage5}
        For I As Integer = 0 To 4
            Pages(I).Enabled = I < Val(txtNoofFormat.TextBox1.Text)
        Next
    End Sub

End Class
