' Handles keyboard and button events on the voucher-series configuration form. Discount and markup
' structure fields open a shared structure dialog to add or modify a master, then show the
' returned name. Yes/No fields switch on side buttons that open the account-creation and
' notional-field dialogs for the series in ModMasterCode. The renumbering button saves the
' numbering settings and, after the user confirms, rewrites the voucher numbers of the selected
' series in date order. Two grids take typed keys and open overlay editors placed over the current
' cell, whose Enter key writes the value back into the row.
Imports GALRAZO
Imports ADODB.DataTypeEnum
Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' F3 or Alt+C adds a discount structure and Alt+M or Ctrl+M modifies the one shown; each path
    ''' does nothing unless the user's rights allow it. The dialog is a default form instance, so
    ''' disposing it after ShowDialog makes the next use start from a new instance.
    ''' </summary>
    Private Sub txtSpcItmDis_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSpcItmDis.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.DiscountStructure_Add = False Then Exit Sub
            frmDisMarkupStructure.Master_F3New = True
            ' Cleared before the dialog so that an empty value afterwards means no new structure
            ' was returned and the field is left as it was.
            Master_F3 = ""
            frmDisMarkupStructure.MarkupDiscountType = "Discount"
            frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Add Discount Structrue Master"
            frmDisMarkupStructure.lblNoOf.Text = "No.Of Discount"
            frmDisMarkupStructure.ShowDialog(Me)
            frmDisMarkupStructure.Dispose()

            If Master_F3 = "" Then Exit Sub
            ' The list is reduced to the single returned name and selected, so the visible text
            ' and the list selection agree.
            txtSpcItmDis.ListBox1.Items.Clear()
            txtSpcItmDis.ListBox1.Items.Add(Master_F3)
            txtSpcItmDis.ListBox1.SelectedIndex = 0
            txtSpcItmDis.TextBox1.Text = Master_F3
            ' Reset after use so a later Alt+M or F3 cannot pick up this name again.
            Master_F3 = ""

        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.DiscountStructure_Modify = False Then Exit Sub

            frmDisMarkupStructure.MarkupDiscountType = "Discount"
            frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Modify Discount Structrue Master"
            frmDisMarkupStructure.lblNoOf.Text = "No.Of Discount"
            ' The shown name is turned into a master code for the dialog to load; the discount
            ' path passes 30 where the markup path passes 31.
            frmDisMarkupStructure.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtSpcItmDis.TextBox1.Text, 30, 0)
            frmDisMarkupStructure.ShowDialog(Me)
            frmDisMarkupStructure.Dispose()

            If Master_AltM = "" Then Exit Sub
            txtSpcItmDis.ListBox1.Items.Clear()
            txtSpcItmDis.ListBox1.Items.Add(Master_AltM)
            txtSpcItmDis.ListBox1.SelectedIndex = 0
            txtSpcItmDis.TextBox1.Text = Master_AltM
            Master_AltM = ""

        End If
    End Sub

    ''' <summary>
    ''' Same flow as the discount handler, but with the markup rights, the "Markup" type and 31 as
    ''' the lookup argument.
    ''' </summary>
    Private Sub txtSpcItmMarkup_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSpcItmMarkup.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MarkupStructure_Add = False Then Exit Sub
            frmDisMarkupStructure.Master_F3New = True
            Master_F3 = ""
            frmDisMarkupStructure.MarkupDiscountType = "Markup"
            frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Add Markup Structrue Master"
            frmDisMarkupStructure.lblNoOf.Text = "No.Of Markup"
            frmDisMarkupStructure.ShowDialog(Me)
            frmDisMarkupStructure.Dispose()

            If Master_F3 = "" Then Exit Sub
            txtSpcItmMarkup.ListBox1.Items.Clear()
            txtSpcItmMarkup.ListBox1.Items.Add(Master_F3)
            txtSpcItmMarkup.ListBox1.SelectedIndex = 0
            txtSpcItmMarkup.TextBox1.Text = Master_F3
            Master_F3 = ""
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MarkupStructure_Modify = False Then Exit Sub
            frmDisMarkupStructure.MarkupDiscountType = "Markup"
            frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Modify Markup Structrue Master"
            frmDisMarkupStructure.lblNoOf.Text = "No.Of Markup"
            frmDisMarkupStructure.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtSpcItmMarkup.TextBox1.Text, 31, 0)
            frmDisMarkupStructure.ShowDialog(Me)
            frmDisMarkupStructure.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtSpcItmMarkup.ListBox1.Items.Clear()
            txtSpcItmMarkup.ListBox1.Items.Add(Master_AltM)
            txtSpcItmMarkup.ListBox1.SelectedIndex = 0
            txtSpcItmMarkup.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub


    ''' <summary>
    ''' Enter on "Y" shows the button and opens the account-creation dialog at once through the
    ''' click handler; any other value hides the button. Only an exact uppercase "Y" counts.
    ''' </summary>
    Private Sub txtEnableAccCreation_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableAccCreation.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEnableAccCreation.TextBox1.Text = "Y" Then
                cmdAccCreation.Visible = True
                cmdAccCreation_Click(sender, e)
            Else
                cmdAccCreation.Visible = False

            End If
        End If
    End Sub
    ''' <summary>
    ''' Passes the series code and the separate-billing choice to the account-creation dialog. Focus
    ''' moves to txtPrintSalesInv both before and after the dialog, so Enter resumes at the next
    ''' field.
    ''' </summary>
    Private Sub cmdAccCreation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAccCreation.Click
        If txtEnableAccCreation.TextBox1.Text = "Y" Then
            txtPrintSalesInv.Focus()
            EnterKey_NotValid = True
            cmdAccCreation.Visible = True
            frmAccCreationConfig.DescAddFld = 1
            If txtSepBillDetails.TextBox1.Text = "Y" Then
                ' True only when txtSepBillDetails holds exactly "Y"; any other text, including
                ' lowercase, gives False.
                frmAccCreationConfig.SeparateBillingEnable = True
            Else : frmAccCreationConfig.SeparateBillingEnable = False
            End If
            frmAccCreationConfig.ModSeriesCode = ModMasterCode
            frmAccCreationConfig.ShowDialog(Me)
            ' Lets pending window messages run after the dialog closes and before its instance is
            ' disposed.
            System.Windows.Forms.Application.DoEvents()
            frmAccCreationConfig.Dispose()
            txtPrintSalesInv.Focus()
        Else
            cmdAccCreation.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Button path to the notional-field dialog, opened for the series in ModMasterCode; a value
    ''' other than "Y" just hides the button.
    ''' </summary>
    Private Sub cmdNotionalField_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNotionalField.Click
        If txtNotionalField.TextBox1.Text = "Y" Then
            EnterKey_NotValid = True
            cmdNotionalField.Visible = True
            frmConfigNotionalFld.ModSeriesCode = ModMasterCode
            frmConfigNotionalFld.ShowDialog(Me)
            frmConfigNotionalFld.Dispose()
            txtDefVchDate.Focus()
        Else
            cmdNotionalField.Visible = False
        End If
    End Sub
    Private Sub txtNotionalField_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNotionalField.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNotionalField.TextBox1.Text = "Y" Then
                ' Suppressing the Enter key keeps it from also reaching the next control, since
                ' focus is moved to txtDefVchDate explicitly after the dialog.
                e.SuppressKeyPress = True
                e.Handled = True
                EnterKey_NotValid = True
                cmdNotionalField.Visible = True
                frmConfigNotionalFld.ModSeriesCode = ModMasterCode
                frmConfigNotionalFld.ShowDialog(Me)
                frmConfigNotionalFld.Dispose()
                txtDefVchDate.Focus()
            Else
                cmdNotionalField.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the numbering settings for the series selected in SeriesTV, then offers to renumber
    ''' every voucher of that series. The settings are written before the question is asked, so they
    ''' stay saved even if the user answers No.
    ''' </summary>
    Private Sub Button4_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRenumbering.Click
        ModMasterCode = C_MS.MasterSeriesIDName2Code(CStr(SeriesTV.SelectedNode.Tag), 21)
        ' A zero code means the selected node's tag gave no series, so nothing is written.
        If ModMasterCode = 0 Then Exit Sub
        Dim VchSearies As udtMasterVchSeries = LoadVchSeries(ModMasterCode)
        VchSearies.MasterCode = ModMasterCode
        Dim MastDetails As MasterDetails
        MastDetails = New MasterDetails
        MastDetails.Code = VchSearies.MasterCode
        Dim sqlstring As String
        ' List choices are stored as their SelectedIndex, text fields with each apostrophe doubled
        ' so they fit inside the quoted SQL literals, and number fields through Val then CLng, so
        ' "12a" stores 12 and non-numeric text stores 0.
        sqlstring = " update  Master1 set [V3] = " & txtNumberType.ListBox1.SelectedIndex & " ,[V4] = " & txtDuplicateVch.ListBox1.SelectedIndex & ",[V5] = " & txtBlankVchNum.ListBox1.SelectedIndex & " ,[V6] = " & txtRenumFreq.ListBox1.SelectedIndex & ",[V7] = " & txtEmbYear.ListBox1.SelectedIndex & ",[T1] = '" & Replace(txtYearSeparator.TextBox1.Text, "'", "''") & "',[T2] = '" & Replace(txtPrefix.TextBox1.Text, "'", "''") & "',[T3] = '" & Replace(txtSuffix.TextBox1.Text, "'", "''") & "',[T4] = '" & Replace(txtWarningMsg.TextBox1.Text, "'", "''") & "',[T40] = '" & Replace(txtPaddChr.TextBox1.Text, "'", "''") & "' ,[v9] = " & CLng(Val(txtStartingNo.TextBox1.Text)) & " ,[v10] = " & CLng(Val(txtEndNo.TextBox1.Text)) & " ,[v11] = " & CLng(Val(txtWarningLeft.TextBox1.Text)) & ",[v12] = " & CLng(Val(txtBookSize.TextBox1.Text)) & ",[v13] = " & CLng(Val(txtTotalLen.TextBox1.Text)) & "    where [code] = " & VchSearies.MasterCode & " "
        C_EQ.RunSqlQueryExecute(sqlstring, 1, 0, "")
        Dim strsql As String
        ' Ordering by date, then existing number, then code keeps the current sequence within a
        ' day, so renumbering only closes gaps and resets counters.
        strsql = "select Vchcode,dated from tran1 where SeriesCode=" & MastDetails.Code & " order By dated,vchno,vchcode "
        If MastDetails.Code > 0 Then
            ' Set to 0 first so a dialog closed without a choice counts the same as Escape (27)
            ' and exits.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.Question
            frmMsgYesNo.lblTitle.Text = "Renumber Vouchers !"
            frmMsgYesNo.lblMsg.Text = "Renumber all vouchers for the series : - " & MastDetails.Name & " ; Vchtype : - " & MastDetails.AliasName & " ?" & vbCrLf & vbCrLf & " (This process may disturb your existing voucher numbers.) "
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 27 Or YesNoClick = 0 Then Exit Sub
            If YesNoClick = 1 Then
                Dim VDCnt As Long = 1
                Dim dtTrack As String = ""
                Dim MonthTrack As String = ""
                Dim rst11 As New ADODB.Recordset
                rst11 = C_EQ.RunSqlQueryReturn(strsql, 1)
                ' VDCnt is the next number to give. With frequency index 0 it restarts at 1 when
                ' the date changes; with index 1 it restarts when the month name changes; other
                ' indexes number the series straight through. Example for daily: vouchers dated
                ' 01-04, 01-04 and 02-04 get 1, 2, 1.
                While rst11.EOF = False

                    KpBackScreen1.ProgBar.Visible = True
                    KpBackScreen1.ProgBar.Value = VDCnt / rst11.RecordCount * 100
                    System.Windows.Forms.Application.DoEvents()
                    ' Each record yields to the UI and sleeps 10 ms so the progress bar redraws;
                    ' 1000 vouchers add at least 10 seconds.
                    System.Threading.Thread.Sleep(10)

                    ' The dtTrack <> "" test skips the first record, where there is no earlier
                    ' date to compare against.
                    If txtRenumFreq.ListBox1.SelectedIndex = 0 And dtTrack <> "" Then
                        If Strings.Format(rst11.Fields("dated").Value, "dd-MM-yyyy") <> dtTrack Then
                            VDCnt = 1
                        End If

                        dtTrack = Strings.Format(rst11.Fields("dated").Value, "dd-MM-yyyy")
                    End If

                    If txtRenumFreq.ListBox1.SelectedIndex = 1 And MonthTrack <> "" Then
                        If MonthTrack <> MonthName(Month(rst11.Fields("dated").Value)) Then
                            VDCnt = 1
                        End If

                        dtTrack = Strings.Format(rst11.Fields("dated").Value, "dd-MM-yyyy")
                    End If
                    ' Both trackers are updated for every record, whatever the frequency, so the
                    ' next row compares against this one.
                    dtTrack = Strings.Format(rst11.Fields("dated").Value, "dd-MM-yyyy")
                    MonthTrack = MonthName(Month(rst11.Fields("dated").Value))
                    ' The new number is written with the voucher's own date formatted dd-MM-yyyy.
                    C_MS.ReVchNumbering(MastDetails.Code, rst11.Fields("Vchcode").Value, VDCnt, Strings.Format(rst11.Fields("dated").Value, "dd-MM-yyyy"))
                    rst11.MoveNext()
                    VDCnt += 1
                End While
                rst11.Close()
                System.Windows.Forms.Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Done "
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblMsg.Text = "Voucher Renumbering Sucessfully."
                frmMsgOk.ShowDialog(Me)
            End If

        End If
        KpBackScreen1.ProgBar.Visible = False
    End Sub

    Private Sub txtItmSorting_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItmSorting.Text_Change

        If txtItmSorting.TextBox1.Text = "Y" Then
            txtListItemSorting.Visible = True
        Else
            txtListItemSorting.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Tab and Enter are ignored so they keep moving between cells. Any other key opens an overlay
    ''' over the current cell: the list picker in column 0, the caption text box in column 1, seeded
    ''' with the typed character.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then

            KpListPrevBill.TextBox1.Text = ""
            KpListPrevBill.TextBox1.SelectionStart = 1
            ' The cell rectangle is relative to the grid, so the grid's own Left and Top are added
            ' to place the overlay on the form.
            KpListPrevBill.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            KpListPrevBill.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            KpListPrevBill.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            KpListPrevBill.Visible = True
            KpListPrevBill.Focus()
            KpListPrevBill.TextBox1.Text = e.KeyChar

            ' Set again after the typed character is inserted so the caret sits after it and
            ' further typing appends.
            KpListPrevBill.TextBox1.SelectionStart = 1
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then

            KpTextCaption.TextBox1.Text = ""
            KpTextCaption.TextBox1.SelectionStart = 1
            KpTextCaption.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            KpTextCaption.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            KpTextCaption.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            KpTextCaption.Visible = True
            KpTextCaption.Focus()
            KpTextCaption.TextBox1.Text = e.KeyChar

            KpTextCaption.TextBox1.SelectionStart = 1
        End If
    End Sub
    Private Sub KpListPrevBill_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpListPrevBill.Text_KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' The chosen list entry goes into column 0 and also into column 1, so the caption
            ' starts as the selected name until edited.
            KpListPrevBill.TextBox1.Text = KpListPrevBill.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
            KpGridW1.Grid.CurrentCell.Value = KpListPrevBill.TextBox1.Text
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = KpListPrevBill.TextBox1.Text
            KpListPrevBill.Visible = False
            KpGridW1.Focus()
            ' Clears the list text so the next opening does not start on this selection.
            KpListPrevBill.ListBox1.Text = ""
            Application.DoEvents()
        End If
    End Sub
    Private Sub KpTextCaption_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpTextCaption.Text_KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True

            KpTextCaption.TextBox1.Text = KpTextCaption.TextBox1.Text
            ' Only column 1 is written, leaving the column 0 selection as it was.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
            KpGridW1.Grid.CurrentCell.Value = KpTextCaption.TextBox1.Text
            KpTextCaption.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Any cell gaining focus hides both overlays so none stays over a cell it no longer belongs
    ''' to, and clears GridValueValid.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        GridValueValid = False
        KpListPrevBill.Visible = False
        KpTextCaption.Visible = False
    End Sub

    ''' <summary>
    ''' Enter-style navigation for the second grid. tmpColNo is one past the current column, so the
    ''' second test always holds: from any column but 1 it moves right. Column 0 with no value opens
    ''' the party list instead, and column 1 jumps to column 0 of the next row; on the last row the
    ''' cell stays put.
    ''' </summary>
    Private Sub KpGridW2_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW2.RowColEnter

        Dim tmpColNo As Integer = KpGridW2.Grid.CurrentCell.ColumnIndex + 1
        If e.KeyCode = Keys.F9 Then
            KpGridW2.Focus()
        Else

            If KpGridW2.Grid.CurrentCell.ColumnIndex = 0 And KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                KpListPartyDetail.TextBox1.Text = ""
                KpListPartyDetail.TextBox1.SelectionStart = 1
                KpListPartyDetail.Left = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Left + KpGridW2.Left
                KpListPartyDetail.Top = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Top + KpGridW2.Top
                KpListPartyDetail.Width = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Width
                KpListPartyDetail.Visible = True
                KpListPartyDetail.Focus()
                KpListPartyDetail.TextBox1.Text = ""
                KpListPartyDetail.TextBox1.SelectionStart = 1
                ' Sends a space keystroke to the list that now has focus.
                SendKeys.Send(" ")
                EnterKey_NotValid = True
            ElseIf KpGridW2.Grid.CurrentCell.ColumnIndex <> tmpColNo And KpGridW2.Grid.CurrentCell.ColumnIndex <> 1 Then
                KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(tmpColNo)
            Else
                ' With 3 rows on row index 2, 3 < 3 fails, so the last row keeps its cell.
                If KpGridW2.Grid.CurrentRow.Index + 1 < KpGridW2.Grid.Rows.Count Then
                    KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Mirrors the first grid's key handling, opening the party list in column 0 and the party text
    ''' box in column 1.
    ''' </summary>
    Private Sub KpGridW2_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW2.RowColKeyPress
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If
        If KpGridW2.Grid.CurrentCell.ColumnIndex = 0 Then

            KpListPartyDetail.TextBox1.Text = ""
            KpListPartyDetail.TextBox1.SelectionStart = 1
            KpListPartyDetail.Left = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Left + KpGridW2.Left
            KpListPartyDetail.Top = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Top + KpGridW2.Top
            KpListPartyDetail.Width = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Width
            KpListPartyDetail.Visible = True
            KpListPartyDetail.Focus()
            KpListPartyDetail.TextBox1.Text = e.KeyChar

            KpListPartyDetail.TextBox1.SelectionStart = 1
        End If
        If KpGridW2.Grid.CurrentCell.ColumnIndex = 1 Then

            KpTextPartyDetail.TextBox1.Text = ""
            KpTextPartyDetail.TextBox1.SelectionStart = 1
            KpTextPartyDetail.Left = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Left + KpGridW2.Left
            KpTextPartyDetail.Top = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Top + KpGridW2.Top
            KpTextPartyDetail.Width = KpGridW2.Grid.GetCellDisplayRectangle(KpGridW2.Grid.CurrentCell.ColumnIndex, KpGridW2.Grid.CurrentCell.RowIndex, False).Width
            KpTextPartyDetail.Visible = True
            KpTextPartyDetail.Focus()
            KpTextPartyDetail.TextBox1.Text = e.KeyChar

            KpTextPartyDetail.TextBox1.SelectionStart = 1
        End If
    End Sub
    Private Sub KpListPartyDetail_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpListPartyDetail.Text_KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Like the first grid's picker, the chosen party entry fills both column 0 and column
            ' 1 of the current row.
            KpListPartyDetail.TextBox1.Text = KpListPartyDetail.ListBox1.Text
            KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(0)
            KpGridW2.Grid.CurrentCell.Value = KpListPartyDetail.TextBox1.Text
            KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(1).Value = KpListPartyDetail.TextBox1.Text
            KpListPartyDetail.Visible = False
            KpGridW2.Focus()
            KpListPartyDetail.ListBox1.Text = ""
            Application.DoEvents()
        End If
    End Sub

End Class
