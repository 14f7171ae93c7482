' Lets the user lay out a printed item table, with its header text, logo images and fonts, and
' then save that layout. Each table column pairs a width box (the ...Chr controls) with a caption
' box. The Text_Change handlers show a caption only while its width is positive, put "0" back for
' any other width, give an empty caption a default name and then call CalculateWidth, so the width
' figures are refreshed after every edit. Button10 loads a fixed preset of widths and captions in
' one pass and ends with a single CalculateWidth. The font buttons open the shared frmFontStyle
' with a FontTypeID and ModMasterCode, dispose it afterwards and usually move focus to the next
' field. Save confirms through frmMsgYesNo and the shared CompInfo.YesNoClick flag before calling
' SaveConfigPrint and closing.
Partial Public Class frmStandardPrintDesign2
    Inherits System.Windows.Forms.Form

    Private Sub KpTextBox62_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItmConFac2Chr.Text_Change
        ' Val reads only the leading number of the width text, so "12abc" counts as 12, while "",
        ' "abc" or "-3" count as 0 and take the hide branch.
        If Val(txtItmConFac2Chr.TextBox1.Text) > 0 Then
            txtItemConFactor2.Visible = True
            ' A caption is filled only when it is empty, so text the user typed survives hiding
            ' the column and showing it again.
            If txtItemConFactor2.TextBox1.Text = "" Then
                txtItemConFactor2.TextBox1.Text = "Convertion Factor 2"
            End If
        Else
            txtItemConFactor2.Visible = False
            ' Assigning the Integer 0 stores the text "0", so a blank, non-numeric or negative
            ' width is left as 0 instead of as the odd text that was typed.
            txtItmConFac2Chr.TextBox1.Text = 0
        End If
        ' Called on both branches so the width figures follow the column that was just shown or
        ' hidden.
        CalculateWidth()
    End Sub
    ''' <summary>
    ''' Same pattern as the handler above, for the MRP column. For example, typing 8 shows txtItmMrp
    ''' and fills it with "Item MRP" if it is blank; clearing the box hides it and writes 0 back.
    ''' </summary>
    Private Sub KpTextBox46_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItmMRPChr.Text_Change
        If Val(txtItmMRPChr.TextBox1.Text) > 0 Then
            txtItmMrp.Visible = True
            If txtItmMrp.TextBox1.Text = "" Then
                txtItmMrp.TextBox1.Text = "Item MRP"
            End If
        Else
            txtItmMrp.Visible = False
            txtItmMRPChr.TextBox1.Text = 0
        End If
        CalculateWidth()
    End Sub

    ''' <summary>
    ''' List price column. A width of 0 hides the caption but keeps its text for the next time the
    ''' column is shown.
    ''' </summary>
    Private Sub KpTextBox48_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItmListPricechr.Text_Change
        If Val(txtItmListPricechr.TextBox1.Text) > 0 Then
            txtListPrice.Visible = True
            If txtListPrice.TextBox1.Text = "" Then
                txtListPrice.TextBox1.Text = "List Price"
            End If
        Else
            txtListPrice.Visible = False
            txtItmListPricechr.TextBox1.Text = 0
        End If
        CalculateWidth()
    End Sub

    ''' <summary>
    ''' Discount percent column, following the same show/hide and default-caption rule as the
    ''' handlers above.
    ''' </summary>
    Private Sub KpTextBox50_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItmDisPerChr.Text_Change
        If Val(txtItmDisPerChr.TextBox1.Text) > 0 Then
            txtDiscPer.Visible = True
            If txtDiscPer.TextBox1.Text = "" Then
                txtDiscPer.TextBox1.Text = "Discount %"
            End If
        Else
            txtDiscPer.Visible = False
            txtItmDisPerChr.TextBox1.Text = 0
        End If
        CalculateWidth()
    End Sub

    Private Sub KpTextBox52_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItmDisAmtChr.Text_Change
        If Val(txtItmDisAmtChr.TextBox1.Text) > 0 Then
            txtDisAmt.Visible = True
            If txtDisAmt.TextBox1.Text = "" Then
                txtDisAmt.TextBox1.Text = "Disc Amt/Unit"
            End If
        Else
            txtDisAmt.Visible = False
            txtItmDisAmtChr.TextBox1.Text = 0
        End If
        CalculateWidth()
    End Sub

    ''' <summary>
    ''' Total discount column. As in every handler here, CalculateWidth runs after the visibility
    ''' change, never before it.
    ''' </summary>
    Private Sub KpTextBox54_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotalDisAmtChr.Text_Change
        If Val(txtTotalDisAmtChr.TextBox1.Text) > 0 Then
            txtTotalDisaamt.Visible = True
            If txtTotalDisaamt.TextBox1.Text = "" Then
                txtTotalDisaamt.TextBox1.Text = "Total Disc Amt"
            End If
        Else
            txtTotalDisaamt.Visible = False
            txtTotalDisAmtChr.TextBox1.Text = 0
        End If
        CalculateWidth()
    End Sub

    Private Sub KpTextBox56_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarkupChr.Text_Change
        If Val(txtMarkupChr.TextBox1.Text) > 0 Then
            txtMarkupPer.Visible = True
            If txtMarkupPer.TextBox1.Text = "" Then
                txtMarkupPer.TextBox1.Text = "Markup %"
            End If
        Else
            txtMarkupPer.Visible = False
            txtMarkupChr.TextBox1.Text = 0
        End If
        CalculateWidth()
    End Sub

    Private Sub KpTextBox58_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarkupAmtChr.Text_Change
        If Val(txtMarkupAmtChr.TextBox1.Text) > 0 Then
            txtMarkupAmt.Visible = True
            If txtMarkupAmt.TextBox1.Text = "" Then
                txtMarkupAmt.TextBox1.Text = "Markup Amt/Unit"
            End If
        Else
            txtMarkupAmt.Visible = False
            txtMarkupAmtChr.TextBox1.Text = 0
        End If
        CalculateWidth()
    End Sub

    Private Sub KpTextBox60_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotalMarkupChr.Text_Change
        If Val(txtTotalMarkupChr.TextBox1.Text) > 0 Then
            txtTotalMarkupAmt.Visible = True
            If txtTotalMarkupAmt.TextBox1.Text = "" Then
                txtTotalMarkupAmt.TextBox1.Text = "Total Markup Amt"
            End If
        Else
            txtTotalMarkupAmt.Visible = False
            txtTotalMarkupChr.TextBox1.Text = 0
        End If
        CalculateWidth()
    End Sub

    ''' <summary>
    ''' The default caption for this column is "Rate", the same text Button10 writes into it.
    ''' </summary>
    Private Sub KpTextBox64_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNetPriceChr.Text_Change
        If Val(txtNetPriceChr.TextBox1.Text) > 0 Then
            txtNetPrice.Visible = True
            If txtNetPrice.TextBox1.Text = "" Then
                txtNetPrice.TextBox1.Text = "Rate"
            End If
        Else
            txtNetPrice.Visible = False
            txtNetPriceChr.TextBox1.Text = 0
        End If
        CalculateWidth()
    End Sub
    ''' <summary>
    ''' Wastage quantity column. A width such as "3.5" is positive under Val, so the column shows,
    ''' and the text is not rounded.
    ''' </summary>
    Private Sub KpTextBox80_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWastageQtyChr.Text_Change
        If Val(txtWastageQtyChr.TextBox1.Text) > 0 Then
            txtWastageQty.Visible = True
            If txtWastageQty.TextBox1.Text = "" Then
                txtWastageQty.TextBox1.Text = "Wastage Qty"
            End If
        Else
            txtWastageQty.Visible = False
            txtWastageQtyChr.TextBox1.Text = 0
        End If
        CalculateWidth()
    End Sub

    ''' <summary>
    ''' Amount column, the one Button10 gives the widest numeric width (14).
    ''' </summary>
    Private Sub KpTextBox84_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmtChr.Text_Change
        If Val(txtAmtChr.TextBox1.Text) > 0 Then
            txtAmount.Visible = True
            If txtAmount.TextBox1.Text = "" Then
                txtAmount.TextBox1.Text = "Amount"
            End If
        Else
            txtAmount.Visible = False
            txtAmtChr.TextBox1.Text = 0
        End If
        CalculateWidth()
    End Sub

    Private Sub KpTextBox139_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWastageUnitChr.Text_Change
        If Val(txtWastageUnitChr.TextBox1.Text) > 0 Then
            txtWastageUnit.Visible = True
            If txtWastageUnit.TextBox1.Text = "" Then
                txtWastageUnit.TextBox1.Text = "Wastage Unit"
            End If
        Else
            txtWastageUnit.Visible = False
            txtWastageUnitChr.TextBox1.Text = 0
        End If
        CalculateWidth()
    End Sub

    Private Sub KpTextBox137_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcessMCChr.Text_Change
        If Val(txtProcessMCChr.TextBox1.Text) > 0 Then
            txtProcessMC.Visible = True
            If txtProcessMC.TextBox1.Text = "" Then
                txtProcessMC.TextBox1.Text = "Process MC"
            End If
        Else
            txtProcessMC.Visible = False
            txtProcessMCChr.TextBox1.Text = 0
        End If
        CalculateWidth()
    End Sub

    ''' <summary>
    ''' Process name column, following the same pattern. A typed width of "0" still takes the else
    ''' branch and writes "0" back.
    ''' </summary>
    Private Sub KpTextBox72_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcessNameChr.Text_Change
        If Val(txtProcessNameChr.TextBox1.Text) > 0 Then
            txtProcessName.Visible = True
            If txtProcessName.TextBox1.Text = "" Then
                txtProcessName.TextBox1.Text = "Process Name"
            End If
        Else
            txtProcessName.Visible = False
            txtProcessNameChr.TextBox1.Text = 0
        End If
        CalculateWidth()
    End Sub

    Private Sub KpTextBox74_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcessAliasChr.Text_Change
        If Val(txtProcessAliasChr.TextBox1.Text) > 0 Then
            txtProcessAlias.Visible = True
            If txtProcessAlias.TextBox1.Text = "" Then
                txtProcessAlias.TextBox1.Text = "Process Alias"
            End If
        Else
            txtProcessAlias.Visible = False
            txtProcessAliasChr.TextBox1.Text = 0
        End If
        CalculateWidth()
    End Sub

    Private Sub KpTextBox68_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWorkAreaChr.Text_Change
        If Val(txtWorkAreaChr.TextBox1.Text) > 0 Then
            txtWorkArea.Visible = True
            If txtWorkArea.TextBox1.Text = "" Then
                txtWorkArea.TextBox1.Text = "Working Area"
            End If
        Else
            txtWorkArea.Visible = False
            txtWorkAreaChr.TextBox1.Text = 0
        End If
        CalculateWidth()
    End Sub

    Private Sub KpTextBox70_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTypeChr.Text_Change
        If Val(txtTypeChr.TextBox1.Text) > 0 Then
            txtType.Visible = True
            If txtType.TextBox1.Text = "" Then
                txtType.TextBox1.Text = "Type"
            End If
        Else
            txtType.Visible = False
            txtTypeChr.TextBox1.Text = 0
        End If
        CalculateWidth()
    End Sub

    Private Sub KpTextBox78_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMCChr.Text_Change
        If Val(txtMCChr.TextBox1.Text) > 0 Then
            txtMC.Visible = True
            If txtMC.TextBox1.Text = "" Then
                txtMC.TextBox1.Text = "MC"
            End If
        Else
            txtMC.Visible = False
            txtMCChr.TextBox1.Text = 0
        End If
        CalculateWidth()
    End Sub

    ''' <summary>
    ''' Bin column, the last of the width handlers here. Each handler touches only its own caption
    ''' box, so showing one column never hides another.
    ''' </summary>
    Private Sub KpTextBox76_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBinChr.Text_Change
        If Val(txtBinChr.TextBox1.Text) > 0 Then
            txtBin.Visible = True
            If txtBin.TextBox1.Text = "" Then
                txtBin.TextBox1.Text = "Bin"
            End If
        Else
            txtBin.Visible = False
            txtBinChr.TextBox1.Text = 0
        End If
        CalculateWidth()
    End Sub

    ''' <summary>
    ''' Saves the setting the form shows (SaveConfigPrint) after the usual question, then closes.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Cleared before the dialog opens, so a Yes left over from an earlier prompt cannot count
        ' as confirmation for this one.
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Print Setting ?"
        frmMsgYesNo.ShowDialog(Me)
        ' Disposing the default form instance means the next use of frmMsgYesNo gets a fresh form
        ' with no text carried over from this prompt.
        frmMsgYesNo.Dispose()
        ' Any answer that leaves the flag at 0 cancels: nothing is saved and this form stays open.
        If CompInfo.YesNoClick = 0 Then Exit Sub
        SaveConfigPrint()
        ' Closes only after SaveConfigPrint has returned.
        Me.Close()
    End Sub

    ''' <summary>
    ''' The default header is the company's own details, as Create Company first writes them.
    ''' </summary>
    Private Sub CmdDefHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDefHeader.Click
        ' All five header boxes are overwritten at once, so any header text the user typed by hand
        ' is replaced.
        With NewGlobalConstant.CompanyInfoIxdatix
            txtTopLeftCaption.TextBox1.Text = "GST No : " & .GSTIN
            txtCompanyName.TextBox1.Text = .Name
            ' Address lines are joined in pairs with one space; for example, Add1 "A" and Add2 "B"
            ' give "A B". An empty Add2 leaves "A " with a trailing space.
            txtAdd1.TextBox1.Text = .Add1 & " " & .Add2
            txtAdd2.TextBox1.Text = .Add3 & " " & .Add4
            ' Telephone and fax are joined by a comma, then the email is appended. Empty parts
            ' still leave their labels and separators in the line.
            txtMobile.TextBox1.Text = "Tel. No. : " & .TelNo & "," & .Fax & " . Email ID : " & .Email
        End With
    End Sub

    ''' <summary>
    ''' The Logo Path and footer Path buttons put the image file picked into their row's path box.
    ''' </summary>
    Private Sub cmdLogoBrowse1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLogoBrowse1.Click, cmdLogoBrowse2.Click, Button13.Click, Button14.Click, Button15.Click, Button16.Click, Button17.Click
        ' This array and the button array on the next line are matched by position, so both must
        ' list their controls in the same order. Button13 fills txtFooterLogoPath1, and so on
        ' through Button17 and txtFooterLogoPath5.
        Dim PathBoxes() As KPTextBox = {txtLogoPath1, txtLogoPath2, txtFooterLogoPath1, txtFooterLogoPath2, txtFooterLogoPath3, txtFooterLogoPath4, txtFooterLogoPath5}
        ' IndexOf compares the sender against each button, giving 0 to 6 for the seven handled
        ' buttons. Any other sender would get -1, which has no matching path box.
        Dim Idx As Integer = Array.IndexOf(New Object() {cmdLogoBrowse1, cmdLogoBrowse2, Button13, Button14, Button15, Button16, Button17}, sender)
        Dim Dlg As New OpenFileDialog
        Dlg.Filter = "Image files (*.jpg;*.jpeg;*.bmp;*.png;*.gif)|*.jpg;*.jpeg;*.bmp;*.png;*.gif"
        ' If the dialog is cancelled the path box is left unchanged; only a confirmed pick
        ' overwrites it with the full file name.
        If Dlg.ShowDialog(Me) = DialogResult.OK Then PathBoxes(Idx).TextBox1.Text = Dlg.FileName
    End Sub

    Private Sub cmdFontStyle1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle1.Click
        ' FontTypeID tells frmFontStyle which font slot to edit, here slot 1, and ModMasterCode is
        ' passed along with it.
        frmFontStyle.FontTypeID = 1
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        ' Runs only after the modal dialog has closed, so it works from whatever the font dialog
        ' left in place.
        getTexMaxLength()
        txtTopLogoLeft.Focus()
    End Sub

    ''' <summary>
    ''' Loads a fixed preset layout. The widths set here are serial no. 4, print name 40, HSN 9,
    ''' quantity 12, unit 8, rate 9 and amount 14, which sum to 96; every other width set here is 0.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click

        ' Numbers are assigned straight into the text and stored as "4", "40" and so on, the same
        ' form the width handlers read back with Val.
        txtSrno.TextBox1.Text = 4
        txtSrnoCaption.TextBox1.Text = "S.N."
        txtSrnoCaption.Visible = True

        txtPrintName.TextBox1.Text = 40
        txtItmPrintName.Visible = True
        txtItmPrintName.TextBox1.Text = "Description of Item"

        ' Hidden columns only get a width of 0 and a hidden caption. Their caption text is left as
        ' it was, so showing one again later keeps its old caption.
        txtItmNameChr.TextBox1.Text = 0
        txtItemAddField.Visible = False


        txtItmAliasChr.TextBox1.Text = 0
        txtItemName.Visible = False

        ' Visible columns get their caption set explicitly as well, instead of relying on the
        ' empty-caption default in the width handlers.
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

        ' Quantity and unit are shown, but their caption text is not set here, so whatever caption
        ' they already hold is kept.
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

        ' The net price column is shown with the caption "Rate", matching that handler's own
        ' default.
        txtNetPriceChr.TextBox1.Text = 9
        txtNetPrice.Visible = True
        txtNetPrice.TextBox1.Text = "Rate"

        txtWastageQtyChr.TextBox1.Text = 0
        txtWastageQty.Visible = False

        txtAmtChr.TextBox1.Text = 14
        txtAmount.Visible = True
        txtAmount.TextBox1.Text = "Amount"

        txtWastageUnitChr.TextBox1.Text = 0
        txtWastageUnit.Visible = False

        txtProcessMCChr.TextBox1.Text = 0
        txtProcessMC.Visible = False

        txtProcessNameChr.TextBox1.Text = 0
        txtProcessName.Visible = False

        txtProcessAliasChr.TextBox1.Text = 0
        txtProcessAlias.Visible = False

        txtWorkAreaChr.TextBox1.Text = 0
        txtWorkArea.Visible = False

        txtTypeChr.TextBox1.Text = 0
        txtType.Visible = False

        txtMCChr.TextBox1.Text = 0
        txtMC.Visible = False

        txtBinChr.TextBox1.Text = 0
        txtBin.Visible = False

        ' The width total is recomputed once, after every width and visibility in the preset has
        ' been set.
        CalculateWidth()

    End Sub

    ''' <summary>
    ''' Font slot 9. Unlike the other font buttons, this one does not move focus after the dialog
    ''' closes.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle9.Click
        frmFontStyle.FontTypeID = 9
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()

    End Sub

    ''' <summary>
    ''' Font slot 10. After the dialog closes, focus moves on to the second footer description line.
    ''' </summary>
    Private Sub Button32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle10.Click
        frmFontStyle.FontTypeID = 10
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        txtFooterDec2.Focus()
    End Sub

    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle11.Click
        frmFontStyle.FontTypeID = 11
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        txtFooterDec3.Focus()
    End Sub

    ''' <summary>
    ''' Font slot 12. Focus moves to the bank checkbox, the next section of the form.
    ''' </summary>
    Private Sub Button33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle12.Click
        frmFontStyle.FontTypeID = 12
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        CheckBoxBank.Focus()
    End Sub

    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle13.Click
        frmFontStyle.FontTypeID = 13
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        txtFooterBank2.Focus()
    End Sub

    ''' <summary>
    ''' Font slot 14. Focus moves to the terms and conditions checkbox.
    ''' </summary>
    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle14.Click
        frmFontStyle.FontTypeID = 14
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        CheckBoxTermsCondition.Focus()
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle15.Click
        frmFontStyle.FontTypeID = 15
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        txtFooterTerms2.Focus()
    End Sub

    ''' <summary>
    ''' Font slot 16. The terms-line buttons 15 to 19 each move focus to the next terms box in turn.
    ''' </summary>
    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle16.Click
        frmFontStyle.FontTypeID = 16
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        txtFooterTerms3.Focus()
    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle17.Click
        frmFontStyle.FontTypeID = 17
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        txtFooterTerms4.Focus()
    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle18.Click
        frmFontStyle.FontTypeID = 18
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        txtFooterTerms5.Focus()
    End Sub

    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle19.Click
        frmFontStyle.FontTypeID = 19
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        txtFooterTerms6.Focus()
    End Sub

    ''' <summary>
    ''' Font slot 20. Focus moves to the signatory checkbox.
    ''' </summary>
    Private Sub Button34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle20.Click
        frmFontStyle.FontTypeID = 20
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        CheckBoxSignatory.Focus()
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle21.Click
        frmFontStyle.FontTypeID = 21
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        txtFooterSign2.Focus()
    End Sub

    ''' <summary>
    ''' Font slot 22, the highest slot used on this form. Focus moves to the receiver print field.
    ''' </summary>
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle22.Click
        frmFontStyle.FontTypeID = 22
        frmFontStyle.ModMasterCode = ModMasterCode
        frmFontStyle.ShowDialog(Me)
        frmFontStyle.Dispose()
        txtPrintReceiver.Focus()
    End Sub

    ''' <summary>
    ''' Closes without a prompt and without calling SaveConfigPrint, so changes made in the form are
    ''' not saved by this button.
    ''' </summary>
    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

End Class
