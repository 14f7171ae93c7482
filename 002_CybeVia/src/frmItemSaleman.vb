''' <summary>
''' Edits the per-item settings for up to three salesmen, each on its own tab: whether a salesman is
''' specified, which salesman it is, the commission mode, the commission value and, for percentage
''' commission, whether it applies to the tax-inclusive or the taxable amount. Load builds the pick
''' lists, trims the tabs to the configured salesman count, and copies the shared
''' udtItemSalemanDetail record into the controls. Save copies the controls back into that record
''' and sets YesNoClick to 1, while Quit and the close label set it to 0. The Text_Change handlers
''' keep labels, visibility and enabled state in step with the Yes/No, mode and tax choices, and
''' picking a salesman pulls a default mode and rate from that salesman's master record. Key
''' handlers on the salesman fields open the salesman master form to add or modify an entry and pass
''' the result back through GlobalConstant fields.
''' </summary>
Public Class frmItemSaleman

    Public Sub New()
        InitializeComponent()
        ' The form-level key handler and the three salesman Text_Change handlers are attached here
        ' rather than with Handles; the other events are wired declaratively below.
        AddHandler Me.KeyDown, AddressOf frmItemSaleman_KeyDown
        AddHandler txtSalesMan1.Text_Change, AddressOf txtSalesMan1_Text_Change
        AddHandler txtSalesMan2.Text_Change, AddressOf txtSalesMan2_Text_Change
        AddHandler txtSalesMan3.Text_Change, AddressOf txtSalesMan3_Text_Change
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Writes slot 1 back into the shared record: Yes/No text becomes a Boolean, and the
        ' salesman name is turned back into its master code, so the record holds a code even
        ' though the field is named for a name.
        udtItemSalemanDetail.SpecifySalesman1 = MasterYesNo2TrueFalse(txtSpcSalesman1.TextBox1.Text)
        udtItemSalemanDetail.SalesmanName1 = C_MS.MasterName2Code(txtSalesMan1.TextBox1.Text, 19, 0)
        ' Mode is stored as the list position, so its meaning depends on which optional unit
        ' entries Load added; with AltUnit off and SubUnit on, "Per Sub Qty." is stored as 3.
        udtItemSalemanDetail.Mode1 = txtCommMode1.ListBox1.SelectedIndex
        ' The commission text box's string is assigned straight to the record field, relying on
        ' implicit conversion of whatever was typed.
        udtItemSalemanDetail.Commission1 = txtComm1.TextBox1.Text
        ' Only the exact text "Tax Include Amount" maps to 0; any other text, including an empty
        ' box, maps to 1.
        If txtTaxAppliedOn1.TextBox1.Text = "Tax Include Amount" Then
            udtItemSalemanDetail.SalesManAppliedOn1 = 0
        Else
            udtItemSalemanDetail.SalesManAppliedOn1 = 1
        End If

        ' Slot 2 is saved the same way as slot 1, even when its tab was removed because fewer
        ' salesmen are configured.
        udtItemSalemanDetail.SpecifySalesman2 = MasterYesNo2TrueFalse(txtSpcSalesman2.TextBox1.Text)
        udtItemSalemanDetail.SalesmanName2 = C_MS.MasterName2Code(txtSalesMan2.TextBox1.Text, 19, 0)
        udtItemSalemanDetail.Mode2 = txtCommMode2.ListBox1.SelectedIndex
        udtItemSalemanDetail.Commission2 = txtComm2.TextBox1.Text
        If txtTaxAppliedOn2.TextBox1.Text = "Tax Include Amount" Then
            udtItemSalemanDetail.SalesManAppliedOn2 = 0
        Else
            udtItemSalemanDetail.SalesManAppliedOn2 = 1
        End If

        ' Slot 3 follows the same mapping; values from hidden tabs are still written back as
        ' loaded.
        udtItemSalemanDetail.SpecifySalesman3 = MasterYesNo2TrueFalse(txtSpcSalesman3.TextBox1.Text)
        udtItemSalemanDetail.SalesmanName3 = C_MS.MasterName2Code(txtSalesMan3.TextBox1.Text, 19, 0)
        udtItemSalemanDetail.Mode3 = txtCommMode3.ListBox1.SelectedIndex
        udtItemSalemanDetail.Commission3 = txtComm3.TextBox1.Text
        If txtTaxAppliedOn3.TextBox1.Text = "Tax Include Amount" Then
            udtItemSalemanDetail.SalesManAppliedOn3 = 0
        Else
            udtItemSalemanDetail.SalesManAppliedOn3 = 1
        End If
        ' Records that the user saved; Quit and the close label set 0 instead, so code outside
        ' this form can tell the two outcomes apart after the form closes.
        YesNoClick = 1
        Me.Close()
    End Sub

    Private Sub frmItemSaleman_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Owner-draw mode means TabControl1_DrawItem paints every tab caption; the fixed ItemSize
        ' and Padding set the size of each tab header.
        TabControl1.Appearance = TabAppearance.Normal
        TabControl1.DrawMode = TabDrawMode.OwnerDrawFixed
        TabControl1.ItemSize = New Size(50, 22)
        TabControl1.Padding = New Point(40, 0)
        ' Each tax-basis picker gets the same two entries, with index 0 ("Tax Include Amount") as
        ' the default until the saved record is applied further down.
        txtTaxAppliedOn1.ListBox1.Items.Add("Tax Include Amount")
        txtTaxAppliedOn1.ListBox1.Items.Add("Taxable Amount")
        txtTaxAppliedOn1.ListBox1.SelectedIndex = 0
        txtTaxAppliedOn1.TextBox1.Text = "Tax Include Amount"
        Me.lblAppliedOn.Text = "Applied on (Tax Include Amount)"
        txtTaxAppliedOn2.ListBox1.Items.Add("Tax Include Amount")
        txtTaxAppliedOn2.ListBox1.Items.Add("Taxable Amount")
        txtTaxAppliedOn2.ListBox1.SelectedIndex = 0
        txtTaxAppliedOn2.TextBox1.Text = "Tax Include Amount"
        Me.lblAppliedOn2.Text = "Applied on (Tax Include Amount)"
        txtTaxAppliedOn3.ListBox1.Items.Add("Tax Include Amount")
        txtTaxAppliedOn3.ListBox1.Items.Add("Taxable Amount")
        txtTaxAppliedOn3.ListBox1.SelectedIndex = 0
        txtTaxAppliedOn3.TextBox1.Text = "Tax Include Amount"
        Me.lblAppliedOn3.Text = "Applied on (Tax Include Amount)"

        ' The configured salesman count decides how many tabs remain; tab captions come from the
        ' configured caption codes, converted to names.
        If ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 1 Then
            TabPage1.Text = C_MS.MasterCode2Name(ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption1)
            TabPage1.BorderStyle = BorderStyle.None
            ' AllCommissionMasterShow makes every slot list all salesmen; otherwise each slot uses
            ' its own list type (SalesMan1, SalesMan2, SalesMan3).
            If ConfAcctVij.udtAccountSalesManConfigDet.AllCommissionMasterShow Then
                txtSalesMan1.ListLoadType = ListLoadType.SalesMan
            Else
                txtSalesMan1.ListLoadType = ListLoadType.SalesMan1
            End If
            ' Removing the unused tabs also changes what the Next buttons do: selecting past the
            ' last remaining tab throws, and their error handler saves instead.
            TabControl1.TabPages.Remove(TabPage2)
            TabControl1.TabPages.Remove(TabPage3)
        ElseIf ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 2 Then
            TabPage1.Text = C_MS.MasterCode2Name(ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption1)
            TabPage1.BorderStyle = BorderStyle.None
            TabPage2.Text = C_MS.MasterCode2Name(ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption2)
            TabPage2.BorderStyle = BorderStyle.None
            If ConfAcctVij.udtAccountSalesManConfigDet.AllCommissionMasterShow Then
                txtSalesMan1.ListLoadType = ListLoadType.SalesMan
                txtSalesMan2.ListLoadType = ListLoadType.SalesMan
            Else
                txtSalesMan1.ListLoadType = ListLoadType.SalesMan1
                txtSalesMan2.ListLoadType = ListLoadType.SalesMan2
            End If
            TabControl1.TabPages.Remove(TabPage3)
        ElseIf ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 3 Then
            TabPage1.Text = C_MS.MasterCode2Name(ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption1)
            TabPage1.BorderStyle = BorderStyle.None
            TabPage2.Text = C_MS.MasterCode2Name(ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption2)
            TabPage2.BorderStyle = BorderStyle.None
            TabPage3.Text = C_MS.MasterCode2Name(ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption3)
            TabPage3.BorderStyle = BorderStyle.None
            If ConfAcctVij.udtAccountSalesManConfigDet.AllCommissionMasterShow Then
                txtSalesMan1.ListLoadType = ListLoadType.SalesMan
                txtSalesMan2.ListLoadType = ListLoadType.SalesMan
                txtSalesMan3.ListLoadType = ListLoadType.SalesMan
            Else
                txtSalesMan1.ListLoadType = ListLoadType.SalesMan1
                txtSalesMan2.ListLoadType = ListLoadType.SalesMan2
                txtSalesMan3.ListLoadType = ListLoadType.SalesMan3
            End If
        End If
        ' Mode entries are added in a fixed order, and the optional alternate and sub unit entries
        ' are added only when inventory configuration enables them. The saved Mode index below
        ' points into this list, so it must be filled first.
        txtCommMode1.ListBox1.Items.Add("Percentage")
        txtCommMode1.ListBox1.Items.Add("Lumpsum Amt")
        txtCommMode1.ListBox1.Items.Add("Per Main Qty.")
        If ConfInventoryVij.AltUnit Then
            txtCommMode1.ListBox1.Items.Add("Per Alt Qty.")
        End If
        If ConfInventoryVij.SubUnit Then
            txtCommMode1.ListBox1.Items.Add("Per Sub Qty.")
        End If
        txtCommMode1.ListBox1.SelectedIndex = 0
        txtCommMode1.TextBox1.Text = "Percentage"

        txtCommMode2.ListBox1.Items.Add("Percentage")
        txtCommMode2.ListBox1.Items.Add("Lumpsum Amt")
        txtCommMode2.ListBox1.Items.Add("Per Main Qty.")
        If ConfInventoryVij.AltUnit Then
            txtCommMode2.ListBox1.Items.Add("Per Alt Qty.")
        End If
        If ConfInventoryVij.SubUnit Then
            txtCommMode2.ListBox1.Items.Add("Per Sub Qty.")
        End If
        txtCommMode2.ListBox1.SelectedIndex = 0
        txtCommMode2.TextBox1.Text = "Percentage"

        txtCommMode3.ListBox1.Items.Add("Percentage")
        txtCommMode3.ListBox1.Items.Add("Lumpsum Amt")
        txtCommMode3.ListBox1.Items.Add("Per Main Qty.")
        If ConfInventoryVij.AltUnit Then
            txtCommMode3.ListBox1.Items.Add("Per Alt Qty.")
        End If
        If ConfInventoryVij.SubUnit Then
            txtCommMode3.ListBox1.Items.Add("Per Sub Qty.")
        End If
        txtCommMode3.ListBox1.SelectedIndex = 0
        txtCommMode3.TextBox1.Text = "Percentage"

        ' Saved values are applied only after every list is built. Setting SelectedIndex and then
        ' copying ListBox1.Text keeps the visible text in step with the selection.
        txtSpcSalesman1.TextBox1.Text = MasterTrueFalse2YesNo(udtItemSalemanDetail.SpecifySalesman1)
        ' The salesman name is set before the mode and commission. If its Text_Change fires here,
        ' SalesManDefaults fills in master defaults, and the next lines then overwrite them with
        ' the item's saved values.
        txtSalesMan1.TextBox1.Text = C_MS.MasterCode2Name(udtItemSalemanDetail.SalesmanName1)
        txtCommMode1.ListBox1.SelectedIndex = udtItemSalemanDetail.Mode1
        txtCommMode1.TextBox1.Text = txtCommMode1.ListBox1.Text
        ' Commission is shown with two decimals.
        txtComm1.TextBox1.Text = KPCurrencyFormat(udtItemSalemanDetail.Commission1, 2)

        txtSpcSalesman2.TextBox1.Text = MasterTrueFalse2YesNo(udtItemSalemanDetail.SpecifySalesman2)
        txtSalesMan2.TextBox1.Text = C_MS.MasterCode2Name(udtItemSalemanDetail.SalesmanName2)
        txtCommMode2.ListBox1.SelectedIndex = udtItemSalemanDetail.Mode2
        txtCommMode2.TextBox1.Text = txtCommMode2.ListBox1.Text
        txtComm2.TextBox1.Text = KPCurrencyFormat(udtItemSalemanDetail.Commission2, 2)

        txtSpcSalesman3.TextBox1.Text = MasterTrueFalse2YesNo(udtItemSalemanDetail.SpecifySalesman3)
        txtSalesMan3.TextBox1.Text = C_MS.MasterCode2Name(udtItemSalemanDetail.SalesmanName3)
        txtCommMode3.ListBox1.SelectedIndex = udtItemSalemanDetail.Mode3
        txtCommMode3.TextBox1.Text = txtCommMode3.ListBox1.Text
        txtComm3.TextBox1.Text = KPCurrencyFormat(udtItemSalemanDetail.Commission3, 2)
        ' SalesManAppliedOn uses 0 for tax-inclusive and any other value for taxable, the same
        ' mapping cmdSave_Click writes.
        If udtItemSalemanDetail.SalesManAppliedOn1 = 0 Then
            txtTaxAppliedOn1.TextBox1.Text = "Tax Include Amount"
            Me.lblAppliedOn.Text = "Applied on (Tax Include Amount)"
        Else
            txtTaxAppliedOn1.TextBox1.Text = "Taxable Amount"
            Me.lblAppliedOn.Text = "Applied on (Taxable Amount)"
        End If
        If udtItemSalemanDetail.SalesManAppliedOn2 = 0 Then
            txtTaxAppliedOn2.TextBox1.Text = "Tax Include Amount"
            Me.lblAppliedOn2.Text = "Applied on (Tax Include Amount)"
        Else
            txtTaxAppliedOn2.TextBox1.Text = "Taxable Amount"
            Me.lblAppliedOn2.Text = "Applied on (Taxable Amount)"
        End If
        If udtItemSalemanDetail.SalesManAppliedOn3 = 0 Then
            txtTaxAppliedOn3.TextBox1.Text = "Tax Include Amount"
            Me.lblAppliedOn3.Text = "Applied on (Tax Include Amount)"
        Else
            txtTaxAppliedOn3.TextBox1.Text = "Taxable Amount"
            Me.lblAppliedOn3.Text = "Applied on (Taxable Amount)"
        End If
        ' Z-order: each BringToFront puts the control on top, so in each slot the salesman field
        ' ends up topmost, then mode, tax basis and commission. The pickers' lists then draw over
        ' the fields below them.
        txtComm1.BringToFront()
        txtTaxAppliedOn1.BringToFront()
        txtCommMode1.BringToFront()
        txtSalesMan1.BringToFront()
        txtComm2.BringToFront()
        txtTaxAppliedOn2.BringToFront()
        txtCommMode2.BringToFront()
        txtSalesMan2.BringToFront()
        txtComm3.BringToFront()
        txtTaxAppliedOn3.BringToFront()
        txtCommMode3.BringToFront()
        txtSalesMan3.BringToFront()
    End Sub

    ''' <summary>
    ''' Closes without writing to udtItemSalemanDetail; YesNoClick 0 marks the edit as abandoned.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        YesNoClick = 0
        Me.Close()
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        YesNoClick = 0
        Me.Close()
    End Sub

#Region "User Defined Function and Event"

    ''' <summary>
    ''' Handles slot 1's salesman field. F3 or Alt+C adds a new salesman, and Alt+M or Ctrl+M
    ''' modifies the current one; each action is allowed only if the user's master rights permit it.
    ''' The two key sets never overlap, so at most one block runs per key press.
    ''' </summary>
    Private Sub txtSalesMan_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesMan1.Text_KeyDown
        If (e.KeyCode = Windows.Forms.Keys.F3) Or (e.KeyCode = Windows.Forms.Keys.C And e.Alt = True) Then

            If ConfUserControl.MasterDetails.Salesman_Add = False Then Exit Sub

            ' Master_F3 is cleared before the add dialog opens. An empty value afterwards
            ' therefore means no salesman was added, and the handler leaves the field alone.
            frmSaleMan.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmSaleMan.KpBackScreen1.lblTitle.Text = "SaleMan  Master - Add"
            frmSaleMan.ShowDialog(Me)
            ' Disposing the default frmSaleMan instance means the next use of frmSaleMan gets a
            ' fresh form, so the flags and title set before each ShowDialog apply to a new
            ' instance.
            frmSaleMan.Dispose()

            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' The list is replaced by the single new name and selected, so the field shows exactly
            ' what the master form returned. Both shared results are then cleared so a later key
            ' press starts clean.
            txtSalesMan1.ListBox1.Items.Clear()
            txtSalesMan1.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtSalesMan1.ListBox1.SelectedIndex = 0

            txtSalesMan1.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If

        If (e.Alt = True And e.KeyCode = Windows.Forms.Keys.M) Or (e.Control = True And e.KeyCode = Windows.Forms.Keys.M) Then

            If ConfUserControl.MasterDetails.Salesman_Modify = False Then Exit Sub

            frmSaleMan.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The modify dialog is told which record to open by converting the displayed name back
            ' to its master code.
            frmSaleMan.ModMasterCode = C_MS.MasterName2Code(txtSalesMan1.TextBox1.Text, 19, 0)
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()

            ' Master_AltM carries the possibly renamed salesman back; when it is empty the field
            ' keeps its current text.
            If GlobalConstant.Master_AltM = "" Then Exit Sub

            txtSalesMan1.ListBox1.Items.Clear()
            txtSalesMan1.ListBox1.Items.Add(Master_AltM)
            txtSalesMan1.ListBox1.SelectedIndex = 0

            txtSalesMan1.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    Private Sub txtSalesMan_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalesMan1.Validated
    End Sub

    ''' <summary>
    ''' Slot 1 only: the tax-basis picker and its label are available only for "Percentage" while
    ''' the mode field is visible, because tax basis matters only to a percentage commission.
    ''' </summary>
    Private Sub txtCommMode_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCommMode1.Text_Change
        If Me.txtCommMode1.TextBox1.Text = "Percentage" And Me.txtCommMode1.Visible = True Then
            lblCommApplied1.Enabled = True
            txtTaxAppliedOn1.Visible = True
        Else
            lblCommApplied1.Enabled = False
            txtTaxAppliedOn1.Visible = False
        End If
        If Me.txtCommMode1.TextBox1.Text = "Percentage" Then
            lblComm1.Text = "Commission Percent"
            lblPerQty1.Text = "%"
            ' The per-quantity modes overwrite lblAppliedOn, so returning to Percentage calls the
            ' tax-basis handler to restore the "Applied on (...)" text for the current choice.
            txtTaxAppliedOn1_Text_Change(sender, e)
        ElseIf Me.txtCommMode1.TextBox1.Text = "Lumpsum Amt" Then
            lblComm1.Text = "Commission"
            lblPerQty1.Text = "Lumpsum"
        ElseIf Me.txtCommMode1.TextBox1.Text = "Per Main Qty." Then
            lblComm1.Text = "Commission"
            lblPerQty1.Text = "/Main Unit"
            lblAppliedOn.Text = "Applied on Main Qty."
        ElseIf Me.txtCommMode1.TextBox1.Text = "Per Alt Qty." Then
            lblComm1.Text = "Commission"
            lblPerQty1.Text = "/Alt Unit"
            lblAppliedOn.Text = "Applied on Alt Qty."
        ElseIf Me.txtCommMode1.TextBox1.Text = "Per Sub Qty." Then
            lblComm1.Text = "Commission"
            lblPerQty1.Text = "/Sub Unit"
            lblAppliedOn.Text = "Applied on Sub Qty."
        End If

    End Sub

    Private Sub txtSpcSalesman_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcSalesman1.Text_Change
        ' Only the exact text "N" hides slot 1's salesman, mode, commission and tax fields; any
        ' other text, including empty, shows them.
        If Me.txtSpcSalesman1.TextBox1.Text = "N" Then
            Me.txtSalesMan1.Visible = False
            Me.lblName1.Enabled = False
            Me.txtCommMode1.Visible = False
            Me.txtComm1.Visible = False
            Me.txtTaxAppliedOn1.Visible = False
            Me.lblMode1.Enabled = False
            Me.lblComm1.Enabled = False
            Me.lblAppliedOn.Enabled = False
            Me.lblCommApplied1.Enabled = False
            Me.txtTaxAppliedOn1.Visible = False
        Else
            Me.txtSalesMan1.Visible = True
            Me.lblName1.Enabled = True
            Me.txtCommMode1.Visible = True
            Me.txtComm1.Visible = True
            Me.lblMode1.Enabled = True
            Me.lblComm1.Enabled = True
            Me.lblAppliedOn.Enabled = True
        End If

        ' When SMDefCommPick is anything but 2, the mode and commission fields stay visible but
        ' are locked. With 2, they are editable, and the mode label follows the Yes/No choice.
        If ConfAcctVij.udtAccountSalesManConfigDet.SMDefCommPick <> 2 Then
            Me.lblMode1.Enabled = False
            Me.lblComm1.Enabled = False
            Me.lblPerQty1.Enabled = False
            Me.lblAppliedOn.Enabled = False
            Me.txtCommMode1.Enabled = False
            Me.txtComm1.Enabled = False
        Else
            Me.lblMode1.Enabled = Me.txtSpcSalesman1.TextBox1.Text <> "N"
            Me.lblComm1.Enabled = True
            Me.lblPerQty1.Enabled = True
            Me.lblAppliedOn.Enabled = True
            Me.txtCommMode1.Enabled = True
            Me.txtComm1.Enabled = True
        End If

        ' Both branches above set lblMode1.Enabled, so at this point it reflects both
        ' SMDefCommPick and the Yes/No choice.
        If Me.txtCommMode1.TextBox1.Text = "Percentage" And lblMode1.Enabled = True Then
            lblCommApplied1.Enabled = True
            txtTaxAppliedOn1.Visible = True
        Else
            lblCommApplied1.Enabled = False
            txtTaxAppliedOn1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Paints each tab header centred in its tab rectangle. The selected tab gets a light blue fill
    ''' with bold white text, and the others get black text in the control's font on the untouched
    ''' background.
    ''' </summary>
    Private Sub TabControl1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TabControl1.DrawItem
        Dim g As Graphics = e.Graphics
        Dim t As TabPage = TabControl1.TabPages(e.Index)
        Dim r As Rectangle = TabControl1.GetTabRect(e.Index)
        Dim sfcolor1 As New SolidBrush(Color.Black)
        Dim sfcolor2 As New SolidBrush(Color.Red)
        Dim sfcolor As New SolidBrush(Color.White)
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        ' DrawItemState is a flag set, so the Selected bit is tested with a bitwise And rather
        ' than compared for equality.
        If CBool(e.State And DrawItemState.Selected) Then
            Using fillBrush As New SolidBrush(Color.FromArgb(153, 180, 209))
                g.FillRectangle(fillBrush, r)
            End Using
            ' The bold font is created for each paint and disposed right after drawing, as are the
            ' brushes and the StringFormat below.
            Dim f As New Font(Me.TabControl1.Font.Name, Me.TabControl1.Font.Size, FontStyle.Bold)
            g.DrawString(t.Text, f, sfcolor, r, sf)
            f.Dispose()
        Else
            g.DrawString(t.Text, e.Font, sfcolor1, r, sf)
        End If
        sfcolor1.Dispose()
        sfcolor2.Dispose()
        sfcolor.Dispose()
        sf.Dispose()
    End Sub

    ''' <summary>
    ''' Slot 2 version of the Yes/No handler, using the same rules as slot 1. The "N" branch here
    ''' leaves lblAppliedOn2 as it is; only the SMDefCommPick check changes that label.
    ''' </summary>
    Private Sub txtSpcSalesman2_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcSalesman2.Text_Change
        If Me.txtSpcSalesman2.TextBox1.Text = "N" Then
            Me.txtSalesMan2.Visible = False
            Me.lblName2.Enabled = False
            Me.txtCommMode2.Visible = False
            Me.txtComm2.Visible = False
            Me.txtTaxAppliedOn2.Visible = False
            Me.lblMode2.Enabled = False
            Me.lblComm2.Enabled = False
            Me.lblCommApplied2.Enabled = False
            Me.txtTaxAppliedOn2.Visible = False
        Else
            Me.txtSalesMan2.Visible = True
            Me.lblName2.Enabled = True
            Me.txtCommMode2.Visible = True
            Me.txtComm2.Visible = True
            Me.lblMode2.Enabled = True
            Me.lblComm2.Enabled = True
        End If

        If ConfAcctVij.udtAccountSalesManConfigDet.SMDefCommPick <> 2 Then
            Me.lblMode2.Enabled = False
            Me.lblComm2.Enabled = False
            Me.lblPerQty2.Enabled = False
            Me.lblAppliedOn2.Enabled = False
            Me.txtCommMode2.Enabled = False
            Me.txtComm2.Enabled = False
        Else
            Me.lblMode2.Enabled = Me.txtSpcSalesman2.TextBox1.Text <> "N"
            Me.lblComm2.Enabled = True
            Me.lblPerQty2.Enabled = True
            Me.lblAppliedOn2.Enabled = True
            Me.txtCommMode2.Enabled = True
            Me.txtComm2.Enabled = True
        End If

        ' The tax-basis picker shows only when the mode is "Percentage" and the mode label ended
        ' up enabled, which requires both a non-"N" choice and SMDefCommPick = 2.
        If Me.txtCommMode2.TextBox1.Text = "Percentage" And lblMode2.Enabled = True Then
            lblCommApplied2.Enabled = True
            txtTaxAppliedOn2.Visible = True
        Else
            lblCommApplied2.Enabled = False
            txtTaxAppliedOn2.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Slot 3 version of the Yes/No handler; it mirrors slot 2 control for control.
    ''' </summary>
    Private Sub txtSpcSalesman3_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcSalesman3.Text_Change
        If Me.txtSpcSalesman3.TextBox1.Text = "N" Then
            Me.txtSalesMan3.Visible = False
            Me.lblName3.Enabled = False
            Me.txtCommMode3.Visible = False
            Me.txtComm3.Visible = False
            Me.txtTaxAppliedOn3.Visible = False
            Me.lblMode3.Enabled = False
            Me.lblComm3.Enabled = False
            Me.lblCommApplied3.Enabled = False
            Me.txtTaxAppliedOn3.Visible = False
        Else
            Me.txtSalesMan3.Visible = True
            Me.lblName3.Enabled = True
            Me.txtCommMode3.Visible = True
            Me.txtComm3.Visible = True
            Me.lblMode3.Enabled = True
            Me.lblComm3.Enabled = True
        End If

        If ConfAcctVij.udtAccountSalesManConfigDet.SMDefCommPick <> 2 Then
            Me.lblMode3.Enabled = False
            Me.lblComm3.Enabled = False
            Me.lblPerQty3.Enabled = False
            Me.lblAppliedOn3.Enabled = False
            Me.txtCommMode3.Enabled = False
            Me.txtComm3.Enabled = False

        Else
            Me.lblMode3.Enabled = Me.txtSpcSalesman3.TextBox1.Text <> "N"
            Me.lblComm3.Enabled = True
            Me.lblPerQty3.Enabled = True
            Me.lblAppliedOn3.Enabled = True
            Me.txtCommMode3.Enabled = True
            Me.txtComm3.Enabled = True

        End If

        If Me.txtCommMode3.TextBox1.Text = "Percentage" And lblMode3.Enabled = True Then
            lblCommApplied3.Enabled = True
            txtTaxAppliedOn3.Visible = True
        Else
            lblCommApplied3.Enabled = False
            txtTaxAppliedOn3.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Slot 2 mode handler. Unlike slot 1, it changes only the commission caption and unit label
    ''' and never rewrites lblAppliedOn2, so no tax-basis refresh is needed.
    ''' </summary>
    Private Sub txtCommMode2_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCommMode2.Text_Change
        If Me.txtCommMode2.TextBox1.Text = "Percentage" And Me.txtCommMode2.Visible = True Then
            lblCommApplied2.Enabled = True
            txtTaxAppliedOn2.Visible = True
        Else
            lblCommApplied2.Enabled = False
            txtTaxAppliedOn2.Visible = False
        End If
        If Me.txtCommMode2.TextBox1.Text = "Percentage" Then
            lblComm2.Text = "Commission Percent"
            lblPerQty2.Text = "%"
        ElseIf Me.txtCommMode2.TextBox1.Text = "Lumpsum Amt" Then
            lblComm2.Text = "Commission"
            lblPerQty2.Text = "Lumpsum"
        ElseIf Me.txtCommMode2.TextBox1.Text = "Per Main Qty." Then
            lblComm2.Text = "Commission"
            lblPerQty2.Text = "/Main Unit"
        ElseIf Me.txtCommMode2.TextBox1.Text = "Per Alt Qty." Then
            lblComm2.Text = "Commission"
            lblPerQty2.Text = "/Alt Unit"
        ElseIf Me.txtCommMode2.TextBox1.Text = "Per Sub Qty." Then
            lblComm2.Text = "Commission"
            lblPerQty2.Text = "/Sub Unit"
        End If
    End Sub
    ''' <summary>
    ''' Slot 3 mode handler; it follows the slot 2 rules.
    ''' </summary>
    Private Sub txtCommMode3_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCommMode3.Text_Change
        If Me.txtCommMode3.TextBox1.Text = "Percentage" And Me.txtCommMode3.Visible = True Then
            lblCommApplied3.Enabled = True
            txtTaxAppliedOn3.Visible = True
        Else
            lblCommApplied3.Enabled = False
            txtTaxAppliedOn3.Visible = False
        End If
        If Me.txtCommMode3.TextBox1.Text = "Percentage" Then
            lblComm3.Text = "Commission Percent"
            lblPerQty3.Text = "%"
        ElseIf Me.txtCommMode3.TextBox1.Text = "Lumpsum Amt" Then
            lblComm3.Text = "Commission"
            lblPerQty3.Text = "Lumpsum"
        ElseIf Me.txtCommMode3.TextBox1.Text = "Per Main Qty." Then
            lblComm3.Text = "Commission"
            lblPerQty3.Text = "/Main Unit"
        ElseIf Me.txtCommMode3.TextBox1.Text = "Per Alt Qty." Then
            lblComm3.Text = "Commission"
            lblPerQty3.Text = "/Alt Unit"
        ElseIf Me.txtCommMode3.TextBox1.Text = "Per Sub Qty." Then
            lblComm3.Text = "Commission"
            lblPerQty3.Text = "/Sub Unit"
        End If
    End Sub

    ''' <summary>
    ''' Slot 2 copy of the add and modify shortcuts; the results go into txtSalesMan2.
    ''' </summary>
    Private Sub txtSalesMan2_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesMan2.Text_KeyDown
        If (e.KeyCode = Windows.Forms.Keys.F3) Or (e.KeyCode = Windows.Forms.Keys.C And e.Alt = True) Then

            If ConfUserControl.MasterDetails.Salesman_Add = False Then Exit Sub

            frmSaleMan.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmSaleMan.KpBackScreen1.lblTitle.Text = "SaleMan  Master - Add"
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()

            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtSalesMan2.ListBox1.Items.Clear()
            txtSalesMan2.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtSalesMan2.ListBox1.SelectedIndex = 0

            txtSalesMan2.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If

        If (e.Alt = True And e.KeyCode = Windows.Forms.Keys.M) Or (e.Control = True And e.KeyCode = Windows.Forms.Keys.M) Then

            If ConfUserControl.MasterDetails.Salesman_Modify = False Then Exit Sub

            frmSaleMan.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmSaleMan.ModMasterCode = C_MS.MasterName2Code(txtSalesMan2.TextBox1.Text, 19, 0)
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()

            If GlobalConstant.Master_AltM = "" Then Exit Sub

            txtSalesMan2.ListBox1.Items.Clear()
            txtSalesMan2.ListBox1.Items.Add(Master_AltM)
            txtSalesMan2.ListBox1.SelectedIndex = 0

            txtSalesMan2.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub
    ''' <summary>
    ''' Slot 3 copy of the add and modify shortcuts; the results go into txtSalesMan3.
    ''' </summary>
    Private Sub txtSalesMan3_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesMan3.Text_KeyDown
        If (e.KeyCode = Windows.Forms.Keys.F3) Or (e.KeyCode = Windows.Forms.Keys.C And e.Alt = True) Then

            If ConfUserControl.MasterDetails.Salesman_Add = False Then Exit Sub

            frmSaleMan.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmSaleMan.KpBackScreen1.lblTitle.Text = "SaleMan  Master - Add"
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()

            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtSalesMan3.ListBox1.Items.Clear()
            txtSalesMan3.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtSalesMan3.ListBox1.SelectedIndex = 0

            txtSalesMan3.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If

        If (e.Alt = True And e.KeyCode = Windows.Forms.Keys.M) Or (e.Control = True And e.KeyCode = Windows.Forms.Keys.M) Then

            If ConfUserControl.MasterDetails.Salesman_Modify = False Then Exit Sub

            frmSaleMan.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmSaleMan.ModMasterCode = C_MS.MasterName2Code(txtSalesMan3.TextBox1.Text, 19, 0)
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()

            If GlobalConstant.Master_AltM = "" Then Exit Sub

            txtSalesMan3.ListBox1.Items.Clear()
            txtSalesMan3.ListBox1.Items.Add(Master_AltM)
            txtSalesMan3.ListBox1.SelectedIndex = 0

            txtSalesMan3.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Next on tab 1. SelectTab with an index past the last tab throws. When tab 2 was removed,
    ''' that error jumps to ChangeTab2, and Next then saves, provided Save is enabled.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabNext1.Click
        On Error GoTo ChangeTab2
        TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
        Exit Sub
ChangeTab2:
        If cmdSave.Enabled = False Then
            ' On Error GoTo 0 switches off the handler before leaving, so later errors in this
            ' procedure are not routed back to the label.
            On Error GoTo 0
            Exit Sub
        Else
            Call cmdSave_Click(sender, e)
            On Error GoTo 0
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Next on tab 2 uses the same rule: it moves to tab 3 if that tab exists, and otherwise saves
    ''' when Save is enabled.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabNext2.Click
        On Error GoTo ChangeTab2
        TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
        Exit Sub
ChangeTab2:
        If cmdSave.Enabled = False Then
            On Error GoTo 0
            Exit Sub
        Else
            Call cmdSave_Click(sender, e)
            On Error GoTo 0
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Tab 3 is always the last tab, so its Next button saves directly, subject only to Save being
    ''' enabled.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabNext3.Click
        If cmdSave.Enabled = False Then
            Exit Sub
        Else
            Call cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' The Back buttons sit only on tabs 2 and 3, so the target index is at least 0.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabBack2.Click
        TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabBack3.Click
        TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
    End Sub

    ''' <summary>
    ''' Each tab change puts focus on that tab's Yes/No field, the first input in its slot. Indexes
    ''' follow the remaining tabs, which keep their order.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 0 Then
            txtSpcSalesman1.Focus()
        ElseIf TabControl1.SelectedIndex = 1 Then
            txtSpcSalesman2.Focus()
        ElseIf TabControl1.SelectedIndex = 2 Then
            txtSpcSalesman3.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Keeps the slot's "Applied on" caption in step with the tax-basis text, using the same
    ''' exact-match rule as the Save mapping; txtCommMode_Text_Change also calls this directly.
    ''' </summary>
    Private Sub txtTaxAppliedOn1_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTaxAppliedOn1.Text_Change
        If txtTaxAppliedOn1.TextBox1.Text = "Tax Include Amount" Then
            Me.lblAppliedOn.Text = "Applied on (Tax Include Amount)"
        Else
            Me.lblAppliedOn.Text = "Applied on (Taxable Amount)"
        End If
    End Sub
    Private Sub txtTaxAppliedOn3_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTaxAppliedOn3.Text_Change
        If txtTaxAppliedOn3.TextBox1.Text = "Tax Include Amount" Then
            Me.lblAppliedOn3.Text = "Applied on (Tax Include Amount)"
        Else
            Me.lblAppliedOn3.Text = "Applied on (Taxable Amount)"
        End If
    End Sub
    Private Sub txtTaxAppliedOn2_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTaxAppliedOn2.Text_Change
        If txtTaxAppliedOn2.TextBox1.Text = "Tax Include Amount" Then
            Me.lblAppliedOn2.Text = "Applied on (Tax Include Amount)"
        Else
            Me.lblAppliedOn2.Text = "Applied on (Taxable Amount)"
        End If
    End Sub
    ''' <summary>
    ''' Raising the focused tax-basis picker to the top keeps its list above neighbouring fields it
    ''' overlaps.
    ''' </summary>
    Private Sub txtTaxAppliedOn1_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTaxAppliedOn1.Text_GotFocus
        txtTaxAppliedOn1.BringToFront()
    End Sub

    Private Sub txtTaxAppliedOn2_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTaxAppliedOn2.Text_GotFocus
        txtTaxAppliedOn2.BringToFront()
    End Sub
    Private Sub txtTaxAppliedOn3_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTaxAppliedOn3.Text_GotFocus
        txtTaxAppliedOn3.BringToFront()
    End Sub

    Private Sub txtTaxAppliedOn1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTaxAppliedOn1.Load

    End Sub

    Private Sub txtSalesMan1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalesMan1.Load

    End Sub
#End Region

    ' Escape closes without saving; F2 saves as the Save button does.
    Private Sub frmItemSaleman_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub
    ' Picking a salesman fills its slot with the salesman master's commission mode and rate.
    Private Sub txtSalesMan1_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Each salesman slot passes its own three controls to the shared defaults routine.
        SalesManDefaults(txtSalesMan1, txtCommMode1, txtComm1)
    End Sub
    Private Sub txtSalesMan2_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        SalesManDefaults(txtSalesMan2, txtCommMode2, txtComm2)
    End Sub
    Private Sub txtSalesMan3_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        SalesManDefaults(txtSalesMan3, txtCommMode3, txtComm3)
    End Sub
    ''' <summary>
    ''' Parameters are typed Object, so the TextBox1 and ListBox1 members are resolved late at run
    ''' time; each argument must expose them as the picker controls here do.
    ''' </summary>
    Private Sub SalesManDefaults(ByVal SalesMan As Object, ByVal Mode As Object, ByVal Comm As Object)
        Dim Code As Long = C_MS.MasterName2Code(SalesMan.TextBox1.Text, 19, 0)
        ' A code of 0 means the name did not match a salesman, as with a cleared field. The mode
        ' and commission then keep their current values.
        If Code = 0 Then Exit Sub
        Dim udtSalesMan As GALRAZO.MasterConfig.udtMasterSalesMan = C_MConfig.LoadSalesMan(Code, 0, False)
        ' The master's mode index is applied only if this form's list has that entry. For example,
        ' with AltUnit and SubUnit both off the list holds 3 entries (0 to 2), so a master mode of
        ' 3 leaves the selection unchanged.
        If udtSalesMan.CommMode < Mode.ListBox1.Items.Count Then Mode.ListBox1.SelectedIndex = udtSalesMan.CommMode
        ' The text is copied from the list even when the selection did not change, so the field
        ' always matches the current selection.
        Mode.TextBox1.Text = Mode.ListBox1.Text
        ' The master's commission replaces whatever was typed, shown with two decimals.
        Comm.TextBox1.Text = KPCurrencyFormat(udtSalesMan.Commision, 2)
    End Sub
End Class
