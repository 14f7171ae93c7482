' Fills a settlement form for an existing voucher when it loads. It reads the voucher series
' configuration for VchSeriCode and the Settlement row for ModVchCode. It then shows and stacks
' one row for each enabled payment mode (cash, ten cards, cheque) above a party row. Saved
' accounts and amounts go into the shared udtVchSettlementDetail, tmpVchAmt, PartyCode and
' InventryVchtype, and from there into labels and boxes. Configured default account names are
' written first and then replaced by saved account codes above zero. After recalculate runs, any
' remaining tmpBalance is pushed into the party box or the first enabled payment box, and the
' summary labels are written.
Imports GALRAZO

Partial Public Class frmSettlementUpdate2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs as the form's Load event. ModVchCode and VchSeriCode must already hold the voucher and
    ''' its series before the form loads, because both the query and the configuration lookup are
    ''' built from them.
    ''' </summary>
    Private Sub frmVchSettlement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        VchSeriCode = VchSeriCode
        ' The same configuration is loaded twice with identical arguments. ConfVoucherSeries keeps
        ' one copy beyond this method, and the local copy below drives the layout and defaults.
        ' Only the first card's default account name is read from ConfVoucherSeries.
        ConfVoucherSeries = C_Config.LoadVoucherSeriesConfig(VchSeriCode, "")
        Dim udtVchSeriConfig As ConfigurationInfo.udtVoucherSeriesConfig
        udtVchSeriConfig = C_Config.LoadVoucherSeriesConfig(VchSeriCode, "")
        Dim rsInfo As New ADODB.Recordset
        rsInfo.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' ModVchCode is concatenated into the SQL text. The subquery adds tPartyCode, the v1 value
        ' of one tran1 row with the same vchcode, to every Settlement row; when no tran1 row
        ' matches, that column is NULL.
        rsInfo = C_EQ.RunSqlQueryReturn("SELECT *,(select top 1 v1 from tran1 where vchcode = " & ModVchCode & " ) as tPartyCode  FROM Settlement where vchcode = " & ModVchCode & " ", 1)
        ' Each row overwrites the same fields of udtVchSettlementDetail, so when one voucher has
        ' several Settlement rows, the last row read wins. With no rows, the loop body never runs,
        ' and the detail, tmpVchAmt, PartyCode and InventryVchtype keep whatever they held before.
        While Not rsInfo.EOF
            ' Account codes are stored exactly as read. They are turned into names only further
            ' down, after the configuration defaults have already been written to the labels.
            udtVchSettlementDetail.AccountCash = rsInfo.Fields("CashAcc").Value
            udtVchSettlementDetail.AccountCard1 = rsInfo.Fields("Card1Acc").Value
            udtVchSettlementDetail.AccountCard2 = rsInfo.Fields("Card2Acc").Value
            udtVchSettlementDetail.AccountCard3 = rsInfo.Fields("Card3Acc").Value
            udtVchSettlementDetail.AccountCard4 = rsInfo.Fields("Card4Acc").Value
            udtVchSettlementDetail.AccountCard5 = rsInfo.Fields("Card5Acc").Value
            udtVchSettlementDetail.AccountCard6 = rsInfo.Fields("Card6Acc").Value
            udtVchSettlementDetail.AccountCard7 = rsInfo.Fields("Card7Acc").Value
            udtVchSettlementDetail.AccountCard8 = rsInfo.Fields("Card8Acc").Value
            udtVchSettlementDetail.AccountCard9 = rsInfo.Fields("Card9Acc").Value
            udtVchSettlementDetail.AccountCard10 = rsInfo.Fields("Card10Acc").Value

            ' Only cash, the ten cards and the party amount are read. AmtCheque is not set here,
            ' so the cheque box later shows whatever the structure already held.
            udtVchSettlementDetail.AmtCash = rsInfo.Fields("CashAmt").Value
            udtVchSettlementDetail.AmtCard1 = rsInfo.Fields("Card1Amt").Value
            udtVchSettlementDetail.AmtCard2 = rsInfo.Fields("Card2Amt").Value
            udtVchSettlementDetail.AmtCard3 = rsInfo.Fields("Card3Amt").Value
            udtVchSettlementDetail.AmtCard4 = rsInfo.Fields("Card4Amt").Value
            udtVchSettlementDetail.AmtCard5 = rsInfo.Fields("Card5Amt").Value
            udtVchSettlementDetail.AmtCard6 = rsInfo.Fields("Card6Amt").Value
            udtVchSettlementDetail.AmtCard7 = rsInfo.Fields("Card7Amt").Value
            udtVchSettlementDetail.AmtCard8 = rsInfo.Fields("Card8Amt").Value
            udtVchSettlementDetail.AmtCard9 = rsInfo.Fields("Card9Amt").Value
            udtVchSettlementDetail.AmtCard10 = rsInfo.Fields("Card10Amt").Value

            udtVchSettlementDetail.AmtParty = rsInfo.Fields("PartyAmt").Value

            ' tmpVchAmt is the voucher total rebuilt from the saved split: cash, plus all ten card
            ' amounts, plus the party amount. For example, cash 100, card 1 50 and party 30, with
            ' the other cards at 0, give 180. The party box falls back to this total, and the
            ' summary labels show it.
            tmpVchAmt = udtVchSettlementDetail.AmtCash + udtVchSettlementDetail.AmtCard1 + udtVchSettlementDetail.AmtCard2 + udtVchSettlementDetail.AmtCard3 + udtVchSettlementDetail.AmtCard4 + udtVchSettlementDetail.AmtCard5 + udtVchSettlementDetail.AmtCard6 + udtVchSettlementDetail.AmtCard7 + udtVchSettlementDetail.AmtCard8 + udtVchSettlementDetail.AmtCard9 + udtVchSettlementDetail.AmtCard10 + udtVchSettlementDetail.AmtParty

            txtPartyAmt.TextBox1.Text = udtVchSettlementDetail.AmtParty


            udtVchSettlementDetail.AccountParty = rsInfo.Fields("PartyAcc").Value
            ' PartyCode comes from the tran1 subquery column, not from the Settlement row. The
            ' party label is looked up from it here, and it replaces AccountParty after the loop.
            PartyCode = rsInfo.Fields("tPartyCode").Value
            InventryVchtype = rsInfo.Fields("VchType").Value
            lblAccParty.Text = C_MS.MasterCode2Name(PartyCode)
            txtAccParty.TextBox1.Text = lblAccParty.Text
            rsInfo.MoveNext()
        End While


        ' Account labels first show the default accounts configured for the series. Saved account
        ' codes above zero replace these names further down, so a row whose saved code is zero or
        ' less keeps its default name.
        lblAccCash.Text = C_MS.MasterCode2Name(udtVchSeriConfig.udtConfigEnaSettle.AccountCash)
        lblAccCard1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtConfigEnaSettle.AccountCard1)
        lblAccCard2.Text = C_MS.MasterCode2Name(udtVchSeriConfig.udtConfigEnaSettle.AccountCard2)

        lblAccCard3.Text = C_MS.MasterCode2Name(udtVchSeriConfig.udtConfigEnaSettle.AccountCard3)
        lblAccCard4.Text = C_MS.MasterCode2Name(udtVchSeriConfig.udtConfigEnaSettle.AccountCard4)
        lblAccCard5.Text = C_MS.MasterCode2Name(udtVchSeriConfig.udtConfigEnaSettle.AccountCard5)
        lblAccCard6.Text = C_MS.MasterCode2Name(udtVchSeriConfig.udtConfigEnaSettle.AccountCard6)
        lblAccCard7.Text = C_MS.MasterCode2Name(udtVchSeriConfig.udtConfigEnaSettle.AccountCard7)
        lblAccCard8.Text = C_MS.MasterCode2Name(udtVchSeriConfig.udtConfigEnaSettle.AccountCard8)
        lblAccCard9.Text = C_MS.MasterCode2Name(udtVchSeriConfig.udtConfigEnaSettle.AccountCard9)
        lblAccCard10.Text = C_MS.MasterCode2Name(udtVchSeriConfig.udtConfigEnaSettle.AccountCard10)
        txtAccCard2.TextBox1.Text = lblAccCard2.Text
        lblAccCheque.Text = C_MS.MasterCode2Name(udtVchSeriConfig.udtConfigEnaSettle.AccountCheque)
        lblAccParty.Text = C_MS.MasterCode2Name(PartyCode)
        ' This overrides the PartyAcc value read in the loop. As a result, the tran1 party is the
        ' account whose name the party label shows at the override step below.
        udtVchSettlementDetail.AccountParty = PartyCode
        ' A caption is replaced only when the configured text is non-empty; otherwise the label
        ' keeps the text it already had.
        If Len(udtVchSeriConfig.udtConfigEnaSettle.CaptionCash) > 0 Then lblCaptionCash.Text = udtVchSeriConfig.udtConfigEnaSettle.CaptionCash
        If Len(udtVchSeriConfig.udtConfigEnaSettle.CaptionCard1) > 0 Then lblCaptionCard1.Text = udtVchSeriConfig.udtConfigEnaSettle.CaptionCard1
        If Len(udtVchSeriConfig.udtConfigEnaSettle.CaptionCard2) > 0 Then lblCaptionCard2.Text = udtVchSeriConfig.udtConfigEnaSettle.CaptionCard2
        If Len(udtVchSeriConfig.udtConfigEnaSettle.CaptionCard3) > 0 Then lblCaptionCard3.Text = udtVchSeriConfig.udtConfigEnaSettle.CaptionCard3
        If Len(udtVchSeriConfig.udtConfigEnaSettle.CaptionCard4) > 0 Then lblCaptionCard4.Text = udtVchSeriConfig.udtConfigEnaSettle.CaptionCard4
        If Len(udtVchSeriConfig.udtConfigEnaSettle.CaptionCard5) > 0 Then lblCaptionCard5.Text = udtVchSeriConfig.udtConfigEnaSettle.CaptionCard5
        If Len(udtVchSeriConfig.udtConfigEnaSettle.CaptionCard6) > 0 Then lblCaptionCard6.Text = udtVchSeriConfig.udtConfigEnaSettle.CaptionCard6
        If Len(udtVchSeriConfig.udtConfigEnaSettle.CaptionCard7) > 0 Then lblCaptionCard7.Text = udtVchSeriConfig.udtConfigEnaSettle.CaptionCard7
        If Len(udtVchSeriConfig.udtConfigEnaSettle.CaptionCard8) > 0 Then lblCaptionCard8.Text = udtVchSeriConfig.udtConfigEnaSettle.CaptionCard8
        If Len(udtVchSeriConfig.udtConfigEnaSettle.CaptionCard9) > 0 Then lblCaptionCard9.Text = udtVchSeriConfig.udtConfigEnaSettle.CaptionCard9
        If Len(udtVchSeriConfig.udtConfigEnaSettle.CaptionCard10) > 0 Then lblCaptionCard10.Text = udtVchSeriConfig.udtConfigEnaSettle.CaptionCard10
        If Len(udtVchSeriConfig.udtConfigEnaSettle.CaptionCheque) > 0 Then lblCaptionCheque.Text = udtVchSeriConfig.udtConfigEnaSettle.CaptionCheque

        ' tmpTop is the running vertical position. Each enabled payment row is placed at it and
        ' pushes it down by 25, while a disabled row is hidden and takes no space, so rows close
        ' up in the order cash, cards 1 to 10, cheque. With only cash and card 2 enabled, cash
        ' sits at 65, card 2 at 90 and the party row at 115.
        Dim tmpTop As Integer = 65
        ' An enabled mode shows its caption, amount box and account label. The narration pair
        ' appears only when its own narration flag is also set, and a disabled mode hides all five
        ' controls whatever that flag says.
        If udtVchSeriConfig.udtConfigEnaSettle.EnableCash Then
            lblCaptionCash.Visible = True
            txtCashAmt.Visible = True
            If udtVchSeriConfig.udtConfigEnaSettle.EnableNarrCash Then
                lblNarrCash.Visible = True
                txtNarrCash.Visible = True
            Else
                lblNarrCash.Visible = False
                txtNarrCash.Visible = False
            End If
            lblAccCash.Visible = True

            lblCaptionCash.Top = tmpTop
            txtCashAmt.Top = tmpTop
            lblNarrCash.Top = tmpTop
            txtNarrCash.Top = tmpTop
            tmpTop = tmpTop + 25
        Else
            lblCaptionCash.Visible = False
            txtCashAmt.Visible = False
            lblNarrCash.Visible = False
            txtNarrCash.Visible = False
            lblAccCash.Visible = False
        End If

        ' Card 1 uses txtCardAmt as its amount box, while cards 2 to 10 use txtCard2Amt to
        ' txtCard10Amt. The narration and account controls follow the numbered names for every
        ' card.
        If udtVchSeriConfig.udtConfigEnaSettle.EnableCard1 Then
            lblCaptionCard1.Visible = True
            txtCardAmt.Visible = True
            If udtVchSeriConfig.udtConfigEnaSettle.EnableNarrCard1 Then
                lblNarrCard1.Visible = True
                txtNarrCard1.Visible = True
            Else
                lblNarrCard1.Visible = False
                txtNarrCard1.Visible = False
            End If
            lblAccCard1.Visible = True
            lblAccCard1.Top = tmpTop
            lblCaptionCard1.Top = tmpTop
            txtCardAmt.Top = tmpTop
            lblNarrCard1.Top = tmpTop
            txtNarrCard1.Top = tmpTop
            tmpTop = tmpTop + 25
        Else
            lblCaptionCard1.Visible = False
            txtCardAmt.Visible = False
            lblNarrCard1.Visible = False
            txtNarrCard1.Visible = False
            lblAccCard1.Visible = False
        End If
        ' Cards 2 to 10 repeat the card 1 pattern with their own enable, narration and control
        ' names. Each card takes 25 pixels of height only when its enable flag is set.
        If udtVchSeriConfig.udtConfigEnaSettle.EnableCard2 Then
            lblCaptionCard2.Visible = True
            txtCard2Amt.Visible = True
            If udtVchSeriConfig.udtConfigEnaSettle.EnableNarrCard2 Then
                lblNarrCard2.Visible = True
                txtNarrCard2.Visible = True
            Else
                lblNarrCard2.Visible = False
                txtNarrCard2.Visible = False
            End If
            lblAccCard2.Visible = True

            lblAccCard2.Top = tmpTop
            lblCaptionCard2.Top = tmpTop
            txtCard2Amt.Top = tmpTop
            lblNarrCard2.Top = tmpTop
            txtNarrCard2.Top = tmpTop
            tmpTop = tmpTop + 25
        Else
            lblCaptionCard2.Visible = False
            txtCard2Amt.Visible = False
            lblNarrCard2.Visible = False
            txtNarrCard2.Visible = False
            lblAccCard2.Visible = False
        End If
        If udtVchSeriConfig.udtConfigEnaSettle.EnableCard3 Then
            lblCaptionCard3.Visible = True
            txtCard3Amt.Visible = True
            If udtVchSeriConfig.udtConfigEnaSettle.EnableNarrCard3 Then
                lblNarrCard3.Visible = True
                txtNarrCard3.Visible = True
            Else
                lblNarrCard3.Visible = False
                txtNarrCard3.Visible = False
            End If
            lblAccCard3.Visible = True

            lblAccCard3.Top = tmpTop
            lblCaptionCard3.Top = tmpTop
            txtCard3Amt.Top = tmpTop
            lblNarrCard3.Top = tmpTop
            txtNarrCard3.Top = tmpTop
            tmpTop = tmpTop + 25
        Else
            lblCaptionCard3.Visible = False
            txtCard3Amt.Visible = False
            lblNarrCard3.Visible = False
            txtNarrCard3.Visible = False
            lblAccCard3.Visible = False
        End If

        If udtVchSeriConfig.udtConfigEnaSettle.EnableCard4 Then
            lblCaptionCard4.Visible = True
            txtCard4Amt.Visible = True
            If udtVchSeriConfig.udtConfigEnaSettle.EnableNarrCard4 Then
                lblNarrCard4.Visible = True
                txtNarrCard4.Visible = True
            Else
                lblNarrCard4.Visible = False
                txtNarrCard4.Visible = False
            End If
            lblAccCard4.Visible = True

            lblAccCard4.Top = tmpTop
            lblCaptionCard4.Top = tmpTop
            txtCard4Amt.Top = tmpTop
            lblNarrCard4.Top = tmpTop
            txtNarrCard4.Top = tmpTop
            tmpTop = tmpTop + 25
        Else
            lblCaptionCard4.Visible = False
            txtCard4Amt.Visible = False
            lblNarrCard4.Visible = False
            txtNarrCard4.Visible = False
            lblAccCard4.Visible = False
        End If


        If udtVchSeriConfig.udtConfigEnaSettle.EnableCard5 Then
            lblCaptionCard5.Visible = True
            txtCard5Amt.Visible = True
            If udtVchSeriConfig.udtConfigEnaSettle.EnableNarrCard5 Then
                lblNarrCard5.Visible = True
                txtNarrCard5.Visible = True
            Else
                lblNarrCard5.Visible = False
                txtNarrCard5.Visible = False
            End If
            lblAccCard5.Visible = True

            lblAccCard5.Top = tmpTop
            lblCaptionCard5.Top = tmpTop
            txtCard5Amt.Top = tmpTop
            lblNarrCard5.Top = tmpTop
            txtNarrCard5.Top = tmpTop
            tmpTop = tmpTop + 25
        Else
            lblCaptionCard5.Visible = False
            txtCard5Amt.Visible = False
            lblNarrCard5.Visible = False
            txtNarrCard5.Visible = False
            lblAccCard5.Visible = False
        End If


        If udtVchSeriConfig.udtConfigEnaSettle.EnableCard6 Then
            lblCaptionCard6.Visible = True
            txtCard6Amt.Visible = True
            If udtVchSeriConfig.udtConfigEnaSettle.EnableNarrCard6 Then
                lblNarrCard6.Visible = True
                txtNarrCard6.Visible = True
            Else
                lblNarrCard6.Visible = False
                txtNarrCard6.Visible = False
            End If
            lblAccCard6.Visible = True

            lblAccCard6.Top = tmpTop
            lblCaptionCard6.Top = tmpTop
            txtCard6Amt.Top = tmpTop
            lblNarrCard6.Top = tmpTop
            txtNarrCard6.Top = tmpTop
            tmpTop = tmpTop + 25
        Else
            lblCaptionCard6.Visible = False
            txtCard6Amt.Visible = False
            lblNarrCard6.Visible = False
            txtNarrCard6.Visible = False
            lblAccCard6.Visible = False
        End If


        If udtVchSeriConfig.udtConfigEnaSettle.EnableCard7 Then
            lblCaptionCard7.Visible = True
            txtCard7Amt.Visible = True
            If udtVchSeriConfig.udtConfigEnaSettle.EnableNarrCard7 Then
                lblNarrCard7.Visible = True
                txtNarrCard7.Visible = True
            Else
                lblNarrCard7.Visible = False
                txtNarrCard7.Visible = False
            End If
            lblAccCard7.Top = tmpTop
            lblAccCard7.Visible = True
            lblCaptionCard7.Top = tmpTop
            txtCard7Amt.Top = tmpTop
            lblNarrCard7.Top = tmpTop
            txtNarrCard7.Top = tmpTop
            tmpTop = tmpTop + 25
        Else
            lblCaptionCard7.Visible = False
            txtCard7Amt.Visible = False
            lblNarrCard7.Visible = False
            txtNarrCard7.Visible = False
            lblAccCard7.Visible = False
        End If

        If udtVchSeriConfig.udtConfigEnaSettle.EnableCard8 Then
            lblCaptionCard8.Visible = True
            txtCard8Amt.Visible = True
            If udtVchSeriConfig.udtConfigEnaSettle.EnableNarrCard8 Then
                lblNarrCard8.Visible = True
                txtNarrCard8.Visible = True
            Else
                lblNarrCard8.Visible = False
                txtNarrCard8.Visible = False
            End If
            lblAccCard8.Visible = True

            lblAccCard8.Top = tmpTop
            lblCaptionCard8.Top = tmpTop
            txtCard8Amt.Top = tmpTop
            lblNarrCard8.Top = tmpTop
            txtNarrCard8.Top = tmpTop
            tmpTop = tmpTop + 25
        Else
            lblCaptionCard8.Visible = False
            txtCard8Amt.Visible = False
            lblNarrCard8.Visible = False
            txtNarrCard8.Visible = False
            lblAccCard8.Visible = False
        End If

        If udtVchSeriConfig.udtConfigEnaSettle.EnableCard9 Then
            lblCaptionCard9.Visible = True
            txtCard9Amt.Visible = True
            If udtVchSeriConfig.udtConfigEnaSettle.EnableNarrCard9 Then
                lblNarrCard9.Visible = True
                txtNarrCard9.Visible = True
            Else
                lblNarrCard9.Visible = False
                txtNarrCard9.Visible = False
            End If
            lblAccCard9.Visible = True

            lblAccCard9.Top = tmpTop
            lblCaptionCard9.Top = tmpTop
            txtCard9Amt.Top = tmpTop
            lblNarrCard9.Top = tmpTop
            txtNarrCard9.Top = tmpTop
            tmpTop = tmpTop + 25
        Else
            lblCaptionCard9.Visible = False
            txtCard9Amt.Visible = False
            lblNarrCard9.Visible = False
            txtNarrCard9.Visible = False
            lblAccCard9.Visible = False
        End If

        If udtVchSeriConfig.udtConfigEnaSettle.EnableCard10 Then
            lblCaptionCard10.Visible = True
            txtCard10Amt.Visible = True
            If udtVchSeriConfig.udtConfigEnaSettle.EnableNarrCard10 Then
                lblNarrCard10.Visible = True
                txtNarrCard10.Visible = True
            Else
                lblNarrCard10.Visible = False
                txtNarrCard10.Visible = False
            End If
            lblAccCard10.Visible = True

            lblAccCard10.Top = tmpTop
            lblCaptionCard10.Top = tmpTop
            txtCard10Amt.Top = tmpTop
            lblNarrCard10.Top = tmpTop
            txtNarrCard10.Top = tmpTop
            tmpTop = tmpTop + 25
        Else
            lblCaptionCard10.Visible = False
            txtCard10Amt.Visible = False
            lblNarrCard10.Visible = False
            txtNarrCard10.Visible = False
            lblAccCard10.Visible = False
        End If

        ' The cheque row comes after card 10 and moves its account label along with the caption,
        ' amount and narration controls.
        If udtVchSeriConfig.udtConfigEnaSettle.EnableCheque Then
            lblCaptionCheque.Visible = True
            txtChequeAmt.Visible = True
            If udtVchSeriConfig.udtConfigEnaSettle.EnableNarrCheque Then
                lblNarrCheque.Visible = True
                txtNarrCheque.Visible = True
            Else
                lblNarrCheque.Visible = False
                txtNarrCheque.Visible = False
            End If
            lblAccCheque.Visible = True


            lblCaptionCheque.Top = tmpTop
            txtChequeAmt.Top = tmpTop
            lblNarrCheque.Top = tmpTop
            txtNarrCheque.Top = tmpTop
            lblAccCheque.Top = tmpTop
            tmpTop = tmpTop + 25
        Else
            lblCaptionCheque.Visible = False
            txtChequeAmt.Visible = False
            lblNarrCheque.Visible = False
            txtNarrCheque.Visible = False

            lblAccCheque.Visible = False
        End If


        ' The party row always takes the next free slot, whatever is enabled. The group box height
        ' ends at that row, the adjust label sits 45 below it, the buttons 25 further down, and
        ' the form is 40 taller still. Continuing the cash-and-card-2 example: party row and group
        ' height 115, lblAdjust 160, buttons 185, form height 225.
        lblCaptionParty.Top = tmpTop
        txtAccParty.Top = tmpTop
        txtPartyAmt.Top = tmpTop
        lblAccParty.Top = tmpTop
        KpGroup2.Height = tmpTop
        tmpTop = tmpTop + 45
        lblAdjust.Top = tmpTop
        tmpTop = tmpTop + 25
        cmdSave.Top = tmpTop
        cmdQuit.Top = tmpTop
        tmpTop = tmpTop + 40
        Me.Height = tmpTop
        Me.Refresh()

        ' When the series allows changing an account inside the voucher, the read-only name label
        ' is hidden and an editable account box is shown instead. At this point the box is seeded
        ' with the configured default name.
        If udtVchSeriConfig.udtConfigEnaSettle.ChangeInVchCash Then
            lblAccCash.Visible = False
            txtAccCash.Visible = True
            txtAccCash.TextBox1.Text = lblAccCash.Text
        End If
        If udtVchSeriConfig.udtConfigEnaSettle.ChangeInVchCard1 Then
            lblAccCard1.Visible = False
            txtAccCard1.Visible = True
            txtAccCard1.TextBox1.Text = lblAccCard1.Text
        End If
        If udtVchSeriConfig.udtConfigEnaSettle.ChangeInVchCard2 Then
            lblAccCard2.Visible = False
            txtAccCard2.Visible = True
            txtAccCard2.TextBox1.Text = lblAccCard2.Text
        End If
        If udtVchSeriConfig.udtConfigEnaSettle.ChangeInVchCard3 Then
            lblAccCard3.Visible = False
            txtAccCard3.Visible = True
            txtAccCard3.TextBox1.Text = lblAccCard3.Text
        End If
        If udtVchSeriConfig.udtConfigEnaSettle.ChangeInVchCard4 Then
            lblAccCard4.Visible = False
            txtAccCard4.Visible = True
            txtAccCard4.TextBox1.Text = lblAccCard4.Text
        End If
        If udtVchSeriConfig.udtConfigEnaSettle.ChangeInVchCard5 Then
            lblAccCard5.Visible = False
            txtAccCard5.Visible = True
            txtAccCard5.TextBox1.Text = lblAccCard5.Text
        End If
        If udtVchSeriConfig.udtConfigEnaSettle.ChangeInVchCard6 Then
            lblAccCard6.Visible = False
            txtAccCard6.Visible = True
            txtAccCard6.TextBox1.Text = lblAccCard6.Text
        End If
        If udtVchSeriConfig.udtConfigEnaSettle.ChangeInVchCard7 Then
            lblAccCard7.Visible = False
            txtAccCard7.Visible = True
            txtAccCard7.TextBox1.Text = lblAccCard7.Text
        End If
        If udtVchSeriConfig.udtConfigEnaSettle.ChangeInVchCard8 Then
            lblAccCard8.Visible = False
            txtAccCard8.Visible = True
            txtAccCard8.TextBox1.Text = lblAccCard8.Text
        End If
        If udtVchSeriConfig.udtConfigEnaSettle.ChangeInVchCard9 Then
            lblAccCard9.Visible = False
            txtAccCard9.Visible = True
            txtAccCard9.TextBox1.Text = lblAccCard9.Text
        End If
        If udtVchSeriConfig.udtConfigEnaSettle.ChangeInVchCard10 Then
            lblAccCard10.Visible = False
            txtAccCard10.Visible = True
            txtAccCard10.TextBox1.Text = lblAccCard10.Text
        End If
        If udtVchSeriConfig.udtConfigEnaSettle.ChangeInVchCheque Then
            lblAccCheque.Visible = False
            txtAccCheque.Visible = True
            txtAccCheque.TextBox1.Text = lblAccCheque.Text
        End If


        ' Saved account codes override the configured defaults only when they are above zero.
        ' AccountCheque is not read by the query loop, so its override depends on the value
        ' udtVchSettlementDetail already held. AccountParty is PartyCode at this point.
        If udtVchSettlementDetail.AccountCash > 0 Then lblAccCash.Text = C_MS.MasterCode2Name(udtVchSettlementDetail.AccountCash)
        If udtVchSettlementDetail.AccountCard1 > 0 Then lblAccCard1.Text = C_MS.MasterCode2Name(udtVchSettlementDetail.AccountCard1)
        If udtVchSettlementDetail.AccountCard2 > 0 Then lblAccCard2.Text = C_MS.MasterCode2Name(udtVchSettlementDetail.AccountCard2)
        If udtVchSettlementDetail.AccountCard3 > 0 Then lblAccCard3.Text = C_MS.MasterCode2Name(udtVchSettlementDetail.AccountCard3)
        If udtVchSettlementDetail.AccountCard4 > 0 Then lblAccCard4.Text = C_MS.MasterCode2Name(udtVchSettlementDetail.AccountCard4)
        If udtVchSettlementDetail.AccountCard5 > 0 Then lblAccCard5.Text = C_MS.MasterCode2Name(udtVchSettlementDetail.AccountCard5)
        If udtVchSettlementDetail.AccountCard6 > 0 Then lblAccCard6.Text = C_MS.MasterCode2Name(udtVchSettlementDetail.AccountCard6)
        If udtVchSettlementDetail.AccountCard7 > 0 Then lblAccCard7.Text = C_MS.MasterCode2Name(udtVchSettlementDetail.AccountCard7)
        If udtVchSettlementDetail.AccountCard8 > 0 Then lblAccCard8.Text = C_MS.MasterCode2Name(udtVchSettlementDetail.AccountCard8)
        If udtVchSettlementDetail.AccountCard9 > 0 Then lblAccCard9.Text = C_MS.MasterCode2Name(udtVchSettlementDetail.AccountCard9)
        If udtVchSettlementDetail.AccountCard10 > 0 Then lblAccCard10.Text = C_MS.MasterCode2Name(udtVchSettlementDetail.AccountCard10)
        If udtVchSettlementDetail.AccountCheque > 0 Then lblAccCheque.Text = C_MS.MasterCode2Name(udtVchSettlementDetail.AccountCheque)
        If udtVchSettlementDetail.AccountParty > 0 Then lblAccParty.Text = C_MS.MasterCode2Name(udtVchSettlementDetail.AccountParty)

        ' The account boxes are refreshed from the labels again because the saved names above were
        ' written after the boxes were first seeded. Without this step, the editable boxes would
        ' still show the configured defaults.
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

        ' Amounts are shown through KPCurrencyFormat with 2 as its second argument. The balance
        ' steps below read these strings back with Val and CDbl, so they work from this formatted
        ' text rather than from the structure.
        txtCashAmt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail.AmtCash, 2)
        txtCardAmt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail.AmtCard1, 2)
        txtCard2Amt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail.AmtCard2, 2)
        txtCard3Amt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail.AmtCard3, 2)
        txtCard4Amt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail.AmtCard4, 2)
        txtCard5Amt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail.AmtCard5, 2)
        txtCard6Amt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail.AmtCard6, 2)
        txtCard7Amt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail.AmtCard7, 2)
        txtCard8Amt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail.AmtCard8, 2)
        txtCard9Amt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail.AmtCard9, 2)
        txtCard10Amt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail.AmtCard10, 2)
        txtChequeAmt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail.AmtCheque, 2)
        txtPartyAmt.TextBox1.Text = KPCurrencyFormat(udtVchSettlementDetail.AmtParty, 2)
        ' Narrations come straight from udtVchSettlementDetail. The query loop sets none of them,
        ' so these boxes show whatever that structure already held.
        txtNarrCash.TextBox1.Text = udtVchSettlementDetail.NarrCash
        txtNarrCard1.TextBox1.Text = udtVchSettlementDetail.NarrCard1
        txtNarrCard2.TextBox1.Text = udtVchSettlementDetail.NarrCard2
        txtNarrCard3.TextBox1.Text = udtVchSettlementDetail.NarrCard3
        txtNarrCard4.TextBox1.Text = udtVchSettlementDetail.NarrCard4
        txtNarrCard5.TextBox1.Text = udtVchSettlementDetail.NarrCard5
        txtNarrCard6.TextBox1.Text = udtVchSettlementDetail.NarrCard6
        txtNarrCard7.TextBox1.Text = udtVchSettlementDetail.NarrCard7
        txtNarrCard8.TextBox1.Text = udtVchSettlementDetail.NarrCard8
        txtNarrCard9.TextBox1.Text = udtVchSettlementDetail.NarrCard9
        txtNarrCard10.TextBox1.Text = udtVchSettlementDetail.NarrCard10
        txtNarrCheque.TextBox1.Text = udtVchSettlementDetail.NarrCheque

        ' recalculate is called only after every amount box is filled. The tests on tmpBalance
        ' that follow must stay after this call.
        Call recalculate()
        ' When an existing voucher (ModVchCode above zero) still has a positive balance, the
        ' balance is added to the party amount. For example, a party box of 30.00 with a balance
        ' of 20 becomes 50.00.
        If ModVchCode > 0 And tmpBalance > 0 Then txtPartyAmt.TextBox1.Text = KPCurrencyFormat(CDbl(txtPartyAmt.TextBox1.Text) + tmpBalance, 2)
        ' With Party_Focus set, a zero party amount and a positive balance, the party box takes
        ' the whole voucher total tmpVchAmt rather than just the balance.
        If Party_Focus = True And Val(txtPartyAmt.TextBox1.Text) = 0 And tmpBalance > 0 Then
            txtPartyAmt.TextBox1.Text = KPCurrencyFormat(tmpVchAmt, 2)
        End If

        ' The test covers only the cash, card 1 to 3, cheque and party boxes. When all of them
        ' read zero on an existing voucher with a positive balance, the party box takes the full
        ' voucher total.
        If ModVchCode > 0 And tmpBalance > 0 And Val(txtCashAmt.TextBox1.Text) = 0 And Val(txtCardAmt.TextBox1.Text) = 0 And Val(txtCard2Amt.TextBox1.Text) = 0 And Val(txtCard3Amt.TextBox1.Text) = 0 And Val(txtChequeAmt.TextBox1.Text) = 0 And Val(txtPartyAmt.TextBox1.Text) = 0 Then
            txtPartyAmt.TextBox1.Text = KPCurrencyFormat(tmpVchAmt, 2)
        End If

        ' The balance goes to cash only when the cash box is visible, both cash and party are
        ' still zero, and a balance remains.
        If Val(txtCashAmt.TextBox1.Text) = 0 And txtCashAmt.Visible = True And Val(txtPartyAmt.TextBox1.Text) = 0 And tmpBalance > 0 Then
            ' Cash receives the balance itself here, not the voucher total.
            txtCashAmt.TextBox1.Text = KPCurrencyFormat(tmpBalance, 2)
        End If
        ' Called again after the party and cash fill-ins, before tmpBalance is tested once more by
        ' the chain below.
        Call recalculate()
        ' Any balance that is still positive is added to exactly one box: the first enabled mode
        ' in the order cash, card 1, then card 2 to card 10. The cheque box is never chosen by
        ' this chain. For example, with cash disabled, card 1 enabled and showing 10.00, and a
        ' balance of 15, card 1 becomes 25.00.
        If udtVchSeriConfig.udtConfigEnaSettle.EnableCash And tmpBalance > 0 Then
            txtCashAmt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCashAmt.TextBox1.Text) + tmpBalance, 2)
        ElseIf udtVchSeriConfig.udtConfigEnaSettle.EnableCard1 And tmpBalance > 0 Then
            txtCardAmt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCardAmt.TextBox1.Text) + tmpBalance, 2)
        ElseIf udtVchSeriConfig.udtConfigEnaSettle.EnableCard2 And tmpBalance > 0 Then
            txtCard2Amt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCard2Amt.TextBox1.Text) + tmpBalance, 2)
        ElseIf udtVchSeriConfig.udtConfigEnaSettle.EnableCard3 And tmpBalance > 0 Then
            txtCard3Amt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCard3Amt.TextBox1.Text) + tmpBalance, 2)
        ElseIf udtVchSeriConfig.udtConfigEnaSettle.EnableCard4 And tmpBalance > 0 Then
            txtCard4Amt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCard4Amt.TextBox1.Text) + tmpBalance, 2)
        ElseIf udtVchSeriConfig.udtConfigEnaSettle.EnableCard5 And tmpBalance > 0 Then
            txtCard5Amt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCard5Amt.TextBox1.Text) + tmpBalance, 2)
        ElseIf udtVchSeriConfig.udtConfigEnaSettle.EnableCard6 And tmpBalance > 0 Then
            txtCard6Amt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCard6Amt.TextBox1.Text) + tmpBalance, 2)
        ElseIf udtVchSeriConfig.udtConfigEnaSettle.EnableCard7 And tmpBalance > 0 Then
            txtCard7Amt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCard7Amt.TextBox1.Text) + tmpBalance, 2)
        ElseIf udtVchSeriConfig.udtConfigEnaSettle.EnableCard8 And tmpBalance > 0 Then
            txtCard8Amt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCard8Amt.TextBox1.Text) + tmpBalance, 2)
        ElseIf udtVchSeriConfig.udtConfigEnaSettle.EnableCard9 And tmpBalance > 0 Then
            txtCard9Amt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCard9Amt.TextBox1.Text) + tmpBalance, 2)
        ElseIf udtVchSeriConfig.udtConfigEnaSettle.EnableCard10 And tmpBalance > 0 Then
            txtCard10Amt.TextBox1.Text = KPCurrencyFormat(CDbl(txtCard10Amt.TextBox1.Text) + tmpBalance, 2)
        ElseIf udtVchSeriConfig.udtConfigEnaSettle.EnableCash And tmpBalance > 0 Then

        End If
        ' Both summary labels use tmpVchAmt, the total rebuilt from the saved row, not a sum of
        ' what the boxes now show.
        lblTotalAmt.Text = "Total Amt.  = " & KPCurrencyFormat(tmpVchAmt, 2)
        ' The invoice and adjusted amounts both show tmpVchAmt. The balance part shows tmpBalance
        ' as left by the recalculate call before the chain, since the chain changes only box text
        ' and this label is built before the final recalculate.
        lblAdjust.Text = "Invoice Amt. = " & KPCurrencyFormat(tmpVchAmt, 2) & "; Adjusted = " & KPCurrencyFormat(tmpVchAmt, 2) & "; Balance Amt. = " & KPCurrencyFormat(tmpBalance, 2)
        ' A final recalculate runs over the amounts as they stand after any top-up from the chain
        ' above.
        recalculate()
        ' The flag is cleared only as the very last step, after every box has been filled and
        ' adjusted.
        EnterKey_NotValid = False

    End Sub
End Class
