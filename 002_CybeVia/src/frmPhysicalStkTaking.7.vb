' Handles typing in the stock-taking entry grid by opening the right floating editor over the
' current cell and seeding it with the typed character. The key-press handler chooses the editor
' by column and by settings. The choices are the item master list, a numeric box for the quantity
' columns, free-text or predefined-list boxes for item parameters and the UBC cell, a
' parameter-adjust picker driven by a filter built as SQL text, or the barcode box. SqlText
' doubles single quotes in typed cell values before they go into that filter. State shared here
' includes vchData.GridInfo, ConfigParam, tmpParaSetting and the caption of cmdDropDown.
Imports GALRAZO
Imports CybeVia.PrivateClass
Imports MsDynamicUI
Imports CybeVia.VchSer
Imports CybeVia.ModVariables

Partial Public Class frmPhysicalStkTaking
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns a cell value into text that can sit inside a single-quoted SQL literal. For example,
    ''' O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal Value As Object) As String
        ' Concatenating with "" makes a Nothing value come out as an empty string rather than
        ' failing in CStr. Replace then doubles every single quote.
        Return Replace(CStr(Value & ""), "'", "''")
    End Function

    ''' <summary>
    ''' Runs for each character typed into a grid cell. It overlays an editor on the cell, moves
    ''' focus to it and copies the typed character in, so typing continues in that editor instead of
    ''' the grid. Every branch that opens an editor takes the cell's display rectangle relative to
    ''' the grid and adds KpGridW1's Left and Top, which places the editor in the same container as
    ''' KpGridW1. Branches are tested in order, and the final Else is reached only when no
    ''' column-specific branch above matched.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab (9), Enter (13) and Escape (27) open no editor. They are left to the grid's own
        ' navigation and cancel handling.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub

        ' On rows whose serial-number cell is visible, typing in the main quantity cell opens
        ' nothing. The quantity there cannot be keyed directly.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SerialNo).Visible Then
            Exit Sub
        End If

        '------Item---------------
        If (VchSer.EnablePOS = False Or VchSer.udtPOSSetting.PickBarcode = False) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Item Then
            ' This is the item column when POS barcode picking is off. The master list is cleared,
            ' laid over the cell at the cell's width, focused, and then given the typed character
            ' as its first text. SelectionStart = 1 puts the caret after that character so further
            ' keys append to it.
            ListMasters.TextBox1.Text = ""
            ListMasters.TextBox1.SelectionStart = 1
            ListMasters.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMasters.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMasters.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            ListMasters.Visible = True
            ListMasters.Focus()

            ListMasters.TextBox1.Text = e.KeyChar
            ListMasters.TextBox1.SelectionStart = 1

            ' Sends a space and then a backspace to the focused control. Its text ends as the
            ' seeded character, but the list box receives real keystrokes for it. SendKeys queues
            ' these keys to the active window, so the Focus call above must come first.
            Call SendKeys.Send(" ")
            Call SendKeys.Send("{backspace}")

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
            ' A minus key is ignored for quantity cells, so no editor opens and negative counts
            ' cannot be started by typing "-". Any other key opens the numeric overlay seeded with
            ' that key.
            If e.KeyChar = "-"c Then Exit Sub

            txtNumber.Enabled = True
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
            If e.KeyChar = "-"c Then Exit Sub

            txtNumber.Enabled = True
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
            If e.KeyChar = "-"c Then Exit Sub

            txtNumber.Enabled = True
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
        Else

            ' Despite its name, ItemName holds the numeric master code looked up from the item
            ' text in the current row. That code is used to load the item's settings.
            Dim ItemName As Long = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, MasterType.ITEM)
            Dim udtItem As NewMasterService.udtMasterItem = NewMasterService.LoadItemInfo_Vch(ItemName)

            ' The resolved code is written back to the row's GridInfo on every key press that
            ' reaches this branch. The row loops below read ItemCode from GridInfo for each row,
            ' so they depend on it being current.
            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode = udtItem.MasterCode

            ' The cmdDropDown caption acts as a mode switch. While it reads "Enable Dropdown",
            ' parameter cells use plain typed or predefined editors. With any other caption, they
            ' use the stock-based adjust picker further down.
            If udtItem.ParameterDet = True And cmdDropDown.Text = "Enable Dropdown" Then


                ' This branch covers only the five parameter columns. UBC is handled after it,
                ' inside the same mode check.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 _
                    Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para5 Then

                    ' The parameter group comes from the row's item. ParameterConfigType 0
                    ' replaces it with -1, so that value selects the configuration loaded next and
                    ' the predefined list's group.
                    Dim ParaGrpCode As Long = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Item).Value, MasterType.ITEM))
                    Dim udtItemMaster As MasterStuctures.udtMasterItemGrp = LoadItemGrpMaster(ParaGrpCode)
                    If udtItemMaster.ParameterConfigType = 0 Then
                        ParaGrpCode = -1
                    End If
                    txtParaPredifine.ListParameterGrpCode_CodeAllocate = ParaGrpCode

                    ' ConfigParam.SrNo is the number of parameters configured for the group, and
                    ' only that many slots are refreshed below.
                    ConfigParam = C_Config.LoadConfigParameter(ParaGrpCode)
                    Dim PCntAll As Integer = ConfigParam.SrNo
                    Dim PCntPre As Integer
                    If udtItemMaster.ParameterConfigType = 1 Then PCntPre = ConfigParam.SrNo
                    Dim strTemp As String()

                    ' Each slot holds "maxChars@@@@@predefineFlag" for one parameter. For example,
                    ' a max length of 10 with predefine 1 gives "10@@@@@1". Slots at or beyond
                    ' SrNo keep whatever an earlier call stored in tmpParaSetting.
                    For Idx As Integer = 0 To ConfigParam.SrNo - 1
                        If Idx = 0 Then tmpParaSetting(Idx) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1
                        If Idx = 1 Then tmpParaSetting(Idx) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2
                        If Idx = 2 Then tmpParaSetting(Idx) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3
                        If Idx = 3 Then tmpParaSetting(Idx) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4
                        If Idx = 4 Then tmpParaSetting(Idx) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5

                    Next

                    ' Picks the slot that matches the current parameter column and splits it.
                    ' strTemp(0) is the maximum length and strTemp(1) is the predefine flag.
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Then strTemp = Split(tmpParaSetting(0), "@@@@@")
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Then strTemp = Split(tmpParaSetting(1), "@@@@@")
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Then strTemp = Split(tmpParaSetting(2), "@@@@@")
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Then strTemp = Split(tmpParaSetting(3), "@@@@@")
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para5 Then strTemp = Split(tmpParaSetting(4), "@@@@@")


                    ' A flag of 0 means free text. The open editor uses proper case, and its
                    ' length limit is taken from the configured maximum. No Exit Sub follows this
                    ' branch, so control goes on to the later checks, which are keyed to other
                    ' columns or to the other dropdown mode.
                    If Val(strTemp(1)) = 0 Then
                        txtParaOpen.TextLoadType = TextLoadType.ProperCase
                        txtParaOpen.TextMaxLength = strTemp(0)
                        txtParaOpen.TextBox1.SelectionStart = 1
                        txtParaOpen.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaOpen.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaOpen.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                        txtParaOpen.Visible = True
                        txtParaOpen.Focus()

                        txtParaOpen.TextBox1.Text = e.KeyChar
                        txtParaOpen.TextBox1.SelectionStart = 1

                    ElseIf Val(strTemp(1)) = 1 Then

                        ' A flag of 1 means a predefined value. The list editor is laid over the
                        ' cell, and its ListLoadType is set to the parameter number of the current
                        ' column so it lists that parameter's values.
                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para5 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter5

                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()

                        txtParaPredifine.TextBox1.Text = e.KeyChar
                        txtParaPredifine.TextBox1.SelectionStart = 1

                        ' The same space-then-backspace step as for the item list. After it, Exit
                        ' Sub stops the later branches from opening a second editor.
                        Call SendKeys.Send(" ")
                        Call SendKeys.Send("{backspace}")

                        Exit Sub
                    End If
                End If

                ' The UBC cell in dropdown mode gets a normal-case free-text editor. Exit Sub then
                ' prevents the later checks from running.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_UBC Then
                    txtDescription.TextLoadType = TextLoadType.NormalCase
                    txtDescription.TextBox1.Text = ""
                    txtDescription.TextBox1.SelectionStart = 1
                    txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                    txtDescription.Visible = True
                    txtDescription.Focus()
                    txtDescription.TextBox1.Text = e.KeyChar
                    txtDescription.TextBox1.SelectionStart = 1

                    Exit Sub
                End If
            End If

            If udtItem.ParameterDet = True And cmdDropDown.Text <> "Enable Dropdown" Then
                ' This is the adjust picker for parameter columns on rows where UBC is hidden. It
                ' builds a filter that hides parameter combinations already entered in the grid,
                ' then opens a list of matching stock entries.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_UBC).Visible = False And (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 _
                    Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para5) Then

                    Dim strPd1List As String
                    Dim strPd2List As String
                    Dim strPd3List As String
                    Dim strPd4List As String
                    Dim strPd5List As String

                    Dim Pd1Filter As String
                    Dim Pd2Filter As String
                    Dim Pd3Filter As String
                    Dim Pd4Filter As String
                    Dim Pd5Filter As String
                    Dim PdFilter As String

                    ' These lists start with the '-99999' sentinel twice, so each list is
                    ' non-empty before any row adds values. Later values are appended after a
                    ' comma.
                    strPd1List = "'-99999','-99999'"
                    strPd2List = "'-99999','-99999'"
                    strPd3List = "'-99999','-99999'"
                    strPd4List = "'-99999','-99999'"
                    strPd5List = "'-99999','-99999'"

                    ' This is the seed clause, in the form (Para1 not in (sentinel) or … or Para5
                    ' not in (sentinel)). Each grid row adds an " And " clause after it.
                    Pd1Filter = "(Para1 not in ('-99999','-99999')"
                    Pd2Filter = " or Para2 not in ('-99999','-99999')"
                    Pd3Filter = " or Para3 not in ('-99999','-99999')"
                    Pd4Filter = " or Para4 not in ('-99999','-99999')"
                    Pd5Filter = " or Para5 not in ('-99999','-99999'))"

                    ' Joins the five seed pieces into the first clause of PdFilter.
                    Dim strPD(4) As String
                    strPD(0) = Pd1Filter
                    strPD(1) = Pd2Filter
                    strPD(2) = Pd3Filter
                    strPD(3) = Pd4Filter
                    strPD(4) = Pd5Filter
                    PdFilter = String.Concat(strPD)


                    ' Walks the grid from the top, including the current row. It stops at the
                    ' first row whose Para1 cell equals Nothing, so only a contiguous block of
                    ' filled rows takes part.
                    For Each RowGrid As DataGridViewRow In KpGridW1.Grid.Rows
                        If KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para1).Value = Nothing Then Exit For

                        ' Each row restarts its five clauses with an empty-string literal. A
                        ' parameter the configuration does not cover stays as "Para n not in
                        ' ('',''". That term is true for any non-empty stored value.
                        Pd1Filter = "(Para1 not in ('" & "" & "'"
                        Pd2Filter = " or Para2 not in ('" & "" & "'"
                        Pd3Filter = " or Para3 not in ('" & "" & "'"
                        Pd4Filter = " or Para4 not in ('" & "" & "'"
                        Pd5Filter = " or Para5 not in ('" & "" & "'"

                        Dim ParaGrpCode As Long
                        ' The group code is taken from the ItemCode that each row stored in
                        ' GridInfo, so each row is checked against its own item's configuration.
                        ParaGrpCode = C_MS.MasterCode2ParGrpCode(vchData.GridInfo(RowGrid.Index).ItemCode)
                        ' ConfigParam is loaded for this row's group, with config type 0 read as
                        ' -1 as in the dropdown-enabled branch.
                        Dim udtRowGrp As MasterStuctures.udtMasterItemGrp = LoadItemGrpMaster(ParaGrpCode)
                        If udtRowGrp.ParameterConfigType = 0 Then ConfigParam = C_Config.LoadConfigParameter(-1) Else ConfigParam = C_Config.LoadConfigParameter(ParaGrpCode)
                        For Idx As Integer = 0 To ConfigParam.SrNo - 1
                            ' For a predefined parameter, the row's text is mapped to its code and
                            ' prefixed with @#@#@#, and that tagged code becomes the row's value
                            ' for this parameter. Otherwise the escaped cell text is used. Either
                            ' way, the clause holds only this row's value.
                            If Idx = 0 And ConfigParam.Predefine1 = 1 Then
                                strPd1List = strPd1List & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para1).Value, 1, , ParaGrpCode) & "'"
                                Pd1Filter = "(Para1 not in ('" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para1).Value, 1, , ParaGrpCode) & "'"
                            ElseIf Idx = 1 And ConfigParam.Predefine2 = 1 Then
                                strPd2List = strPd2List & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para2).Value, 2, , ParaGrpCode) & "'"
                                Pd2Filter = " or Para2 not in ('" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para2).Value, 2, , ParaGrpCode) & "'"
                            ElseIf Idx = 2 And ConfigParam.Predefine3 = 1 Then
                                strPd3List = strPd3List & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para3).Value, 3, , ParaGrpCode) & "'"
                                Pd3Filter = " or Para3 not in ('" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para3).Value, 3, , ParaGrpCode) & "'"
                            ElseIf Idx = 3 And ConfigParam.Predefine4 = 1 Then
                                strPd4List = strPd4List & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para4).Value, 4, , ParaGrpCode) & "'"
                                Pd4Filter = " or Para4 not in ('" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para4).Value, 4, , ParaGrpCode) & "'"
                            ElseIf Idx = 4 And ConfigParam.Predefine5 = 1 Then
                                strPd5List = strPd5List & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para5).Value, 5, , ParaGrpCode) & "'"
                                Pd5Filter = " or Para5 not in ('" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para5).Value, 5, , ParaGrpCode) & "'"
                            Else
                                If Idx = 0 Then
                                    strPd1List = strPd1List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para1).Value) & "'"
                                    Pd1Filter = "(Para1 not in ('" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para1).Value) & "'"
                                ElseIf Idx = 1 Then
                                    strPd2List = strPd2List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para2).Value) & "'"
                                    Pd2Filter = " or Para2 not in ('" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para2).Value) & "'"
                                ElseIf Idx = 2 Then
                                    strPd3List = strPd3List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para3).Value) & "'"
                                    Pd3Filter = " or Para3 not in ('" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para3).Value) & "'"
                                ElseIf Idx = 3 Then
                                    strPd4List = strPd4List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para4).Value) & "'"
                                    Pd4Filter = " or Para4 not in ('" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para4).Value) & "'"
                                ElseIf Idx = 4 Then
                                    strPd5List = strPd5List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para5).Value) & "'"
                                    Pd5Filter = " or Para5 not in ('" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para5).Value) & "'"
                                End If
                            End If
                        Next

                        ' After the loop, each list also gets the row's raw escaped text plus an
                        ' empty string. A predefined value is therefore present in both
                        ' tagged-code and text form.
                        strPd1List = strPd1List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para1).Value) & "',''"
                        strPd2List = strPd2List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para2).Value) & "',''"
                        strPd3List = strPd3List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para3).Value) & "',''"
                        strPd4List = strPd4List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para4).Value) & "',''"
                        strPd5List = strPd5List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para5).Value) & "',''"

                        ' Appends " And (Para1 not in (v1,'') or Para2 not in (v2,'') … or Para5
                        ' not in (v5,''))" to PdFilter. For a row holding only Para1 "Red", the
                        ' clause is (Para1 not in ('Red','') or Para2 not in ('','') …). A stock
                        ' entry fails that clause only if it matches every value of the row.
                        Dim strPDns(11) As String
                        strPDns(0) = PdFilter
                        strPDns(1) = " And "
                        strPDns(2) = Pd1Filter
                        strPDns(3) = ",'')"
                        strPDns(4) = Pd2Filter
                        strPDns(5) = ",'')"
                        strPDns(6) = Pd3Filter
                        strPDns(7) = ",'')"
                        strPDns(8) = Pd4Filter
                        strPDns(9) = ",'')"
                        strPDns(10) = Pd5Filter
                        strPDns(11) = ",''))"
                        PdFilter = String.Concat(strPDns)

                    Next
                    ' The combined filter is wrapped in parentheses so the callee can join it to
                    ' other conditions as a single term.
                    PdFilter = "( " & PdFilter & " )"

                    ' Loads RefListParaAdjust for the row's item, main unit, material centre,
                    ' first bin reference and 1-based row number. The filter is passed together
                    ' with the Para2 to Para5 lists and the voucher date.
                    LoadAdjustParameter(RefListParaAdjust, vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode, GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter, ModVchCode, vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).MainUnitName, PdFilter, strPd2List, strPd3List, _
                                        strPd4List, strPd5List, vchData.VchDate, False, vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).MatCentCode, vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).udtVchItemMCBinRef(0).Bin, KpGridW1.Grid.CurrentCell.RowIndex + 1)

                    ' The search box takes the cell's size and position. The reference list is
                    ' placed 5 pixels below it and spans the full grid width.
                    txtParaAdjust.Text = ""
                    txtParaAdjust.SelectionStart = 1
                    txtParaAdjust.Visible = True
                    txtParaAdjust.Size = KpGridW1.Grid.CurrentCell.Size
                    txtParaAdjust.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaAdjust.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaAdjust.Focus()

                    RefListParaAdjust.Left = KpGridW1.Left
                    RefListParaAdjust.Top = txtParaAdjust.Top + txtParaAdjust.Height + 5
                    RefListParaAdjust.Visible = True
                    RefListParaAdjust.Width = KpGridW1.Width

                    txtParaAdjust.Visible = True
                    txtParaAdjust.Focus()

                    ' The typed key becomes the first search character, and the space/backspace
                    ' step delivers real keystrokes to the focused box. Exit Sub keeps the UBC and
                    ' barcode branches from running.
                    txtParaAdjust.Text = e.KeyChar
                    txtParaAdjust.SelectionStart = 1

                    Call SendKeys.Send(" ")
                    Call SendKeys.Send("{backspace}")

                    Exit Sub
                End If

                '---------UBC------------------
                If udtItem.ParameterDet = True And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_UBC).Visible = True Then

                    ' When the row shows a UBC cell, the filter also excludes barcodes already
                    ' entered. BCN is the sixth column of each row clause. This check does not
                    ' test the current column, so on such rows it runs for every key that reaches
                    ' this point, ahead of the barcode check below.
                    Dim strPd1List As String
                    Dim strPd2List As String
                    Dim strPd3List As String
                    Dim strPd4List As String
                    Dim strPd5List As String
                    Dim strPd6List As String

                    Dim Pd1Filter As String
                    Dim Pd2Filter As String
                    Dim Pd3Filter As String
                    Dim Pd4Filter As String
                    Dim Pd5Filter As String
                    Dim Pd6Filter As String
                    Dim PdFilter As String

                    strPd1List = "'-99999','-99999'"
                    strPd2List = "'-99999','-99999'"
                    strPd3List = "'-99999','-99999'"
                    strPd4List = "'-99999','-99999'"
                    strPd5List = "'-99999','-99999'"
                    strPd6List = "'-99999','-99999'"

                    Pd1Filter = "(Para1 not in ('-99999','-99999')"
                    Pd2Filter = " or Para2 not in ('-99999','-99999')"
                    Pd3Filter = " or Para3 not in ('-99999','-99999')"
                    Pd4Filter = " or Para4 not in ('-99999','-99999')"
                    Pd5Filter = " or Para5 not in ('-99999','-99999')"
                    ' The BCN seed term carries the extra closing parenthesis here, because it is
                    ' now the last term of the seed clause.
                    Pd6Filter = " or BCN not in ('-99999','-99999'))"

                    Dim strPD(5) As String
                    strPD(0) = Pd1Filter
                    strPD(1) = Pd2Filter
                    strPD(2) = Pd3Filter
                    strPD(3) = Pd4Filter
                    strPD(4) = Pd5Filter
                    strPD(5) = Pd6Filter
                    PdFilter = String.Concat(strPD)

                    ' Row scanning works as in the branch above: from the top, up to the first row
                    ' without a Para1 value.
                    For Each RowGrid As DataGridViewRow In KpGridW1.Grid.Rows
                        If KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para1).Value = Nothing Then Exit For

                        Pd1Filter = "(Para1 not in ('" & "" & "'"
                        Pd2Filter = " or Para2 not in ('" & "" & "'"
                        Pd3Filter = " or Para3 not in ('" & "" & "'"
                        Pd4Filter = " or Para4 not in ('" & "" & "'"
                        Pd5Filter = " or Para5 not in ('" & "" & "'"
                        Pd6Filter = " or BCN not in ('" & "" & "'"

                        Dim ParaGrpCode As Long
                        ParaGrpCode = C_MS.MasterCode2ParGrpCode(vchData.GridInfo(RowGrid.Index).ItemCode)
                        Dim udtRowGrp As MasterStuctures.udtMasterItemGrp = LoadItemGrpMaster(ParaGrpCode)
                        If udtRowGrp.ParameterConfigType = 0 Then ConfigParam = C_Config.LoadConfigParameter(-1) Else ConfigParam = C_Config.LoadConfigParameter(ParaGrpCode)

                        ' Every row contributes its escaped UBC text to the barcode list and to
                        ' its own BCN term, whatever the parameter configuration says.
                        strPd6List = strPd6List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_UBC).Value) & "'"
                        Pd6Filter = " or BCN not in ('" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_UBC).Value) & "'"

                        For Idx As Integer = 0 To ConfigParam.SrNo - 1
                            If Idx = 0 And ConfigParam.Predefine1 = 1 Then
                                strPd1List = strPd1List & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para1).Value, 1, , ParaGrpCode) & "'"
                                Pd1Filter = "(Para1 not in ('" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para1).Value, 1, , ParaGrpCode) & "'"
                            ElseIf Idx = 1 And ConfigParam.Predefine2 = 1 Then
                                strPd2List = strPd2List & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para2).Value, 2, , ParaGrpCode) & "'"
                                Pd2Filter = " or Para2 not in ('" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para2).Value, 2, , ParaGrpCode) & "'"
                            ElseIf Idx = 2 And ConfigParam.Predefine3 = 1 Then
                                strPd3List = strPd3List & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para3).Value, 3, , ParaGrpCode) & "'"
                                Pd3Filter = " or Para3 not in ('" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para3).Value, 3, , ParaGrpCode) & "'"
                            ElseIf Idx = 3 And ConfigParam.Predefine4 = 1 Then
                                strPd4List = strPd4List & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para4).Value, 4, , ParaGrpCode) & "'"
                                Pd4Filter = " or Para4 not in ('" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para4).Value, 4, , ParaGrpCode) & "'"
                            ElseIf Idx = 4 And ConfigParam.Predefine5 = 1 Then
                                strPd5List = strPd5List & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para5).Value, 5, , ParaGrpCode) & "'"
                                Pd5Filter = " or Para5 not in ('" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para5).Value, 5, , ParaGrpCode) & "'"
                            Else
                                If Idx = 0 Then
                                    strPd1List = strPd1List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para1).Value) & "'"
                                    Pd1Filter = "(Para1 not in ('" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para1).Value) & "'"
                                ElseIf Idx = 1 Then
                                    strPd2List = strPd2List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para2).Value) & "'"
                                    Pd2Filter = " or Para2 not in ('" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para2).Value) & "'"
                                ElseIf Idx = 2 Then
                                    strPd3List = strPd3List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para3).Value) & "'"
                                    Pd3Filter = " or Para3 not in ('" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para3).Value) & "'"
                                ElseIf Idx = 3 Then
                                    strPd4List = strPd4List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para4).Value) & "'"
                                    Pd4Filter = " or Para4 not in ('" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para4).Value) & "'"
                                ElseIf Idx = 4 Then
                                    strPd5List = strPd5List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para5).Value) & "'"
                                    Pd5Filter = " or Para5 not in ('" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para5).Value) & "'"
                                End If
                            End If


                        Next

                        ' As before, the raw escaped texts and an empty string are appended to
                        ' each list, now including the barcode list.
                        strPd1List = strPd1List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para1).Value) & "',''"
                        strPd2List = strPd2List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para2).Value) & "',''"
                        strPd3List = strPd3List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para3).Value) & "',''"
                        strPd4List = strPd4List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para4).Value) & "',''"
                        strPd5List = strPd5List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_Para5).Value) & "',''"
                        strPd6List = strPd6List & ",'" & SqlText(KpGridW1.Grid.Rows(RowGrid.Index).Cells(GrdTag_UBC).Value) & "',''"

                        ' With six terms, each row's clause ends after BCN: " And (Para1 … or BCN
                        ' not in (b,''))". A stock entry is hidden only when all five parameters
                        ' and the barcode match that row.
                        Dim strPDns(13) As String
                        strPDns(0) = PdFilter
                        strPDns(1) = " And "
                        strPDns(2) = Pd1Filter
                        strPDns(3) = ",'')"
                        strPDns(4) = Pd2Filter
                        strPDns(5) = ",'')"
                        strPDns(6) = Pd3Filter
                        strPDns(7) = ",'')"
                        strPDns(8) = Pd4Filter
                        strPDns(9) = ",'')"
                        strPDns(10) = Pd5Filter
                        strPDns(11) = ",'')"
                        strPDns(12) = Pd6Filter
                        strPDns(13) = ",''))"
                        PdFilter = String.Concat(strPDns)
                    Next

                    PdFilter = "( " & PdFilter & " )"

                    ' The row's material centre is overwritten from the MC text box before the
                    ' call. The bin argument is then the default bin of that centre, not the row's
                    ' stored bin.
                    vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).MatCentCode = C_MS.MasterName2Code(txtMC.TextBox1.Text, MasterType.MC)

                    ' This is the barcode-aware loader. It receives the material-centre text, the
                    ' same filter and list layout, the 1-based row number and the ParaTag column
                    ' positions from GlobalVariables.
                    LoadAdjustParameter_BCN(RefListParaAdjust, vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode, GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter, ModVchCode, txtMC.TextBox1.Text, PdFilter, _
                                        strPd2List, strPd3List, strPd4List, strPd5List, vchData.VchDate, False, vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).MatCentCode, _
                                        C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).MatCentCode), KpGridW1.Grid.CurrentCell.RowIndex + 1, 9, 0, _
                                        GlobalVariables.ParaTag_Search, GlobalVariables.ParaTag_BCN, GlobalVariables.ParaTag_Par1, GlobalVariables.ParaTag_Par2, GlobalVariables.ParaTag_Par3, _
                                        GlobalVariables.ParaTag_Par4, GlobalVariables.ParaTag_Par5, GlobalVariables.ParaTag_MRP)

                    ' Shows the search box over the cell and the list beneath it, the same layout
                    ' as the parameter-only picker.
                    txtParaAdjust.Text = ""
                    txtParaAdjust.SelectionStart = 1
                    txtParaAdjust.Visible = True
                    txtParaAdjust.Size = KpGridW1.Grid.CurrentCell.Size
                    txtParaAdjust.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaAdjust.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaAdjust.Focus()

                    RefListParaAdjust.Left = KpGridW1.Left
                    RefListParaAdjust.Top = txtParaAdjust.Top + txtParaAdjust.Height + 5
                    RefListParaAdjust.Visible = True
                    RefListParaAdjust.Width = KpGridW1.Width

                    txtParaAdjust.Visible = True
                    txtParaAdjust.Focus()

                    txtParaAdjust.Text = e.KeyChar
                    txtParaAdjust.SelectionStart = 1

                    Call SendKeys.Send(" ")
                    Call SendKeys.Send("{backspace}")

                    Exit Sub
                End If
            End If

            ' This is reached only when POS barcode picking is on and the current cell is the item
            ' column, with no earlier branch having opened an editor. The barcode box is seeded
            ' with the typed key, without the space/backspace step used for list editors.
            If VchSer.EnablePOS = True And VchSer.udtPOSSetting.PickBarcode = True And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Item Then

                txtItemBarcode.TextBox1.Text = ""
                txtItemBarcode.TextBox1.SelectionStart = 1
                txtItemBarcode.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtItemBarcode.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtItemBarcode.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                txtItemBarcode.Visible = True
                txtItemBarcode.Focus()
                txtItemBarcode.TextBox1.Text = e.KeyChar
                txtItemBarcode.TextBox1.SelectionStart = 1

            End If
        End If

    End Sub

End Class
