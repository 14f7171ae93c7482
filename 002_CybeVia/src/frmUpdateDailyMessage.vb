''' <summary>
''' Lets the user keep a two-line daily message for a date and voucher type, with an optional
''' voucher series, in the DailyMassage table. Changing the date, the voucher type or the series
''' calls ModifyMessage, which clears the input fields and reloads any stored row for that
''' combination. Save, Delete and the F8 shortcut each rebuild the same key: the voucher-type text
''' is mapped to a numeric code, the series name is turned into its code, and the date is normalized
''' to dd-MM-yyyy. Save removes any row with that key and then inserts a new one, so each key holds
''' one message. Each destructive action first asks for confirmation through the shared frmMsgYesNo
''' dialog and the global YesNoClick value.
''' </summary>
Public Class frmUpdateDailyMessage

    ''' <summary>
    ''' Set by the first Activated event so the date field is filled once and later focus changes
    ''' keep what the user typed.
    ''' </summary>
    Private DateInitialised As Boolean

    Public Sub New()
        InitializeComponent()
        ' Routes the form's own KeyDown events to UpdateDailyMessage_KeyDown in addition to any
        ' handlers the designer wires.
        AddHandler Me.KeyDown, AddressOf UpdateDailyMessage_KeyDown
    End Sub

    Private Sub lbl1_Click(sender As System.Object, e As System.EventArgs) Handles lbl1.Click

    End Sub

    Private Sub lblClose_Click(sender As System.Object, e As System.EventArgs)
        Me.Dispose()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles cmdQuit.Click
        ' YesNoClick is reset before the dialog opens so a value left by an earlier dialog is not
        ' taken as Yes. The dialog sets it to 1 for Yes and to 27 for Escape.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        ' frmMsgYesNo is used as the VB default instance, so disposing it here makes the next
        ' reference create a fresh form and no title, text or image set here carries over to
        ' another dialog.
        frmMsgYesNo.Dispose()

        ' Any value other than 0 (dialog closed without an answer) or 27 (Escape) counts as Yes
        ' and falls through to Close.
        If YesNoClick = 0 Or YesNoClick = 27 Then
        Else
            Me.Close()
        End If
    End Sub

    Private Sub KpBackScreen1_Load(sender As System.Object, e As System.EventArgs) Handles KpBackScreen1.Load

    End Sub

    ''' <summary>
    ''' Activated runs each time the form gets focus, including when an owned dialog such as the
    ''' Yes/No box closes. The date field is therefore set to the financial-year start only the
    ''' first time.
    ''' </summary>
    Private Sub frmUpdateDailyMessage_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        If DateInitialised Then Exit Sub
        DateInitialised = True

        txtDate.TextBox1.Text = Format(Now, "dd-MM-yyyy")
        txtDate.TextBox1.Text = Format(CompanyInfoIxdatix.FYBegin, "dd-MM-yyyy")
        ' The label holds the financial-year end. Because + binds tighter than & in VB, the year
        ' is incremented before concatenation: a financial year starting in year Y gives "31-03-"
        ' followed by Y+1.
        lblDate.Text = "31-03-" & Year(CompanyInfoIxdatix.FYBegin) + 1

    End Sub


    Private Sub UpdateDailyMessage_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' Sizes the form to the full screen width and places it at a fixed offset from the top,
        ' using the shared ScreenHeight and ScreenWidth values.
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        KpBackScreen1.lblTitle.Text = "Update Daily Message"

        ' The texts added here are the exact strings that the If chains in Save, Delete, F8 and
        ' ModifyMessage compare against to get the numeric voucher type, so a renamed or new entry
        ' must be changed in every one of those chains.
        txtVchType.ListBox1.Items.Add("Contra")
        txtVchType.ListBox1.Items.Add("Credit Note (W/o Qty.)")
        txtVchType.ListBox1.Items.Add("Debit Note (W/o Qty.)")
        txtVchType.ListBox1.Items.Add("Gate Pass IN")
        txtVchType.ListBox1.Items.Add("Gate Pass Out")
        txtVchType.ListBox1.Items.Add("Indent")
        txtVchType.ListBox1.Items.Add("Journal")
        txtVchType.ListBox1.Items.Add("Material Issue to Party")
        txtVchType.ListBox1.Items.Add("Material Received from Party")
        txtVchType.ListBox1.Items.Add("Packing List")
        txtVchType.ListBox1.Items.Add("Payment")
        txtVchType.ListBox1.Items.Add("Production Voucher")
        txtVchType.ListBox1.Items.Add("Purchase")
        txtVchType.ListBox1.Items.Add("Purchase Quotations")
        txtVchType.ListBox1.Items.Add("Purchase Requisition")
        txtVchType.ListBox1.Items.Add("Purchase Orders")
        txtVchType.ListBox1.Items.Add("Purchase Return")
        txtVchType.ListBox1.Items.Add("Pysical Stock Verification")
        txtVchType.ListBox1.Items.Add("Quality Check Material In")
        txtVchType.ListBox1.Items.Add("Quality Check Material Out")
        txtVchType.ListBox1.Items.Add("Sales")
        txtVchType.ListBox1.Items.Add("Sales Orders")
        txtVchType.ListBox1.Items.Add("Sales Return")
        txtVchType.ListBox1.Items.Add("Sales Quotations")
        txtVchType.ListBox1.Items.Add("Stock Journal")
        txtVchType.ListBox1.Items.Add("Stock Transfer")
        txtVchType.ListBox1.Items.Add("Receipt")
        txtVchType.ListBox1.Items.Add("Un-Assemble Voucher")
        txtVchType.ListBox1.Items.Add("Work Order")

        ' Shows the financial-year end as the default valid-up-to date until txtValidDays_Leave
        ' computes one from a number of days.
        lblDate.Text = "31-03-" & Year(CompanyInfoIxdatix.FYBegin) + 1

        KpBackScreen1.lbl_Short1.Text = "F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2 - Save"
        KpBackScreen1.lbl_Short4.Text = "F8 - Delete"

        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True


        ' The F8 - Delete shortcut stays hidden until ModifyMessage finds a stored message for the
        ' current key.
        KpBackScreen1.lbl_Short4.Visible = False


    End Sub

    ''' <summary>
    ''' Picks which series list txtVchSeries offers for the chosen voucher type. Types not named
    ''' here, such as Gate Pass IN, leave the series control's visibility and list type as they
    ''' already were.
    ''' </summary>
    Private Sub KpListVchType_Text_Change(sender As Object, e As System.EventArgs) Handles txtVchType.Text_Change
        If txtVchType.TextBox1.Text = "-All-" Then
            Label2.Enabled = False
            ' For "-All-" the series picker is hidden because an all-types message is stored with
            ' series code 0 and is looked up without a series filter.
            txtVchSeries.Visible = False
            txtVchSeries.ListTextSeriesType = TextSeriesType.SalesSeries
        ElseIf txtVchType.TextBox1.Text = "Sales" Then
            Label2.Enabled = True
            txtVchSeries.Visible = True
            txtVchSeries.ListTextSeriesType = TextSeriesType.SalesSeries
        ElseIf txtVchType.TextBox1.Text = "Payment" Then
            Label2.Enabled = True
            txtVchSeries.Visible = True
            txtVchSeries.ListTextSeriesType = TextSeriesType.PaymentSeries
        ElseIf txtVchType.TextBox1.Text = "Purchase" Then
            Label2.Enabled = True
            txtVchSeries.Visible = True
            txtVchSeries.ListTextSeriesType = TextSeriesType.PurchaseSeries
        ElseIf txtVchType.TextBox1.Text = "Receipt" Then
            Label2.Enabled = True
            txtVchSeries.Visible = True
            txtVchSeries.ListTextSeriesType = TextSeriesType.ReceiptSeries
        ElseIf txtVchType.TextBox1.Text = "Contra" Then
            Label2.Enabled = True
            txtVchSeries.Visible = True
            txtVchSeries.ListTextSeriesType = TextSeriesType.ContraSeries
        ElseIf txtVchType.TextBox1.Text = "Journal" Then
            Label2.Enabled = True
            txtVchSeries.Visible = True
            txtVchSeries.ListTextSeriesType = TextSeriesType.JournalSeries
        ElseIf txtVchType.TextBox1.Text = "Credit Note (W/o Qty.)" Then
            Label2.Enabled = True
            txtVchSeries.Visible = True
            txtVchSeries.ListTextSeriesType = TextSeriesType.CreditNoteSeries
        ElseIf txtVchType.TextBox1.Text = "Debit Note (W/o Qty.)" Then
            Label2.Enabled = True
            txtVchSeries.Visible = True
            txtVchSeries.ListTextSeriesType = TextSeriesType.DebitNoteSeries
        ElseIf txtVchType.TextBox1.Text = "Material Issue to Party" Then
            Label2.Enabled = True
            txtVchSeries.Visible = True
            txtVchSeries.ListTextSeriesType = TextSeriesType.MaterialIssueToParty
        ElseIf txtVchType.TextBox1.Text = "Material Received from Party" Then
            Label2.Enabled = True
            txtVchSeries.Visible = True
            txtVchSeries.ListTextSeriesType = TextSeriesType.MaterialRecvFromParty

        End If

        ' Runs after every branch so a stored message for the newly chosen type is loaded, or the
        ' fields are cleared when there is none.
        ModifyMessage()
    End Sub

    ''' <summary>
    ''' Saves the message for the current date, voucher type and series after a Yes/No confirmation;
    ''' Escape or closing the dialog leaves everything unchanged.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Daily Message ?"

        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Or YesNoClick = 27 Then
            Exit Sub
        End If

        ' Long defaults to 0, so voucher-type text that matches none of the If tests below leaves
        ' the code at 0, the same value used for "-All-".
        Dim VchoucherType As Long
        Dim Str As String
        ' Save and Quit stay disabled while the delete and insert run and are enabled again only
        ' after the insert.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False

        ' The tests are independent If blocks, not ElseIf, so each one is checked; only the block
        ' whose text matches exactly (case-sensitive) sets the code. For example "Sales" gives 9
        ' and "Sales Return" gives 3.
        If txtVchType.TextBox1.Text = "Contra" Then
            VchoucherType = 15
        End If
        If txtVchType.TextBox1.Text = "Credit Note (W/o Qty.)" Then
            VchoucherType = 18
        End If
        If txtVchType.TextBox1.Text = "Debit Note (W/o Qty.)" Then
            VchoucherType = 17
        End If

        If txtVchType.TextBox1.Text = "Gate Pass IN" Then
            VchoucherType = 28
        End If

        If txtVchType.TextBox1.Text = "Gate Pass Out" Then
            VchoucherType = 29
        End If

        If txtVchType.TextBox1.Text = "Indent" Then
            VchoucherType = 31
        End If

        If txtVchType.TextBox1.Text = "Journal" Then
            VchoucherType = 16
        End If
        If txtVchType.TextBox1.Text = "Material Issue to Party" Then
            VchoucherType = 11
        End If
        If txtVchType.TextBox1.Text = "Material Received from Party" Then
            VchoucherType = 4
        End If
        If txtVchType.TextBox1.Text = "Packing List" Then
            VchoucherType = 35
        End If

        If txtVchType.TextBox1.Text = "Payment" Then
            VchoucherType = 19
        End If


        If txtVchType.TextBox1.Text = "Production Voucher" Then
            VchoucherType = 6
        End If

        If txtVchType.TextBox1.Text = "Purchase" Then
            VchoucherType = 2
        End If

        If txtVchType.TextBox1.Text = "Purchase Quotations" Then
            VchoucherType = 27
        End If
        If txtVchType.TextBox1.Text = "Purchase Requisition" Then
            VchoucherType = 32
        End If
        If txtVchType.TextBox1.Text = "Purchase Orders" Then
            VchoucherType = 13
        End If
        If txtVchType.TextBox1.Text = "Purchase Return" Then
            VchoucherType = 10
        End If

        If txtVchType.TextBox1.Text = "Pysical Stock Verification" Then
            VchoucherType = 36
        End If

        If txtVchType.TextBox1.Text = "Quality Check Material In" Then
            VchoucherType = 33
        End If
        If txtVchType.TextBox1.Text = "Quality Check Material Out" Then
            VchoucherType = 34
        End If


        If txtVchType.TextBox1.Text = "Sales" Then
            VchoucherType = 9
        End If

        If txtVchType.TextBox1.Text = "Sales Orders" Then
            VchoucherType = 12
        End If
        If txtVchType.TextBox1.Text = "Sales Return" Then
            VchoucherType = 3
        End If

        If txtVchType.TextBox1.Text = "Sales Quotations" Then
            VchoucherType = 26

        End If

        If txtVchType.TextBox1.Text = "Stock Journal" Then
            VchoucherType = 8
        End If
        If txtVchType.TextBox1.Text = "Stock Transfer" Then
            VchoucherType = 5
        End If


        If txtVchType.TextBox1.Text = "Receipt" Then
            VchoucherType = 14
        End If

        If txtVchType.TextBox1.Text = "Un-Assemble Voucher" Then
            VchoucherType = 7
        End If
        If txtVchType.TextBox1.Text = "Work Order" Then
            VchoucherType = 30
        End If

        ' Deleting before inserting keeps one row per key. For "-All-" the delete matches Vchtype
        ' 0 on that date whatever the series, which mirrors the lookup in ModifyMessage.
        If txtVchType.TextBox1.Text = "-All-" Then
            C_EQ.RunSqlQueryExecute("Delete from DailyMassage where [Date] = #" & _
               DateLiteralText(txtDate.TextBox1.Text) & "# and  Vchtype = 0 ", 1, 0, "")
        Else

            ' For a specific type the key also includes the series code that
            ' C_MS.MasterSeriesName2Code returns for the series name and voucher type.
            C_EQ.RunSqlQueryExecute("Delete from DailyMassage where [Date] = #" & _
            DateLiteralText(txtDate.TextBox1.Text) & "# and  Vchtype =  " & VchoucherType & " and VchSeries = " & _
            C_MS.MasterSeriesName2Code(txtVchSeries.TextBox1.Text, VchoucherType) & "", 1, 0, "")
        End If




        ' The start date comes from the date field normalized by DateLiteralText; the valid-up-to
        ' date comes from lblDate, which holds either the financial-year end or the date plus the
        ' valid days.
        Str = " INSERT INTO DailyMassage ([Date],[ValidUpDate]," & _
      "[Vchtype],[VchSeries],[Msg1],[Msg2],[ValidDays]) VALUES  (" & _
      " #" & SetDateString_2_DateDDMM(DateLiteralText(txtDate.TextBox1.Text), False) & "#,#" & SetDateString_2_DateDDMM(lblDate.Text, False) & "# "
        If txtVchType.TextBox1.Text = "-All-" Then
            ' Single quotes in each message are doubled, so a message such as It's ready is
            ' written as It''s ready inside the SQL string literal. Val turns non-numeric
            ' valid-days text into 0.
            Str = Str & " ," & 0 & " ," & 0 & ",'" & _
            Replace(txtMsg1.TextBox1.Text, "'", "''") & "','" & Replace(txtMsg2.TextBox1.Text, "'", "''") & "'," & Val(txtValidDays.TextBox1.Text) & " "

        Else
            ' The values go in column order: voucher code, series code, Msg1, Msg2, ValidDays.
            Str = Str & " ," & VchoucherType & " ," & _
            C_MS.MasterSeriesName2Code(txtVchSeries.TextBox1.Text, VchoucherType) & ",'" & _
            Replace(txtMsg1.TextBox1.Text, "'", "''") & "','" & Replace(txtMsg2.TextBox1.Text, "'", "''") & "'," & Val(txtValidDays.TextBox1.Text) & " "

        End If
        Str = Str & " )"


        C_EQ.RunSqlQueryExecute(Str, 1, 0, "")

        ' Moves focus back to the date field so the next message can be entered from the start.
        txtDate.Focus()
        cmdSave.Enabled = True
        cmdQuit.Enabled = True

        txtMsg1.TextBox1.Text = ""
        txtMsg2.TextBox1.Text = ""
        ' Valid days are reset to 0, so the next line always returns the valid-up-to label to the
        ' financial-year end.
        txtValidDays.TextBox1.Text = 0

        If Val(txtValidDays.TextBox1.Text) = 0 Then

            lblDate.Text = "31-03-" & Year(CompanyInfoIxdatix.FYBegin) + 1
        End If

    End Sub

    Private Sub txtVchType_Load(sender As System.Object, e As System.EventArgs) Handles txtVchType.Load

    End Sub

    ''' <summary>
    ''' Recomputes the valid-up-to label when the user leaves the valid-days box. Zero or
    ''' non-numeric text gives the financial-year end; otherwise the label becomes the date field
    ''' plus that many days, so 10 gives the date ten days later, formatted dd-MM-yyyy.
    ''' </summary>
    Private Sub txtValidDays_Leave(sender As System.Object, e As System.EventArgs) Handles txtValidDays.Leave
        If Val(txtValidDays.TextBox1.Text) = 0 Then
            lblDate.Text = "31-03-" & Year(CompanyInfoIxdatix.FYBegin) + 1
        Else
            ' DateAdd converts the date-field text with the current culture's date parsing, not
            ' with DateLiteralText, so the text must be a date that culture can read.
            lblDate.Text = Format(DateAdd("d", Val(txtValidDays.TextBox1.Text), txtDate.TextBox1.Text), "dd-MM-yyyy")
        End If

    End Sub

    Private Sub KpTextValidUpto_Load(sender As System.Object, e As System.EventArgs) Handles txtValidDays.Load

    End Sub

    Private Sub txtValidDays_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtValidDays.Text_Change

    End Sub

    Private Sub txtDate_Load(sender As System.Object, e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Reloads the stored message whenever the date field passes its validation, keeping the fields
    ''' in step with the chosen date.
    ''' </summary>
    Private Sub txtDate_Text_Validate(ByVal sender As Object)
        ModifyMessage()
    End Sub



    ''' <summary>
    ''' Dispatch is by the clicked label text, resolved late-bound. F1 and F2 return without action
    ''' here, and Esc closes the form without the confirmation used by the Quit button.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(sender As Object, e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        ' Local code for the F8 branch only; it starts at 0 on each call, like the other copies of
        ' the mapping.
        Dim VchoucherType As Long

        ' sender is typed Object, so .text is resolved at run time; a sender without a text member
        ' would throw here.
        If sender.text = "F1 - Help" Then
            Exit Sub
        End If

        ' Esc closes at once, without the Yes/No prompt that the Quit button shows.
        If sender.text = "Esc. - Quit" Then
            Me.Close()
            Exit Sub
        End If

        If sender.text = "F2 - Save" Then
            Exit Sub
        End If

        ' F8 repeats the cmdDelete_Click steps and then shows a frmMsgOk notice naming the date
        ' and voucher type that were removed.
        If sender.text = "F8 - Delete" Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.save
            frmMsgYesNo.lblTitle.Text = "Delete ?"
            frmMsgYesNo.lblMsg.Text = "Do you want this Daily Message ?"

            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Or YesNoClick = 27 Then
                Exit Sub
            End If
            cmdSave.Enabled = False
            cmdQuit.Enabled = False

            ' Same text-to-code mapping as in Save; the delete below must use identical codes or
            ' it will not match the row Save wrote.
            If txtVchType.TextBox1.Text = "Contra" Then
                VchoucherType = 15
            End If
            If txtVchType.TextBox1.Text = "Credit Note (W/o Qty.)" Then
                VchoucherType = 18
            End If
            If txtVchType.TextBox1.Text = "Debit Note (W/o Qty.)" Then
                VchoucherType = 17
            End If

            If txtVchType.TextBox1.Text = "Gate Pass IN" Then
                VchoucherType = 28
            End If

            If txtVchType.TextBox1.Text = "Gate Pass Out" Then
                VchoucherType = 29
            End If

            If txtVchType.TextBox1.Text = "Indent" Then
                VchoucherType = 31
            End If

            If txtVchType.TextBox1.Text = "Journal" Then
                VchoucherType = 16
            End If
            If txtVchType.TextBox1.Text = "Material Issue to Party" Then
                VchoucherType = 11
            End If
            If txtVchType.TextBox1.Text = "Material Received from Party" Then
                VchoucherType = 4
            End If
            If txtVchType.TextBox1.Text = "Packing List" Then
                VchoucherType = 35
            End If

            If txtVchType.TextBox1.Text = "Payment" Then
                VchoucherType = 19
            End If


            If txtVchType.TextBox1.Text = "Production Voucher" Then
                VchoucherType = 6
            End If

            If txtVchType.TextBox1.Text = "Purchase" Then
                VchoucherType = 2
            End If

            If txtVchType.TextBox1.Text = "Purchase Quotations" Then
                VchoucherType = 27
            End If
            If txtVchType.TextBox1.Text = "Purchase Requisition" Then
                VchoucherType = 32
            End If
            If txtVchType.TextBox1.Text = "Purchase Orders" Then
                VchoucherType = 13
            End If


            If txtVchType.TextBox1.Text = "Purchase Return" Then
                VchoucherType = 10
            End If
            If txtVchType.TextBox1.Text = "Pysical Stock Verification" Then
                VchoucherType = 36
            End If
            If txtVchType.TextBox1.Text = "Quality Check Material In" Then
                VchoucherType = 33
            End If

            If txtVchType.TextBox1.Text = "Quality Check Material Out" Then
                VchoucherType = 34
            End If

            If txtVchType.TextBox1.Text = "Sales" Then
                VchoucherType = 9
            End If

            If txtVchType.TextBox1.Text = "Sales Orders" Then
                VchoucherType = 12
            End If

            If txtVchType.TextBox1.Text = "Sales Return" Then
                VchoucherType = 3
            End If

            If txtVchType.TextBox1.Text = "Sales Quotations" Then
                VchoucherType = 26

            End If
            If txtVchType.TextBox1.Text = "Stock Journal" Then
                VchoucherType = 8
            End If
            If txtVchType.TextBox1.Text = "Stock Transfer" Then
                VchoucherType = 5
            End If


            If txtVchType.TextBox1.Text = "Receipt" Then
                VchoucherType = 14
            End If

            If txtVchType.TextBox1.Text = "Un-Assemble Voucher" Then
                VchoucherType = 7
            End If

            If txtVchType.TextBox1.Text = "Work Order" Then
                VchoucherType = 30
            End If

            ' Uses the same key as the delete in Save: "-All-" removes every Vchtype 0 row for the
            ' date, any other type removes only the row for its series code.
            If txtVchType.TextBox1.Text = "-All-" Then
                C_EQ.RunSqlQueryExecute("Delete from DailyMassage where [Date] = #" & _
                DateLiteralText(txtDate.TextBox1.Text) & "# and  Vchtype = 0 ", 1, 0, "")
            Else
                C_EQ.RunSqlQueryExecute("Delete from DailyMassage where [Date] = #" & _
                DateLiteralText(txtDate.TextBox1.Text) & "# and  Vchtype =  " & VchoucherType & " and VchSeries = " & _
                C_MS.MasterSeriesName2Code(txtVchSeries.TextBox1.Text, VchoucherType) & "", 1, 0, "")
            End If

            txtMsg1.TextBox1.Text = ""
            txtMsg2.TextBox1.Text = ""
            cmdSave.Enabled = True
            cmdQuit.Enabled = True
            ' The delete button is hidden because the key now has no stored message; ModifyMessage
            ' shows it again only after it finds a row.
            cmdDelete.Visible = False

            ' frmMsgOk is also a default instance and is disposed after display, so its labels are
            ' rebuilt on each use.
            frmMsgOk.MsgImg.Image = My.Resources.save
            frmMsgOk.lblTitle.Text = "Done"
            frmMsgOk.lblMsg.Text = "Daily Message Date : " & txtDate.TextBox1.Text & " for Vch. Type " & txtVchType.TextBox1.Text & "  deleted successfully."

            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

        End If
    End Sub

    ''' <summary>
    ''' Resets the fields and loads the stored message for the current date, voucher type and
    ''' series. It runs from the voucher-type, series and date events, so its result always reflects
    ''' the latest key the user selected.
    ''' </summary>
    Private Sub ModifyMessage()
        Dim VchoucherType As Long
        Dim RsTemp As ADODB.Recordset
        Dim SqlStr As String

        ' Delete controls are hidden first and shown again only inside the loop, so they appear
        ' only when at least one row matches.
        cmdDelete.Visible = False
        KpBackScreen1.lbl_Short4.Visible = False
        txtMsg1.TextBox1.Text = ""
        txtMsg2.TextBox1.Text = ""
        ' Clearing the fields before the query means an empty result leaves a blank message with 0
        ' valid days and the financial-year end as valid-up-to date.
        txtValidDays.TextBox1.Text = 0
        If Val(txtValidDays.TextBox1.Text) = 0 Then
            lblDate.Text = "31-03-" & Year(CompanyInfoIxdatix.FYBegin) + 1
        End If

        ' Same text-to-code mapping as in Save and Delete; any change to one copy must be made in
        ' all four.
        If txtVchType.TextBox1.Text = "Contra" Then
            VchoucherType = 15
        End If
        If txtVchType.TextBox1.Text = "Credit Note (W/o Qty.)" Then
            VchoucherType = 18
        End If
        If txtVchType.TextBox1.Text = "Debit Note (W/o Qty.)" Then
            VchoucherType = 17
        End If

        If txtVchType.TextBox1.Text = "Gate Pass IN" Then
            VchoucherType = 28
        End If

        If txtVchType.TextBox1.Text = "Gate Pass Out" Then
            VchoucherType = 29
        End If

        If txtVchType.TextBox1.Text = "Indent" Then
            VchoucherType = 31
        End If

        If txtVchType.TextBox1.Text = "Journal" Then
            VchoucherType = 16
        End If
        If txtVchType.TextBox1.Text = "Material Issue to Party" Then
            VchoucherType = 11
        End If
        If txtVchType.TextBox1.Text = "Material Received from Party" Then
            VchoucherType = 4
        End If
        If txtVchType.TextBox1.Text = "Packing List" Then
            VchoucherType = 35
        End If

        If txtVchType.TextBox1.Text = "Payment" Then
            VchoucherType = 19
        End If


        If txtVchType.TextBox1.Text = "Production Voucher" Then
            VchoucherType = 6
        End If

        If txtVchType.TextBox1.Text = "Purchase" Then
            VchoucherType = 2
        End If

        If txtVchType.TextBox1.Text = "Purchase Quotations" Then
            VchoucherType = 27
        End If
        If txtVchType.TextBox1.Text = "Purchase Requisition" Then
            VchoucherType = 32
        End If
        If txtVchType.TextBox1.Text = "Purchase Orders" Then
            VchoucherType = 13
        End If


        If txtVchType.TextBox1.Text = "Purchase Return" Then
            VchoucherType = 10
        End If
        If txtVchType.TextBox1.Text = "Pysical Stock Verification" Then
            VchoucherType = 36
        End If
        If txtVchType.TextBox1.Text = "Quality Check Material In" Then
            VchoucherType = 33
        End If

        If txtVchType.TextBox1.Text = "Quality Check Material Out" Then
            VchoucherType = 34
        End If

        If txtVchType.TextBox1.Text = "Sales" Then
            VchoucherType = 9
        End If

        If txtVchType.TextBox1.Text = "Sales Orders" Then
            VchoucherType = 12
        End If

        If txtVchType.TextBox1.Text = "Sales Return" Then
            VchoucherType = 3
        End If

        If txtVchType.TextBox1.Text = "Sales Quotations" Then
            VchoucherType = 26

        End If
        If txtVchType.TextBox1.Text = "Stock Journal" Then
            VchoucherType = 8
        End If
        If txtVchType.TextBox1.Text = "Stock Transfer" Then
            VchoucherType = 5
        End If


        If txtVchType.TextBox1.Text = "Receipt" Then
            VchoucherType = 14
        End If

        If txtVchType.TextBox1.Text = "Un-Assemble Voucher" Then
            VchoucherType = 7
        End If
        If txtVchType.TextBox1.Text = "Work Order" Then
            VchoucherType = 30
        End If


        ' The "-All-" lookup filters only on date and Vchtype 0, with no series condition,
        ' matching how Save and Delete treat that case.
        If txtVchType.TextBox1.Text = "-All-" Then
            SqlStr = "SELECT * FROM DailyMassage where [Date] = #" & _
                DateLiteralText(txtDate.TextBox1.Text) & "# and  Vchtype = 0 "
        Else
            ' The series name is turned into a code with the voucher type, so the same name can
            ' give different codes for different voucher types.
            SqlStr = "SELECT * FROM DailyMassage where [Date] = #" & _
                   DateLiteralText(txtDate.TextBox1.Text) & "# and  Vchtype =  " & VchoucherType & " and VchSeries = " & _
                   C_MS.MasterSeriesName2Code(txtVchSeries.TextBox1.Text, VchoucherType) & ""
        End If



        RsTemp = New ADODB.Recordset
        ' The recordset returned by C_EQ.RunSqlQueryReturn replaces the one created on the line
        ' above.
        RsTemp = C_EQ.RunSqlQueryReturn(SqlStr, 1)

        ' Every matching row overwrites the fields in turn, so if several rows share the key, the
        ' values shown are those of the last row read.
        While RsTemp.EOF = False
            KpBackScreen1.lbl_Short4.Visible = True
            cmdDelete.Visible = True
            ' A stored Vchtype of 0 marks an all-types message, and the type field is switched to
            ' "-All-" to show that.
            If RsTemp.Fields("Vchtype").Value = 0 Then
                txtVchType.TextBox1.Text = "-All-"
            Else
                If (txtVchType.TextBox1.Text = "Contra") Then RsTemp.Fields("Vchtype").Value = 15
                If (txtVchType.TextBox1.Text = "Credit Note (W/o Qty.)") Then RsTemp.Fields("Vchtype").Value = 18
                If (txtVchType.TextBox1.Text = "Debit Note (W/o Qty.)") Then RsTemp.Fields("Vchtype").Value = 17
                If (txtVchType.TextBox1.Text = "Gate Pass IN") Then RsTemp.Fields("Vchtype").Value = 28
                If (txtVchType.TextBox1.Text = "Gate Pass Out") Then RsTemp.Fields("Vchtype").Value = 29
                If (txtVchType.TextBox1.Text = "Indent") Then RsTemp.Fields("Vchtype").Value = 31
                If (txtVchType.TextBox1.Text = "Journal") Then RsTemp.Fields("Vchtype").Value = 16
                If (txtVchType.TextBox1.Text = "Material Issue to Party") Then RsTemp.Fields("Vchtype").Value = 11
                If (txtVchType.TextBox1.Text = "Material Received from Party") Then RsTemp.Fields("Vchtype").Value = 4
                If (txtVchType.TextBox1.Text = "Packing List") Then RsTemp.Fields("Vchtype").Value = 35
                If (txtVchType.TextBox1.Text = "Payment") Then RsTemp.Fields("Vchtype").Value = 19
                If (txtVchType.TextBox1.Text = "Production Voucher") Then RsTemp.Fields("Vchtype").Value = 6
                If (txtVchType.TextBox1.Text = "Purchase") Then RsTemp.Fields("Vchtype").Value = 2
                If (txtVchType.TextBox1.Text = "Purchase Quotations") Then RsTemp.Fields("Vchtype").Value = 27
                If (txtVchType.TextBox1.Text = "Purchase Requisition") Then RsTemp.Fields("Vchtype").Value = 32
                If (txtVchType.TextBox1.Text = "Purchase Orders") Then RsTemp.Fields("Vchtype").Value = 13
                If (txtVchType.TextBox1.Text = "Purchase Return") Then RsTemp.Fields("Vchtype").Value = 10
                If (txtVchType.TextBox1.Text = "Pysical Stock Verification") Then RsTemp.Fields("Vchtype").Value = 36
                If (txtVchType.TextBox1.Text = "Quality Check Material In") Then RsTemp.Fields("Vchtype").Value = 33
                If (txtVchType.TextBox1.Text = "Quality Check Material Out") Then RsTemp.Fields("Vchtype").Value = 34
                If (txtVchType.TextBox1.Text = "Sales") Then RsTemp.Fields("Vchtype").Value = 9
                If (txtVchType.TextBox1.Text = "Sales Orders") Then RsTemp.Fields("Vchtype").Value = 12
                If (txtVchType.TextBox1.Text = "Sales Return") Then RsTemp.Fields("Vchtype").Value = 3
                If (txtVchType.TextBox1.Text = "Sales Quotations") Then RsTemp.Fields("Vchtype").Value = 26
                If (txtVchType.TextBox1.Text = "Stock Journal") Then RsTemp.Fields("Vchtype").Value = 8
                If (txtVchType.TextBox1.Text = "Stock Transfer") Then RsTemp.Fields("Vchtype").Value = 5
                If (txtVchType.TextBox1.Text = "Receipt") Then RsTemp.Fields("Vchtype").Value = 14
                If (txtVchType.TextBox1.Text = "Un-Assemble Voucher") Then RsTemp.Fields("Vchtype").Value = 7
                If (txtVchType.TextBox1.Text = "Work Order") Then RsTemp.Fields("Vchtype").Value = 30
            End If
            ' A series code above 0 is shown by its name from C_MS.MasterCode2Name; 0 or a
            ' negative code shows "--All Series--".
            If RsTemp.Fields("VchSeries").Value > 0 Then
                txtVchSeries.TextBox1.Text = C_MS.MasterCode2Name(RsTemp.Fields("VchSeries").Value)
            Else
                txtVchSeries.TextBox1.Text = "--All Series--"
            End If
            ' Both messages and the valid-days count are copied straight from the row into the
            ' text boxes.
            txtMsg1.TextBox1.Text = RsTemp.Fields("Msg1").Value
            txtMsg2.TextBox1.Text = RsTemp.Fields("Msg2").Value
            txtValidDays.TextBox1.Text = RsTemp.Fields("ValidDays").Value
            RsTemp.MoveNext()
        End While
    End Sub

    Private Sub txtVchSeries_Load(sender As System.Object, e As System.EventArgs) Handles txtVchSeries.Load

    End Sub

    ''' <summary>
    ''' Choosing another series changes the key, so the stored message for it is reloaded.
    ''' </summary>
    Private Sub txtVchSeries_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtVchSeries.Text_Change
        ModifyMessage()
    End Sub

    Private Sub Label1_Click(sender As System.Object, e As System.EventArgs) Handles Label1.Click

    End Sub

    ''' <summary>
    ''' While the mouse moves over Label1, its text shows the name of the control that currently has
    ''' focus.
    ''' </summary>
    Private Sub Label1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseMove
        Label1.Text = Me.ActiveControl.Name
    End Sub

    ''' <summary>
    ''' Deletes the stored message for the current key after confirmation. It does the same work as
    ''' the F8 shortcut but shows no completion notice.
    ''' </summary>
    Private Sub cmdDelete_Click(sender As Object, e As System.EventArgs) Handles cmdDelete.Click
        Dim VchoucherType As Long

        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Delete ?"
        frmMsgYesNo.lblMsg.Text = "Do you want this Daily Message ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Or YesNoClick = 27 Then
            Exit Sub
        End If
        ' Save and Quit are disabled while the delete runs and are enabled again after it.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False

        If txtVchType.TextBox1.Text = "Contra" Then
            VchoucherType = 15
        End If
        If txtVchType.TextBox1.Text = "Credit Note (W/o Qty.)" Then
            VchoucherType = 18
        End If
        If txtVchType.TextBox1.Text = "Debit Note (W/o Qty.)" Then
            VchoucherType = 17
        End If

        If txtVchType.TextBox1.Text = "Gate Pass IN" Then
            VchoucherType = 28
        End If

        If txtVchType.TextBox1.Text = "Gate Pass Out" Then
            VchoucherType = 29
        End If

        If txtVchType.TextBox1.Text = "Indent" Then
            VchoucherType = 31
        End If

        If txtVchType.TextBox1.Text = "Journal" Then
            VchoucherType = 16
        End If
        If txtVchType.TextBox1.Text = "Material Issue to Party" Then
            VchoucherType = 11
        End If
        If txtVchType.TextBox1.Text = "Material Received from Party" Then
            VchoucherType = 4
        End If
        If txtVchType.TextBox1.Text = "Packing List" Then
            VchoucherType = 35
        End If

        If txtVchType.TextBox1.Text = "Payment" Then
            VchoucherType = 19
        End If


        If txtVchType.TextBox1.Text = "Production Voucher" Then
            VchoucherType = 6
        End If

        If txtVchType.TextBox1.Text = "Purchase" Then
            VchoucherType = 2
        End If

        If txtVchType.TextBox1.Text = "Purchase Quotations" Then
            VchoucherType = 27
        End If
        If txtVchType.TextBox1.Text = "Purchase Requisition" Then
            VchoucherType = 32
        End If
        If txtVchType.TextBox1.Text = "Purchase Orders" Then
            VchoucherType = 13
        End If


        If txtVchType.TextBox1.Text = "Purchase Return" Then
            VchoucherType = 10
        End If
        If txtVchType.TextBox1.Text = "Pysical Stock Verification" Then
            VchoucherType = 36
        End If
        If txtVchType.TextBox1.Text = "Quality Check Material In" Then
            VchoucherType = 33
        End If

        If txtVchType.TextBox1.Text = "Quality Check Material Out" Then
            VchoucherType = 34
        End If

        If txtVchType.TextBox1.Text = "Sales" Then
            VchoucherType = 9
        End If

        If txtVchType.TextBox1.Text = "Sales Orders" Then
            VchoucherType = 12
        End If

        If txtVchType.TextBox1.Text = "Sales Return" Then
            VchoucherType = 3
        End If

        If txtVchType.TextBox1.Text = "Sales Quotations" Then
            VchoucherType = 26

        End If
        If txtVchType.TextBox1.Text = "Stock Journal" Then
            VchoucherType = 8
        End If
        If txtVchType.TextBox1.Text = "Stock Transfer" Then
            VchoucherType = 5
        End If


        If txtVchType.TextBox1.Text = "Receipt" Then
            VchoucherType = 14
        End If

        If txtVchType.TextBox1.Text = "Un-Assemble Voucher" Then
            VchoucherType = 7
        End If

        If txtVchType.TextBox1.Text = "Work Order" Then
            VchoucherType = 30
        End If

        ' The key is built the same way as in Save so that it removes exactly the row Save would
        ' replace.
        If txtVchType.TextBox1.Text = "-All-" Then
            C_EQ.RunSqlQueryExecute("Delete from DailyMassage where [Date] = #" & _
            DateLiteralText(txtDate.TextBox1.Text) & "# and  Vchtype = 0 ", 1, 0, "")
        Else
            C_EQ.RunSqlQueryExecute("Delete from DailyMassage where [Date] = #" & _
            DateLiteralText(txtDate.TextBox1.Text) & "# and  Vchtype =  " & VchoucherType & " and VchSeries = " & _
            C_MS.MasterSeriesName2Code(txtVchSeries.TextBox1.Text, VchoucherType) & "", 1, 0, "")
        End If

        txtMsg1.TextBox1.Text = ""
        txtMsg2.TextBox1.Text = ""
        cmdSave.Enabled = True
        cmdQuit.Enabled = True
        ' The delete button is hidden until ModifyMessage finds another stored row.
        cmdDelete.Visible = False


    End Sub

    ''' <summary>
    ''' Normalizes a date text to dd-MM-yyyy for the SQL date literals. An exact dd-MM-yyyy parse
    ''' with the invariant culture is tried first; if it fails, a culture-dependent general parse is
    ''' tried.
    ''' </summary>
    Private Function DateLiteralText(ByVal value As String) As String
        Dim d As Date
        ' OrElse short-circuits, so the general parse runs only when the exact format fails. A
        ' text already in dd-MM-yyyy comes back unchanged, while a text in another form the
        ' current culture can read is rewritten into dd-MM-yyyy.
        If Date.TryParseExact(value, "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, d) OrElse Date.TryParse(value, d) Then
            Return Format(d, "dd-MM-yyyy")
        End If
        ' When neither parse succeeds the result is an empty string, and callers place it between
        ' the # delimiters as it is.
        Return ""
    End Function
End Class
