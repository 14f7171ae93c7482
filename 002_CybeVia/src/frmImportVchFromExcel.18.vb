' Handles the keyboard shortcuts, field visibility and page buttons of a form whose lookup fields
' take account groups, item groups, tax categories, material centres and units. Each lookup field
' opens its master form with F3 or Alt+C to add, or with Alt+M or Ctrl+M to modify, but only when
' the matching ConfUserControl.MasterDetails permission is set. The master form hands its result
' back through the shared Master_F3 or Master_AltM strings, which the handler copies into the
' field's list and text and then clears. Typing N in the new party or new item field hides the
' fields used to create those records, and tax and inventory settings switch further unit fields
' on or off. The tab buttons call saveFormat before changing page, and Quit asks for confirmation
' first.
Imports GALRAZO

Partial Public Class frmImportVchFromExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Add path: Master_F3 is blanked before the dialog, so if it is still empty afterwards nothing
    ''' was saved and the field is left as it was. A saved name becomes the only list entry and is
    ''' selected.
    ''' </summary>
    Private Sub txtAccGrp_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAccGrp.Text_KeyDown
        Dim i As Long

        If ((e.KeyCode = Keys.F3) Or ((e.KeyCode = Keys.C) And (e.Alt = True))) Then
            ' Without add permission the key press is ignored and the handler returns.
            If ConfUserControl.MasterDetails.AccountGroup_Add = False Then Exit Sub

            frmAccGrp.Master_F3New = True
            Master_F3 = ""
            frmAccGrp.KpBackScreen1.lblTitle.Text = "Account Group Master - Add"
            ' ShowDialog blocks until the master form closes. Disposing the default instance makes
            ' the next access build a fresh form, which is why the flag and title are set again on
            ' every call.
            frmAccGrp.ShowDialog(Me)
            frmAccGrp.Dispose()
            If Master_F3 = "" Then Exit Sub
            Me.txtAccGrp.ListBox1.Items.Clear()
            Me.txtAccGrp.ListBox1.Items.Add(CStr(Master_F3))
            Me.txtAccGrp.ListBox1.SelectedIndex = 0
            Me.txtAccGrp.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If

        If ((e.Alt = True) And (e.KeyCode = Keys.M)) Or ((e.Control = True) And (e.KeyCode = Keys.M)) Then
            If ConfUserControl.MasterDetails.AccountGroup_Modify = False Then Exit Sub

            frmAccGrp.KpBackScreen1.lblTitle.Text = "Modify Account Group Master"
            ' The field text, with single quotes doubled, is turned into a master code so the
            ' modify form opens on that record.
            frmAccGrp.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(Me.txtAccGrp.TextBox1.Text.Replace("'", "''"), 1, i)
            frmAccGrp.ShowDialog(Me)
            frmAccGrp.Dispose()
            ' The modify form reports the resulting name through Master_AltM. An empty value
            ' leaves the field unchanged.
            If Master_AltM = "" Then Exit Sub
            Me.txtAccGrp.ListBox1.Items.Clear()
            Me.txtAccGrp.ListBox1.Items.Add(CStr(Master_AltM))
            Me.txtAccGrp.ListBox1.SelectedIndex = 0
            Me.txtAccGrp.TextBox1.Text = Master_AltM
            Master_AltM = ""

        End If
    End Sub

#Region "ITEM GROUP MASTER"
    ''' <summary>
    ''' Follows the same add and modify flow as the account group field. The add path also blanks
    ''' the category and HSN code globals before the dialog, and after a successful add it moves
    ''' focus on to the tax category field.
    ''' </summary>
    Private Sub txtItemGrp_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemGrp.Text_KeyDown
        Dim k As Long
        If ((e.KeyCode = Keys.F3) Or ((e.KeyCode = Keys.C) And (e.Alt = True))) Then
            If ConfUserControl.MasterDetails.ItemGroup_Add = False Then Exit Sub

            frmItmGrp.Master_F3New = True
            Master_F3 = ""
            Master_F3_Category = ""
            Master_F3_HSNCode = ""
            frmItmGrp.ShowDialog(Me)
            frmItmGrp.Dispose()
            If Master_F3 = "" Then Exit Sub
            Me.txtItemGrp.ListBox1.Items.Clear()
            Me.txtItemGrp.ListBox1.Items.Add(CStr(Master_F3))
            Me.txtItemGrp.ListBox1.SelectedIndex = 0
            Me.txtItemGrp.TextBox1.Text = Master_F3
            Master_F3 = ""
            ' Master_AltM is cleared as well, because the modify path below reads it after its
            ' dialog closes and would otherwise pick up a leftover value.
            Master_AltM = ""
            Me.txtTaxCategory.Focus()
        End If

        If ((e.Alt = True) And (e.KeyCode = Keys.M)) Or ((e.Control = True) And (e.KeyCode = Keys.M)) Then
            If ConfUserControl.MasterDetails.ItemGroup_Modify = False Then Exit Sub

            frmItmGrp.KpBackScreen1.lblTitle.Text = "Modify Item Group Master"
            frmItmGrp.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(Me.txtItemGrp.TextBox1.Text, 5, k)
            frmItmGrp.ShowDialog(Me)
            frmItmGrp.Dispose()
            If Master_AltM = "" Then Exit Sub
            Me.txtItemGrp.ListBox1.Items.Clear()
            Me.txtItemGrp.ListBox1.Items.Add(CStr(Master_AltM))
            Me.txtItemGrp.ListBox1.SelectedIndex = 0
            Me.txtItemGrp.TextBox1.Text = Master_AltM
            Master_AltM = ""
            ' After a modify, focus stays on the item group field rather than moving on as it does
            ' after an add.
            Me.txtItemGrp.Focus()
        End If
    End Sub
#End Region

#Region "TAX CATEGORY MASTER"
    ''' <summary>
    ''' Follows the same flow as the item group field, but the add path keeps focus on the tax
    ''' category field after filling it.
    ''' </summary>
    Private Sub txtTaxCategory_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTaxCategory.Text_KeyDown
        Dim k As Long
        If ((e.KeyCode = Keys.F3) Or ((e.KeyCode = Keys.C) And (e.Alt = True))) Then
            If ConfUserControl.MasterDetails.TaxCategory_Add = False Then Exit Sub
            frmTaxCategory.Master_F3New = True
            Master_F3 = ""
            Master_F3_Category = ""
            Master_F3_HSNCode = ""
            frmTaxCategory.ShowDialog(Me)
            frmTaxCategory.Dispose()
            If Master_F3 = "" Then Exit Sub
            Me.txtTaxCategory.ListBox1.Items.Clear()
            Me.txtTaxCategory.ListBox1.Items.Add(CStr(Master_F3))
            Me.txtTaxCategory.ListBox1.SelectedIndex = 0
            Me.txtTaxCategory.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            Me.txtTaxCategory.Focus()
        End If

        If ((e.Alt = True) And (e.KeyCode = Keys.M)) Or ((e.Control = True) And (e.KeyCode = Keys.M)) Then
            If ConfUserControl.MasterDetails.TaxCategory_Modify = False Then Exit Sub

            frmTaxCategory.KpBackScreen1.lblTitle.Text = "Modify Tax Category Master"
            frmTaxCategory.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(Me.txtTaxCategory.TextBox1.Text, 25, k)
            frmTaxCategory.ShowDialog(Me)
            frmTaxCategory.Dispose()
            If Master_AltM = "" Then Exit Sub
            Me.txtTaxCategory.ListBox1.Items.Clear()
            Me.txtTaxCategory.ListBox1.Items.Add(CStr(Master_AltM))
            Me.txtTaxCategory.ListBox1.SelectedIndex = 0
            Me.txtTaxCategory.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub
#End Region

#Region "MATERIAL CENTER MASTER"
    ''' <summary>
    ''' Follows the same flow again. This add path sets its own dialog title and does not move
    ''' focus.
    ''' </summary>
    Private Sub txtMatCent_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMatCent.Text_KeyDown
        Dim k As Long
        If ((e.KeyCode = Keys.F3) Or ((e.KeyCode = Keys.C) And (e.Alt = True))) Then
            If ConfUserControl.MasterDetails.MaterialCenter_Add = False Then Exit Sub

            frmMC.Master_F3New = True
            Master_F3 = ""
            Master_F3_Category = ""
            Master_F3_HSNCode = ""
            frmMC.KpBackScreen1.lblTitle.Text = "Add Material Center Master"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_F3 = "" Then Exit Sub
            Me.txtMatCent.ListBox1.Items.Clear()
            Me.txtMatCent.ListBox1.Items.Add(CStr(Master_F3))
            Me.txtMatCent.ListBox1.SelectedIndex = 0
            Me.txtMatCent.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

        If ((e.Alt = True) And (e.KeyCode = Keys.M)) Or ((e.Control = True) And (e.KeyCode = Keys.M)) Then
            If ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then Exit Sub

            frmMC.KpBackScreen1.lblTitle.Text = "Modify MC Master"
            frmMC.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(Me.txtMatCent.TextBox1.Text, 11, k)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_AltM = "" Then Exit Sub
            Me.txtMatCent.ListBox1.Items.Clear()
            Me.txtMatCent.ListBox1.Items.Add(CStr(Master_AltM))
            Me.txtMatCent.ListBox1.SelectedIndex = 0
            Me.txtMatCent.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub
#End Region

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNewParty.Click

    End Sub

    Private Sub lblType2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblType2.Click

    End Sub

    Private Sub txtNewParty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewParty.Load

    End Sub

    Private Sub txtNewParty_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewParty.Text_Change
        ' Only the exact text N hides the account group. Any other value, including an empty field
        ' or a lowercase n, shows it.
        If txtNewParty.TextBox1.Text = "N" Then
            lblAccGrp.Visible = False
            txtAccGrp.Visible = False
        Else
            lblAccGrp.Visible = True
            txtAccGrp.Visible = True
        End If

    End Sub

    Private Sub txtNewItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewItem.Load

    End Sub

    Private Sub txtNewItem_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewItem.Text_Change

        newItemSetting()
    End Sub
    ''' <summary>
    ''' Shared by the new item field's change event, so the item and unit fields always match what
    ''' that field holds. It ends by calling VisibleText_Setting in both branches.
    ''' </summary>
    Private Sub newItemSetting()
        ' N hides every field used to build a new item. The new group and new unit fields are
        ' hidden here and are not touched in the other branch.
        If txtNewItem.TextBox1.Text = "N" Then
            'NEW ITEM GROUP
            lblNewItmGrp.Visible = False
            txtNewItmGrp.Visible = False

            'NEW UNIT
            lblNewUnit.Visible = False
            txtNewUnit.Visible = False

            'IN NEW ITEM
            lblItemGrp.Visible = False
            lblTaxCat.Visible = False
            lblMainUnit.Visible = False
            lblAltUnit.Visible = False
            lblAltCF.Visible = False
            lblAltCT.Visible = False
            lblSubUnit.Visible = False
            lblSubCF.Visible = False
            lblSubCT.Visible = False

            txtItemGrp.Visible = False
            txtMainUnit.Visible = False
            txtAltUnit.Visible = False
            txtConFact.Visible = False
            txtConType.Visible = False
            txtSubUnit.Visible = False
            txtSubConFact.Visible = False
            txtSubConType.Visible = False
            txtTaxCategory.Visible = False

        Else
            ' All fields are shown first, and the tax and unit settings below then hide parts of
            ' them again. Those checks must stay after this blanket reset, or the reset would undo
            ' them.
            lblItemGrp.Visible = True
            lblTaxCat.Visible = True
            lblMainUnit.Visible = True
            lblAltUnit.Visible = True
            lblAltCF.Visible = True
            lblAltCT.Visible = True
            lblSubUnit.Visible = True
            lblSubCF.Visible = True
            lblSubCT.Visible = True

            txtItemGrp.Visible = True
            txtMainUnit.Visible = True
            txtAltUnit.Visible = True
            txtConFact.Visible = True
            txtConType.Visible = True
            txtTaxCategory.Visible = True
            txtSubUnit.Visible = True
            txtSubConFact.Visible = True
            txtSubConType.Visible = True
            ' With TaxCategory_Visible off, the tax category field is hidden and its label stays
            ' visible but disabled.
            If TaxCategory_Visible = False Then
                lblTaxCat.Enabled = False
                txtTaxCategory.Visible = False
            End If


            ' The alternate unit, its conversion factor and its type follow the AltUnit inventory
            ' setting. Their labels are enabled or disabled, while the input fields are shown or
            ' hidden.
            If GlobalConstant.ConfInventoryVij.AltUnit Then
                lblAltUnit.Enabled = True
                lblAltCF.Enabled = True
                lblAltCT.Enabled = True

                txtAltUnit.Visible = True
                txtConFact.Visible = True
                txtConType.Visible = True
            Else
                lblAltUnit.Enabled = False
                lblAltCF.Enabled = False
                lblAltCT.Enabled = False

                txtAltUnit.Visible = False
                txtConFact.Visible = False
                txtConType.Visible = False
            End If

            ' The sub unit group follows the SubUnit setting in the same way. Here, though, the
            ' sub unit label itself is shown or hidden rather than disabled.
            If GlobalConstant.ConfInventoryVij.SubUnit Then

                lblSubUnit.Visible = True
                lblSubCF.Enabled = True
                lblSubCT.Enabled = True

                txtSubUnit.Visible = True
                txtSubConFact.Visible = True
                txtSubConType.Visible = True

            Else
                lblSubUnit.Visible = False
                lblSubCF.Enabled = False
                lblSubCT.Enabled = False

                txtSubUnit.Visible = False
                txtSubConFact.Visible = False
                txtSubConType.Visible = False
            End If
        End If
        VisibleText_Setting()
    End Sub

    Private Sub txtTaxCategory_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTaxCategory.Load

    End Sub

    Private Sub txtSubConType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubConType.Load

    End Sub

    Private Sub txtSubConType_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubConType.Text_GotFocus
        ' Raises the control to the top of its container's z-order, so it draws over any
        ' overlapping neighbours while it has focus. The other GotFocus handlers below do the same
        ' for their own fields.
        txtSubConType.BringToFront()
    End Sub

    Private Sub txtSubUnit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubUnit.Load

    End Sub

    Private Sub txtSubUnit_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubUnit.Text_GotFocus
        txtSubUnit.BringToFront()
    End Sub

    Private Sub txtTaxCategory_Text_GotFocus1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTaxCategory.Text_GotFocus
        txtTaxCategory.BringToFront()

    End Sub

    Private Sub txtConType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtConType.Load

    End Sub


    Private Sub txtConType_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtConType.Text_GotFocus
        txtConType.BringToFront()
    End Sub

    Private Sub txtAltUnit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltUnit.Load

    End Sub

    Private Sub txtAltUnit_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltUnit.Text_GotFocus
        txtAltUnit.BringToFront()

    End Sub

    Private Sub txtMainUnit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMainUnit.Load

    End Sub

    ''' <summary>
    ''' Holds the last main unit text pushed into the alternate and sub unit fields, so the copy
    ''' rule below can tell copied text from text the user typed.
    ''' </summary>
    Private mainUnitCopiedText As String = ""

    Private Sub txtMainUnit_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMainUnit.Text_Change
        ' Main unit text is copied only while the alternate unit is empty or still holds the last
        ' copied value. For example, typing Kg
        ' with no alternate unit sets both alternate and sub unit to Kg. Once the alternate unit
        ' holds other text, later main unit edits no longer spread, and the sub unit is overwritten
        ' whenever the copy is made, whatever it holds.
        If txtAltUnit.TextBox1.Text = "" OrElse txtAltUnit.TextBox1.Text = mainUnitCopiedText Then
            txtAltUnit.TextBox1.Text = txtMainUnit.TextBox1.Text
            txtSubUnit.TextBox1.Text = txtMainUnit.TextBox1.Text
            mainUnitCopiedText = txtMainUnit.TextBox1.Text
        End If

    End Sub

    Private Sub txtMainUnit_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMainUnit.Text_GotFocus
        txtMainUnit.BringToFront()
    End Sub

    Private Sub txtItemGrp_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItemGrp.Load

    End Sub

    Private Sub txtItemGrp_Text_GotFocus1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItemGrp.Text_GotFocus
        txtItemGrp.BringToFront()
    End Sub


    ''' <summary>
    ''' Next page: the format is saved before the tab changes, then visibility is refreshed for the
    ''' newly shown page.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        saveFormat()
        TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
        VisibleText_Setting()
    End Sub

    Private Sub CmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdQuit.Click
        ' While CmdImport is disabled, Quit only re-enables it and processes pending window
        ' messages, without closing the form. A second Quit then reaches the prompt.
        If CmdImport.Enabled = False Then
            CmdImport.Enabled = True
            Application.DoEvents()
            Exit Sub

        End If
        ' Reset before the dialog so an earlier answer cannot count. Only a value of 1 after the
        ' dialog closes the form.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Quit"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 1 Then
            Me.Close()
        Else
            Exit Sub
        End If
    End Sub

    Private Sub frmImportVchFromExcel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is on, so Esc goes through Quit (and its prompt) from any field.
        If e.KeyCode = Keys.Escape Then CmdQuit_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Previous page after saving the format. Unlike Button6, it does not re-run
    ''' VisibleText_Setting.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        saveFormat()
        TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
    End Sub

    ''' <summary>
    ''' Previous page after saving the format, followed by a visibility refresh for the page now
    ''' shown.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        saveFormat()
        TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
        VisibleText_Setting()
    End Sub
End Class
