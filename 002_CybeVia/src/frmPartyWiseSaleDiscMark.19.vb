' Loads and edits the price settings for one date on the party tab (set 5) and the party-group tab
' (set 6) of the party-wise sale discount form. The two ApplyOn Validated handlers query
' PartyPriceStracture with the tab's date, item, party or group, voucher type and the chosen
' ApplyOn index, then fill the price boxes and the five parameter boxes from the rows found. The
' Predine KeyDown handlers open frmParameterPreDefine for one parameter slot and take its result
' from the shared Master_F3 or Master_AltM strings, which they clear after use. Every handler does
' nothing beyond its guard or its key match, so each can fire at any time.
Imports ADODB
Partial Public Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refreshes the tab 5 fields whenever the ApplyOn choice is left, so the screen shows what is
    ''' stored for that exact date, item, party and ApplyOn combination.
    ''' </summary>
    Private Sub txtApplyOn1_Validated(sender As Object, e As EventArgs) Handles txtApplyOn1.Validated
        ' The shared tmpCheckValidate flag switches this lookup off, so filling the form in code
        ' can change ApplyOn without rerunning the query.
        If tmpCheckValidate = False Then Exit Sub

        Dim rsData As New ADODB.Recordset
        Dim rsData2 As New ADODB.Recordset
        Dim TmpSrno As Integer
        rsData = New ADODB.Recordset
        rsData.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsData2 = New ADODB.Recordset
        rsData2.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The SQL is built by string concatenation: the DD/MM text date becomes the long date form
        ' stored in Dated, and the item and party names are turned into their codes by
        ' MasterName2Code. The list's SelectedIndex is compared with ApplyOn directly, so the
        ' order of the list items must match the stored numbers.
        rsData = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where Dated = " & C_MS.getLongDate(GlobalConstant.SetDateString_2_DateDDMM(txtTab5Date.TextBox1.Text, False)) & " and ItemCode = " & C_MS.MasterName2Code(txtTab5Item.TextBox1.Text, 6, 0) & "  and PartyCode = " & C_MS.MasterName2Code(txtTab5Party.TextBox1.Text, 2, 0) & "  and VchType = " & tmpVchtype & " and Type = 5 and [ApplyOn] = " & txtApplyOn1.ListBox1.SelectedIndex & " ", 0)
        TmpSrno = 0
        ' Defaults are set before the loop so that when no row matches, the tab shows zero prices
        ' and blank parameters instead of values left over from an earlier lookup.
        txtTab5MRP.TextBox1.Text = "0.00"
        txtTab5SalePrice.TextBox1.Text = "0.00"
        txtTab5Discount.TextBox1.Text = "0.00"
        txtTab5Markup.TextBox1.Text = "0.00"
        txtPara5Open1.TextBox1.Text = ""
        txtPara5Open2.TextBox1.Text = ""
        txtPara5Open3.TextBox1.Text = ""
        txtPara5Open4.TextBox1.Text = ""
        txtPara5Open5.TextBox1.Text = ""

        ' Each row overwrites the same boxes, so if several rows match, the last row read is what
        ' stays on screen. For example, with two rows where SalePrice is 10 then 12, the box ends
        ' at 12.00.
        Do While Not rsData.EOF
            txtTab5MRP.TextBox1.Text = KPCurrencyFormat(rsData.Fields("MRP").Value, 2)
            txtTab5SalePrice.TextBox1.Text = KPCurrencyFormat(rsData.Fields("SalePrice").Value, 2)
            txtTab5Discount.TextBox1.Text = KPCurrencyFormat(rsData.Fields("CompDiscount").Value, 2)
            txtTab5Markup.TextBox1.Text = KPCurrencyFormat(rsData.Fields("CompMarkup").Value, 2)
            ' Stored parameter codes are shown as names; the Open boxes keep these names even when
            ' the matching Predine box is hidden.
            txtPara5Open1.TextBox1.Text = C_MS.MasterParameterCode2Name(rsData.Fields("Parameter1").Value)
            txtPara5Open2.TextBox1.Text = C_MS.MasterParameterCode2Name(rsData.Fields("Parameter2").Value)
            txtPara5Open3.TextBox1.Text = C_MS.MasterParameterCode2Name(rsData.Fields("Parameter3").Value)
            txtPara5Open4.TextBox1.Text = C_MS.MasterParameterCode2Name(rsData.Fields("Parameter4").Value)
            txtPara5Open5.TextBox1.Text = C_MS.MasterParameterCode2Name(rsData.Fields("Parameter5").Value)
            ' A hidden Predine box is left untouched, so only the parameter slots in use on the
            ' tab get copied values.
            If txtPara5Predine1.Visible = True Then txtPara5Predine1.TextBox1.Text = txtPara5Open1.TextBox1.Text
            If txtPara5Predine2.Visible = True Then txtPara5Predine2.TextBox1.Text = txtPara5Open2.TextBox1.Text
            If txtPara5Predine3.Visible = True Then txtPara5Predine3.TextBox1.Text = txtPara5Open3.TextBox1.Text
            If txtPara5Predine4.Visible = True Then txtPara5Predine4.TextBox1.Text = txtPara5Open4.TextBox1.Text
            If txtPara5Predine5.Visible = True Then txtPara5Predine5.TextBox1.Text = txtPara5Open5.TextBox1.Text

            ' The list text is set as well as the text box, so that both parts of the Predine
            ' control show the same name.
            If txtPara5Predine1.Visible = True Then txtPara5Predine1.ListBox1.Text = txtPara5Open1.TextBox1.Text
            If txtPara5Predine2.Visible = True Then txtPara5Predine2.ListBox1.Text = txtPara5Open2.TextBox1.Text
            If txtPara5Predine3.Visible = True Then txtPara5Predine3.ListBox1.Text = txtPara5Open3.TextBox1.Text
            If txtPara5Predine4.Visible = True Then txtPara5Predine4.ListBox1.Text = txtPara5Open4.TextBox1.Text
            If txtPara5Predine5.Visible = True Then txtPara5Predine5.ListBox1.Text = txtPara5Open5.TextBox1.Text

            ' Because the query filters on the current SelectedIndex, this writes back the same
            ' index; the step mainly syncs the visible text with the list entry.
            Me.txtApplyOn1.ListBox1.SelectedIndex = rsData.Fields("ApplyOn").Value
            Me.txtApplyOn1.TextBox1.Text = txtApplyOn1.ListBox1.Text
            TmpSrno = TmpSrno + 1
            rsData.MoveNext()
        Loop
        ' The recordset is closed only if it is still open, which avoids an error from closing one
        ' that is already closed.
        If rsData.State = ADODB.ObjectStateEnum.adStateOpen Then rsData.Close()

    End Sub

    ''' <summary>
    ''' Party-group counterpart of txtApplyOn1_Validated. It reads Type 6 rows using the date in
    ''' txtTab6Date, the item in txtItemParGrpParameter and the group in txtTab6PartyGrp.
    ''' </summary>
    Private Sub txtApplyOn2_Validated(sender As Object, e As EventArgs) Handles txtApplyOn2.Validated
        ' The same tmpCheckValidate guard as tab 5 lets code set ApplyOn without triggering a
        ' lookup.
        If tmpCheckValidate = False Then Exit Sub
        Dim rsData As New ADODB.Recordset
        Dim rsData2 As New ADODB.Recordset
        Dim TmpSrno As Integer
        rsData = New ADODB.Recordset
        rsData.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsData2 = New ADODB.Recordset
        rsData2.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Unlike tab 5, the filter uses the PartyGrp column and converts the group name with a
        ' different code kind passed to MasterName2Code.
        rsData = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where Dated = " & C_MS.getLongDate(GlobalConstant.SetDateString_2_DateDDMM(txtTab6Date.TextBox1.Text, False)) & " and ItemCode = " & C_MS.MasterName2Code(txtItemParGrpParameter.TextBox1.Text, 6, 0) & "  and PartyGrp = " & C_MS.MasterName2Code(txtTab6PartyGrp.TextBox1.Text, 1, 0) & "  and VchType = " & tmpVchtype & " and Type = 6 and [ApplyOn] = " & txtApplyOn2.ListBox1.SelectedIndex & " ", 0)
        TmpSrno = 0
        ' These resets mean an unmatched combination shows zeros and blanks on tab 6.
        txtTab6MRP.TextBox1.Text = "0.00"
        txtTab6SalePrice.TextBox1.Text = "0.00"
        txtTab6Discount.TextBox1.Text = "0.00"
        txtTab6Markup.TextBox1.Text = "0.00"
        txtPara6Open1.TextBox1.Text = ""
        txtPara6Open2.TextBox1.Text = ""
        txtPara6Open3.TextBox1.Text = ""
        txtPara6Open4.TextBox1.Text = ""
        txtPara6Open5.TextBox1.Text = ""

        ' As on tab 5, the last matching row read decides what stays in the boxes.
        Do While Not rsData.EOF
            txtTab6MRP.TextBox1.Text = KPCurrencyFormat(rsData.Fields("MRP").Value, 2)
            txtTab6SalePrice.TextBox1.Text = KPCurrencyFormat(rsData.Fields("SalePrice").Value, 2)
            txtTab6Discount.TextBox1.Text = KPCurrencyFormat(rsData.Fields("CompDiscount").Value, 2)
            txtTab6Markup.TextBox1.Text = KPCurrencyFormat(rsData.Fields("CompMarkup").Value, 2)
            txtPara6Open1.TextBox1.Text = C_MS.MasterParameterCode2Name(rsData.Fields("Parameter1").Value)
            txtPara6Open2.TextBox1.Text = C_MS.MasterParameterCode2Name(rsData.Fields("Parameter2").Value)
            txtPara6Open3.TextBox1.Text = C_MS.MasterParameterCode2Name(rsData.Fields("Parameter3").Value)
            txtPara6Open4.TextBox1.Text = C_MS.MasterParameterCode2Name(rsData.Fields("Parameter4").Value)
            txtPara6Open5.TextBox1.Text = C_MS.MasterParameterCode2Name(rsData.Fields("Parameter5").Value)
            ' Only visible Predine slots on tab 6 take the copied parameter names, in both their
            ' text box and their list.
            If txtPara6Predine1.Visible = True Then txtPara6Predine1.TextBox1.Text = txtPara6Open1.TextBox1.Text
            If txtPara6Predine2.Visible = True Then txtPara6Predine2.TextBox1.Text = txtPara6Open2.TextBox1.Text
            If txtPara6Predine3.Visible = True Then txtPara6Predine3.TextBox1.Text = txtPara6Open3.TextBox1.Text
            If txtPara6Predine4.Visible = True Then txtPara6Predine4.TextBox1.Text = txtPara6Open4.TextBox1.Text
            If txtPara6Predine5.Visible = True Then txtPara6Predine5.TextBox1.Text = txtPara6Open5.TextBox1.Text

            If txtPara6Predine1.Visible = True Then txtPara6Predine1.ListBox1.Text = txtPara6Open1.TextBox1.Text
            If txtPara6Predine2.Visible = True Then txtPara6Predine2.ListBox1.Text = txtPara6Open2.TextBox1.Text
            If txtPara6Predine3.Visible = True Then txtPara6Predine3.ListBox1.Text = txtPara6Open3.TextBox1.Text
            If txtPara6Predine4.Visible = True Then txtPara6Predine4.ListBox1.Text = txtPara6Open4.TextBox1.Text
            If txtPara6Predine5.Visible = True Then txtPara6Predine5.ListBox1.Text = txtPara6Open5.TextBox1.Text

            ' The index returned equals the one used as the filter, so only the displayed text is
            ' refreshed.
            Me.txtApplyOn2.ListBox1.SelectedIndex = rsData.Fields("ApplyOn").Value
            Me.txtApplyOn2.TextBox1.Text = txtApplyOn2.ListBox1.Text
            TmpSrno = TmpSrno + 1
            rsData.MoveNext()
        Loop
        ' The recordset is closed only while it is still open.
        If rsData.State = ADODB.ObjectStateEnum.adStateOpen Then rsData.Close()
    End Sub

    Private Sub txtPara5Predine1_Load(sender As Object, e As EventArgs) Handles txtPara5Predine1.Load

    End Sub
    ''' <summary>
    ''' F3 or Alt+C opens the parameter picker for slot 1, and Alt+M or Ctrl+M opens it in modify
    ''' mode. A single key press matches at most one block, since KeyCode holds one key.
    ''' </summary>
    Private Sub txtPara5Predine1_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPara5Predine1.Text_KeyDown
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            ' The group code and slot number are set on the dialog before ShowDialog so that it
            ' opens on the right parameter group and slot.
            frmParameterPreDefine.ParaMasterGrpCode = txtPara5Predine1.ListParameterGrpCode_CodeAllocate
            frmParameterPreDefine.ParameterSrno = 1
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' The dialog hands back its choice through the shared Master_F3 string; an empty value
            ' leaves the slot unchanged.
            If Master_F3 = "" Then
                Exit Sub
            Else
                txtPara5Predine1.ListBox1.Text = Master_F3
                txtPara5Predine1.TextBox1.Text = Master_F3
                ' Master_F3 is cleared after use so that a later handler does not pick up this
                ' stale name.
                Master_F3 = ""
            End If
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            ' The title is changed so that the same dialog opens in its modify mode.
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            frmParameterPreDefine.ParaMasterGrpCode = txtPara5Predine1.ListParameterGrpCode_CodeAllocate
            frmParameterPreDefine.ParameterSrno = 1
            ' The current text is converted to its code within the slot's group; the second
            ' argument is the slot number, here 1, matching ParameterSrno.
            frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtPara5Predine1.TextBox1.Text, 1, 0, txtPara5Predine1.ListParameterGrpCode_CodeAllocate)
            frmParameterPreDefine.ShowDialog(Me)
            frmParameterPreDefine.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            Else
                ' The list is reduced to the single edited name and index 0 is selected, so the
                ' list and the text box agree even if the name was renamed.
                txtPara5Predine1.ListBox1.Items.Clear()
                txtPara5Predine1.ListBox1.Items.Add(Master_AltM)
                txtPara5Predine1.ListBox1.SelectedIndex = 0
                txtPara5Predine1.TextBox1.Text = Master_AltM
                ' Master_AltM is cleared for the same reason as Master_F3, so the next modify
                ' starts clean.
                Master_AltM = ""
            End If
        End If
    End Sub
    Private Sub txtPara5Predine2_Load(sender As Object, e As EventArgs) Handles txtPara5Predine2.Load

    End Sub
    ''' <summary>
    ''' Same key handling as slot 1, with both ParameterSrno and the MasterParaName2Code slot
    ''' argument set to 2.
    ''' </summary>
    Private Sub txtPara5Predine2_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPara5Predine2.Text_KeyDown
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            frmParameterPreDefine.ParaMasterGrpCode = txtPara5Predine2.ListParameterGrpCode_CodeAllocate
            frmParameterPreDefine.ParameterSrno = 2
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' An empty Master_F3 leaves slot 2 unchanged; otherwise the name fills it and the
            ' shared string is cleared.
            If Master_F3 = "" Then
                Exit Sub
            Else
                txtPara5Predine2.ListBox1.Text = Master_F3
                txtPara5Predine2.TextBox1.Text = Master_F3
                Master_F3 = ""
            End If
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            frmParameterPreDefine.ParaMasterGrpCode = txtPara5Predine2.ListParameterGrpCode_CodeAllocate
            frmParameterPreDefine.ParameterSrno = 2
            frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtPara5Predine2.TextBox1.Text, 2, 0, txtPara5Predine2.ListParameterGrpCode_CodeAllocate)
            frmParameterPreDefine.ShowDialog(Me)
            frmParameterPreDefine.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            Else
                ' After a modify, slot 2's list holds only the edited name.
                txtPara5Predine2.ListBox1.Items.Clear()
                txtPara5Predine2.ListBox1.Items.Add(Master_AltM)
                txtPara5Predine2.ListBox1.SelectedIndex = 0
                txtPara5Predine2.TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If
        End If
    End Sub
    Private Sub txtPara5Predine3_Load(sender As Object, e As EventArgs) Handles txtPara5Predine3.Load

    End Sub
    ''' <summary>
    ''' Slot 3 version of the picker and modify handling; the number 3 goes to ParameterSrno and to
    ''' the name-to-code lookup.
    ''' </summary>
    Private Sub txtPara5Predine3_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPara5Predine3.Text_KeyDown
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            frmParameterPreDefine.ParaMasterGrpCode = txtPara5Predine3.ListParameterGrpCode_CodeAllocate
            frmParameterPreDefine.ParameterSrno = 3
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            Else
                txtPara5Predine3.ListBox1.Text = Master_F3
                txtPara5Predine3.TextBox1.Text = Master_F3
                Master_F3 = ""
            End If
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            frmParameterPreDefine.ParaMasterGrpCode = txtPara5Predine3.ListParameterGrpCode_CodeAllocate
            frmParameterPreDefine.ParameterSrno = 3
            frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtPara5Predine3.TextBox1.Text, 3, 0, txtPara5Predine3.ListParameterGrpCode_CodeAllocate)
            frmParameterPreDefine.ShowDialog(Me)
            frmParameterPreDefine.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            Else
                ' After a modify, slot 3 shows only the returned name, and Master_AltM is reset.
                txtPara5Predine3.ListBox1.Items.Clear()
                txtPara5Predine3.ListBox1.Items.Add(Master_AltM)
                txtPara5Predine3.ListBox1.SelectedIndex = 0
                txtPara5Predine3.TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If
        End If
    End Sub
    Private Sub txtPara5Predine4_Load(sender As Object, e As EventArgs) Handles txtPara5Predine4.Load

    End Sub
    ''' <summary>
    ''' Slot 4 version; ParameterSrno and the lookup argument are both 4, so the dialog and the code
    ''' lookup refer to the same slot.
    ''' </summary>
    Private Sub txtPara5Predine4_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPara5Predine4.Text_KeyDown
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            frmParameterPreDefine.ParaMasterGrpCode = txtPara5Predine4.ListParameterGrpCode_CodeAllocate
            frmParameterPreDefine.ParameterSrno = 4
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            Else
                txtPara5Predine4.ListBox1.Text = Master_F3
                txtPara5Predine4.TextBox1.Text = Master_F3
                Master_F3 = ""
            End If
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            frmParameterPreDefine.ParaMasterGrpCode = txtPara5Predine4.ListParameterGrpCode_CodeAllocate
            frmParameterPreDefine.ParameterSrno = 4
            frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtPara5Predine4.TextBox1.Text, 4, 0, txtPara5Predine4.ListParameterGrpCode_CodeAllocate)
            frmParameterPreDefine.ShowDialog(Me)
            frmParameterPreDefine.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            Else
                ' After a modify, slot 4's list is rebuilt with the one edited name.
                txtPara5Predine4.ListBox1.Items.Clear()
                txtPara5Predine4.ListBox1.Items.Add(Master_AltM)
                txtPara5Predine4.ListBox1.SelectedIndex = 0
                txtPara5Predine4.TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If
        End If
    End Sub
    Private Sub txtPara5Predine5_Load(sender As Object, e As EventArgs) Handles txtPara5Predine5.Load

    End Sub
    ''' <summary>
    ''' Slot 5 version of the same key handling, passing 5 to both the dialog and the lookup.
    ''' </summary>
    Private Sub txtPara5Predine5_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPara5Predine5.Text_KeyDown
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            frmParameterPreDefine.ParaMasterGrpCode = txtPara5Predine5.ListParameterGrpCode_CodeAllocate
            frmParameterPreDefine.ParameterSrno = 5
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            Else
                txtPara5Predine5.ListBox1.Text = Master_F3
                txtPara5Predine5.TextBox1.Text = Master_F3
                Master_F3 = ""
            End If
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            frmParameterPreDefine.ParaMasterGrpCode = txtPara5Predine5.ListParameterGrpCode_CodeAllocate
            frmParameterPreDefine.ParameterSrno = 5
            frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtPara5Predine5.TextBox1.Text, 5, 0, txtPara5Predine5.ListParameterGrpCode_CodeAllocate)
            frmParameterPreDefine.ShowDialog(Me)
            frmParameterPreDefine.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            Else
                ' After a modify, slot 5's list holds only the returned name, and the shared
                ' string is cleared.
                txtPara5Predine5.ListBox1.Items.Clear()
                txtPara5Predine5.ListBox1.Items.Add(Master_AltM)
                txtPara5Predine5.ListBox1.SelectedIndex = 0
                txtPara5Predine5.TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' The Load handlers for the Predine controls are empty; the controls need no setup here.
    ''' </summary>
    Private Sub txtPara6Predine1_Load(sender As Object, e As EventArgs) Handles txtPara6Predine1.Load

    End Sub

End Class
