' Connects the controls of a multi-page tabbed form to shared behaviour. Every text change in the
' setting fields calls AllChangeSetting, and navigation buttons move between pages by fixed tab
' indexes. Most account lookup fields have a key handler: F3 or Alt+C opens frmAccount modally to
' add an account, and Alt+M or Ctrl+M opens it to modify the account named in the field. The
' dialog's result comes back through the shared strings Master_F3 and Master_AltM. After the
' dialog closes, a handler copies that result into the field's list and text box and then resets
' the strings to empty. Many Load and KeyDown handlers have empty bodies and do nothing.
Imports GALRAZO
Partial Public Class frmBSundry2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any edit to this field re-runs AllChangeSetting. The setting fields in the MI, Rec and Stk
    ''' groups all send their changes to that one routine, so it reacts to a change in any of them.
    ''' </summary>
    Private Sub txtAffMIAccounting_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccAffectStk.Text_Change
        AllChangeSetting()
    End Sub
    ''' <summary>
    ''' Left empty, so loading this control runs no extra code.
    ''' </summary>
    Private Sub txtAffAccount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccAffectMI.Load

    End Sub
    ''' <summary>
    ''' MI-side change, sent to the same AllChangeSetting routine as the stock-side field above.
    ''' </summary>
    Private Sub txtAffAccount_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccAffectMI.Text_Change
        AllChangeSetting()
    End Sub
    Private Sub txtAccPartyAdj_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdjPartyMI.Load

    End Sub
    Private Sub txtAccAffSpc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcHereMI.Load

    End Sub
    ''' <summary>
    ''' Special-account field for the MI group, handled the same way as its neighbours.
    ''' </summary>
    Private Sub txtAccAffSpc_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcHereMI.Text_Change
        AllChangeSetting()
    End Sub
    Private Sub txtOtherSide_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherMI.Load

    End Sub
    Private Sub txtOtherSide_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherMI.Text_Change
        AllChangeSetting()
    End Sub
    Private Sub txtAccPartyAdj_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdjPartyMI.Text_Change
        AllChangeSetting()
    End Sub

    Private Sub txtAffAccountRec_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccAffectRec.Load

    End Sub
    ''' <summary>
    ''' The Rec group's fields below follow the same pattern: an empty Load handler and a
    ''' Text_Change that calls AllChangeSetting.
    ''' </summary>
    Private Sub txtAffAccountRec_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccAffectRec.Text_Change
        AllChangeSetting()
    End Sub
    Private Sub txtOtherSideRec_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherRec.Load

    End Sub
    Private Sub txtOtherSideRec_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherRec.Text_Change
        AllChangeSetting()
    End Sub
    Private Sub txtAccPartyAdjRec_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdjPartyRec.Load

    End Sub
    Private Sub txtAccPartyAdjRec_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdjPartyRec.Text_Change
        AllChangeSetting()
    End Sub
    Private Sub txtAccAffSpcRec_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcHereRec.Load

    End Sub
    Private Sub txtAccAffSpcRec_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcHereRec.Text_Change
        AllChangeSetting()
    End Sub

    ''' <summary>
    ''' SelectTab takes a zero-based index, so 4 is the fifth page. These buttons hard-code their
    ''' targets, so inserting or reordering pages in the designer changes where every one of them
    ''' lands.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNextMI.Click
        TabControl1.SelectTab(4)
    End Sub

    ''' <summary>
    ''' Goes back to index 2, the third page.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        TabControl1.SelectTab(2)
    End Sub

    ''' <summary>
    ''' Returns to index 3. With cmdNextMI going to 4, this button and that one step back and forth
    ''' between pages 3 and 4.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        TabControl1.SelectTab(3)
    End Sub

    ''' <summary>
    ''' Advances to index 5. Button6 below goes from there back to 4.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNextRec.Click
        TabControl1.SelectTab(5)
    End Sub

    ''' <summary>
    ''' Back from index 5 to index 4, the page that cmdNextMI opens.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        TabControl1.SelectTab(4)
    End Sub

    ''' <summary>
    ''' This Next button does not change page; it moves focus to cmdSave, so Enter or Space then
    ''' activates saving directly.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNextStk.Click
        cmdSave.Focus()
    End Sub

    Private Sub s2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherStk.Load

    End Sub

    ''' <summary>
    ''' Stock-group fields update AllChangeSetting in the same way as the MI and Rec fields.
    ''' </summary>
    Private Sub s2_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherStk.Text_Change
        AllChangeSetting()
    End Sub

    Private Sub s4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdjPartyStk.Load

    End Sub

    Private Sub s4_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdjPartyStk.Text_Change
        AllChangeSetting()
    End Sub

    Private Sub s5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcHereStk.Load

    End Sub

    Private Sub s5_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcHereStk.Text_Change
        AllChangeSetting()
    End Sub

    ''' <summary>
    ''' The outer KeyDown is empty. This field's add and modify shortcuts are handled on
    ''' Text_KeyDown further down.
    ''' </summary>
    Private Sub txtSaleHeadPost_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSaleHeadPost.KeyDown

    End Sub

    Private Sub txtSaleHeadPost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSaleHeadPost.Load

    End Sub

    ''' <summary>
    ''' Empty, so key presses on this control's outer KeyDown are ignored here.
    ''' </summary>
    Private Sub txtPartyHeadPost_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPartyHeadPost.KeyDown

    End Sub

    Private Sub txtPartyHeadPost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPartyHeadPost.Load

    End Sub

    ''' <summary>
    ''' When the inner text part gains focus, the whole control is raised to the top of its
    ''' container's z-order, so overlapping sibling controls are drawn beneath it while the user
    ''' types.
    ''' </summary>
    Private Sub txtPurcHeadPost_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPurcHeadPost.Text_GotFocus
        txtPurcHeadPost.BringToFront()
    End Sub

    ''' <summary>
    ''' VB's And binds tighter than Or, so the first test reads F3 Or (C And Alt): F3 fires with or
    ''' without modifiers, but C only fires with Alt. The second test is (Alt And M) Or (Control And
    ''' M). Each branch checks the user's add or modify right first and leaves silently if it is
    ''' missing.
    ''' </summary>
    Private Sub txtPurcHeadPost_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPurcHeadPost.Text_KeyDown
        If (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            ' Puts frmAccount into add mode and empties Master_F3 before showing it, so a value
            ' left over from an earlier dialog cannot be mistaken for an account created this
            ' time.
            frmAccount.Master_F3New = True
            Master_F3 = ""

            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            ' ShowDialog blocks until frmAccount closes. A form shown modally is not disposed when
            ' it closes, so Dispose follows immediately.
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()


            ' If Master_F3 is still empty after the dialog, no new name came back, and the field
            ' keeps its current contents.
            If Master_F3 = "" Then Exit Sub

            ' The list is cut down to the single new name before SelectedIndex is set to 0.
            ' Setting index 0 on an empty list throws ArgumentOutOfRangeException, so the Add must
            ' come first.
            txtPurcHeadPost.ListBox1.Items.Clear()
            txtPurcHeadPost.ListBox1.Items.Add(Master_F3)

            txtPurcHeadPost.ListBox1.SelectedIndex = 0

            ' The text box is set last, so it shows the same name that the list now holds as its
            ' only, selected item.
            txtPurcHeadPost.TextBox1.Text = Master_F3
            ' Both shared strings are reset, so the next add or modify on any field starts from
            ' empty values.
            Master_F3 = ""
            Master_AltM = ""

        End If

        ' Holding Alt or Control together with M opens the same account form for editing the
        ' account currently named in the field.
        If e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The displayed name is turned into a master code for the form to open. Each
            ' apostrophe is doubled first, the escaping a quoted SQL string literal needs, so a
            ' name typed as A's Co is passed as A''s Co.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtPurcHeadPost.TextBox1.Text.Replace("'", "''"), 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' Master_AltM carries the account name back after a modify. If it is empty, the field
            ' is left as it was; otherwise the name replaces the list and text in the same order
            ' as in the add branch.
            If Master_AltM = "" Then Exit Sub

            txtPurcHeadPost.ListBox1.Items.Clear()
            txtPurcHeadPost.ListBox1.Items.Add(Master_AltM)
            txtPurcHeadPost.ListBox1.SelectedIndex = 0
            txtPurcHeadPost.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtPurcHeadPost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPurcHeadPost.Load

    End Sub

    Private Sub txtPartyHeadPurPost_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPartyHeadPurPost.Text_GotFocus
        txtPartyHeadPurPost.BringToFront()
    End Sub

    ''' <summary>
    ''' Same two shortcuts as txtPurcHeadPost_KeyDown, applied to the purchase party head field. The
    ''' handlers are textual copies, so a change to one must be repeated in each of them to keep all
    ''' the lookup fields behaving alike.
    ''' </summary>
    Private Sub txtPartyHeadPurPost_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPartyHeadPurPost.Text_KeyDown
        If (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            frmAccount.Master_F3New = True
            Master_F3 = ""

            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()


            ' No name returned means the purchase party field keeps its value.
            If Master_F3 = "" Then Exit Sub

            txtPartyHeadPurPost.ListBox1.Items.Clear()
            txtPartyHeadPurPost.ListBox1.Items.Add(Master_F3)

            txtPartyHeadPurPost.ListBox1.SelectedIndex = 0

            txtPartyHeadPurPost.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""

        End If

        If e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The current text of this field, with its apostrophes doubled, picks which account
            ' the modify dialog opens.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtPartyHeadPurPost.TextBox1.Text.Replace("'", "''"), 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub

            txtPartyHeadPurPost.ListBox1.Items.Clear()
            txtPartyHeadPurPost.ListBox1.Items.Add(Master_AltM)
            txtPartyHeadPurPost.ListBox1.SelectedIndex = 0
            txtPartyHeadPurPost.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtPartyHeadPurPost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPartyHeadPurPost.Load

    End Sub

    ''' <summary>
    ''' Add and modify shortcuts for the MI group's other-side posting account. Only the target
    ''' control differs from the handlers above.
    ''' </summary>
    Private Sub txtAccPostOtherMI_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAccPostOtherMI.Text_KeyDown
        If (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            frmAccount.Master_F3New = True
            Master_F3 = ""

            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()


            ' Nothing is written back unless the dialog filled Master_F3.
            If Master_F3 = "" Then Exit Sub

            txtAccPostOtherMI.ListBox1.Items.Clear()
            txtAccPostOtherMI.ListBox1.Items.Add(Master_F3)

            txtAccPostOtherMI.ListBox1.SelectedIndex = 0

            txtAccPostOtherMI.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""

        End If

        If e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' If the field's text does not match any account name, what MasterName2Code returns
            ' decides what the dialog opens.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtAccPostOtherMI.TextBox1.Text.Replace("'", "''"), 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub

            txtAccPostOtherMI.ListBox1.Items.Clear()
            txtAccPostOtherMI.ListBox1.Items.Add(Master_AltM)
            txtAccPostOtherMI.ListBox1.SelectedIndex = 0
            txtAccPostOtherMI.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtAccPostOtherMI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccPostOtherMI.Load

    End Sub

    ''' <summary>
    ''' Copy of the lookup shortcut handler for the MI group's special account head field.
    ''' </summary>
    Private Sub txtSpcAccHeadMI_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSpcAccHeadMI.Text_KeyDown
        If (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            frmAccount.Master_F3New = True
            Master_F3 = ""

            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()


            ' An empty result leaves the special account head unchanged.
            If Master_F3 = "" Then Exit Sub

            txtSpcAccHeadMI.ListBox1.Items.Clear()
            txtSpcAccHeadMI.ListBox1.Items.Add(Master_F3)

            txtSpcAccHeadMI.ListBox1.SelectedIndex = 0

            txtSpcAccHeadMI.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""

        End If

        ' Modify applies only when Alt or Control is held with M; M alone does nothing here.
        If e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtSpcAccHeadMI.TextBox1.Text.Replace("'", "''"), 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub

            txtSpcAccHeadMI.ListBox1.Items.Clear()
            txtSpcAccHeadMI.ListBox1.Items.Add(Master_AltM)
            txtSpcAccHeadMI.ListBox1.SelectedIndex = 0
            txtSpcAccHeadMI.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtSpcAccHeadMI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcAccHeadMI.Load

    End Sub

    ''' <summary>
    ''' Rec-group other-side account field, handled with the same add and modify logic.
    ''' </summary>
    Private Sub txtAccPostOtherRec_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAccPostOtherRec.Text_KeyDown
        If (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            frmAccount.Master_F3New = True
            Master_F3 = ""

            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()


            ' The field changes only when the add dialog returned a name.
            If Master_F3 = "" Then Exit Sub

            txtAccPostOtherRec.ListBox1.Items.Clear()
            txtAccPostOtherRec.ListBox1.Items.Add(Master_F3)

            txtAccPostOtherRec.ListBox1.SelectedIndex = 0

            txtAccPostOtherRec.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""

        End If

        If e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The Rec field's text, with apostrophes doubled, is looked up as the code of the
            ' account to modify.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtAccPostOtherRec.TextBox1.Text.Replace("'", "''"), 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub

            txtAccPostOtherRec.ListBox1.Items.Clear()
            txtAccPostOtherRec.ListBox1.Items.Add(Master_AltM)
            txtAccPostOtherRec.ListBox1.SelectedIndex = 0
            txtAccPostOtherRec.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtAccPostOtherRec_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccPostOtherRec.Load

    End Sub

    ''' <summary>
    ''' Rec-group special account head, using the same shortcut handling as the MI version.
    ''' </summary>
    Private Sub txtSpcAccHeadRec_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSpcAccHeadRec.Text_KeyDown
        If (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            frmAccount.Master_F3New = True
            Master_F3 = ""

            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()


            ' The early exit keeps the existing entry when the add produced no name.
            If Master_F3 = "" Then Exit Sub

            txtSpcAccHeadRec.ListBox1.Items.Clear()
            txtSpcAccHeadRec.ListBox1.Items.Add(Master_F3)

            txtSpcAccHeadRec.ListBox1.SelectedIndex = 0

            txtSpcAccHeadRec.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""

        End If

        If e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtSpcAccHeadRec.TextBox1.Text.Replace("'", "''"), 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub

            txtSpcAccHeadRec.ListBox1.Items.Clear()
            txtSpcAccHeadRec.ListBox1.Items.Add(Master_AltM)
            txtSpcAccHeadRec.ListBox1.SelectedIndex = 0
            txtSpcAccHeadRec.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtSpcAccHeadRec_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcAccHeadRec.Load

    End Sub

    ''' <summary>
    ''' Stock-group other-side account field, using the same shortcut handling. Unlike some fields,
    ''' no Load or GotFocus handler is attached to it in this code.
    ''' </summary>
    Private Sub txtAccPostOtherStk_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAccPostOtherStk.Text_KeyDown
        If (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            frmAccount.Master_F3New = True
            Master_F3 = ""

            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()


            ' Only a non-empty Master_F3 replaces this field's list and text.
            If Master_F3 = "" Then Exit Sub

            txtAccPostOtherStk.ListBox1.Items.Clear()
            txtAccPostOtherStk.ListBox1.Items.Add(Master_F3)

            txtAccPostOtherStk.ListBox1.SelectedIndex = 0

            txtAccPostOtherStk.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""

        End If

        If e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' Looks up the code of the account named in the stock-side field so the dialog can
            ' open it for editing.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtAccPostOtherStk.TextBox1.Text.Replace("'", "''"), 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub

            txtAccPostOtherStk.ListBox1.Items.Clear()
            txtAccPostOtherStk.ListBox1.Items.Add(Master_AltM)
            txtAccPostOtherStk.ListBox1.SelectedIndex = 0
            txtAccPostOtherStk.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Stock-group special account head, with the same add and modify shortcuts.
    ''' </summary>
    Private Sub txtSpcAccHeadStk_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSpcAccHeadStk.Text_KeyDown
        If (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            frmAccount.Master_F3New = True
            Master_F3 = ""

            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()


            ' With no name returned, the stock-side special head is left as it was.
            If Master_F3 = "" Then Exit Sub

            txtSpcAccHeadStk.ListBox1.Items.Clear()
            txtSpcAccHeadStk.ListBox1.Items.Add(Master_F3)

            txtSpcAccHeadStk.ListBox1.SelectedIndex = 0

            txtSpcAccHeadStk.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""

        End If

        If e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtSpcAccHeadStk.TextBox1.Text.Replace("'", "''"), 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub

            txtSpcAccHeadStk.ListBox1.Items.Clear()
            txtSpcAccHeadStk.ListBox1.Items.Add(Master_AltM)
            txtSpcAccHeadStk.ListBox1.SelectedIndex = 0
            txtSpcAccHeadStk.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Raises the sale head control above its siblings while its text part has focus, as the
    ''' purchase head does.
    ''' </summary>
    Private Sub txtSaleHeadPost_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSaleHeadPost.Text_GotFocus
        txtSaleHeadPost.BringToFront()
    End Sub

    ''' <summary>
    ''' Sale head shortcuts, hooked to Text_KeyDown rather than the empty outer KeyDown above;
    ''' otherwise identical to the other lookup handlers.
    ''' </summary>
    Private Sub txtSaleHeadPost_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSaleHeadPost.Text_KeyDown
        If (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            frmAccount.Master_F3New = True
            Master_F3 = ""

            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()


            ' An empty Master_F3 after the add dialog leaves the sale head untouched.
            If Master_F3 = "" Then Exit Sub

            txtSaleHeadPost.ListBox1.Items.Clear()
            txtSaleHeadPost.ListBox1.Items.Add(Master_F3)

            txtSaleHeadPost.ListBox1.SelectedIndex = 0

            txtSaleHeadPost.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""

        End If

        If e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The sale head's text, with apostrophes doubled, is converted to the master code for
            ' the modify dialog.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtSaleHeadPost.TextBox1.Text.Replace("'", "''"), 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub

            txtSaleHeadPost.ListBox1.Items.Clear()
            txtSaleHeadPost.ListBox1.Items.Add(Master_AltM)
            txtSaleHeadPost.ListBox1.SelectedIndex = 0
            txtSaleHeadPost.TextBox1.Text = Master_AltM
            ' Clearing Master_AltM here keeps this modify result from being read again by a later
            ' handler.
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' The party head control is raised to the front when its text part gains focus, the same as
    ''' the sale and purchase heads.
    ''' </summary>
    Private Sub txtPartyHeadPost_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPartyHeadPost.Text_GotFocus
        txtPartyHeadPost.BringToFront()
    End Sub

End Class
