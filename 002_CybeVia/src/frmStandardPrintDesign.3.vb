' Handles two kinds of events on the print-design form: edits to per-column number boxes, and
' clicks on numbered font-style buttons and the quit button. Each number box is paired with a
' caption box. A value above zero shows the caption and fills in a default heading if it is blank;
' any other value hides it. Every such edit then calls CalculateWidth, which is declared elsewhere
' in the class. Each font button passes a fixed FontTypeID (one per button, from 8 to 22) and this
' form's ModMasterCode to the frmFontStyle instance, shows it modally, disposes it and moves focus
' to a chosen control.
Partial Public Class frmStandardPrintDesign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the font-style dialog for font type 8. Both properties are set before ShowDialog so
    ''' they are in place before the dialog is displayed. ShowDialog(Me) blocks this handler until
    ''' the dialog closes and makes this form its owner. Disposing the VB default instance means the
    ''' next reference to frmFontStyle yields a fresh form. So every font button must set FontTypeID
    ''' and ModMasterCode again and cannot rely on values left from an earlier click.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle8.Click
        frmFontStyle.FontTypeID = 8
        frmFontStyle.ModMasterCode = ModMasterCode
        Call frmFontStyle.ShowDialog(Me)
        Call frmFontStyle.Dispose()
        ' Runs only after the dialog has closed and returns the cursor to this form; each font
        ' button sends focus to its own target control.
        Me.txtSeparateBilling.Focus()
    End Sub

    ''' <summary>
    ''' Shows or hides the serial-number caption from the number typed in txtSrno. Val reads only
    ''' the leading numeric part and yields 0 for empty or non-numeric text. So "" or "abc" hide the
    ''' caption, "3" or "3x" (read as 3) show it, and "0" or "-2" hide it. The same rule repeats in
    ''' every Text_Change handler below, each with its own caption control and default heading.
    ''' </summary>
    Private Sub txtSrno_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSrno.Text_Change
        If Val(Me.txtSrno.TextBox1.Text) > 0 Then
            Me.txtSrnoCaption.Visible = True
            ' The default heading is written only when the caption is blank, so a heading the user
            ' typed survives being hidden and shown again; hiding never clears the text.
            If Me.txtSrnoCaption.TextBox1.Text = "" Then
                Me.txtSrnoCaption.TextBox1.Text = "Sr."
            End If
        Else
            Me.txtSrnoCaption.Visible = False
        End If
        ' CalculateWidth runs after both branches, so it is called on every edit, including one
        ' that sets the value to zero and hides the column.
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Print-name caption follows txtPrintName. A fractional value such as "2.5" is above zero and
    ''' shows the caption.
    ''' </summary>
    Private Sub txtPrintName_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrintName.Text_Change
        If Val(Me.txtPrintName.TextBox1.Text) > 0 Then
            Me.txtItmPrintName.Visible = True
            If Me.txtItmPrintName.TextBox1.Text = "" Then
                Me.txtItmPrintName.TextBox1.Text = "Description of Item"
            End If
        Else
            Me.txtItmPrintName.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' The Handles clause, not the method name, ties this handler to txtItmNameChr; the same holds
    ''' for each KpTextBox-named handler below.
    ''' </summary>
    Private Sub KpTextBox38_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmNameChr.Text_Change
        If Val(Me.txtItmNameChr.TextBox1.Text) > 0 Then
            Me.txtItemName.Visible = True
            If Me.txtItemName.TextBox1.Text = "" Then
                Me.txtItemName.TextBox1.Text = "Item Name"
            End If
        Else
            Me.txtItemName.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Item-alias caption. The default only fills a blank caption: if the caption text is cleared,
    ''' it returns to "Item Alias" on the next edit of txtItmAliasChr to a positive value.
    ''' </summary>
    Private Sub KpTextBox34_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmAliasChr.Text_Change
        If Val(Me.txtItmAliasChr.TextBox1.Text) > 0 Then
            Me.txtItemAlias.Visible = True
            If Me.txtItemAlias.TextBox1.Text = "" Then
                Me.txtItemAlias.TextBox1.Text = "Item Alias"
            End If
        Else
            Me.txtItemAlias.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' HSN/SAC caption. Val skips spaces, so " 8" still reads as 8 and shows the caption.
    ''' </summary>
    Private Sub KpTextBox30_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmHSNChr.Text_Change
        If Val(Me.txtItmHSNChr.TextBox1.Text) > 0 Then
            Me.txtItemHSNCode.Visible = True
            If Me.txtItemHSNCode.TextBox1.Text = "" Then
                Me.txtItemHSNCode.TextBox1.Text = "HSN/SAC"
            End If
        Else
            Me.txtItemHSNCode.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Sub Comm caption. Val accepts only a period as the decimal point and stops at a comma, so
    ''' "1,5" reads as 1 and still counts as positive.
    ''' </summary>
    Private Sub KpTextBox26_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubCommChr.Text_Change
        If Val(Me.txtSubCommChr.TextBox1.Text) > 0 Then
            Me.txtSubCommCode.Visible = True
            If Me.txtSubCommCode.TextBox1.Text = "" Then
                Me.txtSubCommCode.TextBox1.Text = "Sub Comm"
            End If
        Else
            Me.txtSubCommCode.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Tax-rate caption. Only whether the value exceeds zero matters here, so "0.01" is enough to
    ''' show it.
    ''' </summary>
    Private Sub KpTextBox22_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmTaxRateChr.Text_Change
        If Val(Me.txtItmTaxRateChr.TextBox1.Text) > 0 Then
            Me.txtItemTaxRate.Visible = True
            If Me.txtItemTaxRate.TextBox1.Text = "" Then
                Me.txtItemTaxRate.TextBox1.Text = "Item Tax Rate"
            End If
        Else
            Me.txtItemTaxRate.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Additional-field caption. Hiding leaves its text as is, so whatever heading was last set
    ''' reappears when a positive value is entered later.
    ''' </summary>
    Private Sub KpTextBox18_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmAddfldchr.Text_Change
        If Val(Me.txtItmAddfldchr.TextBox1.Text) > 0 Then
            Me.txtItemAddField.Visible = True
            If Me.txtItemAddField.TextBox1.Text = "" Then
                Me.txtItemAddField.TextBox1.Text = "Additional Field"
            End If
        Else
            Me.txtItemAddField.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Optional field 1 caption; it differs from the field 2 handler only in the controls it
    ''' touches and its default text.
    ''' </summary>
    Private Sub KpTextBox14_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmOpt1Chr.Text_Change
        If Val(Me.txtItmOpt1Chr.TextBox1.Text) > 0 Then
            Me.txtOptionalFld1.Visible = True
            If Me.txtOptionalFld1.TextBox1.Text = "" Then
                Me.txtOptionalFld1.TextBox1.Text = "Item Opt. Field 1"
            End If
        Else
            Me.txtOptionalFld1.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Optional field 2 caption. A value of "0.0" gives 0 and keeps it hidden.
    ''' </summary>
    Private Sub KpTextBox66_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmOpt2Chr.Text_Change
        If Val(Me.txtItmOpt2Chr.TextBox1.Text) > 0 Then
            Me.txtOptionalFld2.Visible = True
            If Me.txtOptionalFld2.TextBox1.Text = "" Then
                Me.txtOptionalFld2.TextBox1.Text = "Item Opt. Field 2"
            End If
        Else
            Me.txtOptionalFld2.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Quantity caption. Val also reads the &amp;H prefix, so "&amp;H10" parses as 16 and shows the
    ''' caption.
    ''' </summary>
    Private Sub KpTextBox44_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmQtyChr.Text_Change
        If Val(Me.txtItmQtyChr.TextBox1.Text) > 0 Then
            Me.txtItemQty.Visible = True
            If Me.txtItemQty.TextBox1.Text = "" Then
                Me.txtItemQty.TextBox1.Text = "Quantity"
            End If
        Else
            Me.txtItemQty.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Unit caption. The check looks only at the number in txtItmUnitChr, never at what the caption
    ''' says.
    ''' </summary>
    Private Sub KpTextBox40_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmUnitChr.Text_Change
        If Val(Me.txtItmUnitChr.TextBox1.Text) > 0 Then
            Me.txtItemUnit.Visible = True
            If Me.txtItemUnit.TextBox1.Text = "" Then
                Me.txtItemUnit.TextBox1.Text = "Unit"
            End If
        Else
            Me.txtItemUnit.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Alt. Qty. caption. A leading sign counts, so "-1" hides the caption just as "0" does.
    ''' </summary>
    Private Sub KpTextBox36_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltQtyChr.Text_Change
        If Val(Me.txtAltQtyChr.TextBox1.Text) > 0 Then
            Me.txtItemAltQty.Visible = True
            If Me.txtItemAltQty.TextBox1.Text = "" Then
                Me.txtItemAltQty.TextBox1.Text = "Alt. Qty."
            End If
        Else
            Me.txtItemAltQty.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Alt. Unit caption. Typing "1" then deleting it fires two edits: the first shows the caption
    ''' and the second, with "" read as 0, hides it. Each edit calls CalculateWidth.
    ''' </summary>
    Private Sub KpTextBox32_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltUnitChr.Text_Change
        If Val(Me.txtAltUnitChr.TextBox1.Text) > 0 Then
            Me.txtItemAltUnit.Visible = True
            If Me.txtItemAltUnit.TextBox1.Text = "" Then
                Me.txtItemAltUnit.TextBox1.Text = "Alt. Unit"
            End If
        Else
            Me.txtItemAltUnit.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Alt. Qty. Price caption. Val reads "4e1" as 40, which is positive.
    ''' </summary>
    Private Sub KpTextBox28_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltQtyPriceChr.Text_Change
        If Val(Me.txtAltQtyPriceChr.TextBox1.Text) > 0 Then
            Me.txtItemAltQtyPrice.Visible = True
            If Me.txtItemAltQtyPrice.TextBox1.Text = "" Then
                Me.txtItemAltQtyPrice.TextBox1.Text = "Alt. Qty. Price"
            End If
        Else
            Me.txtItemAltQtyPrice.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Sub Qty. caption; same show, default-fill and hide steps as the others.
    ''' </summary>
    Private Sub KpTextBox24_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmSubChr.Text_Change
        If Val(Me.txtItmSubChr.TextBox1.Text) > 0 Then
            Me.txtItemSubQty.Visible = True
            If Me.txtItemSubQty.TextBox1.Text = "" Then
                Me.txtItemSubQty.TextBox1.Text = "Sub Qty."
            End If
        Else
            Me.txtItemSubQty.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Sub Unit caption. "." alone gives 0 through Val and leaves it hidden.
    ''' </summary>
    Private Sub KpTextBox20_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmSubUnitChr.Text_Change
        If Val(Me.txtItmSubUnitChr.TextBox1.Text) > 0 Then
            Me.txtItemSubUnit.Visible = True
            If Me.txtItemSubUnit.TextBox1.Text = "" Then
                Me.txtItemSubUnit.TextBox1.Text = "Sub Unit"
            End If
        Else
            Me.txtItemSubUnit.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Conversion factor 1 caption. The default heading is written exactly as given whenever the
    ''' caption is blank at the moment the value turns positive.
    ''' </summary>
    Private Sub KpTextBox16_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmConFac1Chr.Text_Change
        If Val(Me.txtItmConFac1Chr.TextBox1.Text) > 0 Then
            Me.txtItemConFactor1.Visible = True
            If Me.txtItemConFactor1.TextBox1.Text = "" Then
                Me.txtItemConFactor1.TextBox1.Text = "Convertion Factor 1"
            End If
        Else
            Me.txtItemConFactor1.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Conversion factor 2 caption; its logic is independent of factor 1, so either can be shown
    ''' alone.
    ''' </summary>
    Private Sub KpTextBox62_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmConFac2Chr.Text_Change
        If Val(Me.txtItmConFac2Chr.TextBox1.Text) > 0 Then
            Me.txtItemConFactor2.Visible = True
            If Me.txtItemConFactor2.TextBox1.Text = "" Then
                Me.txtItemConFactor2.TextBox1.Text = "Convertion Factor 2"
            End If
        Else
            Me.txtItemConFactor2.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Item MRP caption, driven by txtItmMRPChr; "12 5" reads as 125 because Val drops embedded
    ''' spaces.
    ''' </summary>
    Private Sub KpTextBox46_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmMRPChr.Text_Change
        If Val(Me.txtItmMRPChr.TextBox1.Text) > 0 Then
            Me.txtItmMrp.Visible = True
            If Me.txtItmMrp.TextBox1.Text = "" Then
                Me.txtItmMrp.TextBox1.Text = "Item MRP"
            End If
        Else
            Me.txtItmMrp.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' List price caption. A caption the user already renamed is kept, because only a blank caption
    ''' receives "List Price".
    ''' </summary>
    Private Sub KpTextBox48_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmListPricechr.Text_Change
        If Val(Me.txtItmListPricechr.TextBox1.Text) > 0 Then
            Me.txtListPrice.Visible = True
            If Me.txtListPrice.TextBox1.Text = "" Then
                Me.txtListPrice.TextBox1.Text = "List Price"
            End If
        Else
            Me.txtListPrice.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Discount % caption. "5%" reads as 5, since Val stops at the percent sign.
    ''' </summary>
    Private Sub KpTextBox50_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmDisPerChr.Text_Change
        If Val(Me.txtItmDisPerChr.TextBox1.Text) > 0 Then
            Me.txtDiscPer.Visible = True
            If Me.txtDiscPer.TextBox1.Text = "" Then
                Me.txtDiscPer.TextBox1.Text = "Discount %"
            End If
        Else
            Me.txtDiscPer.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Per-unit discount amount caption, shown for any value above zero.
    ''' </summary>
    Private Sub KpTextBox52_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmDisAmtChr.Text_Change
        If Val(Me.txtItmDisAmtChr.TextBox1.Text) > 0 Then
            Me.txtDisAmt.Visible = True
            If Me.txtDisAmt.TextBox1.Text = "" Then
                Me.txtDisAmt.TextBox1.Text = "Disc Amt/Unit"
            End If
        Else
            Me.txtDisAmt.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Total discount caption. Its control name is used as declared on the form.
    ''' </summary>
    Private Sub KpTextBox54_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTotalDisAmtChr.Text_Change
        If Val(Me.txtTotalDisAmtChr.TextBox1.Text) > 0 Then
            Me.txtTotalDisaamt.Visible = True
            If Me.txtTotalDisaamt.TextBox1.Text = "" Then
                Me.txtTotalDisaamt.TextBox1.Text = "Total Disc Amt"
            End If
        Else
            Me.txtTotalDisaamt.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Markup % caption. "0.5" shows it and "0" hides it.
    ''' </summary>
    Private Sub KpTextBox56_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMarkupChr.Text_Change
        If Val(Me.txtMarkupChr.TextBox1.Text) > 0 Then
            Me.txtMarkupPer.Visible = True
            If Me.txtMarkupPer.TextBox1.Text = "" Then
                Me.txtMarkupPer.TextBox1.Text = "Markup %"
            End If
        Else
            Me.txtMarkupPer.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Per-unit markup caption; same steps, with CalculateWidth after every change.
    ''' </summary>
    Private Sub KpTextBox58_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMarkupAmtChr.Text_Change
        If Val(Me.txtMarkupAmtChr.TextBox1.Text) > 0 Then
            Me.txtMarkupAmt.Visible = True
            If Me.txtMarkupAmt.TextBox1.Text = "" Then
                Me.txtMarkupAmt.TextBox1.Text = "Markup Amt/Unit"
            End If
        Else
            Me.txtMarkupAmt.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Total markup caption. Hiding it does not reset its heading.
    ''' </summary>
    Private Sub KpTextBox60_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTotalMarkupChr.Text_Change
        If Val(Me.txtTotalMarkupChr.TextBox1.Text) > 0 Then
            Me.txtTotalMarkupAmt.Visible = True
            If Me.txtTotalMarkupAmt.TextBox1.Text = "" Then
                Me.txtTotalMarkupAmt.TextBox1.Text = "Total Markup Amt"
            End If
        Else
            Me.txtTotalMarkupAmt.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Net price caption. Its default heading is "Rate", not the field's name, so a blank caption
    ''' shows as Rate once enabled.
    ''' </summary>
    Private Sub KpTextBox64_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNetPriceChr.Text_Change
        If Val(Me.txtNetPriceChr.TextBox1.Text) > 0 Then
            Me.txtNetPrice.Visible = True
            If Me.txtNetPrice.TextBox1.Text = "" Then
                Me.txtNetPrice.TextBox1.Text = "Rate"
            End If
        Else
            Me.txtNetPrice.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Amount-before-tax caption. "abc10" reads as 0 because Val finds no leading digits, so it
    ''' stays hidden.
    ''' </summary>
    Private Sub KpTextBox80_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmtBefTaxChr.Text_Change
        If Val(Me.txtAmtBefTaxChr.TextBox1.Text) > 0 Then
            Me.txtAmtBefTax.Visible = True
            If Me.txtAmtBefTax.TextBox1.Text = "" Then
                Me.txtAmtBefTax.TextBox1.Text = "Amount Before Tax"
            End If
        Else
            Me.txtAmtBefTax.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Amount caption, following txtAmtChr with the same zero-or-below hides rule.
    ''' </summary>
    Private Sub KpTextBox84_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmtChr.Text_Change
        If Val(Me.txtAmtChr.TextBox1.Text) > 0 Then
            Me.txtAmount.Visible = True
            If Me.txtAmount.TextBox1.Text = "" Then
                Me.txtAmount.TextBox1.Text = "Amount"
            End If
        Else
            Me.txtAmount.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Cess % caption. The percent and amount handlers for each tax are separate, so one can be
    ''' visible without the other.
    ''' </summary>
    Private Sub KpTextBox139_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCessPerChr.Text_Change
        If Val(Me.txtCessPerChr.TextBox1.Text) > 0 Then
            Me.txtCessPer.Visible = True
            If Me.txtCessPer.TextBox1.Text = "" Then
                Me.txtCessPer.TextBox1.Text = "Cess %"
            End If
        Else
            Me.txtCessPer.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Cess amount caption, toggled by txtCessAmtChr alone.
    ''' </summary>
    Private Sub KpTextBox137_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCessAmtChr.Text_Change
        If Val(Me.txtCessAmtChr.TextBox1.Text) > 0 Then
            Me.txtCessAmt.Visible = True
            If Me.txtCessAmt.TextBox1.Text = "" Then
                Me.txtCessAmt.TextBox1.Text = "Cess Amount"
            End If
        Else
            Me.txtCessAmt.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' CGST % caption. "9" shows it; clearing the box hides it again.
    ''' </summary>
    Private Sub KpTextBox72_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCGSTPerChr.Text_Change
        If Val(Me.txtCGSTPerChr.TextBox1.Text) > 0 Then
            Me.txtCGSTPer.Visible = True
            If Me.txtCGSTPer.TextBox1.Text = "" Then
                Me.txtCGSTPer.TextBox1.Text = "CGST %"
            End If
        Else
            Me.txtCGSTPer.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' CGST amount caption; same rule as its percent partner above.
    ''' </summary>
    Private Sub KpTextBox74_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCGSTAmtChr.Text_Change
        If Val(Me.txtCGSTAmtChr.TextBox1.Text) > 0 Then
            Me.txtCGSTAmt.Visible = True
            If Me.txtCGSTAmt.TextBox1.Text = "" Then
                Me.txtCGSTAmt.TextBox1.Text = "CGST Amount"
            End If
        Else
            Me.txtCGSTAmt.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' SGST % caption, independent of the CGST and IGST handlers.
    ''' </summary>
    Private Sub KpTextBox68_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSGSTPerChr.Text_Change
        If Val(Me.txtSGSTPerChr.TextBox1.Text) > 0 Then
            Me.txtSGSTPer.Visible = True
            If Me.txtSGSTPer.TextBox1.Text = "" Then
                Me.txtSGSTPer.TextBox1.Text = "SGST %"
            End If
        Else
            Me.txtSGSTPer.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' SGST amount caption. A positive value fills "SGST Amount" only if the caption is blank.
    ''' </summary>
    Private Sub KpTextBox70_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSGSTAmtChr.Text_Change
        If Val(Me.txtSGSTAmtChr.TextBox1.Text) > 0 Then
            Me.txtSGSTAmt.Visible = True
            If Me.txtSGSTAmt.TextBox1.Text = "" Then
                Me.txtSGSTAmt.TextBox1.Text = "SGST Amount"
            End If
        Else
            Me.txtSGSTAmt.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' IGST % caption. No handler here hides the CGST or SGST captions when IGST is shown; each
    ''' column follows only its own number box.
    ''' </summary>
    Private Sub KpTextBox78_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIGSTPerChr.Text_Change
        If Val(Me.txtIGSTPerChr.TextBox1.Text) > 0 Then
            Me.txtIGSTPer.Visible = True
            If Me.txtIGSTPer.TextBox1.Text = "" Then
                Me.txtIGSTPer.TextBox1.Text = "IGST %"
            End If
        Else
            Me.txtIGSTPer.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' IGST amount caption, the last of the column handlers, again ending in CalculateWidth.
    ''' </summary>
    Private Sub KpTextBox76_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIGSTAmtChr.Text_Change
        If Val(Me.txtIGSTAmtChr.TextBox1.Text) > 0 Then
            Me.txtIGSTAmt.Visible = True
            If Me.txtIGSTAmt.TextBox1.Text = "" Then
                Me.txtIGSTAmt.TextBox1.Text = "IGST Amount"
            End If
        Else
            Me.txtIGSTAmt.Visible = False
        End If
        Call CalculateWidth()
    End Sub

    ''' <summary>
    ''' Font type 9, using the same set, show, dispose and focus order as the type 8 button; focus
    ''' then goes to txtBillSunSubTotal.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle9.Click
        frmFontStyle.FontTypeID = 9
        frmFontStyle.ModMasterCode = ModMasterCode
        Call frmFontStyle.ShowDialog(Me)
        Call frmFontStyle.Dispose()
        Me.txtBillSunSubTotal.Focus()
    End Sub

    ''' <summary>
    ''' Font type 10; after the dialog closes, focus moves to txtFooterDec2.
    ''' </summary>
    Private Sub Button32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle10.Click
        frmFontStyle.FontTypeID = 10
        frmFontStyle.ModMasterCode = ModMasterCode
        Call frmFontStyle.ShowDialog(Me)
        Call frmFontStyle.Dispose()
        Me.txtFooterDec2.Focus()
    End Sub

    ''' <summary>
    ''' Font type 11; focus returns to txtFooterDec3.
    ''' </summary>
    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle11.Click
        frmFontStyle.FontTypeID = 11
        frmFontStyle.ModMasterCode = ModMasterCode
        Call frmFontStyle.ShowDialog(Me)
        Call frmFontStyle.Dispose()
        Me.txtFooterDec3.Focus()
    End Sub

    ''' <summary>
    ''' Font type 12; focus moves to the CheckBoxBank check box rather than a text box.
    ''' </summary>
    Private Sub Button33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle12.Click
        frmFontStyle.FontTypeID = 12
        frmFontStyle.ModMasterCode = ModMasterCode
        Call frmFontStyle.ShowDialog(Me)
        Call frmFontStyle.Dispose()
        Me.CheckBoxBank.Focus()
    End Sub

    ''' <summary>
    ''' Font type 13; focus goes to txtFooterBank2.
    ''' </summary>
    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle13.Click
        frmFontStyle.FontTypeID = 13
        frmFontStyle.ModMasterCode = ModMasterCode
        Call frmFontStyle.ShowDialog(Me)
        Call frmFontStyle.Dispose()
        Me.txtFooterBank2.Focus()
    End Sub

    ''' <summary>
    ''' Font type 14; focus moves to CheckBoxTermsCondition.
    ''' </summary>
    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle14.Click
        frmFontStyle.FontTypeID = 14
        frmFontStyle.ModMasterCode = ModMasterCode
        Call frmFontStyle.ShowDialog(Me)
        Call frmFontStyle.Dispose()
        Me.CheckBoxTermsCondition.Focus()
    End Sub

    ''' <summary>
    ''' Font type 15, with focus on txtFooterTerms2 afterwards.
    ''' </summary>
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle15.Click
        frmFontStyle.FontTypeID = 15
        frmFontStyle.ModMasterCode = ModMasterCode
        Call frmFontStyle.ShowDialog(Me)
        Call frmFontStyle.Dispose()
        Me.txtFooterTerms2.Focus()
    End Sub

    ''' <summary>
    ''' Font type 16, then focus to txtFooterTerms3.
    ''' </summary>
    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle16.Click
        frmFontStyle.FontTypeID = 16
        frmFontStyle.ModMasterCode = ModMasterCode
        Call frmFontStyle.ShowDialog(Me)
        Call frmFontStyle.Dispose()
        Me.txtFooterTerms3.Focus()
    End Sub

    ''' <summary>
    ''' Font type 17, then focus to txtFooterTerms4.
    ''' </summary>
    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle17.Click
        frmFontStyle.FontTypeID = 17
        frmFontStyle.ModMasterCode = ModMasterCode
        Call frmFontStyle.ShowDialog(Me)
        Call frmFontStyle.Dispose()
        Me.txtFooterTerms4.Focus()
    End Sub

    ''' <summary>
    ''' Font type 18, then focus to txtFooterTerms5.
    ''' </summary>
    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle18.Click
        frmFontStyle.FontTypeID = 18
        frmFontStyle.ModMasterCode = ModMasterCode
        Call frmFontStyle.ShowDialog(Me)
        Call frmFontStyle.Dispose()
        Me.txtFooterTerms5.Focus()
    End Sub

    ''' <summary>
    ''' Font type 19, then focus to txtFooterTerms6.
    ''' </summary>
    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle19.Click
        frmFontStyle.FontTypeID = 19
        frmFontStyle.ModMasterCode = ModMasterCode
        Call frmFontStyle.ShowDialog(Me)
        Call frmFontStyle.Dispose()
        Me.txtFooterTerms6.Focus()
    End Sub

    ''' <summary>
    ''' Font type 20; focus moves to CheckBoxSignatory.
    ''' </summary>
    Private Sub Button34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle20.Click
        frmFontStyle.FontTypeID = 20
        frmFontStyle.ModMasterCode = ModMasterCode
        Call frmFontStyle.ShowDialog(Me)
        Call frmFontStyle.Dispose()
        Me.CheckBoxSignatory.Focus()
    End Sub

    ''' <summary>
    ''' Font type 21; focus goes to txtFooterSign2.
    ''' </summary>
    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle21.Click
        frmFontStyle.FontTypeID = 21
        frmFontStyle.ModMasterCode = ModMasterCode
        Call frmFontStyle.ShowDialog(Me)
        Call frmFontStyle.Dispose()
        Me.txtFooterSign2.Focus()
    End Sub

    ''' <summary>
    ''' Font type 22, the highest ID passed here; focus goes to txtPrintReceiver.
    ''' </summary>
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFontStyle22.Click
        frmFontStyle.FontTypeID = 22
        frmFontStyle.ModMasterCode = ModMasterCode
        Call frmFontStyle.ShowDialog(Me)
        Call frmFontStyle.Dispose()
        Me.txtPrintReceiver.Focus()
    End Sub

    ''' <summary>
    ''' Closes the form through Close, which raises its closing events. This handler itself saves
    ''' nothing.
    ''' </summary>
    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

End Class
