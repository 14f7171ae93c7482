' Saves an Excel import layout and a set of default values for one voucher master, lets the user
' pick the workbook, and fills per-row discount and markup accounts. Button2_Click rejects
' duplicate captions or Excel fields in KpGridW1, then calls saveFormat. saveFormat resolves the
' master code from ListMaster, deletes that master's rows in ImportExcelFormat and
' ImportExcelDefaultValue, and inserts fresh ones. BrowseFile_Click writes the chosen path into
' TxtPath, and saveFormat stores that path on each format row. The two account methods write into
' the shared vchData.GridInfo entry for a row, falling back to the goods account of the sale type
' in STypes.MasterCode.
Imports System.IO
Imports System.Math
Imports GALRAZO.ExecuteQuery

Partial Public Class frmImportVchFromExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces this master's saved format wholesale rather than merging with it. The master code
    ''' comes from ListMaster's text and is looked up again for each statement.
    ''' </summary>
    Private Sub saveFormat()
        ' Deleting first stops rows from an earlier, longer layout from surviving. Each statement
        ' runs as a separate call, so a failure partway leaves the tables partly rewritten.
        C_EQ.RunSqlQueryExecute("delete from ImportExcelFormat where  MasterCode = " & C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1800, 0), 1, 0, "")

        Dim query As String
        Dim i As Integer
        query = " "
        ' Grid rows are saved top down until the first row whose type cell (column 0) is empty.
        ' Filled rows below that gap are not saved.
        For i = 0 To KpGridW1.Grid.RowCount() - 1
            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then
                Exit For
            End If
            ' The type label maps to a numeric Type: Header Field is 0, Item Field is 1 and Bill
            ' Sundries is 2. SrNo is the grid position plus one, so grid index 3 is stored as SrNo
            ' 4.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" Then
                query = " INSERT INTO ImportExcelFormat ([MasterCode],[Type],[SrNo],[Caption],[ExcelField],[Path],[StartingRow],[EndingRow],[SheetNo] ) VALUES  ("
                ' Prefixing "" turns an empty cell into an empty string, and doubling single
                ' quotes keeps the text inside its SQL literal.
                query &= " " & C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1800, 0) & "," & 0 & "," & i + 1 & ",'" & Replace("" & KpGridW1.Grid.Rows(i).Cells(1).Value, "'", "''") & "','" & Replace("" & KpGridW1.Grid.Rows(i).Cells(2).Value, "'", "''") & "','" & Replace(TxtPath.TextBox1.Text, "'", "''") & "'  "
                ' Path, start row, end row and sheet number are form-wide values repeated on each
                ' row. Val turns non-numeric row text into 0.
                query &= "," & Val(txtStartRow.TextBox1.Text) & "," & Val(txtEndRow.TextBox1.Text) & ",'" & Replace(KpTextBox3.TextBox1.Text, "'", "''") & "' "

            ElseIf KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" Then
                query = " INSERT INTO ImportExcelFormat ([MasterCode],[Type],[SrNo],[Caption],[ExcelField],[Path],[StartingRow],[EndingRow],[SheetNo] ) VALUES  ("
                query &= " " & C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1800, 0) & "," & 1 & "," & i + 1 & ",'" & Replace("" & KpGridW1.Grid.Rows(i).Cells(1).Value, "'", "''") & "','" & Replace("" & KpGridW1.Grid.Rows(i).Cells(2).Value, "'", "''") & "','" & Replace(TxtPath.TextBox1.Text, "'", "''") & "'  "
                query &= "," & Val(txtStartRow.TextBox1.Text) & "," & Val(txtEndRow.TextBox1.Text) & ",'" & Replace(KpTextBox3.TextBox1.Text, "'", "''") & "' "

            ElseIf KpGridW1.Grid.Rows(i).Cells(0).Value = "Bill Sundries" Then
                query = " INSERT INTO ImportExcelFormat ([MasterCode],[Type],[SrNo],[Caption],[ExcelField],[Path],[StartingRow],[EndingRow],[SheetNo] ) VALUES  ("
                query &= " " & C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1800, 0) & "," & 2 & "," & i + 1 & ",'" & Replace("" & KpGridW1.Grid.Rows(i).Cells(1).Value, "'", "''") & "','" & Replace("" & KpGridW1.Grid.Rows(i).Cells(2).Value, "'", "''") & "','" & Replace(TxtPath.TextBox1.Text, "'", "''") & "'  "
                query &= "," & Val(txtStartRow.TextBox1.Text) & "," & Val(txtEndRow.TextBox1.Text) & ",'" & Replace(KpTextBox3.TextBox1.Text, "'", "''") & "' "

            End If

            ' Closes the VALUES list opened by the branch that matched.
            query &= " )"
            C_EQ.RunSqlQueryExecute(query, 1, 0, "")

        Next

        ' Defaults are kept as one row per master, so the old row is removed before the single
        ' insert below.
        C_EQ.RunSqlQueryExecute("delete from ImportExcelDefaultValue where  MasterCode = " & C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1800, 0), 1, 0, "")


        ' Each entry pairs a column name with a value. ColumnValue is appended into the VALUES
        ' list exactly as given, so any formatting the SQL literal needs comes from KP_StringValue
        ' or KP_YesNoValue.
        Dim lst As New List(Of Galaxy)


        lst.Add(New Galaxy("MasterCode", C_MS.MasterName2Code(ListMaster.TextBox1.Text(), 1800, 0)))
        ' T1 to T19 hold text defaults such as series, voucher number, date, party, groups, units
        ' and conversion factors.
        lst.Add(New Galaxy("T1", KP_StringValue(txtSeries.TextBox1.Text())))
        lst.Add(New Galaxy("T2", KP_StringValue(txtVchNo.TextBox1.Text())))
        lst.Add(New Galaxy("T3", KP_StringValue(txtDateNepali.TextBox1.Text())))
        lst.Add(New Galaxy("T4", KP_StringValue(txtMatCent.TextBox1.Text())))
        lst.Add(New Galaxy("T5", KP_StringValue(txtSaleType.TextBox1.Text())))
        lst.Add(New Galaxy("T6", KP_StringValue(txtMode.TextBox1.Text())))
        lst.Add(New Galaxy("T7", KP_StringValue(txtParty.TextBox1.Text())))
        lst.Add(New Galaxy("T8", KP_StringValue(txtAccGrp.TextBox1.Text())))
        lst.Add(New Galaxy("T9", KP_StringValue(txtType2.TextBox1.Text())))
        lst.Add(New Galaxy("T10", KP_StringValue(txtMCGrp.TextBox1.Text())))
        lst.Add(New Galaxy("T11", KP_StringValue(txtItemGrp.TextBox1.Text())))
        lst.Add(New Galaxy("T12", KP_StringValue(txtTaxCategory.TextBox1.Text())))
        lst.Add(New Galaxy("T13", KP_StringValue(txtMainUnit.TextBox1.Text())))
        lst.Add(New Galaxy("T14", KP_StringValue(txtAltUnit.TextBox1.Text())))
        lst.Add(New Galaxy("T15", KP_StringValue(txtSubUnit.TextBox1.Text())))
        lst.Add(New Galaxy("T16", KP_StringValue(txtConFact.TextBox1.Text())))
        lst.Add(New Galaxy("T17", KP_StringValue(txtSubConFact.TextBox1.Text())))
        lst.Add(New Galaxy("T18", KP_StringValue(txtConType.TextBox1.Text())))
        lst.Add(New Galaxy("T19", KP_StringValue(txtSubConType.TextBox1.Text())))


        ' B1 to B7 hold yes/no switches read from their text boxes.
        lst.Add(New Galaxy("B1", KP_YesNoValue(txtNewParty.TextBox1.Text())))
        lst.Add(New Galaxy("B2", KP_YesNoValue(txtNewItem.TextBox1.Text())))
        lst.Add(New Galaxy("B3", KP_YesNoValue(txtNewItmGrp.TextBox1.Text())))
        lst.Add(New Galaxy("B4", KP_YesNoValue(txtNewUnit.TextBox1.Text())))
        lst.Add(New Galaxy("B5", KP_YesNoValue(txtNewPara.TextBox1.Text())))
        lst.Add(New Galaxy("B6", KP_YesNoValue(txtNewMC.TextBox1.Text())))
        lst.Add(New Galaxy("B7", KP_YesNoValue(txtAutoTax.TextBox1.Text())))

        Dim str As String
        Dim j As Integer
        Dim k As Integer

        str = ""
        str = ""
        ' The column list and the value list are built in two passes over the same list, so
        ' position n names and fills the same column. With 27 entries this gives
        ' "MasterCode,T1,…,T19,B1,…,B7" followed by 27 matching values.
        str = " INSERT INTO ImportExcelDefaultValue ("
        For j = 0 To lst.Count() - 1
            Dim gx As Galaxy = lst.Item(j)
            If j > 0 Then
                str = str & ","
            End If

            str = str & gx.ColumnName
            gx = Nothing
        Next
        str = str & ") values ( "
        For k = 0 To lst.Count() - 1
            Dim gx As Galaxy = lst.Item(k)
            If k > 0 Then
                str = str & ","
            End If

            str = str & gx.ColumnValue
            gx = Nothing
        Next
        str = str & " )"

        ' Only one insert is needed because the list holds every default column for this master.
        C_EQ.RunSqlQueryExecute(str, 1, 0, "")

        ' Runs only after both tables have been rewritten.
        VisibleText_Setting()

    End Sub
    ''' <summary>
    ''' Validates before saving. Any duplicate caption (column 1) or Excel field (column 2) aborts
    ''' without saving. Rows are compared from the top down, and each scan stops at the first empty
    ''' cell.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim i As Integer = 0
        Dim j As Integer = 0
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(i).Cells(1).Value = Nothing Then
                Exit For
            End If
            For j = i + 1 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(j).Cells(1).Value = Nothing Then
                    Exit For
                End If
                ' A match is reported with the later row's 1-based number. If rows 0 and 2 share a
                ' caption, the message reads "Duplicate Field Srno : 3."
                If KpGridW1.Grid.Rows(j).Cells(1).Value = KpGridW1.Grid.Rows(i).Cells(1).Value Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Duplicate Field Srno : " & j + 1 & "."

                    frmMsgOk.ShowDialog(Me)
                    ' frmMsgOk is used as a VB default form instance. After Dispose, the next
                    ' access creates a new one, so each message starts from a fresh form.
                    frmMsgOk.Dispose()
                    Me.KpGridW1.Focus()
                    Exit Sub
                End If
            Next
        Next

        ' Runs the same pairwise scan on the Excel field column.
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(i).Cells(2).Value = Nothing Then
                Exit For
            End If
            For j = i + 1 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(j).Cells(2).Value = Nothing Then
                    Exit For
                End If
                If KpGridW1.Grid.Rows(j).Cells(2).Value = KpGridW1.Grid.Rows(i).Cells(2).Value Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Duplicate Excel Field Srno : " & j + 1 & "."

                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Me.KpGridW1.Focus()
                    Exit Sub
                End If
            Next
        Next
        ' Reached only when neither scan found a duplicate.
        saveFormat()
        YesNoClick = 0
        frmMsgOk.MsgImg.Image = My.Resources.smile
        Application.DoEvents()
        frmMsgOk.lblTitle.Text = "Message"
        frmMsgOk.lblMsg.Text = "Format Saved successfully."

        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()

    End Sub

    Private Sub txtType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtType.Load

    End Sub

    Private Sub txtMaster_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaster.Load

    End Sub

    Private Sub txtType_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtType.Text_Change

    End Sub

    ''' <summary>
    ''' Enter commits the picker's selection into the type cell (column 0) of the current row and
    ''' then hides the picker.
    ''' </summary>
    Private Sub txtType_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtType.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            txtType.TextBox1.Text = txtType.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
            KpGridW1.Grid.CurrentCell.Value = txtType.TextBox1.Text
            txtType.Visible = False
            txtType.ListBox1.Text = ""
            Application.DoEvents()
            ' The current cell was just set to column 0, so this check moves focus to the caption
            ' cell (column 1) of the same row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 2 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            KpGridW1.Focus()
        End If
    End Sub


    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub
    Private Sub txtExcelFld_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtExcelFld.Load

    End Sub

    ''' <summary>
    ''' Shows a file dialog for a workbook and stores the result in TxtPath.
    ''' </summary>
    Private Sub BrowseFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseFile.Click
        Dim fd As OpenFileDialog = New OpenFileDialog()
        Dim strFileName As String = ""

        fd.Title = "Open File Dialog"
        fd.InitialDirectory = "C:\"
        fd.Filter = "All files (*.xls)|*.xls|All files (*.xlsx)|*.xlsx"
        ' Index 2 preselects the .xlsx filter.
        fd.FilterIndex = 2
        fd.RestoreDirectory = True

        ' If the dialog is cancelled, strFileName stays empty and TxtPath is cleared.
        If fd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            strFileName = fd.FileName
        End If

        TxtPath.TextBox1.Text = strFileName
        txtStartRow.Focus()


    End Sub
    ''' <summary>
    ''' Copies up to five discount account heads for masterCode into DiscountAccount1 to 5 of row a
    ''' in vchData.GridInfo. Array index 0 is not read because the loop starts at 1.
    ''' </summary>
    Private Sub SettingDiscountAccounts(ByRef masterCode As Long, ByVal a As Integer)
        Dim udtDiscountAccount As New GALRAZO.MasterService.udtDiscountMarkupAccounts
        udtDiscountAccount = C_MS.GetAllDiscountMarkupAccounts(masterCode)

        ' If AccountHeadPost is not an array, row a is left unchanged.
        If IsArray(udtDiscountAccount.AccountHeadPost) = True Then
            Dim i As GALRAZO.MasterConfig.udtMasterSalePurchaseType
            For l As Integer = 1 To UBound(udtDiscountAccount.AccountHeadPost)
                If l = 1 Then vchData.GridInfo(a).DiscountAccount1 = udtDiscountAccount.AccountHeadPost(l)
                If l = 2 Then vchData.GridInfo(a).DiscountAccount2 = udtDiscountAccount.AccountHeadPost(l)
                If l = 3 Then vchData.GridInfo(a).DiscountAccount3 = udtDiscountAccount.AccountHeadPost(l)
                If l = 4 Then vchData.GridInfo(a).DiscountAccount4 = udtDiscountAccount.AccountHeadPost(l)
                If l = 5 Then vchData.GridInfo(a).DiscountAccount5 = udtDiscountAccount.AccountHeadPost(l)

                ' The fallback is reloaded on each pass from STypes.MasterCode and the row's IGST
                ' tax category. Any slot still at 0 then takes GoodsAcc. For an upper bound of 2:
                ' pass 1 sets slot 1 and fills zero slots 2 to 5 with GoodsAcc. Pass 2 overwrites
                ' slot 2 with head 2, which reverts to GoodsAcc if it is 0.
                i = C_MConfig.LoadSaleTypeItmVchMaster(STypes.MasterCode, vchData.GridInfo(a).ItemOrginalTaxCategory_IGST)

                If Val(vchData.GridInfo(a).DiscountAccount1) = 0 Then vchData.GridInfo(a).DiscountAccount1 = i.GoodsAcc
                If Val(vchData.GridInfo(a).DiscountAccount2) = 0 Then vchData.GridInfo(a).DiscountAccount2 = i.GoodsAcc
                If Val(vchData.GridInfo(a).DiscountAccount3) = 0 Then vchData.GridInfo(a).DiscountAccount3 = i.GoodsAcc
                If Val(vchData.GridInfo(a).DiscountAccount4) = 0 Then vchData.GridInfo(a).DiscountAccount4 = i.GoodsAcc
                If Val(vchData.GridInfo(a).DiscountAccount5) = 0 Then vchData.GridInfo(a).DiscountAccount5 = i.GoodsAcc
            Next
        End If
    End Sub
    ''' <summary>
    ''' Mirrors SettingDiscountAccounts but writes MarkupAccount1 to 5. It reads the same
    ''' GetAllDiscountMarkupAccounts result and applies the same GoodsAcc fallback.
    ''' </summary>
    Private Sub SettingMarkupAccounts(ByRef masterCode As Long, ByVal a As Integer)
        Dim udtDiscountAccount As New GALRAZO.MasterService.udtDiscountMarkupAccounts
        udtDiscountAccount = C_MS.GetAllDiscountMarkupAccounts(masterCode)

        If IsArray(udtDiscountAccount.AccountHeadPost) = True Then
            Dim i As GALRAZO.MasterConfig.udtMasterSalePurchaseType
            ' Indices above 5 assign no slot but still rerun the fallback. Slot n keeps head n
            ' only when that head's Val is nonzero.
            For l As Integer = 1 To UBound(udtDiscountAccount.AccountHeadPost)
                If l = 1 Then vchData.GridInfo(a).MarkupAccount1 = udtDiscountAccount.AccountHeadPost(l)
                If l = 2 Then vchData.GridInfo(a).MarkupAccount2 = udtDiscountAccount.AccountHeadPost(l)
                If l = 3 Then vchData.GridInfo(a).MarkupAccount3 = udtDiscountAccount.AccountHeadPost(l)
                If l = 4 Then vchData.GridInfo(a).MarkupAccount4 = udtDiscountAccount.AccountHeadPost(l)
                If l = 5 Then vchData.GridInfo(a).MarkupAccount5 = udtDiscountAccount.AccountHeadPost(l)

                i = C_MConfig.LoadSaleTypeItmVchMaster(STypes.MasterCode, vchData.GridInfo(a).ItemOrginalTaxCategory_IGST)

                If Val(vchData.GridInfo(a).MarkupAccount1) = 0 Then vchData.GridInfo(a).MarkupAccount1 = i.GoodsAcc
                If Val(vchData.GridInfo(a).MarkupAccount2) = 0 Then vchData.GridInfo(a).MarkupAccount2 = i.GoodsAcc
                If Val(vchData.GridInfo(a).MarkupAccount3) = 0 Then vchData.GridInfo(a).MarkupAccount3 = i.GoodsAcc
                If Val(vchData.GridInfo(a).MarkupAccount4) = 0 Then vchData.GridInfo(a).MarkupAccount4 = i.GoodsAcc
                If Val(vchData.GridInfo(a).MarkupAccount5) = 0 Then vchData.GridInfo(a).MarkupAccount5 = i.GoodsAcc
            Next
        End If
    End Sub

End Class
