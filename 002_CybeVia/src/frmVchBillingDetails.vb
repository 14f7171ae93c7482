' Collects a voucher party's billing and GST details (party name, four address lines, state,
' mobile, e-mail, PAN, GSTIN, Aadhaar, dealer type and report basis) and copies them into the
' shared udtVchGSTReportDetail structure when OK or F2 is pressed. Leaving the GSTIN box runs a
' chain of format checks. Each check that fails asks a Yes/No question through the shared
' frmMsgYesNo dialog and the global YesNoClick, which is reset to 0 first so that only a non-zero
' answer counts as Yes. Answering Yes downgrades the dealer type to "Un-Registered". The validate
' button looks the GSTIN up with SearchGSTIN, confirms through frmGSTValidate, and fills state,
' address lines and PAN from the returned JSON.
Imports Chilkat_v9_5_0

Partial Public Class frmVchBillingDetails
    Public EnableGstReportBasis, SpecifyKeyFeild As Integer
    Public HideGstReportBasis As Boolean

    ''' <summary>
    ''' The form's KeyDown and Load and several custom-control events are attached here rather than
    ''' with Handles clauses; frmVchBillingDetails_KeyDown, attached this way, supplies the Escape
    ''' and F2 shortcuts.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.KeyDown, AddressOf frmVchBillingDetails_KeyDown
        AddHandler Me.Load, AddressOf frmVchBillingDetails_Load
        AddHandler txtPartyName.Text_KeyDown, AddressOf txtPartyName_Text_KeyDown
        AddHandler txtState.Validated, AddressOf txtState_Validated
        AddHandler txtSearchBy.Text_KeyDown, AddressOf txtSearchBy_Text_KeyDown
    End Sub

    Private Sub frmVchBillingDetails_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub

    ''' <summary>
    ''' Saves the entered details into udtVchGSTReportDetail and closes; nothing is written unless
    ''' this method reaches its end, so closing by Escape or lblClose leaves the structure as it
    ''' was.
    ''' </summary>
    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        ' For a dealer type other than "Un-Registered", a GSTIN that is not exactly 15 characters
        ' triggers a prompt: No leaves the form open with nothing saved, while Yes switches the
        ' dealer to "Un-Registered" and saving continues, so TypeDealer is stored as 0. Example:
        ' "Registered" with a 14-character GSTIN prompts, and Yes saves TypeDealer 0.
        If txtDealer.TextBox1.Text <> "Un-Registered" And Len(txtGSTIN.TextBox1.Text) <> 15 Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.cmdOk.Text = "Yes"
            frmMsgYesNo.cmdCancel.Text = "No"
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.lblTitle.Text = "Warning !"
            frmMsgYesNo.lblMsg.Text = "GSTTIN/UIN should be of 15 digits. Would you like to Continue ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then Exit Sub
            txtDealer.TextBox1.Text = "Un-Registered"
        End If

        ' The list index is taken first and then overridden by the displayed text, so the two
        ' known captions always map to fixed codes ("As Per Party Master" gives 1,
        ' "Billing/Shipping Details" gives 0); any other text keeps the selected index.
        udtVchGSTReportDetail.GSTReportBasis = txtGSTBasis.ListBox1.SelectedIndex
        If txtGSTBasis.TextBox1.Text = "As Per Party Master" Then
            udtVchGSTReportDetail.GSTReportBasis = 1
        ElseIf txtGSTBasis.TextBox1.Text = "Billing/Shipping Details" Then
            udtVchGSTReportDetail.GSTReportBasis = 0
        End If

        ' Same pattern as the report basis: the text decides the code (Un-Registered 0, Registered
        ' 1, Composition 2, UIN Holder 3), and the index is kept only when the text matches none
        ' of them. The hidden txtDealer is still read when the basis is "As Per Party Master".
        udtVchGSTReportDetail.TypeDealer = txtDealer.ListBox1.SelectedIndex
        If txtDealer.TextBox1.Text = "Un-Registered" Then
            udtVchGSTReportDetail.TypeDealer = 0
        End If
        If txtDealer.TextBox1.Text = "Registered" Then
            udtVchGSTReportDetail.TypeDealer = 1
        End If
        If txtDealer.TextBox1.Text = "Composition" Then
            udtVchGSTReportDetail.TypeDealer = 2
        End If
        If txtDealer.TextBox1.Text = "UIN Holder" Then
            udtVchGSTReportDetail.TypeDealer = 3
        End If

        ' Mid with start 1 keeps at most the given number of leading characters; shorter or empty
        ' text passes through unchanged. Limits are 100 for name and address lines, 20 for mobile,
        ' PAN and GSTIN, 50 for e-mail and 25 for Aadhaar.
        udtVchGSTReportDetail.PartyName = Mid(txtPartyName.TextBox1.Text, 1, 100)

        udtVchGSTReportDetail.Add1 = Mid(txtAdd1.TextBox1.Text, 1, 100)
        udtVchGSTReportDetail.Add2 = Mid(txtAdd2.TextBox1.Text, 1, 100)
        udtVchGSTReportDetail.Add3 = Mid(txtAdd3.TextBox1.Text, 1, 100)
        udtVchGSTReportDetail.Add4 = Mid(txtAdd4.TextBox1.Text, 1, 100)

        ' StateName receives the value MasterName2Code returns for the typed state name, not the
        ' typed text itself.
        udtVchGSTReportDetail.StateName = C_MS.MasterName2Code(txtState.TextBox1.Text, 56, 0)
        udtVchGSTReportDetail.MobileNo = Mid(txtMob1.TextBox1.Text, 1, 20)
        udtVchGSTReportDetail.EmailName = Mid(txtEMail.TextBox1.Text, 1, 50)

        udtVchGSTReportDetail.ITPan = Mid(txtPan.TextBox1.Text, 1, 20)
        udtVchGSTReportDetail.GSTTin = Mid(txtGSTIN.TextBox1.Text, 1, 20)
        udtVchGSTReportDetail.AadharNo = Mid(txtAadhaar.TextBox1.Text, 1, 25)
        Me.Close()
    End Sub

    Private Sub txtGSTBasis_Load(sender As Object, e As EventArgs) Handles txtGSTBasis.Load

    End Sub

    ''' <summary>
    ''' When the basis is "As Per Party Master", the dealer type box is hidden and its label
    ''' disabled; any other caption shows them again.
    ''' </summary>
    Private Sub txtGSTBasis_Text_Change(sender As Object, e As EventArgs) Handles txtGSTBasis.Text_Change
        If txtGSTBasis.TextBox1.Text = "As Per Party Master" Then
            lblTypeDealer.Enabled = False
            txtDealer.Visible = False
        Else
            lblTypeDealer.Enabled = True
            txtDealer.Visible = True
        End If
    End Sub

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub txtState_Load(sender As Object, e As EventArgs) Handles txtState.Load

    End Sub

    Private Sub txtState_Text_Change(sender As Object, e As EventArgs) Handles txtState.Text_Change


    End Sub

    Private Sub txtGSTIN_Load(sender As Object, e As EventArgs) Handles txtGSTIN.Load

    End Sub

    ''' <summary>
    ''' Checks the GSTIN piece by piece and stops at the first failed check. Each failure offers No,
    ''' which refocuses the GSTIN box, or Yes, which sets the dealer to "Un-Registered"; that Yes
    ''' also stops cmdOk_Click from repeating the 15-character prompt.
    ''' </summary>
    Private Sub txtGSTIN_Validated(sender As Object, e As EventArgs) Handles txtGSTIN.Validated
        Dim chrTest As Char
        Dim blnTest As Boolean
        Dim iTest As Integer

        ' The global refreshTest gates the whole validation; when it is False, leaving the box
        ' does no checking at all.
        If refreshTest = False Then Exit Sub
        If txtDealer.TextBox1.Text <> "Un-Registered" And Len(txtGSTIN.TextBox1.Text) <> 15 Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.cmdOk.Text = "Yes"
            frmMsgYesNo.cmdCancel.Text = "No"
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.lblTitle.Text = "Warning !"
            frmMsgYesNo.lblMsg.Text = "GSTTIN/UIN should be of 15 digits. Would you like to Continue ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then txtGSTIN.Focus() : Exit Sub

            txtDealer.TextBox1.Text = "Un-Registered"
            Exit Sub
        End If
        If Len(txtState.TextBox1.Text) = 0 Then Exit Sub
        If txtDealer.TextBox1.Text = "Un-Registered" Then Exit Sub
        If txtDealer.TextBox1.Text <> "Un-Registered" Then
            If Len(txtGSTIN.TextBox1.Text) > 0 Then
                ' The first two characters go through Val and are compared numerically with the
                ' state code from the master. Example: a code of 27 matches a GSTIN starting "27".
                ' The message uses Format "00" so that a code of 7 is shown as "07".
                If MasterStuctures.MasterState2StateCode(DatabaseFullPath, txtState.TextBox1.Text, 56) <> Val(txtGSTIN.TextBox1.Text.Substring(0, 2)) Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Warning !"
                    frmMsgYesNo.lblMsg.Text = "GSTIN should start with ' " & Format(MasterStuctures.MasterState2StateCode(DatabaseFullPath, txtState.TextBox1.Text, 56), "00") & " ' as Party belongs to " & txtState.TextBox1.Text & ". Would you like to Continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Then txtGSTIN.Focus() : Exit Sub

                    txtDealer.TextBox1.Text = "Un-Registered"
                    Exit Sub
                End If
            End If
        End If
        If Len(txtGSTIN.TextBox1.Text) < 7 Then Exit Sub

        ' blnTest starts True and any digit among characters 3–7 (indices 2 to 6) clears it.
        ' Example: "27ABCDE1234F1Z5" has "ABCDE" there and passes.
        blnTest = True
        For iTest = 0 To Len(txtGSTIN.TextBox1.Text.Substring(2, 5)) - 1
            chrTest = txtGSTIN.TextBox1.Text.Substring(2, 5).Chars(iTest)
            If IsNumeric(chrTest) = True Then
                blnTest = False
            End If
        Next
        If blnTest = False Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Warning !"
            frmMsgYesNo.lblMsg.Text = "3rd to 7th characters should be alphabetic in GSTIN. Would you like to Continue ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then txtGSTIN.Focus() : Exit Sub

            txtDealer.TextBox1.Text = "Un-Registered"
            Exit Sub
        End If

        If Len(txtGSTIN.TextBox1.Text) < 11 Then Exit Sub
        ' Here the rule is reversed: every one of characters 8–11 (indices 7 to 10) must be
        ' numeric. "1234" in the example passes, while "12A4" fails.
        blnTest = True
        For iTest = 0 To Len(txtGSTIN.TextBox1.Text.Substring(7, 4)) - 1
            chrTest = txtGSTIN.TextBox1.Text.Substring(7, 4).Chars(iTest)
            If IsNumeric(chrTest) = False Then
                blnTest = False
            End If
        Next
        If blnTest = False Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Warning !"
            frmMsgYesNo.lblMsg.Text = "8th to 11th characters should be Numberic in GSTIN. Would you like to Continue ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then txtGSTIN.Focus() : Exit Sub

            txtDealer.TextBox1.Text = "Un-Registered"
            Exit Sub
        End If

        If Len(txtGSTIN.TextBox1.Text) < 12 Then Exit Sub
        ' Character 12 (index 11) must not be numeric, as with "F" in the example.
        blnTest = True
        For iTest = 0 To Len(txtGSTIN.TextBox1.Text.Substring(11, 1)) - 1
            chrTest = txtGSTIN.TextBox1.Text.Substring(11, 1).Chars(iTest)
            If IsNumeric(chrTest) = True Then
                blnTest = False
            End If
        Next
        If blnTest = False Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Warning !"
            frmMsgYesNo.lblMsg.Text = "12th characters should be Alphabet in GSTIN. Would you like to Continue ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then txtGSTIN.Focus() : Exit Sub

            txtDealer.TextBox1.Text = "Un-Registered"
            Exit Sub
        End If
        If Len(txtGSTIN.TextBox1.Text) < 14 Then Exit Sub
        ' Character 14 (index 13) must be exactly an upper-case "Z"; the comparison is
        ' case-sensitive. Characters 13 and 15 are not checked.
        If txtGSTIN.TextBox1.Text.Substring(13, 1) <> "Z" Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Warning !"
            frmMsgYesNo.lblMsg.Text = "14th characters should be 'Z'in GSTIN. Would you like to Continue ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Close()
            If YesNoClick = 0 Then txtGSTIN.Focus() : Exit Sub
            txtDealer.TextBox1.Text = "Un-Registered"
            Exit Sub
        Else

        End If
    End Sub

    Private Sub txtPartyName_Load(sender As Object, e As EventArgs) Handles txtPartyName.Load

    End Sub

    Private Sub txtPartyName_Text_Change(sender As Object, e As EventArgs) Handles txtPartyName.Text_Change

    End Sub

    Private Sub txtMob1_Load(sender As Object, e As EventArgs) Handles txtMob1.Load

    End Sub

    Private Sub txtMob1_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMob1.Text_KeyDown

    End Sub

    Private Sub txtEMail_Load(sender As Object, e As EventArgs) Handles txtEMail.Load

    End Sub

    Private Sub txtEMail_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEMail.Text_KeyDown

    End Sub

    Private Sub txtSearchBy_Load(sender As Object, e As EventArgs) Handles txtSearchBy.Load

    End Sub

    ''' <summary>
    ''' Looks up the typed GSTIN with SearchGSTIN, and a blank or whitespace-only result is treated
    ''' as invalid. Otherwise frmGSTValidate is shown, and the form is filled from the result only
    ''' when YesNoClick is 1 after that dialog closes.
    ''' </summary>
    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles cmdGSTValidate.Click
        Dim gstResult As String = SearchGSTIN(txtGSTIN.TextBox1.Text)
        If Len(Trim(gstResult)) > 0 Then


            frmGSTValidate.gstno = txtGSTIN.TextBox1.Text
            frmGSTValidate.CompMast = "Update In Master"
            frmGSTValidate.ShowDialog()
            frmGSTValidate.Dispose()


            If YesNoClick = 1 Then

                Dim jsonObj As New ChilkatJsonObject
                ' The JSON is parsed from the SearchGSTIN result obtained above.
                jsonObj.Load(gstResult)
                ' The GSTIN text is replaced only when the response carries a non-blank gstin. The
                ' state box always takes pradr.addr.stcd, even if that is empty.
                If Len(Trim(jsonObj.StringOf("gstin"))) > 0 Then txtGSTIN.TextBox1.Text = jsonObj.StringOf("gstin")
                txtState.TextBox1.Text = jsonObj.StringOf("pradr.addr.stcd")

                ' Packs the address parts bno, flno, bnm, st and loc, in that order, into up to
                ' four lines. Each part goes into the first line whose trimmed length plus the
                ' part's length is under 40, joined with ", " when that line already has text. A
                ' part that fits no line is dropped, and a later part can land in an earlier line
                ' than one before it.
                Dim found As String = ""
                Dim found1 As String = ""
                Dim found2 As String = ""
                Dim found3 As String = ""

                If Len(Trim(found + jsonObj.StringOf("pradr.addr.bno"))) < 40 Then
                    found += jsonObj.StringOf("pradr.addr.bno")
                ElseIf Len(Trim(found1 + jsonObj.StringOf("pradr.addr.bno"))) < 40 Then
                    found1 += jsonObj.StringOf("pradr.addr.bno")
                ElseIf Len(Trim(found2 + jsonObj.StringOf("pradr.addr.bno"))) < 40 Then
                    found2 += jsonObj.StringOf("pradr.addr.bno")
                ElseIf Len(Trim(found3 + jsonObj.StringOf("pradr.addr.bno"))) < 40 Then
                    found3 += jsonObj.StringOf("pradr.addr.bno")
                End If

                ' Worked example: bno "12" and flno "2nd Floor" give "12, 2nd Floor". With bnm
                ' "Sunrise Towers" the line becomes 29 characters. st "Station Road" makes
                ' 29+12=41, so it goes to found1. loc "Andheri" makes 29+7=36, so it returns to
                ' found, giving "12, 2nd Floor, Sunrise Towers, Andheri".
                If Len(Trim(found + jsonObj.StringOf("pradr.addr.flno"))) < 40 Then
                    If Len(found) > 0 Then found = found + ", " + jsonObj.StringOf("pradr.addr.flno")
                    If Len(found) = 0 Then found += jsonObj.StringOf("pradr.addr.flno")
                ElseIf Len(Trim(found1 + jsonObj.StringOf("pradr.addr.flno"))) < 40 Then
                    If Len(found1) > 0 Then found1 = found1 + ", " + jsonObj.StringOf("pradr.addr.flno")
                    If Len(found1) = 0 Then found1 += jsonObj.StringOf("pradr.addr.flno")
                ElseIf Len(Trim(found2 + jsonObj.StringOf("pradr.addr.flno"))) < 40 Then
                    If Len(found2) > 0 Then found2 = found2 + ", " + jsonObj.StringOf("pradr.addr.flno")
                    If Len(found2) = 0 Then found2 += jsonObj.StringOf("pradr.addr.flno")
                ElseIf Len(Trim(found3 + jsonObj.StringOf("pradr.addr.flno"))) < 40 Then
                    If Len(found3) > 0 Then found3 = found3 + ", " + jsonObj.StringOf("pradr.addr.flno")
                    If Len(found3) = 0 Then found3 += jsonObj.StringOf("pradr.addr.flno")
                End If

                If Len(Trim(found + jsonObj.StringOf("pradr.addr.bnm"))) < 40 Then
                    If Len(found) > 0 Then found = found + ", " + jsonObj.StringOf("pradr.addr.bnm")
                    If Len(found) = 0 Then found += jsonObj.StringOf("pradr.addr.bnm")
                ElseIf Len(Trim(found1 + jsonObj.StringOf("pradr.addr.bnm"))) < 40 Then
                    If Len(found1) > 0 Then found1 = found1 + ", " + jsonObj.StringOf("pradr.addr.bnm")
                    If Len(found1) = 0 Then found1 += jsonObj.StringOf("pradr.addr.bnm")
                ElseIf Len(Trim(found2 + jsonObj.StringOf("pradr.addr.bnm"))) < 40 Then
                    If Len(found2) > 0 Then found2 = found2 + ", " + jsonObj.StringOf("pradr.addr.bnm")
                    If Len(found2) = 0 Then found2 += jsonObj.StringOf("pradr.addr.bnm")
                ElseIf Len(Trim(found3 + jsonObj.StringOf("pradr.addr.bnm"))) < 40 Then
                    If Len(found3) > 0 Then found3 = found3 + ", " + jsonObj.StringOf("pradr.addr.bnm")
                    If Len(found3) = 0 Then found3 += jsonObj.StringOf("pradr.addr.bnm")
                End If

                If Len(Trim(found + jsonObj.StringOf("pradr.addr.st"))) < 40 Then
                    If Len(found) > 0 Then found = found + ", " + jsonObj.StringOf("pradr.addr.st")
                    If Len(found) = 0 Then found += jsonObj.StringOf("pradr.addr.st")
                ElseIf Len(Trim(found1 + jsonObj.StringOf("pradr.addr.st"))) < 40 Then
                    If Len(found1) > 0 Then found1 = found1 + ", " + jsonObj.StringOf("pradr.addr.st")
                    If Len(found1) = 0 Then found1 += jsonObj.StringOf("pradr.addr.st")
                ElseIf Len(Trim(found2 + jsonObj.StringOf("pradr.addr.st"))) < 40 Then
                    If Len(found2) > 0 Then found2 = found2 + ", " + jsonObj.StringOf("pradr.addr.st")
                    If Len(found2) = 0 Then found2 += jsonObj.StringOf("pradr.addr.st")
                ElseIf Len(Trim(found3 + jsonObj.StringOf("pradr.addr.st"))) < 40 Then
                    If Len(found3) > 0 Then found3 = found3 + ", " + jsonObj.StringOf("pradr.addr.st")
                    If Len(found3) = 0 Then found3 += jsonObj.StringOf("pradr.addr.st")
                End If

                If Len(Trim(found + jsonObj.StringOf("pradr.addr.loc"))) < 40 Then
                    If Len(found) > 0 Then found = found + ", " + jsonObj.StringOf("pradr.addr.loc")
                    If Len(found) = 0 Then found += jsonObj.StringOf("pradr.addr.loc")
                ElseIf Len(Trim(found1 + jsonObj.StringOf("pradr.addr.loc"))) < 40 Then
                    If Len(found1) > 0 Then found1 = found1 + ", " + jsonObj.StringOf("pradr.addr.loc")
                    If Len(found1) = 0 Then found1 += jsonObj.StringOf("pradr.addr.loc")
                ElseIf Len(Trim(found2 + jsonObj.StringOf("pradr.addr.loc"))) < 40 Then
                    If Len(found2) > 0 Then found2 = found2 + ", " + jsonObj.StringOf("pradr.addr.loc")
                    If Len(found2) = 0 Then found2 += jsonObj.StringOf("pradr.addr.loc")
                ElseIf Len(Trim(found3 + jsonObj.StringOf("pradr.addr.loc"))) < 40 Then
                    If Len(found3) > 0 Then found3 = found3 + ", " + jsonObj.StringOf("pradr.addr.loc")
                    If Len(found3) = 0 Then found3 += jsonObj.StringOf("pradr.addr.loc")
                End If

                ' State and PIN code, as "stcd, pncd", go into the first line that is still blank.
                ' In the example above that is found2; if all four lines are filled, they are left
                ' out.
                If Len(Trim(found)) = 0 Then
                    found = jsonObj.StringOf("pradr.addr.stcd") + ", " + jsonObj.StringOf("pradr.addr.pncd")
                ElseIf Len(Trim(found1)) = 0 Then
                    found1 = jsonObj.StringOf("pradr.addr.stcd") + ", " + jsonObj.StringOf("pradr.addr.pncd")
                ElseIf Len(Trim(found2)) = 0 Then
                    found2 = jsonObj.StringOf("pradr.addr.stcd") + ", " + jsonObj.StringOf("pradr.addr.pncd")
                ElseIf Len(Trim(found3)) = 0 Then
                    found3 = jsonObj.StringOf("pradr.addr.stcd") + ", " + jsonObj.StringOf("pradr.addr.pncd")
                End If

                txtAdd1.TextBox1.Text = found
                txtAdd2.TextBox1.Text = found1
                txtAdd3.TextBox1.Text = found2
                txtAdd4.TextBox1.Text = found3


                ' PAN is taken as GSTIN characters 3–12, so "27ABCDE1234F1Z5" gives "ABCDE1234F".
                txtPan.TextBox1.Text = txtGSTIN.TextBox1.Text.Substring(2, 10)

            End If
        Else
            ' A blank lookup result shows the "Invalid GSTIN / UID." message and leaves every
            ' field unchanged.
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "GST Validate !!"

            frmMsgOk.lblMsg.Text = "Invalid GSTIN / UID."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

    End Sub
    ' Escape closes without saving; F2 saves as the OK button does.
    Private Sub frmVchBillingDetails_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' F2 runs the full cmdOk_Click path, including the 15-character prompt. The key event
        ' arguments are passed through and are not read there.
        If e.KeyCode = Keys.F2 Then cmdOk_Click(sender, e)
    End Sub
End Class
