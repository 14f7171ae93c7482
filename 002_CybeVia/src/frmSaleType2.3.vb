' Handles keyboard commands and backward record stepping for a master-editing form. The form works
' on sale types when tmpSTPTType_Load is "SaleType" and on purchase types for any other value. The
' KeyDown handler routes keys to help, the master list, copy/paste, duplicate, delete, quit, save,
' tab moves and paging, with PageUp going to PageUp_MasterPrv. ModMasterCode holds the code of the
' record on screen, CopiedMaster carries a code from copy to paste, and YesNoClick carries the
' answer back from the shared frmMsgYesNo dialog, so each is set before the call that reads it.
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports GALRAZO
Imports GALRAZO.GlobalConstant
Imports GALRAZO.ModMain
Imports GALRAZO.NewGlobalConstant

Partial Public Class frmSaleType2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' LoadPrvMasterCode gets a name from the current name text and table. Single quotes in that
    ''' name are doubled (Bob's becomes Bob''s), and MasterName2Code turns it into a code of the
    ''' matching master kind. ModifyMaster_Load then runs with ModMasterCode set to that code.
    ''' </summary>
    Private Sub PageUp_MasterPrv()

        If tmpSTPTType_Load = "SaleType" Then

            ' A code of 0 means no record is loaded, so paging back does nothing.
            If ModMasterCode = 0 Then Exit Sub

            Dim oldMasterCode As Long

            ' Kept so a failed lookup, which yields 0, can restore the record on screen rather
            ' than leave the form with no code.
            oldMasterCode = ModMasterCode

            ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtSaleTypeName.TextBox1.Text, "Sale_Type").Replace("'", "''"), ConstMasters.SaleType)

            If ModMasterCode = 0 Then
                ModMasterCode = oldMasterCode
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Previous Voucher "
                frmMsgOk.lblMsg.Text = "No More Records Found."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            End If

            If ModMasterCode = 0 Then
                ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtSaleTypeName.TextBox1.Text, "Sale_Type").Replace("'", "''"), ConstMasters.SaleType)
            End If

            ModifyMaster_Load()
        Else
            ' Same steps as above, against the Purc_Type table and the PurchaseType master kind.
            If ModMasterCode = 0 Then Exit Sub

            Dim oldMasterCode As Long

            oldMasterCode = ModMasterCode

            ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtSaleTypeName.TextBox1.Text, "Purc_Type").Replace("'", "''"), ConstMasters.PurchaseType)

            If ModMasterCode = 0 Then
                ModMasterCode = oldMasterCode
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Previous Voucher "
                frmMsgOk.lblMsg.Text = "No More Records Found."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            End If

            If ModMasterCode = 0 Then
                ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtSaleTypeName.TextBox1.Text, "Purc_Type").Replace("'", "''"), ConstMasters.PurchaseType)
            End If

            ModifyMaster_Load()
        End If


    End Sub


    ''' <summary>
    ''' The branches nest. A modifier shortcut found in ShortcutUniverse is only forwarded, Alt+F1
    ''' shows help and skips everything else, and Alt+V paste excludes the delete, quit, save, tab
    ''' and paging checks.
    ''' </summary>
    Private Sub frmSaleType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Lookup keys join the modifier flag with the numeric key code, so Alt+A gives "True65".
        ' Ctrl+A gives the same key, and a key with neither modifier would start with "False".
        If GlobalConstant.ShortcutUniverse(e.Alt & e.KeyCode) Or GlobalConstant.ShortcutUniverse(e.Control & e.KeyCode) Then
            If cmdQuit.Enabled = False Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode

        Else
            ' Keys typed in list boxes and grids are not forwarded, but the checks below still run
            ' for them.
            If Not Me.ActiveControl.GetType.Name = "KPListBox" And Not Me.ActiveControl.GetType.Name = "KPGridW" Then

                If cmdQuit.Enabled = False Then Exit Sub
                KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
            End If



            ' F11 opens the master list for the same master kind as this form.
            If e.KeyCode = Keys.F11 And e.Alt = False Then
                If cmdQuit.Enabled = False Then Exit Sub

                If tmpSTPTType_Load = "SaleType" Then
                    frmMasterList.NewMasterType = ConstMasters.SaleType
                Else
                    frmMasterList.NewMasterType = ConstMasters.PurchaseType
                End If
                frmMasterList.ShowDialog(Me)
                frmMasterList.Dispose()
            End If

            If e.KeyCode = Keys.F1 And e.Alt Then
                frmMsgOk.MsgImg.Image = My.Resources.Question
                frmMsgOk.lblTitle.Text = "Alert !"
                frmMsgOk.lblMsg.Text = "Help file Coming Soon."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

            Else
                If e.KeyCode = Keys.F12 And e.Alt = False Then
                    If cmdQuit.Enabled = False Then Exit Sub

                    ' Preset to 27 so that closing the dialog without choosing matches neither the
                    ' Duplicate (0) branch nor the Copy (1) branch.
                    YesNoClick = 27
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.smile
                    frmMsgYesNo.lblTitle.Text = "Alert"
                    frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
                    frmMsgYesNo.cmdOk.Text = "Copy"
                    frmMsgYesNo.cmdCancel.Text = "Duplicate"
                    frmMsgYesNo.ShowDialog()
                    frmMsgYesNo.Dispose()

                    If YesNoClick = 0 Then 'DUPLICATE

                        ' Duplicate opens a second, modal instance of this form seeded with this
                        ' record's code, mode and Master_Duplicate. Unlike Copy, it does not
                        ' require a code above 0.
                        Dim frm As New frmSaleType2

                        CopiedMaster = ModMasterCode


                        frm.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                        frm.ModMasterCode = ModMasterCode
                        frm.tmpSTPTType_Load = tmpSTPTType_Load
                        frm.Master_Duplicate = True
                        frm.ShowDialog(Me)
                        frm.Dispose()

                    ElseIf YesNoClick = 1 And ModMasterCode > 0 Then 'COPY


                        frmMsgOk.MsgImg.Image = My.Resources.smile
                        frmMsgOk.lblTitle.Text = "Master Copied !"
                        frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()

                        CopiedMaster = ModMasterCode
                        Exit Sub
                    End If
                End If

                If e.KeyCode = Keys.V And e.Alt Then
                    If cmdQuit.Enabled = False Then Exit Sub

                    If CopiedMaster = 0 Then

                        frmMsgOk.MsgImg.Image = My.Resources.cry
                        frmMsgOk.lblTitle.Text = "No Master Available !"
                        frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()

                    ElseIf CopiedMaster > 0 Then

                        ' Preset to 0 so a dialog closed without an answer counts as No.
                        YesNoClick = 0

                        frmMsgYesNo.MsgImg.Image = My.Resources.Question
                        frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                        frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()

                        If YesNoClick = 0 Or YesNoClick = 27 Then
                            Exit Sub
                        End If
                        ' The copied code is borrowed only for ModifyMaster_Load and then reset to
                        ' 0. Delete, copy and PageUp all need a code above 0, so none of them acts
                        ' on the source record from this form.
                        ModMasterCode = CopiedMaster

                        ModifyMaster_Load()

                        ModMasterCode = 0
                    End If

                Else
                    ' And binds tighter than Or, so this matches Alt+D or F8, and either one only
                    ' when a record is loaded.
                    If (e.KeyCode = Keys.D And e.Alt Or e.KeyCode = Keys.F8) And ModMasterCode > 0 Then
                        If cmdQuit.Enabled = False Then Exit Sub


                        ' Deleting needs both delete and modify rights for the active master kind.
                        If (ConfUserControl.MasterDetails.SaleType_Delete = False Or ConfUserControl.MasterDetails.SaleType_Modify = False) And tmpSTPTType_Load = "SaleType" Then
                            Exit Sub
                        End If
                        If (ConfUserControl.MasterDetails.PurchaseType_Delete = False Or ConfUserControl.MasterDetails.PurchaseType_Modify = False) And Not tmpSTPTType_Load = "SaleType" Then
                            Exit Sub
                        End If


                        If ModMasterCode > 0 Then

                            ' A blank result from GetMasterExistInMaster lets the delete go ahead
                            ' after confirmation. Any other text is shown instead, and nothing is
                            ' deleted.
                            If Not Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then

                                YesNoClick = 0
                                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()

                                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                                DeleteMaster(ModMasterCode)
                                Me.Close()
                            Else
                                frmMsgOk.MsgImg.Image = My.Resources.delete
                                frmMsgOk.lblTitle.Text = "Delete Master ?"
                                frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                                frmMsgOk.ShowDialog(Me)
                                frmMsgOk.Dispose()
                                Exit Sub
                            End If
                        End If
                    End If

                    If e.KeyCode = Keys.Escape Then
                        If cmdQuit.Enabled = False Then Exit Sub


                        ' These two values are cleared before the question is asked, so they stay
                        ' cleared even when the answer is No.
                        Master_F3 = ""
                        Master_AltM = ""
                        YesNoClick = 0
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Quit"
                        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        ' Only an explicit Yes closes the form. Quitting checks no name: Mono
                        ' validates the boxes on Close, and an Enter pressed before would report a
                        ' blank name.
                        If YesNoClick = 1 Then
                            refreshTest = False
                            Me.Close()
                        End If

                    Else
                        ' And binds tighter than Or, so cmdSave.Enabled applies only to the F2
                        ' term. Ctrl+S or Alt+S with save disabled still enters here and is
                        ' stopped on the next line. F2 saves only when Button31 is visible and
                        ' cmdSave is enabled.
                        If e.KeyCode = Keys.S And e.Control Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And Button31.Visible) And cmdSave.Enabled Then
                            If cmdSave.Enabled = False Then Exit Sub

                            cmdSave_Click(sender, e)
                        ElseIf (e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2) And TabControl1.SelectedIndex < TabControl1.TabCount - 1 Then
                            TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
                        ElseIf e.KeyCode = Keys.F1 And TabControl1.SelectedIndex > 0 Then
                            TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
                        End If

                        ' Like the other record commands, paging is ignored while cmdQuit is
                        ' disabled.
                        If e.KeyCode = Keys.PageDown Then
                            If cmdQuit.Enabled = False Then Exit Sub

                            PageDown_MasterNext()
                        End If

                        If e.KeyCode = Keys.PageUp Then
                            If cmdQuit.Enabled = False Then Exit Sub

                            PageUp_MasterPrv()
                        End If
                    End If
                End If
            End If
        End If
    End Sub


End Class
