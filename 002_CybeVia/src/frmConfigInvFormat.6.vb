' Handles the events of a print-format settings form: choosing a print style from a list, capping
' line counts, showing or hiding dependent fields, picking a colour and switching to an
' alphabetical list. Save loads the stored format for ModMasterCode and keeps its identity and
' copy-title fields. It then overlays the form's line counts, Yes/No flags, list selections and
' section text, and writes the result through SaveAllMaster. The save-and-preview and
' save-and-quit buttons both call the save handler, so a change to it affects all three paths.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.OleDb
Partial Public Class frmConfigInvFormat
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Double-clicking an entry applies it through PrintStyles; a click on empty space leaves
    ''' SelectedItem as Nothing and does nothing.
    ''' </summary>
    Private Sub ListPrintStyle_DoubleClick(sender As System.Object, e As System.EventArgs) Handles ListPrintStyle.DoubleClick
        If ListPrintStyle.SelectedItem IsNot Nothing Then PrintStyles(ListPrintStyle.SelectedItem.ToString)

    End Sub

    ''' <summary>
    ''' Escape calls PrintStyles with an empty string whatever is selected, while Enter passes the
    ''' selected entry's text only when an entry is selected.
    ''' </summary>
    Private Sub ListPrintStyle_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListPrintStyle.KeyDown
        If e.KeyCode = Keys.Escape Then PrintStyles("")
        If e.KeyCode = Keys.Enter AndAlso ListPrintStyle.SelectedItem IsNot Nothing Then PrintStyles(ListPrintStyle.SelectedItem.ToString)

    End Sub

    Private Sub ListPrintStyle_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListPrintStyle.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Previews the ModMasterCode format with a second argument of 0; there is no Handles clause,
    ''' so no control event reaches it through this declaration.
    ''' </summary>
    Private Sub Button15_Click_1(sender As System.Object, e As System.EventArgs)
        Call CreatePrintPreview(ModMasterCode, 0)
    End Sub

    Private Sub txtLineBody_Load(sender As System.Object, e As System.EventArgs) Handles txtLineBody.Load

    End Sub

    Private Sub txtLineBody_Validated(sender As System.Object, e As System.EventArgs) Handles txtLineBody.Validated
        ' Val reads the leading number, so "1200 lines" gives 1200 and is cut to 999, while
        ' smaller values, zero and negatives stay as typed.
        If Val(txtLineBody.TextBox1.Text) > 999 Then
            txtLineBody.TextBox1.Text = 999
        End If
    End Sub

    Private Sub txtLineHeader_GotFocus(sender As Object, e As System.EventArgs) Handles txtLineHeader.GotFocus

    End Sub

    Private Sub txtLineHeader_Load(sender As System.Object, e As System.EventArgs) Handles txtLineHeader.Load

    End Sub

    Private Sub txtLineHeader_Validated(sender As System.Object, e As System.EventArgs) Handles txtLineHeader.Validated
        ' The cap applies only after focus leaves the box, not while typing, so a longer value is
        ' visible until then.
        If Val(txtLineHeader.TextBox1.Text) > 99 Then
            txtLineHeader.TextBox1.Text = 99
        End If
    End Sub

    Private Sub txtLineFooter_Load(sender As System.Object, e As System.EventArgs) Handles txtLineFooter.Load

    End Sub

    Private Sub txtLineFooter_Validated(sender As System.Object, e As System.EventArgs) Handles txtLineFooter.Validated
        ' Same 99 cap as the header, so an entry of "150" becomes "99".
        If Val(txtLineFooter.TextBox1.Text) > 99 Then
            txtLineFooter.TextBox1.Text = 99
        End If
    End Sub

    Private Sub txtFooterLastPage_Load(sender As System.Object, e As System.EventArgs) Handles txtFooterLastPage.Load

    End Sub

    Private Sub txtFooterLastPage_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtFooterLastPage.Text_Change
        ' Only an exact "Y" shows the maximum-entries field and its label. Any other value hides
        ' them.
        If txtFooterLastPage.TextBox1.Text = "Y" Then
            txtMaximumEntries.Visible = True
            Label7.Visible = True
        Else
            txtMaximumEntries.Visible = False
            Label7.Visible = False
        End If

    End Sub

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        ' There is no Try block, so an exception from loading or saving leaves both buttons
        ' disabled.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False


        Dim MasterDetails As GlobalConstant.MasterDetails
        Dim uPrint As MasterStuctures.udtMasterPrintFormat
        ' Starting from the stored format keeps the fields this form does not edit, such as name,
        ' alias, copy titles and edition, in the record that is written back.
        uPrint = MasterStuctures.LoadPrintFormat(ModMasterCode)
        uPrint.MasterCode = ModMasterCode
        MasterDetails = New GlobalConstant.MasterDetails
        MasterDetails.Code = uPrint.MasterCode
        MasterDetails.AliasName = uPrint.AliasName
        MasterDetails.Name = uPrint.Name
        MasterDetails.PrintName = uPrint.PrintName
        MasterDetails.DefGrp = uPrint.DefGrp
        MasterDetails.Code = uPrint.SeriesID
        MasterDetails.V1 = uPrint.Vchtype
        MasterDetails.T1 = uPrint.CopyTitle1
        MasterDetails.T2 = uPrint.CopyTitle2
        MasterDetails.T3 = uPrint.CopyTitle3
        MasterDetails.T4 = uPrint.CopyTitle4
        MasterDetails.T5 = uPrint.CopyTitle5
        MasterDetails.T100 = uPrint.T100
        MasterDetails.V45 = uPrint.EditionVer

        MasterDetails.ParentGrp = 0

        ' Numeric settings go through Val, so blank or non-numeric text is stored as 0.
        MasterDetails.V2 = Val(txtLineHeader.TextBox1.Text)
        MasterDetails.V3 = Val(txtLineBody.TextBox1.Text)
        MasterDetails.V4 = Val(txtLineFooter.TextBox1.Text)
        ' List choices are stored as their SelectedIndex, so the order of items in each list is
        ' part of the saved format, and -1 is stored when nothing is selected.
        MasterDetails.V5 = txtNatureFormat.ListBox1.SelectedIndex
        MasterDetails.V6 = Val(txtNoOfDoc.TextBox1.Text)
        MasterDetails.V7 = Val(txtMaximumEntries.TextBox1.Text)
        MasterDetails.V8 = Val(txtLineSkipTop.TextBox1.Text)
        MasterDetails.V14 = Val(txtLineSubHeader.TextBox1.Text)
        ' MasterYesNo2TrueFalse turns each Yes/No box into a Boolean; B3, B11 to B13, B15 and B20
        ' are not set here.
        MasterDetails.B1 = GlobalConstant.MasterYesNo2TrueFalse(txtFullBodySpc.TextBox1.Text)
        MasterDetails.B2 = GlobalConstant.MasterYesNo2TrueFalse(txtEjectInvoice.TextBox1.Text)
        MasterDetails.B4 = GlobalConstant.MasterYesNo2TrueFalse(txtSetPrintConfig.TextBox1.Text)
        MasterDetails.B5 = GlobalConstant.MasterYesNo2TrueFalse(txtDoubleBody.TextBox1.Text)
        MasterDetails.B6 = GlobalConstant.MasterYesNo2TrueFalse(txtOuterBox.TextBox1.Text)
        MasterDetails.B7 = GlobalConstant.MasterYesNo2TrueFalse(txtFooterLastPage.TextBox1.Text)
        MasterDetails.B8 = GlobalConstant.MasterYesNo2TrueFalse(txtZeroAmtBS.TextBox1.Text)
        MasterDetails.B9 = GlobalConstant.MasterYesNo2TrueFalse(txtPrintNonBS.TextBox1.Text)
        MasterDetails.B10 = GlobalConstant.MasterYesNo2TrueFalse(txtItmGrpBody.TextBox1.Text)
        MasterDetails.V9 = txtBasisGrp.ListBox1.SelectedIndex
        MasterDetails.V10 = txtActionEachGrp.ListBox1.SelectedIndex
        MasterDetails.V11 = txtResetItmGrpHead.ListBox1.SelectedIndex
        MasterDetails.V12 = txtResetItmGrpTotal.ListBox1.SelectedIndex
        MasterDetails.B14 = GlobalConstant.MasterYesNo2TrueFalse(txtResetEachGrp.TextBox1.Text)
        MasterDetails.B16 = GlobalConstant.MasterYesNo2TrueFalse(txtLandScape.TextBox1.Text)
        MasterDetails.B17 = GlobalConstant.MasterYesNo2TrueFalse(txtZeroAmtLine.TextBox1.Text)
        MasterDetails.B18 = GlobalConstant.MasterYesNo2TrueFalse(txtSubHMultiPage.TextBox1.Text)
        MasterDetails.B19 = GlobalConstant.MasterYesNo2TrueFalse(txtEnableSubHeader.TextBox1.Text)
        ' Unlike the other flags, this one reads the control's own Text rather than its inner
        ' TextBox1.
        MasterDetails.B21 = GlobalConstant.MasterYesNo2TrueFalse(txtAutoMatic.Text)
        'print Title
        ' Each section keeps its lines ended by vbCrLf, as the print engine splits them (a box's Text may end them with vbLf).
        MasterDetails.P1 = Join(txtHeaderSetting.Lines, vbCrLf)
        MasterDetails.P2 = Join(txtSubHeader.Lines, vbCrLf)
        MasterDetails.P3 = Join(txtItemDetails.Lines, vbCrLf)
        MasterDetails.P4 = Join(txtGrandTotal.Lines, vbCrLf)
        MasterDetails.P5 = Join(txtSubTotal.Lines, vbCrLf)
        MasterDetails.P6 = Join(txtCarryOver.Lines, vbCrLf)
        MasterDetails.P7 = Join(txtBillSundry.Lines, vbCrLf)
        MasterDetails.P8 = Join(txtBroughtDown.Lines, vbCrLf)
        MasterDetails.P9 = Join(txtFooterSetting.Lines, vbCrLf)
        ' P10 comes from InvPrinterConfiguration, not from one of the section text boxes.
        MasterDetails.P10 = InvPrinterConfiguration
        ' The kind passed to SaveAllMaster is 105 when PrintingTypeInvAccount is 1 and 106 for any
        ' other value, so the same form saves either kind.
        If PrintingTypeInvAccount = 1 Then
            MasterStuctures.SaveAllMaster(MasterDetails, 105)
        Else
            MasterStuctures.SaveAllMaster(MasterDetails, 106)
        End If


        cmdSave.Enabled = True
        cmdQuit.Enabled = True


    End Sub

    Private Sub cmdSavePrev_Click(sender As System.Object, e As System.EventArgs) Handles cmdSavePrev.Click
        cmdSave.Enabled = False
        cmdPrev.Enabled = False
        cmdSavePrev.Enabled = False
        ' cmdSave_Click re-enables cmdSave and cmdQuit when it finishes, so cmdSave is already
        ' clickable again while cmdPrev_Click runs.
        cmdSave_Click(sender, e)
        cmdPrev_Click(sender, e)
        cmdSave.Enabled = True
        cmdPrev.Enabled = True
        cmdSavePrev.Enabled = True
    End Sub

    Private Sub cmdSaveQuit_Click(sender As System.Object, e As System.EventArgs) Handles cmdSaveQuit.Click
        cmdSaveQuit.Enabled = False
        ' If the save throws, Close is not reached and the form stays open with this button
        ' disabled.
        cmdSave_Click(sender, e)
        Me.Close()

    End Sub

    Private Sub cmdPickColor_Click(sender As System.Object, e As System.EventArgs) Handles cmdPickColor.Click
        ' Any result other than Cancel counts as a choice. The colour is kept as decimal "R,G,B"
        ' text, so pure red gives "255,0,0", and the label swatch is shown in place of the hidden
        ' text box.
        If ColorDialog1.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
            lblColor.Visible = True
            txtColor.Visible = False
            cmdPickColor.Visible = True
            lblColor.BackColor = ColorDialog1.Color
            txtColor.Text = ColorDialog1.Color.R & "," & ColorDialog1.Color.G & "," & ColorDialog1.Color.B
        End If
    End Sub

    Private Sub lblColor_Click(sender As Object, e As System.EventArgs) Handles lblColor.Click

    End Sub

    Private Sub cmdAlphabetic_Click(sender As System.Object, e As System.EventArgs) Handles cmdAlphabetic.Click
        ' LoadDefault runs before ListDefault is shown in place of TreeCategory, and focus moves
        ' to the list so keys reach it at once.
        LoadDefault()
        ListDefault.Visible = True
        TreeCategory.Visible = False
        ListDefault.Focus()
    End Sub


End Class
