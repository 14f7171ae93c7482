' Edits the barcode and batch numbering settings held in
' GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet. Load fills the pick
' lists, copies each stored value into its control, and ends with BatchSetting so the layout
' follows the final batch type and barcode mode. While the user edits, the change handlers on
' batch type, mode, image and maintain fields show or hide the dependent controls. Only
' cmdSave_Click writes back: it turns the display texts and list positions into stored codes and
' then closes, while Escape and Label4 close without writing.
Option Explicit On
Public Class frmConfigParamBCN

    ''' <summary>
    ''' Escape closes without saving. Alt+S and F2 take the same path as the save button, passing
    ''' the key event args on as the EventArgs.
    ''' </summary>
    Private Sub frmConfigParamBCN_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then Call cmdSave_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Each pick list first gets fixed defaults, which are then overwritten from the stored
    ''' settings. A stored code that matches none of the checks leaves the default showing; for
    ''' example, a ParaTypeBatch of 3 keeps "UBC".
    ''' </summary>
    Private Sub frmConfigParamBCN_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        txtParaBatchType.Focus()

        ' The item texts must match the literal strings compared elsewhere in this form, since
        ' every later check compares TextBox1.Text with them exactly.
        txtParaBatchType.ListBox1.Items.Add("UBC")
        txtParaBatchType.ListBox1.Items.Add("Batch")
        txtParaBatchType.ListBox1.Items.Add("Both")
        txtParaBatchType.TextBox1.Text = "UBC"

        txtModeBarcode.ListBox1.Items.Add("Automatic")
        txtModeBarcode.ListBox1.Items.Add("Manual")
        txtModeBarcode.ListBox1.Items.Add("Semi Automatic")
        txtModeBarcode.TextBox1.Text = "Automatic"

        txtBarcodeFormat.ListBox1.Items.Add("Alpha Numeric")
        txtBarcodeFormat.ListBox1.Items.Add("Numeric")
        txtBarcodeFormat.ListBox1.Items.Add("Continuous Mode")
        txtBarcodeFormat.TextBox1.Text = "Alpha Numeric"

        ' These two lists are stored by position, not text, so their order fixes the stored
        ' meaning: index 0 is Full Date Format, 1 is Month-Year Format and 2 is Not Required.
        txtManuFormat.ListBox1.Items.Add("Full Date Format")
        txtManuFormat.ListBox1.Items.Add("Month-Year Format")
        txtManuFormat.ListBox1.Items.Add("Not Required")
        txtManuFormat.ListBox1.SelectedIndex = 0
        txtManuFormat.TextBox1.Text = "Full Date Format"

        txtExpiryFormat.ListBox1.Items.Add("Full Date Format")
        txtExpiryFormat.ListBox1.Items.Add("Month-Year Format")
        txtExpiryFormat.ListBox1.Items.Add("Not Required")
        txtExpiryFormat.ListBox1.SelectedIndex = 0
        txtExpiryFormat.TextBox1.Text = "Full Date Format"

        cmdSave.Enabled = True

        ' Setting ListBox1.Text selects the item with that text, and the next three lines set the
        ' shown text separately, so both the selection and the visible value follow the stored
        ' code 0, 1 or 2.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 0 Then txtParaBatchType.ListBox1.Text = "UBC"
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 1 Then txtParaBatchType.ListBox1.Text = "Batch"
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 2 Then txtParaBatchType.ListBox1.Text = "Both"

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 0 Then txtParaBatchType.TextBox1.Text = "UBC"
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 1 Then txtParaBatchType.TextBox1.Text = "Batch"
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 2 Then txtParaBatchType.TextBox1.Text = "Both"

        ' The stored value is used directly as an index into the three items added above, and the
        ' shown text is then read back from that selection.
        txtManuFormat.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat
        txtManuFormat.TextBox1.Text = txtManuFormat.ListBox1.Text

        txtExpiryFormat.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchExpiryDateFormat
        txtExpiryFormat.TextBox1.Text = txtExpiryFormat.ListBox1.Text

        txtMaintainManufacture.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainBatchManufacture)
        txtMaintainExpiryDate.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainExpiryDate)

        ' Mode, and below it format, are compared with the GlobalConstant codes; if none matches,
        ' the defaults Automatic and Alpha Numeric set above stay.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode = GlobalConstant.ModeBarcode_Automatic Then txtModeBarcode.TextBox1.Text = "Automatic"
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode = GlobalConstant.ModeBarcode_Manual Then txtModeBarcode.TextBox1.Text = "Manual"
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode = GlobalConstant.ModeBarcode_Semi_Automatic Then txtModeBarcode.TextBox1.Text = "Semi Automatic"

        txtPrefix.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
        ' BarcodeLength is numeric and is shown as text; cmdSave_Click turns it back into a number
        ' with Val.
        txtLength.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = GlobalConstant.BarcodeFormat_AlphaNumeric Then txtBarcodeFormat.TextBox1.Text = "Alpha Numeric"
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = GlobalConstant.BarcodeFormat_Numeric Then txtBarcodeFormat.TextBox1.Text = "Numeric"
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = GlobalConstant.BarcodeFormat_Continuous_Mode Then txtBarcodeFormat.TextBox1.Text = "Continuous Mode"

        txtUniqueBCN.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeUnique)
        txtDuplicate.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeDuplicateAllow)
        txtImageBarcode.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage)
        txtImagePath.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath

        ' When EnableParamterImage is set, the image option is hidden and forced to N, so a later
        ' save passes N to MasterYesNo2TrueFalse whatever was stored before.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then
            Label9.Enabled = False
            txtImageBarcode.Visible = False
            txtImageBarcode.TextBox1.Text = "N"
        End If
        ' Runs last so the layout reflects the final type, mode, maintain and image values,
        ' whatever the change handlers did while the fields were being filled.
        BatchSetting()
    End Sub

    ''' <summary>
    ''' Shows or hides fields from the mode. Automatic hides the duplicate option; Manual
    ''' hides prefix, length, format and uniqueness. BatchSetting then reapplies the batch type
    ''' rules, so the layout matches the type as well as the mode.
    ''' </summary>
    Private Sub KpListDefault1_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtModeBarcode.Text_Change
        ' These strings must match the mode item texts added in Load exactly.
        If txtModeBarcode.TextBox1.Text = "Automatic" Or txtModeBarcode.TextBox1.Text = "Semi Automatic" Then
            Label1.Enabled = True : txtPrefix.Visible = True
            Label3.Enabled = True : txtLength.Visible = True : Label5.Visible = True
            Label6.Enabled = True : txtBarcodeFormat.Visible = True
            Label7.Enabled = True : txtUniqueBCN.Visible = True

            ' Of the generated modes, only Semi Automatic offers the duplicate option; Automatic
            ' hides it.
            If txtModeBarcode.TextBox1.Text = "Semi Automatic" Then
                Label8.Enabled = True : txtDuplicate.Visible = True
            ElseIf txtModeBarcode.TextBox1.Text = "Automatic" Then
                Label8.Enabled = False : txtDuplicate.Visible = False
            End If

            Label9.Enabled = True : txtImageBarcode.Visible = True
        Else
            ' Reached by Manual and by any other text, empty included: the generation fields are
            ' hidden and only the duplicate and image options stay.
            Label1.Enabled = False : txtPrefix.Visible = False
            Label3.Enabled = False : txtLength.Visible = False : Label5.Visible = False
            Label6.Enabled = False : txtBarcodeFormat.Visible = False
            Label7.Enabled = False : txtUniqueBCN.Visible = False
            Label8.Enabled = True : txtDuplicate.Visible = True
            Label9.Enabled = True : txtImageBarcode.Visible = True
        End If
        BatchSetting()
    End Sub
    ''' <summary>
    ''' The image folder field and its browse button show only when the image option reads Y; any
    ''' other text, such as N or empty, hides them.
    ''' </summary>
    Private Sub KpTextBox4_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImageBarcode.Text_Change
        If txtImageBarcode.TextBox1.Text = "Y" Then
            txtImagePath.Visible = True : Button1.Visible = True
        Else
            txtImagePath.Visible = False : Button1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Every control is copied back, hidden ones included, so a field hidden by the current mode or
    ''' type still saves whatever text it holds, for example the prefix under Manual.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If txtModeBarcode.TextBox1.Text = "Automatic" Then GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode = GlobalConstant.ModeBarcode_Automatic
        If txtModeBarcode.TextBox1.Text = "Manual" Then GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode = GlobalConstant.ModeBarcode_Manual
        If txtModeBarcode.TextBox1.Text = "Semi Automatic" Then GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode = GlobalConstant.ModeBarcode_Semi_Automatic

        GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix = txtPrefix.TextBox1.Text
        ' Val reads the leading number and gives 0 for text without one: "12" stores 12, "12ab"
        ' stores 12 and "" stores 0.
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength = Val(txtLength.TextBox1.Text)
        ' A text matching none of the three leaves the stored format as it was; the same holds for
        ' the mode above and the batch type below.
        If txtBarcodeFormat.TextBox1.Text = "Alpha Numeric" Then GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = GlobalConstant.BarcodeFormat_AlphaNumeric
        If txtBarcodeFormat.TextBox1.Text = "Numeric" Then GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = GlobalConstant.BarcodeFormat_Numeric
        If txtBarcodeFormat.TextBox1.Text = "Continuous Mode" Then GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = GlobalConstant.BarcodeFormat_Continuous_Mode

        GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeUnique = GlobalConstant.MasterYesNo2TrueFalse(txtUniqueBCN.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeDuplicateAllow = GlobalConstant.MasterYesNo2TrueFalse(txtDuplicate.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = GlobalConstant.MasterYesNo2TrueFalse(txtImageBarcode.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath = txtImagePath.TextBox1.Text

        ' This reverses the Load mapping: UBC, Batch and Both save as 0, 1 and 2.
        If txtParaBatchType.TextBox1.Text = "UBC" Then GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 0
        If txtParaBatchType.TextBox1.Text = "Batch" Then GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 1
        If txtParaBatchType.TextBox1.Text = "Both" Then GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 2

        ' Saved as a list position, the reverse of Load: choosing Month-Year Format saves 1.
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat = txtManuFormat.ListBox1.SelectedIndex
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchExpiryDateFormat = txtExpiryFormat.ListBox1.SelectedIndex

        GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainBatchManufacture = GlobalConstant.MasterYesNo2TrueFalse(txtMaintainManufacture.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainExpiryDate = GlobalConstant.MasterYesNo2TrueFalse(txtMaintainExpiryDate.TextBox1.Text)
        ' Changes live only in GlobalConstant.ConfInventoryVij; nothing here writes them elsewhere.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without saving. Since only cmdSave_Click writes to the stored settings, any edits are
    ''' dropped.
    ''' </summary>
    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Browses for the image folder starting at the Desktop. Cancelling leaves the current path as
    ''' it was, and focus moves to Save either way.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim FD As New FolderBrowserDialog
        FD.RootFolder = Environment.SpecialFolder.Desktop
        If FD.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then txtImagePath.TextBox1.Text = FD.SelectedPath
        cmdSave.Focus()
    End Sub

    Private Sub txtLength_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLength.Load

    End Sub

    ''' <summary>
    ''' Raises any length below 5 to 5 on validation. "3" becomes 5, and empty or non-numeric text,
    ''' which Val reads as 0, also becomes 5; larger values are kept as typed.
    ''' </summary>
    Private Sub txtLength_Text_Validate(ByVal sender As Object) Handles txtLength.Text_Validate
        If Val(txtLength.TextBox1.Text) < 5 Then
            txtLength.TextBox1.Text = 5
            Exit Sub
        End If
    End Sub

    Private Sub txtModeBarcode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtModeBarcode.Load

    End Sub

    Private Sub txtStype_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaBatchType.Load

    End Sub

    ''' <summary>
    ''' A batch type change reruns the full layout, because the captions and the manufacture and
    ''' expiry fields depend on it.
    ''' </summary>
    Private Sub txtStype_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaBatchType.Text_Change
        BatchSetting()
    End Sub

    ''' <summary>
    ''' Lays out the form from the batch type text. Each branch sets the captions for barcode, batch
    ''' or both, then repeats the mode rules of the mode handler, the image path rule and the date
    ''' rules for that type. A type text matching none of the three branches changes nothing here
    ''' except the final image override.
    ''' </summary>
    Private Sub BatchSetting()
        If txtParaBatchType.TextBox1.Text = "UBC" Then
            Label10.Text = "Mode of Barcode No. Generation" : Label3.Text = "Length Of Barcode (In Character)"
            Label6.Text = "Barcode Number Format" : Label8.Text = "Allow Duplicate Barcode No."

            Label9.Text = "Image of Barcode No"
            txtModeBarcode.Visible = True
            Label10.Enabled = True
            If txtModeBarcode.TextBox1.Text = "Automatic" Or txtModeBarcode.TextBox1.Text = "Semi Automatic" Then
                Label1.Enabled = True : txtPrefix.Visible = True
                Label3.Enabled = True : txtLength.Visible = True : Label5.Visible = True
                Label6.Enabled = True : txtBarcodeFormat.Visible = True
                Label7.Enabled = True : txtUniqueBCN.Visible = True

                If txtModeBarcode.TextBox1.Text = "Semi Automatic" Then
                    Label8.Enabled = True : txtDuplicate.Visible = True
                ElseIf txtModeBarcode.TextBox1.Text = "Automatic" Then
                    Label8.Enabled = False : txtDuplicate.Visible = False
                End If

                Label9.Enabled = True : txtImageBarcode.Visible = True
            Else
                Label1.Enabled = False : txtPrefix.Visible = False
                Label3.Enabled = False : txtLength.Visible = False : Label5.Visible = False
                Label6.Enabled = False : txtBarcodeFormat.Visible = False
                Label7.Enabled = False : txtUniqueBCN.Visible = False
                Label8.Enabled = True : txtDuplicate.Visible = True
                Label9.Enabled = True : txtImageBarcode.Visible = True

            End If
            If txtImageBarcode.TextBox1.Text = "Y" Then
                txtImagePath.Visible = True : Button1.Visible = True
            Else
                txtImagePath.Visible = False : Button1.Visible = False
            End If


            ' UBC has no manufacture or expiry dates, so the maintain fields and their format
            ' pickers are hidden whatever their Y/N values.
            Label2.Enabled = False : txtMaintainManufacture.Visible = False : txtManuFormat.Visible = False
            Label11.Enabled = False : txtMaintainExpiryDate.Visible = False : txtExpiryFormat.Visible = False
        ElseIf txtParaBatchType.TextBox1.Text = "Batch" Then
            Label10.Text = "Mode of Batch Generation" : Label3.Text = "Length Of Batch (In Character)"
            Label6.Text = "Batch Number Format" : Label8.Text = "Allow Duplicate Batch"
            Label9.Text = "Image of Batch No"
            txtModeBarcode.Visible = True
            Label10.Enabled = True
            If txtModeBarcode.TextBox1.Text = "Automatic" Or txtModeBarcode.TextBox1.Text = "Semi Automatic" Then
                Label1.Enabled = True : txtPrefix.Visible = True
                Label3.Enabled = True : txtLength.Visible = True : Label5.Visible = True
                Label6.Enabled = True : txtBarcodeFormat.Visible = True
                ' Only the Batch type drops the uniqueness option for generated numbers, and it is
                ' forced to N so cmdSave_Click stores it off. Under Manual the field is hidden but
                ' its text is left as it is.
                Label7.Enabled = False : txtUniqueBCN.Visible = False : txtUniqueBCN.TextBox1.Text = "N"

                If txtModeBarcode.TextBox1.Text = "Semi Automatic" Then
                    Label8.Enabled = True : txtDuplicate.Visible = True
                ElseIf txtModeBarcode.TextBox1.Text = "Automatic" Then
                    Label8.Enabled = False : txtDuplicate.Visible = False
                End If
                Label9.Enabled = True : txtImageBarcode.Visible = True
            Else
                Label1.Enabled = False : txtPrefix.Visible = False
                Label3.Enabled = False : txtLength.Visible = False : Label5.Visible = False
                Label6.Enabled = False : txtBarcodeFormat.Visible = False
                Label7.Enabled = False : txtUniqueBCN.Visible = False
                Label8.Enabled = True : txtDuplicate.Visible = True
                Label9.Enabled = True : txtImageBarcode.Visible = True
            End If

            If txtImageBarcode.TextBox1.Text = "Y" Then
                txtImagePath.Visible = True : Button1.Visible = True
            Else
                txtImagePath.Visible = False : Button1.Visible = False
            End If
            ' Batch and Both show the maintain fields, and each format picker appears only when
            ' its maintain field reads Y.
            Label2.Enabled = True : txtMaintainManufacture.Visible = True : Label11.Enabled = True : txtMaintainExpiryDate.Visible = True

            If txtMaintainManufacture.TextBox1.Text = "Y" Then
                txtManuFormat.Visible = True
            Else
                txtManuFormat.Visible = False
            End If

            If txtMaintainExpiryDate.TextBox1.Text = "Y" Then
                txtExpiryFormat.Visible = True
            Else
                txtExpiryFormat.Visible = False
            End If

        ElseIf txtParaBatchType.TextBox1.Text = "Both" Then
            ' Both combines the Batch date rules with the UBC generation rules, including the
            ' uniqueness option.
            Label10.Text = "Mode of Barcode No./Batch Generation" : Label3.Text = "Length Of Barcode/Batch (In Character)"
            Label6.Text = "Barcode/Batch Number Format" : Label8.Text = "Allow Duplicate Barcode No./Batch"
            Label9.Text = "Image of Barcode/Batch No"
            Label2.Enabled = True : txtMaintainManufacture.Visible = True : Label11.Enabled = True : txtMaintainExpiryDate.Visible = True

            If txtMaintainManufacture.TextBox1.Text = "Y" Then
                txtManuFormat.Visible = True
            Else
                txtManuFormat.Visible = False
            End If

            If txtMaintainExpiryDate.TextBox1.Text = "Y" Then
                txtExpiryFormat.Visible = True
            Else
                txtExpiryFormat.Visible = False
            End If

            txtModeBarcode.Visible = True
            Label10.Enabled = True
            If txtModeBarcode.TextBox1.Text = "Automatic" Or txtModeBarcode.TextBox1.Text = "Semi Automatic" Then
                Label1.Enabled = True : txtPrefix.Visible = True
                Label3.Enabled = True : txtLength.Visible = True : Label5.Visible = True
                Label6.Enabled = True : txtBarcodeFormat.Visible = True
                Label7.Enabled = True : txtUniqueBCN.Visible = True

                If txtModeBarcode.TextBox1.Text = "Semi Automatic" Then
                    Label8.Enabled = True : txtDuplicate.Visible = True
                ElseIf txtModeBarcode.TextBox1.Text = "Automatic" Then
                    Label8.Enabled = False : txtDuplicate.Visible = False
                End If

                Label9.Enabled = True : txtImageBarcode.Visible = True
            Else
                Label1.Enabled = False : txtPrefix.Visible = False
                Label3.Enabled = False : txtLength.Visible = False : Label5.Visible = False
                Label6.Enabled = False : txtBarcodeFormat.Visible = False
                Label7.Enabled = False : txtUniqueBCN.Visible = False
                Label8.Enabled = True : txtDuplicate.Visible = True
                Label9.Enabled = True : txtImageBarcode.Visible = True
            End If
            If txtImageBarcode.TextBox1.Text = "Y" Then
                txtImagePath.Visible = True : Button1.Visible = True
            Else
                txtImagePath.Visible = False : Button1.Visible = False
            End If
        End If
        ' Runs after every branch, so when EnableParamterImage is set, the image option and its
        ' path controls stay hidden and N even if a branch has just shown them.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then
            Label9.Enabled = False : txtImageBarcode.Visible = False : txtImageBarcode.TextBox1.Text = "N"
            txtImagePath.Visible = False : Button1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Toggles only the manufacture format picker and does not check the batch type; under UBC it
    ''' is BatchSetting that keeps the picker hidden.
    ''' </summary>
    Private Sub KpTextBox1_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaintainManufacture.Text_Change
        If txtMaintainManufacture.TextBox1.Text = "Y" Then
            txtManuFormat.Visible = True
        Else
            txtManuFormat.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' The same rule for the expiry format picker, driven by the expiry maintain field and likewise
    ''' blind to the batch type.
    ''' </summary>
    Private Sub KpTextBox2_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaintainExpiryDate.Text_Change
        If txtMaintainExpiryDate.TextBox1.Text = "Y" Then
            txtExpiryFormat.Visible = True
        Else
            txtExpiryFormat.Visible = False
        End If
    End Sub
End Class
