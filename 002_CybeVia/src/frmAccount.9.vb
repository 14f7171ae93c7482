' After a save, this code resets the account form's twenty optional-field slots and rebuilds them
' from the optional-field configuration that applies to the current group. It also keeps the
' target and budget configuration buttons in step with their Y/N fields. Each slot is a label LB,
' a text box TB and a list LM sharing one index; a field whose data is maintained appears as LM
' laid over its TB, and any other field appears as TB formatted by its type. MasterAccGrpOptional
' picks the source: 0 reads GlobalConstant after LoadConfigMastOptFld(101), 2 reads
' udtConfigOptFld_MasterConfig after loading by the group's code, and 1 or any other value leaves
' every slot hidden.
Imports GALRAZO

Partial Public Class frmAccount
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in three stages: it blanks all slots, asks MasterAccGrpOptional which configuration
    ''' applies to the group in txtGrpName, then lays out only as many slots as that configuration's
    ''' NoofOptFld gives, counting from index 0.
    ''' </summary>
    Private Sub blankOptFieldAfterSave()
        Dim no_Of_OptionalField As Integer
        ' Hides and empties every slot first, so fields left over from the previously saved group
        ' never stay on screen, whichever branch runs next. LB, TB and LM must each hold at least
        ' 20 elements.
        For I As Integer = 0 To 19
            LB(I).Visible = False
            TB(I).Visible = False
            LM(I).Visible = False
            LB(I).Text = ""
            TB(I).Text = ""
            LM(I).Text = ""
        Next
        ' The returned value alone selects the branch below; the third argument is always 1 here.
        no_Of_OptionalField = MasterAccGrpOptional(CompInfo.DatabaseFullPath, txtGrpName.TextBox1.Text, 1)

        If no_Of_OptionalField = 1 Then
            ' With this result no slot is rebuilt, and zeroing the count leaves other readers of
            ' this configuration seeing no optional fields.
            GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(0).NoofOptFld = 0
        ElseIf no_Of_OptionalField = 0 Then
            ' Loads with the fixed argument 101, not a code derived from the group name as the
            ' branch for result 2 does.
            LoadConfigMastOptFld(101)
            For I As Integer = 0 To 19
                LB(I).Visible = False
                TB(I).Visible = False
                LM(I).Visible = False
                LB(I).Text = ""
                TB(I).Text = ""
                LM(I).Text = ""
            Next
            If GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(0).NoofOptFld > 0 Then
                ' The count must not exceed 20, since only slots 0 to 19 exist and were cleared
                ' above.
                For I As Integer = 0 To GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(0).NoofOptFld - 1
                    LB(I).Text = GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(I).Name
                    LB(I).Visible = True
                    TB(I).Visible = True
                    ' A field that maintains data is shown as a pick list instead of free text.
                    If GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(I).MaitainData = "Yes" Then
                        If I = 0 Then LM(I).ListLoadType = ListLoadType.Acc_OF1
                        If I = 1 Then LM(I).ListLoadType = ListLoadType.Acc_OF2
                        If I = 2 Then LM(I).ListLoadType = ListLoadType.Acc_OF3
                        If I = 3 Then LM(I).ListLoadType = ListLoadType.Acc_OF4
                        If I = 4 Then LM(I).ListLoadType = ListLoadType.Acc_OF5
                        If I = 5 Then LM(I).ListLoadType = ListLoadType.Acc_OF6
                        If I = 6 Then LM(I).ListLoadType = ListLoadType.Acc_OF7
                        If I = 7 Then LM(I).ListLoadType = ListLoadType.Acc_OF8
                        If I = 8 Then LM(I).ListLoadType = ListLoadType.Acc_OF9
                        If I = 9 Then LM(I).ListLoadType = ListLoadType.Acc_OF10
                        If I = 10 Then LM(I).ListLoadType = ListLoadType.Acc_OF11
                        If I = 11 Then LM(I).ListLoadType = ListLoadType.Acc_OF12
                        If I = 12 Then LM(I).ListLoadType = ListLoadType.Acc_OF13
                        If I = 13 Then LM(I).ListLoadType = ListLoadType.Acc_OF14
                        If I = 14 Then LM(I).ListLoadType = ListLoadType.Acc_OF15
                        If I = 15 Then LM(I).ListLoadType = ListLoadType.Acc_OF16
                        If I = 16 Then LM(I).ListLoadType = ListLoadType.Acc_OF17
                        If I = 17 Then LM(I).ListLoadType = ListLoadType.Acc_OF18
                        If I = 18 Then LM(I).ListLoadType = ListLoadType.Acc_OF19
                        If I = 19 Then LM(I).ListLoadType = ListLoadType.Acc_OF20
                        ' Gives each list a distinct name of the form LM(3), matching its slot
                        ' index.
                        LM(I).Name = "LM(" & CStr(I) & ")"
                        LM(I).Visible = True
                        ' The list takes the text box's tab index, position and the wide width, so
                        ' tabbing and layout stay as if the box were still there.
                        LM(I).TabIndex = TB(I).TabIndex
                        LM(I).BringToFront()
                        ' Removing before adding keeps one subscription even when this method runs
                        ' after every save, so Text_KeyDown fires once per key press.
                        RemoveHandler LM(I).Text_KeyDown, AddressOf Text_KeyDown
                        AddHandler LM(I).Text_KeyDown, AddressOf Text_KeyDown
                        LM(I).Width = 305
                        LM(I).Top = TB(I).Top
                        LM(I).Left = TB(I).Left
                        ' Only the list stays visible in this slot.
                        TB(I).Visible = False
                        ' Lets the form process pending messages after each list is placed.
                        Application.DoEvents()
                    Else
                        ' Text formatting is set only for fields without a list; the type checks
                        ' below run for every field, so a listed Numeric, Yes/No or Date field
                        ' also has its hidden TB configured.
                        If GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(I).Type = "Text" Then
                            TB(I).TextBox1.Text = ""
                            TB(I).TextLoadType = TextLoadType.ProperCase
                            TB(I).Width = 305
                        End If
                    End If
                    If GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(I).Type = "Numeric" Then
                        TB(I).TextBox1.Text = ""
                        TB(I).TextLoadType = TextLoadType.NumbericDeci
                        TB(I).TextDecimalLen = GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(I).Deci
                        TB(I).Width = 125
                        ' The box was emptied two lines above, so the "0.00" default always
                        ' applies.
                        If TB(I).TextBox1.Text = "" Then TB(I).TextBox1.Text = "0.00"
                    End If
                    If GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(I).Type = "Yes/No" Then
                        TB(I).TextBox1.Text = ""
                        TB(I).TextLoadType = TextLoadType.YesNo
                        TB(I).Width = 22
                        ' Yes/No fields always start at "N", in a 22-wide box.
                        If TB(I).TextBox1.Text = "" Then TB(I).TextBox1.Text = "N"
                    End If
                    If GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(I).Type = "Date" Then
                        TB(I).TextBox1.Text = ""
                        TB(I).TextLoadType = TextLoadType.DateText
                        TB(I).Width = 125
                        ' Date fields always start at the value C_MS.GetLastVchDate returns for
                        ' the BooksFrom setting.
                        If TB(I).TextBox1.Text = "" Then TB(I).TextBox1.Text = C_MS.GetLastVchDate(0, CompanyInfoIxdatix.BooksFrom)
                    End If
                Next
                ' Walks from the last slot back to the first; with three fields the calls go
                ' LM(2), LM(1), LM(0), so LM(0) ends topmost.
                For I As Integer = GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(0).NoofOptFld To 1 Step -1
                    LM(I - 1).BringToFront()
                Next
            End If
        Else
            ' Any result other than 0, 1 or 2 skips all rebuilding and leaves every slot blank and
            ' hidden.
            If no_Of_OptionalField = 2 Then
                ' This zeroes the count in GlobalConstant.ConfAccMasterOpnFldVij, but the loop below reads
                ' udtConfigOptFld_MasterConfig.
                GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(0).NoofOptFld = 0
                ' Single quotes in the group name are doubled before it is mapped to a code, as a
                ' quoted SQL string literal needs, so a name like O'Neil does not break the
                ' lookup.
                LoadConfigMastOptFld(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0))
                If udtConfigOptFld_MasterConfig(0).NoofOptFld > 0 Then
                    ' Repeats the layout of the branch for result 0, reading
                    ' udtConfigOptFld_MasterConfig for names, types, decimals and the
                    ' maintain-data flag.
                    For I As Integer = 0 To udtConfigOptFld_MasterConfig(0).NoofOptFld - 1
                        LB(I).Text = udtConfigOptFld_MasterConfig(I).Name
                        LB(I).Visible = True
                        TB(I).Visible = True
                        If udtConfigOptFld_MasterConfig(I).MaitainData = "Yes" Then
                            If I = 0 Then LM(I).ListLoadType = ListLoadType.Acc_OF1
                            If I = 1 Then LM(I).ListLoadType = ListLoadType.Acc_OF2
                            If I = 2 Then LM(I).ListLoadType = ListLoadType.Acc_OF3
                            If I = 3 Then LM(I).ListLoadType = ListLoadType.Acc_OF4
                            If I = 4 Then LM(I).ListLoadType = ListLoadType.Acc_OF5
                            If I = 5 Then LM(I).ListLoadType = ListLoadType.Acc_OF6
                            If I = 6 Then LM(I).ListLoadType = ListLoadType.Acc_OF7
                            If I = 7 Then LM(I).ListLoadType = ListLoadType.Acc_OF8
                            If I = 8 Then LM(I).ListLoadType = ListLoadType.Acc_OF9
                            If I = 9 Then LM(I).ListLoadType = ListLoadType.Acc_OF10
                            If I = 10 Then LM(I).ListLoadType = ListLoadType.Acc_OF11
                            If I = 11 Then LM(I).ListLoadType = ListLoadType.Acc_OF12
                            If I = 12 Then LM(I).ListLoadType = ListLoadType.Acc_OF13
                            If I = 13 Then LM(I).ListLoadType = ListLoadType.Acc_OF14
                            If I = 14 Then LM(I).ListLoadType = ListLoadType.Acc_OF15
                            If I = 15 Then LM(I).ListLoadType = ListLoadType.Acc_OF16
                            If I = 16 Then LM(I).ListLoadType = ListLoadType.Acc_OF17
                            If I = 17 Then LM(I).ListLoadType = ListLoadType.Acc_OF18
                            If I = 18 Then LM(I).ListLoadType = ListLoadType.Acc_OF19
                            If I = 19 Then LM(I).ListLoadType = ListLoadType.Acc_OF20
                            LM(I).Name = "LM(" & CStr(I) & ")"
                            LM(I).Visible = True
                            LM(I).TabIndex = TB(I).TabIndex
                            LM(I).BringToFront()
                            RemoveHandler LM(I).Text_KeyDown, AddressOf Text_KeyDown
                            AddHandler LM(I).Text_KeyDown, AddressOf Text_KeyDown
                            LM(I).Width = 305
                            LM(I).Top = TB(I).Top
                            LM(I).Left = TB(I).Left
                            TB(I).Visible = False
                            Application.DoEvents()

                        Else
                            ' As in the branch for result 0, Text formatting applies only when no
                            ' list replaces the box.
                            If udtConfigOptFld_MasterConfig(I).Type = "Text" Then
                                TB(I).TextLoadType = TextLoadType.ProperCase
                                TB(I).TextBox1.Text = ""
                                TB(I).Width = 305
                            End If
                        End If
                        If udtConfigOptFld_MasterConfig(I).Type = "Numeric" Then
                            TB(I).TextBox1.Text = ""
                            TB(I).TextLoadType = TextLoadType.NumbericDeci
                            TB(I).TextDecimalLen = udtConfigOptFld_MasterConfig(I).Deci
                            TB(I).Width = 125
                            ' Always true after the clear above, so every Numeric field restarts
                            ' at "0.00".
                            If TB(I).TextBox1.Text = "" Then TB(I).TextBox1.Text = "0.00"
                        End If
                        If udtConfigOptFld_MasterConfig(I).Type = "Yes/No" Then
                            TB(I).TextBox1.Text = ""
                            TB(I).TextLoadType = TextLoadType.YesNo
                            TB(I).Width = 22
                            If TB(I).TextBox1.Text = "" Then TB(I).TextBox1.Text = "N"
                        End If
                        If udtConfigOptFld_MasterConfig(I).Type = "Date" Then
                            TB(I).TextBox1.Text = ""
                            TB(I).TextLoadType = TextLoadType.DateText
                            TB(I).Width = 125
                            If TB(I).TextBox1.Text = "" Then TB(I).TextBox1.Text = C_MS.GetLastVchDate(0, CompanyInfoIxdatix.BooksFrom)
                        End If
                    Next
                    ' Same reverse order as before, leaving LM(0) on top.
                    For I As Integer = udtConfigOptFld_MasterConfig(0).NoofOptFld To 1 Step -1
                        LM(I - 1).BringToFront()
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' On Enter, "Y" shows the target button and opens its configuration straight away, passing on
    ''' the key event as the click's arguments; any other text hides the button.
    ''' </summary>
    Private Sub txtDefTarget_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDefTarget.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtDefTarget.TextBox1.Text = "Y" Then
                cmdTargetConfig.Visible = True
                cmdTargetConfig_Click(sender, e)
            Else
                cmdTargetConfig.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the button's visibility matched to the text as it changes, without opening the
    ''' configuration; only Enter does that.
    ''' </summary>
    Private Sub txtDefTarget_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDefTarget.Text_Change
        If txtDefTarget.TextBox1.Text = "Y" Then
            cmdTargetConfig.Visible = True
        Else
            cmdTargetConfig.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the target field: Enter with "Y" shows the budget button and runs its click
    ''' handler, and anything else hides it.
    ''' </summary>
    Private Sub txtDefineBudget_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDefineBudget.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtDefineBudget.TextBox1.Text = "Y" Then
                cmdBugetConfig.Visible = True
                cmdBugetConfig_Click(sender, e)
            Else
                cmdBugetConfig.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tracks each change so the budget button is visible exactly while the field reads "Y".
    ''' </summary>
    Private Sub txtDefineBudget_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDefineBudget.Text_Change
        If txtDefineBudget.TextBox1.Text = "Y" Then
            cmdBugetConfig.Visible = True
        Else
            cmdBugetConfig.Visible = False
        End If
    End Sub

End Class
