' Drives the voucher-series configuration form: picking a series in the tree, modifying or
' deleting it, and keeping the options panel's fields in step with the values the user picks. A
' click or Enter on a series node sets ModMasterCode and tmpselectedNode. The grid, optional-field
' and description dialogs opened later read ModMasterCode to know which series to work on.
' OpenedSeries caches one loaded series config while KpGroup2 stays visible. The Text_Change
' handlers chain the numbering fields: number type decides whether numbering fields show,
' frequency sets the embed default, and the embed choice decides prefix, suffix and separator.
Imports GALRAZO

Partial Public Class frmConfigVoucher
    Inherits Form

    Private Sub SeriesTV_BeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles SeriesTV.BeforeCollapse

    End Sub

    Private Sub SeriesTV_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SeriesTV.GotFocus

    End Sub

    Private Sub SeriesTV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SeriesTV.KeyPress
    End Sub
    Private Sub SeriesTV_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles SeriesTV.NodeMouseDoubleClick
    End Sub

    ''' <summary>
    ''' A series node (one under a voucher type) lays out its type's options; the type's name is
    ''' kept in tmpselectedNode for the option dialogs.
    ''' </summary>
    Private Sub SeriesTV_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles SeriesTV.NodeMouseClick
        ' Voucher-type nodes sit at the top level and have no Parent, so clicking one does
        ' nothing; only the series nodes under them open the panel.
        If e.Node.Parent Is Nothing Then Exit Sub
        SeriesTV.SelectedNode = e.Node
        ' The node's Tag text is turned into the series' master code; every option dialog opened
        ' from this panel is later given this ModMasterCode.
        ModMasterCode = GlobalConstant.C_MS.MasterSeriesIDName2Code(CStr(e.Node.Tag), 21)
        tmpselectedNode = e.Node.Parent.Text
        lblVchSeries.Text = e.Node.Parent.Text & " --> " & e.Node.Text
        ' Hidden first, so a series opened over another open one shows its own saved settings again (KpGroup2.VisibleChanged).
        KpGroup2.Visible = False
        ' Runs after the panel is hidden and is given the voucher-type name, not the series name.
        OriginalPosition1(e.Node.Parent.Text)
    End Sub

    ' The series open in the panel, loaded once for all the handlers that show its saved settings as the panel shows
    ' (KpGroup2.VisibleChanged); hiding the panel forgets it, so the next opening reads the series as saved.
    Private OpenedCode As Long, OpenedSer As ConfigurationInfo.udtVoucherSeriesConfig
    ''' <summary>
    ''' Returns False and leaves Ser untouched when the panel is hidden, nothing is selected, or the
    ''' selected Tag resolves to code 0. The config is read from storage only when the selected code
    ''' differs from OpenedCode. For example, three handlers asking while the same series stays open
    ''' cause one LoadVoucherSeriesConfig call.
    ''' </summary>
    Private Function OpenedSeries(ByRef Ser As ConfigurationInfo.udtVoucherSeriesConfig) As Boolean
        ' Zeroing OpenedCode on a hidden panel is what forces the next opening to reload, even for
        ' the same series.
        If Not KpGroup2.Visible Or SeriesTV.SelectedNode Is Nothing Then OpenedCode = 0 : Return False
        Dim Code As Long = GlobalConstant.C_MS.MasterSeriesIDName2Code(CStr(SeriesTV.SelectedNode.Tag), 21)
        ' An unresolved Tag gives 0 and returns False without touching the cache.
        If Code = 0 Then Return False
        If Code <> OpenedCode Then OpenedSer = GlobalConstant.C_Config.LoadVoucherSeriesConfig(Code, "") : OpenedCode = Code
        Ser = OpenedSer
        Return True
    End Function

    Private Sub SeriesTV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SeriesTV.KeyDown
        ' Enter on a series does what a click does.
        If e.KeyCode = Keys.Enter And Not SeriesTV.SelectedNode Is Nothing Then
            e.Handled = True
            ' NodeMouseClick reads only e.Node from these arguments, so the button, click count
            ' and 0,0 position only fill the constructor.
            SeriesTV_NodeMouseClick(sender, New TreeNodeMouseClickEventArgs(SeriesTV.SelectedNode, MouseButtons.Left, 1, 0, 0))
        End If
    End Sub

    ''' <summary>
    ''' Escape leaves an open series' options for the tree, and closes the form from the tree.
    ''' </summary>
    Private Sub frmConfigVoucher_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode <> Keys.Escape Then Exit Sub
        If KpGroup2.Visible Then
            ' TabControl1 is hidden too and the title reset, returning the form to its tree-only
            ' layout before focus goes back to the tree.
            KpGroup2.Visible = False : TabControl1.Visible = False
            lblVchSeries.Text = "Select the Voucher Series to Configure"
            SeriesTV.Focus()
        Else
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Ignored while a series' options are open. The code is captured before the modal frmVchSeries
    ''' runs. Afterwards the node's Text and Tag are rebuilt from that code, so a series renamed in
    ''' the dialog keeps its place in the tree. The Tag takes the same alias-dash-name shape that
    ''' MasterSeriesIDName2Code is given: alias S1 and name Retail give Tag "S1-Retail".
    ''' </summary>
    Private Sub cmdModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdModify.Click
        If KpGroup2.Visible = True Then Exit Sub
        ' SelectTreeID keeps the node's index among its siblings.
        SelectTreeID = SeriesTV.SelectedNode.Index
        Dim TMP_MASTER_CODE As Long = GlobalConstant.C_MS.MasterSeriesIDName2Code(SeriesTV.SelectedNode.Tag, 21)
        Dim SeriesID As String = SeriesTV.SelectedNode.Tag
        frmVchSeries.ModMasterCode = GlobalConstant.C_MS.MasterSeriesIDName2Code(SeriesTV.SelectedNode.Tag, 21)
        frmVchSeries.lblTitle.Text = "Voucher Series - Modify"
        frmVchSeries.ShowDialog(Me)
        ' Disposing the default instance means the next use of frmVchSeries builds a fresh form,
        ' so its code and title are set anew on every modify.
        frmVchSeries.Dispose()
        SeriesTV.SelectedNode.Text = GlobalConstant.C_MS.MasterCode2Name(TMP_MASTER_CODE)
        SeriesTV.SelectedNode.Tag = GlobalConstant.C_MS.MasterCode2Alias(TMP_MASTER_CODE) & "-" & GlobalConstant.C_MS.MasterCode2Name(TMP_MASTER_CODE)
        SeriesTV.Focus()
    End Sub
    ''' <summary>
    ''' Steps run in this order: confirm, refuse the listed series codes, refuse a series with
    ''' vouchers in tran1, then delete and rebuild the tree. Any refusal exits before anything is
    ''' deleted.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        SelectTreeID = SeriesTV.SelectedNode.Index
        ' Reset before the dialog, so only a Yes recorded by frmMsgYesNo lets the delete go on;
        ' any other way of closing leaves 0 and exits.
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Delete !"
        frmMsgYesNo.lblMsg.Text = "Do You Want To Delete This Voucher Series ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 0 Then Exit Sub

        Dim CodeNo As Long = GlobalConstant.C_MS.MasterSeriesIDName2Code(SeriesTV.SelectedNode.Tag, 21)
        ' A code in any of these four lists gets the same message and stops the delete; a code in
        ' none of them goes on to the usage check.
        If CodeNo = 1293 Or CodeNo = 1444 Or CodeNo = 1288 Or CodeNo = 1292 Or CodeNo = 258 Or CodeNo = 251 Or CodeNo = 254 Or CodeNo = 255 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Can't Deleted !"
            frmMsgOk.lblMsg.Text = "It is a Pre-define Series and  can not be deleted."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        If CodeNo = 264 Or CodeNo = 265 Or CodeNo = 259 Or CodeNo = 252 Or CodeNo = 256 Or CodeNo = 263 Or CodeNo = 267 Or CodeNo = 270 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Can't Deleted !"
            frmMsgOk.lblMsg.Text = "It is a Pre-define Series and  can not be deleted."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        If CodeNo = 1287 Or CodeNo = 1290 Or CodeNo = 1375 Or CodeNo = 1289 Or CodeNo = 260 Or CodeNo = 261 Or CodeNo = 268 Or CodeNo = 269 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Can't Deleted !"
            frmMsgOk.lblMsg.Text = "It is a Pre-define Series and  can not be deleted."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        If CodeNo = 253 Or CodeNo = 257 Or CodeNo = 262 Or CodeNo = 266 Or CodeNo = 1285 Or CodeNo = 1286 Or CodeNo = 1291 Or CodeNo = 1374 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Can't Deleted !"
            frmMsgOk.lblMsg.Text = "It is a Pre-define Series and  can not be deleted."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If

        ' Any tran1 row with this SeriesCode blocks the delete. The message quotes the first
        ' returned row's voucher number and its date formatted dd-MM-yyyy.
        Dim Sqlstring = "SELECT SeriesCode,vchno,dated FROM tran1 where SeriesCode = " & CodeNo & "  "
        Dim rst3 As New ADODB.Recordset
        rst3 = GlobalConstant.C_EQ.RunSqlQueryReturn(Sqlstring, 1)
        If rst3.RecordCount > 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Can't Deletedd !"
            frmMsgOk.lblMsg.Text = "This series already used in " & SeriesTV.SelectedNode.Parent.Text & " , Voucher No : " & Trim(rst3.Fields("vchno").Value) & " , Date : " & Format(rst3.Fields("dated").Value, "dd-MM-yyyy") & " .  Can not be deleted."
            ' Closed only after the message text has read vchno and dated from the current row.
            rst3.Close()
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        rst3.Close()

        GlobalConstant.C_MS.SeriesCodeDelete(CodeNo)
        ' Rebuilding the whole tree is what removes the deleted series' node.
        LoadAllSeries()
        SeriesTV.Focus()

    End Sub



    ''' <summary>
    ''' Two separate tests: "Manual" shows the duplicate and blank-voucher options, and "Automatic"
    ''' shows the numbering fields. Any other value, Manual included, takes the else branch of the
    ''' second test and hides the numbering fields. A value that is neither hides both groups.
    ''' </summary>
    Private Sub txtNumberType_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumberType.Text_Change
        If txtNumberType.TextBox1.Text = "Manual" Then
            lblDupVch.Enabled = True : lblBlankVch.Enabled = True
            txtDuplicateVch.Visible = True : txtBlankVchNum.Visible = True

        Else
            lblDupVch.Enabled = False : lblBlankVch.Enabled = False
            txtDuplicateVch.Visible = False : txtBlankVchNum.Visible = False
        End If

        If txtNumberType.TextBox1.Text = "Automatic" Then
            lblFrequecy.Enabled = True : lblEmbYr.Enabled = True : lblSufix.Enabled = True : lblPrfix.Enabled = True
            lblStart.Enabled = True : lblSpcEnd.Enabled = True : lblMaintBook.Enabled = True : lblzfixLen.Enabled = True

            txtRenumFreq.Visible = True : txtEmbYear.Visible = True : txtPrefix.Visible = True : txtSuffix.Visible = True
            txtStartingNo.Visible = True : txtSpcEnding.Visible = True : txtMaintainBook.Visible = True : txtFixLength.Visible = True

            cmdRenumbering.Visible = True
            ' Picking Automatic always restarts the renumbering frequency at Yearly, whatever it
            ' held before.
            txtRenumFreq.ListBox1.Text = "Yearly"
            txtRenumFreq.TextBox1.Text = "Yearly"
        Else
            lblFrequecy.Enabled = False : lblEmbYr.Enabled = False : lblSufix.Enabled = False : lblPrfix.Enabled = False
            lblStart.Enabled = False : lblSpcEnd.Enabled = False : lblMaintBook.Enabled = False : lblzfixLen.Enabled = False
            ' Only this branch hides the separator, end number, warning, total length, padding and
            ' book-size fields. The Automatic branch leaves them to the embed, special-ending,
            ' fixed-length and maintain-book handlers.
            lblYrSep.Enabled = False : txtYearSeparator.Visible = False : lblEndNo.Enabled = False : txtEndNo.Visible = False
            txtRenumFreq.Visible = False : txtEmbYear.Visible = False : txtPrefix.Visible = False : txtSuffix.Visible = False
            txtStartingNo.Visible = False : txtSpcEnding.Visible = False : txtMaintainBook.Visible = False : txtFixLength.Visible = False
            lblWarnLeft.Enabled = False : txtWarningLeft.Visible = False : lblWarning.Visible = False : txtWarningMsg.Visible = False
            lblTotLen.Visible = False : txtTotalLen.Visible = False : lblPadding.Visible = False : txtPaddChr.Visible = False
            txtBookSize.Visible = False : lblBookSize.Visible = False
            cmdRenumbering.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Frequency relabels the embed field and sets its default: Daily and Monthly start at "As
    ''' Prefix", Yearly at "Not Required". Any other value leaves labels and default as they were.
    ''' The doubled ampersand shows as a single "&amp;" in a WinForms label.
    ''' </summary>
    Private Sub txtRenumFreq_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRenumFreq.Text_Change
        If txtRenumFreq.TextBox1.Text = "Daily" Then
            lblEmbYr.Text = "Embed Date in Vch. no." : txtEmbYear.ListBox1.Text = "As Prefix" : txtEmbYear.TextBox1.Text = "As Prefix" : lblYrSep.Text = "Daily && Vch. No Separator"
        Else
            If txtRenumFreq.TextBox1.Text = "Monthly" Then
                lblEmbYr.Text = "Embed Month in Vch. No." : txtEmbYear.ListBox1.Text = "As Prefix" : txtEmbYear.TextBox1.Text = "As Prefix" : lblYrSep.Text = "Month && Vch. No Separator"
            Else
                If txtRenumFreq.TextBox1.Text = "Yearly" Then
                    lblEmbYr.Text = "Embed Year in Vch. No." : txtEmbYear.ListBox1.Text = "Not Required" : txtEmbYear.TextBox1.Text = "Not Required" : lblYrSep.Text = "Year && Vch. No Separator"
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Acts only while number type is Automatic. "As Prefix" shows the separator and hides the
    ''' prefix field; "As Suffix" shows the separator and hides the suffix field. Any other value
    ''' hides the separator and shows both prefix and suffix.
    ''' </summary>
    Private Sub txtEmbYear_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmbYear.Text_Change
        If txtNumberType.TextBox1.Text = "Automatic" Then
            If txtEmbYear.TextBox1.Text = "As Suffix" Or txtEmbYear.TextBox1.Text = "As Prefix" Then
                txtYearSeparator.Visible = True : lblYrSep.Visible = True
            Else
                txtYearSeparator.Visible = False : lblYrSep.Visible = False
            End If

            If txtEmbYear.TextBox1.Text = "As Prefix" Then
                lblPrfix.Visible = False : txtPrefix.Visible = False
            Else
                lblPrfix.Visible = True : txtPrefix.Visible = True
            End If

            If txtEmbYear.TextBox1.Text = "As Suffix" Then
                lblSufix.Visible = False : txtSuffix.Visible = False
            Else
                lblSufix.Visible = True : txtSuffix.Visible = True
            End If
        End If


    End Sub
    ''' <summary>
    ''' Only an exact "N" hides the end number and warning fields; any other text, blank included,
    ''' shows them.
    ''' </summary>
    Private Sub txtSpcEnding_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcEnding.Text_Change
        If txtSpcEnding.TextBox1.Text = "N" Then
            txtEndNo.Visible = False : lblSpcEnd.Enabled = False : lblWarnLeft.Enabled = False : txtWarningLeft.Visible = False
            txtWarningMsg.Visible = False : lblWarning.Visible = False
        Else
            txtEndNo.Visible = True : lblSpcEnd.Enabled = True : lblWarnLeft.Enabled = True : txtWarningLeft.Visible = True
            txtWarningMsg.Visible = True : lblWarning.Visible = True
        End If
    End Sub
    Private Sub txtMaintainBook_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaintainBook.Text_Change
        ' Only an exact "Y" shows book size; "N", blank or anything else hides it.
        If txtMaintainBook.TextBox1.Text = "Y" Then
            lblBookSize.Enabled = True : txtBookSize.Visible = True
        Else
            lblBookSize.Enabled = False : txtBookSize.Visible = False
        End If


    End Sub
    Private Sub txtFixLength_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFixLength.Text_Change
        ' Only an exact "Y" shows total length and padding character; the same exact test applies
        ' in the txtPaddChr and txtMaintainBook handlers.
        If txtFixLength.TextBox1.Text = "Y" Then
            txtTotalLen.Visible = True : txtPaddChr.Visible = True : lblPadding.Enabled = True : lblTotLen.Enabled = True
        Else
            txtTotalLen.Visible = False : txtPaddChr.Visible = False : lblPadding.Enabled = False : lblTotLen.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Series under "Packing List" open FrmPackLstGridConfig, fed from a different set of this
    ''' panel's Y/N fields converted to booleans. Every other series opens frmConfigGridSetting4,
    ''' with the item discount and markup accounts looked up by the names typed in their fields.
    ''' Both dialogs are given ModMasterCode as the series.
    ''' </summary>
    Private Sub cmdSetGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetGrid.Click
        If SeriesTV.SelectedNode.Parent.Text <> "Packing List" Then
            frmConfigGridSetting4.tmpItemDisc = MasterYesNo2TrueFalse(txtItmDiscount.TextBox1.Text)
            frmConfigGridSetting4.tmpItemMarkup = MasterYesNo2TrueFalse(txtItmMarkup.TextBox1.Text)
            frmConfigGridSetting4.tmpItemDis_Acc = GlobalConstant.C_MS.MasterName2Code(txtSpcItmDis.TextBox1.Text, 30, 0)
            frmConfigGridSetting4.tmpItemMark_Acc = GlobalConstant.C_MS.MasterName2Code(txtSpcItmMarkup.TextBox1.Text, 31, 0)
            frmConfigGridSetting4.tmpItemDescrption = MasterYesNo2TrueFalse(txtItmDesc.TextBox1.Text)
            frmConfigGridSetting4.tmpItemNotionalField = MasterYesNo2TrueFalse(txtNotionalField.TextBox1.Text)
            frmConfigGridSetting4.tmpItemMRP = MasterYesNo2TrueFalse(txtInputMRP.TextBox1.Text)
            frmConfigGridSetting4.tmpItemAddFld = MasterYesNo2TrueFalse(txtAddFld.TextBox1.Text)
            frmConfigGridSetting4.tmpItemGroup = MasterYesNo2TrueFalse(txtShowItmGrp.TextBox1.Text)
            frmConfigGridSetting4.KpBackScreen1.lblTitle.Text = "Voucher Grid Setting"
            frmConfigGridSetting4.tmpSeriesCode = ModMasterCode
            frmConfigGridSetting4.ShowDialog(Me)
            frmConfigGridSetting4.Dispose()
        Else
            FrmPackLstGridConfig.KpBackScreen1.lblTitle.Text = "Voucher Grid Setting"
            FrmPackLstGridConfig.Enable_PackNo = MasterYesNo2TrueFalse(txtShowItmGrp.TextBox1.Text)
            FrmPackLstGridConfig.Enable_Marka = MasterYesNo2TrueFalse(txtAutoCalculateQty.TextBox1.Text)
            FrmPackLstGridConfig.Enable_GrossWeight = MasterYesNo2TrueFalse(txtEnableQC.TextBox1.Text)
            FrmPackLstGridConfig.Enable_AltQtyUnit = MasterYesNo2TrueFalse(txtInputMRP.TextBox1.Text)
            FrmPackLstGridConfig.Enable_SubQtyUnit = MasterYesNo2TrueFalse(txtCashTendered.TextBox1.Text)
            FrmPackLstGridConfig.Enable_Value = MasterYesNo2TrueFalse(txtEnableAccLabourCharge.TextBox1.Text)
            FrmPackLstGridConfig.Enable_Remark = MasterYesNo2TrueFalse(txtConsolidateItmPendingRef.TextBox1.Text)
            FrmPackLstGridConfig.Seriescode = ModMasterCode
            FrmPackLstGridConfig.ShowDialog()
            FrmPackLstGridConfig.Dispose()
        End If


    End Sub


    ''' <summary>
    ''' Enter on the padding character, the last numbering field, moves on to the second tab.
    ''' </summary>
    Private Sub txtPaddChr_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPaddChr.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            TabControl1.SelectTab(1)
        End If
    End Sub
    Private Sub txtEmbYear_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmbYear.Text_KeyDown
        ' Only warns, on Enter, when "Not Required" is left with Daily or Monthly numbering; the
        ' chosen value is kept as it is.
        If e.KeyCode = Windows.Forms.Keys.Enter And txtEmbYear.TextBox1.Text = "Not Required" And (txtRenumFreq.TextBox1.Text = "Daily" Or txtRenumFreq.TextBox1.Text = "Monthly") Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "In Case of Daily/Monthly Numbering it is not  recommended to use Not Required Options."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
    End Sub
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        TabControl1.SelectTab(1)
    End Sub
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        TabControl1.SelectTab(0)
    End Sub
    ''' <summary>
    ''' Puts focus on the first input of whichever inner tab is now showing.
    ''' </summary>
    Private Sub TabControl2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl2.SelectedIndexChanged
        If TabControl2.SelectedIndex = 0 Then txtSideWaysPrvBill.Focus()
        If TabControl2.SelectedIndex = 1 Then KpGridW1.Focus()
        If TabControl2.SelectedIndex = 2 Then KpGridW2.Focus()
        If TabControl2.SelectedIndex = 3 Then KpGridW3.Focus()
        If TabControl2.SelectedIndex = 0 Then txtSideWaysPrvBill.Focus()
    End Sub
    ''' <summary>
    ''' Each outer tab puts focus on its first input when selected.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 0 Then txtNumberType.Focus()
        If TabControl1.SelectedIndex = 1 Then
            txtNoOptFld.Focus()
            ' With notional fields switched off in the inventory config, the notional field is
            ' hidden and set to "N", so it reads N whenever it is hidden this way.
            If GlobalConstant.ConfInventoryVij.EnableNotional = False Then
                Label7.Enabled = False : txtNotionalField.Visible = False : txtNotionalField.TextBox1.Text = "N"
            Else
                Label7.Enabled = True : txtNotionalField.Visible = True
            End If

        End If
        If TabControl1.SelectedIndex = 2 Then
            ' SelectTab on the tab already selected raises no SelectedIndexChanged, so switching
            ' to tab 1 and back to 0 makes the inner handler run and set focus every time.
            TabControl2.SelectTab(1)
            TabControl2.SelectTab(0)
            txtSideWaysPrvBill.Focus()
        End If

    End Sub
    Private Sub txtNoOptFld_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNoOptFld.Text_Change
        ' Val reads the leading number, so blank or non-numeric text gives 0 and hides the button.
        If Val(txtNoOptFld.TextBox1.Text) > 0 Then
            cmdNoOfOptFld.Visible = True
        Else
            cmdNoOfOptFld.Visible = False
        End If
        ' Over 20 shows the message and writes 20 back. For example, typing 25 leaves 20 in the
        ' field.
        If Val(txtNoOptFld.TextBox1.Text) > 20 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Optional Feilds Can't be More than 20."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtNoOptFld.TextBox1.Text = 20
            txtNoOptFld.Focus()
            Exit Sub
        End If

    End Sub
    Private Sub txtNoOptFld_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNoOptFld.Text_KeyDown
        ' Enter with a positive count opens frmConfigVoucherOF for this series, passing the count
        ' and the upper-cased voucher-type Tag. Focus then moves to the additional-field input if
        ' shown, otherwise to the print option.
        If Val(txtNoOptFld.TextBox1.Text) > 0 And e.KeyCode = Windows.Forms.Keys.Enter Then
            CompInfo.EnterKey_NotValid = True
            e.Handled = False
            e.SuppressKeyPress = False
            cmdNoOfOptFld.Visible = True
            frmConfigVoucherOF.ModSeriesCode = ModMasterCode
            frmConfigVoucherOF.NoOfOFLD = Val(txtNoOptFld.TextBox1.Text)
            frmConfigVoucherOF.vchseries = UCase(SeriesTV.SelectedNode.Parent.Tag)
            frmConfigVoucherOF.ShowDialog(Me)
            frmConfigVoucherOF.Dispose()

            If txtAddFld.Visible = True Then
                txtAddFld.Focus()
            Else
                txtPrintSalesInv.Focus()
            End If
        ElseIf Val(txtNoOptFld.TextBox1.Text) <= 0 Then
            cmdNoOfOptFld.Visible = False
        End If
    End Sub
    Private Sub txtItmDesc_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmDesc.Text_Change
    End Sub
    ''' <summary>
    ''' The special discount account field shows only when discount is "Y" and the discount field
    ''' itself is visible; every other case hides it.
    ''' </summary>
    Private Sub txtItmDiscount_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmDiscount.Text_Change
        If txtItmDiscount.TextBox1.Text = "Y" And txtItmDiscount.Visible = True Then
            txtSpcItmDis.Visible = True
        ElseIf txtItmDiscount.TextBox1.Text = "N" And txtItmDiscount.Visible = True Then
            txtSpcItmDis.Visible = False
        Else
            txtSpcItmDis.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Same rule as discount: the special markup account shows only for a visible markup field set
    ''' to "Y".
    ''' </summary>
    Private Sub txtItmMarkup_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmMarkup.Text_Change
        If txtItmMarkup.TextBox1.Text = "Y" And txtItmMarkup.Visible = True Then
            txtSpcItmMarkup.Visible = True
        ElseIf txtItmMarkup.TextBox1.Text = "N" And txtItmMarkup.Visible = True Then
            txtSpcItmMarkup.Visible = False
        Else
            txtSpcItmMarkup.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the description setup only when item description is "Y". Discount and markup are
    ''' passed as on only when set to "Y" with their labels enabled. The flags are only ever set
    ''' True here, never False, so otherwise the dialog keeps its own defaults.
    ''' </summary>
    Private Sub cmdConfigDesc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfigDesc.Click
        If txtItmDesc.TextBox1.Text = "Y" Then
            cmdConfigDesc.Visible = True
            If txtItmDiscount.TextBox1.Text = "Y" And lblItmDiscount.Enabled = True Then
                frmConfigVchDesc2.ItemDiscountOn = True
            End If
            If txtItmMarkup.TextBox1.Text = "Y" And lblItmMark.Enabled = True Then
                frmConfigVchDesc2.ItemMArkupON = True
            End If
            frmConfigVchDesc2.DescAddFld = 1
            frmConfigVchDesc2.ModSeriesCode = ModMasterCode
            frmConfigVchDesc2.ShowDialog(Me)
            frmConfigVchDesc2.Dispose()
            txtAutoRound.Focus()
        Else
            cmdConfigDesc.Visible = False
        End If

    End Sub
    Private Sub txtAutoRound_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAutoRound.Text_Change
        ' While FirstTimeActive is False, changes to this field leave the round-off button as it
        ' is.
        If FirstTimeActive = False Then Exit Sub

        If txtAutoRound.TextBox1.Text = "Y" Then
            cmdConfigRndOff.Visible = True
        Else
            cmdConfigRndOff.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Enter on "Y" opens the round-off setup at once through the button's click handler instead of
    ''' waiting for a click.
    ''' </summary>
    Private Sub txtAutoRound_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAutoRound.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            If txtAutoRound.TextBox1.Text = "Y" Then
                CompInfo.EnterKey_NotValid = True
                cmdConfigRndOff.Visible = True
                cmdConfigRndOff_Click(sender, e)
                CompInfo.EnterKey_NotValid = True
            Else
                cmdConfigRndOff.Visible = False
            End If
        End If
    End Sub

    Private Sub txtEnableSettle_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableSettle.Text_Change
        If FirstTimeActive = False Then Exit Sub
        ' A locked field never toggles the settlement button, as with the FirstTimeActive check
        ' above it.
        If txtEnableSettle.TextLocked = TextLocked.LockTrue Then Exit Sub
        If txtEnableSettle.TextBox1.Text = "Y" Then
            cmdConfigSettle.Visible = True
        Else
            cmdConfigSettle.Visible = False
        End If
    End Sub


End Class
