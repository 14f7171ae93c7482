' Lets the user tick pending voucher rows in MastList and turns the ticked rows into
' comma-separated code lists and a SQL condition, which stay in the form's text boxes when it
' closes. Key handling covers the whole form: Escape closes it, F2 runs the same selection as
' Button1, F4 builds the filter pickers from MastList's column headers, and Alt+A ticks or clears
' every row using the shared checkitems flag. Button1 reads each ticked row's semicolon-separated
' Tag and appends its fields to the lists. It then checks the one-item rule, the 999 limit and the
' single stptcode rule in gstsummary, and closes only if all three pass.
Partial Public Class frmFetchPendingOrderVch
    Inherits System.Windows.Forms.Form

    Private Sub frmFetchPendingOrderVch_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape enables the pre-filter boxes and Button4, as Button1 also does, then closes
        ' without building any selection.
        If e.KeyCode = Keys.Escape Then
            txtPreFilter1.Enabled = True
            txtPreFilter2.Enabled = True
            txtPreFilter3.Enabled = True
            Button4.Enabled = True
            txtPreFilter1.Focus()
            Me.Close()
        End If

        If e.KeyCode = Keys.F2 Then
            ' The KeyEventArgs is passed as the click's EventArgs, which works because
            ' KeyEventArgs derives from EventArgs.
            Button1_Click(sender, e)
        End If

        If e.KeyCode = Keys.F4 Then
            lblf4fltr.Text = "Filters : "
            lbfltr.Visible = True
            listcol.Visible = True
            filterslst.Visible = True
            fltrvalue.Visible = True
            btnFltr.Visible = True
            btnfltrclr.Visible = True
            AndOrEnd.Visible = True
            ' All three column pickers get the same header texts, so each filter slot can target
            ' any column, but only the first slot's controls are made visible here.
            listcol.ListBox1.Items.Clear()
            listcol2.ListBox1.Items.Clear()
            listcol3.ListBox1.Items.Clear()
            For Each clm As ColumnHeader In MastList.Columns
                listcol.ListBox1.Items.Add(clm.Text)
                listcol2.ListBox1.Items.Add(clm.Text)
                listcol3.ListBox1.Items.Add(clm.Text)
            Next
            listcol.Focus()
            filterslst.ListBox1.Items.Clear()
            filterslst2.ListBox1.Items.Clear()
            filterslst3.ListBox1.Items.Clear()
            filterslst.ListBox1.Items.Add("Containing")
            filterslst.ListBox1.Items.Add("Having")
            filterslst.ListBox1.Items.Add("Not Having")
            filterslst.ListBox1.Items.Add("Starting")
            filterslst2.ListBox1.Items.Add("Containing")
            filterslst2.ListBox1.Items.Add("Having")
            filterslst2.ListBox1.Items.Add("Not Having")
            filterslst2.ListBox1.Items.Add("Starting")
            filterslst3.ListBox1.Items.Add("Containing")
            filterslst3.ListBox1.Items.Add("Having")
            filterslst3.ListBox1.Items.Add("Not Having")
            filterslst3.ListBox1.Items.Add("Starting")
            AndOrEnd.ListBox1.Items.Clear()
            AndOrEnd3.ListBox1.Items.Clear()
            AndOrEnd.ListBox1.Items.Add("End")
            AndOrEnd.ListBox1.Items.Add("And")
            AndOrEnd.ListBox1.Items.Add("Or")
            AndOrEnd.ListBox1.Text = "End"
            AndOrEnd3.ListBox1.Items.Add("End")
            AndOrEnd3.ListBox1.Items.Add("And")
            AndOrEnd3.ListBox1.Items.Add("Or")
            AndOrEnd3.ListBox1.Text = "End"
        End If

        ' Alt+A toggles: the first press ticks every row and sets checkitems, the next clears them
        ' all. The flag tracks only Alt+A presses, not rows ticked by hand.
        If checkitems = False Then
            If e.Alt = True And e.KeyCode = Keys.A Then
                If checkitems = False Then
                    For i = 0 To MastList.Items.Count - 1 Step 1
                        MastList.Items(i).Checked = True
                    Next
                End If
                checkitems = True
            End If
        Else
            If e.Alt = True And e.KeyCode = Keys.A Then
                If checkitems = True Then
                    For i = 0 To MastList.Items.Count - 1 Step 1
                        MastList.Items(i).Checked = False
                    Next
                End If
                checkitems = False
            End If
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim rs As New ADODB.Recordset
        Dim R_Sch As String
        Dim Item_Tcount As Double
        Dim Item_Name As String
        Dim tmpvch() As String
        txtPreFilter1.Enabled = True
        txtPreFilter2.Enabled = True
        txtPreFilter3.Enabled = True
        Button4.Enabled = True
        'For reference type
        txtVchcode.Text = "-11"
        txtRefCode.Text = "-11"
        txtParaSrno.Text = "-1111"
        Item_Tcount = 0
        Item_Name = ""
        txtItemSrno.Text = "and ( (vchcode = -11 and srno = -11) "
        For i = 0 To MastList.Items.Count - 1 Step 1
            If MastList.Items(i).Checked = True Then
                ' The Tag fields used are: 0 the vchcode, 1 the reference code, 2 the srno and 3
                ' the para srno. Field 4 is read only for type 42 with rectype 3, so every row
                ' needs at least four fields.
                tmpvch = Split(MastList.Items(i).Tag, ";")
                ' The first non-blank value fixes the item, and any later ticked row with a
                ' different value aborts. A blank first value does not fix it, so the next row's
                ' value is used instead.
                If tempvchtype = 42 And temprectype = 3 Then
                    If Len(Trim(Item_Name)) = 0 Then
                        Item_Name = tmpvch(4)
                    End If
                    If Item_Name <> tmpvch(4) Then
                        frmMsgOk.MsgImg.Image = My.Resources.Question
                        frmMsgOk.lblTitle.Text = "Warning"
                        frmMsgOk.lblMsg.Text = "You Can Select One Item at One Time."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        Exit Sub
                    End If
                End If

                If temprectype = 12 And tempvchtype = 42 Then
                    If Len(Trim(Item_Name)) = 0 Then
                        Item_Name = tmpvch(3)
                    End If
                    If Item_Name <> tmpvch(3) Then
                        frmMsgOk.MsgImg.Image = My.Resources.Question
                        frmMsgOk.lblTitle.Text = "Warning"
                        frmMsgOk.lblMsg.Text = "You Can Select One Item at One Time."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        Exit Sub
                    End If
                End If

                txtVchcode.Text = txtVchcode.Text & "," & tmpvch(0)
                txtRefCode.Text = txtRefCode.Text & "," & tmpvch(1)
                txtParaSrno.Text = txtParaSrno.Text & "," & tmpvch(3)
                ' For a Tag of 501;7;2;3 this adds ",501" to txtVchcode and " or (vchcode = 501
                ' and srno = 2 )" to the condition.
                txtItemSrno.Text = txtItemSrno.Text & " or (vchcode = " & tmpvch(0) & " and srno = " & tmpvch(2) & " )"
                Item_Tcount = Item_Tcount + 1
            End If
        Next
        txtItemSrno.Text = txtItemSrno.Text & " )"
        ' YesNoClick is set before the checks below, so it stays 1 even when a check aborts.
        CompInfo.YesNoClick = 1
        ' Exactly 999 rows pass and 1000 rows fail. The lists are already built by this point, but
        ' the form stays open.
        If Item_Tcount > 999 Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "Limit Exceed. You Can Selected Only 999 References at One Time."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If

        tmpMCName = txtMatCentre.TextBox1.Text

        ' Grouping by stptcode gives one row per distinct type among the chosen vouchers. Two or
        ' more rows block the selection, while zero rows let it through.
        R_Sch = "select stptcode from gstsummary as g where g.vchcode in(" & txtVchcode.Text & ") group by stptcode"
        rs = C_EQ.RunSqlQueryReturn(R_Sch, 1)
        If rs.RecordCount > 0 Then
            If rs.RecordCount > 1 Then
                frmMsgOk.MsgImg.Image = My.Resources.Question
                frmMsgOk.lblTitle.Text = "Warning"
                frmMsgOk.lblMsg.Text = "Can't proceed, Selected references contains different Sale/Purc. types."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            End If
        End If
        ' The form closes only after every check passes, leaving the lists in the text boxes.
        Me.Close()
    End Sub

End Class
