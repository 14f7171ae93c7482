' Edits up to three salesman slots for one voucher item. Each slot holds a specify flag, a
' salesman name, a commission mode, a rate and a computed commission amount. Before showing the
' form, the caller sets the public tmp fields: voucher amounts, quantities, date-wise rates, party
' code and item default. Load hides tabs according to the salesman configuration, copies the
' shared udtVchItemSalemanDetail into the controls and runs calComm1, calComm2 and calComm3. Name,
' mode and rate changes re-run the matching calComm routine. Saving writes every slot back into
' udtVchItemSalemanDetail, sets CompInfo.YesNoClick to 1 and closes; Quit and the close label set
' it to 0 instead.
Imports System
Imports System.Drawing.Drawing2D
Public Class frmVchItemSalesMan

    ''' <summary>
    ''' Base amount for the Percentage mode when the named salesman's SalesManAppliedOn is not 1. It
    ''' must be set before the form loads, because Load already calls the calComm routines.
    ''' </summary>
    Public tmpVchNetAmt As Double
    ''' <summary>
    ''' Base amount for the Percentage mode when the named salesman's SalesManAppliedOn equals 1.
    ''' </summary>
    Public tmpVchTaxableAmt As Double
    ''' <summary>
    ''' Date-wise rates for slots 1 to 3. The Validated handlers use them only while the slot's rate
    ''' field reads zero and the rate is above zero, and then they take priority over both the item
    ''' default and the salesman master rate.
    ''' </summary>
    Public tmpDateWiseComm1 As Double
    Public tmpDateWiseComm2 As Double
    Public tmpDateWiseComm3 As Double
    ''' <summary>
    ''' Passed to LoadSalesMan only when slot 1 is validated; slots 2 and 3 and every calComm
    ''' routine pass 0 in its place.
    ''' </summary>
    Public tmpPartyCode As Int64
    Public tmpItemMasterCode As Int64
    ''' <summary>
    ''' Quantities that the per-unit modes multiply by the rate: Per Main Qty. uses the main
    ''' quantity, Per Alt Qty. the alternate one and Per Sub Qty. the sub one.
    ''' </summary>
    Public tmpVchMainQty As Double
    Public tmpVchAltQty As Double
    Public tmpVchSubQty As Double

    ''' <summary>
    ''' When true, the Validated handlers take the mode from tmpItemDefaultMode and the fallback
    ''' rate from tmpItemDefaultPer, instead of the salesman master's CommMode and Commision.
    ''' </summary>
    Public tmpItemDefaultPerApplied As Boolean
    Public tmpItemDefaultPer As Double
    ''' <summary>
    ''' A list index into the mode list built in Load, so its meaning depends on whether the
    ''' alternate and sub units are enabled.
    ''' </summary>
    Public tmpItemDefaultMode As Integer

    Dim tmpFirstkeypress As Boolean = False
    ''' <summary>
    ''' Stays false until the first Activated event. The salesman Text_Change handlers exit while it
    ''' is false, so the names filled in during Load do not reset rates. It also makes the Activated
    ''' focus logic run only once.
    ''' </summary>
    Dim firstTimeActive As Boolean

    ''' <summary>
    ''' The form-level key handler is attached here with AddHandler rather than through a Handles
    ''' clause, so it exists only for instances built through this constructor.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.KeyDown, AddressOf frmVchSalesMan_KeyDown
    End Sub

    ''' <summary>
    ''' Runs its body only on the first activation, then sets the flag that also unlocks the
    ''' salesman Text_Change handlers.
    ''' </summary>
    Private Sub frmVchItemSalesMan_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        If firstTimeActive = True Then
            Exit Sub
        Else
            firstTimeActive = True
        End If
        ' Focus is requested on each specify field in turn, so the last one that can accept focus
        ' ends up holding it.
        txtSpcSalesman1.Focus()
        txtSpcSalesman2.Focus()
        txtSpcSalesman3.Focus()
    End Sub

    Private Sub frmVchSalesMan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Owner drawing hands tab painting to TabControl1_DrawItem; the fixed item size and
        ' horizontal padding set the size of every tab header.
        TabControl1.Appearance = Windows.Forms.TabAppearance.Normal
        TabControl1.DrawMode = Windows.Forms.TabDrawMode.OwnerDrawFixed
        TabControl1.ItemSize = New System.Drawing.Size(50, 22)
        TabControl1.Padding = New System.Drawing.Point(40, 0)

        ' One branch per configured salesman count. Each branch captions the kept tabs through
        ' MasterCode2Name and points each name field at its own list type. Tabs beyond the count
        ' are removed and their specify fields set to "N". A slot whose CommissionApp equals
        ' "Voucher Level" also loses its tab and gets "N".
        If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 1 Then
            TabPage1.Text = C_MS.MasterCode2Name(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption1)
            TabPage1.BorderStyle = BorderStyle.None
            txtSalesMan1.ListLoadType = ListLoadType.SalesMan1
            ' With a single salesman, a "Voucher Level" setting removes the only item-level tab as
            ' well, leaving no tab pages.
            If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 = "Voucher Level" Then
                TabControl1.TabPages.Remove(TabPage1)
                txtSpcSalesman1.TextBox1.Text = "N"
            End If
            TabControl1.TabPages.Remove(TabPage2)
            TabControl1.TabPages.Remove(TabPage3)
            txtSpcSalesman2.TextBox1.Text = "N"
            txtSpcSalesman3.TextBox1.Text = "N"
        ElseIf GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 2 Then
            TabPage1.Text = C_MS.MasterCode2Name(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption1)
            TabPage1.BorderStyle = BorderStyle.None
            TabPage2.Text = C_MS.MasterCode2Name(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption2)
            TabPage2.BorderStyle = BorderStyle.None
            txtSalesMan1.ListLoadType = ListLoadType.SalesMan1
            txtSalesMan2.ListLoadType = ListLoadType.SalesMan2

            ' Example: two salesmen with CommissionApp1 at "Voucher Level". TabPage1 and TabPage3
            ' are removed, slot 2's page becomes position 0, and its Back button is hidden because
            ' no page sits before it.
            If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 = "Voucher Level" Then
                TabControl1.TabPages.Remove(TabPage1)
                txtSpcSalesman1.TextBox1.Text = "N"
                ' Putting slot 2 first in tab order keeps keyboard entry starting on the first
                ' visible slot once TabPage1 is gone.
                txtSpcSalesman2.TabIndex = 0
                txtSpcSalesman2.Focus()
                BackTab2.Visible = False
            End If
            If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp2 = "Voucher Level" Then
                TabControl1.TabPages.Remove(TabPage2)
                txtSpcSalesman2.TextBox1.Text = "N"
                txtSpcSalesman3.Focus()
                TabControl1.SelectedIndex = 3
                BackTab3.Visible = False
            End If
            ' A two-salesman setup never uses slot 3, so its page is always dropped and its flag
            ' set to "N".
            TabControl1.TabPages.Remove(TabPage3)
            txtSpcSalesman3.TextBox1.Text = "N"
        ElseIf GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 3 Then
            TabPage1.Text = C_MS.MasterCode2Name(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption1)
            TabPage1.BorderStyle = BorderStyle.None
            TabPage2.Text = C_MS.MasterCode2Name(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption2)
            TabPage2.BorderStyle = BorderStyle.None
            TabPage3.Text = C_MS.MasterCode2Name(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption3)
            TabPage3.BorderStyle = BorderStyle.None
            txtSalesMan1.ListLoadType = ListLoadType.SalesMan1
            txtSalesMan2.ListLoadType = ListLoadType.SalesMan2
            txtSalesMan3.ListLoadType = ListLoadType.SalesMan3

            ' The three-salesman branch applies the same "Voucher Level" rule to each slot
            ' separately. Any combination of pages can therefore remain, and the tab positions
            ' shift to match.
            If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 = "Voucher Level" Then
                TabControl1.TabPages.Remove(TabPage1)
                txtSpcSalesman1.TextBox1.Text = "N"
                txtSpcSalesman2.Focus()
                BackTab2.Visible = False
            End If
            If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp2 = "Voucher Level" Then
                TabControl1.TabPages.Remove(TabPage2)
                txtSpcSalesman2.TextBox1.Text = "N"
                txtSpcSalesman3.Focus()
                BackTab3.Visible = False
            End If
            If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp3 = "Voucher Level" Then
                TabControl1.TabPages.Remove(TabPage3)
                txtSpcSalesman3.TextBox1.Text = "N"
            End If
        End If
        ' Mode list order is Percentage = 0, Lumpsum Amt = 1, Per Main Qty. = 2, then the optional
        ' units. Per Sub Qty. is index 3 when the alternate unit is off and 4 when it is on.
        ' Stored Mode values are indices into this list, so they stay correct only while these two
        ' inventory flags keep their values.
        txtCommMode1.ListBox1.Items.Add("Percentage")
        txtCommMode1.ListBox1.Items.Add("Lumpsum Amt")
        txtCommMode1.ListBox1.Items.Add("Per Main Qty.")
        If GlobalConstant.ConfInventoryVij.AltUnit = True Then
            txtCommMode1.ListBox1.Items.Add("Per Alt Qty.")
        End If
        If GlobalConstant.ConfInventoryVij.SubUnit = True Then
            txtCommMode1.ListBox1.Items.Add("Per Sub Qty.")
        End If
        ' Percentage is the starting choice; the stored mode read further down replaces it.
        txtCommMode1.ListBox1.SelectedIndex = 0
        txtCommMode1.TextBox1.Text = "Percentage"

        txtCommMode2.ListBox1.Items.Add("Percentage")
        txtCommMode2.ListBox1.Items.Add("Lumpsum Amt")
        txtCommMode2.ListBox1.Items.Add("Per Main Qty.")
        If GlobalConstant.ConfInventoryVij.AltUnit = True Then
            txtCommMode2.ListBox1.Items.Add("Per Alt Qty.")
        End If
        If GlobalConstant.ConfInventoryVij.SubUnit = True Then
            txtCommMode2.ListBox1.Items.Add("Per Sub Qty.")
        End If
        txtCommMode2.ListBox1.SelectedIndex = 0
        txtCommMode2.TextBox1.Text = "Percentage"

        txtCommMode3.ListBox1.Items.Add("Percentage")
        txtCommMode3.ListBox1.Items.Add("Lumpsum Amt")
        txtCommMode3.ListBox1.Items.Add("Per Main Qty.")
        If GlobalConstant.ConfInventoryVij.AltUnit = True Then
            txtCommMode3.ListBox1.Items.Add("Per Alt Qty.")
        End If
        If GlobalConstant.ConfInventoryVij.SubUnit = True Then
            txtCommMode3.ListBox1.Items.Add("Per Sub Qty.")
        End If
        txtCommMode3.ListBox1.SelectedIndex = 0
        txtCommMode3.TextBox1.Text = "Percentage"


        ' The stored detail for all three slots is copied in after the configuration block above.
        ' The specify fields set to "N" there are assigned again here from SpecifySalesman1 to 3.
        txtSpcSalesman1.TextBox1.Text = MasterTrueFalse2YesNo(udtVchItemSalemanDetail.SpecifySalesman1)
        txtSalesMan1.TextBox1.Text = C_MS.MasterCode2Name(udtVchItemSalemanDetail.SalesmanName1)
        ' The stored Mode is used as a list index, and the list's text is mirrored into TextBox1
        ' because the calComm routines and mode handlers compare that text against the mode names.
        txtCommMode1.ListBox1.SelectedIndex = udtVchItemSalemanDetail.Mode1
        txtCommMode1.TextBox1.Text = txtCommMode1.ListBox1.Text
        txtComm1.TextBox1.Text = KPCurrencyFormat(udtVchItemSalemanDetail.Commission1, 2)
        txtCommAmt1.TextBox1.Text = KPCurrencyFormat(udtVchItemSalemanDetail.CommissionAmt1, 2)

        txtSpcSalesman2.TextBox1.Text = MasterTrueFalse2YesNo(udtVchItemSalemanDetail.SpecifySalesman2)
        txtSalesMan2.TextBox1.Text = C_MS.MasterCode2Name(udtVchItemSalemanDetail.SalesmanName2)
        txtCommMode2.ListBox1.SelectedIndex = udtVchItemSalemanDetail.Mode2
        txtCommMode2.TextBox1.Text = txtCommMode2.ListBox1.Text
        txtComm2.TextBox1.Text = KPCurrencyFormat(udtVchItemSalemanDetail.Commission2, 2)
        txtCommAmt2.TextBox1.Text = KPCurrencyFormat(udtVchItemSalemanDetail.CommissionAmt2, 2)

        txtSpcSalesman3.TextBox1.Text = MasterTrueFalse2YesNo(udtVchItemSalemanDetail.SpecifySalesman3)
        txtSalesMan3.TextBox1.Text = C_MS.MasterCode2Name(udtVchItemSalemanDetail.SalesmanName3)
        txtCommMode3.ListBox1.SelectedIndex = udtVchItemSalemanDetail.Mode3
        txtCommMode3.TextBox1.Text = txtCommMode3.ListBox1.Text
        txtComm3.TextBox1.Text = KPCurrencyFormat(udtVchItemSalemanDetail.Commission3, 2)
        txtCommAmt3.TextBox1.Text = KPCurrencyFormat(udtVchItemSalemanDetail.CommissionAmt3, 2)

        ' Recalculation replaces the stored CommissionAmt values with amounts computed from the
        ' current voucher figures and master settings.
        calComm1()
        calComm2()
        calComm3()
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' A value of 0 marks the dialog as closed without saving; only cmdSave_Click sets 1.
        CompInfo.YesNoClick = 0
        Me.Close()
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        CompInfo.YesNoClick = 0
        Me.Close()
    End Sub

    Private Sub txtSalesMan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalesMan1.Load

    End Sub

    ''' <summary>
    ''' A new slot 1 name zeroes the rate, so the following Validated event treats the rate as unset
    ''' and fills it from the date-wise, item default or master value. Changes made during Load are
    ''' ignored because firstTimeActive is still false.
    ''' </summary>
    Private Sub txtSalesMan_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalesMan1.Text_Change
        If firstTimeActive = False Then Exit Sub
        txtComm1.TextBox1.Text = 0
        calComm1()
    End Sub

    Private Sub txtSalesMan_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesMan1.Text_KeyDown
        ' F3 or Alt+C adds a new salesman master, but only when the user's Salesman_Add right is
        ' set. The add form returns the new name through the shared Master_F3, and an empty value
        ' means nothing was added.
        If e.KeyCode = Keys.F3 Or (e.Alt = True And e.KeyCode = Keys.C) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Add = False Then Exit Sub

            frmSaleMan.Master_F3New = True
            Master_F3 = ""
            frmSaleMan.KpBackScreen1.lblTitle.Text = "SaleMan  Master - Add"
            frmSaleMan.ShowDialog(Me)
            ' Disposing the default frmSaleMan instance means the next access through the form
            ' name builds a new instance.
            frmSaleMan.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ' The new name becomes the list's only item and the field text. Both shared result
            ' variables are then cleared so a later add or modify starts empty.
            txtSalesMan1.ListBox1.Items.Clear()
            txtSalesMan1.ListBox1.Items.Add(Master_F3)
            txtSalesMan1.ListBox1.SelectedIndex = 0
            txtSalesMan1.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

        ' Alt+M or Ctrl+M opens the master for the typed name, turned into a code with the same
        ' MasterName2Code arguments used elsewhere. This requires the Salesman_Modify right, and
        ' the edited name comes back through Master_AltM.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Modify = False Then Exit Sub


            frmSaleMan.KpBackScreen1.lblTitle.Text = "Modify Saleman Master"
            frmSaleMan.ModMasterCode = C_MS.MasterName2Code(txtSalesMan1.TextBox1.Text, 19, 0)
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            txtSalesMan1.ListBox1.Items.Clear()
            txtSalesMan1.ListBox1.Items.Add(Master_AltM)
            txtSalesMan1.ListBox1.SelectedIndex = 0
            txtSalesMan1.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

    End Sub

    ''' <summary>
    ''' Checks the chosen salesman and then fills in mode and rate. The master is loaded with the
    ''' party code, and any SalesManType other than 1387 shows a message and puts focus back on the
    ''' name.
    ''' </summary>
    Private Sub txtSalesMan_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalesMan1.Validated
        Dim tmpSalesMan As MasterConfig.udtMasterSalesMan
        tmpSalesMan = C_MConfig.LoadSalesMan(C_MS.MasterName2Code(txtSalesMan1.TextBox1.Text, 19, 0), tmpPartyCode, True)
        If tmpSalesMan.SalesManType <> 1387 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Invalid "
            frmMsgOk.lblMsg.Text = "Invalid Saleman Type."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSalesMan1.Focus()
        Else
            ' The rate chain keeps any non-zero rate already typed. Otherwise it takes the
            ' date-wise rate if that is above zero, then the fallback. Example: rate field "0.00",
            ' tmpDateWiseComm1 = 2.5 gives 2.50; with a date-wise rate of 0 and the item default
            ' applied at 1.75, the result is 1.75.
            If tmpItemDefaultPerApplied = True Then
                txtCommMode1.ListBox1.SelectedIndex = tmpItemDefaultMode
                txtCommMode1.TextBox1.Text = txtCommMode1.ListBox1.Text

                If Val(txtComm1.TextBox1.Text) = 0 And tmpDateWiseComm1 > 0 Then
                    txtComm1.TextBox1.Text = KPCurrencyFormat(tmpDateWiseComm1, 2)
                ElseIf Val(txtComm1.TextBox1.Text) = 0 Then
                    txtComm1.TextBox1.Text = KPCurrencyFormat(tmpItemDefaultPer, 2)
                End If
            Else

                ' Without an item default, the mode index and the fallback rate come from the
                ' salesman master record.
                txtCommMode1.ListBox1.SelectedIndex = tmpSalesMan.CommMode
                txtCommMode1.TextBox1.Text = txtCommMode1.ListBox1.Text

                If Val(txtComm1.TextBox1.Text) = 0 And tmpDateWiseComm1 > 0 Then
                    txtComm1.TextBox1.Text = KPCurrencyFormat(tmpDateWiseComm1, 2)
                ElseIf Val(txtComm1.TextBox1.Text) = 0 Then
                    txtComm1.TextBox1.Text = KPCurrencyFormat(tmpSalesMan.Commision, 2)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each slot marked "Y" must have a name; the first slot that fails shows a message, takes
    ''' focus and stops the save. All three slots are then written back whatever their specify flag,
    ''' so hidden or "N" slots keep whatever their controls hold.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If Trim(txtSpcSalesman1.TextBox1.Text) = "Y" And Len(txtSalesMan1.TextBox1.Text) = 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Invalid "
            frmMsgOk.lblMsg.Text = "Invalid Saleman Name."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSalesMan1.Focus()
            Exit Sub
        End If
        If Trim(txtSpcSalesman2.TextBox1.Text) = "Y" And Len(txtSalesMan2.TextBox1.Text) = 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Invalid "
            frmMsgOk.lblMsg.Text = "Invalid Saleman Name."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSalesMan2.Focus()
            Exit Sub
        End If
        If Trim(txtSpcSalesman3.TextBox1.Text) = "Y" And Len(txtSalesMan3.TextBox1.Text) = 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Invalid "
            frmMsgOk.lblMsg.Text = "Invalid Saleman Name."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSalesMan3.Focus()
            Exit Sub
        End If

        udtVchItemSalemanDetail.SpecifySalesman1 = MasterYesNo2TrueFalse(txtSpcSalesman1.TextBox1.Text)
        ' Names are stored as master codes, found with the same MasterName2Code arguments the rest
        ' of the form uses.
        udtVchItemSalemanDetail.SalesmanName1 = C_MS.MasterName2Code(txtSalesMan1.TextBox1.Text, 19, 0)
        ' The mode is stored as the list index, not the text, so Load can restore it by index.
        udtVchItemSalemanDetail.Mode1 = txtCommMode1.ListBox1.SelectedIndex
        ' The rate and amount are taken from the display text the calComm routines formatted.
        udtVchItemSalemanDetail.Commission1 = txtComm1.TextBox1.Text
        udtVchItemSalemanDetail.CommissionAmt1 = txtCommAmt1.TextBox1.Text

        udtVchItemSalemanDetail.SpecifySalesman2 = MasterYesNo2TrueFalse(txtSpcSalesman2.TextBox1.Text)
        udtVchItemSalemanDetail.SalesmanName2 = C_MS.MasterName2Code(txtSalesMan2.TextBox1.Text, 19, 0)
        udtVchItemSalemanDetail.Mode2 = txtCommMode2.ListBox1.SelectedIndex
        udtVchItemSalemanDetail.Commission2 = txtComm2.TextBox1.Text
        udtVchItemSalemanDetail.CommissionAmt2 = txtCommAmt2.TextBox1.Text

        udtVchItemSalemanDetail.SpecifySalesman3 = MasterYesNo2TrueFalse(txtSpcSalesman3.TextBox1.Text)
        udtVchItemSalemanDetail.SalesmanName3 = C_MS.MasterName2Code(txtSalesMan3.TextBox1.Text, 19, 0)
        udtVchItemSalemanDetail.Mode3 = txtCommMode3.ListBox1.SelectedIndex
        udtVchItemSalemanDetail.Commission3 = txtComm3.TextBox1.Text
        udtVchItemSalemanDetail.CommissionAmt3 = txtCommAmt3.TextBox1.Text

        ' Setting 1 marks a completed save, and the form closes right after the shared detail is
        ' filled.
        CompInfo.YesNoClick = 1
        Me.Close()
    End Sub

    Private Sub txtCommMode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCommMode1.Load

    End Sub

    ''' <summary>
    ''' Each mode name sets the rate caption and the unit label beside the rate, then slot 1's
    ''' amount is recalculated. A text matching no mode name leaves both labels as they were.
    ''' </summary>
    Private Sub txtCommMode_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCommMode1.Text_Change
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

    ''' <summary>
    ''' Every edit of the rate recomputes the amount straight away.
    ''' </summary>
    Private Sub txtComm_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComm1.Text_Change
        calComm1()
    End Sub
    Private Sub txtComm1_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComm1.Text_GotFocus

    End Sub

    Private Sub txtComm_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComm1.Validated

    End Sub

    ''' <summary>
    ''' Computes slot 1's commission amount and sets the label that explains it. An empty rate exits
    ''' at once and leaves the old amount. A zero rate is rewritten as a formatted zero, and the
    ''' amount starts as a formatted zero too. The master is loaded by name with party 0. When
    ''' SalesManAppliedOn is 1, Percentage uses tmpVchTaxableAmt; otherwise it uses tmpVchNetAmt.
    ''' </summary>
    Private Sub calComm1()
        If txtComm1.TextBox1.Text = "" Then Exit Sub

        ' Clearing the amount first means the next zero check always resets it to a formatted
        ' zero, which is what remains when no mode name matches.
        txtCommAmt1.TextBox1.Text = ""

        If Val(txtComm1.TextBox1.Text) = 0 Then txtComm1.TextBox1.Text = KPCurrencyFormat(0, 2)
        If Val(txtCommAmt1.TextBox1.Text) = 0 Then txtCommAmt1.TextBox1.Text = KPCurrencyFormat(0, 2)

        Dim tmpSalesMan As MasterConfig.udtMasterSalesMan
        tmpSalesMan = C_MConfig.LoadSalesMan(C_MS.MasterName2Code(txtSalesMan1.TextBox1.Text, 19, 0), 0, False)
        ' This label is only a default; the Lumpsum and per-quantity modes overwrite it below with
        ' their own text.
        If tmpSalesMan.SalesManAppliedOn = 0 Then
            lblAppliedOn1.Text = "Applied on (Tax Include Amount)"
        Else
            lblAppliedOn1.Text = "Applied on (Taxable Amount)"
        End If

        If tmpSalesMan.SalesManAppliedOn = 1 Then
            If txtCommMode1.TextBox1.Text = "Percentage" Then
                ' Example: taxable amount 1000 and rate 2 give 1000 × 2 / 100 = 20, formatted to
                ' two decimals.
                txtCommAmt1.TextBox1.Text = KPCurrencyFormat((tmpVchTaxableAmt * txtComm1.TextBox1.Text) / 100, 2)
            ElseIf txtCommMode1.TextBox1.Text = "Lumpsum Amt" Then
                txtCommAmt1.TextBox1.Text = KPCurrencyFormat(txtComm1.TextBox1.Text, 2)
                lblAppliedOn1.Text = "Applied on Lumpsum Amount"
            ElseIf txtCommMode1.TextBox1.Text = "Per Main Qty." Then
                ' Example: main quantity 5 and rate 3 give 15. The label joins the formatted
                ' quantity and the formatted rate with " x " so the user sees how the amount was
                ' reached.
                txtCommAmt1.TextBox1.Text = KPCurrencyFormat((tmpVchMainQty * txtComm1.TextBox1.Text), 2)
                lblAppliedOn1.Text = KPCurrencyFormat(tmpVchMainQty, 2) & " x " & KPCurrencyFormat(txtComm1.TextBox1.Text, 2)
            ElseIf txtCommMode1.TextBox1.Text = "Per Alt Qty." Then
                txtCommAmt1.TextBox1.Text = KPCurrencyFormat((tmpVchAltQty * txtComm1.TextBox1.Text), 2)
                lblAppliedOn1.Text = KPCurrencyFormat(tmpVchAltQty, 2) & " x " & KPCurrencyFormat(txtComm1.TextBox1.Text, 2)
            ElseIf txtCommMode1.TextBox1.Text = "Per Sub Qty." Then
                txtCommAmt1.TextBox1.Text = KPCurrencyFormat((tmpVchSubQty * txtComm1.TextBox1.Text), 2)
                lblAppliedOn1.Text = KPCurrencyFormat(tmpVchSubQty, 2) & " x " & KPCurrencyFormat(txtComm1.TextBox1.Text, 2)
            End If
        Else
            If txtCommMode1.TextBox1.Text = "Percentage" Then
                txtCommAmt1.TextBox1.Text = KPCurrencyFormat((tmpVchNetAmt * Val(txtComm1.TextBox1.Text)) / 100, 2)
            ElseIf txtCommMode1.TextBox1.Text = "Lumpsum Amt" Then
                txtCommAmt1.TextBox1.Text = KPCurrencyFormat(txtComm1.TextBox1.Text, 2)
                lblAppliedOn1.Text = "Applied on Lumpsum Amount"
            ElseIf txtCommMode1.TextBox1.Text = "Per Main Qty." Then
                txtCommAmt1.TextBox1.Text = KPCurrencyFormat((tmpVchMainQty * txtComm1.TextBox1.Text), 2)
                lblAppliedOn1.Text = KPCurrencyFormat(tmpVchMainQty, 2) & " x " & KPCurrencyFormat(txtComm1.TextBox1.Text, 2)
            ElseIf txtCommMode1.TextBox1.Text = "Per Alt Qty." Then
                txtCommAmt1.TextBox1.Text = KPCurrencyFormat((tmpVchAltQty * txtComm1.TextBox1.Text), 2)
                lblAppliedOn1.Text = KPCurrencyFormat(tmpVchAltQty, 2) & " x " & KPCurrencyFormat(txtComm1.TextBox1.Text, 2)
            ElseIf txtCommMode1.TextBox1.Text = "Per Sub Qty." Then
                txtCommAmt1.TextBox1.Text = KPCurrencyFormat((tmpVchSubQty * txtComm1.TextBox1.Text), 2)
                lblAppliedOn1.Text = KPCurrencyFormat(tmpVchSubQty, 2) & " x " & KPCurrencyFormat(txtComm1.TextBox1.Text, 2)
            Else
                txtCommAmt1.TextBox1.Text = KPCurrencyFormat(0, 2)
            End If
        End If

        ' The commission fields are locked when separate salesman commission is off in the
        ' configuration, or when the master has CommFrz set. Because this runs on every
        ' recalculation, the lock always follows the salesman currently named.
        If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMSepComm = False Or tmpSalesMan.CommFrz = True Then
            lblMode1.Enabled = False
            lblComm1.Enabled = False
            lblComAmt1.Enabled = False
            txtCommMode1.Enabled = False
            txtComm1.Enabled = False
            txtCommAmt1.Enabled = False
            lblPerQty1.Enabled = False
            lblRs1.Enabled = False
            lblAppliedOn1.Enabled = False
            lblMode1.Enabled = False
            lblComm1.Enabled = False
            lblComAmt1.Enabled = False
            txtCommMode1.Enabled = False
            txtComm1.Enabled = False
            txtCommAmt1.Enabled = False
            lblPerQty1.Enabled = False
            lblRs1.Enabled = False
            lblAppliedOn1.Enabled = False
        Else
            lblMode1.Enabled = True
            lblComm1.Enabled = True
            lblComAmt1.Enabled = True
            txtCommMode1.Enabled = True
            txtComm1.Enabled = True
            txtCommAmt1.Enabled = True
            lblPerQty1.Enabled = True
            lblRs1.Enabled = True
            lblAppliedOn1.Enabled = True
            lblMode1.Enabled = True
            lblComm1.Enabled = True
            lblComAmt1.Enabled = True
            txtCommMode1.Enabled = True
            txtComm1.Enabled = True
            txtCommAmt1.Enabled = True
            lblPerQty1.Enabled = True
            lblRs1.Enabled = True
            lblAppliedOn1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Slot 2 counterpart of calComm1, using txtSalesMan2, txtCommMode2, txtComm2 and txtCommAmt2
    ''' and the same amount, quantity and lock rules.
    ''' </summary>
    Private Sub calComm2()
        If txtComm2.TextBox1.Text = "" Then Exit Sub

        txtCommAmt2.TextBox1.Text = ""

        If Val(txtComm2.TextBox1.Text) = 0 Then txtComm2.TextBox1.Text = KPCurrencyFormat(0, 2)
        If Val(txtCommAmt2.TextBox1.Text) = 0 Then txtCommAmt2.TextBox1.Text = KPCurrencyFormat(0, 2)

        Dim tmpSalesMan As MasterConfig.udtMasterSalesMan
        tmpSalesMan = C_MConfig.LoadSalesMan(C_MS.MasterName2Code(txtSalesMan2.TextBox1.Text, 19, 0), 0, False)
        If tmpSalesMan.SalesManAppliedOn = 0 Then
            lblAppliedOn2.Text = "Applied on (Tax Include Amount)"
        Else
            lblAppliedOn2.Text = "Applied on (Taxable Amount)"
        End If

        If tmpSalesMan.SalesManAppliedOn = 1 Then
            If txtCommMode2.TextBox1.Text = "Percentage" Then
                ' Example: taxable amount 500 and rate 1.5 give 500 × 1.5 / 100 = 7.5, shown with
                ' two decimals.
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat((tmpVchTaxableAmt * txtComm2.TextBox1.Text) / 100, 2)
            ElseIf txtCommMode2.TextBox1.Text = "Lumpsum Amt" Then
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat(txtComm2.TextBox1.Text, 2)
                lblAppliedOn2.Text = "Applied on Lumpsum Amount"
            ElseIf txtCommMode2.TextBox1.Text = "Per Main Qty." Then
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat((tmpVchMainQty * txtComm2.TextBox1.Text), 2)
                lblAppliedOn2.Text = KPCurrencyFormat(tmpVchMainQty, 2) & " x " & KPCurrencyFormat(txtComm2.TextBox1.Text, 2)
            ElseIf txtCommMode2.TextBox1.Text = "Per Alt Qty." Then
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat((tmpVchAltQty * txtComm2.TextBox1.Text), 2)
                lblAppliedOn2.Text = KPCurrencyFormat(tmpVchAltQty, 2) & " x " & KPCurrencyFormat(txtComm2.TextBox1.Text, 2)
            ElseIf txtCommMode2.TextBox1.Text = "Per Sub Qty." Then
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat((tmpVchSubQty * txtComm2.TextBox1.Text), 2)
                lblAppliedOn2.Text = KPCurrencyFormat(tmpVchSubQty, 2) & " x " & KPCurrencyFormat(txtComm2.TextBox1.Text, 2)
            End If
        Else
            If txtCommMode2.TextBox1.Text = "Percentage" Then
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat((tmpVchNetAmt * Val(txtComm2.TextBox1.Text)) / 100, 2)
            ElseIf txtCommMode2.TextBox1.Text = "Lumpsum Amt" Then
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat(txtComm2.TextBox1.Text, 2)
                lblAppliedOn2.Text = "Applied on Lumpsum Amount"
            ElseIf txtCommMode2.TextBox1.Text = "Per Main Qty." Then
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat((tmpVchMainQty * txtComm2.TextBox1.Text), 2)
                lblAppliedOn2.Text = KPCurrencyFormat(tmpVchMainQty, 2) & " x " & KPCurrencyFormat(txtComm2.TextBox1.Text, 2)
            ElseIf txtCommMode2.TextBox1.Text = "Per Alt Qty." Then
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat((tmpVchAltQty * txtComm2.TextBox1.Text), 2)
                lblAppliedOn2.Text = KPCurrencyFormat(tmpVchAltQty, 2) & " x " & KPCurrencyFormat(txtComm2.TextBox1.Text, 2)
            ElseIf txtCommMode2.TextBox1.Text = "Per Sub Qty." Then
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat((tmpVchSubQty * txtComm2.TextBox1.Text), 2)
                lblAppliedOn2.Text = KPCurrencyFormat(tmpVchSubQty, 2) & " x " & KPCurrencyFormat(txtComm2.TextBox1.Text, 2)
            Else
                txtCommAmt2.TextBox1.Text = KPCurrencyFormat(0, 2)
            End If
        End If

        ' Same lock rule as slot 1, checked against slot 2's salesman master.
        If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMSepComm = False Or tmpSalesMan.CommFrz = True Then
            lblMode2.Enabled = False
            lblComm2.Enabled = False
            lblComAmt2.Enabled = False
            txtCommMode2.Enabled = False
            txtComm2.Enabled = False
            txtCommAmt2.Enabled = False
            lblPerQty2.Enabled = False
            lblRs2.Enabled = False
            lblAppliedOn2.Enabled = False
            lblMode2.Enabled = False
            lblComm2.Enabled = False
            lblComAmt2.Enabled = False
            txtCommMode2.Enabled = False
            txtComm2.Enabled = False
            txtCommAmt2.Enabled = False
            lblPerQty2.Enabled = False
            lblRs2.Enabled = False
            lblAppliedOn2.Enabled = False
        Else
            lblMode2.Enabled = True
            lblComm2.Enabled = True
            lblComAmt2.Enabled = True
            txtCommMode2.Enabled = True
            txtComm2.Enabled = True
            txtCommAmt2.Enabled = True
            lblPerQty2.Enabled = True
            lblRs2.Enabled = True
            lblAppliedOn2.Enabled = True
            lblMode2.Enabled = True
            lblComm2.Enabled = True
            lblComAmt2.Enabled = True
            txtCommMode2.Enabled = True
            txtComm2.Enabled = True
            txtCommAmt2.Enabled = True
            lblPerQty2.Enabled = True
            lblRs2.Enabled = True
            lblAppliedOn2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Slot 3 counterpart of calComm1, using txtSalesMan3, txtCommMode3, txtComm3 and txtCommAmt3
    ''' with the same rules.
    ''' </summary>
    Private Sub calComm3()
        If txtComm3.TextBox1.Text = "" Then Exit Sub

        txtCommAmt3.TextBox1.Text = ""

        If Val(txtComm3.TextBox1.Text) = 0 Then txtComm3.TextBox1.Text = KPCurrencyFormat(0, 2)
        If Val(txtCommAmt3.TextBox1.Text) = 0 Then txtCommAmt3.TextBox1.Text = KPCurrencyFormat(0, 2)

        Dim tmpSalesMan As MasterConfig.udtMasterSalesMan
        tmpSalesMan = C_MConfig.LoadSalesMan(C_MS.MasterName2Code(txtSalesMan3.TextBox1.Text, 19, 0), 0, False)
        If tmpSalesMan.SalesManAppliedOn = 0 Then
            lblAppliedOn3.Text = "Applied on (Tax Include Amount)"
        Else
            lblAppliedOn3.Text = "Applied on (Taxable Amount)"
        End If

        If tmpSalesMan.SalesManAppliedOn = 1 Then
            If txtCommMode3.TextBox1.Text = "Percentage" Then
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat((tmpVchTaxableAmt * txtComm3.TextBox1.Text) / 100, 2)
            ElseIf txtCommMode3.TextBox1.Text = "Lumpsum Amt" Then
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat(txtComm3.TextBox1.Text, 2)
                lblAppliedOn3.Text = "Applied on Lumpsum Amount"
            ElseIf txtCommMode3.TextBox1.Text = "Per Main Qty." Then
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat((tmpVchMainQty * txtComm3.TextBox1.Text), 2)
                lblAppliedOn3.Text = KPCurrencyFormat(tmpVchMainQty, 2) & " x " & KPCurrencyFormat(txtComm3.TextBox1.Text, 2)
            ElseIf txtCommMode3.TextBox1.Text = "Per Alt Qty." Then
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat((tmpVchAltQty * txtComm3.TextBox1.Text), 2)
                lblAppliedOn3.Text = KPCurrencyFormat(tmpVchAltQty, 2) & " x " & KPCurrencyFormat(txtComm3.TextBox1.Text, 2)
            ElseIf txtCommMode3.TextBox1.Text = "Per Sub Qty." Then
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat((tmpVchSubQty * txtComm3.TextBox1.Text), 2)
                lblAppliedOn3.Text = KPCurrencyFormat(tmpVchSubQty, 2) & " x " & KPCurrencyFormat(txtComm3.TextBox1.Text, 2)
            End If
        Else
            If txtCommMode3.TextBox1.Text = "Percentage" Then
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat((tmpVchNetAmt * Val(txtComm3.TextBox1.Text)) / 100, 2)
            ElseIf txtCommMode3.TextBox1.Text = "Lumpsum Amt" Then
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat(txtComm3.TextBox1.Text, 2)
                lblAppliedOn3.Text = "Applied on Lumpsum Amount"
            ElseIf txtCommMode3.TextBox1.Text = "Per Main Qty." Then
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat((tmpVchMainQty * txtComm3.TextBox1.Text), 2)
                lblAppliedOn3.Text = KPCurrencyFormat(tmpVchMainQty, 2) & " x " & KPCurrencyFormat(txtComm3.TextBox1.Text, 2)
            ElseIf txtCommMode3.TextBox1.Text = "Per Alt Qty." Then
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat((tmpVchAltQty * txtComm3.TextBox1.Text), 2)
                lblAppliedOn3.Text = KPCurrencyFormat(tmpVchAltQty, 2) & " x " & KPCurrencyFormat(txtComm3.TextBox1.Text, 2)
            ElseIf txtCommMode3.TextBox1.Text = "Per Sub Qty." Then
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat((tmpVchSubQty * txtComm3.TextBox1.Text), 2)
                lblAppliedOn3.Text = KPCurrencyFormat(tmpVchSubQty, 2) & " x " & KPCurrencyFormat(txtComm3.TextBox1.Text, 2)
            Else
                txtCommAmt3.TextBox1.Text = KPCurrencyFormat(0, 2)
            End If
        End If

        ' Same lock rule as slot 1, checked against slot 3's salesman master.
        If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMSepComm = False Or tmpSalesMan.CommFrz = True Then
            lblMode3.Enabled = False
            lblComm3.Enabled = False
            lblComAmt3.Enabled = False
            txtCommMode3.Enabled = False
            txtComm3.Enabled = False
            txtCommAmt3.Enabled = False
            lblPerQty3.Enabled = False
            lblRs3.Enabled = False
            lblAppliedOn3.Enabled = False
            lblMode3.Enabled = False
            lblComm3.Enabled = False
            lblComAmt3.Enabled = False
            txtCommMode3.Enabled = False
            txtComm3.Enabled = False
            txtCommAmt3.Enabled = False
            lblPerQty3.Enabled = False
            lblRs3.Enabled = False
            lblAppliedOn3.Enabled = False
        Else
            lblMode3.Enabled = True
            lblComm3.Enabled = True
            lblComAmt3.Enabled = True
            txtCommMode3.Enabled = True
            txtComm3.Enabled = True
            txtCommAmt3.Enabled = True
            lblPerQty3.Enabled = True
            lblRs3.Enabled = True
            lblAppliedOn3.Enabled = True
            lblMode3.Enabled = True
            lblComm3.Enabled = True
            lblComAmt3.Enabled = True
            txtCommMode3.Enabled = True
            txtComm3.Enabled = True
            txtCommAmt3.Enabled = True
            lblPerQty3.Enabled = True
            lblRs3.Enabled = True
            lblAppliedOn3.Enabled = True
        End If
    End Sub

    Private Sub txtSpcSalesman_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcSalesman1.Load

    End Sub

    ''' <summary>
    ''' Exactly "N" hides slot 1's name, mode, rate and amount fields and dims their labels; any
    ''' other text shows them again. Hiding does not clear the values, which cmdSave_Click still
    ''' writes back.
    ''' </summary>
    Private Sub txtSpcSalesman_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcSalesman1.Text_Change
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
    ''' Paints each tab header centred in its rectangle. The selected tab gets a filled blue-grey
    ''' background and bold white text; the others get black text in the event's font. Every brush,
    ''' font and format created here is disposed before returning, because this runs on every
    ''' repaint.
    ''' </summary>
    Private Sub TabControl1_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TabControl1.DrawItem

        Dim _TabPage As TabPage = TabControl1.TabPages(e.Index)
        Dim _TabRect As Rectangle = TabControl1.GetTabRect(e.Index)

        Dim b As New SolidBrush(Color.Black)
        Dim r As New SolidBrush(Color.Red)
        Dim w As New SolidBrush(Color.White)
        Dim tf As New StringFormat
        tf.Alignment = StringAlignment.Center
        tf.LineAlignment = StringAlignment.Center

        If Convert.ToBoolean(e.State And DrawItemState.Selected) Then
            Using fillBrush As New SolidBrush(Color.FromArgb(153, 180, 209))
                e.Graphics.FillRectangle(fillBrush, _TabRect)
            End Using
            Dim f1 As New Font(TabControl1.Font.Name, TabControl1.Font.Size, FontStyle.Bold)
            e.Graphics.DrawString(_TabPage.Text, f1, w, _TabRect, tf)
            f1.Dispose()
        Else
            e.Graphics.DrawString(_TabPage.Text, e.Font, b, _TabRect, tf)
        End If
        b.Dispose()
        r.Dispose()
        w.Dispose()
        tf.Dispose()
    End Sub

    ''' <summary>
    ''' Maps the selected position to a specify field. Positions count only the tabs still present
    ''' after Load removed pages.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 0 Then
            txtSpcSalesman1.Focus()
        ElseIf TabControl1.SelectedIndex = 1 Then
            ' Focusing slot 3's field before slot 2's leaves focus on slot 2 while still trying
            ' slot 3 first.
            txtSpcSalesman3.Focus()
            txtSpcSalesman2.Focus()
        ElseIf TabControl1.SelectedIndex = 2 Then
            txtSpcSalesman3.Focus()
        End If
    End Sub

    Private Sub txtSpcSalesman2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcSalesman2.Load

    End Sub

    ''' <summary>
    ''' Slot 2 version of the "N" hide rule; hidden values stay in the controls and are still saved.
    ''' </summary>
    Private Sub txtSpcSalesman2_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcSalesman2.Text_Change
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

    ''' <summary>
    ''' Slot 3 version of the "N" hide rule; hidden values stay in the controls and are still saved.
    ''' </summary>
    Private Sub txtSpcSalesman3_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcSalesman3.Text_Change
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
    ''' Slot 2 recalculates on a name change once the form has been activated, without zeroing the
    ''' rate as slot 1 does.
    ''' </summary>
    Private Sub txtSalesMan2_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalesMan2.Text_Change
        If firstTimeActive = False Then Exit Sub
        calComm2()
    End Sub

    Private Sub txtCommMode2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCommMode2.Load

    End Sub

    ''' <summary>
    ''' Mode captions for slot 2 follow the same table as slot 1, followed by slot 2's
    ''' recalculation.
    ''' </summary>
    Private Sub txtCommMode2_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCommMode2.Text_Change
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

    ''' <summary>
    ''' Mode captions for slot 3 follow the same table as slot 1, followed by slot 3's
    ''' recalculation.
    ''' </summary>
    Private Sub txtCommMode3_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCommMode3.Text_Change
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

    ''' <summary>
    ''' Every edit of slot 2's rate recomputes its amount.
    ''' </summary>
    Private Sub txtComm2_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComm2.Text_Change
        calComm2()
    End Sub

    Private Sub txtComm3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComm3.Load

    End Sub

    ''' <summary>
    ''' Every edit of slot 3's rate recomputes its amount.
    ''' </summary>
    Private Sub txtComm3_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComm3.Text_Change
        calComm3()
    End Sub

    Private Sub txtCommAmt1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCommAmt1.Load

    End Sub

    ''' <summary>
    ''' Slot 3 recalculates on a name change once the form has been activated; the rate is left as
    ''' it is.
    ''' </summary>
    Private Sub txtSalesMan3_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalesMan3.Text_Change
        If firstTimeActive = False Then Exit Sub
        calComm3()
    End Sub
    ''' <summary>
    ''' Slot 2 copy of the add and modify shortcuts, with the same rights checks and the same shared
    ''' result variables, Master_F3 and Master_AltM.
    ''' </summary>
    Private Sub txtSalesMan2_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesMan2.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.Alt = True And e.KeyCode = Keys.C) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Add = False Then Exit Sub
            frmSaleMan.Master_F3New = True
            Master_F3 = ""
            frmSaleMan.KpBackScreen1.lblTitle.Text = "SaleMan  Master - Add"
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            txtSalesMan2.ListBox1.Items.Clear()
            txtSalesMan2.ListBox1.Items.Add(Master_F3)
            txtSalesMan2.ListBox1.SelectedIndex = 0
            txtSalesMan2.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Modify = False Then Exit Sub

            frmSaleMan.KpBackScreen1.lblTitle.Text = "Modify Saleman Master"
            frmSaleMan.ModMasterCode = C_MS.MasterName2Code(txtSalesMan2.TextBox1.Text, 19, 0)
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            txtSalesMan2.ListBox1.Items.Clear()
            txtSalesMan2.ListBox1.Items.Add(Master_AltM)
            txtSalesMan2.ListBox1.SelectedIndex = 0
            txtSalesMan2.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub
    ''' <summary>
    ''' Slot 3 copy of the add and modify shortcuts, with the same rights checks and the same shared
    ''' result variables.
    ''' </summary>
    Private Sub txtSalesMan3_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesMan3.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.Alt = True And e.KeyCode = Keys.C) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Add = False Then Exit Sub
            frmSaleMan.Master_F3New = True
            Master_F3 = ""
            frmSaleMan.KpBackScreen1.lblTitle.Text = "SaleMan  Master - Add"
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            txtSalesMan3.ListBox1.Items.Clear()
            txtSalesMan3.ListBox1.Items.Add(Master_F3)
            txtSalesMan3.ListBox1.SelectedIndex = 0
            txtSalesMan3.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Modify = False Then Exit Sub

            frmSaleMan.KpBackScreen1.lblTitle.Text = "Modify Saleman Master"
            frmSaleMan.ModMasterCode = C_MS.MasterName2Code(txtSalesMan3.TextBox1.Text, 19, 0)
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            txtSalesMan3.ListBox1.Items.Clear()
            txtSalesMan3.ListBox1.Items.Add(Master_AltM)
            txtSalesMan3.ListBox1.SelectedIndex = 0
            txtSalesMan3.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub


    ''' <summary>
    ''' Validates slot 2 against type code 1388. Unlike slot 1, the master is loaded with party 0
    ''' and a False last argument. The mode and rate-fallback chain otherwise matches slot 1, using
    ''' tmpDateWiseComm2.
    ''' </summary>
    Private Sub txtSalesMan2_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalesMan2.Validated
        Dim tmpSalesMan As MasterConfig.udtMasterSalesMan
        tmpSalesMan = C_MConfig.LoadSalesMan(C_MS.MasterName2Code(txtSalesMan2.TextBox1.Text, 19, 0), 0, False)
        If tmpSalesMan.SalesManType <> 1388 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Invalid "
            frmMsgOk.lblMsg.Text = "Invalid Saleman Type."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSalesMan2.Focus()
        Else
            If tmpItemDefaultPerApplied = True Then
                txtCommMode2.ListBox1.SelectedIndex = tmpItemDefaultMode
                txtCommMode2.TextBox1.Text = txtCommMode2.ListBox1.Text

                If Val(txtComm2.TextBox1.Text) = 0 And tmpDateWiseComm2 > 0 Then
                    txtComm2.TextBox1.Text = KPCurrencyFormat(tmpDateWiseComm2, 2)
                ElseIf Val(txtComm2.TextBox1.Text) = 0 Then
                    txtComm2.TextBox1.Text = KPCurrencyFormat(tmpItemDefaultPer, 2)
                End If
            Else
                txtCommMode2.ListBox1.SelectedIndex = tmpSalesMan.CommMode
                txtCommMode2.TextBox1.Text = txtCommMode2.ListBox1.Text

                If Val(txtComm2.TextBox1.Text) = 0 And tmpDateWiseComm2 > 0 Then
                    txtComm2.TextBox1.Text = KPCurrencyFormat(tmpDateWiseComm2, 2)
                ElseIf Val(txtComm2.TextBox1.Text) = 0 Then
                    txtComm2.TextBox1.Text = KPCurrencyFormat(tmpSalesMan.Commision, 2)
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Validates slot 3 against type code 1389, with party 0. The fallback chain uses
    ''' tmpDateWiseComm3 first, then the item default or the master rate.
    ''' </summary>
    Private Sub txtSalesMan3_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalesMan3.Validated
        Dim tmpSalesMan As MasterConfig.udtMasterSalesMan
        tmpSalesMan = C_MConfig.LoadSalesMan(C_MS.MasterName2Code(txtSalesMan3.TextBox1.Text, 19, 0), 0, False)
        If tmpSalesMan.SalesManType <> 1389 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Invalid "
            frmMsgOk.lblMsg.Text = "Invalid Saleman Type."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSalesMan3.Focus()
        Else
            If tmpItemDefaultPerApplied = True Then
                txtCommMode3.ListBox1.SelectedIndex = tmpItemDefaultMode
                txtCommMode3.TextBox1.Text = txtCommMode3.ListBox1.Text

                If Val(txtComm3.TextBox1.Text) = 0 And tmpDateWiseComm3 > 0 Then
                    txtComm3.TextBox1.Text = KPCurrencyFormat(tmpDateWiseComm3, 2)
                ElseIf Val(txtComm3.TextBox1.Text) = 0 Then
                    txtComm3.TextBox1.Text = KPCurrencyFormat(tmpItemDefaultPer, 2)
                End If
            Else
                txtCommMode3.ListBox1.SelectedIndex = tmpSalesMan.CommMode
                txtCommMode3.TextBox1.Text = txtCommMode3.ListBox1.Text

                If Val(txtComm3.TextBox1.Text) = 0 And tmpDateWiseComm3 > 0 Then
                    txtComm3.TextBox1.Text = KPCurrencyFormat(tmpDateWiseComm3, 2)
                ElseIf Val(txtComm3.TextBox1.Text) = 0 Then
                    txtComm3.TextBox1.Text = KPCurrencyFormat(tmpSalesMan.Commision, 2)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Moves from the first page to the next one. If no next page exists, SelectTab throws an
    ''' out-of-range error, which the error handler turns into a save, so Next on the last remaining
    ''' page saves.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabNext1.Click

        On Error GoTo Errout
        txtSpcSalesman2.Focus()
        Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex + 1)
        txtSpcSalesman2.Focus()

        Exit Sub
Errout:
        ' Any error in the navigation steps above lands here and runs the same validation and save
        ' as the Save button.
        cmdSave_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Second-page Next: same select-or-save behaviour as the first, focusing slot 3's specify
    ''' field.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabNext2.Click

        On Error GoTo Errout
        txtSpcSalesman3.Focus()
        Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex + 1)
        txtSpcSalesman3.Focus()

        Exit Sub
Errout:
        cmdSave_Click(sender, e)

    End Sub

    ''' <summary>
    ''' The last page's Next always saves, because no page follows it.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabNext3.Click
        cmdSave_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Back selects the previous position. Load hides this button when the page before it was
    ''' removed.
    ''' </summary>
    Private Sub BackTab2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackTab2.Click
        Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex - 1)
    End Sub

    Private Sub BackTab3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackTab3.Click
        Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex - 1)
    End Sub

    ' Escape closes without saving; F2, Ctrl+S or Alt+S saves as the Save button does.
    Private Sub frmVchSalesMan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' The key event's sender and arguments are passed on to cmdSave_Click, which uses neither,
        ' so a keyboard save runs the same checks and write-back as a click.
        If e.KeyCode = Keys.F2 Or (e.KeyCode = Keys.S And (e.Control Or e.Alt)) Then cmdSave_Click(sender, e)
    End Sub
End Class
