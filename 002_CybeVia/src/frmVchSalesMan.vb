''' <summary>
''' Collects up to three salesmen for a voucher, one per tab. Each tab has a Y/N switch, a salesman
''' name, a commission mode and rate, and a computed commission amount. The public voucher totals
''' and POS fields are only read here, so they must be set before the form is shown. Afterwards the
''' shared YesNoClick flag and udtVchSalemanDetail structure carry the result. Load removes the tabs
''' of slots not configured at voucher level and marks them "N", and the first activation lets name
''' changes pull the mode and rate from the salesman master. Every change of name, mode or rate ends
''' in CalCommSlot, which recomputes that slot's amount from the stored totals.
''' </summary>
Public Class frmVchSalesMan
    ''' <summary>
    ''' Voucher totals read by CalCommSlot; nothing in this form assigns them. Net is the
    ''' tax-included amount, used for percentage mode when the salesman's commission does not apply
    ''' on the taxable amount.
    ''' </summary>
    Public tmpVchNetAmt As Double
    Public tmpVchTaxableAmt As Double
    ''' <summary>
    ''' Quantities multiplied by the rate in the per main, per alt and per sub unit modes.
    ''' </summary>
    Public tmpVchMainQty As Double
    Public tmpVchAltQty As Double
    Public tmpVchSubQty As Double
    ''' <summary>
    ''' Passed to the master lookup only when salesman 1's name changes; the lookups for the other
    ''' slots pass 0.
    ''' </summary>
    Public tmpPartyCode As Long
    Public PosEnable As Boolean

    Dim tmpchangeSaleman1 As Boolean
    Dim tmpchangeSaleman2 As Boolean
    Dim tmpchangeSaleman3 As Boolean
    Public tmpPosSaleman1 As Long
    Public tmpPosSaleman2 As Long
    Public tmpPosSaleman3 As Long

    ''' <summary>
    ''' Per-slot POS field type: 0 disables that salesman's name box and 2 removes it from the tab
    ''' order, while other values leave it as it is. These are read only when PosEnable is True.
    ''' </summary>
    Public tmpPosSalemanFldType1 As Integer
    Public tmpPosSalemanFldType2 As Integer
    Public tmpPosSalemanFldType3 As Integer
    
    ''' <summary>
    ''' False until the first Activated event. The salesman Text_Change handlers exit while it is
    ''' False, so names set during loading do not overwrite the mode and rate with master defaults.
    ''' </summary>
    Private firstTimeActive As Boolean

    Public Sub New()
        InitializeComponent()
        AddHandler Me.KeyDown, AddressOf frmVchSalesMan_KeyDown
        AddHandler Me.Load, AddressOf frmVchSalesMan_Load
    End Sub

    Private Sub frmVchSalesMan_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Applied on every activation, since Activated fires each time the form regains focus.
        ' Nothing here re-enables a field, so a field disabled once stays disabled.
        If PosEnable = True Then
            If tmpPosSalemanFldType1 = 0 Then txtSalesMan1.Enabled = False
            If tmpPosSalemanFldType2 = 0 Then txtSalesMan2.Enabled = False
            If tmpPosSalemanFldType3 = 0 Then txtSalesMan3.Enabled = False
            If tmpPosSalemanFldType1 = 2 Then txtSalesMan1.TabStop = False
            If tmpPosSalemanFldType2 = 2 Then txtSalesMan2.TabStop = False
            If tmpPosSalemanFldType3 = 2 Then txtSalesMan3.TabStop = False
        End If
        ' Runs only on the first activation; from here on the salesman name handlers do their
        ' master lookups.
        If firstTimeActive = False Then
            firstTimeActive = True
            txtSpcSalesman1.Focus()
            txtSpcSalesman2.Focus()
            txtSpcSalesman3.Focus()
        End If
    End Sub


    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' YesNoClick 0 tells the caller the form was left without saving; only cmdSave_Click sets
        ' it to 1.
        YesNoClick = 0
       
        Me.Close()
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        ' Same as Quit: closes without saving.
        YesNoClick = 0
       
        Me.Close()
    End Sub

    Private Sub txtSalesMan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalesMan1.Load

    End Sub

    ''' <summary>
    ''' Loads the chosen salesman's commission mode and rate from the master. The calComm1 call
    ''' first uses the old mode and rate. The mode and rate assignments below then fire
    ''' txtCommMode_Text_Change and txtComm_Text_Change, each of which calls calComm1 again, so the
    ''' amount finally shown uses the new values.
    ''' </summary>
    Private Sub txtSalesMan_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalesMan1.Text_Change
        Dim udtSalesMan As GALRAZO.MasterConfig.udtMasterSalesMan
        If firstTimeActive = False Then Exit Sub
        calComm1()
        ' Slot 1 passes the party code and True to the lookup; slots 2 and 3 pass 0 and False.
        udtSalesMan = C_MConfig.LoadSalesMan(C_MS.MasterName2Code(txtSalesMan1.TextBox1.Text, 19, 0), tmpPartyCode, True)
        ' CommMode is used as a list index, so it must lie within the mode list's range or setting
        ' SelectedIndex throws. The list text at that index becomes the mode caption that the mode
        ' handler and CalCommSlot match on.
        txtCommMode1.ListBox1.SelectedIndex = udtSalesMan.CommMode
        txtCommMode1.TextBox1.Text = txtCommMode1.ListBox1.Text
        txtComm1.TextBox1.Text = KPCurrencyFormat(udtSalesMan.Commision, 2)
    End Sub

    ''' <summary>
    ''' F3 or Alt+C adds a salesman and Alt+M or Ctrl+M modifies the current one, each only if the
    ''' user's salesman rights allow it. The master form hands the saved name back through the
    ''' shared Master_F3 or Master_AltM, and an empty value means nothing was saved, so the box is
    ''' left alone.
    ''' </summary>
    Private Sub txtSalesMan_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesMan1.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.Salesman_Add = False Then Exit Sub
            frmSaleMan.Master_F3New = True
            Master_F3 = ""
            frmSaleMan.KpBackScreen1.lblTitle.Text = "SaleMan  Master - Add"
            frmSaleMan.ShowDialog(Me)
            ' Disposing after the modal dialog makes the next use of frmSaleMan get a fresh
            ' default instance, so Master_F3New and ModMasterCode do not carry over into it.
            frmSaleMan.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The list is cut down to the single returned name and selected. Setting the text then
            ' fires txtSalesMan_Text_Change, which loads that salesman's mode and rate.
            txtSalesMan1.ListBox1.Items.Clear()
            txtSalesMan1.ListBox1.Items.Add(Master_F3)
            txtSalesMan1.ListBox1.SelectedIndex = 0
            txtSalesMan1.TextBox1.Text = Master_F3
            ' Both shared values are cleared so a later dialog starts from empty.
            Master_F3 = ""
            Master_AltM = ""
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Salesman_Modify = False Then Exit Sub
            Master_AltM = ""
            frmSaleMan.KpBackScreen1.lblTitle.Text = "Modify Saleman Master"
            ' The dialog is told which master to edit through the code of the name currently in
            ' the box.
            frmSaleMan.ModMasterCode = C_MS.MasterName2Code(txtSalesMan1.TextBox1.Text, 19, 0)
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtSalesMan1.ListBox1.Items.Clear()
            txtSalesMan1.ListBox1.Items.Add(Master_AltM)
            txtSalesMan1.ListBox1.SelectedIndex = 0
            txtSalesMan1.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtSalesMan1_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalesMan1.Text_Validate
    End Sub

    ''' <summary>
    ''' Runs after focus leaves the name box. Each slot accepts only its own SalesManType value:
    ''' 1387 here, 1388 for slot 2 and 1389 for slot 3. Any other value shows a message and puts
    ''' focus back, but the name typed is not cleared.
    ''' </summary>
    Private Sub txtSalesMan_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalesMan1.Validated
        Dim udtSalesMan As GALRAZO.MasterConfig.udtMasterSalesMan
        udtSalesMan = C_MConfig.LoadSalesMan(C_MS.MasterName2Code(txtSalesMan1.TextBox1.Text, 19, 0), 0, False)

        If udtSalesMan.SalesManType <> 1387 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Invalid "
            frmMsgOk.lblMsg.Text = "Invalid Saleman Type."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSalesMan1.Focus()
        Else
        End If

    End Sub

    ''' <summary>
    ''' Checks the three slots in order and stops at the first one marked "Y" (after trimming) whose
    ''' name is empty, focusing that name box. Any other switch value, including "N" or empty, skips
    ''' the check. When all slots pass, every slot is written to udtVchSalemanDetail, including
    ''' those marked "N", and YesNoClick becomes 1 before closing.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If Trim(txtSpcSalesman1.TextBox1.Text) = "Y" And Len(txtSalesMan1.TextBox1.Text) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Invalid "
            frmMsgOk.lblMsg.Text = "Invalid Saleman Name."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSalesMan1.Focus()
            Exit Sub
        End If
        If Trim(txtSpcSalesman2.TextBox1.Text) = "Y" And Len(txtSalesMan2.TextBox1.Text) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Invalid "
            frmMsgOk.lblMsg.Text = "Invalid Saleman Name."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSalesMan2.Focus()
            Exit Sub
        End If
        If Trim(txtSpcSalesman3.TextBox1.Text) = "Y" And Len(txtSalesMan3.TextBox1.Text) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Invalid "
            frmMsgOk.lblMsg.Text = "Invalid Saleman Name."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSalesMan3.Focus()
            Exit Sub
        End If

        ' Names are stored as master codes, and the mode as the list index, the reverse of the
        ' CommMode mapping done on a name change. Rate and amount are stored from the box text.
        udtVchSalemanDetail.SpecifySalesman1 = MasterYesNo2TrueFalse(txtSpcSalesman1.TextBox1.Text)
        udtVchSalemanDetail.SalesmanName1 = C_MS.MasterName2Code(txtSalesMan1.TextBox1.Text, 19, 0)
        udtVchSalemanDetail.Mode1 = txtCommMode1.ListBox1.SelectedIndex
        udtVchSalemanDetail.Commission1 = txtComm1.TextBox1.Text
        udtVchSalemanDetail.CommissionAmt1 = txtCommAmt1.TextBox1.Text

        udtVchSalemanDetail.SpecifySalesman2 = MasterYesNo2TrueFalse(txtSpcSalesman2.TextBox1.Text)
        udtVchSalemanDetail.SalesmanName2 = C_MS.MasterName2Code(txtSalesMan2.TextBox1.Text, 19, 0)
        udtVchSalemanDetail.Mode2 = txtCommMode2.ListBox1.SelectedIndex
        udtVchSalemanDetail.Commission2 = txtComm2.TextBox1.Text
        udtVchSalemanDetail.CommissionAmt2 = txtCommAmt2.TextBox1.Text

        udtVchSalemanDetail.SpecifySalesman3 = MasterYesNo2TrueFalse(txtSpcSalesman3.TextBox1.Text)
        udtVchSalemanDetail.SalesmanName3 = C_MS.MasterName2Code(txtSalesMan3.TextBox1.Text, 19, 0)
        udtVchSalemanDetail.Mode3 = txtCommMode3.ListBox1.SelectedIndex
        udtVchSalemanDetail.Commission3 = txtComm3.TextBox1.Text
        udtVchSalemanDetail.CommissionAmt3 = txtCommAmt3.TextBox1.Text
        YesNoClick = 1
        Me.Close()
    End Sub

    Private Sub txtCommMode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCommMode1.Load

    End Sub

    ''' <summary>
    ''' Relabels the rate field for the chosen mode and recomputes. Text matching none of the five
    ''' captions leaves the labels unchanged, and CalCommSlot then leaves the amount unchanged as
    ''' well.
    ''' </summary>
    Private Sub txtCommMode_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCommMode1.Text_Change
        If txtCommMode1.TextBox1.Text = "Percentage" Then
            lblComm1.Text = "Commission Percent"
            lblPerQty1.Text = "%"
        ElseIf txtCommMode1.TextBox1.Text = "Lumpsum Amt" Then
            lblComm1.Text = "Commission"
            lblPerQty1.Text = "Lumpsum"
        ElseIf txtCommMode1.TextBox1.Text = "Per Main Qty." Then
            lblComm1.Text = "Commission"
            lblPerQty1.Text = "/Main Unit"
        ElseIf txtCommMode1.TextBox1.Text = "Per Alt Qty." Then
            lblComm1.Text = "Commission"
            lblPerQty1.Text = "/Alt Unit"
        ElseIf txtCommMode1.TextBox1.Text = "Per Sub Qty." Then
            lblComm1.Text = "Commission"
            lblPerQty1.Text = "/Sub Unit"
        End If
        calComm1()
    End Sub

    Private Sub txtComm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComm1.Load

    End Sub

    Private Sub txtComm_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComm1.Text_Change
        ' Each rate change recomputes the amount straight away.
        calComm1()
    End Sub

    Private Sub txtComm_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComm1.Validated

    End Sub

    Private Sub txtSpcSalesman_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcSalesman1.Load

    End Sub

    Private Sub txtSpcSalesman_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpcSalesman1.Text_Change
        ' Only an exact "N" hides the slot's entry fields; anything else, including "Y", lowercase
        ' "n" or empty, shows them. The labels are disabled rather than hidden.
        If txtSpcSalesman1.TextBox1.Text = "N" Then
            txtSalesMan1.Visible = False
            lblName1.Enabled = False
            txtCommMode1.Visible = False
            txtComm1.Visible = False
            txtCommAmt1.Visible = False
            lblMode1.Enabled = False
            lblComm1.Enabled = False
            lblComAmt1.Enabled = False
            lblAppliedOn1.Enabled = False
        Else
            txtSalesMan1.Visible = True
            lblName1.Enabled = True
            txtCommMode1.Visible = True
            txtComm1.Visible = True
            txtCommAmt1.Visible = True
            lblMode1.Enabled = True
            lblComm1.Enabled = True
            lblComAmt1.Enabled = True
            lblAppliedOn1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Owner-draws each tab header, which requires the OwnerDrawFixed draw mode set in Load. The
    ''' selected tab gets a filled background of RGB 153,180,209 with bold white text, and the
    ''' others get black text in the event font. Both are centred in the tab rectangle.
    ''' </summary>
    Private Sub TabControl1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TabControl1.DrawItem
        Dim currentTab As TabPage = Me.TabControl1.TabPages.Item(e.Index)
        Dim r As Rectangle = Me.TabControl1.GetTabRect(e.Index)
        Dim DefaultTextBrush As SolidBrush = New SolidBrush(Color.Black)
        Dim SelectedTextBrush As SolidBrush = New SolidBrush(Color.Red)
        Dim sf As StringFormat
        Dim TextBrush As SolidBrush = New SolidBrush(Color.White)
        sf = New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        ' DrawItemState is a set of flags, so the Selected bit is tested with And.
        If (Convert.ToBoolean(e.State And Windows.Forms.DrawItemState.Selected)) Then
            Using fillBrush As New SolidBrush(Color.FromArgb(153, 180, 209))
                e.Graphics.FillRectangle(fillBrush, r)
            End Using

            ' The bold font is created on each paint and disposed right after drawing.
            Dim f As Font = New Font(Me.TabControl1.Font.Name, Me.TabControl1.Font.Size, FontStyle.Bold)

            e.Graphics.DrawString(currentTab.Text, f, TextBrush, r, sf)
            f.Dispose()
        Else
            e.Graphics.DrawString(currentTab.Text, e.Font, DefaultTextBrush, r, sf)
        End If
        DefaultTextBrush.Dispose()
        SelectedTextBrush.Dispose()
        TextBrush.Dispose()
        sf.Dispose()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Moves focus to the Y/N switch chosen by the selected tab's index, so keyboard entry
        ' starts at the switch on each tab.
        If TabControl1.SelectedIndex = 0 Then
            txtSpcSalesman1.Focus()
        ElseIf TabControl1.SelectedIndex = 1 Then
            txtSpcSalesman2.Focus()
        ElseIf TabControl1.SelectedIndex = 2 Then
            txtSpcSalesman3.Focus()
        End If
    End Sub

    Private Sub txtSpcSalesman2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcSalesman2.Load

    End Sub

    Private Sub txtSpcSalesman2_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpcSalesman2.Text_Change
        If txtSpcSalesman2.TextBox1.Text = "N" Then
            txtSalesMan2.Visible = False
            lblName2.Enabled = False
            txtCommMode2.Visible = False
            txtComm2.Visible = False
            txtCommAmt2.Visible = False
            lblMode2.Enabled = False
            lblComm2.Enabled = False
            lblComAmt2.Enabled = False
            lblAppliedOn2.Enabled = False
        Else
            txtSalesMan2.Visible = True
            lblName2.Enabled = True
            txtCommMode2.Visible = True
            txtComm2.Visible = True
            txtCommAmt2.Visible = True
            lblMode2.Enabled = True
            lblComm2.Enabled = True
            lblComAmt2.Enabled = True
            lblAppliedOn2.Enabled = True
        End If
    End Sub

    Private Sub txtSpcSalesman3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcSalesman3.Load

    End Sub

    Private Sub txtSpcSalesman3_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpcSalesman3.Text_Change
        If txtSpcSalesman3.TextBox1.Text = "N" Then
            txtSalesMan3.Visible = False
            lblName3.Enabled = False
            txtCommMode3.Visible = False
            txtComm3.Visible = False
            txtCommAmt3.Visible = False
            lblMode3.Enabled = False
            lblComm3.Enabled = False
            lblComAmt3.Enabled = False
            lblAppliedOn3.Enabled = False
        Else
            txtSalesMan3.Visible = True
            lblName3.Enabled = True
            txtCommMode3.Visible = True
            txtComm3.Visible = True
            txtCommAmt3.Visible = True
            lblMode3.Enabled = True
            lblComm3.Enabled = True
            lblComAmt3.Enabled = True
            lblAppliedOn3.Enabled = True
        End If
    End Sub

    Private Sub txtSalesMan3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalesMan3.Load

    End Sub

    Private Sub txtSalesMan2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalesMan2.Load

    End Sub

    ''' <summary>
    ''' Same flow as salesman 1: recompute with the old values first, then the mode and rate
    ''' assignments trigger a recomputation with the master's values.
    ''' </summary>
    Private Sub txtSalesMan2_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalesMan2.Text_Change
        Dim udtSalesMan As GALRAZO.MasterConfig.udtMasterSalesMan
        If firstTimeActive = False Then Exit Sub
        calComm2()
        udtSalesMan = C_MConfig.LoadSalesMan(C_MS.MasterName2Code(txtSalesMan2.TextBox1.Text, 19, 0), 0, False)
        txtCommMode2.ListBox1.SelectedIndex = udtSalesMan.CommMode
        txtCommMode2.TextBox1.Text = txtCommMode2.ListBox1.Text
        txtComm2.TextBox1.Text = KPCurrencyFormat(udtSalesMan.Commision, 2)
    End Sub

    Private Sub txtCommMode2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCommMode2.Load

    End Sub

    Private Sub txtCommMode2_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCommMode2.Text_Change
        ' Slot 2 version of the mode handler; the captions must match those in CalCommSlot.
        If txtCommMode2.TextBox1.Text = "Percentage" Then
            lblComm2.Text = "Commission Percent"
            lblPerQty2.Text = "%"
        ElseIf txtCommMode2.TextBox1.Text = "Lumpsum Amt" Then
            lblComm2.Text = "Commission"
            lblPerQty2.Text = "Lumpsum"
        ElseIf txtCommMode2.TextBox1.Text = "Per Main Qty." Then
            lblComm2.Text = "Commission"
            lblPerQty2.Text = "/Main Unit"
        ElseIf txtCommMode2.TextBox1.Text = "Per Alt Qty." Then
            lblComm2.Text = "Commission"
            lblPerQty2.Text = "/Alt Unit"
        ElseIf txtCommMode2.TextBox1.Text = "Per Sub Qty." Then
            lblComm2.Text = "Commission"
            lblPerQty2.Text = "/Sub Unit"
        End If
        calComm2()
    End Sub
    Private Sub txtCommMode3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCommMode3.Load

    End Sub

    Private Sub txtCommMode3_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCommMode3.Text_Change
        ' Slot 3 version of the mode handler; the captions must match those in CalCommSlot.
        If txtCommMode3.TextBox1.Text = "Percentage" Then
            lblComm3.Text = "Commission Percent"
            lblPerQty3.Text = "%"
        ElseIf txtCommMode3.TextBox1.Text = "Lumpsum Amt" Then
            lblComm3.Text = "Commission"
            lblPerQty3.Text = "Lumpsum"
        ElseIf txtCommMode3.TextBox1.Text = "Per Main Qty." Then
            lblComm3.Text = "Commission"
            lblPerQty3.Text = "/Main Unit"
        ElseIf txtCommMode3.TextBox1.Text = "Per Alt Qty." Then
            lblComm3.Text = "Commission"
            lblPerQty3.Text = "/Alt Unit"
        ElseIf txtCommMode3.TextBox1.Text = "Per Sub Qty." Then
            lblComm3.Text = "Commission"
            lblPerQty3.Text = "/Sub Unit"
        End If
        calComm3()
    End Sub


    Private Sub txtComm2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComm2.Load

    End Sub

    Private Sub txtComm2_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComm2.Text_Change
        calComm2()
    End Sub

    Private Sub txtComm3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComm3.Load

    End Sub

    Private Sub txtComm3_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComm3.Text_Change
        calComm3()
    End Sub

    Private Sub txtCommAmt1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCommAmt1.Load

    End Sub

    ''' <summary>
    ''' Same flow as salesman 1, with the slot 3 controls and calComm3.
    ''' </summary>
    Private Sub txtSalesMan3_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalesMan3.Text_Change
        Dim udtSalesMan As GALRAZO.MasterConfig.udtMasterSalesMan
        If firstTimeActive = False Then Exit Sub
        calComm3()
        udtSalesMan = C_MConfig.LoadSalesMan(C_MS.MasterName2Code(txtSalesMan3.TextBox1.Text, 19, 0), 0, False)
        txtCommMode3.ListBox1.SelectedIndex = udtSalesMan.CommMode
        txtCommMode3.TextBox1.Text = txtCommMode3.ListBox1.Text
        txtComm3.TextBox1.Text = KPCurrencyFormat(udtSalesMan.Commision, 2)
    End Sub

    Private Sub txtSalesMan2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesMan2.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.Salesman_Add = False Then Exit Sub
            frmSaleMan.Master_F3New = True
            Master_F3 = ""
            frmSaleMan.KpBackScreen1.lblTitle.Text = "SaleMan  Master - Add"
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtSalesMan2.ListBox1.Items.Clear()
            txtSalesMan2.ListBox1.Items.Add(Master_F3)
            txtSalesMan2.ListBox1.SelectedIndex = 0
            txtSalesMan2.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Salesman_Modify = False Then Exit Sub
            Master_AltM = ""
            frmSaleMan.KpBackScreen1.lblTitle.Text = "Modify Saleman Master"
            frmSaleMan.ModMasterCode = C_MS.MasterName2Code(txtSalesMan2.TextBox1.Text, 19, 0)
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtSalesMan2.ListBox1.Items.Clear()
            txtSalesMan2.ListBox1.Items.Add(Master_AltM)
            txtSalesMan2.ListBox1.SelectedIndex = 0
            txtSalesMan2.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtSalesMan3_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesMan3.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.Salesman_Add = False Then Exit Sub
            frmSaleMan.Master_F3New = True
            Master_F3 = ""
            frmSaleMan.KpBackScreen1.lblTitle.Text = "SaleMan  Master - Add"
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtSalesMan3.ListBox1.Items.Clear()
            txtSalesMan3.ListBox1.Items.Add(Master_F3)
            txtSalesMan3.ListBox1.SelectedIndex = 0
            txtSalesMan3.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Salesman_Modify = False Then Exit Sub
            Master_AltM = ""
            frmSaleMan.KpBackScreen1.lblTitle.Text = "Modify Saleman Master"
            frmSaleMan.ModMasterCode = C_MS.MasterName2Code(txtSalesMan3.TextBox1.Text, 19, 0)
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtSalesMan3.ListBox1.Items.Clear()
            txtSalesMan3.ListBox1.Items.Add(Master_AltM)
            txtSalesMan3.ListBox1.SelectedIndex = 0
            txtSalesMan3.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtSalesMan2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalesMan2.Validated
        Dim udtSalesMan As GALRAZO.MasterConfig.udtMasterSalesMan
        udtSalesMan = C_MConfig.LoadSalesMan(C_MS.MasterName2Code(txtSalesMan2.TextBox1.Text, 19, 0), 0, False)

        If udtSalesMan.SalesManType <> 1388 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Invalid "
            frmMsgOk.lblMsg.Text = "Invalid Saleman Type."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSalesMan2.Focus()
        Else
        End If
    End Sub

    Private Sub txtSalesMan3_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalesMan3.Validated
        Dim udtSalesMan As GALRAZO.MasterConfig.udtMasterSalesMan
        udtSalesMan = C_MConfig.LoadSalesMan(C_MS.MasterName2Code(txtSalesMan3.TextBox1.Text, 19, 0), 0, False)

        If udtSalesMan.SalesManType <> 1389 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Invalid "
            frmMsgOk.lblMsg.Text = "Invalid Saleman Type."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSalesMan3.Focus()
        Else
        End If
    End Sub

    ''' <summary>
    ''' Next button on tab 1. SelectTab throws ArgumentOutOfRangeException when the index is past
    ''' the last tab, and On Error sends that case to Save, so Next on the last remaining tab saves.
    ''' Example: with one salesman configured, Load removes tabs 2 and 3, SelectTab(1) fails and the
    ''' form saves.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabNext1.Click
        On Error GoTo errHand
        TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
        Exit Sub
errHand:
        cmdSave_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Same as the tab 1 Next button: it moves on, or saves when tab 2's page is the last one left.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabNext2.Click
        On Error GoTo errHand
        TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
        Exit Sub
errHand:
        cmdSave_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Page 3 is always the last page when present, so its Next button saves directly.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabNext3.Click
        cmdSave_Click(sender, e)
    End Sub

    Private Sub BackTab2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackTab2.Click
        ' Steps back one page by index; these buttons sit on pages 2 and 3.
        TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
    End Sub

    Private Sub BackTab3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackTab3.Click
        TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub
    ' A salesman slot's commission amount from its mode and rate: a percentage of the taxable or
    ' the tax-included amount (as the salesman master says), a lump sum, or per main/alt/sub unit.
    Private Sub calComm1()
        CalCommSlot(txtSalesMan1, txtCommMode1, txtComm1, txtCommAmt1, lblAppliedOn1)
    End Sub
    Private Sub calComm2()
        CalCommSlot(txtSalesMan2, txtCommMode2, txtComm2, txtCommAmt2, lblAppliedOn2)
    End Sub
    Private Sub calComm3()
        CalCommSlot(txtSalesMan3, txtCommMode3, txtComm3, txtCommAmt3, lblAppliedOn3)
    End Sub
    ''' <summary>
    ''' Shared by the three slots. It reads the salesman master again for its applied-on setting:
    ''' SalesManAppliedOn 1 selects the taxable amount and any other value the net amount. The mode
    ''' is matched by its caption text, not by the list index.
    ''' </summary>
    Private Sub CalCommSlot(ByVal SalesMan As KPListBox, ByVal Mode As KPListDefault, ByVal Comm As KPTextBox, ByVal Amt As KPTextBox, ByVal AppliedOn As Label)
        ' Commas are stripped because Val stops at the first character it cannot read; "1,250.50"
        ' becomes 1250.5, and empty text gives 0.
        Dim Rate As Double = Val(Replace(Comm.TextBox1.Text, ",", ""))
        Dim OnTaxable As Boolean = C_MConfig.LoadSalesMan(C_MS.MasterName2Code(SalesMan.TextBox1.Text, 19, 0), 0, False).SalesManAppliedOn = 1
        AppliedOn.Text = If(OnTaxable, "Applied on (Taxable Amount)", "Applied on (Tax Include Amount)")
        Dim Qty As Double = 0
        Select Case Mode.TextBox1.Text
            ' Example: rate 2.5 with taxable 10000 and net 11800 gives 250 on the taxable amount
            ' and 295 otherwise. Exit Sub keeps the applied-on caption set above.
            Case "Percentage" : Amt.TextBox1.Text = KPCurrencyFormat(If(OnTaxable, tmpVchTaxableAmt, tmpVchNetAmt) * Rate / 100, 2) : Exit Sub
            ' Lumpsum takes the rate itself as the amount.
            Case "Lumpsum Amt" : Amt.TextBox1.Text = KPCurrencyFormat(Rate, 2) : AppliedOn.Text = "Applied on Lumpsum Amount" : Exit Sub
            Case "Per Main Qty." : Qty = tmpVchMainQty
            Case "Per Alt Qty." : Qty = tmpVchAltQty
            Case "Per Sub Qty." : Qty = tmpVchSubQty
            ' Unknown or empty mode text leaves the amount as it was, although the applied-on
            ' caption has already been updated above.
            Case Else : Exit Sub
        End Select
        ' Example: Per Main Qty. with 12 main units and rate 3.5 gives 42, and the caption shows
        ' the quantity and the rate joined by " x ".
        Amt.TextBox1.Text = KPCurrencyFormat(Qty * Rate, 2)
        AppliedOn.Text = KPCurrencyFormat(Qty, 2) & " x " & KPCurrencyFormat(Rate, 2)
    End Sub
    ' Escape closes without saving; F2, Ctrl+S or Alt+S saves as the Save button does.
    Private Sub frmVchSalesMan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' When Save's name check fails the form stays open, since cmdSave_Click exits before
        ' Close.
        If e.KeyCode = Keys.F2 Or (e.KeyCode = Keys.S And (e.Control Or e.Alt)) Then cmdSave_Click(sender, e)
    End Sub
    ' One tab per configured salesman (captions from the salesman settings). A salesman whose
    ' commission applies at item level is entered per item, so its tab is removed and "N" makes
    ' Save skip it, as are the slots beyond the configured number.
    Private Sub frmVchSalesMan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TabControl1.Appearance = Windows.Forms.TabAppearance.Normal
        ' Owner-draw mode is what makes TabControl1_DrawItem paint the headers.
        TabControl1.DrawMode = Windows.Forms.TabDrawMode.OwnerDrawFixed
        TabControl1.ItemSize = New System.Drawing.Size(50, 22)
        ' Padding adds horizontal room around each tab caption.
        TabControl1.Padding = New System.Drawing.Point(40, 0)
        With GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet
            Dim Tabs() As TabPage = {TabPage1, TabPage2, TabPage3}
            Dim Spc() As KPTextBox = {txtSpcSalesman1, txtSpcSalesman2, txtSpcSalesman3}
            Dim Names() As KPListBox = {txtSalesMan1, txtSalesMan2, txtSalesMan3}
            ' Captions are stored as master codes and turned into names for the tab text.
            Dim Captions() As Object = {.SalesManCaption1, .SalesManCaption2, .SalesManCaption3}
            Dim Apps() As Object = {.CommissionApp1, .CommissionApp2, .CommissionApp3}
            Dim Loads() As ListLoadType = {ListLoadType.SalesMan1, ListLoadType.SalesMan2, ListLoadType.SalesMan3}
            For N As Integer = 0 To 2
                ' Apps(N) & "" makes a Nothing setting compare as an empty string. Example:
                ' NumberOfSaleman 2 with both slots at voucher level keeps pages 1 and 2 and
                ' removes page 3.
                If N < .NumberOfSaleman And Apps(N) & "" = "Voucher Level" Then
                    Tabs(N).Text = C_MS.MasterCode2Name(Captions(N))
                    Tabs(N).BorderStyle = BorderStyle.None
                    ' Tells the name box which salesman list to load for this slot.
                    Names(N).ListLoadType = Loads(N)
                Else
                    ' Setting "N" fires that slot's switch handler, which hides its fields, and
                    ' makes cmdSave_Click skip its name check.
                    TabControl1.TabPages.Remove(Tabs(N))
                    Spc(N).TextBox1.Text = "N"
                End If
            Next
        End With
    End Sub
End Class
