' Edits the loyalty points settings through pick-list controls that each pair a ListBox1 of
' choices with a TextBox1 showing the current value. Load builds every list with a default first,
' then overwrites the choices from GlobalConstant.ConfLoyalityPointsVij, then applies the
' show/hide rules. The txtEnableLastPointsTran, txtUserType, txtRedeemPointAt and
' txtRecalInModification change handlers repeat those rules whenever the user changes a choice.
' Save copies the controls back into the shared record and packs it into a generic ConfigDetails
' of flag, value and text slots for C_Config.SaveConfiguration. It then replaces the shared record
' with what C_Config.LoadConfigLoyalityPoint returns. Choices kept as list positions depend on the
' order in which Load adds the items, so reordering an Add call changes what a stored number
' means.
Imports GALRAZO

''' <summary>
''' Settings screen for the loyalty points programme. Load fills the pick lists, then shows the
''' values held in GlobalConstant.ConfLoyalityPointsVij. Save writes them back as one configuration record and
''' reloads them.
''' </summary>
Public Class frmConfigCustMembership
    ''' <summary>
    ''' Escape closes the form without saving. F2 runs the same save as the Save button, passing the
    ''' key arguments on as plain EventArgs; e.Handled is set so the key is not processed further.
    ''' </summary>
    Private Sub frmConfigCustMembership_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            e.Handled = True
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' The lists must be filled before the stored values are applied below, because the stored
    ''' values select items by position or by matching text. A position stored with no matching
    ''' item, such as 3 for "Parameter Wise" when that item was not added, cannot be selected.
    ''' </summary>
    Private Sub frmConfigCustMembership_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' Fills the full screen width and places the form 22 pixels from the top, with a height
        ' 112 pixels less than the screen; the background panel is given the same size.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.BackGroundScreen.Height = CompInfo.ScreenHeight - 112
        KpBackScreen1.BackGroundScreen.Width = CompInfo.ScreenWidth
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)

        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.lblTitle.Text = "Customer Membership Configuration"

        ' Positions here are the stored PointsAppOn values: Voucher Wise 0, Item Group Wise 1,
        ' Item Wise 2 and, when added, Parameter Wise 3.
        txtPointsAppOn.ListBox1.Items.Add("Voucher Wise")
        txtPointsAppOn.ListBox1.Items.Add("Item Group Wise")
        txtPointsAppOn.ListBox1.Items.Add("Item Wise")
        ' Both inventory flags must be true for "Parameter Wise" to appear; with And on two
        ' Booleans both sides are evaluated and combined logically.
        If GlobalConstant.ConfInventoryVij.ParameterDetails And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt Then
            txtPointsAppOn.ListBox1.Items.Add("Parameter Wise")
        End If
        ' Defaults shown until the stored values are applied further down; the other lists follow
        ' the same pattern.
        txtPointsAppOn.ListBox1.Text = "Voucher Wise"
        txtPointsAppOn.TextBox1.Text = "Voucher Wise"

        ' Stored ConsiderAmount is 0 for With GST and 1 for Without GST; the two lists below
        ' likewise store 0 for their first item and 1 for their second.
        txtConsiderAmount.ListBox1.Items.Add("With GST")
        txtConsiderAmount.ListBox1.Items.Add("Without GST")
        txtConsiderAmount.ListBox1.Text = "With GST"
        txtConsiderAmount.TextBox1.Text = "With GST"

        txtMaintCustMast.ListBox1.Items.Add("As Contact")
        txtMaintCustMast.ListBox1.Items.Add("As Account")
        txtMaintCustMast.ListBox1.Text = "As Contact"
        txtMaintCustMast.TextBox1.Text = "As Contact"

        txtPointsCalOn.ListBox1.Items.Add("Current Invoice Amt.")
        txtPointsCalOn.ListBox1.Items.Add("Total Sale Amt.")
        txtPointsCalOn.ListBox1.Text = "Current Invoice Amt."
        txtPointsCalOn.TextBox1.Text = "Current Invoice Amt."

        ' In the numeric lists the item text is the value itself: Save reads it back with Val, so
        ' choosing "7" stores 7.
        txtEnableLastPointsTranNo.ListBox1.Items.Add("1")
        txtEnableLastPointsTranNo.ListBox1.Items.Add("2")
        txtEnableLastPointsTranNo.ListBox1.Items.Add("3")
        txtEnableLastPointsTranNo.ListBox1.Items.Add("4")
        txtEnableLastPointsTranNo.ListBox1.Items.Add("5")
        txtEnableLastPointsTranNo.ListBox1.Items.Add("6")
        txtEnableLastPointsTranNo.ListBox1.Items.Add("7")
        txtEnableLastPointsTranNo.ListBox1.Items.Add("8")
        txtEnableLastPointsTranNo.ListBox1.Items.Add("9")
        txtEnableLastPointsTranNo.ListBox1.Items.Add("10")
        txtEnableLastPointsTranNo.ListBox1.Text = "1"
        txtEnableLastPointsTranNo.TextBox1.Text = "1"

        txtUserType.ListBox1.Items.Add("All Users")
        txtUserType.ListBox1.Items.Add("Specified User")
        txtUserType.ListBox1.Text = "All Users"
        txtUserType.TextBox1.Text = "All Users"

        txtRedeemPointAt.ListBox1.Items.Add("Item Level")
        txtRedeemPointAt.ListBox1.Items.Add("Bill Sundry Level")
        txtRedeemPointAt.ListBox1.Text = "Item Level"
        txtRedeemPointAt.TextBox1.Text = "Item Level"

        txtOpeningPoints.ListBox1.Items.Add("1")
        txtOpeningPoints.ListBox1.Items.Add("2")
        txtOpeningPoints.ListBox1.Items.Add("3")
        txtOpeningPoints.ListBox1.Items.Add("4")
        txtOpeningPoints.ListBox1.Items.Add("5")
        txtOpeningPoints.ListBox1.Items.Add("6")
        txtOpeningPoints.ListBox1.Items.Add("7")
        txtOpeningPoints.ListBox1.Items.Add("8")
        txtOpeningPoints.ListBox1.Items.Add("9")
        txtOpeningPoints.ListBox1.Items.Add("10")
        txtOpeningPoints.ListBox1.Text = "1"
        txtOpeningPoints.TextBox1.Text = "1"

        txtCurrentInvPointEarn.ListBox1.Items.Add("1")
        txtCurrentInvPointEarn.ListBox1.Items.Add("2")
        txtCurrentInvPointEarn.ListBox1.Items.Add("3")
        txtCurrentInvPointEarn.ListBox1.Items.Add("4")
        txtCurrentInvPointEarn.ListBox1.Items.Add("5")
        txtCurrentInvPointEarn.ListBox1.Items.Add("6")
        txtCurrentInvPointEarn.ListBox1.Items.Add("7")
        txtCurrentInvPointEarn.ListBox1.Items.Add("8")
        txtCurrentInvPointEarn.ListBox1.Items.Add("9")
        txtCurrentInvPointEarn.ListBox1.Items.Add("10")
        txtCurrentInvPointEarn.ListBox1.Text = "1"
        txtCurrentInvPointEarn.TextBox1.Text = "1"

        txtRedeemPoint.ListBox1.Items.Add("1")
        txtRedeemPoint.ListBox1.Items.Add("2")
        txtRedeemPoint.ListBox1.Items.Add("3")
        txtRedeemPoint.ListBox1.Items.Add("4")
        txtRedeemPoint.ListBox1.Items.Add("5")
        txtRedeemPoint.ListBox1.Items.Add("6")
        txtRedeemPoint.ListBox1.Items.Add("7")
        txtRedeemPoint.ListBox1.Items.Add("8")
        txtRedeemPoint.ListBox1.Items.Add("9")
        txtRedeemPoint.ListBox1.Items.Add("10")
        txtRedeemPoint.ListBox1.Text = "1"
        txtRedeemPoint.TextBox1.Text = "1"

        txtTotalPoints.ListBox1.Items.Add("1")
        txtTotalPoints.ListBox1.Items.Add("2")
        txtTotalPoints.ListBox1.Items.Add("3")
        txtTotalPoints.ListBox1.Items.Add("4")
        txtTotalPoints.ListBox1.Items.Add("5")
        txtTotalPoints.ListBox1.Items.Add("6")
        txtTotalPoints.ListBox1.Items.Add("7")
        txtTotalPoints.ListBox1.Items.Add("8")
        txtTotalPoints.ListBox1.Items.Add("9")
        txtTotalPoints.ListBox1.Items.Add("10")
        txtTotalPoints.ListBox1.Text = "1"
        txtTotalPoints.TextBox1.Text = "1"

        ' The five flags are shown as Yes/No text; the visibility checks further down compare
        ' these texts with "Y" and "N".
        txtConsiderDiscountedItems.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfLoyalityPointsVij.EnableDiscountedItems)
        txtEnableLastPointsTran.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfLoyalityPointsVij.EnableLastPointsTransaction)
        txtRecalInModification.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfLoyalityPointsVij.EnableRecalInModification)
        txtCalPointForRedeem.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfLoyalityPointsVij.EnableCalPointForRedeem)
        txtSentOTPRedeem.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfLoyalityPointsVij.EnaleSentOTPRedeem)

        ' Choices stored as positions are restored by SelectedIndex, and TextBox1 is then copied
        ' from the list so the visible text matches the selection; Save reads SelectedIndex back,
        ' so a position round-trips unchanged.
        txtPointsAppOn.ListBox1.SelectedIndex = GlobalConstant.ConfLoyalityPointsVij.PointsAppOn
        txtPointsAppOn.TextBox1.Text = txtPointsAppOn.ListBox1.Text
        txtConsiderAmount.ListBox1.SelectedIndex = GlobalConstant.ConfLoyalityPointsVij.ConsiderAmount
        txtConsiderAmount.TextBox1.Text = txtConsiderAmount.ListBox1.Text
        txtMaintCustMast.ListBox1.SelectedIndex = GlobalConstant.ConfLoyalityPointsVij.MaintCustMast
        txtMaintCustMast.TextBox1.Text = txtMaintCustMast.ListBox1.Text
        txtPointsCalOn.ListBox1.SelectedIndex = GlobalConstant.ConfLoyalityPointsVij.PointsCalOn
        txtPointsCalOn.TextBox1.Text = txtPointsCalOn.ListBox1.Text
        txtUserType.ListBox1.SelectedIndex = GlobalConstant.ConfLoyalityPointsVij.UserType
        txtUserType.TextBox1.Text = txtUserType.ListBox1.Text
        txtRedeemPointAt.ListBox1.SelectedIndex = GlobalConstant.ConfLoyalityPointsVij.RedeemPointAt
        txtRedeemPointAt.TextBox1.Text = txtRedeemPointAt.ListBox1.Text
        ' Numeric settings are restored by setting the list's Text, which selects the item with
        ' the same text. For example, a stored 4 selects "4", TextBox1 shows "4", and Save's Val
        ' returns 4.
        txtEnableLastPointsTranNo.ListBox1.Text = GlobalConstant.ConfLoyalityPointsVij.LastPointsTranNo
        txtEnableLastPointsTranNo.TextBox1.Text = txtEnableLastPointsTranNo.ListBox1.Text
        txtOpeningPoints.ListBox1.Text = GlobalConstant.ConfLoyalityPointsVij.OpeningPoints
        txtOpeningPoints.TextBox1.Text = txtOpeningPoints.ListBox1.Text
        txtCurrentInvPointEarn.ListBox1.Text = GlobalConstant.ConfLoyalityPointsVij.CurrentInvPointEarn
        txtCurrentInvPointEarn.TextBox1.Text = txtCurrentInvPointEarn.ListBox1.Text
        txtRedeemPoint.ListBox1.Text = GlobalConstant.ConfLoyalityPointsVij.RedeemPoint
        txtRedeemPoint.TextBox1.Text = txtRedeemPoint.ListBox1.Text
        txtTotalPoints.ListBox1.Text = GlobalConstant.ConfLoyalityPointsVij.TotalPoints
        txtTotalPoints.TextBox1.Text = txtTotalPoints.ListBox1.Text

        ' Amounts are shown formatted to two decimals; Save assigns the text straight back to the
        ' record fields.
        txtMinInvAmt.TextBox1.Text = KPCurrencyFormat(GlobalConstant.ConfLoyalityPointsVij.MinInvAmt, 2)
        txtMinPointRedeem.TextBox1.Text = KPCurrencyFormat(GlobalConstant.ConfLoyalityPointsVij.MinPointRedeem, 2)
        ' The record holds a master code, and the screen shows its name. Save converts the name
        ' back to a code with MasterName2Code, so a name that is typed in must resolve to a code
        ' there.
        txtRedeemPointBS.TextBox1.Text = C_MS.MasterCode2Name(GlobalConstant.ConfLoyalityPointsVij.RedeemPointBS)
        txtUserName.TextBox1.Text = GlobalConstant.ConfLoyalityPointsVij.UserName

        ' Same rule as txtEnableLastPointsTran_Text_Change: the count of last transactions is
        ' shown only when the flag reads "Y". Change both places together.
        If txtEnableLastPointsTran.TextBox1.Text = "Y" Then
            txtEnableLastPointsTranNo.Visible = True
        Else
            txtEnableLastPointsTranNo.Visible = False
        End If
        ' Same rule as txtRecalInModification_Text_Change: "N" disables Label7 and hides both user
        ' fields. Otherwise the user name is shown only for "Specified User".
        If txtRecalInModification.TextBox1.Text = "N" Then
            Label7.Enabled = False
            txtUserType.Visible = False
            txtUserName.Visible = False
        Else
            Label7.Enabled = True
            txtUserType.Visible = True
            If txtUserType.TextBox1.Text = "Specified User" Then
                txtUserName.Visible = True
            Else
                txtUserName.Visible = False
            End If
        End If

        ' Item Level offers choices 1–5 and relabels the field "Discount". Label18 and
        ' txtRedeemPointSrno are only made visible here when item-wise discount is enabled;
        ' otherwise they keep the visibility they already had. The Bill Sundry branch offers 1–10
        ' and also shows txtRedeemPointBS.
        If txtRedeemPointAt.TextBox1.Text = "Item Level" Then
            Label18.Text = "Discount"
            If GlobalConstant.ConfInventoryVij.EnableItemWiseDiscount Then
                Label18.Visible = True
                txtRedeemPointSrno.Visible = True
            End If
            txtRedeemPointBS.Visible = False
            txtRedeemPointSrno.ListBox1.Items.Clear()
            txtRedeemPointSrno.ListBox1.Items.Add("1")
            txtRedeemPointSrno.ListBox1.Items.Add("2")
            txtRedeemPointSrno.ListBox1.Items.Add("3")
            txtRedeemPointSrno.ListBox1.Items.Add("4")
            txtRedeemPointSrno.ListBox1.Items.Add("5")
            ' A value saved under Bill Sundry Level can exceed the 1–5 range, so it is clamped: a
            ' stored 8 is shown as "5", and Save then stores 5.
            If GlobalConstant.ConfLoyalityPointsVij.RedeemPointSrno > 5 Then
                txtRedeemPointSrno.TextBox1.Text = "5"
                txtRedeemPointSrno.ListBox1.Text = "5"
            Else
                txtRedeemPointSrno.ListBox1.Text = GlobalConstant.ConfLoyalityPointsVij.RedeemPointSrno
                txtRedeemPointSrno.TextBox1.Text = txtRedeemPointSrno.ListBox1.Text
            End If
        Else
            Label18.Text = "Sr. No."
            Label18.Visible = True
            txtRedeemPointSrno.Visible = True
            txtRedeemPointBS.Visible = True
            txtRedeemPointSrno.ListBox1.Items.Clear()
            txtRedeemPointSrno.ListBox1.Items.Add("1")
            txtRedeemPointSrno.ListBox1.Items.Add("2")
            txtRedeemPointSrno.ListBox1.Items.Add("3")
            txtRedeemPointSrno.ListBox1.Items.Add("4")
            txtRedeemPointSrno.ListBox1.Items.Add("5")
            txtRedeemPointSrno.ListBox1.Items.Add("6")
            txtRedeemPointSrno.ListBox1.Items.Add("7")
            txtRedeemPointSrno.ListBox1.Items.Add("8")
            txtRedeemPointSrno.ListBox1.Items.Add("9")
            txtRedeemPointSrno.ListBox1.Items.Add("10")
            txtRedeemPointSrno.ListBox1.Text = GlobalConstant.ConfLoyalityPointsVij.RedeemPointSrno
            txtRedeemPointSrno.TextBox1.Text = txtRedeemPointSrno.ListBox1.Text
        End If
    End Sub

    ''' <summary>
    ''' Both buttons are disabled first so a second click or F2 cannot start another save while this
    ''' one runs.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        cmdSave.Enabled = False
        cmdQuit.Enabled = False
        ' MasterCode and MasterType are both set to the fixed value 13 before the record is
        ' packed.
        GlobalConstant.ConfLoyalityPointsVij.MasterCode = 13
        GlobalConstant.ConfLoyalityPointsVij.MasterType = 13

        GlobalConstant.ConfLoyalityPointsVij.EnableDiscountedItems = MasterYesNo2TrueFalse(txtConsiderDiscountedItems.TextBox1.Text)
        GlobalConstant.ConfLoyalityPointsVij.EnableLastPointsTransaction = MasterYesNo2TrueFalse(txtEnableLastPointsTran.TextBox1.Text)
        GlobalConstant.ConfLoyalityPointsVij.EnableRecalInModification = MasterYesNo2TrueFalse(txtRecalInModification.TextBox1.Text)
        GlobalConstant.ConfLoyalityPointsVij.EnableCalPointForRedeem = MasterYesNo2TrueFalse(txtCalPointForRedeem.TextBox1.Text)
        GlobalConstant.ConfLoyalityPointsVij.EnaleSentOTPRedeem = MasterYesNo2TrueFalse(txtSentOTPRedeem.TextBox1.Text)

        ' If nothing is selected in a list, SelectedIndex is -1, and that is what gets stored.
        GlobalConstant.ConfLoyalityPointsVij.PointsAppOn = txtPointsAppOn.ListBox1.SelectedIndex
        GlobalConstant.ConfLoyalityPointsVij.ConsiderAmount = txtConsiderAmount.ListBox1.SelectedIndex
        GlobalConstant.ConfLoyalityPointsVij.MaintCustMast = txtMaintCustMast.ListBox1.SelectedIndex
        GlobalConstant.ConfLoyalityPointsVij.PointsCalOn = txtPointsCalOn.ListBox1.SelectedIndex
        GlobalConstant.ConfLoyalityPointsVij.UserType = txtUserType.ListBox1.SelectedIndex
        GlobalConstant.ConfLoyalityPointsVij.RedeemPointAt = txtRedeemPointAt.ListBox1.SelectedIndex
        ' Val reads the leading number from the text, so an empty box stores 0.
        GlobalConstant.ConfLoyalityPointsVij.LastPointsTranNo = Val(txtEnableLastPointsTranNo.TextBox1.Text)
        GlobalConstant.ConfLoyalityPointsVij.RedeemPointSrno = Val(txtRedeemPointSrno.TextBox1.Text)

        GlobalConstant.ConfLoyalityPointsVij.OpeningPoints = Val(txtOpeningPoints.TextBox1.Text)
        GlobalConstant.ConfLoyalityPointsVij.CurrentInvPointEarn = Val(txtCurrentInvPointEarn.TextBox1.Text)
        GlobalConstant.ConfLoyalityPointsVij.RedeemPoint = Val(txtRedeemPoint.TextBox1.Text)
        GlobalConstant.ConfLoyalityPointsVij.TotalPoints = Val(txtTotalPoints.TextBox1.Text)

        ' These text values are converted implicitly to the field types, so text that is not a
        ' number fails here.
        GlobalConstant.ConfLoyalityPointsVij.MinInvAmt = txtMinInvAmt.TextBox1.Text
        GlobalConstant.ConfLoyalityPointsVij.MinPointRedeem = txtMinPointRedeem.TextBox1.Text

        GlobalConstant.ConfLoyalityPointsVij.RedeemPointBS = C_MS.MasterName2Code(txtRedeemPointBS.TextBox1.Text, 9, 0)

        GlobalConstant.ConfLoyalityPointsVij.UserName = txtUserName.TextBox1.Text

        ' Each setting goes into a fixed slot: B1–B5 hold the five flags, V1–V15 hold positions,
        ' counts, amounts and the bill sundry code, and T1 holds the user name. Moving a setting
        ' to another slot changes where it is written in the saved record.
        Dim udtSettings As ConfigurationInfo.ConfigDetails = Nothing
        With udtSettings
            .MasterCode = GlobalConstant.ConfLoyalityPointsVij.MasterCode
            .MasterType = GlobalConstant.ConfLoyalityPointsVij.MasterType
            .B1 = GlobalConstant.ConfLoyalityPointsVij.EnableDiscountedItems
            .B2 = GlobalConstant.ConfLoyalityPointsVij.EnableLastPointsTransaction
            .B3 = GlobalConstant.ConfLoyalityPointsVij.EnableRecalInModification
            .B4 = GlobalConstant.ConfLoyalityPointsVij.EnableCalPointForRedeem
            .B5 = GlobalConstant.ConfLoyalityPointsVij.EnaleSentOTPRedeem
            .V1 = GlobalConstant.ConfLoyalityPointsVij.PointsAppOn
            .V2 = GlobalConstant.ConfLoyalityPointsVij.ConsiderAmount
            .V3 = GlobalConstant.ConfLoyalityPointsVij.MaintCustMast
            .V4 = GlobalConstant.ConfLoyalityPointsVij.PointsCalOn
            .V5 = GlobalConstant.ConfLoyalityPointsVij.LastPointsTranNo
            .V6 = GlobalConstant.ConfLoyalityPointsVij.UserType
            .V7 = GlobalConstant.ConfLoyalityPointsVij.RedeemPointAt
            .V8 = GlobalConstant.ConfLoyalityPointsVij.RedeemPointSrno
            .V9 = GlobalConstant.ConfLoyalityPointsVij.OpeningPoints
            .V10 = GlobalConstant.ConfLoyalityPointsVij.CurrentInvPointEarn
            .V11 = GlobalConstant.ConfLoyalityPointsVij.RedeemPoint
            .V12 = GlobalConstant.ConfLoyalityPointsVij.TotalPoints
            .V13 = GlobalConstant.ConfLoyalityPointsVij.MinInvAmt
            .V14 = GlobalConstant.ConfLoyalityPointsVij.MinPointRedeem
            .V15 = GlobalConstant.ConfLoyalityPointsVij.RedeemPointBS
            .T1 = GlobalConstant.ConfLoyalityPointsVij.UserName
        End With
        C_Config.SaveConfiguration(udtSettings)

        ' The shared record is replaced with the reloaded copy rather than kept as built above, so
        ' code reading GlobalConstant.ConfLoyalityPointsVij afterwards sees the values as they
        ' come back from C_Config.
        GlobalConstant.ConfLoyalityPointsVij = C_Config.LoadConfigLoyalityPoint()

        Me.Close()
        cmdSave.Enabled = True
        cmdQuit.Enabled = True
        Me.Close()
    End Sub

    Private Sub txtEnableLastPointsTran_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableLastPointsTran.Load

    End Sub

    ''' <summary>
    ''' The number of last transactions can be picked only while the flag reads "Y"; Load applies
    ''' the same rule to the stored value.
    ''' </summary>
    Private Sub txtEnableLastPointsTran_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableLastPointsTran.Text_Change
        If txtEnableLastPointsTran.TextBox1.Text = "Y" Then
            txtEnableLastPointsTranNo.Visible = True
        Else
            txtEnableLastPointsTranNo.Visible = False
        End If
    End Sub

    Private Sub txtUserType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserType.Load

    End Sub

    ''' <summary>
    ''' The user name field is shown only for "Specified User". This runs even while txtUserType
    ''' itself is hidden by the recalculation flag.
    ''' </summary>
    Private Sub txtUserType_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserType.Text_Change
        If txtUserType.TextBox1.Text = "Specified User" Then
            txtUserName.Visible = True
        Else
            txtUserName.Visible = False
        End If
    End Sub

    Private Sub txtRedeemPointAt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRedeemPointAt.Load

    End Sub

    ''' <summary>
    ''' The list of choices is rebuilt for the new level, but no item is selected and TextBox1 is
    ''' left as it was. For example, an "8" chosen under Bill Sundry Level stays in the box after
    ''' switching to Item Level, and Save reads that 8 through Val.
    ''' </summary>
    Private Sub txtRedeemPointAt_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRedeemPointAt.Text_Change
        If txtRedeemPointAt.TextBox1.Text = "Item Level" Then
            Label18.Text = "Discount"
            If GlobalConstant.ConfInventoryVij.EnableItemWiseDiscount Then
                Label18.Visible = True
                txtRedeemPointSrno.Visible = True
            End If
            txtRedeemPointBS.Visible = False
            txtRedeemPointSrno.ListBox1.Items.Clear()
            txtRedeemPointSrno.ListBox1.Items.Add("1")
            txtRedeemPointSrno.ListBox1.Items.Add("2")
            txtRedeemPointSrno.ListBox1.Items.Add("3")
            txtRedeemPointSrno.ListBox1.Items.Add("4")
            txtRedeemPointSrno.ListBox1.Items.Add("5")
        Else
            Label18.Text = "Sr. No."
            Label18.Visible = True
            txtRedeemPointSrno.Visible = True
            txtRedeemPointBS.Visible = True
            txtRedeemPointSrno.ListBox1.Items.Clear()
            txtRedeemPointSrno.ListBox1.Items.Add("1")
            txtRedeemPointSrno.ListBox1.Items.Add("2")
            txtRedeemPointSrno.ListBox1.Items.Add("3")
            txtRedeemPointSrno.ListBox1.Items.Add("4")
            txtRedeemPointSrno.ListBox1.Items.Add("5")
            txtRedeemPointSrno.ListBox1.Items.Add("6")
            txtRedeemPointSrno.ListBox1.Items.Add("7")
            txtRedeemPointSrno.ListBox1.Items.Add("8")
            txtRedeemPointSrno.ListBox1.Items.Add("9")
            txtRedeemPointSrno.ListBox1.Items.Add("10")
        End If
    End Sub

    ''' <summary>
    ''' Closes without saving; GlobalConstant.ConfLoyalityPointsVij keeps the values it had when the
    ''' form opened.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Passes the currently selected points-applicable position, not the saved one, to
    ''' frmConfigLoyalityPoints through Rectype. It then shows that form modally and disposes it
    ''' once it closes.
    ''' </summary>
    Private Sub cmdConf1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConf1.Click
        frmConfigLoyalityPoints.Rectype = txtPointsAppOn.ListBox1.SelectedIndex
        frmConfigLoyalityPoints.ShowDialog()
        frmConfigLoyalityPoints.Dispose()
    End Sub

    Private Sub txtRecalInModification_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRecalInModification.Load

    End Sub

    ''' <summary>
    ''' Turning the flag to "N" hides the user name regardless of the user type. Turning it back on
    ''' reapplies the "Specified User" rule, so both change handlers must stay in step.
    ''' </summary>
    Private Sub txtRecalInModification_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRecalInModification.Text_Change
        If txtRecalInModification.TextBox1.Text = "N" Then
            Label7.Enabled = False
            txtUserType.Visible = False
            txtUserName.Visible = False
        Else
            Label7.Enabled = True
            txtUserType.Visible = True
            If txtUserType.TextBox1.Text = "Specified User" Then
                txtUserName.Visible = True
            Else
                txtUserName.Visible = False
            End If
        End If
    End Sub
End Class
