''' <summary>
''' Edits the commission settings of up to three salesman slots held in the shared
''' udtAccountSalemanDetail structure. Load fills the choice lists first, keeps only as many tabs as
''' NumberOfSaleman asks for, and then copies the saved values into the controls. cmdSave_Click
''' copies every slot back and sets YesNoClick to 1, while Quit, the close label and Escape set it
''' to 0 and leave the structure untouched. The Text_Change handlers keep each slot's visible and
''' enabled controls in step with its Yes/No box, its commission mode and the SMDefCommPick setting.
''' Key handlers open frmSaleMan to add or modify a salesman, and its result comes back through the
''' shared strings Master_F3 and Master_AltM.
''' </summary>
Public Class frmAccountSaleman

    ''' <summary>
    ''' The form KeyDown handler and the three salesman Text_Change handlers are attached here
    ''' rather than with Handles clauses. Each AddHandler call adds one subscription per instance,
    ''' so adding a Handles clause for the same event as well would run the handler twice.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.KeyDown, AddressOf frmAccountSaleman_KeyDown
        AddHandler txtSalesMan1.Text_Change, AddressOf txtSalesMan1_Text_Change
        AddHandler txtSalesMan2.Text_Change, AddressOf txtSalesMan2_Text_Change
        AddHandler txtSalesMan3.Text_Change, AddressOf txtSalesMan3_Text_Change
    End Sub

    ''' <summary>
    ''' Copies all three slots from the controls into udtAccountSalemanDetail, including slots whose
    ''' tabs Load removed, and then closes the form. F2, Ctrl+S, Alt+S and the last tab's next
    ''' button also end up here.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        udtAccountSalemanDetail.SpecifySalesman1 = MasterYesNo2TrueFalse(Me.txtSpcSalesman1.TextBox1.Text)
        ' The shown name is stored as a master code, the reverse of the MasterCode2Name call that
        ' Load uses to display it.
        udtAccountSalemanDetail.SalesmanName1 = C_MS.MasterName2Code(Me.txtSalesMan1.TextBox1.Text, E_MasterType.Salesman, 0)
        ' The mode is stored as a list index, not as text, so the order in which Load adds the
        ' items defines the stored codes. For example, with AltUnit off and SubUnit on, "Per Sub
        ' Qty." is index 3, but with both on it is index 4.
        udtAccountSalemanDetail.Mode1 = Me.txtCommMode1.ListBox1.SelectedIndex
        udtAccountSalemanDetail.Commission1 = Me.txtComm1.TextBox1.Text
        ' This is an exact text comparison with the first item Load adds. Any other text,
        ' including an empty box, is stored as 1.
        If Me.txtTaxAppliedOn1.TextBox1.Text = "Tax Include Amount" Then
            udtAccountSalemanDetail.SalesManAppliedOn1 = 0
        Else
            udtAccountSalemanDetail.SalesManAppliedOn1 = 1
        End If
        udtAccountSalemanDetail.SpecifySalesman2 = MasterYesNo2TrueFalse(Me.txtSpcSalesman2.TextBox1.Text)
        udtAccountSalemanDetail.SalesmanName2 = C_MS.MasterName2Code(Me.txtSalesMan2.TextBox1.Text, E_MasterType.Salesman, 0)
        udtAccountSalemanDetail.Mode2 = Me.txtCommMode2.ListBox1.SelectedIndex
        udtAccountSalemanDetail.Commission2 = Me.txtComm2.TextBox1.Text
        If Me.txtTaxAppliedOn2.TextBox1.Text = "Tax Include Amount" Then
            udtAccountSalemanDetail.SalesManAppliedOn2 = 0
        Else
            udtAccountSalemanDetail.SalesManAppliedOn2 = 1
        End If
        udtAccountSalemanDetail.SpecifySalesman3 = MasterYesNo2TrueFalse(Me.txtSpcSalesman3.TextBox1.Text)
        udtAccountSalemanDetail.SalesmanName3 = C_MS.MasterName2Code(Me.txtSalesMan3.TextBox1.Text, E_MasterType.Salesman, 0)
        udtAccountSalemanDetail.Mode3 = Me.txtCommMode3.ListBox1.SelectedIndex
        udtAccountSalemanDetail.Commission3 = Me.txtComm3.TextBox1.Text
        If Me.txtTaxAppliedOn3.TextBox1.Text = "Tax Include Amount" Then
            udtAccountSalemanDetail.SalesManAppliedOn3 = 0
        Else
            udtAccountSalemanDetail.SalesManAppliedOn3 = 1
        End If
        ' YesNoClick records how the form closed: 1 here, and 0 on each quit path.
        YesNoClick = 1
        Me.Close()
    End Sub

    ''' <summary>
    ''' The order of steps matters here. The list items must exist before the saved indexes are
    ''' assigned, because a SelectedIndex at or above Items.Count throws
    ''' ArgumentOutOfRangeException. The default selections set first are then overwritten by the
    ''' saved values further down.
    ''' </summary>
    Private Sub frmAccountSaleman_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Me.TabControl1.Appearance = TabAppearance.Normal
        ' OwnerDrawFixed hands the painting of every tab header to TabControl1_DrawItem.
        Me.TabControl1.DrawMode = TabDrawMode.OwnerDrawFixed
        Me.TabControl1.ItemSize = New Size(50, 22)
        Me.TabControl1.Padding = New Point(40, 0)

        ' Index 0 and index 1 of this list match the 0 and 1 codes that cmdSave_Click writes to
        ' SalesManAppliedOn.
        Me.txtTaxAppliedOn1.ListBox1.Items.Add("Tax Include Amount")
        Me.txtTaxAppliedOn1.ListBox1.Items.Add("Taxable Amount")
        Me.txtTaxAppliedOn1.ListBox1.SelectedIndex = 0
        Me.txtTaxAppliedOn1.TextBox1.Text = "Tax Include Amount"

        Me.txtTaxAppliedOn2.ListBox1.Items.Add("Tax Include Amount")
        Me.txtTaxAppliedOn2.ListBox1.Items.Add("Taxable Amount")
        Me.txtTaxAppliedOn2.ListBox1.SelectedIndex = 0
        Me.txtTaxAppliedOn2.TextBox1.Text = "Tax Include Amount"

        Me.txtTaxAppliedOn3.ListBox1.Items.Add("Tax Include Amount")
        Me.txtTaxAppliedOn3.ListBox1.Items.Add("Taxable Amount")
        Me.txtTaxAppliedOn3.ListBox1.SelectedIndex = 0
        Me.txtTaxAppliedOn3.TextBox1.Text = "Tax Include Amount"

        ' NumberOfSaleman decides how many tabs remain, always removing tabs from the end. For
        ' example, 2 removes only TabPage3. Any value other than 1, 2 or 3 keeps all three tabs
        ' with their design-time captions and leaves ListLoadType unchanged.
        If ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 1 Then

            Me.TabPage1.Text = C_MS.MasterCode2Name(ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption1)
            Me.TabPage1.BorderStyle = BorderStyle.None
            ' When AllCommissionMasterShow is set, every slot shares the SalesMan list. Otherwise
            ' each slot gets its own list type (SalesMan1, SalesMan2, SalesMan3).
            If ConfAcctVij.udtAccountSalesManConfigDet.AllCommissionMasterShow Then
                Me.txtSalesMan1.ListLoadType = ListLoadType.SalesMan
            Else
                Me.txtSalesMan1.ListLoadType = ListLoadType.SalesMan1
            End If

            Me.TabControl1.TabPages.Remove(Me.TabPage2)
            Me.TabControl1.TabPages.Remove(Me.TabPage3)
        ElseIf ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 2 Then

            Me.TabPage1.Text = C_MS.MasterCode2Name(ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption1)
            Me.TabPage1.BorderStyle = BorderStyle.None

            Me.TabPage2.Text = C_MS.MasterCode2Name(ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption2)
            Me.TabPage2.BorderStyle = BorderStyle.None

            If ConfAcctVij.udtAccountSalesManConfigDet.AllCommissionMasterShow Then
                Me.txtSalesMan1.ListLoadType = ListLoadType.SalesMan
                Me.txtSalesMan2.ListLoadType = ListLoadType.SalesMan
            Else
                Me.txtSalesMan1.ListLoadType = ListLoadType.SalesMan1
                Me.txtSalesMan2.ListLoadType = ListLoadType.SalesMan2
            End If
            Me.TabControl1.TabPages.Remove(Me.TabPage3)
        ElseIf ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 3 Then
            Me.TabPage1.Text = C_MS.MasterCode2Name(ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption1)
            Me.TabPage1.BorderStyle = BorderStyle.None

            Me.TabPage2.Text = C_MS.MasterCode2Name(ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption2)
            Me.TabPage2.BorderStyle = BorderStyle.None

            Me.TabPage3.Text = C_MS.MasterCode2Name(ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption3)
            Me.TabPage3.BorderStyle = BorderStyle.None

            If ConfAcctVij.udtAccountSalesManConfigDet.AllCommissionMasterShow Then
                Me.txtSalesMan1.ListLoadType = ListLoadType.SalesMan
                Me.txtSalesMan2.ListLoadType = ListLoadType.SalesMan
                Me.txtSalesMan3.ListLoadType = ListLoadType.SalesMan
            Else
                Me.txtSalesMan1.ListLoadType = ListLoadType.SalesMan1
                Me.txtSalesMan2.ListLoadType = ListLoadType.SalesMan2
                Me.txtSalesMan3.ListLoadType = ListLoadType.SalesMan3
            End If
        End If

        ' The first three modes are always present. The Alt and Sub entries are added only when
        ' the inventory settings enable them, which shifts the index that a later entry occupies.
        Me.txtCommMode1.ListBox1.Items.Add("Percentage")
        Me.txtCommMode1.ListBox1.Items.Add("Lumpsum Amt")
        Me.txtCommMode1.ListBox1.Items.Add("Per Main Qty.")
        If ConfInventoryVij.AltUnit Then
            Me.txtCommMode1.ListBox1.Items.Add("Per Alt Qty.")
        End If
        If ConfInventoryVij.SubUnit Then
            Me.txtCommMode1.ListBox1.Items.Add("Per Sub Qty.")
        End If
        Me.txtCommMode1.ListBox1.SelectedIndex = 0
        Me.txtCommMode1.TextBox1.Text = "Percentage"

        Me.txtCommMode2.ListBox1.Items.Add("Percentage")
        Me.txtCommMode2.ListBox1.Items.Add("Lumpsum Amt")
        Me.txtCommMode2.ListBox1.Items.Add("Per Main Qty.")
        If ConfInventoryVij.AltUnit Then
            Me.txtCommMode2.ListBox1.Items.Add("Per Alt Qty.")
        End If
        If ConfInventoryVij.SubUnit Then
            Me.txtCommMode2.ListBox1.Items.Add("Per Sub Qty.")
        End If
        Me.txtCommMode2.ListBox1.SelectedIndex = 0
        Me.txtCommMode2.TextBox1.Text = "Percentage"

        Me.txtCommMode3.ListBox1.Items.Add("Percentage")
        Me.txtCommMode3.ListBox1.Items.Add("Lumpsum Amt")
        Me.txtCommMode3.ListBox1.Items.Add("Per Main Qty.")
        If ConfInventoryVij.AltUnit Then
            Me.txtCommMode3.ListBox1.Items.Add("Per Alt Qty.")
        End If
        If ConfInventoryVij.SubUnit Then
            Me.txtCommMode3.ListBox1.Items.Add("Per Sub Qty.")
        End If
        Me.txtCommMode3.ListBox1.SelectedIndex = 0
        Me.txtCommMode3.TextBox1.Text = "Percentage"

        ' This copies the saved slot into its controls. The mode and commission are set after the
        ' name, so if setting the name raises Text_Change and SalesManDefaults loads the master's
        ' defaults, the saved values assigned next still win.
        Me.txtSpcSalesman1.TextBox1.Text = MasterTrueFalse2YesNo(udtAccountSalemanDetail.SpecifySalesman1)
        Me.txtSalesMan1.TextBox1.Text = C_MS.MasterCode2Name(udtAccountSalemanDetail.SalesmanName1)
        ' The saved Mode1 must be below the current item count. For example, a saved 4 with
        ' AltUnit and SubUnit both off leaves only three items, and the ListBox then throws
        ' ArgumentOutOfRangeException.
        Me.txtCommMode1.ListBox1.SelectedIndex = udtAccountSalemanDetail.Mode1
        ' The text box is taken from the list's selected text so that the two agree for the mode
        ' handlers, which compare text rather than index.
        Me.txtCommMode1.TextBox1.Text = Me.txtCommMode1.ListBox1.Text
        Me.txtComm1.TextBox1.Text = KPCurrencyFormat(udtAccountSalemanDetail.Commission1, 2)

        Me.txtSpcSalesman2.TextBox1.Text = MasterTrueFalse2YesNo(udtAccountSalemanDetail.SpecifySalesman2)
        Me.txtSalesMan2.TextBox1.Text = C_MS.MasterCode2Name(udtAccountSalemanDetail.SalesmanName2)
        Me.txtCommMode2.ListBox1.SelectedIndex = udtAccountSalemanDetail.Mode2
        Me.txtCommMode2.TextBox1.Text = Me.txtCommMode2.ListBox1.Text
        Me.txtComm2.TextBox1.Text = KPCurrencyFormat(udtAccountSalemanDetail.Commission2, 2)


        Me.txtSpcSalesman3.TextBox1.Text = MasterTrueFalse2YesNo(udtAccountSalemanDetail.SpecifySalesman3)
        Me.txtSalesMan3.TextBox1.Text = C_MS.MasterCode2Name(udtAccountSalemanDetail.SalesmanName3)
        Me.txtCommMode3.ListBox1.SelectedIndex = udtAccountSalemanDetail.Mode3
        Me.txtCommMode3.TextBox1.Text = Me.txtCommMode3.ListBox1.Text
        Me.txtComm3.TextBox1.Text = KPCurrencyFormat(udtAccountSalemanDetail.Commission3, 2)

        ' A value of 0 shows "Tax Include Amount" and any other value shows "Taxable Amount",
        ' mirroring the save. Only the text box changes; the list selection stays at the index 0
        ' set earlier in Load.
        If udtAccountSalemanDetail.SalesManAppliedOn1 = 0 Then
            Me.txtTaxAppliedOn1.TextBox1.Text = "Tax Include Amount"
        Else
            Me.txtTaxAppliedOn1.TextBox1.Text = "Taxable Amount"
        End If

        If udtAccountSalemanDetail.SalesManAppliedOn2 = 0 Then
            Me.txtTaxAppliedOn2.TextBox1.Text = "Tax Include Amount"
        Else
            Me.txtTaxAppliedOn2.TextBox1.Text = "Taxable Amount"
        End If

        If udtAccountSalemanDetail.SalesManAppliedOn3 = 0 Then
            Me.txtTaxAppliedOn3.TextBox1.Text = "Tax Include Amount"
        Else
            Me.txtTaxAppliedOn3.TextBox1.Text = "Taxable Amount"
        End If
        ' Each BringToFront call moves its control to the top of the z-order, so the last call
        ' wins. Where the controls overlap, the salesman box ends up above the mode box, which
        ' sits above the tax box, which sits above the commission box.
        Me.txtComm1.BringToFront()
        Me.txtTaxAppliedOn1.BringToFront()
        Me.txtCommMode1.BringToFront()
        Me.txtSalesMan1.BringToFront()

        Me.txtComm2.BringToFront()
        Me.txtTaxAppliedOn2.BringToFront()
        Me.txtCommMode2.BringToFront()
        Me.txtSalesMan2.BringToFront()

        Me.txtComm3.BringToFront()
        Me.txtTaxAppliedOn3.BringToFront()
        Me.txtCommMode3.BringToFront()
        Me.txtSalesMan3.BringToFront()
    End Sub

    ' Escape cancels and F2, Ctrl+S or Alt+S saves, as the Quit and Save buttons do.
    Private Sub frmAccountSaleman_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Escape goes through cmdQuit_Click, so YesNoClick is 0 and nothing is saved.
        If e.KeyCode = Keys.Escape Then
            cmdQuit_Click(sender, e)
        ElseIf e.KeyCode = Keys.F2 Or (e.KeyCode = Keys.S And (e.Control Or e.Alt)) Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Edits are discarded because udtAccountSalemanDetail is written only in cmdSave_Click.
    ''' </summary>
    Private Sub cmdQuit_Click(sender As System.Object, e As System.EventArgs) Handles cmdQuit.Click
        YesNoClick = 0
        Me.Close()
    End Sub

    Private Sub lblClose_Click(sender As System.Object, e As System.EventArgs) Handles lblClose.Click
        YesNoClick = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' F3 or Alt+C adds a new salesman through frmSaleMan, and Alt+M or Ctrl+M modifies the
    ''' salesman named in the box. frmSaleMan is used through its default instance, and after
    ''' Dispose the next reference builds a fresh form.
    ''' </summary>
    Private Sub txtSalesMan_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSalesMan1.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            ' Without the Salesman_Add permission the key does nothing.
            If Not ConfUserControl.MasterDetails.Salesman_Add Then Exit Sub
            frmSaleMan.Master_F3New = True
            ' Master_F3 is emptied before the dialog opens, so an empty value afterward means no
            ' salesman was added.
            Master_F3 = ""
            frmSaleMan.KpBackScreen1.lblTitle.Text = "SaleMan  Master - Add"
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The list is replaced by the single new name so that its index 0 and the text box
            ' name agree.
            Me.txtSalesMan1.ListBox1.Items.Clear()
            Me.txtSalesMan1.ListBox1.Items.Add(Master_F3)
            Me.txtSalesMan1.ListBox1.SelectedIndex = 0
            Me.txtSalesMan1.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        ' And binds tighter than Or, so this condition is (Alt and M) or (Ctrl and M).
        If e.Alt And e.KeyCode = Keys.M Or (e.Control And e.KeyCode = Keys.M) Then
            If Not ConfUserControl.MasterDetails.Salesman_Modify Then Exit Sub
            frmSaleMan.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The dialog opens on the master code of the name currently in the box.
            frmSaleMan.ModMasterCode = C_MS.MasterName2Code(Me.txtSalesMan1.TextBox1.Text, E_MasterType.Salesman, 0)
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            ' An empty Master_AltM after the dialog means there is nothing to show. The value is
            ' emptied after each use here and in the add path, so a later call does not pick up an
            ' old name.
            If Master_AltM = "" Then Exit Sub
            Me.txtSalesMan1.ListBox1.Items.Clear()
            Me.txtSalesMan1.ListBox1.Items.Add(Master_AltM)
            Me.txtSalesMan1.ListBox1.SelectedIndex = 0
            Me.txtSalesMan1.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtSalesMan_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalesMan1.Validated
    End Sub

    ''' <summary>
    ''' Runs in two stages for slot 1. First, the tax box is shown only when the mode is Percentage
    ''' and the mode box is visible. Second, the captions follow the mode. Only the quantity modes
    ''' rewrite lblAppliedOn; Percentage and Lumpsum leave it as it was.
    ''' </summary>
    Private Sub txtCommMode_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtCommMode1.Text_Change
        ' The mode box is hidden when the slot's Yes/No box reads "N", so a switched-off slot
        ' never shows the tax box.
        If txtCommMode1.TextBox1.Text = "Percentage" And txtCommMode1.Visible Then
            lblCommApplied1.Enabled = True
            txtTaxAppliedOn1.Visible = True
        Else
            lblCommApplied1.Enabled = False
            txtTaxAppliedOn1.Visible = False
        End If

        If txtCommMode1.TextBox1.Text = "Percentage" Then
            Me.lblComm1.Text = "Commission Percent"
            Me.lblPerQty1.Text = "%"
        ElseIf txtCommMode1.TextBox1.Text = "Lumpsum Amt" Then
            Me.lblComm1.Text = "Commission"
            Me.lblPerQty1.Text = "Lumpsum"
        ElseIf txtCommMode1.TextBox1.Text = "Per Main Qty." Then
            Me.lblComm1.Text = "Commission"
            Me.lblPerQty1.Text = "/Main Unit"
            Me.lblAppliedOn.Text = "Applied on Main Qty."
        ElseIf txtCommMode1.TextBox1.Text = "Per Alt Qty." Then
            Me.lblComm1.Text = "Commission"
            Me.lblPerQty1.Text = "/Alt Unit"
            Me.lblAppliedOn.Text = "Applied on Alt Qty."

        ElseIf txtCommMode1.TextBox1.Text = "Per Sub Qty." Then
            Me.lblComm1.Text = "Commission"
            Me.lblPerQty1.Text = "/Sub Unit"
            Me.lblAppliedOn.Text = "Applied on Sub Qty."

        End If
    End Sub

    ''' <summary>
    ''' Applies three steps to slot 1, in order. First, "N" hides the slot's inputs. Second, an
    ''' SMDefCommPick other than 1 disables the mode and commission controls. Third, the tax box is
    ''' shown only for Percentage while lblMode1 is enabled. Because step three reads lblMode1 after
    ''' steps one and two, it combines both. For example, "Y" with SMDefCommPick 0 hides the tax box
    ''' even under Percentage.
    ''' </summary>
    Private Sub txtSpcSalesman_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtSpcSalesman1.Text_Change
        ' Only an exact "N" switches the slot off. Any other text, including an empty box, counts
        ' as yes.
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

        ' When defaults are not picked, the mode and commission boxes are disabled but stay
        ' visible, and cmdSave_Click still reads their values.
        If ConfAcctVij.udtAccountSalesManConfigDet.SMDefCommPick <> 1 Then
            Me.lblMode1.Enabled = False
            Me.lblComm1.Enabled = False
            Me.lblPerQty1.Enabled = False
            Me.lblAppliedOn.Enabled = False
            Me.txtCommMode1.Enabled = False
            Me.txtComm1.Enabled = False
        Else
            ' lblMode1 is enabled only for a "Y" slot, because step three uses it as the combined
            ' flag.
            Me.lblMode1.Enabled = Me.txtSpcSalesman1.TextBox1.Text <> "N"
            Me.lblComm1.Enabled = True
            Me.lblPerQty1.Enabled = True
            Me.lblAppliedOn.Enabled = True
            Me.txtCommMode1.Enabled = True
            Me.txtComm1.Enabled = True
        End If

        If txtCommMode1.TextBox1.Text = "Percentage" And lblMode1.Enabled Then
            lblCommApplied1.Enabled = True
            txtTaxAppliedOn1.Visible = True
        Else
            lblCommApplied1.Enabled = False
            txtTaxAppliedOn1.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Paints one tab header. A selected tab gets a filled background with bold white text, and the
    ''' others get black text in e.Font. The brushes, the font and the StringFormat are disposed at
    ''' the end because they hold GDI+ handles and this runs for every header on every repaint.
    ''' </summary>
    Private Sub TabControl1_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles TabControl1.DrawItem
        ' e.Index counts only the pages that remain after Load removed any.
        Dim currentTab As TabPage = Me.TabControl1.TabPages(e.Index)
        Dim r As Rectangle = Me.TabControl1.GetTabRect(e.Index)
        Dim normalBrush, selectedBrush As SolidBrush
        normalBrush = New SolidBrush(Color.Black)
        selectedBrush = New SolidBrush(Color.Red)
        Dim foreColorBrush As New SolidBrush(Color.White)
        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center

        ' And masks the Selected flag, and Convert.ToBoolean turns any nonzero result into True.
        If Convert.ToBoolean(e.State And DrawItemState.Selected) Then
            Using fillBrush As New SolidBrush(Color.FromArgb(153, 180, 209))
                e.Graphics.FillRectangle(fillBrush, r)
            End Using
            ' The bold font keeps the tab control's font name and size, and it is created and
            ' disposed on each paint.
            Dim newFont As New Font(TabControl1.Font.Name, TabControl1.Font.Size, FontStyle.Bold)
            e.Graphics.DrawString(currentTab.Text, newFont, foreColorBrush, r, sf)
            newFont.Dispose()
        Else
            e.Graphics.DrawString(currentTab.Text, e.Font, normalBrush, r, sf)
        End If
        normalBrush.Dispose()
        selectedBrush.Dispose()
        foreColorBrush.Dispose()
        sf.Dispose()
    End Sub

    ''' <summary>
    ''' Follows the same three steps as the slot 1 handler, applied to the slot 2 controls.
    ''' </summary>
    Private Sub txtSpcSalesman2_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtSpcSalesman2.Text_Change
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

        If ConfAcctVij.udtAccountSalesManConfigDet.SMDefCommPick <> 1 Then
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

        If txtCommMode2.TextBox1.Text = "Percentage" And lblMode2.Enabled Then
            lblCommApplied2.Enabled = True
            txtTaxAppliedOn2.Visible = True
        Else
            lblCommApplied2.Enabled = False
            txtTaxAppliedOn2.Visible = False
        End If

    End Sub

    Private Sub txtSpcSalesman3_Load(sender As System.Object, e As System.EventArgs) Handles txtSpcSalesman3.Load

    End Sub

    ''' <summary>
    ''' Follows the same three steps as the slot 1 handler, applied to the slot 3 controls.
    ''' </summary>
    Private Sub txtSpcSalesman3_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtSpcSalesman3.Text_Change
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

        If ConfAcctVij.udtAccountSalesManConfigDet.SMDefCommPick <> 1 Then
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

        If txtCommMode3.TextBox1.Text = "Percentage" And lblMode3.Enabled Then
            lblCommApplied3.Enabled = True
            txtTaxAppliedOn3.Visible = True
        Else
            lblCommApplied3.Enabled = False
            txtTaxAppliedOn3.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Uses the same two stages as the slot 1 mode handler. The difference is that slot 2 changes
    ''' no applied-on caption.
    ''' </summary>
    Private Sub txtCommMode2_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtCommMode2.Text_Change
        If txtCommMode2.TextBox1.Text = "Percentage" And txtCommMode2.Visible Then
            lblCommApplied2.Enabled = True
            txtTaxAppliedOn2.Visible = True
        Else
            lblCommApplied2.Enabled = False
            txtTaxAppliedOn2.Visible = False
        End If

        If txtCommMode2.TextBox1.Text = "Percentage" Then
            Me.lblComm2.Text = "Commission Percent"
            Me.lblPerQty2.Text = "%"
        ElseIf txtCommMode2.TextBox1.Text = "Lumpsum Amt" Then
            Me.lblComm2.Text = "Commission"
            Me.lblPerQty2.Text = "Lumpsum"
        ElseIf txtCommMode2.TextBox1.Text = "Per Main Qty." Then
            Me.lblComm2.Text = "Commission"
            Me.lblPerQty2.Text = "/Main Unit"
        ElseIf txtCommMode2.TextBox1.Text = "Per Alt Qty." Then
            Me.lblComm2.Text = "Commission"
            Me.lblPerQty2.Text = "/Alt Unit"
        ElseIf txtCommMode2.TextBox1.Text = "Per Sub Qty." Then
            Me.lblComm2.Text = "Commission"
            Me.lblPerQty2.Text = "/Sub Unit"
        End If
    End Sub

    ''' <summary>
    ''' Uses the same two stages as the slot 1 mode handler. The difference is that slot 3 changes
    ''' no applied-on caption.
    ''' </summary>
    Private Sub txtCommMode3_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtCommMode3.Text_Change
        If txtCommMode3.TextBox1.Text = "Percentage" And txtCommMode3.Visible Then
            lblCommApplied3.Enabled = True
            txtTaxAppliedOn3.Visible = True
        Else
            lblCommApplied3.Enabled = False
            txtTaxAppliedOn3.Visible = False
        End If

        If txtCommMode3.TextBox1.Text = "Percentage" Then
            Me.lblComm3.Text = "Commission Percent"
            Me.lblPerQty3.Text = "%"
        ElseIf txtCommMode3.TextBox1.Text = "Lumpsum Amt" Then
            Me.lblComm3.Text = "Commission"
            Me.lblPerQty3.Text = "Lumpsum"
        ElseIf txtCommMode3.TextBox1.Text = "Per Main Qty." Then
            Me.lblComm3.Text = "Commission"
            Me.lblPerQty3.Text = "/Main Unit"
        ElseIf txtCommMode3.TextBox1.Text = "Per Alt Qty." Then
            Me.lblComm3.Text = "Commission"
            Me.lblPerQty3.Text = "/Alt Unit"
        ElseIf txtCommMode3.TextBox1.Text = "Per Sub Qty." Then
            Me.lblComm3.Text = "Commission"
            Me.lblPerQty3.Text = "/Sub Unit"
        End If
    End Sub

    ''' <summary>
    ''' Works the same as the slot 1 key handler, applied to txtSalesMan2.
    ''' </summary>
    Private Sub txtSalesMan2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesMan2.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If Not ConfUserControl.MasterDetails.Salesman_Add Then Exit Sub
            frmSaleMan.Master_F3New = True
            Master_F3 = ""
            frmSaleMan.KpBackScreen1.lblTitle.Text = "SaleMan  Master - Add"
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_F3 = "" Then Exit Sub
            Me.txtSalesMan2.ListBox1.Items.Clear()
            Me.txtSalesMan2.ListBox1.Items.Add(Master_F3)
            Me.txtSalesMan2.ListBox1.SelectedIndex = 0
            Me.txtSalesMan2.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If e.Alt And e.KeyCode = Keys.M Or (e.Control And e.KeyCode = Keys.M) Then
            If Not ConfUserControl.MasterDetails.Salesman_Modify Then Exit Sub
            frmSaleMan.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmSaleMan.ModMasterCode = C_MS.MasterName2Code(Me.txtSalesMan2.TextBox1.Text, E_MasterType.Salesman, 0)
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_AltM = "" Then Exit Sub
            Me.txtSalesMan2.ListBox1.Items.Clear()
            Me.txtSalesMan2.ListBox1.Items.Add(Master_AltM)
            Me.txtSalesMan2.ListBox1.SelectedIndex = 0
            Me.txtSalesMan2.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Works the same as the slot 1 key handler, applied to txtSalesMan3.
    ''' </summary>
    Private Sub txtSalesMan3_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesMan3.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If Not ConfUserControl.MasterDetails.Salesman_Add Then Exit Sub
            frmSaleMan.Master_F3New = True
            Master_F3 = ""
            frmSaleMan.KpBackScreen1.lblTitle.Text = "SaleMan  Master - Add"
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_F3 = "" Then Exit Sub
            Me.txtSalesMan3.ListBox1.Items.Clear()
            Me.txtSalesMan3.ListBox1.Items.Add(Master_F3)
            Me.txtSalesMan3.ListBox1.SelectedIndex = 0
            Me.txtSalesMan3.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If e.Alt And e.KeyCode = Keys.M Or (e.Control And e.KeyCode = Keys.M) Then
            If Not ConfUserControl.MasterDetails.Salesman_Modify Then Exit Sub
            frmSaleMan.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmSaleMan.ModMasterCode = C_MS.MasterName2Code(Me.txtSalesMan3.TextBox1.Text, E_MasterType.Salesman, 0)
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_AltM = "" Then Exit Sub
            Me.txtSalesMan3.ListBox1.Items.Clear()
            Me.txtSalesMan3.ListBox1.Items.Add(Master_AltM)
            Me.txtSalesMan3.ListBox1.SelectedIndex = 0
            Me.txtSalesMan3.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtSalesMan2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalesMan2.Validated

    End Sub

    Private Sub txtSalesMan3_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalesMan3.Validated

    End Sub

    ''' <summary>
    ''' SelectTab throws ArgumentOutOfRangeException when no next tab exists, and On Error turns
    ''' that into a save. For example, with NumberOfSaleman 1 there is one page, so SelectTab(1)
    ''' fails and the form saves, provided cmdSave is enabled.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabNext1.Click
        On Error GoTo LabTabNext1
        Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex + 1)
        Exit Sub
LabTabNext1:
        If Not cmdSave.Enabled Then Exit Sub
        Call cmdSave_Click(sender, e)
    End Sub

    ''' <summary>
    ''' With two tabs, pressing this at index 1 finds no third page and saves instead.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabNext2.Click
        On Error GoTo LabTabNext1
        Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex + 1)
        Exit Sub
LabTabNext1:
        If Not cmdSave.Enabled Then Exit Sub
        Call cmdSave_Click(sender, e)
    End Sub

    ''' <summary>
    ''' No tab can follow the third, so this saves directly when cmdSave is enabled.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabNext3.Click
        If Not cmdSave.Enabled Then Exit Sub
        Call cmdSave_Click(sender, e)
    End Sub

    Private Sub txtSalesMan1_Load(sender As System.Object, e As System.EventArgs) Handles txtSalesMan1.Load

    End Sub

    Private Sub txtCommMode1_Load(sender As System.Object, e As System.EventArgs) Handles txtCommMode1.Load

    End Sub

    Private Sub txtSalesMan2_Load(sender As System.Object, e As System.EventArgs) Handles txtSalesMan2.Load

    End Sub

    Private Sub txtSalesMan3_Load(sender As System.Object, e As System.EventArgs) Handles txtSalesMan3.Load

    End Sub

    ''' <summary>
    ''' SelectedIndex - 1 is in range only when SelectedIndex is at least 1. No error handler is set
    ''' here, so at index 0 SelectTab would throw.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabBack2.Click
        Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex - 1)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabBack3.Click
        Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex - 1)
    End Sub

    ''' <summary>
    ''' Tabs are removed only from the end, so page index i is always slot i + 1, and focus goes to
    ''' that slot's Yes/No box.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If Me.TabControl1.SelectedIndex = 0 Then
            Me.txtSpcSalesman1.Focus()
        ElseIf Me.TabControl1.SelectedIndex = 1 Then
            Me.txtSpcSalesman2.Focus()
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Me.txtSpcSalesman3.Focus()
        End If
    End Sub

    Private Sub txtSpcSalesman1_Load(sender As System.Object, e As System.EventArgs) Handles txtSpcSalesman1.Load

    End Sub

    Private Sub txtSpcSalesman2_Load(sender As System.Object, e As System.EventArgs) Handles txtSpcSalesman2.Load

    End Sub

    Private Sub KpGroup3_Load(sender As System.Object, e As System.EventArgs) Handles KpGroup3.Load

    End Sub

    Private Sub txtTaxAppliedOn1_Load(sender As System.Object, e As System.EventArgs) Handles txtTaxAppliedOn1.Load

    End Sub

    ''' <summary>
    ''' Raises the focused tax box above the controls that Load stacked over it.
    ''' </summary>
    Private Sub txtTaxAppliedOn1_Text_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtTaxAppliedOn1.Text_GotFocus
        txtTaxAppliedOn1.BringToFront()
    End Sub

    Private Sub txtTaxAppliedOn2_Load(sender As System.Object, e As System.EventArgs) Handles txtTaxAppliedOn2.Load

    End Sub

    Private Sub txtTaxAppliedOn2_Text_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtTaxAppliedOn2.Text_GotFocus
        txtTaxAppliedOn2.BringToFront()
    End Sub

    Private Sub txtTaxAppliedOn3_Load(sender As System.Object, e As System.EventArgs) Handles txtTaxAppliedOn3.Load

    End Sub

    Private Sub txtTaxAppliedOn3_Text_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtTaxAppliedOn3.Text_GotFocus
        txtTaxAppliedOn3.BringToFront()
    End Sub
    ' A chosen salesman brings his commission mode and rate from the salesman master.
    Private Sub txtSalesMan1_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        SalesManDefaults(txtSalesMan1, txtCommMode1, txtComm1)
    End Sub
    Private Sub txtSalesMan2_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        SalesManDefaults(txtSalesMan2, txtCommMode2, txtComm2)
    End Sub
    Private Sub txtSalesMan3_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        SalesManDefaults(txtSalesMan3, txtCommMode3, txtComm3)
    End Sub
    ''' <summary>
    ''' The parameters are Object, so TextBox1 and ListBox1 are resolved at run time, which lets one
    ''' routine serve any slot's three controls.
    ''' </summary>
    Private Sub SalesManDefaults(ByVal SalesMan As Object, ByVal Mode As Object, ByVal Comm As Object)
        Dim Code As Long = C_MS.MasterName2Code(SalesMan.TextBox1.Text, 19, 0)
        ' A code of 0 leaves the mode and commission boxes untouched.
        If Code = 0 Then Exit Sub
        Dim udtSalesMan As GALRAZO.MasterConfig.udtMasterSalesMan = C_MConfig.LoadSalesMan(Code, 0, False)
        ' The master's CommMode is used as an index only when it is below the item count. For
        ' example, a CommMode of 4 with three items keeps the current selection, and the next line
        ' then copies that selection's text.
        If udtSalesMan.CommMode < Mode.ListBox1.Items.Count Then Mode.ListBox1.SelectedIndex = udtSalesMan.CommMode
        Mode.TextBox1.Text = Mode.ListBox1.Text
        ' The commission is always replaced by the master's rate once a nonzero code was found.
        Comm.TextBox1.Text = KPCurrencyFormat(udtSalesMan.Commision, 2)
    End Sub
End Class
