' Handles the Save button of a configuration form. It copies header settings and four grids of
' field definitions into the shared GlobalConstant configuration objects and checks that every
' grid row has a name. It then rewrites the matching Configuration2 rows in the database. Control
' runs in a fixed order: copy header values, size four arrays from the grids, validate and fill
' each array, delete the old rows for MasterCode 8 with MasterTypes 8, 7, 6 and 5, insert new rows
' through C_Config.SaveConfiguration2, and set ListFormat. Validation finishes before any delete,
' so a blank name leaves the database unchanged; after saving, the global objects are reloaded and
' the form closes.
Imports GALRAZO.ConfigurationInfo
Partial Public Class frmConfigMaster
    Inherits System.Windows.Forms.Form


    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        ' Both buttons stay disabled for the whole save and are re-enabled on every exit path, the
        ' early validation exits as well as the normal end, so a second click cannot start an
        ' overlapping save.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False
        Dim AryTxtBotACC As String() = Split(txtBottomAcc.Text, vbNewLine)
        Dim i, j As Integer

        'UDT PROCESSING

        GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccListShownBy = KpListDefault4.ListBox1.SelectedIndex
        ' Account header settings are copied as the raw text or list index. They are converted
        ' only later, with CInt, CBool and CStr, when each ConfigDetails record is built.
        GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccNoOfField = KpTextBox1.TextBox1.Text
        GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField1Width = KpTextBox3.TextBox1.Text
        GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField2Width = KpTextBox4.TextBox1.Text
        GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField3Width = KpTextBox5.TextBox1.Text
        ' The two Yes/No text boxes go through MasterYesNo2TrueFalse here, and the result is later
        ' passed through CBool into B1 and B2.
        GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccEnableAdditionField = MasterYesNo2TrueFalse(txtEnable.TextBox1.Text)
        GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccEnableBottomDetail = MasterYesNo2TrueFalse(KpTextBox2.TextBox1.Text)
        GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField1 = KpListDefault1.TextBox1.Text
        GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField2 = KpListDefault2.TextBox1.Text
        GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField3 = KpListDefault3.TextBox1.Text

        'UDT PROCESSING
        GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmListShownBy = KpListDefault5.ListBox1.SelectedIndex
        ' The item block mirrors the account block, but its text boxes are numbered in reverse:
        ' KpTextBox8 holds the field 1 width and KpTextBox6 the field 3 width. Match these
        ' controls by their role on the form, not by their number.
        GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmNoOfField = KpTextBox10.TextBox1.Text
        GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField1Width = KpTextBox8.TextBox1.Text
        GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField2Width = KpTextBox7.TextBox1.Text
        GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField3Width = KpTextBox6.TextBox1.Text
        GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmEnableAdditionField = MasterYesNo2TrueFalse(KpTextBox11.TextBox1.Text)
        GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmEnableBottomDetail = MasterYesNo2TrueFalse(KpTextBox9.TextBox1.Text)
        GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField1 = KpListDefault8.TextBox1.Text
        GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField2 = KpListDefault7.TextBox1.Text
        GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField3 = KpListDefault6.TextBox1.Text
        '----------------- Configuration Grid Saving
        ReDim GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(KpGridW1.Grid.RowCount)
        ReDim GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(KpGridW2.Grid.RowCount)
        ReDim GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(KpGridW3.Grid.RowCount)
        ReDim GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(KpGridW4.Grid.RowCount)

        ' MasterCode 8 with MasterType 8, 7, 6 and 5 identifies the account, item, MC and contact
        ' records. These pairs must match the literals in the Delete and Update statements below,
        ' or old rows would survive or ListFormat would change the wrong rows.
        GlobalConstant.ConfAccMasterOpnFldVij.MasterCode = 8
        GlobalConstant.ConfAccMasterOpnFldVij.MasterType = 8
        GlobalConstant.ConfItmMasterOpnFldVij.MasterCode = 8
        GlobalConstant.ConfItmMasterOpnFldVij.MasterType = 7
        GlobalConstant.ConfMCMasterOpnFldVij.MasterCode = 8
        GlobalConstant.ConfMCMasterOpnFldVij.MasterType = 6
        GlobalConstant.ConfContactMasterOpnFldVij.MasterCode = 8
        GlobalConstant.ConfContactMasterOpnFldVij.MasterType = 5

        '==================================
        For i = 0 To UBound(GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount) - 1

            ' A blank Name in any row aborts the whole save before the database is touched. The
            ' global objects keep whatever was copied into them so far, and the reload at the end
            ' of the method does not run.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Name).Value = "" Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Field Name not Allowed."
                frmMsgOk.ShowDialog(Me)
                ' Disposing after ShowDialog means the next reference to the default frmMsgOk
                ' instance creates a fresh form.
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                cmdSave.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If

            ' Val reads only the leading number in the cell text, so a blank or non-numeric
            ' decimal cell becomes 0 instead of raising an error.
            GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).Deci = Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Decimal).Value)
            GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).MaitainData = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainDatabase).Value
            GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).Name = KpGridW1.Grid.Rows(i).Cells(GrdTag_Name).Value
            ' Every row stores the same count from txtAccount. That text also decides later
            ' whether the per-row records are saved at all.
            GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).NoofOptFld = Val(txtAccount.TextBox1.Text)
            ' SrNo is 1-based and follows grid order, so reordering the grid rows renumbers the
            ' saved fields.
            GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).SrNo = i + 1
            GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).Type = KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value

        Next

        For i = 0 To UBound(GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem) - 1

            ' The item grid gets the same blank-name check and copy as the account grid, with
            ' txtItem as the per-row count.
            If KpGridW2.Grid.Rows(i).Cells(GrdTag_Name).Value = "" Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Field Name not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW2.Focus()
                cmdSave.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If

            GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(i).Deci = Val(KpGridW2.Grid.Rows(i).Cells(GrdTag_Decimal).Value)
            GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(i).MaitainData = KpGridW2.Grid.Rows(i).Cells(GrdTag_MainDatabase).Value
            GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(i).Name = KpGridW2.Grid.Rows(i).Cells(GrdTag_Name).Value
            GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(i).NoofOptFld = Val(txtItem.TextBox1.Text)
            GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(i).SrNo = i + 1
            GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(i).Type = KpGridW2.Grid.Rows(i).Cells(GrdTag_Type).Value

        Next

        ' The MC and contact loops use j as their counter but otherwise follow the same
        ' check-then-copy rules, with txtMC and txtContact as the per-row counts.
        For j = 0 To UBound(GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC) - 1

            If KpGridW3.Grid.Rows(j).Cells(GrdTag_Name).Value = "" Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Field Name not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW3.Focus()
                cmdSave.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If

            GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(j).Deci = Val(KpGridW3.Grid.Rows(j).Cells(GrdTag_Decimal).Value)
            GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(j).MaitainData = KpGridW3.Grid.Rows(j).Cells(GrdTag_MainDatabase).Value
            GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(j).Name = KpGridW3.Grid.Rows(j).Cells(GrdTag_Name).Value
            GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(j).NoofOptFld = Val(txtMC.TextBox1.Text)
            GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(j).SrNo = j + 1
            GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(j).Type = KpGridW3.Grid.Rows(j).Cells(GrdTag_Type).Value

        Next


        For j = 0 To UBound(GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact) - 1

            ' This is the last validation point. Once this loop completes, every grid row has a
            ' name and the database changes below all run.
            If KpGridW4.Grid.Rows(j).Cells(GrdTag_Name).Value = "" Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Field Name not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW4.Focus()
                cmdSave.Enabled = True
                cmdQuit.Enabled = True

                Exit Sub
            End If

            GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(j).Deci = Val(KpGridW4.Grid.Rows(j).Cells(GrdTag_Decimal).Value)
            GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(j).MaitainData = KpGridW4.Grid.Rows(j).Cells(GrdTag_MainDatabase).Value
            GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(j).Name = KpGridW4.Grid.Rows(j).Cells(GrdTag_Name).Value
            GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(j).NoofOptFld = Val(txtContact.TextBox1.Text)
            GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(j).SrNo = j + 1
            GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(j).Type = KpGridW4.Grid.Rows(j).Cells(GrdTag_Type).Value

        Next

        ' Each ConfigDetails instance is reused for every row of its master and passed to
        ' SaveConfiguration2 once per row. The fields are reassigned on each pass, so values do
        ' not carry over between rows.
        Dim ConfAcc As New GALRAZO.ConfigurationInfo.ConfigDetails
        Dim ConfItem As New GALRAZO.ConfigurationInfo.ConfigDetails
        Dim ConfMc As New GALRAZO.ConfigurationInfo.ConfigDetails
        Dim ConfContact As New GALRAZO.ConfigurationInfo.ConfigDetails

        '==========================================================================================================================
        '==========================================================================================================================
        '==========================================================================================================================

        C_EQ.RunSqlQueryExecute("Delete FROM Configuration2 where masterCode = 8 and MasterType = 8 ", 1, 0, "")
        ' Together with the delete above, these statements remove every existing row for the four
        ' masters. The save is therefore a full replace, and the rows inserted below become the
        ' complete configuration.
        C_EQ.RunSqlQueryExecute("Delete FROM Configuration2 where masterCode = 8 and MasterType = 7 ", 1, 0, "")
        C_EQ.RunSqlQueryExecute("Delete FROM Configuration2 where masterCode = 8 and MasterType = 6 ", 1, 0, "")
        C_EQ.RunSqlQueryExecute("Delete FROM Configuration2 where masterCode = 8 and MasterType = 5 ", 1, 0, "")

        ' A count of zero in txtAccount saves one header-only row, with V1 to V3 and T1 to T3 left
        ' at the defaults of a new ConfigDetails; blank or non-numeric text also gives zero. Any
        ' other value saves one row per grid row, and each row repeats the header settings.
        ' Example: txtAccount "3" with three grid rows gives three rows with V1 = 1, 2, 3. The
        ' grid was still validated even when the count is zero.
        If Val(txtAccount.TextBox1.Text) = 0 Then
            ConfAcc.MasterCode = GlobalConstant.ConfAccMasterOpnFldVij.MasterCode
            ConfAcc.MasterType = GlobalConstant.ConfAccMasterOpnFldVij.MasterType
            ConfAcc.B1 = CBool(GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccEnableAdditionField)
            ConfAcc.B2 = CBool(GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccEnableBottomDetail)

            ConfAcc.V4 = CInt(GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccListShownBy)
            ConfAcc.V5 = CInt(GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccNoOfField)
            ConfAcc.V6 = CInt(GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField1Width)
            ConfAcc.V7 = CInt(GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField2Width)
            ConfAcc.V8 = CInt(GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField3Width)

            ConfAcc.T4 = CStr(GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField1)
            ConfAcc.T5 = CStr(GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField2)
            ConfAcc.T6 = CStr(GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField3)

            C_Config.SaveConfiguration2(ConfAcc)
        Else
            ' The count in txtAccount only chooses this branch. The number of rows saved comes
            ' from the grid size. Example: a count of 2 with five grid rows still saves five rows,
            ' each with V3 = 2.
            For AccCnt = 0 To UBound(GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount) - 1

                ConfAcc.MasterCode = GlobalConstant.ConfAccMasterOpnFldVij.MasterCode
                ConfAcc.MasterType = GlobalConstant.ConfAccMasterOpnFldVij.MasterType
                ConfAcc.B1 = CBool(GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccEnableAdditionField)
                ConfAcc.B2 = CBool(GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccEnableBottomDetail)

                ConfAcc.V4 = CInt(GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccListShownBy)
                ConfAcc.V5 = CInt(GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccNoOfField)
                ConfAcc.V6 = CInt(GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField1Width)
                ConfAcc.V7 = CInt(GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField2Width)
                ConfAcc.V8 = CInt(GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField3Width)

                ConfAcc.T4 = CStr(GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField1)
                ConfAcc.T5 = CStr(GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField2)
                ConfAcc.T6 = CStr(GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccField3)

                ' V1 to V3 and T1 to T3 carry the per-field values: serial number, decimals and
                ' count, then MaitainData, Name and Type.
                ConfAcc.V1 = CInt(GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(AccCnt).SrNo)
                ConfAcc.V2 = CInt(GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(AccCnt).Deci)
                ConfAcc.V3 = CInt(GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(AccCnt).NoofOptFld)

                ConfAcc.T1 = CStr(GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(AccCnt).MaitainData)
                ConfAcc.T2 = CStr(GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(AccCnt).Name)

                ConfAcc.T3 = CStr(GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(AccCnt).Type)
                C_Config.SaveConfiguration2(ConfAcc)

            Next
        End If

        ' This runs after the inserts so that it reaches the new rows, and it sets the same
        ' ListFormat on every account row. Single quotes are doubled to keep the SQL string
        ' literal intact; for example, it's becomes it''s.
        C_EQ.RunSqlQueryExecute("Update Configuration2 set ListFormat='" & Replace(txtBottomAcc.Text, "'", "''") & "' where MasterCode=8 and MasterType=8", 1, 0, "")

        '*******************************************************************************************************************************************
        If Val(txtItem.TextBox1.Text) = 0 Then
            ' Item records follow the same zero-or-per-row rule as accounts, driven by txtItem
            ' instead of txtAccount.
            ConfItem.MasterCode = GlobalConstant.ConfItmMasterOpnFldVij.MasterCode
            ConfItem.MasterType = GlobalConstant.ConfItmMasterOpnFldVij.MasterType
            ConfItem.B1 = CBool(GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmEnableAdditionField)
            ConfItem.B2 = CBool(GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmEnableBottomDetail)

            ConfItem.V4 = CInt(GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmListShownBy)
            ConfItem.V5 = CInt(GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmNoOfField)
            ConfItem.V6 = CInt(GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField1Width)
            ConfItem.V7 = CInt(GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField2Width)
            ConfItem.V8 = CInt(GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField3Width)

            ConfItem.T4 = CStr(GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField1)
            ConfItem.T5 = CStr(GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField2)
            ConfItem.T6 = CStr(GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField3)

            C_Config.SaveConfiguration2(ConfItem)
        Else

            For ItmCnt = 0 To UBound(GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem) - 1

                ConfItem.MasterCode = GlobalConstant.ConfItmMasterOpnFldVij.MasterCode
                ConfItem.MasterType = GlobalConstant.ConfItmMasterOpnFldVij.MasterType
                ConfItem.B1 = CBool(GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmEnableAdditionField)
                ConfItem.B2 = CBool(GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmEnableBottomDetail)

                ConfItem.V4 = CInt(GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmListShownBy)
                ConfItem.V5 = CInt(GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmNoOfField)
                ConfItem.V6 = CInt(GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField1Width)
                ConfItem.V7 = CInt(GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField2Width)
                ConfItem.V8 = CInt(GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField3Width)

                ConfItem.T4 = CStr(GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField1)
                ConfItem.T5 = CStr(GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField2)
                ConfItem.T6 = CStr(GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField3)

                ConfItem.V1 = CInt(GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(ItmCnt).SrNo)
                ConfItem.V2 = CInt(GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(ItmCnt).Deci)
                ConfItem.V3 = CInt(GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(ItmCnt).NoofOptFld)

                ConfItem.T1 = CStr(GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(ItmCnt).MaitainData)
                ConfItem.T2 = CStr(GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(ItmCnt).Name)

                ConfItem.T3 = CStr(GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(ItmCnt).Type)
                C_Config.SaveConfiguration2(ConfItem)
            Next

        End If

        ' The item list format comes from TextBox1. Like the account update, it runs after the
        ' item inserts so that it reaches the new rows.
        C_EQ.RunSqlQueryExecute("Update Configuration2 set ListFormat='" & Replace(TextBox1.Text, "'", "''") & "' where MasterCode=8 and MasterType=7", 1, 0, "")

        '==========================================================================================================================

        '==========================================================================================================================
        For McCnt = 0 To UBound(GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC) - 1
            ' MC rows carry no header settings and have no zero-count branch, so one row is
            ' written per grid row. An empty grid writes nothing, which leaves no MasterType 6
            ' rows after the delete.
            ConfMc.MasterCode = GlobalConstant.ConfMCMasterOpnFldVij.MasterCode
            ConfMc.MasterType = GlobalConstant.ConfMCMasterOpnFldVij.MasterType

            ConfMc.V1 = CInt(GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(McCnt).SrNo)
            ConfMc.V2 = CInt(GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(McCnt).Deci)
            ConfMc.V3 = CInt(GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(McCnt).NoofOptFld)
            ConfMc.T1 = CStr(GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(McCnt).MaitainData)
            ConfMc.T2 = CStr(GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(McCnt).Name)
            ConfMc.T3 = CStr(GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(McCnt).Type)
            C_Config.SaveConfiguration2(ConfMc)
        Next

        '==========================================================================================================================

        '==========================================================================================================================

        For ContactCnt = 0 To UBound(GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact) - 1

            ' Contact rows are saved the same way as MC rows, with MasterType 5 and the count from
            ' txtContact.
            ConfContact.MasterCode = GlobalConstant.ConfContactMasterOpnFldVij.MasterCode
            ConfContact.MasterType = GlobalConstant.ConfContactMasterOpnFldVij.MasterType

            ConfContact.V1 = CInt(GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(ContactCnt).SrNo)
            ConfContact.V2 = CInt(GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(ContactCnt).Deci)
            ConfContact.V3 = CInt(GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(ContactCnt).NoofOptFld)
            ConfContact.T1 = CStr(GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(ContactCnt).MaitainData)
            ConfContact.T2 = CStr(GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(ContactCnt).Name)
            ConfContact.T3 = CStr(GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(ContactCnt).Type)
            C_Config.SaveConfiguration2(ConfContact)
        Next
        '==========================================================================================================================

        cmdSave.Enabled = True
        cmdQuit.Enabled = True

        ' Reloading replaces the in-memory objects built above with what the loaders return after
        ' the save. Code elsewhere that reads GlobalConstant then sees the stored configuration
        ' instead of the raw form values.
        GlobalConstant.ConfAccMasterOpnFldVij = C_Config.LoadConfigMasterAccountOpnFld()
        GlobalConstant.ConfItmMasterOpnFldVij = C_Config.LoadConfigMasterItemOpnFld()
        GlobalConstant.ConfMCMasterOpnFldVij = C_Config.LoadConfigMasterMCOpnFld()
        GlobalConstant.ConfContactMasterOpnFldVij = C_Config.LoadConfigMasterContactOpnFld()


        ' The form closes only after a completed save. A validation failure returns earlier and
        ' keeps the form open so the blank name can be corrected.
        Me.Close()
    End Sub

End Class
