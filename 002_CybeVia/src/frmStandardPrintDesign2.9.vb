' Holds part of the standard print design form: toggle boxes, navigation buttons and
' default-filling helpers for the print layout editor. Each enable box reacts to its text, and
' only an exact "Y" shows the fields and font-style buttons that belong to it. The navigation
' buttons step the tab control forward or back, and the tab change handler then puts focus on the
' first field of the new tab. The style helpers turn a style name into matching on and off tags
' that wrap printed text. Saving, default fonts and radio-driven layout changes are passed on to
' cmdSave_Click, UpdateDefaultFont and CheckBoxChanged.
Imports Microsoft.Reporting.WebForms
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports BarcodeLib
Imports System.Data.SqlClient
Imports ThoughtWorks.QRCode.Codec
Imports GALRAZO
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports CybeVia.All_In_The_Box

Partial Public Class frmStandardPrintDesign2
    Inherits Form

    ''' <summary>
    ''' Turns a style name into its opening tags using exact, case-sensitive matching. "Bold Italic"
    ''' gives "{BOLD_ON}{ITALIC_ON}", bold first, and any name not matched, such as "bold" or "",
    ''' gives "" so no tag is sent.
    ''' </summary>
    Private Function OnFontSyle(ByVal P_Style As String) As String
        If P_Style = "Bold" Then
            Return "{BOLD_ON}"
        ElseIf P_Style = "Itelic" Then
            Return "{ITALIC_ON}"
        ElseIf P_Style = "Bold Italic" Then
            Return "{BOLD_ON}{ITALIC_ON}"
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Closing partner of OnFontSyle, keyed on the same literals. Text placed between the two
    ''' results for one style gets balanced tags: "Bold Italic" closes with
    ''' "{BOLD_OFF}{ITALIC_OFF}", and an unmatched style gives "" from both calls.
    ''' </summary>
    Private Function OFFFontSyle(ByVal P_Style As String) As String
        If P_Style = "Bold" Then
            Return "{BOLD_OFF}"
        ElseIf P_Style = "Itelic" Then
            Return "{ITALIC_OFF}"
        ElseIf P_Style = "Bold Italic" Then
            Return "{BOLD_OFF}{ITALIC_OFF}"
        Else
            Return ""
        End If
    End Function
    Private Sub txtInvcopytype_Load(sender As System.Object, e As System.EventArgs) Handles txtInvcopytype.Load

    End Sub

    Private Sub txtCessPerChr_Load(sender As System.Object, e As System.EventArgs) Handles txtWastageUnitChr.Load

    End Sub

    Private Sub txtItemUnit_Load(sender As System.Object, e As System.EventArgs) Handles txtItemUnit.Load
    End Sub

    Private Sub Label78_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Moves one tab forward. SelectTab(Integer) accepts only an index inside the tab range, so
    ''' this button can only move from a tab that has another tab after it.
    ''' </summary>
    Private Sub Button8_Click_1(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
    End Sub

    ''' <summary>
    ''' Moves one tab forward in the same way as Button8, so both buttons stay in step.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
    End Sub

    ''' <summary>
    ''' Moves one tab back. Going back from the first tab would ask for index -1, which is outside
    ''' the range SelectTab accepts.
    ''' </summary>
    Private Sub Button3_Click_1(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        TabControl1.SelectTab(TabControl1.SelectedIndex - 1)

    End Sub

    Private Sub Button4_Click_1(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
    End Sub

    ''' <summary>
    ''' Sends its own sender and arguments to the save handler, so this button saves along exactly
    ''' the same path as cmdSave.
    ''' </summary>
    Private Sub Button2_Click_1(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        cmdSave_Click(sender, e)
    End Sub

    Private Sub Label85_Click(sender As System.Object, e As System.EventArgs) Handles Label85.Click

    End Sub

    Private Sub Label85_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Label85.MouseMove


    End Sub

    Private Sub EnableTopCenter_Load(sender As System.Object, e As System.EventArgs) Handles EnableTopCenter.Load

    End Sub

    ''' <summary>
    ''' Only the exact text "Y" shows the heading selector, and anything else, including "y" or "",
    ''' hides it. Hiding keeps the chosen heading, so showing it again brings back the earlier
    ''' choice.
    ''' </summary>
    Private Sub EnableTopCenter_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableTopCenter.Text_Change
        If EnableTopCenter.TextBox1.Text = "Y" Then
            txtTopCenterHeading.Visible = True

        Else
            txtTopCenterHeading.Visible = False
        End If

    End Sub

    Private Sub txtTopCenterHeading_Load(sender As System.Object, e As System.EventArgs) Handles txtTopCenterHeading.Load

    End Sub

    ''' <summary>
    ''' Any heading other than "Fixed Text" hides the fixed-text box and also empties it. This stops
    ''' an old fixed text from staying behind after another heading is picked.
    ''' </summary>
    Private Sub txtTopCenterHeading_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTopCenterHeading.Text_Change
        If txtTopCenterHeading.TextBox1.Text = "Fixed Text" Then
            txtFixedTax.Visible = True
        Else
            txtFixedTax.Visible = False
            txtFixedTax.TextBox1.Text = ""
        End If
    End Sub

    Private Sub KpTextBox9_Load(sender As System.Object, e As System.EventArgs) Handles txtEnableAdd1.Load

    End Sub

    ''' <summary>
    ''' Shows or hides the address line and its font-style button together, so the two can never be
    ''' out of step. Unlike the fixed-text box, hiding leaves the typed text where it is.
    ''' </summary>
    Private Sub KpTextBox9_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtEnableAdd1.Text_Change
        If txtEnableAdd1.TextBox1.Text = "Y" Then
            txtAdd1.Visible = True
            cmdFontStyle3.Visible = True

        Else
            txtAdd1.Visible = False
            cmdFontStyle3.Visible = False
        End If
    End Sub
    Private Sub KpTextBox10_Load(sender As System.Object, e As System.EventArgs) Handles txtEnableAdd2.Load

    End Sub

    Private Sub KpTextBox10_Text_Change1(sender As System.Object, e As System.EventArgs) Handles txtEnableAdd2.Text_Change
        If txtEnableAdd2.TextBox1.Text = "Y" Then
            txtAdd2.Visible = True
            cmdFontStyle4.Visible = True
        Else
            txtAdd2.Visible = False
            cmdFontStyle4.Visible = False
        End If
    End Sub
    Private Sub KpTextBox11_Load(sender As System.Object, e As System.EventArgs) Handles txtEnableMobile.Load

    End Sub

    ''' <summary>
    ''' Mobile line toggle: "Y" shows the field and its style button, and any other value hides both
    ''' without clearing them.
    ''' </summary>
    Private Sub KpTextBox11_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtEnableMobile.Text_Change
        If txtEnableMobile.TextBox1.Text = "Y" Then
            txtMobile.Visible = True
            cmdFontStyle5.Visible = True

        Else
            txtMobile.Visible = False
            cmdFontStyle5.Visible = False
        End If
    End Sub
    Private Sub KpTextBox12_Load(sender As System.Object, e As System.EventArgs) Handles txtEnableStaturary.Load

    End Sub

    ''' <summary>
    ''' Statutary details toggle, built the same way as the other enable boxes.
    ''' </summary>
    Private Sub KpTextBox12_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtEnableStaturary.Text_Change
        If txtEnableStaturary.TextBox1.Text = "Y" Then
            txtStaturaryDetails.Visible = True
            cmdFontStyle6.Visible = True
        Else
            txtStaturaryDetails.Visible = False
            cmdFontStyle6.Visible = False
        End If
    End Sub
    Private Sub KpTextBox13_Load(sender As System.Object, e As System.EventArgs) Handles txtEnableDesc1.Load

    End Sub

    ''' <summary>
    ''' First company description toggle, paired with cmdFontStyle7.
    ''' </summary>
    Private Sub KpTextBox13_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtEnableDesc1.Text_Change
        If txtEnableDesc1.TextBox1.Text = "Y" Then
            txtCompanyDes1.Visible = True
            cmdFontStyle7.Visible = True
        Else
            txtCompanyDes1.Visible = False
            cmdFontStyle7.Visible = False
        End If
    End Sub

    Private Sub KpTextBox14_Load(sender As System.Object, e As System.EventArgs) Handles txtEnableDesc2.Load

    End Sub

    ''' <summary>
    ''' Second company description toggle, paired with cmdFontStyle8.
    ''' </summary>
    Private Sub KpTextBox14_Text_Change1(sender As System.Object, e As System.EventArgs) Handles txtEnableDesc2.Text_Change
        If txtEnableDesc2.TextBox1.Text = "Y" Then
            txtCompanyDes2.Visible = True
            cmdFontStyle8.Visible = True
        Else
            txtCompanyDes2.Visible = False
            cmdFontStyle8.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Applies the default font by calling UpdateDefaultFont.
    ''' </summary>
    Private Sub Button5_Click_1(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        UpdateDefaultFont()
    End Sub

    Private Sub EnableTopLeft_Load(sender As System.Object, e As System.EventArgs) Handles EnableTopLeft.Load

    End Sub

    ''' <summary>
    ''' Puts keyboard focus on the first field of the tab just selected. On tab 1 the radio button
    ''' decides which field that is: txtItmAddFld when RadioButton1 is checked, otherwise txtSrno.
    ''' Any tab index above 2 leaves focus unchanged.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 0 Then
            EnableTopLeft.Focus()
        ElseIf TabControl1.SelectedIndex = 1 Then
            If RadioButton1.Checked = False Then
                txtSrno.Focus()
            Else
                txtItmAddFld.Focus()
            End If

        ElseIf TabControl1.SelectedIndex = 2 Then
            CheckBoxDeclartion.Focus()
        End If
    End Sub

    Private Sub txtInvDueDate_Load(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub txtSeparateBilling_Load(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub CmdDefFooter_Click(sender As System.Object, e As System.EventArgs) Handles CmdDefFooter.Click
        txtFooterTerms1.TextBox1.Text = "E.& O.E."
        txtFooterTerms2.TextBox1.Text = "1. Goods once sold will not be taken back."
        txtFooterTerms3.TextBox1.Text = "2. Interest 18% p.a. will be charged if the payment"
        txtFooterTerms4.TextBox1.Text = "is not made with in the stipulated time."
        txtFooterTerms5.TextBox1.Text = "3. Subject to Chandigarh Jurisdiction only."
        ' The signature line takes the company's print name from CompanyInfoIxdatix at the moment
        ' of clicking. A later name change does not update it.
        txtFooterSign1.TextBox1.Text = "For " & CompanyInfoIxdatix.PrintName
        txtFooterSign2.TextBox1.Text = "Authorised Signatory"
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when the button is checked and when it is cleared, so
    ''' CheckBoxChanged runs again on every change.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton1.CheckedChanged
        CheckBoxChanged()
    End Sub

    Private Sub txtItmNameChr_Load(sender As System.Object, e As System.EventArgs) Handles txtItmNameChr.Load

    End Sub

    Private Sub txtItmAliasChr_Load(sender As System.Object, e As System.EventArgs) Handles txtItmAliasChr.Load

    End Sub

    Private Sub txtFooterDec1_Load(sender As System.Object, e As System.EventArgs) Handles txtFooterDec1.Load

    End Sub

    Private Sub txtPrePrinted_Load(sender As System.Object, e As System.EventArgs) Handles txtPrePrinted.Load

    End Sub

    ''' <summary>
    ''' Shows or hides the top-left caption together with its two labels.
    ''' </summary>
    Private Sub EnableTopLeft_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableTopLeft.Text_Change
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
    ''' <summary>
    ''' Shows or hides the copy-type label, its button and its field as one group.
    ''' </summary>
    Private Sub EnableTopRight_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableTopRight.Text_Change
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

    Private Sub RadioButton2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton2.CheckedChanged

    End Sub
End Class
