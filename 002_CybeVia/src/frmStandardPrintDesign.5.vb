' Turns the print design choices on this form into printer markup and keeps the form's controls
' consistent while they are being edited. GetTextSize and GetTextFontSize both branch on
' txtLandScape: the text "N" selects one table of values and anything else selects the other. The
' font style pair wraps text in matching on and off codes. Most handlers read a "Y" flag in a
' KPTextBox's TextBox1.Text and show, hide or enable the controls that belong to it, so the
' control text itself is the state they share. Saving goes through a yes/no dialog first, and only
' then calls SaveConfigPrint and closes the form.
Imports System.Data.OleDb
Imports System.io.Ports

Partial Public Class frmStandardPrintDesign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up a number for a font size from one of two tables, chosen by txtLandScape. P_Size is
    ''' a string but is compared numerically with each Case, so "10" matches Case 10 and gives 94
    ''' when txtLandScape is "N", or 128 otherwise. Sizes outside 7 to 24, and 25 itself, leave
    ''' W_FontSize at its default and return 0. Text that is not numeric cannot be converted for the
    ''' comparison and raises an InvalidCastException.
    ''' </summary>
    Private Function GetTextSize(ByVal P_Size As String) As Integer
        Dim W_FontSize As Integer
        If txtLandScape.TextBox1.Text = "N" Then
            Select Case P_Size
                Case 7
                    W_FontSize = 136
                Case 8
                    W_FontSize = 120
                Case 9
                    W_FontSize = 111
                Case 10
                    W_FontSize = 94
                Case 11
                    W_FontSize = 86
                Case 12
                    W_FontSize = 82
                Case 13
                    W_FontSize = 77
                Case 14
                    W_FontSize = 67
                Case 15
                    W_FontSize = 64
                Case 16
                    W_FontSize = 62
                Case 17
                    W_FontSize = 55
                Case 18
                    W_FontSize = 53
                Case 19
                    W_FontSize = 51
                Case 20
                    W_FontSize = 49
                Case 21
                    W_FontSize = 47
                Case 22
                    W_FontSize = 44
                Case 23
                    W_FontSize = 42
                Case 24
                    W_FontSize = 41
                Case 25
                    W_FontSize = 0
            End Select
        Else
            ' Covers the same sizes as the branch above but with larger values at each step; for
            ' example, 7 gives 182 here against 136 there.
            Select Case P_Size
                Case 7
                    W_FontSize = 182
                Case 8
                    W_FontSize = 158
                Case 9
                    W_FontSize = 144
                Case 10
                    W_FontSize = 128
                Case 11
                    W_FontSize = 112
                Case 12
                    W_FontSize = 106
                Case 13
                    W_FontSize = 101
                Case 14
                    W_FontSize = 88
                Case 15
                    W_FontSize = 85
                Case 16
                    W_FontSize = 82
                Case 17
                    W_FontSize = 72
                Case 18
                    W_FontSize = 70
                Case 19
                    W_FontSize = 67
                Case 20
                    W_FontSize = 63
                Case 21
                    W_FontSize = 61
                Case 22
                    W_FontSize = 58
                Case 23
                    W_FontSize = 55
                Case 24
                    W_FontSize = 53
                Case 25
                    W_FontSize = 0
            End Select
        End If
        Return W_FontSize
    End Function

    ''' <summary>
    ''' Returns, through its ByRef arguments, the Tahoma markup, the numeric size and the space left
    ''' over for the first width bracket the text fits. The brackets end at 80, 96, 136 and 158, and
    ''' smaller widths get larger fonts. With txtLandScape "N", a width of 90 gives
    ''' "{FONT_ON,Tahoma,10}", size 10 and space 91 - 90 = 1. A width above 158 matches no branch,
    ''' so all three ByRef values keep whatever the caller passed in.
    ''' </summary>
    Private Sub GetTextFontSize(ByVal P_TextWidth As Integer, ByRef P_FontString As String, ByRef P_SpaceInItem As Integer, ByRef W_FontSize As Integer)

        If txtLandScape.TextBox1.Text = "N" Then
            If P_TextWidth <= 80 Then
                P_FontString = "{FONT_ON,Tahoma,12}"
                P_SpaceInItem = 80 - P_TextWidth
                W_FontSize = 12
            ElseIf P_TextWidth <= 96 Then
                P_FontString = "{FONT_ON,Tahoma,10}"
                P_SpaceInItem = 91 - P_TextWidth
                W_FontSize = 10
            ElseIf P_TextWidth <= 136 Then
                P_FontString = "{FONT_ON,Tahoma,7}"
                P_SpaceInItem = 133 - P_TextWidth
                W_FontSize = 7
            ElseIf P_TextWidth <= 158 Then
                P_FontString = "{FONT_ON,Tahoma,7}"
                P_SpaceInItem = 158 - P_TextWidth
                W_FontSize = 7
            End If
        Else
            ' These brackets give larger fonts for the same widths. A width of 120 gives Tahoma 9
            ' and space 136 - 120 = 16, where the branch above gives Tahoma 7 and 133 - 120 = 13.
            If P_TextWidth <= 80 Then
                P_FontString = "{FONT_ON,Tahoma,16}"
                P_SpaceInItem = 80 - P_TextWidth
                W_FontSize = 16
            ElseIf P_TextWidth <= 96 Then
                P_FontString = "{FONT_ON,Tahoma,13}"
                P_SpaceInItem = 96 - P_TextWidth
                W_FontSize = 13
            ElseIf P_TextWidth <= 136 Then
                P_FontString = "{FONT_ON,Tahoma,9}"
                P_SpaceInItem = 136 - P_TextWidth
                W_FontSize = 9
            ElseIf P_TextWidth <= 158 Then
                P_FontString = "{FONT_ON,Tahoma,7}"
                P_SpaceInItem = 158 - P_TextWidth
                W_FontSize = 7
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the opening markup for a style name. Only the exact, case-sensitive strings "Bold",
    ''' "Itelic" and "Bold Italic" produce codes; any other value, Nothing included, gives an empty
    ''' string.
    ''' </summary>
    Private Function OnFontSyle(ByVal P_Style As String) As String
        Select Case P_Style
            Case "Bold"
                Return "{BOLD_ON}"
            Case "Itelic"
                Return "{ITALIC_ON}"
            Case "Bold Italic"
                Return "{BOLD_ON}{ITALIC_ON}"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Mirrors OnFontSyle with the same three keys, so text placed between OnFontSyle(s) and
    ''' OFFFontSyle(s) has every opened code closed, and an unknown style adds nothing on either
    ''' side.
    ''' </summary>
    Private Function OFFFontSyle(ByVal P_Style As String) As String
        Select Case P_Style
            Case "Bold"
                Return "{BOLD_OFF}"
            Case "Itelic"
                Return "{ITALIC_OFF}"
            Case "Bold Italic"
                Return "{BOLD_OFF}{ITALIC_OFF}"
            Case Else
                Return ""
        End Select
    End Function


    ''' <summary>
    ''' Button8 and Button1 both step to the next tab; Button3 and Button4 step to the previous one.
    ''' SelectTab raises an ArgumentOutOfRangeException for an index below 0 or past the last tab.
    ''' </summary>
    Private Sub Button8_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
    End Sub

    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
    End Sub

    Private Sub Button4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Routes through cmdSave_Click, so this button asks the same confirmation question before
        ' saving.
        cmdSave_Click(sender, e)
    End Sub

    Private Sub EnableTopCenter_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnableTopCenter.Text_Change
        ' Only the exact text "Y" shows the heading choice; any other text, including empty, hides
        ' it.
        If EnableTopCenter.TextBox1.Text = "Y" Then
            txtTopCenterHeading.Visible = True
        Else
            txtTopCenterHeading.Visible = False
        End If
    End Sub

    Private Sub txtTopCenterHeading_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTopCenterHeading.Text_Change
        ' Hiding the fixed text box also clears it, so text typed earlier does not linger in the
        ' box once another heading type is chosen.
        If txtTopCenterHeading.TextBox1.Text = "Fixed Text" Then
            txtFixedTax.Visible = True
        Else
            txtFixedTax.Visible = False
            txtFixedTax.TextBox1.Text = ""
        End If
    End Sub

    Private Sub KpTextBox9_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableAdd1.Text_Change
        ' Each of these enable flags shows or hides its text box together with that line's font
        ' style button, so a hidden line never offers a style button.
        If txtEnableAdd1.TextBox1.Text = "Y" Then
            txtAdd1.Visible = True
            cmdFontStyle3.Visible = True
        Else
            txtAdd1.Visible = False
            cmdFontStyle3.Visible = False
        End If
    End Sub

    Private Sub KpTextBox10_Text_Change1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableAdd2.Text_Change
        If txtEnableAdd2.TextBox1.Text = "Y" Then
            txtAdd2.Visible = True
            cmdFontStyle4.Visible = True
        Else
            txtAdd2.Visible = False
            cmdFontStyle4.Visible = False
        End If
    End Sub

    Private Sub KpTextBox11_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableMobile.Text_Change
        If txtEnableMobile.TextBox1.Text = "Y" Then
            txtMobile.Visible = True
            cmdFontStyle5.Visible = True
        Else
            txtMobile.Visible = False
            cmdFontStyle5.Visible = False
        End If
    End Sub

    Private Sub KpTextBox12_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableStaturary.Text_Change
        If txtEnableStaturary.TextBox1.Text = "Y" Then
            txtStaturaryDetails.Visible = True
            cmdFontStyle6.Visible = True
        Else
            txtStaturaryDetails.Visible = False
            cmdFontStyle6.Visible = False
        End If
    End Sub

    Private Sub KpTextBox13_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableDesc1.Text_Change
        If txtEnableDesc1.TextBox1.Text = "Y" Then
            txtCompanyDes1.Visible = True
            cmdFontStyle7.Visible = True
        Else
            txtCompanyDes1.Visible = False
            cmdFontStyle7.Visible = False

        End If
    End Sub

    Private Sub KpTextBox14_Text_Change1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableDesc2.Text_Change
        If txtEnableDesc2.TextBox1.Text = "Y" Then
            txtCompanyDes2.Visible = True
            cmdFontStyle8.Visible = True
        Else
            txtCompanyDes2.Visible = False
            cmdFontStyle8.Visible = False

        End If
    End Sub

    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        UpdateDefaultFont()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Moves focus to the first field of the tab just shown. On the second tab the field
        ' depends on RadioButton1, and a tab index above 2 leaves focus where it was.
        If TabControl1.SelectedIndex = 0 Then
            EnableTopLeft.Focus()
        ElseIf TabControl1.SelectedIndex = 1 Then
            If Not RadioButton1.Checked Then
                txtSrno.Focus()
            Else
                txtItmAddFld.Focus()
            End If
        ElseIf TabControl1.SelectedIndex = 2 Then
            CheckBoxDeclartion.Focus()
        End If
    End Sub

    Private Sub CmdDefFooter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDefFooter.Click
        ' Overwrites the first five term lines and both signatory lines; txtFooterTerms6 and the
        ' declaration and bank lines keep their text. The boxes are filled even while their
        ' section is switched off, because this handler does not touch the Enabled state set by
        ' CheckBoxDeclartion_Text_Change.
        txtFooterTerms1.TextBox1.Text = "E.& O.E."
        txtFooterTerms2.TextBox1.Text = "1. Goods once sold will not be taken back."
        txtFooterTerms3.TextBox1.Text = "2. Interest 18% p.a. will be charged if the payment"
        txtFooterTerms4.TextBox1.Text = "is not made with in the stipulated time."
        txtFooterTerms5.TextBox1.Text = "3. Subject to Chandigarh Jurisdiction only."
        ' The signatory line is built from the company's print name at the moment the button is
        ' pressed, so a later change of that name only shows up if the button is pressed again.
        txtFooterSign1.TextBox1.Text = "For " & NewGlobalConstant.CompanyInfoIxdatix.PrintName
        txtFooterSign2.TextBox1.Text = "Authorised Signatory"
    End Sub

    ''' <summary>
    ''' Saves the setting the form shows (SaveConfigPrint) after the usual question, then closes.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' YesNoClick is reset before the dialog so that a value left over from an earlier question
        ' cannot count as an answer. The save goes ahead only if the value is no longer 0 after
        ' the dialog closes.
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Print Setting ?"
        frmMsgYesNo.ShowDialog(Me)
        ' Disposing the default instance means the next use of frmMsgYesNo gets a fresh form,
        ' which is why the image and texts are set again on every call.
        frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 0 Then Exit Sub
        ' The form closes only after SaveConfigPrint returns; any answer that leaves YesNoClick at
        ' 0 keeps the form open with its edits.
        SaveConfigPrint()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The default header is the company's own details, as Create Company first writes them.
    ''' </summary>
    Private Sub CmdDefHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDefHeader.Click
        With NewGlobalConstant.CompanyInfoIxdatix
            ' Each box is overwritten whole, and parts are joined with a single space. An empty
            ' Add2 therefore leaves a trailing space on the first address line, and the phone line
            ' keeps its "," and " . Email ID : " separators even when those fields are empty.
            txtTopLeftCaption.TextBox1.Text = "GST No : " & .GSTIN
            txtCompanyName.TextBox1.Text = .Name
            txtAdd1.TextBox1.Text = .Add1 & " " & .Add2
            txtAdd2.TextBox1.Text = .Add3 & " " & .Add4
            txtMobile.TextBox1.Text = "Tel. No. : " & .TelNo & "," & .Fax & " . Email ID : " & .Email
        End With
    End Sub

    ''' <summary>
    ''' The Logo Path and footer Path buttons put the image file picked into their row's path box.
    ''' </summary>
    Private Sub cmdLogoBrowse1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLogoBrowse1.Click, cmdLogoBrowse2.Click, Button13.Click, Button14.Click, Button15.Click, Button16.Click, Button17.Click
        Dim PathBoxes() As KPTextBox = {txtLogoPath1, txtLogoPath2, txtFooterLogoPath1, txtFooterLogoPath2, txtFooterLogoPath3, txtFooterLogoPath4, txtFooterLogoPath5}
        ' Both arrays list buttons and path boxes in the same order, so the sender's position
        ' among the buttons picks its path box; for example, Button13 is at 2 and fills
        ' txtFooterLogoPath1. All seven buttons this handler is wired to are in the list, so Idx
        ' is never -1.
        Dim Idx As Integer = Array.IndexOf(New Object() {cmdLogoBrowse1, cmdLogoBrowse2, Button13, Button14, Button15, Button16, Button17}, sender)
        Dim Dlg As New OpenFileDialog
        Dlg.Filter = "Image files (*.jpg;*.jpeg;*.bmp;*.png;*.gif)|*.jpg;*.jpeg;*.bmp;*.png;*.gif"
        ' Cancelling the dialog leaves the path box unchanged; only a confirmed choice replaces
        ' its text with the full file name.
        If Dlg.ShowDialog(Me) = DialogResult.OK Then PathBoxes(Idx).TextBox1.Text = Dlg.FileName
    End Sub

    Private Sub cmdFontStyle1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle1.Click
        ' FontTypeID 1 and the module code are set on the default frmFontStyle instance just
        ' before it is shown. This is needed because a new instance is created after each Dispose
        ' and would not carry earlier values. getTexMaxLength runs only after the modal dialog has
        ' closed.
        frmFontStyle.FontTypeID = 1
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        getTexMaxLength()
        txtTopLogoLeft.Focus()
    End Sub

    ''' <summary>
    ''' A footer section's lines can be filled in only while that section is printed ("Y").
    ''' </summary>
    Private Sub CheckBoxDeclartion_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxDeclartion.Text_Change, CheckBoxBank.Text_Change, CheckBoxTermsCondition.Text_Change, CheckBoxSignatory.Text_Change
        ' A change to any of the four section flags recomputes all four groups, so each group's
        ' Enabled state always matches its own flag's current text, and only "Y" enables.
        ' txtFooterTerms6 belongs to the terms group here, even though the default footer button
        ' leaves it untouched.
        For Each Box As KPTextBox In New KPTextBox() {txtFooterDec1, txtFooterDec2, txtFooterDec3}
            Box.Enabled = CheckBoxDeclartion.TextBox1.Text = "Y"
        Next
        For Each Box As KPTextBox In New KPTextBox() {txtFooterBank1, txtFooterBank2}
            Box.Enabled = CheckBoxBank.TextBox1.Text = "Y"
        Next
        For Each Box As KPTextBox In New KPTextBox() {txtFooterTerms1, txtFooterTerms2, txtFooterTerms3, txtFooterTerms4, txtFooterTerms5, txtFooterTerms6}
            Box.Enabled = CheckBoxTermsCondition.TextBox1.Text = "Y"
        Next
        For Each Box As KPTextBox In New KPTextBox() {txtFooterSign1, txtFooterSign2}
            Box.Enabled = CheckBoxSignatory.TextBox1.Text = "Y"
        Next
    End Sub

    Private Sub BtnChangeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnChangeColor.Click
        ' The colour shown is the one SaveConfigPrint stores (T42).
        Dim Dlg As New ColorDialog
        ' The dialog opens on the colour currently shown, and Cancel keeps that colour.
        Dlg.Color = PickChooseColor.BackColor
        If Dlg.ShowDialog(Me) = DialogResult.OK Then PickChooseColor.BackColor = Dlg.Color
    End Sub

    ''' <summary>
    ''' Reset Configuration: the default item columns and widths, as in frmStandardPrintDesign2.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Width numbers are assigned to the text boxes as integers and turned into strings by
        ' implicit conversion. The nonzero widths set here add up to 4+40+9+12+8+9+14 = 96; the
        ' other width boxes get 0.
        txtSrno.TextBox1.Text = 4
        txtSrnoCaption.TextBox1.Text = "S.N."
        txtSrnoCaption.Visible = True
        txtPrintName.TextBox1.Text = 40
        txtItmPrintName.Visible = True
        txtItmPrintName.TextBox1.Text = "Description of Item"
        txtItmNameChr.TextBox1.Text = 0
        txtItemAddField.Visible = False
        txtItmAliasChr.TextBox1.Text = 0
        txtItemName.Visible = False
        txtItmHSNChr.TextBox1.Text = 9
        txtItemHSNCode.Visible = True
        txtItemHSNCode.TextBox1.Text = "HSN"
        txtSubCommChr.TextBox1.Text = 0
        txtItemAddField.Visible = False
        txtItmTaxRateChr.TextBox1.Text = 0
        txtItemAddField.Visible = False
        txtItmAddfldchr.TextBox1.Text = 0
        txtItemAddField.Visible = False
        txtItmOpt1Chr.TextBox1.Text = 0
        txtOptionalFld1.Visible = False
        txtItmOpt2Chr.TextBox1.Text = 0
        txtOptionalFld2.Visible = False
        txtItmQtyChr.TextBox1.Text = 12
        txtItemQty.Visible = True
        txtItmUnitChr.TextBox1.Text = 8
        txtItemUnit.Visible = True
        txtAltQtyChr.TextBox1.Text = 0
        txtItemAltQty.Visible = False
        txtAltUnitChr.TextBox1.Text = 0
        txtItemAltUnit.Visible = False
        txtAltQtyPriceChr.TextBox1.Text = 0
        txtItemAltQtyPrice.Visible = False
        txtItmSubChr.TextBox1.Text = 0
        txtItemSubQty.Visible = False
        txtItmSubUnitChr.TextBox1.Text = 0
        txtItemSubUnit.Visible = False
        txtItmConFac1Chr.TextBox1.Text = 0
        txtItemConFactor1.Visible = False
        txtItmConFac2Chr.TextBox1.Text = 0
        txtItemConFactor2.Visible = False
        txtItmMRPChr.TextBox1.Text = 0
        txtItmMrp.Visible = False
        txtItmListPricechr.TextBox1.Text = 0
        txtListPrice.Visible = False
        txtItmDisPerChr.TextBox1.Text = 0
        txtDiscPer.Visible = False
        txtItmDisAmtChr.TextBox1.Text = 0
        txtDisAmt.Visible = False
        txtTotalDisAmtChr.TextBox1.Text = 0
        txtTotalDisaamt.Visible = False
        txtMarkupChr.TextBox1.Text = 0
        txtMarkupPer.Visible = False
        txtMarkupAmtChr.TextBox1.Text = 0
        txtMarkupAmt.Visible = False
        txtTotalMarkupChr.TextBox1.Text = 0
        txtTotalMarkupAmt.Visible = False
        txtNetPriceChr.TextBox1.Text = 9
        txtNetPrice.Visible = True
        txtNetPrice.TextBox1.Text = "Rate"
        txtAmtChr.TextBox1.Text = 14
        txtAmount.Visible = True
        txtAmount.TextBox1.Text = "Amount"
        ' CalculateWidth is called after every width box has its new value, so it works from the
        ' complete reset layout rather than a partly changed one.
        CalculateWidth()
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        ' CheckedChanged fires both when RadioButton1 becomes checked and when it is cleared, so
        ' CheckBoxChanged runs on either change.
        CheckBoxChanged()
    End Sub

    Private Sub EnableTopLeft_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnableTopLeft.Text_Change
        ' Only "Y" shows the two labels and the caption box together; any other text hides all
        ' three.
        If EnableTopLeft.TextBox1.Text = "Y" Then
            Label1.Visible = True
            Label2.Visible = True
            txtTopLeftCaption.Visible = True
        Else
            Label1.Visible = False
            Label2.Visible = False
            txtTopLeftCaption.Visible = False
        End If
    End Sub

    Private Sub EnableTopRight_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnableTopRight.Text_Change
        ' As with the top left block, the copy type button and its box follow the "Y" flag
        ' together with Label3.
        If EnableTopRight.TextBox1.Text = "Y" Then
            Label3.Visible = True
            cmdCopyType.Visible = True
            txtInvcopytype.Visible = True
        Else
            Label3.Visible = False
            cmdCopyType.Visible = False
            txtInvcopytype.Visible = False
        End If
    End Sub

    Private Sub txtCurrPartyBalance_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurrPartyBalance.Text_Change
        ' The balance list box is shown only while the flag is exactly "Y".
        If txtCurrPartyBalance.TextBox1.Text = "Y" Then
            txtListBalance.Visible = True
        Else
            txtListBalance.Visible = False
        End If
    End Sub

    Private Sub txtSeparateBilling_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeparateBilling.Text_Change
        ' Setting the flag to "Y" forces KpTextBox2 and KpTextBox7 to "Y" as well; changing it
        ' away from "Y" leaves both as they are.
        If txtSeparateBilling.TextBox1.Text = "Y" Then
            KpTextBox2.TextBox1.Text = "Y"
            KpTextBox7.TextBox1.Text = "Y"
        End If
    End Sub

    Private Sub txtPrintSummary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrintSummary.Load
        ' The list height of txtPrintSummary is set once, when the control raises Load.
        txtPrintSummary.TextListHeight = 60
    End Sub

    Private Sub txtTaxSummary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTaxSummary.Load

    End Sub

    Private Sub txtBodyHdrColor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBodyHdrColor.Load
    End Sub


    Private Sub txtBodyHdrColor_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBodyHdrColor.Text_Change
        ' Unlike the other flags, only "Y" and "N" act here; any other text leaves the colour
        ' button and swatch as they were.
        If txtBodyHdrColor.TextBox1.Text = "Y" Then
            BtnChangeColor.Visible = True
            PickChooseColor.Visible = True
        ElseIf txtBodyHdrColor.TextBox1.Text = "N" Then
            BtnChangeColor.Visible = False
            PickChooseColor.Visible = False
        End If

    End Sub

End Class
