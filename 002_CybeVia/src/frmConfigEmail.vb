''' <summary>
''' Edits up to five format slots for one voucher series, each slot holding a format chosen from a
''' lookup list plus two Yes/No switches, and saves them to one SeriesConfig2 row. The caller must
''' set vchseries before Load and ModifyVchcode before saving, and must fill
''' ConfVoucherSeries.udtConfigPrtEMail, which Load copies into the text boxes (codes shown as
''' names, booleans as Yes/No). The count box decides which tabs are enabled, and keys, the count
''' box and several buttons step through the tabs. Button2_Click is the single save path: it
''' converts the boxes back, runs one UPDATE, copies the edited fields into the shared structure and
''' closes. Every other way of closing writes nothing.
''' </summary>
Public Class frmConfigEmail
    ''' <summary>
    ''' Series code chosen by the caller. Load and Button2_Click compare it by exact match against
    ''' the same 31 four-letter codes to choose the lookup list and the MasterName2Code arguments.
    ''' </summary>
    Public vchseries As String
    ''' <summary>
    ''' Scratch structure that Button2_Click fills from the text boxes. It is the source for both
    ''' the UPDATE statement and the copy back into ConfVoucherSeries.udtConfigPrtEMail. It is
    ''' private to each form instance, so each new form starts from the structure's default values.
    ''' </summary>
    Private udtConfigPrtEMail As MasterStuctures.udtConfigPrintOption
    ''' <summary>
    ''' Code of the SeriesConfig2 row that the save updates. It must be set before saving, because a
    ''' Long left at its default of 0 makes the WHERE clause match Code = 0.
    ''' </summary>
    Public ModifyVchcode As Long

    Public Sub New()
        InitializeComponent()
        ' The count box's custom Text_Change event is wired by hand after InitializeComponent has
        ' created the control. From then on every edit of the count re-runs the tab enabling in
        ' KpTextBox2_Text_Change.
        AddHandler txtNoofFormat.Text_Change, AddressOf KpTextBox2_Text_Change
    End Sub

    ''' <summary>
    ''' Closes without saving, like Escape and Button1.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every activation, not only the first, so coming back to this window from another one
    ''' always puts the caret in the count box, even if a tab's field had focus before.
    ''' </summary>
    Private Sub frmConfigEmail_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        txtNoofFormat.Focus()
    End Sub

    ''' <summary>
    ''' VB evaluates And before Or, so the save test reads (S with Ctrl) or (S with Alt) or (F2
    ''' while Button10 is visible and Button2 is enabled). These And and Or operators do not
    ''' short-circuit, so every operand is read. Because the operands are plain property reads, this
    ''' has no side effects.
    ''' </summary>
    Private Sub frmConfigEmail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes the form but does not leave the handler. None of the later tests can match
        ' Escape, so nothing else happens.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' While Button2 is disabled, every shortcut below is ignored, including F1 and F2 tab
        ' stepping, not just saving.
        If Button2.Enabled = False Then Exit Sub
        If e.KeyCode = Keys.S And e.Control Or e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 And Button10.Visible = True And Button2.Enabled = True Then
            Call Button2_Click(sender, e)
        Else
            ' F2 without a visible Button10 behaves like the next buttons: on the last counted tab
            ' it saves, otherwise it moves one tab right. Example: with a count of 3 on tab index
            ' 2, 2+1 = 3 so it saves; on tab index 0 it selects tab 1.
            If e.KeyCode = Keys.F2 Then
                If EmailTabControl1.SelectedIndex + 1 = Val(txtNoofFormat.TextBox1.Text) Then
                    Call Button2_Click(sender, e)
                Else
                    EmailTabControl1.SelectTab(EmailTabControl1.SelectedIndex + 1)
                End If
            ElseIf e.KeyCode = Keys.F1 And EmailTabControl1.SelectedIndex > 0 Then
                EmailTabControl1.SelectTab(EmailTabControl1.SelectedIndex - 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fires for every tab change, whether from keys, buttons, Enter in the count box or a mouse
    ''' click, and moves focus to that tab's format box. In Windows Forms a control on a disabled
    ''' TabPage reports Enabled = False, so on tabs beyond the count focus goes to Button2 instead.
    ''' An index outside 0 to 4 leaves focus where it was.
    ''' </summary>
    Private Sub tabcontrol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EmailTabControl1.SelectedIndexChanged
        ' The CompInfo flag is set on every tab change, before any focus move, even when no branch
        ' below matches the index.
        CompInfo.EnterKey_NotValid = True
        If EmailTabControl1.SelectedIndex = 0 Then
            If txtFormat1.Enabled = True Then
                txtFormat1.Focus()
            Else
                Button2.Focus()
            End If
        End If
        If EmailTabControl1.SelectedIndex = 1 Then
            If txtFormat2.Enabled = True Then
                txtFormat2.Focus()
            Else
                Button2.Focus()
            End If
        End If
        If EmailTabControl1.SelectedIndex = 2 Then
            If txtFormat3.Enabled = True Then
                txtFormat3.Focus()
            Else
                Button2.Focus()
            End If
        End If
        If EmailTabControl1.SelectedIndex = 3 Then
            If txtFormat4.Enabled = True Then
                txtFormat4.Focus()
            Else
                Button2.Focus()
            End If
        End If
        If EmailTabControl1.SelectedIndex = 4 Then
            If txtFormat5.Enabled = True Then
                txtFormat5.Focus()
            Else
                Button2.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' ListLoadType is set on all five format boxes first. Then every field is copied from
    ''' ConfVoucherSeries.udtConfigPrtEMail, which the caller must already hold for this series.
    ''' </summary>
    Private Sub frmConfigEmail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This Focus call runs before the form is visible. The Activated handler repeats it once
        ' the form is shown.
        txtNoofFormat.Focus()
        ' Each branch gives all five format boxes the same lookup list for the series. The
        ' branches are separate Ifs rather than ElseIf, so all 31 codes are tested. A code that
        ' matches none leaves ListLoadType as the designer set it. Button2_Click keeps a parallel
        ' table keyed on the same codes, so adding a series needs a branch in both places.
        If vchseries = "SLQT" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatSaleQuotation
            txtFormat2.ListLoadType = ListLoadType.PrintFormatSaleQuotation
            txtFormat3.ListLoadType = ListLoadType.PrintFormatSaleQuotation
            txtFormat4.ListLoadType = ListLoadType.PrintFormatSaleQuotation
            txtFormat5.ListLoadType = ListLoadType.PrintFormatSaleQuotation
        End If
        If vchseries = "OPSO" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatOpenSalesOrder
            txtFormat2.ListLoadType = ListLoadType.PrintFormatOpenSalesOrder
            txtFormat3.ListLoadType = ListLoadType.PrintFormatOpenSalesOrder
            txtFormat4.ListLoadType = ListLoadType.PrintFormatOpenSalesOrder
            txtFormat5.ListLoadType = ListLoadType.PrintFormatOpenSalesOrder
        End If
        If vchseries = "SLOD" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatSaleOrder
            txtFormat2.ListLoadType = ListLoadType.PrintFormatSaleOrder
            txtFormat3.ListLoadType = ListLoadType.PrintFormatSaleOrder
            txtFormat4.ListLoadType = ListLoadType.PrintFormatSaleOrder
            txtFormat5.ListLoadType = ListLoadType.PrintFormatSaleOrder
        End If
        If vchseries = "MTIS" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatMaterialIssue
            txtFormat2.ListLoadType = ListLoadType.PrintFormatMaterialIssue
            txtFormat3.ListLoadType = ListLoadType.PrintFormatMaterialIssue
            txtFormat4.ListLoadType = ListLoadType.PrintFormatMaterialIssue
            txtFormat5.ListLoadType = ListLoadType.PrintFormatMaterialIssue
        End If
        If vchseries = "SALE" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatSale
            txtFormat2.ListLoadType = ListLoadType.PrintFormatSale
            txtFormat3.ListLoadType = ListLoadType.PrintFormatSale
            txtFormat4.ListLoadType = ListLoadType.PrintFormatSale
            txtFormat5.ListLoadType = ListLoadType.PrintFormatSale
        End If
        If vchseries = "SLRT" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatSaleReturn
            txtFormat2.ListLoadType = ListLoadType.PrintFormatSaleReturn
            txtFormat3.ListLoadType = ListLoadType.PrintFormatSaleReturn
            txtFormat4.ListLoadType = ListLoadType.PrintFormatSaleReturn
            txtFormat5.ListLoadType = ListLoadType.PrintFormatSaleReturn
        End If
        If vchseries = "PRQT" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchaseQuotation
            txtFormat2.ListLoadType = ListLoadType.PrintFormatPurchaseQuotation
            txtFormat3.ListLoadType = ListLoadType.PrintFormatPurchaseQuotation
            txtFormat4.ListLoadType = ListLoadType.PrintFormatPurchaseQuotation
            txtFormat5.ListLoadType = ListLoadType.PrintFormatPurchaseQuotation
        End If
        If vchseries = "OPPO" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatOpenPurchaseOrder
            txtFormat2.ListLoadType = ListLoadType.PrintFormatOpenPurchaseOrder
            txtFormat3.ListLoadType = ListLoadType.PrintFormatOpenPurchaseOrder
            txtFormat4.ListLoadType = ListLoadType.PrintFormatOpenPurchaseOrder
            txtFormat5.ListLoadType = ListLoadType.PrintFormatOpenPurchaseOrder
        End If
        If vchseries = "PUOD" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchaseOrder
            txtFormat2.ListLoadType = ListLoadType.PrintFormatPurchaseOrder
            txtFormat3.ListLoadType = ListLoadType.PrintFormatPurchaseOrder
            txtFormat4.ListLoadType = ListLoadType.PrintFormatPurchaseOrder
            txtFormat5.ListLoadType = ListLoadType.PrintFormatPurchaseOrder
        End If
        If vchseries = "MTRC" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatMaterialReceipt
            txtFormat2.ListLoadType = ListLoadType.PrintFormatMaterialReceipt
            txtFormat3.ListLoadType = ListLoadType.PrintFormatMaterialReceipt
            txtFormat4.ListLoadType = ListLoadType.PrintFormatMaterialReceipt
            txtFormat5.ListLoadType = ListLoadType.PrintFormatMaterialReceipt
        End If
        If vchseries = "PURC" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchase
            txtFormat2.ListLoadType = ListLoadType.PrintFormatPurchase
            txtFormat3.ListLoadType = ListLoadType.PrintFormatPurchase
            txtFormat4.ListLoadType = ListLoadType.PrintFormatPurchase
            txtFormat5.ListLoadType = ListLoadType.PrintFormatPurchase
        End If
        If vchseries = "PRRT" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchaseReturn
            txtFormat2.ListLoadType = ListLoadType.PrintFormatPurchaseReturn
            txtFormat3.ListLoadType = ListLoadType.PrintFormatPurchaseReturn
            txtFormat4.ListLoadType = ListLoadType.PrintFormatPurchaseReturn
            txtFormat5.ListLoadType = ListLoadType.PrintFormatPurchaseReturn
        End If
        If vchseries = "PRRQ" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatPurchaseRequisition
            txtFormat2.ListLoadType = ListLoadType.PrintFormatPurchaseRequisition
            txtFormat3.ListLoadType = ListLoadType.PrintFormatPurchaseRequisition
            txtFormat4.ListLoadType = ListLoadType.PrintFormatPurchaseRequisition
            txtFormat5.ListLoadType = ListLoadType.PrintFormatPurchaseRequisition
        End If
        If vchseries = "RCPT" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatReceipt
            txtFormat2.ListLoadType = ListLoadType.PrintFormatReceipt
            txtFormat3.ListLoadType = ListLoadType.PrintFormatReceipt
            txtFormat4.ListLoadType = ListLoadType.PrintFormatReceipt
            txtFormat5.ListLoadType = ListLoadType.PrintFormatReceipt
        End If
        If vchseries = "PYMT" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatPayment
            txtFormat2.ListLoadType = ListLoadType.PrintFormatPayment
            txtFormat3.ListLoadType = ListLoadType.PrintFormatPayment
            txtFormat4.ListLoadType = ListLoadType.PrintFormatPayment
            txtFormat5.ListLoadType = ListLoadType.PrintFormatPayment
        End If
        If vchseries = "JRNL" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatJOURNAL
            txtFormat2.ListLoadType = ListLoadType.PrintFormatJOURNAL
            txtFormat3.ListLoadType = ListLoadType.PrintFormatJOURNAL
            txtFormat4.ListLoadType = ListLoadType.PrintFormatJOURNAL
            txtFormat5.ListLoadType = ListLoadType.PrintFormatJOURNAL
        End If
        If vchseries = "CNTR" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatContra
            txtFormat2.ListLoadType = ListLoadType.PrintFormatContra
            txtFormat3.ListLoadType = ListLoadType.PrintFormatContra
            txtFormat4.ListLoadType = ListLoadType.PrintFormatContra
            txtFormat5.ListLoadType = ListLoadType.PrintFormatContra
        End If
        If vchseries = "DRNT" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatDrNote
            txtFormat2.ListLoadType = ListLoadType.PrintFormatDrNote
            txtFormat3.ListLoadType = ListLoadType.PrintFormatDrNote
            txtFormat4.ListLoadType = ListLoadType.PrintFormatDrNote
            txtFormat5.ListLoadType = ListLoadType.PrintFormatDrNote
        End If
        If vchseries = "CRNT" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatCrNote
            txtFormat2.ListLoadType = ListLoadType.PrintFormatCrNote
            txtFormat3.ListLoadType = ListLoadType.PrintFormatCrNote
            txtFormat4.ListLoadType = ListLoadType.PrintFormatCrNote
            txtFormat5.ListLoadType = ListLoadType.PrintFormatCrNote
        End If
        If vchseries = "STTF" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatStockTransfer
            txtFormat2.ListLoadType = ListLoadType.PrintFormatStockTransfer
            txtFormat3.ListLoadType = ListLoadType.PrintFormatStockTransfer
            txtFormat4.ListLoadType = ListLoadType.PrintFormatStockTransfer
            txtFormat5.ListLoadType = ListLoadType.PrintFormatStockTransfer
        End If
        If vchseries = "SJRL" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatStaockJournal
            txtFormat2.ListLoadType = ListLoadType.PrintFormatStaockJournal
            txtFormat3.ListLoadType = ListLoadType.PrintFormatStaockJournal
            txtFormat4.ListLoadType = ListLoadType.PrintFormatStaockJournal
            txtFormat5.ListLoadType = ListLoadType.PrintFormatStaockJournal
        End If
        If vchseries = "PROD" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatProduction
            txtFormat2.ListLoadType = ListLoadType.PrintFormatProduction
            txtFormat3.ListLoadType = ListLoadType.PrintFormatProduction
            txtFormat4.ListLoadType = ListLoadType.PrintFormatProduction
            txtFormat5.ListLoadType = ListLoadType.PrintFormatProduction
        End If
        If vchseries = "UNAS" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatUnassemble
            txtFormat2.ListLoadType = ListLoadType.PrintFormatUnassemble
            txtFormat3.ListLoadType = ListLoadType.PrintFormatUnassemble
            txtFormat4.ListLoadType = ListLoadType.PrintFormatUnassemble
            txtFormat5.ListLoadType = ListLoadType.PrintFormatUnassemble
        End If
        If vchseries = "PHYS" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatPStk_Verification
            txtFormat2.ListLoadType = ListLoadType.PrintFormatPStk_Verification
            txtFormat3.ListLoadType = ListLoadType.PrintFormatPStk_Verification
            txtFormat4.ListLoadType = ListLoadType.PrintFormatPStk_Verification
            txtFormat5.ListLoadType = ListLoadType.PrintFormatPStk_Verification
        End If
        If vchseries = "PKNG" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatPackingList
            txtFormat2.ListLoadType = ListLoadType.PrintFormatPackingList
            txtFormat3.ListLoadType = ListLoadType.PrintFormatPackingList
            txtFormat4.ListLoadType = ListLoadType.PrintFormatPackingList
            txtFormat5.ListLoadType = ListLoadType.PrintFormatPackingList
        End If
        If vchseries = "GTIN" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatGatePassIN
            txtFormat2.ListLoadType = ListLoadType.PrintFormatGatePassIN
            txtFormat3.ListLoadType = ListLoadType.PrintFormatGatePassIN
            txtFormat4.ListLoadType = ListLoadType.PrintFormatGatePassIN
            txtFormat5.ListLoadType = ListLoadType.PrintFormatGatePassIN
        End If
        If vchseries = "GTOT" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatGatePassOut
            txtFormat2.ListLoadType = ListLoadType.PrintFormatGatePassOut
            txtFormat3.ListLoadType = ListLoadType.PrintFormatGatePassOut
            txtFormat4.ListLoadType = ListLoadType.PrintFormatGatePassOut
            txtFormat5.ListLoadType = ListLoadType.PrintFormatGatePassOut
        End If
        If vchseries = "QCIN" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatQCMaterialIn
            txtFormat2.ListLoadType = ListLoadType.PrintFormatQCMaterialIn
            txtFormat3.ListLoadType = ListLoadType.PrintFormatQCMaterialIn
            txtFormat4.ListLoadType = ListLoadType.PrintFormatQCMaterialIn
            txtFormat5.ListLoadType = ListLoadType.PrintFormatQCMaterialIn
        End If
        If vchseries = "QCOT" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatQCMaterialOut
            txtFormat2.ListLoadType = ListLoadType.PrintFormatQCMaterialOut
            txtFormat3.ListLoadType = ListLoadType.PrintFormatQCMaterialOut
            txtFormat4.ListLoadType = ListLoadType.PrintFormatQCMaterialOut
            txtFormat5.ListLoadType = ListLoadType.PrintFormatQCMaterialOut
        End If
        If vchseries = "INDT" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatIndent
            txtFormat2.ListLoadType = ListLoadType.PrintFormatIndent
            txtFormat3.ListLoadType = ListLoadType.PrintFormatIndent
            txtFormat4.ListLoadType = ListLoadType.PrintFormatIndent
            txtFormat5.ListLoadType = ListLoadType.PrintFormatIndent
        End If
        If vchseries = "WKOD" Then
            txtFormat1.ListLoadType = ListLoadType.PrintFormatWorkOrder
            txtFormat2.ListLoadType = ListLoadType.PrintFormatWorkOrder
            txtFormat3.ListLoadType = ListLoadType.PrintFormatWorkOrder
            txtFormat4.ListLoadType = ListLoadType.PrintFormatWorkOrder
            txtFormat5.ListLoadType = ListLoadType.PrintFormatWorkOrder
        End If
        ' Text is given an Integer through implicit conversion. The 1 is replaced at once by the
        ' stored NoOfFormat.
        txtNoofFormat.TextBox1.Text = 1
        txtNoofFormat.TextBox1.Text = ConfVoucherSeries.udtConfigPrtEMail.NoOfFormat
        ' Stored format codes are turned into display names here. Button2_Click turns the names
        ' back into codes with MasterName2Code, using arguments chosen by vchseries.
        txtFormat1.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigPrtEMail.FormatName1)
        txtFormat2.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigPrtEMail.FormatName2)
        txtFormat3.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigPrtEMail.FormatName3)
        txtFormat4.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigPrtEMail.FormatName4)
        txtFormat5.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigPrtEMail.FormatName5)
        ' The ten booleans are shown as Yes/No text. Button2_Click converts them back with
        ' MasterYesNo2TrueFalse, so the two helpers must stay inverse to each other.
        txtPromtEMail1.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrtEMail.PromptAftSave1)
        txtPromtEMail2.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrtEMail.PromptAftSave2)
        txtPromtEMail3.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrtEMail.PromptAftSave3)
        txtPromtEMail4.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrtEMail.PromptAftSave4)
        txtPromtEMail5.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrtEMail.PromptAftSave5)
        txtShowEMail1.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrtEMail.ShowPrintOption1)
        txtShowEMail2.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrtEMail.ShowPrintOption2)
        txtShowEMail3.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrtEMail.ShowPrintOption3)
        txtShowEMail4.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrtEMail.ShowPrintOption4)
        txtShowEMail5.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtConfigPrtEMail.ShowPrintOption5)
    End Sub

    ''' <summary>
    ''' The single save path. It is reached from Button2 itself, Button10, the next buttons and F2
    ''' on the last counted tab, and Ctrl+S or Alt+S. It rebuilds the private structure from the
    ''' text boxes, writes one UPDATE, copies the edited values into
    ''' ConfVoucherSeries.udtConfigPrtEMail and closes the form.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The 1 is overwritten at once. Val reads leading digits and returns 0 for blank text, so
        ' "" saves 0 and "3x" saves 3. Typed values above 5 have already been cut to 5 by
        ' KpTextBox2_Text_Change.
        udtConfigPrtEMail.NoOfFormat = 1
        udtConfigPrtEMail.NoOfFormat = Val(txtNoofFormat.TextBox1.Text)
        ' Each series passes 105 together with its own second number, and all five slots use the
        ' same pair. Example: for "SALE", the name in txtFormat1 is looked up with 105 and 9. As
        ' in Load, every If is tested. An unmatched series leaves FormatName1 to FormatName5 as
        ' they already were in the private structure.
        If vchseries = "SLQT" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 26)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 26)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 26)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 26)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 26)
        End If
        If vchseries = "OPSO" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 37)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 37)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 37)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 37)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 37)
        End If
        If vchseries = "SLOD" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 12)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 12)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 12)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 12)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 12)
        End If
        If vchseries = "MTIS" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 11)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 11)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 11)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 11)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 11)
        End If
        If vchseries = "SALE" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 9)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 9)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 9)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 9)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 9)
        End If
        If vchseries = "SLRT" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 3)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 3)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 3)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 3)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 3)
        End If
        If vchseries = "PRQT" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 27)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 27)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 27)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 27)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 27)
        End If
        If vchseries = "OPPO" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 38)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 38)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 38)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 38)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 38)
        End If
        If vchseries = "PUOD" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 13)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 13)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 13)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 13)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 13)
        End If
        If vchseries = "MTRC" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 4)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 4)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 4)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 4)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 4)
        End If
        If vchseries = "PURC" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 2)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 2)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 2)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 2)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 2)
        End If
        If vchseries = "PRRT" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 10)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 10)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 10)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 10)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 10)
        End If
        If vchseries = "PRRQ" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 32)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 32)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 32)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 32)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 32)
        End If
        If vchseries = "RCPT" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 14)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 14)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 14)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 14)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 14)
        End If
        If vchseries = "PYMT" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 19)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 19)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 19)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 19)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 19)
        End If
        If vchseries = "JRNL" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 16)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 16)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 16)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 16)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 16)
        End If
        If vchseries = "CNTR" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 15)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 15)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 15)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 15)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 15)
        End If
        If vchseries = "DRNT" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 17)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 17)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 17)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 17)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 17)
        End If
        If vchseries = "CRNT" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 18)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 18)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 18)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 18)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 18)
        End If
        If vchseries = "STTF" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 5)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 5)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 5)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 5)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 5)
        End If
        If vchseries = "SJRL" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 8)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 8)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 8)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 8)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 8)
        End If
        If vchseries = "PROD" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 6)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 6)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 6)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 6)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 6)
        End If
        If vchseries = "UNAS" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 7)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 7)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 7)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 7)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 7)
        End If
        If vchseries = "PHYS" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 36)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 36)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 36)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 36)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 36)
        End If
        If vchseries = "PKNG" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 35)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 35)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 35)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 35)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 35)
        End If
        If vchseries = "GTIN" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 28)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 28)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 28)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 28)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 28)
        End If
        If vchseries = "GTOT" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 29)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 29)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 29)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 29)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 29)
        End If
        If vchseries = "QCIN" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 33)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 33)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 33)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 33)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 33)
        End If
        If vchseries = "QCOT" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 34)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 34)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 34)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 34)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 34)
        End If
        If vchseries = "INDT" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 31)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 31)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 31)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 31)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 31)
        End If
        If vchseries = "WKOD" Then
            udtConfigPrtEMail.FormatName1 = C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 30)
            udtConfigPrtEMail.FormatName2 = C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 30)
            udtConfigPrtEMail.FormatName3 = C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 30)
            udtConfigPrtEMail.FormatName4 = C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 30)
            udtConfigPrtEMail.FormatName5 = C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 30)
        End If
        ' Yes/No text goes back to booleans. These ten fields are filled whatever vchseries is and
        ' however many tabs are enabled, so the values on disabled tabs are saved too.
        udtConfigPrtEMail.PromptAftSave1 = MasterYesNo2TrueFalse(txtPromtEMail1.TextBox1.Text)
        udtConfigPrtEMail.PromptAftSave2 = MasterYesNo2TrueFalse(txtPromtEMail2.TextBox1.Text)
        udtConfigPrtEMail.PromptAftSave3 = MasterYesNo2TrueFalse(txtPromtEMail3.TextBox1.Text)
        udtConfigPrtEMail.PromptAftSave4 = MasterYesNo2TrueFalse(txtPromtEMail4.TextBox1.Text)
        udtConfigPrtEMail.PromptAftSave5 = MasterYesNo2TrueFalse(txtPromtEMail5.TextBox1.Text)
        udtConfigPrtEMail.ShowPrintOption1 = MasterYesNo2TrueFalse(txtShowEMail1.TextBox1.Text)
        udtConfigPrtEMail.ShowPrintOption2 = MasterYesNo2TrueFalse(txtShowEMail2.TextBox1.Text)
        udtConfigPrtEMail.ShowPrintOption3 = MasterYesNo2TrueFalse(txtShowEMail3.TextBox1.Text)
        udtConfigPrtEMail.ShowPrintOption4 = MasterYesNo2TrueFalse(txtShowEMail4.TextBox1.Text)
        udtConfigPrtEMail.ShowPrintOption5 = MasterYesNo2TrueFalse(txtShowEMail5.TextBox1.Text)
        ' Each Galaxy pairs a SeriesConfig2 column name with the value to write, and the list
        ' order becomes the order of the SET clause. Columns v12 to v22 take the count, the five
        ' format codes and the five NumberCopies values. Columns b21 to b40 take four groups of
        ' five flags.
        Dim fldsValueList As New List(Of Galaxy)
        fldsValueList.Add(New Galaxy("v12", udtConfigPrtEMail.NoOfFormat))
        fldsValueList.Add(New Galaxy("v13", udtConfigPrtEMail.FormatName1))
        fldsValueList.Add(New Galaxy("v14", udtConfigPrtEMail.FormatName2))
        fldsValueList.Add(New Galaxy("v15", udtConfigPrtEMail.FormatName3))
        fldsValueList.Add(New Galaxy("v16", udtConfigPrtEMail.FormatName4))
        fldsValueList.Add(New Galaxy("v17", udtConfigPrtEMail.FormatName5))
        fldsValueList.Add(New Galaxy("v18", udtConfigPrtEMail.NumberCopies1))
        fldsValueList.Add(New Galaxy("v19", udtConfigPrtEMail.NumberCopies2))
        fldsValueList.Add(New Galaxy("v20", udtConfigPrtEMail.NumberCopies3))
        fldsValueList.Add(New Galaxy("v21", udtConfigPrtEMail.NumberCopies4))
        fldsValueList.Add(New Galaxy("v22", udtConfigPrtEMail.NumberCopies5))
        fldsValueList.Add(New Galaxy("b21", udtConfigPrtEMail.PromptAftSave1))
        fldsValueList.Add(New Galaxy("b22", udtConfigPrtEMail.PromptAftSave2))
        fldsValueList.Add(New Galaxy("b23", udtConfigPrtEMail.PromptAftSave3))
        fldsValueList.Add(New Galaxy("b24", udtConfigPrtEMail.PromptAftSave4))
        fldsValueList.Add(New Galaxy("b25", udtConfigPrtEMail.PromptAftSave5))
        fldsValueList.Add(New Galaxy("b26", udtConfigPrtEMail.ShowPrintOption1))
        fldsValueList.Add(New Galaxy("b27", udtConfigPrtEMail.ShowPrintOption2))
        fldsValueList.Add(New Galaxy("b28", udtConfigPrtEMail.ShowPrintOption3))
        fldsValueList.Add(New Galaxy("b29", udtConfigPrtEMail.ShowPrintOption4))
        fldsValueList.Add(New Galaxy("b30", udtConfigPrtEMail.ShowPrintOption5))
        fldsValueList.Add(New Galaxy("b31", udtConfigPrtEMail.SpcDefNoofCopies1))
        fldsValueList.Add(New Galaxy("b32", udtConfigPrtEMail.SpcDefNoofCopies2))
        fldsValueList.Add(New Galaxy("b33", udtConfigPrtEMail.SpcDefNoofCopies3))
        fldsValueList.Add(New Galaxy("b34", udtConfigPrtEMail.SpcDefNoofCopies4))
        fldsValueList.Add(New Galaxy("b35", udtConfigPrtEMail.SpcDefNoofCopies5))
        fldsValueList.Add(New Galaxy("b36", udtConfigPrtEMail.CanChangeCopies1))
        fldsValueList.Add(New Galaxy("b37", udtConfigPrtEMail.CanChangeCopies2))
        fldsValueList.Add(New Galaxy("b38", udtConfigPrtEMail.CanChangeCopies3))
        fldsValueList.Add(New Galaxy("b39", udtConfigPrtEMail.CanChangeCopies4))
        fldsValueList.Add(New Galaxy("b40", udtConfigPrtEMail.CanChangeCopies5))
        ' The statement is built by plain concatenation, with a comma before every pair except the
        ' first. Example: with a count of 3 the text starts " UPDATE SeriesConfig2 SET
        ' v12=3,v13=", followed by FormatName1, and continues through b40. Each ColumnValue is
        ' appended as its text.
        Dim UpSql As String = " UPDATE SeriesConfig2 SET "
        ' Cnt1 runs over all 31 pairs. A pair added to the list above is picked up here without
        ' any further change.
        For Cnt1 As Integer = 0 To fldsValueList.Count - 1
            If Cnt1 > 0 Then UpSql = UpSql & ","
            UpSql = UpSql & fldsValueList(Cnt1).ColumnName
            UpSql = UpSql & "=" & fldsValueList(Cnt1).ColumnValue
        Next
        ' The UPDATE is limited to the row whose Code equals ModifyVchcode. The lines that follow
        ' run whenever RunSqlQueryExecute returns; the code does not check how many rows were
        ' changed.
        UpSql = UpSql & " where  Code = " & ModifyVchcode & " "
        C_EQ.RunSqlQueryExecute(UpSql, 1, 0, "")
        ' Only what this form edits is copied back: the count, five codes and ten flags. This lets
        ' the caller see the new values without re-reading the row. Every other member of
        ' ConfVoucherSeries.udtConfigPrtEMail keeps its own value.
        ConfVoucherSeries.udtConfigPrtEMail.NoOfFormat = udtConfigPrtEMail.NoOfFormat
        ConfVoucherSeries.udtConfigPrtEMail.FormatName1 = udtConfigPrtEMail.FormatName1
        ConfVoucherSeries.udtConfigPrtEMail.FormatName2 = udtConfigPrtEMail.FormatName2
        ConfVoucherSeries.udtConfigPrtEMail.FormatName3 = udtConfigPrtEMail.FormatName3
        ConfVoucherSeries.udtConfigPrtEMail.FormatName4 = udtConfigPrtEMail.FormatName4
        ConfVoucherSeries.udtConfigPrtEMail.FormatName5 = udtConfigPrtEMail.FormatName5
        ConfVoucherSeries.udtConfigPrtEMail.PromptAftSave1 = udtConfigPrtEMail.PromptAftSave1
        ConfVoucherSeries.udtConfigPrtEMail.PromptAftSave2 = udtConfigPrtEMail.PromptAftSave2
        ConfVoucherSeries.udtConfigPrtEMail.PromptAftSave3 = udtConfigPrtEMail.PromptAftSave3
        ConfVoucherSeries.udtConfigPrtEMail.PromptAftSave4 = udtConfigPrtEMail.PromptAftSave4
        ConfVoucherSeries.udtConfigPrtEMail.PromptAftSave5 = udtConfigPrtEMail.PromptAftSave5
        ConfVoucherSeries.udtConfigPrtEMail.ShowPrintOption1 = udtConfigPrtEMail.ShowPrintOption1
        ConfVoucherSeries.udtConfigPrtEMail.ShowPrintOption2 = udtConfigPrtEMail.ShowPrintOption2
        ConfVoucherSeries.udtConfigPrtEMail.ShowPrintOption3 = udtConfigPrtEMail.ShowPrintOption3
        ConfVoucherSeries.udtConfigPrtEMail.ShowPrintOption4 = udtConfigPrtEMail.ShowPrintOption4
        ConfVoucherSeries.udtConfigPrtEMail.ShowPrintOption5 = udtConfigPrtEMail.ShowPrintOption5
        ' Closing is the last step, so an exception anywhere above leaves the form open with the
        ' edits still in the boxes.
        Me.Close()
    End Sub

    ''' <summary>
    ''' One of four identical next handlers (cmdNext, Button3, Button4, Button5). A count of 0, or
    ''' blank text, does nothing. Otherwise the last counted tab saves and earlier tabs advance.
    ''' Example: with a count of 2, tab index 1 gives 1+1 = 2 and saves, while tab index 0 moves to
    ''' tab 1.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        If Val(txtNoofFormat.TextBox1.Text) = 0 Then Exit Sub
        If EmailTabControl1.SelectedIndex + 1 = Val(txtNoofFormat.TextBox1.Text) Then
            Call Button2_Click(sender, e)
        Else
            EmailTabControl1.SelectTab(EmailTabControl1.SelectedIndex + 1)
        End If
    End Sub

    ''' <summary>
    ''' Same rule as cmdNext_Click. Any change to the stepping rule must be made in all four
    ''' handlers and in the F2 branch of the form's KeyDown.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If Val(txtNoofFormat.TextBox1.Text) = 0 Then Exit Sub
        If EmailTabControl1.SelectedIndex + 1 = Val(txtNoofFormat.TextBox1.Text) Then
            Call Button2_Click(sender, e)
        Else
            EmailTabControl1.SelectTab(EmailTabControl1.SelectedIndex + 1)
        End If
    End Sub

    ''' <summary>
    ''' Same rule as cmdNext_Click: returns on a count of 0, saves on the last counted tab,
    ''' otherwise advances one tab.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If Val(txtNoofFormat.TextBox1.Text) = 0 Then Exit Sub
        If EmailTabControl1.SelectedIndex + 1 = Val(txtNoofFormat.TextBox1.Text) Then
            Call Button2_Click(sender, e)
        Else
            EmailTabControl1.SelectTab(EmailTabControl1.SelectedIndex + 1)
        End If
    End Sub

    ''' <summary>
    ''' Same rule as cmdNext_Click: returns on a count of 0, saves on the last counted tab,
    ''' otherwise advances one tab.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If Val(txtNoofFormat.TextBox1.Text) = 0 Then Exit Sub
        If EmailTabControl1.SelectedIndex + 1 = Val(txtNoofFormat.TextBox1.Text) Then
            Call Button2_Click(sender, e)
        Else
            EmailTabControl1.SelectTab(EmailTabControl1.SelectedIndex + 1)
        End If
    End Sub

    ''' <summary>
    ''' Saves straight away, without looking at the current tab or the count. F2 also takes this
    ''' path while Button10 is visible.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Call Button2_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Jumps to the fourth tab. SelectTab raises SelectedIndexChanged, which then focuses
    ''' txtFormat4, or Button2 if that tab is disabled.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        EmailTabControl1.SelectTab(3)
    End Sub

    ''' <summary>
    ''' Jumps to the third tab. Focus then moves through SelectedIndexChanged as above.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        EmailTabControl1.SelectTab(2)
    End Sub

    ''' <summary>
    ''' Jumps to the second tab. Focus then moves through SelectedIndexChanged as above.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        EmailTabControl1.SelectTab(1)
    End Sub

    ''' <summary>
    ''' Jumps to the first tab. Focus then moves through SelectedIndexChanged as above.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        EmailTabControl1.SelectTab(0)
    End Sub

    ''' <summary>
    ''' Closes without saving, so neither SeriesConfig2 nor ConfVoucherSeries.udtConfigPrtEMail
    ''' changes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter in the count box starts filling in the slots. A blank count or 0 keeps the user in the
    ''' count box.
    ''' </summary>
    Private Sub txtNoofFormat_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNoofFormat.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If Val(txtNoofFormat.TextBox1.Text) > 0 Then
                ' Setting SelectedIndex raises SelectedIndexChanged only when another tab was
                ' selected. txtFormat1 is therefore focused directly to cover the case where tab 0
                ' was already current.
                EmailTabControl1.SelectedIndex = 0
                txtFormat1.Focus()
            End If

        End If
    End Sub
    ' At most 5 formats; only the tabs of the formats counted can be filled in (as frmConfigInvoice).
    Private Sub KpTextBox2_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Val reads leading digits, so "9" or "12ab" become "5". If setting the text raises
        ' Text_Change again, the second pass sees 5, which is not above 5, so it stops.
        If Val(txtNoofFormat.TextBox1.Text) > 5 Then txtNoofFormat.TextBox1.Text = 5
        Dim Pages() As TabPage = {TabPage1, TabPage2, TabPage3, TabPage4, TabPage5}
        For I As Integer = 0 To 4
            Pages(I).Enabled = I < Val(txtNoofFormat.TextBox1.Text)
        Next
    End Sub

End Class
