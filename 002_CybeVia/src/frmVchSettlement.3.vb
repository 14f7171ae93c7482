' Prepares the settlement dialog for one voucher series when it opens. It reads the series'
' settlement configuration, shows only the payment rows (cash, ten card modes and cheque) that the
' series enables, and stacks them from the top so the form shrinks to fit. Account names start as
' the series defaults and are replaced by any accounts already stored in
' udtVchSettlementDetail_DLL, along with the saved amounts and narrations. It then calls
' recalculate() three times around rules that put the outstanding tmpBalance, or the full
' tmpVchAmt, into the party, cash or a card row. VchSeriCode, PartyCode, ModVchCode, tmpVchAmt,
' tmpBalance and Party_Focus are read here, so they must hold the caller's values before the form
' loads.
Imports CybeVia.GlobalConstant
Imports GALRAZO.Reports
Imports GALRAZO.MasterStuctures
Imports GALRAZO
Partial Public Class frmVchSettlement
    Inherits Form

    ''' <summary>
    ''' Runs on the form's Load event. Its phases depend on their order: visibility and layout
    ''' first, then account names, then stored values, then balance distribution.
    ''' </summary>
    Private Sub frmVchSettlement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        VchSeriCode = VchSeriCode
        ' The series configuration is loaded into the shared NewGlobalConstant.ConfVoucherSeries,
        ' where other code can read it. The Card1 account name below is taken from this shared
        ' copy.
        NewGlobalConstant.ConfVoucherSeries = GlobalConstant.C_Config.LoadVoucherSeriesConfig(VchSeriCode, "")
        Dim vSeris As New GALRAZO.ConfigurationInfo.udtVoucherSeriesConfig
        Dim CptnTop As Integer

        ' vSeris is a second copy from the same call, with VchSeriCode and an empty second
        ' argument. Every enable, narration, caption, account and change flag read in the rest of
        ' this method comes from it.
        vSeris = C_Config.LoadVoucherSeriesConfig(VchSeriCode, "")
        ' Each label shows the name that MasterCode2Name returns for the series' default account
        ' code. Further down, these defaults are overwritten wherever the settlement detail
        ' already holds a code above zero.
        lblAccCash.Text = C_MS.MasterCode2Name(vSeris.udtConfigEnaSettle.AccountCash)
        lblAccCard1.Text = C_MS.MasterCode2Name(NewGlobalConstant.ConfVoucherSeries.udtConfigEnaSettle.AccountCard1)
        lblAccCard2.Text = C_MS.MasterCode2Name(vSeris.udtConfigEnaSettle.AccountCard2)
        lblAccCard3.Text = C_MS.MasterCode2Name(vSeris.udtConfigEnaSettle.AccountCard3)
        lblAccCard4.Text = C_MS.MasterCode2Name(vSeris.udtConfigEnaSettle.AccountCard4)
        lblAccCard5.Text = C_MS.MasterCode2Name(vSeris.udtConfigEnaSettle.AccountCard5)
        lblAccCard6.Text = C_MS.MasterCode2Name(vSeris.udtConfigEnaSettle.AccountCard6)
        lblAccCard7.Text = C_MS.MasterCode2Name(vSeris.udtConfigEnaSettle.AccountCard7)
        lblAccCard8.Text = C_MS.MasterCode2Name(vSeris.udtConfigEnaSettle.AccountCard8)
        lblAccCard9.Text = C_MS.MasterCode2Name(vSeris.udtConfigEnaSettle.AccountCard9)
        lblAccCard10.Text = C_MS.MasterCode2Name(vSeris.udtConfigEnaSettle.AccountCard10)
        ' This early copy into the Card2 account box does not last: every account box is refilled
        ' from its label further down.
        txtAccCard2.TextBox1.Text = lblAccCard2.Text
        lblAccCheque.Text = C_MS.MasterCode2Name(vSeris.udtConfigEnaSettle.AccountCheque)
        lblAccParty.Text = C_MS.MasterCode2Name(PartyCode)
        ' Storing PartyCode in the detail record makes the later "AccountParty > 0" checks read
        ' this same code. A positive PartyCode is therefore what the party label and party box
        ' finally show.
        udtVchSettlementDetail_DLL.AccountParty = PartyCode

        ' A configured caption replaces the designer text only when it is non-empty. An empty
        ' caption leaves the label as it was designed.
        If Len(vSeris.udtConfigEnaSettle.CaptionCash) > 0 Then lblCaptionCash.Text = vSeris.udtConfigEnaSettle.CaptionCash
        If Len(vSeris.udtConfigEnaSettle.CaptionCard1) > 0 Then lblCaptionCard1.Text = vSeris.udtConfigEnaSettle.CaptionCard1
        If Len(vSeris.udtConfigEnaSettle.CaptionCard2) > 0 Then lblCaptionCard2.Text = vSeris.udtConfigEnaSettle.CaptionCard2
        If Len(vSeris.udtConfigEnaSettle.CaptionCard3) > 0 Then lblCaptionCard3.Text = vSeris.udtConfigEnaSettle.CaptionCard3
        If Len(vSeris.udtConfigEnaSettle.CaptionCard4) > 0 Then lblCaptionCard4.Text = vSeris.udtConfigEnaSettle.CaptionCard4
        If Len(vSeris.udtConfigEnaSettle.CaptionCard5) > 0 Then lblCaptionCard5.Text = vSeris.udtConfigEnaSettle.CaptionCard5
        If Len(vSeris.udtConfigEnaSettle.CaptionCard6) > 0 Then lblCaptionCard6.Text = vSeris.udtConfigEnaSettle.CaptionCard6
        If Len(vSeris.udtConfigEnaSettle.CaptionCard7) > 0 Then lblCaptionCard7.Text = vSeris.udtConfigEnaSettle.CaptionCard7
        If Len(vSeris.udtConfigEnaSettle.CaptionCard8) > 0 Then lblCaptionCard8.Text = vSeris.udtConfigEnaSettle.CaptionCard8
        If Len(vSeris.udtConfigEnaSettle.CaptionCard9) > 0 Then lblCaptionCard9.Text = vSeris.udtConfigEnaSettle.CaptionCard9
        If Len(vSeris.udtConfigEnaSettle.CaptionCard10) > 0 Then lblCaptionCard10.Text = vSeris.udtConfigEnaSettle.CaptionCard10
        If Len(vSeris.udtConfigEnaSettle.CaptionCheque) > 0 Then lblCaptionCheque.Text = vSeris.udtConfigEnaSettle.CaptionCheque

        ' CptnTop is the running vertical position in pixels. The first visible row sits at 65 and
        ' each enabled row moves the next one down by 25, so disabled rows leave no gap.
        CptnTop = 65

        ' Every payment mode follows the same pattern. When the mode is enabled, its caption,
        ' amount box and account label are shown, its controls move to CptnTop, and CptnTop
        ' advances. When it is disabled, all of its controls are hidden and CptnTop stays where it
        ' is.
        If vSeris.udtConfigEnaSettle.EnableCash = True Then
            lblCaptionCash.Visible = True
            txtCashAmt.Visible = True
            ' The narration label and box need two flags: they appear only when both the mode and
            ' its own narration flag are set.
            If vSeris.udtConfigEnaSettle.EnableNarrCash = True Then
                lblNarrCash.Visible = True
                txtNarrCash.Visible = True
            Else
                lblNarrCash.Visible = False
                txtNarrCash.Visible = False
            End If
            lblAccCash.Visible = True
            lblCaptionCash.Top = CptnTop
            txtCashAmt.Top = CptnTop
            lblNarrCash.Top = CptnTop
            txtNarrCash.Top = CptnTop
            CptnTop = CptnTop + 25
        Else
            lblCaptionCash.Visible = False
            txtCashAmt.Visible = False
            lblNarrCash.Visible = False
            txtNarrCash.Visible = False
            lblAccCash.Visible = False
        End If

        '------------For Card1-----------------------------
        If vSeris.udtConfigEnaSettle.EnableCard1 = True Then
            ' Card1's amount box is txtCardAmt rather than a numbered name, and the amount rules
            ' later in this method refer to it by that name.
            lblCaptionCard1.Visible = True
            txtCardAmt.Visible = True
            If vSeris.udtConfigEnaSettle.EnableNarrCard1 = True Then
                lblNarrCard1.Visible = True
                txtNarrCard1.Visible = True
            Else
                lblNarrCard1.Visible = False
                txtNarrCard1.Visible = False
            End If
            lblAccCard1.Visible = True
            ' For card rows the account label moves with the row, so each account name stays
            ' beside its amount however many cards are enabled.
            lblAccCard1.Top = CptnTop
            lblCaptionCard1.Top = CptnTop
            txtCardAmt.Top = CptnTop
            lblNarrCard1.Top = CptnTop
            txtNarrCard1.Top = CptnTop
            CptnTop = CptnTop + 25
        Else
            lblCaptionCard1.Visible = False
            txtCardAmt.Visible = False
            lblNarrCard1.Visible = False
            txtNarrCard1.Visible = False
            lblAccCard1.Visible = False
        End If
        '--------------------------------------------------

        If vSeris.udtConfigEnaSettle.EnableCard2 = True Then
            lblCaptionCard2.Visible = True
            txtCard2Amt.Visible = True
            If vSeris.udtConfigEnaSettle.EnableNarrCard2 = True Then
                lblNarrCard2.Visible = True
                txtNarrCard2.Visible = True
            Else
                lblNarrCard2.Visible = False
                txtNarrCard2.Visible = False
            End If
            lblAccCard2.Visible = True
            lblAccCard2.Top = CptnTop
            lblCaptionCard2.Top = CptnTop
            txtCard2Amt.Top = CptnTop
            lblNarrCard2.Top = CptnTop
            txtNarrCard2.Top = CptnTop
            CptnTop = CptnTop + 25
        Else
            lblCaptionCard2.Visible = False
            txtCard2Amt.Visible = False
            lblNarrCard2.Visible = False
            txtNarrCard2.Visible = False
            lblAccCard2.Visible = False
        End If

        If vSeris.udtConfigEnaSettle.EnableCard3 = True Then
            lblCaptionCard3.Visible = True
            txtCard3Amt.Visible = True
            If vSeris.udtConfigEnaSettle.EnableNarrCard3 = True Then
                lblNarrCard3.Visible = True
                txtNarrCard3.Visible = True
            Else
                lblNarrCard3.Visible = False
                txtNarrCard3.Visible = False
            End If
            lblAccCard3.Visible = True
            lblAccCard3.Top = CptnTop
            lblCaptionCard3.Top = CptnTop
            txtCard3Amt.Top = CptnTop
            lblNarrCard3.Top = CptnTop
            txtNarrCard3.Top = CptnTop
            CptnTop = CptnTop + 25
        Else
            lblCaptionCard3.Visible = False
            txtCard3Amt.Visible = False
            lblNarrCard3.Visible = False
            txtNarrCard3.Visible = False
            lblAccCard3.Visible = False
        End If

        If vSeris.udtConfigEnaSettle.EnableCard4 = True Then
            lblCaptionCard4.Visible = True
            txtCard4Amt.Visible = True
            If vSeris.udtConfigEnaSettle.EnableNarrCard4 = True Then
                lblNarrCard4.Visible = True
                txtNarrCard4.Visible = True
            Else
                lblNarrCard4.Visible = False
                txtNarrCard4.Visible = False
            End If
            lblAccCard4.Visible = True
            lblAccCard4.Top = CptnTop
            lblCaptionCard4.Top = CptnTop
            txtCard4Amt.Top = CptnTop
            lblNarrCard4.Top = CptnTop
            txtNarrCard4.Top = CptnTop
            CptnTop = CptnTop + 25
        Else
            lblCaptionCard4.Visible = False
            txtCard4Amt.Visible = False
            lblNarrCard4.Visible = False
            txtNarrCard4.Visible = False
            lblAccCard4.Visible = False
        End If

        If vSeris.udtConfigEnaSettle.EnableCard5 = True Then
            lblCaptionCard5.Visible = True
            txtCard5Amt.Visible = True
            If vSeris.udtConfigEnaSettle.EnableNarrCard5 = True Then
                lblNarrCard5.Visible = True
                txtNarrCard5.Visible = True
            Else
                lblNarrCard5.Visible = False
                txtNarrCard5.Visible = False
            End If
            lblAccCard5.Visible = True
            lblAccCard5.Top = CptnTop
            lblCaptionCard5.Top = CptnTop
            txtCard5Amt.Top = CptnTop
            lblNarrCard5.Top = CptnTop
            txtNarrCard5.Top = CptnTop
            CptnTop = CptnTop + 25
        Else
            lblCaptionCard5.Visible = False
            txtCard5Amt.Visible = False
            lblNarrCard5.Visible = False
            txtNarrCard5.Visible = False
            lblAccCard5.Visible = False
        End If

        If vSeris.udtConfigEnaSettle.EnableCard6 = True Then
            lblCaptionCard6.Visible = True
            txtCard6Amt.Visible = True
            If vSeris.udtConfigEnaSettle.EnableNarrCard6 = True Then
                lblNarrCard6.Visible = True
                txtNarrCard6.Visible = True
            Else
                lblNarrCard6.Visible = False
                txtNarrCard6.Visible = False
            End If
            lblAccCard6.Visible = True
            lblAccCard6.Top = CptnTop
            lblCaptionCard6.Top = CptnTop
            txtCard6Amt.Top = CptnTop
            lblNarrCard6.Top = CptnTop
            txtNarrCard6.Top = CptnTop
            CptnTop = CptnTop + 25
        Else
            lblCaptionCard6.Visible = False
            txtCard6Amt.Visible = False
            lblNarrCard6.Visible = False
            txtNarrCard6.Visible = False
            lblAccCard6.Visible = False
        End If

        If vSeris.udtConfigEnaSettle.EnableCard7 = True Then
            lblCaptionCard7.Visible = True
            txtCard7Amt.Visible = True
            If vSeris.udtConfigEnaSettle.EnableNarrCard7 = True Then
                lblNarrCard7.Visible = True
                txtNarrCard7.Visible = True
            Else
                lblNarrCard7.Visible = False
                txtNarrCard7.Visible = False
            End If
            ' Card7 sets the label's Top before its Visible, which is the reverse of the other
            ' rows; the resulting layout is the same.
            lblAccCard7.Top = CptnTop
            lblAccCard7.Visible = True
            lblCaptionCard7.Top = CptnTop
            txtCard7Amt.Top = CptnTop
            lblNarrCard7.Top = CptnTop
            txtNarrCard7.Top = CptnTop
            CptnTop = CptnTop + 25
        Else
            lblCaptionCard7.Visible = False
            txtCard7Amt.Visible = False
            lblNarrCard7.Visible = False
            txtNarrCard7.Visible = False
            lblAccCard7.Visible = False
        End If

        If vSeris.udtConfigEnaSettle.EnableCard8 = True Then
            lblCaptionCard8.Visible = True
            txtCard8Amt.Visible = True
            If vSeris.udtConfigEnaSettle.EnableNarrCard8 = True Then
                lblNarrCard8.Visible = True
                txtNarrCard8.Visible = True
            Else
                lblNarrCard8.Visible = False
                txtNarrCard8.Visible = False
            End If
            lblAccCard8.Visible = True
            lblAccCard8.Top = CptnTop
            lblCaptionCard8.Top = CptnTop
            txtCard8Amt.Top = CptnTop
            lblNarrCard8.Top = CptnTop
            txtNarrCard8.Top = CptnTop
            CptnTop = CptnTop + 25
        Else
            lblCaptionCard8.Visible = False
            txtCard8Amt.Visible = False
            lblNarrCard8.Visible = False
            txtNarrCard8.Visible = False
            lblAccCard8.Visible = False
        End If

        If vSeris.udtConfigEnaSettle.EnableCard9 = True Then
            lblCaptionCard9.Visible = True
            txtCard9Amt.Visible = True
            If vSeris.udtConfigEnaSettle.EnableNarrCard9 = True Then
                lblNarrCard9.Visible = True
                txtNarrCard9.Visible = True
            Else
                lblNarrCard9.Visible = False
                txtNarrCard9.Visible = False
            End If
            lblAccCard9.Visible = True
            lblAccCard9.Top = CptnTop
            lblCaptionCard9.Top = CptnTop
            txtCard9Amt.Top = CptnTop
            lblNarrCard9.Top = CptnTop
            txtNarrCard9.Top = CptnTop
            CptnTop = CptnTop + 25
        Else
            lblCaptionCard9.Visible = False
            txtCard9Amt.Visible = False
            lblNarrCard9.Visible = False
            txtNarrCard9.Visible = False
            lblAccCard9.Visible = False
        End If

        If vSeris.udtConfigEnaSettle.EnableCard10 = True Then
            lblCaptionCard10.Visible = True
            txtCard10Amt.Visible = True
            If vSeris.udtConfigEnaSettle.EnableNarrCard10 = True Then
                lblNarrCard10.Visible = True
                txtNarrCard10.Visible = True
            Else
                lblNarrCard10.Visible = False
                txtNarrCard10.Visible = False
            End If
            lblAccCard10.Visible = True
            lblAccCard10.Top = CptnTop
            lblCaptionCard10.Top = CptnTop
            txtCard10Amt.Top = CptnTop
            lblNarrCard10.Top = CptnTop
            txtNarrCard10.Top = CptnTop
            CptnTop = CptnTop + 25
        Else
            lblCaptionCard10.Visible = False
            txtCard10Amt.Visible = False
            lblNarrCard10.Visible = False
            txtNarrCard10.Visible = False
            lblAccCard10.Visible = False
        End If

        ' Cheque is the last optional row, so it always sits below every enabled card. It is left
        ' out of the balance fallback chain at the end of this method.
        If vSeris.udtConfigEnaSettle.EnableCheque = True Then
            lblCaptionCheque.Visible = True
            txtChequeAmt.Visible = True
            If vSeris.udtConfigEnaSettle.EnableNarrCheque = True Then
                lblNarrCheque.Visible = True
                txtNarrCheque.Visible = True
            Else
                lblNarrCheque.Visible = False
                txtNarrCheque.Visible = False
            End If
            lblAccCheque.Visible = True
            lblCaptionCheque.Top = CptnTop
            txtChequeAmt.Top = CptnTop
            lblNarrCheque.Top = CptnTop
            txtNarrCheque.Top = CptnTop
            lblAccCheque.Top = CptnTop
            CptnTop = CptnTop + 25
        Else
            lblCaptionCheque.Visible = False
            txtChequeAmt.Visible = False
            lblNarrCheque.Visible = False
            txtNarrCheque.Visible = False
            lblAccCheque.Visible = False
        End If

        ' The party row is never hidden and takes the next free position. For example, with only
        ' cash and Card1 enabled, cash sits at 65 and Card1 at 90. The party row then lands at
        ' 115, KpGroup2 is 115 high, lblAdjust is at 160, the buttons are at 185 and the form is
        ' 225 high.
        lblCaptionParty.Top = CptnTop
        txtAccParty.Top = CptnTop
        txtPartyAmt.Top = CptnTop
        lblAccParty.Top = CptnTop
        ' The group is sized to end exactly where the party row starts.
        KpGroup2.Height = CptnTop
        ' There are 45 pixels of space between the group and the adjustment summary line. Another
        ' 25 separate it from the Save and Quit buttons, which share one row.
        CptnTop = CptnTop + 45
        lblAdjust.Top = CptnTop

        CptnTop = CptnTop + 25
        cmdSave.Top = CptnTop
        cmdQuit.Top = CptnTop

        ' 40 more pixels below the buttons give the form's bottom edge. Setting Height here fits
        ' the form to the stacked rows, and Refresh repaints it with the new layout before any
        ' values are filled in.
        CptnTop = CptnTop + 40
        Me.Height = CptnTop
        Me.Refresh()


        ' When the series allows the account to be changed in the voucher, the read-only label is
        ' hidden and an editable account box is shown, seeded with the default name. The box's Top
        ' is not changed here, so it keeps whatever position it already has.
        If vSeris.udtConfigEnaSettle.ChangeInVchCash = True Then
            lblAccCash.Visible = False
            txtAccCash.Visible = True
            txtAccCash.TextBox1.Text = lblAccCash.Text
        End If
        ' The same swap is made for each card and for cheque, each under its own ChangeInVch flag.
        ' Modes without that flag keep showing their label.
        If vSeris.udtConfigEnaSettle.ChangeInVchCard1 = True Then
            lblAccCard1.Visible = False
            txtAccCard1.Visible = True
            txtAccCard1.TextBox1.Text = lblAccCard1.Text
        End If
        If vSeris.udtConfigEnaSettle.ChangeInVchCard2 = True Then
            lblAccCard2.Visible = False
            txtAccCard2.Visible = True
            txtAccCard2.TextBox1.Text = lblAccCard2.Text
        End If
        If vSeris.udtConfigEnaSettle.ChangeInVchCard3 = True Then
            lblAccCard3.Visible = False
            txtAccCard3.Visible = True
            txtAccCard3.TextBox1.Text = lblAccCard3.Text
        End If
        If vSeris.udtConfigEnaSettle.ChangeInVchCard4 = True Then
            lblAccCard4.Visible = False
            txtAccCard4.Visible = True
            txtAccCard4.TextBox1.Text = lblAccCard4.Text
        End If
        If vSeris.udtConfigEnaSettle.ChangeInVchCard5 = True Then
            lblAccCard5.Visible = False
            txtAccCard5.Visible = True
            txtAccCard5.TextBox1.Text = lblAccCard5.Text
        End If
        If vSeris.udtConfigEnaSettle.ChangeInVchCard6 = True Then
            lblAccCard6.Visible = False
            txtAccCard6.Visible = True
            txtAccCard6.TextBox1.Text = lblAccCard6.Text
        End If
        If vSeris.udtConfigEnaSettle.ChangeInVchCard7 = True Then
            lblAccCard7.Visible = False
            txtAccCard7.Visible = True
            txtAccCard7.TextBox1.Text = lblAccCard7.Text
        End If
        If vSeris.udtConfigEnaSettle.ChangeInVchCard8 = True Then
            lblAccCard8.Visible = False
            txtAccCard8.Visible = True
            txtAccCard8.TextBox1.Text = lblAccCard8.Text
        End If
        If vSeris.udtConfigEnaSettle.ChangeInVchCard9 = True Then
            lblAccCard9.Visible = False
            txtAccCard9.Visible = True
            txtAccCard9.TextBox1.Text = lblAccCard9.Text
        End If
        If vSeris.udtConfigEnaSettle.ChangeInVchCard10 = True Then
            lblAccCard10.Visible = False
            txtAccCard10.Visible = True
            txtAccCard10.TextBox1.Text = lblAccCard10.Text
        End If
        If vSeris.udtConfigEnaSettle.ChangeInVchCheque = True Then
            lblAccCheque.Visible = False
            txtAccCheque.Visible = True
            txtAccCheque.TextBox1.Text = lblAccCheque.Text
        End If
        ' Accounts already saved in the settlement detail take precedence over the series
        ' defaults, and a code of zero or less keeps the default name. For example, a stored
        ' AccountCard3 of 0 leaves the Card3 default, while a positive code shows that account's
        ' name instead.
        If udtVchSettlementDetail_DLL.AccountCash > 0 Then lblAccCash.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCash)
        If udtVchSettlementDetail_DLL.AccountCard1 > 0 Then lblAccCard1.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCard1)
        If udtVchSettlementDetail_DLL.AccountCard2 > 0 Then lblAccCard2.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCard2)
        If udtVchSettlementDetail_DLL.AccountCard3 > 0 Then lblAccCard3.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCard3)
        If udtVchSettlementDetail_DLL.AccountCard4 > 0 Then lblAccCard4.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCard4)
        If udtVchSettlementDetail_DLL.AccountCard5 > 0 Then lblAccCard5.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCard5)
        If udtVchSettlementDetail_DLL.AccountCard6 > 0 Then lblAccCard6.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCard6)
        If udtVchSettlementDetail_DLL.AccountCard7 > 0 Then lblAccCard7.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCard7)
        If udtVchSettlementDetail_DLL.AccountCard8 > 0 Then lblAccCard8.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCard8)
        If udtVchSettlementDetail_DLL.AccountCard9 > 0 Then lblAccCard9.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCard9)
        If udtVchSettlementDetail_DLL.AccountCard10 > 0 Then lblAccCard10.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCard10)
        If udtVchSettlementDetail_DLL.AccountCheque > 0 Then lblAccCheque.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCheque)
        If udtVchSettlementDetail_DLL.AccountParty > 0 Then lblAccParty.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountParty)

        ' The same stored codes are written into the editable boxes, so a box holds the saved
        ' account even when its label is hidden.
        If udtVchSettlementDetail_DLL.AccountCash > 0 Then txtAccCash.TextBox1.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCash)
        If udtVchSettlementDetail_DLL.AccountCard1 > 0 Then txtAccCard1.TextBox1.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCard1)
        If udtVchSettlementDetail_DLL.AccountCard2 > 0 Then txtAccCard2.TextBox1.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCard2)
        If udtVchSettlementDetail_DLL.AccountCard3 > 0 Then txtAccCard3.TextBox1.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCard3)
        If udtVchSettlementDetail_DLL.AccountCard4 > 0 Then txtAccCard4.TextBox1.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCard4)
        If udtVchSettlementDetail_DLL.AccountCard5 > 0 Then txtAccCard5.TextBox1.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCard5)
        If udtVchSettlementDetail_DLL.AccountCard6 > 0 Then txtAccCard6.TextBox1.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCard6)
        If udtVchSettlementDetail_DLL.AccountCard7 > 0 Then txtAccCard7.TextBox1.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCard7)
        If udtVchSettlementDetail_DLL.AccountCard8 > 0 Then txtAccCard8.TextBox1.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCard8)
        If udtVchSettlementDetail_DLL.AccountCard9 > 0 Then txtAccCard9.TextBox1.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCard9)
        If udtVchSettlementDetail_DLL.AccountCard10 > 0 Then txtAccCard10.TextBox1.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCard10)
        If udtVchSettlementDetail_DLL.AccountCheque > 0 Then txtAccCheque.TextBox1.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountCheque)
        If udtVchSettlementDetail_DLL.AccountParty > 0 Then txtAccParty.TextBox1.Text = C_MS.MasterCode2Name(udtVchSettlementDetail_DLL.AccountParty)

        ' Every account box is then copied from its label, which by now holds the stored or
        ' default name. Boxes and labels therefore agree whatever the ChangeInVch flags are.
        txtAccCash.Text = lblAccCash.Text
        txtAccCard1.TextBox1.Text = lblAccCard1.Text
        txtAccCard2.TextBox1.Text = lblAccCard2.Text
        txtAccCard3.TextBox1.Text = lblAccCard3.Text
        txtAccCard4.TextBox1.Text = lblAccCard4.Text
        txtAccCard5.TextBox1.Text = lblAccCard5.Text
        txtAccCard6.TextBox1.Text = lblAccCard6.Text
        txtAccCard7.TextBox1.Text = lblAccCard7.Text
        txtAccCard8.TextBox1.Text = lblAccCard8.Text
        txtAccCard9.TextBox1.Text = lblAccCard9.Text
        txtAccCard10.TextBox1.Text = lblAccCard10.Text
        txtAccCheque.Text = lblAccCheque.Text
        txtAccParty.Text = lblAccParty.Text

        ' Saved amounts for all thirteen rows go into their amount boxes through KPCurrencyFormat
        ' with 2 as the second argument, hidden rows included. The rules below read these boxes
        ' with Val, which yields 0 for empty or non-numeric text.
        txtCashAmt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail_DLL.AmtCash, 2)
        txtCardAmt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail_DLL.AmtCard1, 2)
        txtCard2Amt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail_DLL.AmtCard2, 2)
        txtCard3Amt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail_DLL.AmtCard3, 2)
        txtCard4Amt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail_DLL.AmtCard4, 2)
        txtCard5Amt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail_DLL.AmtCard5, 2)
        txtCard6Amt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail_DLL.AmtCard6, 2)
        txtCard7Amt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail_DLL.AmtCard7, 2)
        txtCard8Amt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail_DLL.AmtCard8, 2)
        txtCard9Amt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail_DLL.AmtCard9, 2)
        txtCard10Amt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail_DLL.AmtCard10, 2)
        txtChequeAmt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail_DLL.AmtCheque, 2)
        txtPartyAmt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail_DLL.AmtParty, 2)

        ' Narrations are restored exactly as stored, whether or not their narration boxes are
        ' visible.
        txtNarrCash.TextBox1.Text = udtVchSettlementDetail_DLL.NarrCash
        txtNarrCard1.TextBox1.Text = udtVchSettlementDetail_DLL.NarrCard1
        txtNarrCard2.TextBox1.Text = udtVchSettlementDetail_DLL.NarrCard2
        txtNarrCard3.TextBox1.Text = udtVchSettlementDetail_DLL.NarrCard3
        txtNarrCard4.TextBox1.Text = udtVchSettlementDetail_DLL.NarrCard4
        txtNarrCard5.TextBox1.Text = udtVchSettlementDetail_DLL.NarrCard5
        txtNarrCard6.TextBox1.Text = udtVchSettlementDetail_DLL.NarrCard6
        txtNarrCard7.TextBox1.Text = udtVchSettlementDetail_DLL.NarrCard7
        txtNarrCard8.TextBox1.Text = udtVchSettlementDetail_DLL.NarrCard8
        txtNarrCard9.TextBox1.Text = udtVchSettlementDetail_DLL.NarrCard9
        txtNarrCard10.TextBox1.Text = udtVchSettlementDetail_DLL.NarrCard10
        txtNarrCheque.TextBox1.Text = udtVchSettlementDetail_DLL.NarrCheque
        '=================================================================================================================================
        '                                     Adjust Existing Amount
        '================================================================================================================================
        recalculate()
        ' The checks below read tmpBalance as it stands after the recalculate() call just above.
        ' When an existing voucher is being modified (ModVchCode > 0) and a positive balance
        ' remains, the balance is added to the party amount: 400 with a balance of 100 becomes
        ' 500. CDbl needs the party box to hold convertible text, or it throws.
        If ModVchCode > 0 And tmpBalance > 0 Then
            txtPartyAmt.TextBox1.Text = KPCurrencyFormat(CDbl(txtPartyAmt.TextBox1.Text) + tmpBalance, 2)
        End If

        ' With Party_Focus set, a zero party amount and an outstanding balance, the party row
        ' takes the whole voucher amount tmpVchAmt, not just the balance.
        If Party_Focus = True And Val(txtPartyAmt.TextBox1.Text) = 0 And tmpBalance > 0 Then
            txtPartyAmt.TextBox1.Text = KPCurrencyFormat(tmpVchAmt, 2)
        End If

        ' For a modified voucher whose cash, Card1, Card2, Card3, cheque and party boxes all read
        ' zero, the party row again receives the full voucher amount. Card4 to Card10 play no part
        ' in this test.
        If ModVchCode > 0 And tmpBalance > 0 And Val(txtCashAmt.TextBox1.Text) = 0 And Val(txtCardAmt.TextBox1.Text) = 0 And Val(txtCard2Amt.TextBox1.Text) = 0 And Val(txtCard3Amt.TextBox1.Text) = 0 And Val(txtChequeAmt.TextBox1.Text) = 0 And Val(txtPartyAmt.TextBox1.Text) = 0 Then
            txtPartyAmt.TextBox1.Text = KPCurrencyFormat(tmpVchAmt, 2)
        End If
        '=====================================================================================================================================
        If Len(txtAccCard10.TextBox1.Text) > 0 And Val(txtCard10Amt.TextBox1.Text) = 0 And txtCard10Amt.Visible = True And Val(txtPartyAmt.TextBox1.Text) = 0 And tmpBalance > 0 Then
            txtCard10Amt.TextBox1.Text = KPCurrencyFormat(tmpBalance, 2)
        ElseIf Val(txtCashAmt.TextBox1.Text) = 0 And txtCashAmt.Visible = True And Val(txtPartyAmt.TextBox1.Text) = 0 And tmpBalance > 0 Then
            txtCashAmt.TextBox1.Text = KPCurrencyFormat(tmpBalance, 2)
        End If

        ' Recomputing here lets the fallback below see the balance left after the assignments
        ' above.
        recalculate()

        ' Any balance that is still positive is added to the current amount of the first enabled
        ' mode, in the order cash, then Card1 to Card10. Cheque never receives it. For example,
        ' with cash disabled and Card1 enabled, a Card1 amount of 200 and a balance of 50 gives
        ' 250.
        If vSeris.udtConfigEnaSettle.EnableCash = True And tmpBalance > 0 Then
            txtCashAmt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCashAmt.TextBox1.Text) + tmpBalance, 2)
        ElseIf vSeris.udtConfigEnaSettle.EnableCard1 = True And tmpBalance > 0 Then
            txtCardAmt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCardAmt.TextBox1.Text) + tmpBalance, 2)
        ElseIf vSeris.udtConfigEnaSettle.EnableCard2 = True And tmpBalance > 0 Then
            txtCard2Amt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCard2Amt.TextBox1.Text) + tmpBalance, 2)
        ElseIf vSeris.udtConfigEnaSettle.EnableCard3 = True And tmpBalance > 0 Then
            txtCard3Amt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCard3Amt.TextBox1.Text) + tmpBalance, 2)
        ElseIf vSeris.udtConfigEnaSettle.EnableCard4 = True And tmpBalance > 0 Then
            txtCard4Amt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCard4Amt.TextBox1.Text) + tmpBalance, 2)
        ElseIf vSeris.udtConfigEnaSettle.EnableCard5 = True And tmpBalance > 0 Then
            txtCard5Amt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCard5Amt.TextBox1.Text) + tmpBalance, 2)
        ElseIf vSeris.udtConfigEnaSettle.EnableCard6 = True And tmpBalance > 0 Then
            txtCard6Amt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCard6Amt.TextBox1.Text) + tmpBalance, 2)
        ElseIf vSeris.udtConfigEnaSettle.EnableCard7 = True And tmpBalance > 0 Then
            txtCard7Amt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCard7Amt.TextBox1.Text) + tmpBalance, 2)
        ElseIf vSeris.udtConfigEnaSettle.EnableCard8 = True And tmpBalance > 0 Then
            txtCard8Amt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCard8Amt.TextBox1.Text) + tmpBalance, 2)
        ElseIf vSeris.udtConfigEnaSettle.EnableCard9 = True And tmpBalance > 0 Then
            txtCard9Amt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCard9Amt.TextBox1.Text) + tmpBalance, 2)
        ElseIf vSeris.udtConfigEnaSettle.EnableCard10 = True And tmpBalance > 0 Then
            txtCard10Amt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCard10Amt.TextBox1.Text) + tmpBalance, 2)
        ElseIf vSeris.udtConfigEnaSettle.EnableCash = True And tmpBalance > 0 Then

        End If

        ' Both summary labels use tmpVchAmt and tmpBalance as they stand after the second
        ' recalculate() call, before the final one below.
        lblTotalAmt.Text = "Total Amt.  = " & KPCurrencyFormat(tmpVchAmt, 2)
        lblAdjust.Text = "Invoice Amt. = " & KPCurrencyFormat(tmpVchAmt, 2) & "; Adjusted = " & KPCurrencyFormat(tmpVchAmt, 2) & "; Balance Amt. = " & KPCurrencyFormat(tmpBalance, 2)

        ' The final recalculate() runs only after every automatic amount has been placed.
        recalculate()
        ' EnterKey_NotValid on CompInfo is cleared as the very last step, once the form is fully
        ' laid out and filled.
        CompInfo.EnterKey_NotValid = False
    End Sub

End Class
