' Validates and saves the five-slot parameter configuration entered on this form when Save is
' clicked. Each visible slot must have a name and a character limit of at most 40. Turning images
' on also needs an image path and one chosen image slot. Any failure shows a message through
' frmMsgOk, focuses the offending control and stops the save. Otherwise the handler maps entry
' types and predefined names to codes, copies every setting into the ConfInventoryVij parameter
' structure, and replaces the stored ParameterConfig row for group -1 with one built by string
' concatenation before closing the form.
Imports ADODB
Partial Public Class frmParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks run in a fixed order (names, then limits, then image settings), and each failing
    ''' check exits at once, so only the first problem found is reported per click.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSave.Click

        ' Accumulates the INSERT text in three steps: names through predefined codes first, then
        ' the five HSN flags, then the five image flags and the closing zeros.
        Dim RepLipi As String

        ' Entry-type codes start at the Integer default of 0 and stay 0 when a slot is hidden or
        ' its text is neither "Open" nor "Predefined".
        Dim Entrytypecode1 As Integer
        Dim Entrytypecode2 As Integer
        Dim Entrytypecode3 As Integer
        Dim Entrytypecode4 As Integer
        Dim Entrytypecode5 As Integer

        ' Predefined-value codes stay 0 for any slot whose predefine box is hidden, and that 0 is
        ' what the INSERT writes for it.
        Dim OpenCode1 As Long
        Dim OpenCode2 As Long
        Dim OpenCode3 As Long
        Dim OpenCode4 As Long
        Dim OpenCode5 As Long

        Dim targetRec As Recordset
        targetRec = New Recordset

        ' Only visible slots are checked, because hidden slots are blanked further down. The test
        ' is against "" exactly, so a name made only of spaces passes.
        If txtParameter1.Visible = True And txtParameter1.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            ' Disposing the default instance means the next reference to frmMsgOk gets a fresh
            ' form, so each message starts from a new dialog.
            frmMsgOk.Dispose()

            Call txtParameter1.Focus()
            Exit Sub
        End If
        If txtParameter2.Visible = True And txtParameter2.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            Call txtParameter2.Focus()
            Exit Sub
        End If
        If txtParameter3.Visible = True And txtParameter3.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            Call txtParameter3.Focus()
            Exit Sub
        End If

        If txtParameter4.Visible = True And txtParameter4.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            Call txtParameter4.Focus()
            Exit Sub
        End If
        If txtParameter5.Visible = True And txtParameter5.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            Call txtParameter5.Focus()
            Exit Sub
        End If

        ' Val reads the leading number and ignores the rest. For example "45abc" gives 45 and is
        ' rejected, while a blank box gives 0 and passes.
        If txtMaxChar1.Visible = True And Val(txtMaxChar1.TextBox1.Text) > 40 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Maximum limit 40 Char. for Parameter. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            Call txtMaxChar1.Focus()
            Exit Sub
        End If

        If txtMaxChar2.Visible = True And Val(txtMaxChar2.TextBox1.Text) > 40 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Maximum limit 40 Char. for Parameter. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            Call txtMaxChar2.Focus()
            Exit Sub
        End If

        If txtMaxChar3.Visible = True And Val(txtMaxChar3.TextBox1.Text) > 40 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Maximum limit 40 Char. for Parameter. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            Call txtMaxChar3.Focus()
            Exit Sub
        End If

        If txtMaxChar4.Visible = True And Val(txtMaxChar4.TextBox1.Text) > 40 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Maximum limit 40 Char. for Parameter. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            Call txtMaxChar4.Focus()
            Exit Sub
        End If

        If txtMaxChar5.Visible = True And Val(txtMaxChar5.TextBox1.Text) > 40 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Maximum limit 40 Char. for Parameter. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            Call txtMaxChar5.Focus()
            Exit Sub
        End If
        ' Compared case-sensitively with "Y", so only that exact text turns on the image checks
        ' below.
        If txtEnableImage.TextBox1.Text = "Y" Then
            If Len(Trim(txtImagePath.TextBox1.Text)) = 0 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Image Path is Blank. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

                Call txtImagePath.Focus()
                Exit Sub

            End If
            ' Fails only when all five image slots are unchecked.
            If RBImage1.Checked = False And RBImage2.Checked = False And RBImage3.Checked = False And RBImage4.Checked = False And RBImage5.Checked = False Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "One Image should be select."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

                Call RBImage1.Focus()
                ' Pre-selects the first image slot after the message, but still exits, so the user
                ' must click Save again to accept that choice.
                RBImage1.Checked = True
                Exit Sub

            End If

        End If

        ' "Open" maps to 0 and "Predefined" to 1 below. Both tests also require the box to be
        ' visible, so a hidden slot keeps code 0 whatever its text says.
        If txtEntryType1.TextBox1.Text = "Open" And txtEntryType1.Visible = True Then Entrytypecode1 = 0
        If txtEntryType2.TextBox1.Text = "Open" And txtEntryType2.Visible = True Then Entrytypecode2 = 0
        If txtEntryType3.TextBox1.Text = "Open" And txtEntryType3.Visible = True Then Entrytypecode3 = 0
        If txtEntryType4.TextBox1.Text = "Open" And txtEntryType4.Visible = True Then Entrytypecode4 = 0
        If txtEntryType5.TextBox1.Text = "Open" And txtEntryType5.Visible = True Then Entrytypecode5 = 0

        If txtEntryType1.TextBox1.Text = "Predefined" And txtEntryType1.Visible = True Then Entrytypecode1 = 1
        If txtEntryType2.TextBox1.Text = "Predefined" And txtEntryType2.Visible = True Then Entrytypecode2 = 1
        If txtEntryType3.TextBox1.Text = "Predefined" And txtEntryType3.Visible = True Then Entrytypecode3 = 1
        If txtEntryType4.TextBox1.Text = "Predefined" And txtEntryType4.Visible = True Then Entrytypecode4 = 1
        If txtEntryType5.TextBox1.Text = "Predefined" And txtEntryType5.Visible = True Then Entrytypecode5 = 1


        ' Blanking hidden names makes both the in-memory captions and the INSERT store an empty
        ' string for unused slots. It also clears the text on the form itself.
        If txtParameter1.Visible = False Then txtParameter1.TextBox1.Text = ""
        If txtParameter2.Visible = False Then txtParameter2.TextBox1.Text = ""
        If txtParameter3.Visible = False Then txtParameter3.TextBox1.Text = ""
        If txtParameter4.Visible = False Then txtParameter4.TextBox1.Text = ""
        If txtParameter5.Visible = False Then txtParameter5.TextBox1.Text = ""

        ' Each lookup passes the slot number (1 to 5) as the second argument, so the same name can
        ' give different codes in different slots. The result goes only into the INSERT, not into
        ' ConfInventoryVij.
        If txtPredefine1.Visible = True Then
            OpenCode1 = C_MS.MasterParaName2Code(txtPredefine1.TextBox1.Text, 1, 0, -1)
        End If
        If txtPredefine2.Visible = True Then
            OpenCode2 = C_MS.MasterParaName2Code(txtPredefine2.TextBox1.Text, 2, 0, -1)
        End If
        If txtPredefine3.Visible = True Then
            OpenCode3 = C_MS.MasterParaName2Code(txtPredefine3.TextBox1.Text, 3, 0, -1)
        End If
        If txtPredefine4.Visible = True Then
            OpenCode4 = C_MS.MasterParaName2Code(txtPredefine4.TextBox1.Text, 4, 0, -1)
        End If
        If txtPredefine5.Visible = True Then
            OpenCode5 = C_MS.MasterParaName2Code(txtPredefine5.TextBox1.Text, 5, 0, -1)
        End If

        ' The settings are held in the ConfInventoryVij structure as well as written to the table
        ' below, and every slot is copied whether visible or not.
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1 = txtParameter1.TextBox1.Text
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2 = txtParameter2.TextBox1.Text
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3 = txtParameter3.TextBox1.Text
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption4 = txtParameter4.TextBox1.Text
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption5 = txtParameter5.TextBox1.Text

        ' These in-memory limits come from CInt, which rounds to the nearest integer (12.5 becomes
        ' 12), while the INSERT writes the Val result for the same box (12.5).
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr1 = CInt(txtMaxChar1.TextBox1.Text)
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr2 = CInt(txtMaxChar2.TextBox1.Text)
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr3 = CInt(txtMaxChar3.TextBox1.Text)
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr4 = CInt(txtMaxChar4.TextBox1.Text)
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr5 = CInt(txtMaxChar5.TextBox1.Text)

        ' Unlike the Entrytypecode values, these flags ignore visibility, so a hidden slot's
        ' entry-type text still sets its field. Text matching neither word leaves the field
        ' unchanged from its previous value.
        If txtEntryType1.TextBox1.Text = "Open" Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 0
        If txtEntryType1.TextBox1.Text = "Predefined" Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 1

        If txtEntryType2.TextBox1.Text = "Open" Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 0
        If txtEntryType2.TextBox1.Text = "Predefined" Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 1

        If txtEntryType3.TextBox1.Text = "Open" Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 0
        If txtEntryType3.TextBox1.Text = "Predefined" Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 1

        If txtEntryType4.TextBox1.Text = "Open" Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 0
        If txtEntryType4.TextBox1.Text = "Predefined" Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 1

        If txtEntryType5.TextBox1.Text = "Open" Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 0
        If txtEntryType5.TextBox1.Text = "Predefined" Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 1


        ' The image path is stored even when images are switched off, since the path check above
        ' applies only when images are enabled.
        ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode = MasterYesNo2TrueFalse(txtEnableHSN.TextBox1.Text)
        ConfInventoryVij.udtInvParameterDet.EnableParamterImage = MasterYesNo2TrueFalse(txtEnableImage.TextBox1.Text)
        ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath = txtImagePath.TextBox1.Text

        ' All five HSN flags are cleared before the checked ones are set, so a flag left True by
        ' an earlier save in this shared structure cannot carry over.
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP1 = False
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP2 = False
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP3 = False
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP4 = False
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP5 = False
        ' Each radio button sets only its own flag. The stored result therefore reflects exactly
        ' which of RBP1 to RBP5 are checked at this moment.
        If RBP1.Checked = True Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP1 = True
        If RBP2.Checked = True Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP2 = True
        If RBP3.Checked = True Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP3 = True
        If RBP4.Checked = True Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP4 = True
        If RBP5.Checked = True Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP5 = True

        ' Cleared first for the same reason as the HSN flags, then set from the checked image
        ' radio buttons.
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage1 = False
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage2 = False
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage3 = False
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage4 = False
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage5 = False
        If RBImage1.Checked = True Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage1 = True
        If RBImage2.Checked = True Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage2 = True
        If RBImage3.Checked = True Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage3 = True
        If RBImage4.Checked = True Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage4 = True
        If RBImage5.Checked = True Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage5 = True


        ' The INSERT has no column list, so its 37 values must follow the table's column order:
        ' the group code -1, ParamNo, then five each of names, limits, entry codes, predefined
        ' codes, HSN flags, image flags and zeros. Doubling single quotes keeps a name such as
        ' Men's inside its SQL literal as 'Men''s'. The -1 group code matches the DELETE below,
        ' which is what lets that DELETE replace this row on the next save.
        RepLipi = "Insert into  ParameterConfig VALUES (" & _
                                   -1 & "," & _
                                   ParamNo & ",'" & _
                                    txtParameter1.TextBox1.Text.Replace("'", "''") & "','" & _
                                    txtParameter2.TextBox1.Text.Replace("'", "''") & "','" & _
                                    txtParameter3.TextBox1.Text.Replace("'", "''") & "','" & _
                                    txtParameter4.TextBox1.Text.Replace("'", "''") & "','" & _
                                    txtParameter5.TextBox1.Text.Replace("'", "''") & "'," & _
                                    Val(txtMaxChar1.TextBox1.Text) & " ," & _
                                    Val(txtMaxChar2.TextBox1.Text) & "," & _
                                    Val(txtMaxChar3.TextBox1.Text) & "," & _
                                    Val(txtMaxChar4.TextBox1.Text) & "," & _
                                    Val(txtMaxChar5.TextBox1.Text) & "," & _
                                    Entrytypecode1 & "," & _
                                    Entrytypecode2 & "," & _
                                    Entrytypecode3 & "," & _
                                    Entrytypecode4 & "," & _
                                    Entrytypecode5 & "," & _
                                    OpenCode1 & "," & _
                                    OpenCode2 & "," & _
                                    OpenCode3 & "," & _
                                    OpenCode4 & "," & _
                                    OpenCode5 & "" & _
                                    ""


        ' Concatenating a Boolean into a string writes the text True or False, so these ten values
        ' reach the SQL as those words rather than as numbers.
        RepLipi = RepLipi & "," & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP1 & ", " & _
                                ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP2 & " ," & _
                                ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP3 & " ," & _
                                ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP4 & ", " & _
                                ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP5 & " "

        RepLipi = RepLipi & "," & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage1 & ", " & _
                                ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage2 & " ," & _
                                ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage3 & " ," & _
                                ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage4 & ", " & _
                                ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage5 & " "

        ' The five trailing zeros fill the last group of columns and close the value list.
        RepLipi = RepLipi & " ,0,0,0,0,0)"
        ' Removes the saved settings row for group -1 only now that the checks have passed. The INSERT
        ' writes it back with the same group code, so only one such row exists after a completed save.
        targetRec = C_EQ.RunSqlQueryExecute("Delete from  ParameterConfig where ItemGrpCode = -1 ", 1, 0, "")
        ' Runs only after the DELETE, so the freshly built row is the one left for group -1.
        C_EQ.RunSqlQueryExecute(RepLipi, 1, 0, "")

        ' Reached only when every check passed and both statements ran. Any failed check exits
        ' earlier and leaves the form open for correction.
        Me.Close()
    End Sub
End Class
