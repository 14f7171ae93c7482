''' <summary>
''' Shows a filter screen and opens a master list report based on NewMasterType1 (2, 6 or 11). The
''' caller must set NewMasterType1 before the form loads, because Load uses it to fill the report
''' type list and set the title. The user picks a report type and, for Standard, ALL or GROUP with
''' an optional group name. Button1 or F2 copies these values into one of three report forms, shows
''' it modally, then disposes it. The Text_Change handlers on both pickers show or hide the
''' dependent fields, and Escape closes the form.
''' </summary>
Public Class frmListFilter
    ''' <summary>
    ''' Load and Button1_Click only act on 2, 6 and 11, so the default 0 adds no report types and
    ''' sets no title.
    ''' </summary>
    Public NewMasterType1 As Integer = 0
    Private Sub frmListFilter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            ' F2 reuses the OK handler and passes the KeyEventArgs as its EventArgs.
            Button1_Click(sender, e)
        End If
    End Sub
    Private Sub frmListFilter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        KpBackScreen1.frm = Me
        ' Fills the screen width and leaves 112 pixels of height, with the top edge 22 pixels
        ' down.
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

        KpListDefault1.ListBox1.Items.Add("ALL")
        KpListDefault1.ListBox1.Items.Add("GROUP")
        ' Types 2 and 6 offer all three report types, while 11 offers only Standard, so the
        ' Hierarchical and Configurable paths never run for 11.
        If NewMasterType1 = 2 Then
            KpReportType.ListBox1.Items.Add("Standard")
            KpReportType.ListBox1.Items.Add("Hierarchical")
            KpReportType.ListBox1.Items.Add("Configurable")
            KpReportType.TextBox1.Text = "Standard"
            KpBackScreen1.lblTitle.Text = "List of Accounts"
        Else
            If NewMasterType1 = 6 Then
                KpReportType.ListBox1.Items.Add("Standard")
                KpReportType.ListBox1.Items.Add("Hierarchical")
                KpReportType.ListBox1.Items.Add("Configurable")
                KpReportType.TextBox1.Text = "Standard"
                KpBackScreen1.lblTitle.Text = "List of Item"
            Else
                If NewMasterType1 = 11 Then
                    KpReportType.ListBox1.Items.Add("Standard")
                    KpReportType.TextBox1.Text = "Standard"
                    KpBackScreen1.lblTitle.Text = "List of MC"
                End If
            End If
        End If
        ' The first entry is "Standard" for every type that adds items.
        KpReportType.ListBox1.SelectedIndex = 0
        KpBackScreen1.lbl_Short1.Text = "Alt F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2 - OK"
        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Dispatch reads the picker's text box rather than the list selection, so only these exact
        ' strings match.
        If KpReportType.TextBox1.Text = "Standard" Then
            ' These titles can differ from the ones Load sets, for example "List of Items" here
            ' versus "List of Item" on this form.
            If NewMasterType1 = 2 Then
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Accounts"
            End If
            If NewMasterType1 = 6 Then
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Items"
            End If
            If NewMasterType1 = 11 Then
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Material Centres"
            End If
            ' A blank or whitespace-only choice is treated as ALL before it is passed on as
            ' filter1.
            If Len(Trim(KpListDefault1.TextBox1.Text)) = 0 Then
                KpListDefault1.TextBox1.Text = "ALL"
            End If
            frmMasterList.filter1 = KpListDefault1.TextBox1.Text
            frmMasterList.filter2 = txtGrpName.TextBox1.Text
            frmMasterList.NewMasterType = NewMasterType1
            ' Closing the modal dialog returns control here, and Dispose makes the next use of the
            ' default instance build a fresh form with no leftover filters.
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()
        Else
            If KpReportType.TextBox1.Text = "Hierarchical" Then
                If NewMasterType1 = 2 Then
                    ' The hierarchy report uses its own codes: accounts (2) become 1 and items (6)
                    ' become 5.
                    frmMasterHerirchacyReport.NewMasterType = 1
                    frmMasterHerirchacyReport.ShowDialog(Me)
                    frmMasterHerirchacyReport.Dispose()
                End If
                If NewMasterType1 = 6 Then
                    frmMasterHerirchacyReport.NewMasterType = 5
                    frmMasterHerirchacyReport.ShowDialog(Me)
                    frmMasterHerirchacyReport.Dispose()
                End If
            Else
                If KpReportType.TextBox1.Text = "Configurable" Then
                    If NewMasterType1 = 2 Then
                        ' The configurable list takes the same type number this form received.
                        frmAccItemList.Mastertype = 2
                        frmAccItemList.ShowDialog(Me)
                        frmAccItemList.Dispose()
                    End If
                    If NewMasterType1 = 6 Then
                        frmAccItemList.Mastertype = 6
                        frmAccItemList.ShowDialog(Me)
                        frmAccItemList.Dispose()
                    End If
                End If
            End If
        End If
        ' Pending window messages are processed so the dialog's closing finishes before focus
        ' returns to the report type picker.
        Application.DoEvents()
        KpReportType.Focus()
    End Sub

    Private Sub KpListDefault1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpListDefault1.Leave
    End Sub

    Private Sub KpListDefault1_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpListDefault1.Text_Change
        ' Any text other than exactly "ALL" or "GROUP" leaves the group field's visibility
        ' unchanged.
        If KpListDefault1.TextBox1.Text = "ALL" Then
            txtGrpName.Visible = False
            Label5.Enabled = False
        ElseIf KpListDefault1.TextBox1.Text = "GROUP" Then
            txtGrpName.Visible = True
            Label5.Enabled = True
            If NewMasterType1 = 2 Then
                ' The group picker loads account, item or material centre groups to match the
                ' master type.
                txtGrpName.ListLoadType = ListLoadType.AccountGrp
            End If
            If NewMasterType1 = 6 Then
                txtGrpName.ListLoadType = ListLoadType.ItemGrp
            End If
            If NewMasterType1 = 11 Then
                txtGrpName.ListLoadType = ListLoadType.MCGrp
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same 2→1 and 6→5 mapping as the Hierarchical branch of Button1_Click.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If NewMasterType1 = 2 Then
            frmMasterHerirchacyReport.NewMasterType = 1
            frmMasterHerirchacyReport.ShowDialog(Me)
            frmMasterHerirchacyReport.Dispose()
        End If
        If NewMasterType1 = 6 Then
            frmMasterHerirchacyReport.NewMasterType = 5
            frmMasterHerirchacyReport.ShowDialog(Me)
            frmMasterHerirchacyReport.Dispose()
        End If
    End Sub

    Private Sub KpReportType_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpReportType.Leave
    End Sub

    Private Sub KpReportType_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpReportType.Text_Change
        ' Standard shows the ALL/GROUP picker again but does not change the group name field,
        ' whose visibility is left to KpListDefault1_Text_Change.
        If KpReportType.TextBox1.Text = "Standard" Then
            KpReportType.TextBox1.Text = "Standard"
            Label1.Enabled = True
            KpListDefault1.Visible = True
        ElseIf KpReportType.TextBox1.Text = "Hierarchical" Then
            ' Hierarchical and Configurable reports take no ALL/GROUP filter, so that picker and
            ' the group name are hidden.
            KpReportType.TextBox1.Text = "Hierarchical"
            Label1.Enabled = False
            KpListDefault1.Visible = False
            Label5.Enabled = False
            txtGrpName.Visible = False
        ElseIf KpReportType.TextBox1.Text = "Configurable" Then
            KpReportType.TextBox1.Text = "Configurable"
            Label1.Enabled = False
            KpListDefault1.Visible = False
            Label5.Enabled = False
            txtGrpName.Visible = False
        End If
    End Sub


End Class
