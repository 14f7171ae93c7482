' Handles the shortcut commands of the master list screen. The KpBackScreen1 control raises
' ShortCutId, and the handler picks an action by comparing the sender's caption. Export goes
' through the frmExport dialog and then to ExportXls or ExportCSVFile, and copy goes through
' CopyListViewToClipboard. Delete walks MastList.SelectedItems for the master type held in
' NewMasterType. It turns each selected row into a master code, screens it against built-in
' masters and against GetMasterExistInMaster, confirms once through frmMsgYesNo, calls
' DeleteMaster, and rebuilds the list with that type's loader. The dialogs report back through the
' shared YesNoClick value, which the code clears before a prompt and reads after it closes.
Imports CybeVia.CompInfo
Imports CybeVia.GlobalConstant
Partial Public Class frmMasterList
    Inherits System.Windows.Forms.Form

#Region " KeyBoard Shot Cut "
    ''' <summary>
    ''' The command is chosen by the caption of the shortcut that raised the event, read late-bound
    ''' through sender.text. A caption changed on the control must be changed here too, or the
    ''' command quietly does nothing. A caption that matches no branch falls through with no action
    ''' at all.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As EventArgs) Handles KpBackScreen1.ShortCutId
        ' Help has no action here; the empty branch only stops this caption from reaching the
        ' later tests.
        If sender.text = "F1 - Help" Then
        ElseIf sender.text = "Esc. - Quit" Then
            ' Quit closes this form at once, with no prompt and no check for pending work.
            Me.Close()
        ElseIf sender.text = "Export XLS-[E]" Then
            ' The suggested export path is a backslash, the screen title, a space and today's date
            ' formatted dd-MM-yyyy, so a title of Account List becomes \Account List followed by
            ' the day, month and four-digit year joined by dashes.
            frmExport.FilePath = "\" & KpBackScreen1.lblTitle.Text & " " & Format(Now, "dd-MM-yyyy")
            ' frmExport is shown modally and disposed as soon as it closes. With the VB default
            ' form instance, the next access to frmExport builds a fresh form, so the FilePath set
            ' above must be assigned before each showing. The user's choice is carried out of the
            ' dialog by CustomReportModule.FormatType and YesNoClick, which are read after it
            ' closes.
            frmExport.ShowDialog()
            frmExport.Dispose()
            ' Only the format names Excel and CSV lead to an export; any other FormatType value
            ' ends the handler with nothing written.
            If CustomReportModule.FormatType = "Excel" Then
                ' A YesNoClick of 0 after the export dialog is treated as cancel, so the export
                ' routine is never called.
                If YesNoClick = 0 Then Exit Sub
                ' ExportXls takes no arguments, so the target path and the rows it writes come
                ' from state held by this form or set by the export dialog.
                Call ExportXls()
            ElseIf CustomReportModule.FormatType = "CSV" Then
                If YesNoClick = 0 Then Exit Sub
                ' The CSV route uses the same cancel test as the Excel route before handing over
                ' to ExportCSVFile.
                Call ExportCSVFile()
            End If
        ElseIf sender.text = "Alt C - Copy" Then
            ' Copy passes the whole MastList ListView to CopyListViewToClipboard; which rows and
            ' columns end up on the clipboard is decided there.
            Call CopyListViewToClipboard(MastList)
        ElseIf sender.text = "F8 - Delete" Then
            ' lngMastCode holds the code of the row being handled and is overwritten for every
            ' selected item in whichever branch runs.
            Dim lngMastCode As Long = 0
            Dim iFocusNo As Long
            ' iFocusNo starts at 2, so the first deletable row shows the confirmation prompt.
            ' After a Yes it becomes 1, and the empty iFocusNo = 1 branch sends later rows
            ' straight to DeleteMaster. The result is one confirmation per delete command, however
            ' many rows are selected. Rows that are refused as built-in or in use never use up
            ' that confirmation.
            iFocusNo = 2
            ' For account masters the row text is the master name, which C_MS.MasterName2Code
            ' resolves to a code under type 2.
            If NewMasterType = 2 Then 'Account
                ' SelectedItems is walked in its own order. Each refused row shows its own modal
                ' message, so selecting three built-in accounts produces three OK boxes before the
                ' list reloads.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = C_MS.MasterName2Code(mitem.Text, 2)
                    ' Seven fixed account codes (1, 2, 3, 4, 5, 108 and 1090) are refused
                    ' outright. A row that resolves to 108, for example, shows the predefined
                    ' message, and the loop moves on without prompting.
                    If (lngMastCode = 2 Or lngMastCode = 1 Or lngMastCode = 1090) Or lngMastCode = 108 Or lngMastCode = 5 Or lngMastCode = 4 Or lngMastCode = 3 Then
                        ' YesNoClick is cleared before the OK box so that a value left over from
                        ' an earlier dialog cannot be read later as an answer.
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                        frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                        ' ShowDialog(Me) makes this form the owner, so the message sits over the
                        ' list and blocks it until dismissed.
                        frmMsgOk.ShowDialog(Me)
                        ' Disposing at once means the next use of frmMsgOk through its default
                        ' instance gets a new form, so the image, title and text are set fresh
                        ' each time.
                        frmMsgOk.Dispose()
                    ElseIf lngMastCode > 0 Then
                        ' GetMasterExistInMaster returns text that says where the code is still
                        ' referenced. Any non-blank result blocks the deletion, and the same text,
                        ' fetched a second time, becomes the message body. A code of zero or less
                        ' skips both the check and the delete.
                        If Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                            frmMsgOk.MsgImg.Image = My.Resources.delete
                            frmMsgOk.lblTitle.Text = "Delete Master ?"
                            ' The usage text is requested again rather than kept from the test
                            ' above, so both calls must return the same text for the message to
                            ' match the decision.
                            frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                        Else
                            ' Empty branch: the prompt was already answered Yes during this
                            ' command, so control drops through to DeleteMaster.
                            If iFocusNo = 1 Then
                            ElseIf iFocusNo = 0 Then
                                Exit Sub
                            Else
                                ' The answer is cleared first, so closing the prompt without
                                ' choosing leaves 0, which counts as No.
                                YesNoClick = 0
                                ' tmpfocusNo is set on the dialog before it is shown; what it
                                ' changes happens inside frmMsgYesNo.
                                frmMsgYesNo.tmpfocusNo = True
                                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                                frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                                frmMsgYesNo.ShowDialog(Me)
                                ' After Dispose, YesNoClick is all that remains of the user's
                                ' answer, which is why the test below reads it rather than the
                                ' dialog.
                                frmMsgYesNo.Dispose()
                                ' The prompt is marked as answered before the answer is tested. On
                                ' a refusal the sub exits on the next line, so the flag only
                                ' matters once the user has said Yes.
                                iFocusNo = 1
                                ' A YesNoClick of 0 or 27 abandons the whole command, leaves the
                                ' remaining selected rows alone and skips the list reload. Because
                                ' the prompt comes before the first DeleteMaster call, nothing has
                                ' been deleted at that point.
                                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                            End If
                            ' DeleteMaster receives the resolved code with 0 as its second
                            ' argument, in this branch and in every other branch of the handler.
                            Call DeleteMaster(lngMastCode, 0)
                        End If
                    End If
                Next
                ' The account list is rebuilt after the loop, so rows removed by DeleteMaster
                ' disappear while refused rows stay visible.
                LoadAccountListMaster()
            ElseIf NewMasterType = 1 Then 'AccGroup
                ' Account groups resolve names under type 1 and refuse every code below 1390. Code
                ' 1389 is refused as built-in, while 1390 goes on to the usage check.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = C_MS.MasterName2Code(mitem.Text, 1)
                    ' This test catches every code under 1390, including 0 and negatives, so the
                    ' lngMastCode > 0 test that follows is always true when reached.
                    If lngMastCode < 1390 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    ElseIf lngMastCode > 0 Then
                        ' Only codes that passed the built-in guard get here; a referenced group
                        ' shows its usage text and keeps its row.
                        If Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                            frmMsgOk.MsgImg.Image = My.Resources.delete
                            frmMsgOk.lblTitle.Text = "Delete Master ?"
                            frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                        Else
                            ' The same single-confirmation gate as the account branch, sharing
                            ' iFocusNo across the loop.
                            If iFocusNo = 1 Then
                            ElseIf iFocusNo = 0 Then
                                Exit Sub
                            Else
                                YesNoClick = 0
                                frmMsgYesNo.tmpfocusNo = True
                                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                                frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()
                                iFocusNo = 1
                                ' Cancelling here returns before LoadAccountGroupMaster, so the
                                ' list stays exactly as it was shown.
                                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                            End If
                            Call DeleteMaster(lngMastCode, 0)
                        End If
                    End If
                Next
                ' Rebuilding the group list makes it match what DeleteMaster left.
                LoadAccountGroupMaster()
            ElseIf NewMasterType = 7 Then 'Currency
                ' Currencies are looked up by name under type 7 and refused below 1390. Unlike the
                ' group branches, the usage check is an ElseIf of the floor test, so a referenced
                ' currency shows its usage message before any positive-code test is made.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = C_MS.MasterName2Code(mitem.Text, 7)
                    If lngMastCode < 1390 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    ElseIf Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    ElseIf lngMastCode > 0 Then
                        ' Reached only for codes of 1390 or more that GetMasterExistInMaster
                        ' reports as unreferenced, so the lngMastCode > 0 guard around this block
                        ' always holds.
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        ' The currency row is removed only after the single confirmation has been
                        ' given during this command.
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' LoadCurrency runs only when the loop finishes, that is, when no prompt was
                ' cancelled along the way.
                LoadCurrency()
            ElseIf NewMasterType = 5 Then 'ItemGroup
                ' Item groups follow the account-group pattern: a type 5 lookup, the 1390 floor,
                ' then a nested positive-code test around the usage check.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = C_MS.MasterName2Code(mitem.Text, 5)
                    If lngMastCode < 1390 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    ElseIf lngMastCode > 0 Then
                        If Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                            frmMsgOk.MsgImg.Image = My.Resources.delete
                            frmMsgOk.lblTitle.Text = "Delete Master ?"
                            frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                        Else
                            If iFocusNo = 1 Then
                            ElseIf iFocusNo = 0 Then
                                Exit Sub
                            Else
                                YesNoClick = 0
                                frmMsgYesNo.tmpfocusNo = True
                                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                                frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()
                                iFocusNo = 1
                                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                            End If
                            ' From the second deletable item group onward this call is reached
                            ' without any prompt.
                            Call DeleteMaster(lngMastCode, 0)
                        End If
                    End If
                Next
                ' Runs after every selected item group has been handled; a No at the prompt
                ' returns before this line.
                LoadItemGroupMaster()
            ElseIf NewMasterType = 16 Then 'Unit Convertion
                ' Unit conversions have no built-in guard and no positive-code test. Whatever
                ' MasterName2Code returns under type 16 goes straight to the usage check, and if
                ' the usage text is blank, on to the prompt and DeleteMaster.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = C_MS.MasterName2Code(mitem.Text, 16)
                    ' With no earlier filter, this usage check alone decides whether a unit
                    ' conversion row can be deleted.
                    If Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' The unit conversion list is reloaded so the deleted rows no longer appear.
                LoadUnitConvertionMaster()
            ElseIf NewMasterType = 6 Then 'item
                ' Items are looked up under type 6 with the 1390 floor. Codes at or above it go to
                ' the usage check, and only unreferenced ones reach the prompt.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = C_MS.MasterName2Code(mitem.Text, 6)
                    If lngMastCode < 1390 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    ElseIf Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        ' An item reaches DeleteMaster only when its code is at least 1390 and its
                        ' usage text is blank.
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' LoadItemMaster refreshes the item list once, after all selected rows are
                ' processed.
                LoadItemMaster()
            ElseIf NewMasterType = 8 Then 'Unit Master
                ' Unit masters refuse only code 455. Every other positive code is checked for
                ' usage, and a code of zero or less is skipped without any message.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = C_MS.MasterName2Code(mitem.Text, 8)
                    ' The comparison is exact, so code 455 alone counts as built-in; 454 or 456,
                    ' for instance, continue to the usage check.
                    If lngMastCode = 455 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    ElseIf lngMastCode > 0 Then
                        If Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                            frmMsgOk.MsgImg.Image = My.Resources.delete
                            frmMsgOk.lblTitle.Text = "Delete Master ?"
                            frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                        Else
                            If iFocusNo = 1 Then
                            ElseIf iFocusNo = 0 Then
                                Exit Sub
                            Else
                                YesNoClick = 0
                                frmMsgYesNo.tmpfocusNo = True
                                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                                frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()
                                iFocusNo = 1
                                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                            End If
                            ' A unit is deleted only after it passed the 455 test, the
                            ' positive-code test and the usage check.
                            Call DeleteMaster(lngMastCode, 0)
                        End If
                    End If
                Next
                ' The unit list is rebuilt to match the deletions.
                LoadUnitMaster()
            ElseIf NewMasterType = 9 Then 'Bill Sundry Master
                ' Bill sundries, type 9, have neither a built-in guard nor a positive-code test;
                ' the code from MasterName2Code is passed on as it comes.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = C_MS.MasterName2Code(mitem.Text, 9)
                    If Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        ' Bill sundry deletion depends only on blank usage text and the one
                        ' confirmation.
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' LoadBillSundryMaster repopulates the list after the loop.
                LoadBillSundryMaster()
            ElseIf NewMasterType = 10 Then 'MCGroup
                ' MC groups, type 10: codes under 1390 are refused, referenced ones show their
                ' usage text, and the rest are confirmed once and deleted.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = C_MS.MasterName2Code(mitem.Text, 10)
                    If lngMastCode < 1390 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                        frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    ElseIf Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' The MC group list is reloaded once all selected rows are handled.
                LoadMCGroupMaster()
            ElseIf NewMasterType = 11 Then 'MC
                ' MC masters use the same three-way split as MC groups, with name lookup under
                ' type 11.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = C_MS.MasterName2Code(mitem.Text, 11)
                    If lngMastCode < 1390 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                        frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    ElseIf Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' LoadMCMaster refreshes the list after the deletions.
                LoadMCMaster()
            ElseIf NewMasterType = 13 Then 'Sale Type
                ' Sale types, type 13, have no built-in guard. Only a positive code is considered,
                ' so a name that resolves to zero or less is passed over with no message.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = C_MS.MasterName2Code(mitem.Text, 13)
                    If lngMastCode > 0 Then
                        If Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                            frmMsgOk.MsgImg.Image = My.Resources.delete
                            frmMsgOk.lblTitle.Text = "Delete Master ?"
                            frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                        Else
                            If iFocusNo = 1 Then
                            ElseIf iFocusNo = 0 Then
                                Exit Sub
                            Else
                                YesNoClick = 0
                                frmMsgYesNo.tmpfocusNo = True
                                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                                frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()
                                iFocusNo = 1
                                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                            End If
                            Call DeleteMaster(lngMastCode, 0)
                        End If
                    End If
                Next
                ' The sale type list is rebuilt after the loop.
                LoadSaleTypeMaster()
            ElseIf NewMasterType = 14 Then 'Purchase Type
                ' Purchase types mirror sale types with lookup type 14: a positive code, then the
                ' usage check, the single prompt and the delete.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = C_MS.MasterName2Code(mitem.Text, 14)
                    If lngMastCode > 0 Then
                        If Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                            frmMsgOk.MsgImg.Image = My.Resources.delete
                            frmMsgOk.lblTitle.Text = "Delete Master ?"
                            frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                        Else
                            If iFocusNo = 1 Then
                            ElseIf iFocusNo = 0 Then
                                Exit Sub
                            Else
                                YesNoClick = 0
                                frmMsgYesNo.tmpfocusNo = True
                                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                                frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()
                                iFocusNo = 1
                                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                            End If
                            Call DeleteMaster(lngMastCode, 0)
                        End If
                    End If
                Next
                ' LoadPurchaseTypeMaster runs once after all selected purchase types are handled.
                LoadPurchaseTypeMaster()
            ElseIf NewMasterType = 19 Then 'SalesMan Master
                ' Salesmen, type 19, use the 1390 floor, with the usage check as the next ElseIf.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = C_MS.MasterName2Code(mitem.Text, 19)
                    If lngMastCode < 1390 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                        frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    ElseIf Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' The salesman list is reloaded to reflect what was deleted.
                LoadSalesMan()
            ElseIf NewMasterType = 56 Then 'State
                ' State rows are not looked up by name: the row text is converted with Val, so the
                ' first column must show the numeric code. For example, "12" gives 12, while text
                ' with no leading digits gives 0.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = Val(mitem.Text)
                    ' Nothing filters the code before this line, so a Val result of 0 still goes
                    ' to GetMasterExistInMaster, and if that returns blank, on to the prompt and
                    ' DeleteMaster.
                    If Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' LoadState rebuilds the state list after the loop.
                LoadState()
            ElseIf NewMasterType = 114 Then 'City
                ' Cities take the same numeric-text path as states: Val on the row text, the usage
                ' check, then the shared confirmation.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = Val(mitem.Text)
                    If Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' The city list is reloaded once every selected row has been processed.
                LoadCity()
            ElseIf NewMasterType = 55 Then 'County
                ' Counties read the numeric row text through Val, with no built-in or
                ' positive-code guard.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = Val(mitem.Text)
                    If Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' LoadCounty refreshes the list after the deletions.
                LoadCounty()
            ElseIf NewMasterType = 70 Then 'Transport
                ' Transport masters are identified by the numeric first column and go straight to
                ' the usage check.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = Val(mitem.Text)
                    If Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' The transport list is rebuilt after the loop.
                LoadTransport()
            ElseIf NewMasterType = 112 Then 'Department
                ' Departments take the same Val-based path; only a non-blank usage text blocks
                ' deletion.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = Val(mitem.Text)
                    If Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' LoadDepartement repopulates the department list.
                LoadDepartement()
            ElseIf NewMasterType = 111 Then 'TradeAccount
                ' Trade account rows are also numeric codes read with Val, and this type has no
                ' built-in list.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = Val(mitem.Text)
                    If Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' loadtradelist refreshes the trade account rows after the loop.
                loadtradelist()
            ElseIf NewMasterType = 130 Then 'Bin
                ' BinMaster is declared once and reassigned for each selected row with the
                ' structure returned by C_MConfig.LoadBinMaster.
                Dim BinMaster As GALRAZO.MasterConfig.udtMasterBin
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = Val(mitem.Text)
                    ' Bins read the code with Val, then load the bin record so that its DefaultBin
                    ' flag, rather than a numeric range, decides whether the bin is built-in.
                    BinMaster = C_MConfig.LoadBinMaster(lngMastCode)
                    ' A bin flagged as default is refused whatever its code; a non-default bin
                    ' goes on to the usage check.
                    If BinMaster.DefaultBin = True Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    ElseIf Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        ' A bin reaches DeleteMaster only when it is not the default bin and
                        ' nothing references it.
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' LoadBin rebuilds the bin list.
                LoadBin()
            ElseIf NewMasterType = 201 Then 'TDSTCS
                ' TDSTCS masters read the numeric code with Val and rely only on the usage check.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = Val(mitem.Text)
                    If Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' LoadTDSTCS refreshes the list after the loop.
                LoadTDSTCS()
            ElseIf NewMasterType = 25 Then 'TaxCategory Master
                ' Tax categories, type 25, are looked up by name and handled only when the code is
                ' positive; there is no built-in guard.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = C_MS.MasterName2Code(mitem.Text, 25)
                    If lngMastCode > 0 Then
                        If Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                            frmMsgOk.MsgImg.Image = My.Resources.delete
                            frmMsgOk.lblTitle.Text = "Delete Master ?"
                            frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                        Else
                            If iFocusNo = 1 Then
                            ElseIf iFocusNo = 0 Then
                                Exit Sub
                            Else
                                YesNoClick = 0
                                frmMsgYesNo.tmpfocusNo = True
                                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                                frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()
                                iFocusNo = 1
                                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                            End If
                            Call DeleteMaster(lngMastCode, 0)
                        End If
                    End If
                Next
                ' The tax category list is reloaded once all selected rows are handled.
                LoadTaxCategory()
            ElseIf NewMasterType = 100 Then 'AccCatGrp 
                ' AccCatGrp masters, type 100, are refused below 1390 and then checked for usage.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = C_MS.MasterName2Code(mitem.Text, 100)

                    If lngMastCode < 1390 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                        frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    ElseIf Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' LoadAccCatGrpMaster rebuilds the list after the deletions.
                LoadAccCatGrpMaster()
            ElseIf NewMasterType = 101 Then 'AccCat 
                ' AccCat masters, type 101, follow the same floor-then-usage order.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = C_MS.MasterName2Code(mitem.Text, 101)

                    If lngMastCode < 1390 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                        frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    ElseIf Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' The AccCat list is refreshed after the loop.
                LoadAccCatMaster()
            ElseIf NewMasterType = 102 Then 'Item Cat Grp 
                ' Item category groups, type 102, apply the 1390 floor and the usage check before
                ' the shared prompt.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = C_MS.MasterName2Code(mitem.Text, 102)
                    If lngMastCode < 1390 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                        frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    ElseIf Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' LoadItemCatGrpMaster repopulates the list.
                LoadItemCatGrpMaster()
            ElseIf NewMasterType = 113 Then 'Item Cat 
                ' Type 113 rows use the same three-way split, with lookup under type 113.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = C_MS.MasterName2Code(mitem.Text, 113)
                    If lngMastCode < 1390 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                        frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    ElseIf Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                LoadAccCatGrpMaster()
            ElseIf NewMasterType = 103 Then 'Item Cat 
                ' Type 103 rows go through the name lookup, the 1390 floor, the usage check and
                ' then the single confirmation.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = C_MS.MasterName2Code(mitem.Text, 103)
                    If lngMastCode < 1390 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                        frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    ElseIf Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' LoadItemCatMaster refreshes the list after the loop.
                LoadItemCatMaster()
            ElseIf NewMasterType = 116 Then 'Standard Narration
                ' Standard narrations combine the numeric path with the floor. The code comes from
                ' Val on the row text, and any value under 1390 is refused as built-in, including
                ' the 0 that non-numeric text yields.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = Val(mitem.Text)
                    If lngMastCode < 1390 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                        frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    ElseIf Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' LoadStandardNarration rebuilds the narration list.
                LoadStandardNarration()
            ElseIf NewMasterType = 30 Then 'Disc Structure
                ' Discount structures read the code with Val and act only on positive codes; there
                ' is no built-in list.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = Val(mitem.Text)
                    If lngMastCode > 0 Then
                        If Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                            frmMsgOk.MsgImg.Image = My.Resources.delete
                            frmMsgOk.lblTitle.Text = "Delete Master ?"
                            frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                        Else
                            If iFocusNo = 1 Then
                            ElseIf iFocusNo = 0 Then
                                Exit Sub
                            Else
                                YesNoClick = 0
                                frmMsgYesNo.tmpfocusNo = True
                                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                                frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()
                                iFocusNo = 1
                                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                            End If
                            Call DeleteMaster(lngMastCode, 0)
                        End If
                    End If
                Next
                ' The discount structure list is reloaded after the loop.
                LoadDiscStructure()
            ElseIf NewMasterType = 31 Then 'Mark Structure
                ' Mark structures use the same Val and positive-code path as discount structures.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = Val(mitem.Text)
                    If lngMastCode > 0 Then
                        If Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                            frmMsgOk.MsgImg.Image = My.Resources.delete
                            frmMsgOk.lblTitle.Text = "Delete Master ?"
                            frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                        Else
                            If iFocusNo = 1 Then
                            ElseIf iFocusNo = 0 Then
                                Exit Sub
                            Else
                                YesNoClick = 0
                                frmMsgYesNo.tmpfocusNo = True
                                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                                frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()
                                iFocusNo = 1
                                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                            End If
                            Call DeleteMaster(lngMastCode, 0)
                        End If
                    End If
                Next
                ' LoadMarkStructure refreshes the list.
                LoadMarkStructure()
            ElseIf NewMasterType = 109 Then 'Contact
                ' Contacts, type 109, are looked up by name, with the 1390 floor ahead of the
                ' usage check.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = C_MS.MasterName2Code(mitem.Text, 109)
                    If lngMastCode < 1390 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                        frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    ElseIf Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' The contact list is rebuilt once all selected rows are handled.
                LoadContactMaster()
            ElseIf NewMasterType = 110 Then 'ContactGroup
                ' Contact groups, type 110, follow the contact pattern with their own lookup type.
                For Each mitem As ListViewItem In MastList.SelectedItems
                    lngMastCode = C_MS.MasterName2Code(mitem.Text, 110)
                    If lngMastCode < 1390 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                        frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    ElseIf Len(Trim(GetMasterExistInMaster(lngMastCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(lngMastCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    Else
                        If iFocusNo = 1 Then
                        ElseIf iFocusNo = 0 Then
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete selected Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            iFocusNo = 1
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                        End If
                        Call DeleteMaster(lngMastCode, 0)
                    End If
                Next
                ' This is the last branch. A NewMasterType value not listed above makes the delete
                ' command do nothing, not even a reload.
                LoadContactGroupMaster()
            End If


        End If
    End Sub
#End Region

End Class
