' Collects one GST adjustment entry and writes it into the shared udtGstPayment record, which the
' caller reads after the form closes. The caller sets IGSTAmt, CGSTAmt, SGSTAmt and Dated before
' showing the form. On load the adjustment-kind list is filled, and SetControls shows the
' input-adjustment picker and amount group only for the two ITC kinds. Choosing a kind and
' pressing Enter runs SetControls again. Save (button or F2) validates the choices, resets every
' payment field, fills the kind-specific fields under sign rules, totals them and closes. Quit,
' Esc and Label12 set YesNoClick to 0 and close without touching the record.
Partial Public Class FrmGSTAdjustment
    ''' <summary>
    ''' Set by any edit of the GST type text and cleared on Enter, so SetControls runs again only
    ''' after the kind has changed. Running it on every Enter would wipe the chosen input
    ''' adjustment.
    ''' </summary>
    Dim P_Changed As Boolean
    Public tempModifyVchcode As Long
    ''' <summary>
    ''' Amounts supplied by the caller. Every kind except the two ITC ones copies them into the Tax
    ''' fields, some after forcing a sign.
    ''' </summary>
    Public IGSTAmt, CGSTAmt, SGSTAmt As Double
    ''' <summary>
    ''' Used as both the challan date and the cheque date in the saved record.
    ''' </summary>
    Public Dated As Date

    Public Sub New()
        InitializeComponent()
        ' Load and KeyDown are wired here rather than with Handles. Neither handler below has a
        ' Handles clause, so removing these lines leaves the kind list empty and disables the
        ' shortcut keys.
        AddHandler Me.KeyDown, AddressOf FrmGSTAdjustment_KeyDown
        AddHandler Me.Load, AddressOf FrmGSTAdjustment_Load
    End Sub

    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        ' Quit reports 0 through the shared YesNoClick and leaves udtGstPayment untouched.
        YesNoClick = 0

        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' On each failed check the message form is shown modally and disposed, focus returns to
        ' the field to correct, and the form stays open.
        If txtGSTType.TextBox1.Text = "" Then
            YesNoClick = 1
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Select A Valid GST Adjustement Type."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtGSTType.Focus()
        ElseIf txtInputAdj.TextBox1.Text = "" And txtInputAdj.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Select A Valid Input Adjustement Type."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtInputAdj.Focus()
        Else
            ' Every field is reset first so values from an earlier Save don't leak into this one.
            ' The branches below overwrite only what their kind uses, so Cess and Acess always
            ' stay 0, and outside the ITC kinds so do interest, penalty and late fee.
            udtGstPayment.ChallaNo = ""
            udtGstPayment.ChallanDate = Dated
            udtGstPayment.ChequeNo = ""
            udtGstPayment.ChequeDate = Dated
            udtGstPayment.BankName = ""
            udtGstPayment.BankCode = ""
            udtGstPayment.PerCGST = 0
            udtGstPayment.PerSGST = 0
            udtGstPayment.PerIGST = 0
            udtGstPayment.PerCess = 0
            udtGstPayment.PerAcess = 0
            ' Every adjustment is saved with RecType and RecTypeID 2, whatever its kind.
            udtGstPayment.RecType = 2
            udtGstPayment.RecTypeID = 2
            udtGstPayment.TaxCess = 0
            udtGstPayment.TaxAcess = 0
            udtGstPayment.IntCGST = 0
            udtGstPayment.IntSGST = 0
            udtGstPayment.IntIGST = 0
            udtGstPayment.IntCess = 0
            udtGstPayment.IntAcess = 0
            udtGstPayment.PenlCGST = 0
            udtGstPayment.PenlSGST = 0
            udtGstPayment.PenlIGST = 0
            udtGstPayment.PenlCess = 0
            udtGstPayment.PenlAcess = 0
            udtGstPayment.LateFCGST = 0
            udtGstPayment.LateFSGST = 0
            udtGstPayment.LateFIGST = 0
            udtGstPayment.LateFCess = 0
            udtGstPayment.LateFAcess = 0
            ' The period ending is copied as the date box's text, not parsed.
            udtGstPayment.PeriodEnding = txtDate.TextBox1.Text
            ' I1 stays 0 unless an ITC kind maps its input adjustment choice below.
            udtGstPayment.I1 = 0
            udtGstPayment.Description = ""

            ' Kinds are matched by exact list text, so renaming an entry in FrmGSTAdjustment_Load
            ' needs the same change here. If the text matches none of them, no branch runs, and
            ' PayMentID, PayMentType and the Tax fields keep what they held before this Save.
            If txtGSTType.TextBox1.Text = "Cross Adjustment (IGST<->CGST/SGST)" Then
                udtGstPayment.PayMentID = 0
                udtGstPayment.PayMentType = 0
                udtGstPayment.TaxCGST = CGSTAmt
                udtGstPayment.TaxSGST = SGSTAmt
                udtGstPayment.TaxIGST = IGSTAmt

            ElseIf txtGSTType.TextBox1.Text = "Input/Output Adjustment (Same Tax)" Then
                udtGstPayment.PayMentID = 1
                udtGstPayment.PayMentType = 1
                udtGstPayment.TaxCGST = CGSTAmt
                udtGstPayment.TaxSGST = SGSTAmt
                udtGstPayment.TaxIGST = IGSTAmt

            ElseIf txtGSTType.TextBox1.Text = "RCM to Regular Adjustment" Then
                udtGstPayment.PayMentID = 2
                udtGstPayment.PayMentType = 2
                udtGstPayment.TaxCGST = CGSTAmt
                udtGstPayment.TaxSGST = SGSTAmt
                udtGstPayment.TaxIGST = IGSTAmt

            ElseIf txtGSTType.TextBox1.Text = "Input to be Claimed in Next Period" Then
                udtGstPayment.PayMentID = 11
                udtGstPayment.PayMentType = 11
                udtGstPayment.TaxCGST = CGSTAmt
                udtGstPayment.TaxSGST = SGSTAmt
                udtGstPayment.TaxIGST = IGSTAmt
                'only negative Values
                If CGSTAmt > 0 Then udtGstPayment.TaxCGST = CGSTAmt * (-1)
                If SGSTAmt > 0 Then udtGstPayment.TaxSGST = SGSTAmt * (-1)
                If IGSTAmt > 0 Then udtGstPayment.TaxIGST = IGSTAmt * (-1)

            ElseIf txtGSTType.TextBox1.Text = "Input Claimed for Previous Period" Then
                udtGstPayment.PayMentID = 12
                udtGstPayment.PayMentType = 12
                udtGstPayment.TaxCGST = CGSTAmt
                udtGstPayment.TaxSGST = SGSTAmt
                udtGstPayment.TaxIGST = IGSTAmt
                'only positive values
                If CGSTAmt < 0 Then udtGstPayment.TaxCGST = CGSTAmt * (-1)
                If SGSTAmt < 0 Then udtGstPayment.TaxSGST = SGSTAmt * (-1)
                If IGSTAmt < 0 Then udtGstPayment.TaxIGST = IGSTAmt * (-1)

            ElseIf txtGSTType.TextBox1.Text = "ITC Reversal/Ineligible ITC" Then
                udtGstPayment.PayMentID = 3
                ' Each rule choice maps to an I1 code from 1 to 7. A text outside the list leaves
                ' I1 at 0.
                Select Case txtInputAdj.TextBox1.Text
                    Case "Rule 37(2)"
                        udtGstPayment.I1 = 1
                    Case "Rule 42(1)(m)"
                        udtGstPayment.I1 = 2
                    Case "Rule 42(2)(a)"
                        udtGstPayment.I1 = 3
                    Case "Rule 42(2)(b)"
                        udtGstPayment.I1 = 4
                    Case "Rule 43(1)(h)"
                        udtGstPayment.I1 = 5
                    Case "Rule 17(5)"
                        udtGstPayment.I1 = 6
                    Case "Any Other"
                        udtGstPayment.I1 = 7
                End Select
                ' For the ITC kinds the description and every amount come from the form's own
                ' boxes, not from the caller's IGSTAmt, CGSTAmt and SGSTAmt. The sign checks below
                ' treat these box texts as numbers, so the boxes must hold numeric text.
                udtGstPayment.Description = KpTextBox1.TextBox1.Text
                udtGstPayment.TaxCGST = txtCGST.TextBox1.Text
                udtGstPayment.TaxIGST = txtIgst.TextBox1.Text
                udtGstPayment.TaxSGST = txtSgst.TextBox1.Text
                'only negative values
                If udtGstPayment.TaxCGST > 0 Then udtGstPayment.TaxCGST = udtGstPayment.TaxCGST * (-1)
                If udtGstPayment.TaxSGST > 0 Then udtGstPayment.TaxSGST = udtGstPayment.TaxSGST * (-1)
                If udtGstPayment.TaxIGST > 0 Then udtGstPayment.TaxIGST = udtGstPayment.TaxIGST * (-1)


                ' Interest, penalty and late fee are taken as typed, with no sign rule, and only
                ' for ITC Reversal and ITC Reclaim.
                udtGstPayment.IntCGST = intcgst.TextBox1.Text
                udtGstPayment.IntIGST = intigst.TextBox1.Text
                udtGstPayment.IntSGST = intsgst.TextBox1.Text

                udtGstPayment.PenlCGST = pencgst.TextBox1.Text
                udtGstPayment.PenlIGST = penigst.TextBox1.Text
                udtGstPayment.PenlSGST = pensgst.TextBox1.Text

                udtGstPayment.LateFCGST = latecgsst.TextBox1.Text
                udtGstPayment.LateFIGST = lateigst.TextBox1.Text
                udtGstPayment.LateFSGST = latesgst.TextBox1.Text

            ElseIf txtGSTType.TextBox1.Text = "ITC Reclaim" Then
                udtGstPayment.PayMentID = 5
                ' ITC Reclaim uses I1 codes 101 and 102, apart from the 1 to 7 range used by ITC
                ' Reversal. Any other choice leaves I1 at 0.
                If txtInputAdj.TextBox1.Text = "ITC Received from ISD" Then
                    udtGstPayment.I1 = 101
                ElseIf txtInputAdj.TextBox1.Text = "Any Other" Then
                    udtGstPayment.I1 = 102
                End If
                udtGstPayment.Description = KpTextBox1.TextBox1.Text
                udtGstPayment.TaxCGST = txtCGST.TextBox1.Text
                udtGstPayment.TaxIGST = txtIgst.TextBox1.Text
                udtGstPayment.TaxSGST = txtSgst.TextBox1.Text
                'only positive values
                If udtGstPayment.TaxCGST < 0 Then udtGstPayment.TaxCGST = udtGstPayment.TaxCGST * (-1)
                If udtGstPayment.TaxSGST < 0 Then udtGstPayment.TaxSGST = udtGstPayment.TaxSGST * (-1)
                If udtGstPayment.TaxIGST < 0 Then udtGstPayment.TaxIGST = udtGstPayment.TaxIGST * (-1)

                udtGstPayment.IntCGST = intcgst.TextBox1.Text
                udtGstPayment.IntIGST = intigst.TextBox1.Text
                udtGstPayment.IntSGST = intsgst.TextBox1.Text

                udtGstPayment.PenlCGST = pencgst.TextBox1.Text
                udtGstPayment.PenlIGST = penigst.TextBox1.Text
                udtGstPayment.PenlSGST = pensgst.TextBox1.Text

                udtGstPayment.LateFCGST = latecgsst.TextBox1.Text
                udtGstPayment.LateFIGST = lateigst.TextBox1.Text
                udtGstPayment.LateFSGST = latesgst.TextBox1.Text

            ElseIf txtGSTType.TextBox1.Text = "TDS to Output Adjustment" Then
                ' The TDS and TCS kinds copy the caller's amounts with their signs unchanged.
                udtGstPayment.PayMentID = 7
                udtGstPayment.PayMentType = 7
                udtGstPayment.TaxCGST = CGSTAmt
                udtGstPayment.TaxSGST = SGSTAmt
                udtGstPayment.TaxIGST = IGSTAmt

            ElseIf txtGSTType.TextBox1.Text = "TCS to Output Adjustment" Then
                udtGstPayment.PayMentID = 8
                udtGstPayment.PayMentType = 8
                udtGstPayment.TaxCGST = CGSTAmt
                udtGstPayment.TaxSGST = SGSTAmt
                udtGstPayment.TaxIGST = IGSTAmt

            ElseIf txtGSTType.TextBox1.Text = "Transaction Credit Through Tran-1" Then
                udtGstPayment.PayMentID = 9
                udtGstPayment.PayMentType = 9
                udtGstPayment.TaxCGST = CGSTAmt
                udtGstPayment.TaxSGST = SGSTAmt
                udtGstPayment.TaxIGST = IGSTAmt
                'only Positive Values
                If CGSTAmt < 0 Then udtGstPayment.TaxCGST = CGSTAmt * (-1)
                If SGSTAmt < 0 Then udtGstPayment.TaxSGST = SGSTAmt * (-1)
                If IGSTAmt < 0 Then udtGstPayment.TaxIGST = IGSTAmt * (-1)

            ElseIf txtGSTType.TextBox1.Text = "Transaction Credit Through Tran-2" Then
                udtGstPayment.PayMentID = 10
                udtGstPayment.PayMentType = 10
                udtGstPayment.TaxCGST = CGSTAmt
                udtGstPayment.TaxSGST = SGSTAmt
                udtGstPayment.TaxIGST = IGSTAmt
                'Only Positive Values
                If CGSTAmt < 0 Then udtGstPayment.TaxCGST = CGSTAmt * (-1)
                If SGSTAmt < 0 Then udtGstPayment.TaxSGST = SGSTAmt * (-1)
                If IGSTAmt < 0 Then udtGstPayment.TaxIGST = IGSTAmt * (-1)
            End If
            ' The totals add all five components after the sign rules, so they carry the same
            ' sign. For example, CGST -500, SGST -500 and IGST 0, with Cess and Acess reset to 0,
            ' give a TotalTax of -1000.
            udtGstPayment.TotalTax = udtGstPayment.TaxCGST + udtGstPayment.TaxSGST + udtGstPayment.TaxIGST + udtGstPayment.TaxCess + udtGstPayment.TaxAcess
            udtGstPayment.TotalInt = udtGstPayment.IntCGST + udtGstPayment.IntSGST + udtGstPayment.IntIGST + udtGstPayment.IntCess + udtGstPayment.IntAcess
            udtGstPayment.TotalPen = udtGstPayment.PenlCGST + udtGstPayment.PenlSGST + udtGstPayment.PenlIGST + udtGstPayment.PenlCess + udtGstPayment.PenlAcess
            udtGstPayment.TotalLatefee = udtGstPayment.LateFCGST + udtGstPayment.LateFSGST + udtGstPayment.LateFIGST + udtGstPayment.LateFCess + udtGstPayment.LateFAcess
            ' A successful Save closes without setting YesNoClick, and the filled record stays in
            ' udtGstPayment for the caller.
            Me.Close()
        End If
    End Sub

    Private Sub txtGSTType_Load(sender As Object, e As EventArgs) Handles txtGSTType.Load

    End Sub

    Private Sub txtGSTType_Text_Change(sender As Object, e As EventArgs) Handles txtGSTType.Text_Change
        P_Changed = True
    End Sub

    Private Sub txtGSTType_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGSTType.Text_KeyDown
        ' Enter applies the kind again only when the text has changed since the last Enter. The
        ' flag is cleared first, so repeated Enter presses leave the chosen input adjustment
        ' alone.
        If e.KeyCode = Keys.Enter And P_Changed = True Then
            P_Changed = False
            ' While the drop list is open, its highlighted entry is used; otherwise the text in
            ' the box is used.
            If txtGSTType.ListBox1.Visible = True Then
                SetControls(txtGSTType.ListBox1.Text)
            Else
                SetControls(txtGSTType.TextBox1.Text)
            End If

        End If
    End Sub

    Private Sub Label12_Click(sender As Object, e As EventArgs) Handles Label12.Click
        ' Clicking Label12 behaves exactly like Quit.
        YesNoClick = 0

        Me.Close()
    End Sub
    ' Esc quits and F2 saves, as the bottom line says.
    Private Sub FrmGSTAdjustment_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then cmdQuit_Click(sender, e)
        If e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub

    ' The adjustment kinds Save knows, in the order of their PayMentID.
    Private Sub FrmGSTAdjustment_Load(ByVal sender As Object, ByVal e As EventArgs)
        txtGSTType.ListBox1.Items.Clear()
        txtGSTType.ListBox1.Items.AddRange(New Object() {"Cross Adjustment (IGST<->CGST/SGST)", "Input/Output Adjustment (Same Tax)", "RCM to Regular Adjustment", _
            "ITC Reversal/Ineligible ITC", "ITC Reclaim", "TDS to Output Adjustment", "TCS to Output Adjustment", "Transaction Credit Through Tran-1", _
            "Transaction Credit Through Tran-2", "Input to be Claimed in Next Period", "Input Claimed for Previous Period"})
        ' This runs once on load with the current text, so the ITC controls start hidden unless
        ' the box already holds an ITC kind.
        SetControls(txtGSTType.TextBox1.Text)
    End Sub

    ' Only the two ITC kinds take an input adjustment type (with the choices Save maps to I1), a
    ' description and typed amounts; the other kinds use the amounts the caller passes in.
    Private Sub SetControls(ByVal P_Type As String)
        Dim ITC As Boolean = (P_Type = "ITC Reversal/Ineligible ITC" Or P_Type = "ITC Reclaim")
        ' The picker's list and text are rebuilt on every call, so a choice made for one ITC kind
        ' never carries over to the other or to a non-ITC kind.
        txtInputAdj.ListBox1.Items.Clear()
        If P_Type = "ITC Reversal/Ineligible ITC" Then
            txtInputAdj.ListBox1.Items.AddRange(New Object() {"Rule 37(2)", "Rule 42(1)(m)", "Rule 42(2)(a)", "Rule 42(2)(b)", "Rule 43(1)(h)", "Rule 17(5)", "Any Other"})
        ElseIf P_Type = "ITC Reclaim" Then
            txtInputAdj.ListBox1.Items.AddRange(New Object() {"ITC Received from ISD", "Any Other"})
        End If
        txtInputAdj.TextBox1.Text = ""
        ' This visibility also drives Save's validation, which demands an input adjustment only
        ' while txtInputAdj is visible.
        txtInputAdj.Visible = ITC
        Label10.Visible = ITC
        GroupBox1.Visible = ITC
    End Sub
End Class
