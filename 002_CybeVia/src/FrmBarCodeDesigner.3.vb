' Lays out bar-code labels on a design area and turns each label's settings into data. Each label
' has a record in P_BarLabels, indexed by label number. The add buttons pick the next number from
' i through GetLastLabel, set P_Default1 and P_Default2, and call NewButton to create the label.
' Enter-key and list handlers write the edited options back into the record of the selected label
' (SelectedButn). ConvertLblIn flattens one record into a delimited string, and GetQrCodeImage
' draws a QR code from a record's colours and scale; the remaining handlers fill choice lists and
' step between the form's three tabs.
Imports ThoughtWorks.QRCode.Codec
Imports BarcodeLib


Partial Public Class FrmBarCodeDesigner
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Encodes the label's Caption followed by inputData, so a caption "ID:" with data "123"
    ''' encodes "ID:123". The code uses the label's foreground and background colours, and an empty
    ''' caption encodes the data alone.
    ''' </summary>
    Private Function GetQrCodeImage(ByVal P_Prow As Integer, ByVal inputData As String) As Bitmap
        Dim qrcodeEncoder As QRCodeEncoder = New QRCodeEncoder()
        Dim BackColor, ForeColor As System.Drawing.Color
        ForeColor = P_BarLabels(P_Prow).ForeColor
        BackColor = P_BarLabels(P_Prow).BackColor
        ' The label's FontSize is reused as the encoder's scale, so a larger font size on a QR
        ' label gives a larger code.
        qrcodeEncoder.QRCodeScale = P_BarLabels(P_Prow).FontSize
        qrcodeEncoder.QRCodeBackgroundColor = BackColor
        qrcodeEncoder.QRCodeForegroundColor = ForeColor
        Dim image As System.Drawing.Image = qrcodeEncoder.Encode(P_BarLabels(P_Prow).Caption & inputData)
        ' The pixels are copied into a new Bitmap so the encoder's image can be disposed at once;
        ' the caller owns the returned bitmap and must dispose it.
        Dim bitmap As Bitmap = New Bitmap(image)
        image.Dispose()
        Return bitmap
    End Function
    ''' <summary>
    ''' Builds one record string as "SrNo" plus the label number, then 33 fields joined by
    ''' "&lt;#Col$&gt;"; label 3 starts "SrNo3&lt;#Col$&gt;" followed by its LabelNo. Colours are
    ''' stored as ARGB integers. The composite and coding-structure names go through
    ''' MasterName2Code. Each field's position comes from this order, so inserting or moving a field
    ''' shifts every later field in the string.
    ''' </summary>
    Private Function ConvertLblIn(ByVal P_Code) As String
        ConvertLblIn = "SrNo" & P_Code & "<#Col$>" & P_BarLabels(P_Code).LabelNo _
                       & "<#Col$>" & P_BarLabels(P_Code).Labeltype _
                       & "<#Col$>" & P_BarLabels(P_Code).ExcelColumn _
                       & "<#Col$>" & P_BarLabels(P_Code).Value _
                       & "<#Col$>" & P_BarLabels(P_Code).Caption _
                       & "<#Col$>" & P_BarLabels(P_Code).ImagePath _
                       & "<#Col$>" & P_BarLabels(P_Code).BarWidth _
                       & "<#Col$>" & P_BarLabels(P_Code).BarCaption _
                       & "<#Col$>" & P_BarLabels(P_Code).ApplyRotation _
                       & "<#Col$>" & P_BarLabels(P_Code).Angel _
                       & "<#Col$>" & P_BarLabels(P_Code).Top _
                       & "<#Col$>" & P_BarLabels(P_Code).Left _
                       & "<#Col$>" & P_BarLabels(P_Code).Height _
                       & "<#Col$>" & P_BarLabels(P_Code).Width _
                       & "<#Col$>" & P_BarLabels(P_Code).PlaceMentofText _
                       & "<#Col$>" & P_BarLabels(P_Code).AlignMent _
                       & "<#Col$>" & P_BarLabels(P_Code).BackColor.ToArgb().ToString _
                       & "<#Col$>" & P_BarLabels(P_Code).ForeColor.ToArgb().ToString _
                       & "<#Col$>" & P_BarLabels(P_Code).FontName _
                       & "<#Col$>" & P_BarLabels(P_Code).StrikeOut _
                       & "<#Col$>" & P_BarLabels(P_Code).UnderLine _
                       & "<#Col$>" & P_BarLabels(P_Code).FontStyle _
                       & "<#Col$>" & P_BarLabels(P_Code).FontSize _
                       & "<#Col$>" & P_BarLabels(P_Code).MaxChar _
                       & "<#Col$>" & P_BarLabels(P_Code).MaxDeci _
                       & "<#Col$>" & P_BarLabels(P_Code).BarCaptionOnly _
                       & "<#Col$>" & P_BarLabels(P_Code).BarCodeFont _
                       & "<#Col$>" & P_BarLabels(P_Code).BarCodeType _
                       & "<#Col$>" & MasterName2Code(P_BarLabels(P_Code).BarCodeComposite, 1102) _
                       & "<#Col$>" & P_BarLabels(P_Code).EnableBarcodeCoding _
                       & "<#Col$>" & MasterName2Code(P_BarLabels(P_Code).BarcodeCodingStructure, 1103) _
                       & "<#Col$>" & P_BarLabels(P_Code).ApplyFormula _
                       & "<#Col$>" & P_BarLabels(P_Code).FormulaMethod
    End Function

    ''' <summary>
    ''' P_FormSave is set False before Close and Dispose run, so it already reads False while the
    ''' form is closing.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        'Close
        P_FormSave = False
        Me.Close() : Me.Dispose()
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if wired elsewhere; Button7's clicks are handled by
    ''' Button7_Click_1.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txtImg.Visible = True
    End Sub

    ''' <summary>
    ''' Clear All: after a Yes, every label on the design area and its record go, and the label
    ''' buttons wait for a new label as at the start.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click, CmdClearbarcode.Click
        ' Reset before the dialog opens, so closing the dialog without a Yes leaves it not equal
        ' to 1 and the handler exits without clearing anything.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.Question
        frmMsgYesNo.lblTitle.Text = "Clear All !"
        frmMsgYesNo.lblMsg.Text = "Do you want to remove all labels ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick <> 1 Then Exit Sub
        ' The label controls are removed first, then InitialClasBrcde resets the records, and i =
        ' 0 makes the next add button start again from candidate number 1.
        PictureBox4.Controls.Clear()
        InitialClasBrcde()
        i = 0
        ' Editing stays off until one of the add buttons turns these controls back on.
        GroupBox1.Enabled = False
        Button2.Enabled = False
        Button4.Enabled = False
    End Sub

    ''' <summary>
    ''' Config. Composite Structure: FrmComposite for this design's data source; spreadsheet
    ''' designs pick spreadsheet columns (P_R1 = 2).
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' P_BaCdeType and P_R1 are set before ShowDialog so the dialog has them when it opens.
        Dim Frm As New FrmComposite
        Frm.P_BaCdeType = P_BaCdeType
        Frm.P_R1 = If(P_PickBrCde = "Excel Sheet", 2, 1)
        Frm.ShowDialog(Me)
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' Enter on the selected label's Y/N options stores them in its record (what ConvertLblIn
    ''' saves); each option's own setting shows only for "Y".
    ''' </summary>
    Private Sub txtRotation_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRotation.Text_KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        P_BarLabels(SelectedButn).ApplyRotation = txtRotation.TextBox1.Text
        ' Any value other than "Y", including an empty one, hides both the angle label and its
        ' text box; the value is stored in the record either way.
        lblAngel.Visible = txtRotation.TextBox1.Text = "Y" : txtAngel.Visible = lblAngel.Visible
    End Sub

    Private Sub txtBarcodeCoding_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBarcodeCoding.Text_KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        P_BarLabels(SelectedButn).EnableBarcodeCoding = txtBarcodeCoding.TextBox1.Text
        ' The coding-structure button appears only for "Y"; the record keeps whatever text was
        ' entered.
        cmdbarcodecoding.Visible = txtBarcodeCoding.TextBox1.Text = "Y"
    End Sub

    Private Sub KpTextBox11_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpTextBox11.Text_KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        P_BarLabels(SelectedButn).ApplyFormula = KpTextBox11.TextBox1.Text
        Button11.Visible = KpTextBox11.TextBox1.Text = "Y"
    End Sub

    ''' <summary>Enter on the selected label's top, left, height or width redraws it there at that size.</summary>
    Private Sub TxtTop_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtTop.Text_KeyDown, txtLeft.Text_KeyDown, TxtHeigt.Text_KeyDown, txtWidth.Text_KeyDown
        ' Other keys only edit the text; the label is not moved or resized until Enter is pressed.
        If e.KeyCode = Keys.Enter Then SetBarCodelabel()
    End Sub

    ''' <summary>
    ''' The data field (or spreadsheet column for Excel designs) picked for the selected label. A data
    ''' field or bar-code label keeps its field in ExcelColumn too (as SetBarCodelabel), which the label print reads.
    ''' </summary>
    Private Sub KpListBox2_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpListBox2.Text_Change
        If P_PickBrCde = "Excel Sheet" Then
            P_BarLabels(SelectedButn).ExcelColumn = KpListBox2.TextBox1.Text
        Else
            P_BarLabels(SelectedButn).Value = KpListBox2.TextBox1.Text
            ' For other label types only Value changes, and ExcelColumn keeps its earlier content.
            If P_BarLabels(SelectedButn).Labeltype = "Data Field" Or P_BarLabels(SelectedButn).Labeltype = "Bar-Code" Then P_BarLabels(SelectedButn).ExcelColumn = KpListBox2.TextBox1.Text
        End If
    End Sub

    Private Sub KpListBox3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListBox3.Load
        ' Cleared first so a second Load does not add the items twice.
        KpListBox3.ListBox1.Items.Clear()
        KpListBox3.ListBox1.Items.Add("Simple")
        KpListBox3.ListBox1.Items.Add("Composite")
    End Sub

    Private Sub KpListBox5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListBox5.Load
        KpListBox5.ListBox1.Items.Clear()
        KpListBox5.ListBox1.Items.Add("Linear")
        ' These two names are the same P_Default2 values that CmdQR and CmdLinear pass to
        ' NewButton.
        KpListBox5.ListBox1.Items.Add("Qr Code")
    End Sub


    ''' <summary>
    ''' The current text is handed to the modal dialog
    ''' through P_BarCdeCodingStruct and read back only after ShowDialog returns, so these steps
    ''' must stay in this order.
    ''' </summary>
    Private Sub cmdbarcodecoding_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdbarcodecoding.Click
        P_BarCdeCodingStruct = lblCoding.Text
        FrmBCodingStruct.ShowDialog(Me)
        FrmBCodingStruct.Dispose()
        lblCoding.Text = P_BarCdeCodingStruct
        ' lblCoding already holds the returned structure when the label is redrawn.
        Call SetBarCodelabel()
    End Sub

    ''' <summary>
    ''' Every add button follows one order: enable the editing controls, raise i by one, let
    ''' GetLastLabel settle the number from that candidate, set the defaults, create the label with
    ''' NewButton, and move focus to the first input. After Clear All, i is 0, so the candidate
    ''' passed in is 1.
    ''' </summary>
    Private Sub cmdDataField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDataField.Click
        GroupBox1.Enabled = True
        Button4.Enabled = True
        Button2.Enabled = True
        i = i + 1
        i = GetLastLabel(i)
        ' The button's own caption is what NewButton gets in P_Default1, unlike the bar-code
        ' buttons, which pass the fixed text "Bar-Code".
        P_Default1 = cmdDataField.Text
        Call NewButton(i, True)
        ' Focus goes to the field list because a data field needs its source picked first.
        KpListBox2.Focus()
    End Sub

    ''' <summary>
    ''' P_Default2 is not set here, so it keeps its value from the previous add button.
    ''' </summary>
    Private Sub CmdPlainText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPlainText.Click
        GroupBox1.Enabled = True
        Button4.Enabled = True
        Button2.Enabled = True
        i = i + 1
        i = GetLastLabel(i)
        P_Default1 = CmdPlainText.Text
        Call NewButton(i, True)
        ' Plain text is typed in directly, so focus goes to the value box instead of the field
        ' list.
        txtValue.Focus()
    End Sub

    Private Sub CmdImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdImage.Click

        GroupBox1.Enabled = True
        Button4.Enabled = True
        Button2.Enabled = True
        i = i + 1
        i = GetLastLabel(i)
        P_Default1 = CmdImage.Text
        Call NewButton(i, True)
        ' An image label also starts at the field list.
        KpListBox2.Focus()
    End Sub

    Private Sub CmdQR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdQR.Click
        GroupBox1.Enabled = True
        Button4.Enabled = True
        Button2.Enabled = True
        i = i + 1
        i = GetLastLabel(i)
        ' Every bar-code kind shares P_Default1 "Bar-Code"; only P_Default2 sets the kind.
        P_Default1 = "Bar-Code"
        P_Default2 = "Qr Code"
        Call NewButton(i, True)

        KpListBox2.Focus()
    End Sub

    Private Sub CmdLinear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdLinear.Click
        GroupBox1.Enabled = True
        Button4.Enabled = True
        Button2.Enabled = True

        i = i + 1
        i = GetLastLabel(i)
        P_Default1 = "Bar-Code"
        P_Default2 = "Linear"
        Call NewButton(i, True)
        KpListBox2.Focus()
    End Sub

    Private Sub Button7_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        GroupBox1.Enabled = True
        Button4.Enabled = True
        Button2.Enabled = True

        i = i + 1
        i = GetLastLabel(i)
        P_Default1 = "Bar-Code"
        ' "PDF" is not one of the two items KpListBox5 offers, so it is reached only through this
        ' button.
        P_Default2 = "PDF"
        Call NewButton(i, True)
        KpListBox2.Focus()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        GroupBox1.Enabled = True
        Button4.Enabled = True
        Button2.Enabled = True

        i = i + 1
        i = GetLastLabel(i)
        P_Default1 = "Bar-Code"
        ' As with "PDF", "Data Matrix" is not in KpListBox5's items.
        P_Default2 = "Data Matrix"
        Call NewButton(i, True)

        KpListBox2.Focus()
    End Sub

    Private Sub TabPage3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage3.Click

    End Sub

    Private Sub KpListDefault1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListDefault1.Load
        KpListDefault1.ListBox1.Items.Clear()
        ' The items depend on which radio button is checked when the list loads.
        If RadioButton1.Checked = True Then
            KpListDefault1.ListBox1.Items.Add("Item Master Based")
            ' "Item + Parameter Based" is offered only when parameter details are switched on in
            ' the inventory configuration.
            If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
                KpListDefault1.ListBox1.Items.Add("Item + Parameter Based")
            End If
            KpListDefault1.ListBox1.Items.Add("Account Master Based")
            KpListDefault1.ListBox1.Items.Add("Inventory Voucher Based")

        Else
            KpListDefault1.ListBox1.Items.Add("Simple")
            KpListDefault1.ListBox1.Items.Add("Composite")
        End If


    End Sub

    Private Sub KpListBox6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListBox6.Load
        KpListBox6.ListBox1.Items.Clear()
        KpListBox6.ListBox1.Items.Add("Custom")
        KpListBox6.ListBox1.Items.Add("Predefined")

    End Sub

    Private Sub KpListBox7_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListBox7.Load
        KpListBox7.ListBox1.Items.Add("A4ST 16 100S")
        KpListBox7.ListBox1.Items.Add("A4ST 18 100S")
        KpListBox7.ListBox1.Items.Add("A4 20-R98282")
        KpListBox7.ListBox1.Items.Add("A4ST 21 100S")
        KpListBox7.ListBox1.Items.Add("A4ST 24 100S")
        KpListBox7.ListBox1.Items.Add("A4 30-S70293")
        KpListBox7.ListBox1.Items.Add("A4 32-S52354")
        KpListBox7.ListBox1.Items.Add("A4ST 33-R65253")
        KpListBox7.ListBox1.Items.Add("A4ST 36 100S")
        KpListBox7.ListBox1.Items.Add("A4ST 36-R48314")
        KpListBox7.ListBox1.Items.Add("A4ST 40 100S")
        KpListBox7.ListBox1.Items.Add("A4ST 56-100S")
        KpListBox7.ListBox1.Items.Add("A4ST 56 R48204")
        KpListBox7.ListBox1.Items.Add("A4ST 8 100S")
        KpListBox7.ListBox1.Items.Add("A4ST 12 100S")
        KpListBox7.ListBox1.Items.Add("A4ST 12A 100S")
        KpListBox7.ListBox1.Items.Add("A4ST 14 100S")
        KpListBox7.ListBox1.Items.Add("A4ST 65 100S")
        KpListBox7.ListBox1.Items.Add("A4ST 84 100S")
    End Sub

    Private Sub KpListDefault2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListDefault2.Load
        KpListDefault2.ListBox1.Items.Clear()
        KpListDefault2.ListBox1.Items.Add("Inches")
        KpListDefault2.ListBox1.Items.Add("Milimeter")
    End Sub

    Private Sub KpListDefault3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListDefault3.Load
        KpListDefault3.ListBox1.Items.Clear()
        ' Lists the printers installed on this machine at the time the list loads.
        For Each Printer As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            KpListDefault3.ListBox1.Items.Add(Printer)
        Next
    End Sub

    Private Sub KpListDefault4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListDefault4.Load
        KpListDefault4.ListBox1.Items.Clear()
        KpListDefault4.ListBox1.Items.Add("Cut Sheet")
        KpListDefault4.ListBox1.Items.Add("Continuous Roll")

    End Sub

    Private Sub KpTextBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpTextBox1.Load

    End Sub

    ''' <summary>Set Printer Configuration "Y" offers the printer list (saved as the format's printer).</summary>
    Private Sub KpTextBox1_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpTextBox1.Text_Change
        ' Reads TextControl rather than TextBox1.Text; Label13's enabled state and the printer
        ' list's visibility always change together.
        Label13.Enabled = KpTextBox1.TextControl = "Y" : KpListDefault3.Visible = Label13.Enabled
    End Sub

    Private Sub CmdNext1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNext1.Click
        ' Tab 0 holds the format settings, tab 1 the design area and tab 2 the last page; CmdNext1
        ' moves from the first tab to the design tab.
        TabControl1.SelectTab(1)
    End Sub

    ' The design tab's own Prev./Next, as CmdNext1 and BtnPrev3 step between the tabs.
    Private Sub BtnPrev2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrev2.Click
        TabControl1.SelectTab(0)
    End Sub

    Private Sub BtnNext2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNext2.Click
        TabControl1.SelectTab(2)
    End Sub

    ''' <summary>
    ''' Both radio buttons run the same test on RadioButton2.Checked, so either event gives the same
    ''' result. With RadioButton2 checked, the source list is hidden and focus moves to KpListBox6;
    ''' otherwise the list is shown and gets focus.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton2.Checked = True Then
            KpListDefault1.Visible = False
            Label4.Enabled = False
            KpListBox6.Focus()
        Else
            Label4.Enabled = True
            KpListDefault1.Visible = True
            KpListDefault1.Focus()
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        ' Same logic as RadioButton1_CheckedChanged; keep the two handlers identical when either
        ' changes.
        If RadioButton2.Checked = True Then
            KpListDefault1.Visible = False
            Label4.Enabled = False
            KpListBox6.Focus()
        Else
            Label4.Enabled = True
            KpListDefault1.Visible = True
            KpListDefault1.Focus()
        End If
    End Sub

    Private Sub BtnPrev3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrev3.Click
        ' Returns from the last tab to the design tab.
        TabControl1.SelectTab(1)
    End Sub

    Private Sub KpListBox2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListBox2.Load


    End Sub
End Class
