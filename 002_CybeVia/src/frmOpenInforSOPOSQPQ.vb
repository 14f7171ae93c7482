''' <summary>
''' Records reference entries in the VchItemRef table for one party and item pair under the voucher
''' type the caller puts in vchtype. For types 11 and 4 the caller also sets RecType and VchMode. On
''' load, the form decides which mode and quantity controls to show from vchtype and the inventory
''' configuration flags. The user picks a party, an item and, when shown, a material centre in the
''' top section, then presses cmdTab4Down. That locks the selection, unlocks the reference, date,
''' quantity and price fields, and calls LoadData to show the latest stored reference for the pair.
''' cmdSave_Click validates the entry, derives min/max quantity bounds and a new RefCode, inserts
''' one row, and calls LoadData again. State is shared through globals: Bom_Param1..5 are filled by
''' FrmOpenPendingParameter and cleared after a save or quit, and Master_F3/Master_AltM carry names
''' back from the master add and modify dialogs.
''' </summary>
Public Class frmOpenInforSOPOSQPQ
    Private ConfInv As MasterStuctures.udtConfigInventory
    ''' <summary>
    ''' Must be set by the caller before the form loads; Load, LoadData and the save mapping all
    ''' branch on it (12, 13, 26, 27, 31, 11, 4).
    ''' </summary>
    Public vchtype As Int64
    ''' <summary>
    ''' Stored as the AdjRecType column. For vchtype 11, LoadData expects the caller to have set it
    ''' to 6. For vchtypes 12, 13, 26, 27 and 31, save overwrites it.
    ''' </summary>
    Public VchMode As Int64
    ''' <summary>
    ''' Stored as the RecType column. The caller's value (6 or 23) selects the vchtype 11 and 4
    ''' paths in LoadData and in save. For other types, save overwrites it according to the chosen
    ''' mode.
    ''' </summary>
    Public RecType As Int64
    ''' <summary>
    ''' Written into the OpenVch column; every assignment in this form sets it to 0.
    ''' </summary>
    Dim OpenVch As Integer = 0
    Dim confMisc As MasterStuctures.udtConfigMisc
    Dim ItmGrp As MasterStuctures.udtMasterItemGrp
    Private ConfigMisc3 As MasterStuctures.udtConfigMisc3
    ''' <summary>
    ''' Set by LoadData from the item's parent group; forced to -1 when that group's
    ''' ParameterConfigType is 0.
    ''' </summary>
    Dim ItemGrpCode As Int64

    ''' <summary>
    ''' Escape always closes the form. F2 or Alt+S saves only while cmdSaveTab4 is enabled, which is
    ''' the case only after cmdTab4Down has locked the selection.
    ''' </summary>
    Private Sub OpenInforSOPOSQPQ_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        ' Save Record
        If ((e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2)) And cmdSaveTab4.Enabled = True Then
            Call cmdSave_Click(sender, e)
        End If

    End Sub
    ''' <summary>
    ''' Sizes the form, builds the option lists and decides mode visibility from vchtype, then
    ''' leaves the entry section disabled until cmdTab4Down.
    ''' </summary>
    Private Sub OpenInforSOPOSQPQ_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        KpBackScreen1.frm = Me
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        ' The mode decisions below read their flags from GlobalConstant.ConfInventoryVij, not from
        ' these two loaded structures.
        ConfInv = MasterStuctures.LoadConfigInventry(1)
        ConfigMisc3 = MasterStuctures.LoadConfigMiscInfo3(7)

        ' The material centre field appears only when GetMCCount exceeds 1. While it is hidden,
        ' save falls back to MCCode 201 and BinCode 1395.
        If MasterStuctures.GetMCCount > 1 Then
            txtMC.Visible = True
            Label2.Enabled = True
        Else
            txtMC.Visible = False
            Label2.Enabled = False
        End If

        cmdTab4Down.Visible = True
        cmdTab4Up.Visible = False
        ' Both dates start at BooksFrom. Save rejects a voucher date later than BooksFrom, so this
        ' default is the latest date it accepts.
        txtVchDate.TextBox1.Text = Format(NewGlobalConstant.CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
        txtDueDate.TextBox1.Text = Format(NewGlobalConstant.CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")

        ' Fixed/Variable quantity type; choosing Variable reveals the tolerance fields through
        ' txtQtyType_Text_Change.
        txtQtyType.ListBox1.Items.Clear()
        txtQtyType.ListBox1.Items.Add("Fixed")
        txtQtyType.ListBox1.Items.Add("Variable")
        txtQtyType.ListBox1.Text = "Fixed"
        txtQtyType.TextBox1.Text = "Fixed"


        ' Save maps these four texts to AppliedOn codes 0, 1, 2 and 3 in list order. For example,
        ' "Tolerance +/-" is stored as 2.
        txtQtyAppliedOn.ListBox1.Items.Clear()
        txtQtyAppliedOn.ListBox1.Items.Add("Tolerance +")
        txtQtyAppliedOn.ListBox1.Items.Add("Tolerance -")
        txtQtyAppliedOn.ListBox1.Items.Add("Tolerance +/-")
        txtQtyAppliedOn.ListBox1.Items.Add("No limit till due date")
        txtQtyAppliedOn.ListBox1.Text = "Tolerance +"
        txtQtyAppliedOn.TextBox1.Text = "Tolerance +"

        ' Mode list. "Fixed" is always present, and "Open" is added only when the matching
        ' configuration flag below is on; otherwise the control is hidden and the mode stays
        ' Fixed.
        KpListDefault1.ListBox1.Items.Clear()
        KpListDefault1.ListBox1.Items.Add("Fixed")
        ' For vchtypes 12, 13, 26 and 27 with the open flag on, the quantity detail controls start
        ' hidden. KpListDefault1_Text_Change shows them once "Open" is picked. When the matching
        ' quantity flag is off, txtQtyType is also disabled.
        If vchtype = 12 Then
            If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True Then
                KpListDefault1.ListBox1.Items.Add("Open")
                txtQtyType.Visible = False
                txtQtyAppliedOn.Visible = False
                txtQtyValue.Visible = False
                Label23.Enabled = True
                Label20.Enabled = False
                Label21.Enabled = False
                Label22.Enabled = False
                If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderQty = False Then
                    txtQtyType.Enabled = False
                End If
            Else
                KpListDefault1.Visible = False
                txtQtyType.Visible = False
                txtQtyAppliedOn.Visible = False
                txtQtyValue.Visible = False
                Label23.Enabled = False
                Label20.Enabled = False
                Label21.Enabled = False
                Label22.Enabled = False
            End If
        ElseIf vchtype = 13 Then
            If GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder = True Then
                KpListDefault1.ListBox1.Items.Add("Open")
                txtQtyType.Visible = False
                txtQtyAppliedOn.Visible = False
                txtQtyValue.Visible = False
                Label23.Enabled = True
                Label20.Enabled = False
                Label21.Enabled = False
                Label22.Enabled = False
                If GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderQty = False Then
                    txtQtyType.Enabled = False
                End If
            Else
                KpListDefault1.Visible = False
                txtQtyType.Visible = False
                txtQtyAppliedOn.Visible = False
                txtQtyValue.Visible = False
                Label23.Enabled = True
                Label20.Enabled = False
                Label21.Enabled = False
                Label22.Enabled = False
            End If
        ElseIf vchtype = 26 Then
            If GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationOpenQuote = True Then
                KpListDefault1.ListBox1.Items.Add("Open")
                txtQtyType.Visible = False
                txtQtyAppliedOn.Visible = False
                txtQtyValue.Visible = False
                Label23.Enabled = True
                Label20.Enabled = False
                Label21.Enabled = False
                Label22.Enabled = False
                If GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationQty = False Then
                    txtQtyType.Enabled = False
                End If
            Else
                KpListDefault1.Visible = False
                txtQtyType.Visible = False
                txtQtyAppliedOn.Visible = False
                txtQtyValue.Visible = False
                Label23.Enabled = False
                Label20.Enabled = False
                Label21.Enabled = False
                Label22.Enabled = False
            End If

        ElseIf vchtype = 27 Then
            If GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationOpenQuote = True Then
                KpListDefault1.ListBox1.Items.Add("Open")
                txtQtyType.Visible = False
                txtQtyAppliedOn.Visible = False
                txtQtyValue.Visible = False
                Label23.Enabled = True
                Label20.Enabled = False
                Label21.Enabled = False
                Label22.Enabled = False
                If GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationQty = False Then
                    txtQtyType.Enabled = False
                End If
            Else
                KpListDefault1.Visible = False
                txtQtyType.Visible = False
                txtQtyAppliedOn.Visible = False
                txtQtyValue.Visible = False
                Label23.Enabled = False
                Label20.Enabled = False
                Label21.Enabled = False
                Label22.Enabled = False
            End If
        ElseIf vchtype = 31 Then
            txtQtyType.ListBox1.Items.Clear()
            txtQtyType.ListBox1.Items.Add("In-House Requisition")
            txtQtyType.ListBox1.Items.Add("Purchase Requisition")
            txtQtyType.ListBox1.Items.Add("Production Order")
            txtQtyType.ListBox1.Text = "In-House Requisition"
            txtQtyType.TextBox1.Text = "In-House Requisition"

            Label23.Enabled = True
            Label23.Text = "Mode"
            KpListDefault1.Visible = True
            Label20.Enabled = True
            Label20.Text = "Type"
            txtQtyType.Visible = True
            txtQtyType.Size = New Point(240, 24)

        Else
            KpListDefault1.Visible = False
            txtQtyType.Visible = False
            txtQtyAppliedOn.Visible = False
            txtQtyValue.Visible = False
            Label23.Enabled = False
            Label20.Enabled = False
            Label21.Enabled = False
            Label22.Enabled = False
        End If
        ' Every path starts in Fixed mode; Open is reached only by the user's later choice.
        KpListDefault1.ListBox1.Text = "Fixed"
        KpListDefault1.TextBox1.Text = "Fixed"
        ' The entry section and both buttons start disabled. Disabling cmdSaveTab4 is what makes
        ' the F2/Alt+S check in the KeyDown handler refuse to save here.
        txtRefNo.Enabled = False
        txtVchDate.Enabled = False
        txtDueDate.Enabled = False
        txtEnableParameter.Visible = False
        txtQty.Enabled = False
        txtPrice.Enabled = False
        txtAmout.Enabled = False
        cmdSaveTab4.Enabled = False
        CmdQuit.Enabled = False
        Label3.Visible = False

        ' ShortCutId dispatches on these exact label texts, so any change to a text here must be
        ' repeated there.
        KpBackScreen1.lbl_Short1.Text = "F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2 - Save"
        KpBackScreen1.lbl_Short4.Text = "List"
        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
        KpBackScreen1.lbl_Short4.Visible = True

    End Sub
    ''' <summary>
    ''' Matches the clicked shortcut by its text (a late-bound sender.text). The "F2 - Save" branch
    ''' calls cmdSave_Click directly, without the enabled check that the KeyDown handler applies.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        If sender.text = "F1 - Help" Then
            Exit Sub
        ElseIf sender.text = "Esc. - Quit" Then
            Me.Close()
        ElseIf sender.text = "F2 - Save" Then
            Call cmdSave_Click(sender, e)
        ElseIf sender.text = "List" Then
            ' Opens the report filter dialog with a fixed report id and disposes it after it
            ' closes.
            frmRepFilter.ReportID = "ListOpenInfoRef"
            frmRepFilter.ShowDialog()
            frmRepFilter.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Resolves the selected party (code type 2) and item (code type 6) to codes, loads the item
    ''' and its group, then fetches the newest reference row for the pair and fills the "last"
    ''' labels from it.
    ''' </summary>
    Private Sub LoadData()
        Dim PartyCode As Int64 = GlobalConstant.C_MS.MasterName2Code(txtPartyName.TextBox1.Text, 2)
        Dim ItemCode As Int64 = GlobalConstant.C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6)
        Dim udtItem As GALRAZO.NewMasterService.udtMasterItem = GlobalConstant.C_NMS.LoadItemMaster(ItemCode)
        ItemGrpCode = GlobalConstant.C_MS.MasterCode2ParGrpCode(ItemCode)
        ItmGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)

        ' A group whose ParameterConfigType is 0 is marked with the -1 code instead of its real
        ' group code.
        If ItmGrp.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        End If

        ' The last-parameter labels show only when parameter details are enabled globally and the
        ' item itself has ParameterDet set.
        If GlobalConstant.ConfInventoryVij.ParameterDetails = True And udtItem.ParameterDet = True Then
            Label18.Visible = True
            lblLastParameter.Visible = True
        Else
            Label18.Visible = False
            lblLastParameter.Visible = False
        End If

        Dim RsLastInfo As New ADODB.Recordset
        Dim sSql As String = ""
        ' Sales Voucher  
        If vchtype = 12 Or vchtype = 13 Or vchtype = 26 Or vchtype = 27 Or vchtype = 31 Then

            sSql = " select top 1 * from  vchitemref " & _
                            " where partycode=" & PartyCode & "" & _
                            " and itemcode=" & ItemCode & "" & _
                            " and vchcode<=0" & _
                            " and VchType=" & vchtype & _
                             " order by  refcode desc"

        ElseIf vchtype = 11 And RecType = 6 And VchMode = 6 Then

            sSql = " select top 1 * from  vchitemref " & _
                                  " where partycode=" & PartyCode & "" & _
                                  " and itemcode=" & ItemCode & "" & _
                                  " and vchcode<=0" & _
                                  " and RecType=6" & _
                                  " and AdjRecType=6" & _
                                  " and VchType=" & vchtype & _
                                  " order by refcode desc"

        ElseIf vchtype = 4 And RecType = 23 And RecType = 23 Then
            sSql = " select top 1 * from  vchitemref " & _
                                 " where partycode=" & PartyCode & "" & _
                                 " and itemcode=" & ItemCode & "" & _
                                 " and vchcode<=0" & _
                                 " and RecType=23" & _
                                 " and AdjRecType=23" & _
                                 " and VchType=" & vchtype & _
                                 " order by  refcode desc"

        End If

        RsLastInfo = GlobalConstant.C_EQ.RunSqlQueryReturn(sSql)

        ' Because of "top 1", the recordset holds at most one row.
        If RsLastInfo.RecordCount > 0 Then
            lblLastRefNo.Text = RsLastInfo.Fields("RefNo").Value
            lblLastVchDate.Text = Format(RsLastInfo.Fields("Dated").Value, "dd-MM-yyyy")
            lblLastDueDate.Text = Format(RsLastInfo.Fields("DueDate").Value, "dd-MM-yyyy")
            lblLastQty.Text = GlobalConstant.KPCurrencyFormat(RsLastInfo.Fields("MainQty").Value, 2)
            ' Last price is derived as Amount divided by MainQty; for example, Amount 500 and
            ' MainQty 4 show 125.00. A MainQty of zero or less shows 0.00 instead of dividing.
            If RsLastInfo.Fields("MainQty").Value > 0 Then
                lblLastPrice.Text = GlobalConstant.KPCurrencyFormat(RsLastInfo.Fields("Amount").Value / RsLastInfo.Fields("MainQty").Value, 2)
            Else
                lblLastPrice.Text = GlobalConstant.KPCurrencyFormat(0, 2)
            End If

            lblLastAmount.Text = GlobalConstant.KPCurrencyFormat(RsLastInfo.Fields("Amount").Value, 2)

            ' Parameter names are joined with " - ", for example "Red - Large". A blank Para1
            ' followed by a filled Para2 leaves a leading " - ".
            lblLastParameter.Text = ""
            If Len(Trim(RsLastInfo.Fields("Para1").Value)) > 0 Then
                lblLastParameter.Text = GlobalConstant.C_MS.MasterParameterCode2Name(RsLastInfo.Fields("Para1").Value)
            End If
            If Len(Trim(RsLastInfo.Fields("Para2").Value)) > 0 Then
                lblLastParameter.Text = lblLastParameter.Text & " - " & _
                GlobalConstant.C_MS.MasterParameterCode2Name(RsLastInfo.Fields("Para2").Value)
            End If
            If Len(Trim(RsLastInfo.Fields("Para3").Value)) > 0 Then
                lblLastParameter.Text = lblLastParameter.Text & " - " & _
                GlobalConstant.C_MS.MasterParameterCode2Name(RsLastInfo.Fields("Para3").Value)
            End If
            If Len(Trim(RsLastInfo.Fields("Para4").Value)) > 0 Then
                lblLastParameter.Text = lblLastParameter.Text & " - " & _
                GlobalConstant.C_MS.MasterParameterCode2Name(RsLastInfo.Fields("Para4").Value)
            End If
            If Len(Trim(RsLastInfo.Fields("Para5").Value)) > 0 Then
                lblLastParameter.Text = lblLastParameter.Text & " - " & _
                GlobalConstant.C_MS.MasterParameterCode2Name(RsLastInfo.Fields("Para5").Value)
            End If
        Else
            lblLastRefNo.Text = ""
            lblLastVchDate.Text = ""
            lblLastDueDate.Text = ""
            lblLastQty.Text = GlobalConstant.KPCurrencyFormat(0, 2)
            lblLastPrice.Text = GlobalConstant.KPCurrencyFormat(0, 2)
            lblLastAmount.Text = GlobalConstant.KPCurrencyFormat(0, 2)
            lblLastParameter.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' Reverses cmdTab4Down: it unlocks the selection controls and locks the entry fields and
    ''' buttons. Values already typed in the entry fields are kept.
    ''' </summary>
    Private Sub cmdTab4Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTab4Up.Click
        cmdTab4Down.Visible = True
        cmdTab4Up.Visible = False
        txtPartyName.Enabled = True
        txtItemName.Enabled = True
        txtMC.Enabled = True
        txtQtyValue.Enabled = True
        txtQtyAppliedOn.Enabled = True
        txtQtyType.Enabled = True
        KpListDefault1.Enabled = True
        txtRefNo.Enabled = False
        txtVchDate.Enabled = False
        txtDueDate.Enabled = False
        txtEnableParameter.Visible = False
        Label8.Enabled = False
        txtQty.Enabled = False
        txtPrice.Enabled = False
        txtAmout.Enabled = False
        cmdSaveTab4.Enabled = False
        CmdQuit.Enabled = False
        txtPartyName.Focus()
    End Sub
    ''' <summary>
    ''' Locks the party/item/MC/mode choices so the entry that follows belongs to one fixed pair,
    ''' then opens the reference, date, quantity and price fields and enables save.
    ''' </summary>
    Private Sub cmdTab4Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTab4Down.Click
        cmdTab4Down.Visible = False
        cmdTab4Up.Visible = True
        txtPartyName.Enabled = False
        txtItemName.Enabled = False
        txtMC.Enabled = False
        txtQtyValue.Enabled = False
        txtQtyAppliedOn.Enabled = False
        txtQtyType.Enabled = False
        KpListDefault1.Enabled = False
        txtRefNo.Enabled = True
        txtVchDate.Enabled = True
        txtDueDate.Enabled = True

        txtQty.Enabled = True
        txtPrice.Enabled = True
        txtAmout.Enabled = True
        cmdSaveTab4.Enabled = True
        CmdQuit.Enabled = True

        ' Reads the item from ListBox1.Text, while LoadData and save resolve it from
        ' TextBox1.Text.
        Dim Item As GALRAZO.NewMasterService.udtMasterItem = GlobalConstant.C_NMS.LoadItemMaster(GlobalConstant.C_MS.MasterName2Code(txtItemName.ListBox1.Text, 6))
        If GlobalConstant.ConfInventoryVij.ParameterDetails = True And Item.ParameterDet = True Then
            txtEnableParameter.Visible = True
            Label9.Enabled = True
        Else
            txtEnableParameter.Visible = False
            Label9.Enabled = False
            ' Forcing "N" here makes save clear Bom_Param1..5 before the insert, so parameters
            ' left over from an earlier item are not stored.
            txtEnableParameter.TextBox1.Text = "N"
        End If
        ' Runs after the controls are set, so the "last reference" labels reflect the pair just
        ' locked.
        LoadData()
        txtRefNo.Focus()
    End Sub
    ''' <summary>
    ''' F3 or Alt+C adds an item and Alt/Ctrl+M modifies the current one, each only if the user's
    ''' permission flag allows it. The dialog hands the resulting name back through the Master_F3 or
    ''' Master_AltM global.
    ''' </summary>
    Private Sub txtItemName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemName.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then
                Exit Sub
            End If
            ' Master_F3 is cleared before the dialog, so if it is still empty afterwards the user
            ' added nothing and the field is left alone.
            frmItem.Master_F3New = True
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ' The list is replaced with just the returned name and selected, so the list and text
            ' box show the same item.
            txtItemName.ListBox1.Items.Clear()
            txtItemName.ListBox1.Items.Add(Master_F3)
            txtItemName.ListBox1.SelectedIndex = 0
            txtItemName.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then
                Exit Sub
            End If
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The current text is resolved as an item (code type 6) to tell the dialog which
            ' record to edit.
            frmItem.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' An empty Master_AltM after the dialog means no change was returned.
            If Master_AltM = "" Then
                Exit Sub
            End If
            txtItemName.ListBox1.Items.Clear()
            txtItemName.ListBox1.Items.Add(Master_AltM)
            txtItemName.ListBox1.SelectedIndex = 0
            txtItemName.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub
    ''' <summary>
    ''' The same add/modify pattern as the item field, applied to the party field with frmAccount
    ''' and account code type 2.
    ''' </summary>
    Private Sub LstItemName4_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPartyName.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then
                Exit Sub
            End If
            frmAccount.Master_F3New = True
            Master_F3 = ""

            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            txtPartyName.ListBox1.Items.Clear()
            txtPartyName.ListBox1.Items.Add(Master_F3)
            txtPartyName.ListBox1.SelectedIndex = 0
            txtPartyName.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The account to modify is taken from the current party text as code type 2.
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtPartyName.TextBox1.Text, 2)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            txtPartyName.ListBox1.Items.Clear()
            txtPartyName.ListBox1.Items.Add(Master_AltM)
            txtPartyName.ListBox1.SelectedIndex = 0
            txtPartyName.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' The same add/modify pattern for the material centre field, using frmMC and code type 11.
    ''' </summary>
    Private Sub KpListBox2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMC.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Add = False Then
                Exit Sub
            End If
            frmMC.Master_F3New = True
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "MC  Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            txtMC.ListBox1.Items.Clear()
            txtMC.ListBox1.Items.Add(Master_F3)
            txtMC.ListBox1.SelectedIndex = 0
            txtMC.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then
                Exit Sub
            End If
            frmMC.KpBackScreen1.lblTitle.Text = "Modify MC Master"
            frmMC.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMC.TextBox1.Text, 11)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            txtMC.ListBox1.Items.Clear()
            txtMC.ListBox1.Items.Add(Master_AltM)
            txtMC.ListBox1.SelectedIndex = 0
            txtMC.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub
    ''' <summary>
    ''' On "Y", opens FrmOpenPendingParameter for the current item. Label19 is then built from
    ''' whatever Bom_Param1..5 hold afterwards, joined with "-". Any other text clears all five
    ''' globals and the label, so save stores empty parameters.
    ''' </summary>
    Private Sub txtEnableParameter_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableParameter.Text_Change
        If txtEnableParameter.TextBox1.Text = "Y" Then

            CompInfo.EnterKey_NotValid = True
            FrmOpenPendingParameter.ItemName = txtItemName.TextBox1.Text
            FrmOpenPendingParameter.ShowDialog()
            FrmOpenPendingParameter.Dispose()

            Label19.Text = ""
            ' Each non-blank parameter code is looked up by name and appended; blank codes are
            ' skipped, so "A", "", "C" shows as "nameA-nameC".
            If Len(Trim(Bom_Param1)) > 0 Then
                Label19.Text = GlobalConstant.C_MS.MasterParameterCode2Name(Bom_Param1)
            End If

            If Len(Trim(Bom_Param2)) > 0 Then
                Label19.Text = Label19.Text & "-" & _
                GlobalConstant.C_MS.MasterParameterCode2Name(Bom_Param2)
            End If

            If Len(Trim(Bom_Param3)) > 0 Then
                Label19.Text = Label19.Text & "-" & _
                GlobalConstant.C_MS.MasterParameterCode2Name(Bom_Param3)
            End If

            If Len(Trim(Bom_Param4)) > 0 Then
                Label19.Text = Label19.Text & "-" & _
                GlobalConstant.C_MS.MasterParameterCode2Name(Bom_Param4)
            End If

            If Len(Trim(Bom_Param5)) > 0 Then
                Label19.Text = Label19.Text & "-" & _
                GlobalConstant.C_MS.MasterParameterCode2Name(Bom_Param5)
            End If
            CompInfo.EnterKey_NotValid = True
            txtQty.Focus()
        Else
            Bom_Param1 = ""
            Bom_Param2 = ""
            Bom_Param3 = ""
            Bom_Param4 = ""
            Bom_Param5 = ""
            Label19.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Enter repeats the Text_Change logic for the value currently shown: "Y" reopens the parameter
    ''' dialog and rebuilds Label19, while anything else clears the parameters. Both cases then move
    ''' focus to the quantity.
    ''' </summary>
    Private Sub txtEnableParameter_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableParameter.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEnableParameter.TextBox1.Text = "Y" Then

                CompInfo.EnterKey_NotValid = True
                FrmOpenPendingParameter.ItemName = txtItemName.TextBox1.Text
                FrmOpenPendingParameter.ShowDialog()
                FrmOpenPendingParameter.Dispose()
                Label19.Text = ""
                If Len(Trim(Bom_Param1)) > 0 Then
                    Label19.Text = GlobalConstant.C_MS.MasterParameterCode2Name(Bom_Param1)
                End If
                If Len(Trim(Bom_Param2)) > 0 Then
                    Label19.Text = Label19.Text & "-" & _
                    GlobalConstant.C_MS.MasterParameterCode2Name(Bom_Param2)
                End If
                If Len(Trim(Bom_Param3)) > 0 Then
                    Label19.Text = Label19.Text & "-" & _
                    GlobalConstant.C_MS.MasterParameterCode2Name(Bom_Param3)
                End If
                If Len(Trim(Bom_Param4)) > 0 Then
                    Label19.Text = Label19.Text & "-" & _
                    GlobalConstant.C_MS.MasterParameterCode2Name(Bom_Param4)
                End If
                If Len(Trim(Bom_Param5)) > 0 Then
                    Label19.Text = Label19.Text & "-" & _
                    GlobalConstant.C_MS.MasterParameterCode2Name(Bom_Param5)
                End If
                txtQty.Focus()
            Else
                Bom_Param1 = ""
                Bom_Param2 = ""
                Bom_Param3 = ""
                Bom_Param4 = ""
                Bom_Param5 = ""
                Label19.Text = ""
                txtQty.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks the entry in a fixed order: blank reference, then quantity, then voucher date against
    ''' BooksFrom, then due date against voucher date. The first failure shows a message and returns
    ''' focus; only when all pass does the Else branch insert a row.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveTab4.Click
        If Len(Trim(txtRefNo.TextBox1.Text)) = 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Ref No Blank"
            frmMsgOk.lblMsg.Text = "Blank Ref. No. Not Allowed."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtRefNo.Focus()


        ElseIf Val(txtQty.TextBox1.Text) <= 0 Then

            ' msg
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Quantity must be greater then zero."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtQty.Focus()

        ElseIf Date.Parse(txtVchDate.TextBox1.Text) > Date.Parse(NewGlobalConstant.CompanyInfoIxdatix.BooksFrom) Then

            ' msg
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "Voucher date can't be greater than books commencing date."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtVchDate.TextBox1.Text = Format(NewGlobalConstant.CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
            txtVchDate.Focus()
        ElseIf Date.Parse(txtDueDate.TextBox1.Text) < Date.Parse(txtVchDate.TextBox1.Text) Then

            ' msg
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "Due date can't be less than voucher date."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtDueDate.TextBox1.Text = txtVchDate.TextBox1.Text
            txtDueDate.Focus()
        Else

            Dim PartyCode As Int64
            Dim ItemCode As Int64
            Dim MCCode As Integer
            Dim BinCode As Integer
            Dim VchCode As Int64
            Dim VchNo As String
            Dim UpdateGriglist As Boolean = False


            Dim rs As ADODB.Recordset
            Dim g As New System.Guid("00000535-0000-0010-8000-00AA006D2EA4")
            rs = New ADODB.Recordset

            rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            ' The maximum RefCode is taken over the whole table, not per party or type, so each
            ' new row gets a code above every existing one.
            rs = GlobalConstant.C_EQ.RunSqlQueryReturn("select max(refcode) as rcode from VchItemRef")
            Dim RefCode As Integer = 0
            PartyCode = GlobalConstant.C_MS.MasterName2Code(txtPartyName.TextBox1.Text, 2)
            ItemCode = GlobalConstant.C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6)
            MCCode = 201
            BinCode = 1395

            ' A duplicate is the same item, party, vchtype and reference number; apostrophes are
            ' doubled so the text stays inside the SQL quotes.
            Dim sSql As String = "select * from vchitemref" & _
                  " where itemcode=" & ItemCode & "" & _
                  " and partycode=" & PartyCode & "" & _
                  " and vchtype=" & vchtype & "" & _
                  " and refno='" & Replace(txtRefNo.TextBox1.Text, "'", "''") & "'"

            Dim rs99 As New ADODB.Recordset
            rs99 = GlobalConstant.C_EQ.RunSqlQueryReturn(sSql)
            If rs99.RecordCount > 0 Then

                ' msg
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Duplicate Ref. No."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' The field is set to a single space, which the blank-reference check at the top
                ' catches on the next save attempt.
                txtRefNo.TextBox1.Text = " "
                txtRefNo.Focus()
                Exit Sub
            End If

            ' A hidden MC field means the default codes are kept. Otherwise the same MC text is
            ' resolved twice, as code type 11 for MCCode and as 130 for BinCode.
            If txtMC.Visible = False Then
                MCCode = 201
                BinCode = 1395
            Else
                MCCode = GlobalConstant.C_MS.MasterName2Code(txtMC.TextBox1.Text, 11)
                BinCode = GlobalConstant.C_MS.MasterName2Code(txtMC.TextBox1.Text, 130)
            End If

            If rs.RecordCount > 0 Then

                ' An empty table gives a NULL maximum, so RefCode stays 0 and the new row gets 1.
                ' A maximum of 57 gives 58.
                If IsDBNull(rs.Fields("rcode").Value) = False Then
                    RefCode = rs.Fields("rcode").Value
                End If

            End If
            RefCode = RefCode + 1

            ' "N" clears any parameters left in the globals from an earlier selection, so only
            ' chosen parameters are stored.
            If txtEnableParameter.TextBox1.Text = "N" Then
                Bom_Param1 = ""
                Bom_Param2 = ""
                Bom_Param3 = ""
                Bom_Param4 = ""
                Bom_Param5 = ""
            End If

            ' Maps the vchtype and mode to a record type stored in both RecType and VchMode
            ' (written as AdjRecType): 12 gives Fixed 3 / Open 5, 13 gives 18/21, 26 gives 1/2,
            ' and 27 gives 16/17. Any mode text other than "Fixed" takes the second value.
            If vchtype = 12 Then
                OpenVch = 0
                If KpListDefault1.TextBox1.Text = "Fixed" Then
                    RecType = 3
                    VchMode = 3
                Else
                    RecType = 5
                    VchMode = 5
                End If
            ElseIf vchtype = 13 Then
                OpenVch = 0
                If KpListDefault1.TextBox1.Text = "Fixed" Then
                    RecType = 18
                    VchMode = 18
                Else
                    RecType = 21
                    VchMode = 21
                End If
            ElseIf vchtype = 26 Then
                OpenVch = 0
                If KpListDefault1.TextBox1.Text = "Fixed" Then
                    RecType = 1
                    VchMode = 1
                Else
                    RecType = 2
                    VchMode = 2
                End If
            ElseIf vchtype = 27 Then
                OpenVch = 0
                If KpListDefault1.TextBox1.Text = "Fixed" Then
                    RecType = 16
                    VchMode = 16
                Else
                    RecType = 17
                    VchMode = 17
                End If

            ElseIf vchtype = 11 And RecType = 6 Then
                RecType = 6
                VchMode = 6
                OpenVch = 0
            ElseIf vchtype = 4 And RecType = 23 Then
                RecType = 23
                VchMode = 23
                OpenVch = 0
            ElseIf vchtype = 31 Then
                If txtQtyType.TextBox1.Text = "In-House Requisition" Then
                    RecType = 37
                    VchMode = 37
                    OpenVch = 0
                ElseIf txtQtyType.TextBox1.Text = "Purchase Requisition" Then
                    RecType = 38
                    VchMode = 38
                    OpenVch = 0
                ElseIf txtQtyType.TextBox1.Text = "Production Order" Then
                    RecType = 39
                    VchMode = 39
                    OpenVch = 0
                End If

            End If

            ' Both codes start at 0 as Integer locals, so text that matches none of the options
            ' stores 0.
            Dim QtyType As Integer
            Dim QtyAppliedOn As Integer
            If txtQtyType.TextBox1.Text = "Fixed" Then
                QtyType = 0
            End If
            If txtQtyType.TextBox1.Text = "Variable" Then
                QtyType = 1
            End If

            If txtQtyAppliedOn.TextBox1.Text = "Tolerance +" Then
                QtyAppliedOn = 0
            End If
            If txtQtyAppliedOn.TextBox1.Text = "Tolerance -" Then
                QtyAppliedOn = 1
            End If
            If txtQtyAppliedOn.TextBox1.Text = "Tolerance +/-" Then
                QtyAppliedOn = 2
            End If
            If txtQtyAppliedOn.TextBox1.Text = "No limit till due date" Then
                QtyAppliedOn = 3
            End If
            ' An empty percentage becomes "0", so the tolerance arithmetic and the CDbl for
            ' PercentValue below get a number.
            If Len(Trim(txtQtyValue.TextBox1.Text)) = 0 Then
                txtQtyValue.TextBox1.Text = "0"
            End If

            ' Main, alternate and sub quantities all receive the same bounds, each derived from
            ' the single txtQty value through implicit string-to-Double conversion.
            Dim MinMainQty, MaxMainQty, MinAltQty, MaxAltQty, MinSubQty, MaxSubQty As Double


            ' Fixed mode, and Open mode with a Fixed quantity type, store min = max = qty and
            ' force QtyType and AppliedOn to 0 and the percentage to "0".
            If vchtype = 12 Or vchtype = 13 Or vchtype = 26 Or vchtype = 27 Then
                If KpListDefault1.TextBox1.Text = "Fixed" Then
                    MinMainQty = txtQty.TextBox1.Text
                    MaxMainQty = txtQty.TextBox1.Text
                    MinAltQty = txtQty.TextBox1.Text
                    MaxAltQty = txtQty.TextBox1.Text
                    MinSubQty = txtQty.TextBox1.Text
                    MaxSubQty = txtQty.TextBox1.Text
                    QtyType = 0
                    QtyAppliedOn = 0
                    txtQtyValue.TextBox1.Text = "0"
                ElseIf KpListDefault1.TextBox1.Text = "Open" Then
                    If txtQtyType.TextBox1.Text = "Fixed" Then
                        MinMainQty = txtQty.TextBox1.Text
                        MaxMainQty = txtQty.TextBox1.Text
                        MinAltQty = txtQty.TextBox1.Text
                        MaxAltQty = txtQty.TextBox1.Text
                        MinSubQty = txtQty.TextBox1.Text
                        MaxSubQty = txtQty.TextBox1.Text
                        QtyType = 0
                        QtyAppliedOn = 0
                        txtQtyValue.TextBox1.Text = "0"
                    ElseIf txtQtyType.TextBox1.Text = "Variable" Then
                        ' "Tolerance +" keeps the minimum at qty and raises the maximum by the
                        ' percentage: qty 100 at 10 gives Min 100 and Max 100*10/100+100 = 110.
                        If txtQtyAppliedOn.TextBox1.Text = "Tolerance +" Then
                            MinMainQty = txtQty.TextBox1.Text
                            MaxMainQty = (txtQty.TextBox1.Text * txtQtyValue.TextBox1.Text / 100) + txtQty.TextBox1.Text
                            MinAltQty = txtQty.TextBox1.Text
                            MaxAltQty = txtQty.TextBox1.Text * txtQtyValue.TextBox1.Text / 100 + txtQty.TextBox1.Text
                            MinSubQty = txtQty.TextBox1.Text
                            MaxSubQty = txtQty.TextBox1.Text * txtQtyValue.TextBox1.Text / 100 + txtQty.TextBox1.Text
                        ElseIf txtQtyAppliedOn.TextBox1.Text = "Tolerance -" Then
                            MinMainQty = txtQty.TextBox1.Text * txtQtyValue.TextBox1.Text / 100
                            MinMainQty = txtQty.TextBox1.Text - MinMainQty
                            MaxMainQty = txtQty.TextBox1.Text
                            MinAltQty = txtQty.TextBox1.Text * txtQtyValue.TextBox1.Text / 100
                            MinAltQty = txtQty.TextBox1.Text - MinAltQty
                            MaxAltQty = txtQty.TextBox1.Text
                            MinSubQty = txtQty.TextBox1.Text * txtQtyValue.TextBox1.Text / 100
                            MinSubQty = txtQty.TextBox1.Text - MinSubQty
                            MaxSubQty = txtQty.TextBox1.Text

                        ElseIf txtQtyAppliedOn.TextBox1.Text = "Tolerance +/-" Then
                            MinMainQty = txtQty.TextBox1.Text * txtQtyValue.TextBox1.Text / 100
                            MinMainQty = txtQty.TextBox1.Text - MinMainQty
                            MaxMainQty = txtQty.TextBox1.Text * txtQtyValue.TextBox1.Text / 100
                            MaxMainQty = MaxMainQty + txtQty.TextBox1.Text
                            MinAltQty = txtQty.TextBox1.Text * txtQtyValue.TextBox1.Text / 100
                            MinAltQty = txtQty.TextBox1.Text - MinAltQty
                            MaxAltQty = txtQty.TextBox1.Text * txtQtyValue.TextBox1.Text / 100
                            MaxAltQty = MaxAltQty + txtQty.TextBox1.Text
                            MinSubQty = txtQty.TextBox1.Text * txtQtyValue.TextBox1.Text / 100
                            MinSubQty = txtQty.TextBox1.Text - MinSubQty
                            MaxSubQty = txtQty.TextBox1.Text * txtQtyValue.TextBox1.Text / 100
                            MaxSubQty = MaxSubQty + txtQty.TextBox1.Text

                        ElseIf txtQtyAppliedOn.TextBox1.Text = "No limit till due date" Then
                            MinMainQty = txtQty.TextBox1.Text
                            MaxMainQty = txtQty.TextBox1.Text
                            MinAltQty = txtQty.TextBox1.Text
                            MaxAltQty = txtQty.TextBox1.Text
                            MinSubQty = txtQty.TextBox1.Text
                            MaxSubQty = txtQty.TextBox1.Text

                        End If
                    End If
                End If

            Else
                MinMainQty = txtQty.TextBox1.Text
                MaxMainQty = txtQty.TextBox1.Text
                MinAltQty = txtQty.TextBox1.Text
                MaxAltQty = txtQty.TextBox1.Text
                MinSubQty = txtQty.TextBox1.Text
                MaxSubQty = txtQty.TextBox1.Text
                QtyType = 0
                QtyAppliedOn = 0
                txtQtyValue.TextBox1.Text = "0"

            End If

            ' Each entry pairs a column name with its SQL-ready value. The INSERT below emits
            ' names and values in this same list order, so adding a column means adding one entry
            ' here.
            Dim l As List(Of NewGlobalConstant.Galaxy)
            l = New List(Of NewGlobalConstant.Galaxy)
            l.Add(New NewGlobalConstant.Galaxy("RefCode", RefCode))
            l.Add(New NewGlobalConstant.Galaxy("ItemSrNo", 1))
            l.Add(New NewGlobalConstant.Galaxy("RecType", RecType))
            l.Add(New NewGlobalConstant.Galaxy("AdjRecType", VchMode))
            l.Add(New NewGlobalConstant.Galaxy("Method", 1))

            ' VchCode 0 is what LoadData's vchcode<=0 filter matches, so the row saved here shows
            ' up as the latest reference.
            l.Add(New NewGlobalConstant.Galaxy("VchCode", 0))
            l.Add(New NewGlobalConstant.Galaxy("Vchno", (NewGlobalConstant.KP_StringValue(""))))
            l.Add(New NewGlobalConstant.Galaxy("VchType", vchtype))
            l.Add(New NewGlobalConstant.Galaxy("PartyCode", PartyCode))
            l.Add(New NewGlobalConstant.Galaxy("ItemCode", ItemCode))
            l.Add(New NewGlobalConstant.Galaxy("MCCode", MCCode))

            l.Add(New NewGlobalConstant.Galaxy("BinCode", BinCode))
            l.Add(New NewGlobalConstant.Galaxy("SrNo", 1))
            ' Dates are written as #dd-MMM-yyyy# literals built from the dd-MM-yyyy text in the
            ' date boxes.
            l.Add(New NewGlobalConstant.Galaxy("Dated", "#" & Format(CDate(txtVchDate.TextBox1.Text), "dd-MMM-yyyy") & "#"))
            l.Add(New NewGlobalConstant.Galaxy("DueDate", "#" & Format(CDate(txtDueDate.TextBox1.Text), "dd-MMM-yyyy") & "#"))
            l.Add(New NewGlobalConstant.Galaxy("OpnDated", "#01-Apr-1880#"))
            l.Add(New NewGlobalConstant.Galaxy("MfgDate", "#" & Format(CDate(txtVchDate.TextBox1.Text), "dd-MMM-yyyy") & "#"))
            l.Add(New NewGlobalConstant.Galaxy("RefNo", NewGlobalConstant.KP_StringValue(txtRefNo.TextBox1.Text)))
            ' The single quantity is stored in all three quantity columns.
            l.Add(New NewGlobalConstant.Galaxy("MainQty", CDbl(txtQty.TextBox1.Text)))
            l.Add(New NewGlobalConstant.Galaxy("AltQty", CDbl(txtQty.TextBox1.Text)))
            l.Add(New NewGlobalConstant.Galaxy("SubQty", CDbl(txtQty.TextBox1.Text)))

            l.Add(New NewGlobalConstant.Galaxy("Narration", (NewGlobalConstant.KP_StringValue(""))))

            l.Add(New NewGlobalConstant.Galaxy("Para1", NewGlobalConstant.KP_StringValue(Bom_Param1)))
            l.Add(New NewGlobalConstant.Galaxy("Para2", NewGlobalConstant.KP_StringValue(Bom_Param2)))
            l.Add(New NewGlobalConstant.Galaxy("Para3", NewGlobalConstant.KP_StringValue(Bom_Param3)))
            l.Add(New NewGlobalConstant.Galaxy("Para4", NewGlobalConstant.KP_StringValue(Bom_Param4)))
            l.Add(New NewGlobalConstant.Galaxy("Para5", NewGlobalConstant.KP_StringValue(Bom_Param5)))
            l.Add(New NewGlobalConstant.Galaxy("T1", (NewGlobalConstant.KP_StringValue(""))))
            l.Add(New NewGlobalConstant.Galaxy("T2", (NewGlobalConstant.KP_StringValue(""))))
            l.Add(New NewGlobalConstant.Galaxy("T3", (NewGlobalConstant.KP_StringValue(""))))
            l.Add(New NewGlobalConstant.Galaxy("T4", (NewGlobalConstant.KP_StringValue(""))))
            l.Add(New NewGlobalConstant.Galaxy("T5", (NewGlobalConstant.KP_StringValue(""))))
            l.Add(New NewGlobalConstant.Galaxy("V1", 0))
            l.Add(New NewGlobalConstant.Galaxy("V2", 0))
            l.Add(New NewGlobalConstant.Galaxy("V3", 0))
            l.Add(New NewGlobalConstant.Galaxy("V4", 0))
            l.Add(New NewGlobalConstant.Galaxy("V5", 0))
            l.Add(New NewGlobalConstant.Galaxy("V6", 0))
            l.Add(New NewGlobalConstant.Galaxy("ParaItemSrno", 1))

            ' CDbl raises an InvalidCastException on amount text it cannot convert, which stops
            ' the save before the insert.
            l.Add(New NewGlobalConstant.Galaxy("Amount", CDbl(txtAmout.TextBox1.Text)))
            l.Add(New NewGlobalConstant.Galaxy("MarkupPrice", 0))
            l.Add(New NewGlobalConstant.Galaxy("OpenVch", OpenVch))
            l.Add(New NewGlobalConstant.Galaxy("MinMainQty", MinMainQty))
            l.Add(New NewGlobalConstant.Galaxy("MaxMainQty", MaxMainQty))
            l.Add(New NewGlobalConstant.Galaxy("MinAltQty", MinAltQty))
            l.Add(New NewGlobalConstant.Galaxy("MaxAltQty", MaxAltQty))
            l.Add(New NewGlobalConstant.Galaxy("MinSubQty", MinSubQty))
            l.Add(New NewGlobalConstant.Galaxy("MaxSubQty", MaxSubQty))
            l.Add(New NewGlobalConstant.Galaxy("QtyType", QtyType))
            l.Add(New NewGlobalConstant.Galaxy("AppliedOn", QtyAppliedOn))
            l.Add(New NewGlobalConstant.Galaxy("PercentValue", CDbl(txtQtyValue.TextBox1.Text)))

            ' Produces "INSERT INTO VchItemRef (RefCode,ItemSrNo,...) values ( v1,v2,... )", with
            ' commas placed only between items.
            Dim VchQry As String = ""
            VchQry = " INSERT INTO VchItemRef ("
            For i As Integer = 0 To l.Count - 1
                If i > 0 Then VchQry += ","
                VchQry += l(i).ColumnName
            Next
            VchQry += ") values ( "
            For i As Integer = 0 To l.Count - 1
                If i > 0 Then VchQry += ","
                VchQry += l(i).ColumnValue
            Next
            VchQry += " )"

            ' After the insert, the parameters and entry fields are reset while the party/item
            ' selection stays locked. LoadData then reloads, so the labels show the row just saved
            ' and the next reference for the same pair can be typed at once.
            GlobalConstant.C_EQ.RunSqlQueryExecute(VchQry)
            Bom_Param1 = ""
            Bom_Param2 = ""
            Bom_Param3 = ""
            Bom_Param4 = ""
            Bom_Param5 = ""
            txtRefNo.TextBox1.Text = ""
            txtEnableParameter.TextBox1.Text = "N"
            txtQty.TextBox1.Text = "0.00"
            txtPrice.TextBox1.Text = "0.00"
            txtAmout.TextBox1.Text = "0.00"
            LoadData()
            txtRefNo.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Clears the shared parameter globals before closing, so a later form or save does not reuse
    ''' them.
    ''' </summary>
    Private Sub CmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdQuit.Click
        Bom_Param1 = ""
        Bom_Param2 = ""
        Bom_Param3 = ""
        Bom_Param4 = ""
        Bom_Param5 = ""
        Me.Close()
    End Sub


    ''' <summary>
    ''' Amount is quantity times price, for example 4 × 125 = 500.00, with the texts converted
    ''' implicitly.
    ''' </summary>
    Private Sub txtPrice_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.Text_LostFocus
        txtAmout.TextBox1.Text = GlobalConstant.KPCurrencyFormat(txtQty.TextBox1.Text * txtPrice.TextBox1.Text, 2)

    End Sub

    ''' <summary>
    ''' Price is recomputed as amount divided by quantity only when quantity is above zero; for
    ''' example, 500 / 4 gives 125.00.
    ''' </summary>
    Private Sub txtAmout_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmout.Text_LostFocus
        If txtQty.TextBox1.Text > 0 Then
            txtPrice.TextBox1.Text = GlobalConstant.KPCurrencyFormat(txtAmout.TextBox1.Text / txtQty.TextBox1.Text, 2)
        End If

    End Sub

    ''' <summary>
    ''' Enter on a blank reference number shows the blank-reference message and keeps focus; other
    ''' keys and non-blank text do nothing here.
    ''' </summary>
    Private Sub txtRefNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRefNo.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If Len(Trim(txtRefNo.TextBox1.Text)) = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Ref No Blank"
                frmMsgOk.lblMsg.Text = "Blank Ref. No. Not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtRefNo.Focus()
            Else
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Runs the same duplicate query that save uses, so a repeated reference number is flagged as
    ''' soon as the field is left. Save still repeats the check.
    ''' </summary>
    Private Sub txtRefNo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefNo.Validated
        Dim PartyCode As Int64, ItemCode As Int64
        PartyCode = GlobalConstant.C_MS.MasterName2Code(txtPartyName.TextBox1.Text, 2)
        ItemCode = GlobalConstant.C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6)


        Dim sSql As String = "select * from vchitemref" & _
          " where itemcode=" & ItemCode & "" & _
          " and partycode=" & PartyCode & "" & _
          " and vchtype=" & vchtype & "" & _
          " and refno='" & Replace(txtRefNo.TextBox1.Text, "'", "''") & "'"

        Dim rs99 As ADODB.Recordset
        Dim g As New System.Guid("00000535-0000-0010-8000-00AA006D2EA4")
        rs99 = New ADODB.Recordset
        rs99 = GlobalConstant.C_EQ.RunSqlQueryReturn(sSql)
        If rs99.RecordCount > 0 Then

            ' msg
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Duplicate Ref. No."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtRefNo.TextBox1.Text = " "
            txtRefNo.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Only a value of exactly zero triggers the warning here; negative quantities pass this check
    ''' and are rejected at save.
    ''' </summary>
    Private Sub txtQty_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQty.Validated
        If Val(txtQty.TextBox1.Text) = 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Quantity must be greater then zero."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            EnterKey_NotValid = True
            txtQty.Focus()
        Else

        End If

    End Sub

    ''' <summary>
    ''' Variable shows the tolerance mode and percentage fields, and Fixed hides them; other text
    ''' leaves the visibility unchanged.
    ''' </summary>
    Private Sub txtQtyType_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQtyType.Text_Change
        If txtQtyType.TextBox1.Text = "Fixed" Then
            txtQtyAppliedOn.Visible = False
            txtQtyValue.Visible = False
            Label22.Enabled = False
            Label21.Enabled = False
        ElseIf txtQtyType.TextBox1.Text = "Variable" Then
            txtQtyAppliedOn.Visible = True
            txtQtyValue.Visible = True
            Label22.Enabled = True
            Label21.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' vchtype 31 uses txtQtyType as its requisition type list, so the Fixed/Open visibility rules
    ''' here must not apply to it.
    ''' </summary>
    Private Sub KpListDefault1_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListDefault1.Text_Change
        If vchtype = 31 Then
            Exit Sub
        End If
        If KpListDefault1.TextBox1.Text = "Fixed" Then
            txtQtyType.Visible = False
            txtQtyAppliedOn.Visible = False
            txtQtyValue.Visible = False
            Label20.Enabled = False
            Label21.Enabled = False
            Label22.Enabled = False
        ElseIf KpListDefault1.TextBox1.Text = "Open" Then
            txtQtyType.Visible = True
            Label20.Enabled = True

            If txtQtyType.TextBox1.Text = "Fixed" Then
                txtQtyAppliedOn.Visible = False
                txtQtyValue.Visible = False
                Label22.Enabled = False
                Label21.Enabled = False
            Else
                txtQtyAppliedOn.Visible = True
                txtQtyValue.Visible = True
                Label22.Enabled = True
                Label21.Enabled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Enter copies the voucher date into the due date, so the due date starts equal to the voucher
    ''' date and passes save's due-date check.
    ''' </summary>
    Private Sub txtVchDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVchDate.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDueDate.TextBox1.Text = txtVchDate.TextBox1.Text
        End If
    End Sub
End Class
