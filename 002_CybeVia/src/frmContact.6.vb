' Builds the optional-field area of the contact form and wires a few navigation and lookup
' actions. Whenever the group name is validated, LoadOptionalText hides and clears all twenty
' LB/TB/LM slots. It then asks MasterAccGrpOptional which configuration applies and shows one slot
' per configured field, using the shared configuration when it returns 0 and a group-specific
' configuration when it returns 2. The remaining handlers switch tabs, move focus, open a history
' report and fill the name from the most recent record on F7.
Imports GALRAZO

Partial Public Class frmContact
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the optional-field slots from scratch on each call, so earlier settings never carry
    ''' over when the group changes. A field marked to maintain data is shown through LM(i) in place
    ''' of TB(i); any other field keeps TB(i), and its width and input mode come from the field's
    ''' Type.
    ''' </summary>
    Private Sub LoadOptionalText()
        Dim i As Integer

        ' Resets every slot first, so only the fields shown by the branch below end up visible,
        ' and a result of k other than 0, 1 or 2 leaves the whole area empty.
        For i = 0 To 19
            LB(i).Visible = False
            TB(i).Visible = False
            LM(i).Visible = False
            LB(i).Text = ""
            TB(i).Text = ""
            LM(i).Text = ""
        Next

        ' Picks the configuration source from the current group name; the branches below handle
        ' the results 0, 1 and 2.
        Dim k As Integer = MasterAccGrpOptional(CompInfo.DatabaseFullPath, txtGrpName.TextBox1.Text, 110)
        If k = 0 Then
            ' Loads the configuration with the fixed argument 104 and reads the field definitions
            ' from the shared GlobalConstant structure. The field count is stored only on element
            ' 0.
            Call LoadConfigMastOptFld(104)
            If GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(0).NoofOptFld > 0 Then
                For i = 0 To GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(0).NoofOptFld - 1
                    LB(i).Text = GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(i).Name
                    LB(i).Visible = True
                    TB(i).Visible = True
                    If GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(i).MaitainData = "Yes" Then
                        ' Maps the zero-based slot to its one-based list kind, so i = 3 selects
                        ' Contact_OF4 and i = 19 selects Contact_OF20.
                        If i = 0 Then LM(i).ListLoadType = ListLoadType.Contact_OF1
                        If i = 1 Then LM(i).ListLoadType = ListLoadType.Contact_OF2
                        If i = 2 Then LM(i).ListLoadType = ListLoadType.Contact_OF3
                        If i = 3 Then LM(i).ListLoadType = ListLoadType.Contact_OF4
                        If i = 4 Then LM(i).ListLoadType = ListLoadType.Contact_OF5
                        If i = 5 Then LM(i).ListLoadType = ListLoadType.Contact_OF6
                        If i = 6 Then LM(i).ListLoadType = ListLoadType.Contact_OF7
                        If i = 7 Then LM(i).ListLoadType = ListLoadType.Contact_OF8
                        If i = 8 Then LM(i).ListLoadType = ListLoadType.Contact_OF9
                        If i = 9 Then LM(i).ListLoadType = ListLoadType.Contact_OF10
                        If i = 10 Then LM(i).ListLoadType = ListLoadType.Contact_OF11
                        If i = 11 Then LM(i).ListLoadType = ListLoadType.Contact_OF12
                        If i = 12 Then LM(i).ListLoadType = ListLoadType.Contact_OF13
                        If i = 13 Then LM(i).ListLoadType = ListLoadType.Contact_OF14
                        If i = 14 Then LM(i).ListLoadType = ListLoadType.Contact_OF15
                        If i = 15 Then LM(i).ListLoadType = ListLoadType.Contact_OF16
                        If i = 16 Then LM(i).ListLoadType = ListLoadType.Contact_OF17
                        If i = 17 Then LM(i).ListLoadType = ListLoadType.Contact_OF18
                        If i = 18 Then LM(i).ListLoadType = ListLoadType.Contact_OF19
                        If i = 19 Then LM(i).ListLoadType = ListLoadType.Contact_OF20
                        ' Gives LM(i) a name that includes its index, so slot 5 is named "LM(5)".
                        ' It also copies TB(i)'s tab position so keyboard order stays the same
                        ' after the swap.
                        LM(i).Name = "LM(" & i & ")"
                        LM(i).Visible = True
                        LM(i).TabIndex = TB(i).TabIndex

                        LM(i).BringToFront()
                        ' Removes the handler before adding it because this method runs again on
                        ' each validation. Without the removal, every reload would attach one more
                        ' Text_KeyDown subscription.
                        RemoveHandler LM(i).Text_KeyDown, New KPListBox.Text_KeyDownEventHandler(AddressOf Me.Text_KeyDown)
                        AddHandler LM(i).Text_KeyDown, New KPListBox.Text_KeyDownEventHandler(AddressOf Me.Text_KeyDown)
                        ' Places LM(i) exactly over TB(i) and hides TB(i), so the slot shows a
                        ' single control in the same spot.
                        LM(i).Width = 305
                        LM(i).Top = TB(i).Top
                        LM(i).Left = TB(i).Left

                        TB(i).Visible = False
                        ' Processes pending window messages so the layout changes are drawn while
                        ' the loop continues.
                        System.Windows.Forms.Application.DoEvents()
                    Else
                        ' Only Text-type fields get proper-case entry and full width here; fields
                        ' of other types are set up by the type checks below.
                        If GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(i).Type = "Text" Then
                            TB(i).TextLoadType = TextLoadType.ProperCase
                            TB(i).Width = 305
                        End If
                    End If
                    ' The type checks run whether or not the field maintains data, so a hidden
                    ' TB(i) behind LM(i) is still set up for its type. Each default value is
                    ' written only when the box is empty, which keeps text the user already
                    ' entered.
                    If GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(i).Type = "Numeric" Then
                        TB(i).TextLoadType = TextLoadType.NumbericDeci
                        ' Uses the field's Deci value as the decimal length, but the empty-box
                        ' default is always "0.00" whatever that length is.
                        TB(i).TextDecimalLen = GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(i).Deci
                        TB(i).Width = 125
                        If TB(i).TextBox1.Text = "" Then TB(i).TextBox1.Text = "0.00"
                    End If
                    If GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(i).Type = "Yes/No" Then
                        TB(i).TextLoadType = TextLoadType.YesNo
                        ' The 22-pixel width holds one character, matching the single-letter
                        ' default "N".
                        TB(i).Width = 22
                        If TB(i).TextBox1.Text = "" Then TB(i).TextBox1.Text = "N"
                    End If
                    If GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(i).Type = "Date" Then
                        TB(i).TextLoadType = TextLoadType.DateText
                        TB(i).Width = 125
                        ' Fills an empty date field with a fixed default date.
                        If TB(i).TextBox1.Text = "" Then TB(i).TextBox1.Text = "01-04-2018"
                    End If

                Next
            End If

        ElseIf k = 1 Then
            ' Sets the shared configuration's field count to zero, so it reports no optional
            ' fields, and clears the slots again.
            GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(0).NoofOptFld = 0
            For i = 0 To 19
                LB(i).Visible = False
                TB(i).Visible = False
                LM(i).Visible = False
                LB(i).Text = ""
                TB(i).Text = ""
                LM(i).Text = ""
            Next
        ElseIf k = 2 Then
            ' Loads a group-specific configuration keyed by a value derived from the group name,
            ' in place of the fixed 104. This branch reads from udtConfigOptFld_MasterConfig
            ' rather than the shared GlobalConstant structure, but otherwise builds the slots the
            ' same way as the k = 0 branch.
            Call LoadConfigMastOptFld(C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 110, 0))
            If udtConfigOptFld_MasterConfig(0).NoofOptFld > 0 Then
                For i = 0 To udtConfigOptFld_MasterConfig(0).NoofOptFld - 1

                    LB(i).Text = udtConfigOptFld_MasterConfig(i).Name
                    LB(i).Visible = True
                    TB(i).Visible = True
                    If udtConfigOptFld_MasterConfig(i).MaitainData = "Yes" Then

                        ' Uses the same index-to-list mapping as the first branch, so slot i uses
                        ' Contact_OF(i + 1).
                        If i = 0 Then LM(i).ListLoadType = ListLoadType.Contact_OF1
                        If i = 1 Then LM(i).ListLoadType = ListLoadType.Contact_OF2
                        If i = 2 Then LM(i).ListLoadType = ListLoadType.Contact_OF3
                        If i = 3 Then LM(i).ListLoadType = ListLoadType.Contact_OF4
                        If i = 4 Then LM(i).ListLoadType = ListLoadType.Contact_OF5
                        If i = 5 Then LM(i).ListLoadType = ListLoadType.Contact_OF6
                        If i = 6 Then LM(i).ListLoadType = ListLoadType.Contact_OF7
                        If i = 7 Then LM(i).ListLoadType = ListLoadType.Contact_OF8
                        If i = 8 Then LM(i).ListLoadType = ListLoadType.Contact_OF9
                        If i = 9 Then LM(i).ListLoadType = ListLoadType.Contact_OF10
                        If i = 10 Then LM(i).ListLoadType = ListLoadType.Contact_OF11
                        If i = 11 Then LM(i).ListLoadType = ListLoadType.Contact_OF12
                        If i = 12 Then LM(i).ListLoadType = ListLoadType.Contact_OF13
                        If i = 13 Then LM(i).ListLoadType = ListLoadType.Contact_OF14
                        If i = 14 Then LM(i).ListLoadType = ListLoadType.Contact_OF15
                        If i = 15 Then LM(i).ListLoadType = ListLoadType.Contact_OF16
                        If i = 16 Then LM(i).ListLoadType = ListLoadType.Contact_OF17
                        If i = 17 Then LM(i).ListLoadType = ListLoadType.Contact_OF18
                        If i = 18 Then LM(i).ListLoadType = ListLoadType.Contact_OF19
                        If i = 19 Then LM(i).ListLoadType = ListLoadType.Contact_OF20
                        LM(i).Name = "LM(" & i & ")"
                        LM(i).Visible = True
                        LM(i).TabIndex = TB(i).TabIndex

                        LM(i).BringToFront()
                        ' Uses the same remove-then-add pattern so that repeated reloads never
                        ' leave duplicate Text_KeyDown handlers.
                        RemoveHandler LM(i).Text_KeyDown, New KPListBox.Text_KeyDownEventHandler(AddressOf Me.Text_KeyDown)
                        AddHandler LM(i).Text_KeyDown, New KPListBox.Text_KeyDownEventHandler(AddressOf Me.Text_KeyDown)
                        LM(i).Width = 305
                        LM(i).Top = TB(i).Top
                        LM(i).Left = TB(i).Left

                        TB(i).Visible = False
                        System.Windows.Forms.Application.DoEvents()

                    Else
                        If udtConfigOptFld_MasterConfig(i).Type = "Text" Then
                            TB(i).TextLoadType = TextLoadType.ProperCase
                            TB(i).Width = 305
                        End If
                    End If
                    ' Fills empty type-specific boxes with the same defaults as the first branch:
                    ' "0.00", "N" or the fixed date.
                    If udtConfigOptFld_MasterConfig(i).Type = "Numeric" Then
                        TB(i).TextLoadType = TextLoadType.NumbericDeci
                        TB(i).TextDecimalLen = udtConfigOptFld_MasterConfig(i).Deci
                        TB(i).Width = 125
                        If TB(i).TextBox1.Text = "" Then TB(i).TextBox1.Text = "0.00"
                    End If
                    If udtConfigOptFld_MasterConfig(i).Type = "Yes/No" Then
                        TB(i).TextLoadType = TextLoadType.YesNo
                        TB(i).Width = 22
                        If TB(i).TextBox1.Text = "" Then TB(i).TextBox1.Text = "N"
                    End If
                    If udtConfigOptFld_MasterConfig(i).Type = "Date" Then
                        TB(i).TextLoadType = TextLoadType.DateText
                        TB(i).Width = 125
                        If TB(i).TextBox1.Text = "" Then TB(i).TextBox1.Text = "01-04-2018"
                    End If

                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the optional fields each time the group name passes validation, so the visible
    ''' fields always match the current group.
    ''' </summary>
    Private Sub txtGrpName_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGrpName.Text_Validate
        Call LoadOptionalText()
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' Moves forward to the third tab. The selection change then runs
        ' TabControl1_SelectedIndexChanged, which sets focus.
        TabControl1.SelectTab(2)
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' Returns to the first tab, where the focus handler puts the cursor in txtAdd1.
        TabControl1.SelectTab(0)
    End Sub


    ''' <summary>
    ''' Gives each tab a starting control for focus. For tab 1, focus goes to Button13 when txtOp1
    ''' is hidden, so it does not land on a control that cannot take it.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        If TabControl1.SelectedIndex = 0 Then txtAdd1.Focus()
        If TabControl1.SelectedIndex = 1 Then
            If txtOp1.Visible Then
                txtOp1.Focus()
            Else
                Button13.Focus()
            End If
        End If
        If TabControl1.SelectedIndex = 2 Then Button15.Focus()

    End Sub

    Private Sub LblCheckListDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblCheckListDetail.Click
        ' Opens the report list modally with ModMasterCode as its filter. It is disposed
        ' explicitly because a form shown with ShowDialog is not disposed when it closes.
        Dim rptLst As New frmReportLst
        rptLst.NewMasterType = "Mastercodehistory"
        rptLst.ReportFilters.Add(ModMasterCode)
        rptLst.ShowDialog(Me)
        rptLst.Dispose()
    End Sub

    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        ' Acts only on F7 with an empty or all-space name, so a typed name is never overwritten.
        ' Both conditions are evaluated because And does not short-circuit.
        If e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0 Then
            Dim Rs_PartyName As New ADODB.Recordset
            Rs_PartyName.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Reads the Name of the master-type-109 record with the highest code, the newest by
            ' code order.
            Rs_PartyName = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & 109 & " order by code desc ", 1)
            ' Checks the row count first because an empty result has no current row whose field
            ' could be read. With no rows, the name stays empty.
            If Rs_PartyName.RecordCount > 0 Then
                txtName.TextBox1.Text = Rs_PartyName.Fields("Name").Value
            End If
            ' Closes the recordset whether or not a row was found.
            Rs_PartyName.Close()
        End If
    End Sub

End Class
