' Handles the events of a form that configures how invoice registers are printed: choosing a print
' style, capping line counts, saving the settings, previewing, and filling the field pickers for
' each section tab. Saving reads the stored print format for ModMasterCode, copies its identity
' fields into a MasterDetails object, writes the current control values over the editable slots,
' and hands the result to MasterStuctures.SaveAllMaster. The field pickers query the PrintCategory
' table through ADO recordsets, using the selected tab's caption to choose which boolean column
' filters the rows. PrvTreeCategory_Select and PrvListDefault_Select hold the caption of the last
' tab loaded, so revisiting that tab does not query again. The Save+Preview and Save+Quit buttons
' both go through cmdSave_Click.
Imports CybeVia.GlobalConstant

Partial Public Class frmConfigInvRegFormat
    Inherits System.Windows.Forms.Form

    Private Sub ListPrintStyle_DoubleClick(sender As Object, e As EventArgs) Handles ListPrintStyle.DoubleClick
        ' A double-click passes the selected entry's text to PrintStyles. With no selection,
        ' nothing happens.
        If ListPrintStyle.SelectedItem IsNot Nothing Then PrintStyles(ListPrintStyle.SelectedItem.ToString)
    End Sub

    Private Sub ListPrintStyle_KeyDown(sender As Object, e As KeyEventArgs) Handles ListPrintStyle.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape passes an empty string instead of a selection. Enter, below, acts like a
            ' double-click and passes the selected entry.
            PrintStyles("")
        End If
        If e.KeyCode = Keys.Enter Then
            If ListPrintStyle.SelectedItem IsNot Nothing Then PrintStyles(ListPrintStyle.SelectedItem.ToString)
        End If
    End Sub

    Private Sub ListPrintStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListPrintStyle.SelectedIndexChanged
    End Sub

    Private Sub Button15_Click_1(sender As Object, e As EventArgs)
        PrintDesign.CreatePrintPreview(ModMasterCode, 0)
    End Sub

    Private Sub txtLineBody_Load(sender As Object, e As EventArgs) Handles txtLineBody.Load
    End Sub
    Private Sub txtLineBody_Validated(sender As Object, e As EventArgs) Handles txtLineBody.Validated
        ' Val reads only the leading number, so "1200" becomes 999 and "12ab" is treated as 12 and
        ' left alone. Text that is not a number gives 0 and is not changed. The body allows up to
        ' 999 lines, while the header and footer allow 99.
        If Val(txtLineBody.TextBox1.Text) > 999 Then
            txtLineBody.TextBox1.Text = 999
        End If
    End Sub
    Private Sub txtLineHeader_GotFocus(sender As Object, e As EventArgs) Handles txtLineHeader.GotFocus
    End Sub
    Private Sub txtLineHeader_Load(sender As Object, e As EventArgs) Handles txtLineHeader.Load
    End Sub
    Private Sub txtLineHeader_Validated(sender As Object, e As EventArgs) Handles txtLineHeader.Validated
        ' Caps the header line count at 99; for example, "150" is rewritten as "99".
        If Val(txtLineHeader.TextBox1.Text) > 99 Then
            txtLineHeader.TextBox1.Text = 99
        End If
    End Sub

    Private Sub txtLineFooter_Load(sender As Object, e As EventArgs) Handles txtLineFooter.Load
    End Sub
    Private Sub txtLineFooter_Validated(sender As Object, e As EventArgs) Handles txtLineFooter.Validated
        ' Caps the footer line count at 99, the same limit as the header.
        If Val(txtLineFooter.TextBox1.Text) > 99 Then
            txtLineFooter.TextBox1.Text = 99
        End If
    End Sub

    Private Sub txtFooterLastPage_Load(sender As Object, e As EventArgs) Handles txtFooterLastPage.Load
    End Sub

    Private Sub txtFooterLastPage_Text_Change(sender As Object, e As EventArgs) Handles txtFooterLastPage.Text_Change
        ' The maximum-entries box and its label are shown only when the text is exactly "Y". Any
        ' other value, including blank, hides them.
        If txtFooterLastPage.TextBox1.Text = "Y" Then
            txtMaximumEntries.Visible = True
            Label7.Visible = True
        Else
            txtMaximumEntries.Visible = False
            Label7.Visible = False
        End If
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Both buttons are disabled while the record is built and saved, so a second click or a
        ' quit cannot start in the middle of a save.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False

        Dim udtMaster As New MasterStuctures.udtMasterPrintFormat
        Dim objMaster As New GlobalConstant.MasterDetails

        ' The stored format is loaded first so that fields this form does not edit, such as names,
        ' copy titles and edition, are written back unchanged.
        udtMaster = MasterStuctures.LoadPrintFormat(ModMasterCode)

        udtMaster.MasterCode = ModMasterCode
        objMaster = New GlobalConstant.MasterDetails


        objMaster.Code = udtMaster.MasterCode
        objMaster.AliasName = udtMaster.AliasName
        objMaster.Name = udtMaster.Name
        objMaster.PrintName = udtMaster.PrintName
        objMaster.DefGrp = udtMaster.DefGrp
        objMaster.Code = udtMaster.SeriesID
        objMaster.V1 = udtMaster.Vchtype
        objMaster.T1 = udtMaster.CopyTitle1
        objMaster.T2 = udtMaster.CopyTitle2
        objMaster.T3 = udtMaster.CopyTitle3
        objMaster.T4 = udtMaster.CopyTitle4
        objMaster.T5 = udtMaster.CopyTitle5
        objMaster.T100 = udtMaster.T100
        objMaster.V45 = udtMaster.EditionVer
        objMaster.ParentGrp = 0

        ' Numeric settings go through Val, so a blank or non-numeric box is saved as 0.
        objMaster.V2 = Val(txtLineHeader.TextBox1.Text)
        objMaster.V3 = Val(txtLineBody.TextBox1.Text)
        objMaster.V4 = Val(txtLineFooter.TextBox1.Text)
        ' SelectedIndex is stored as it is, so a list with no selection saves -1.
        objMaster.V5 = txtNatureFormat.ListBox1.SelectedIndex
        objMaster.V6 = Val(txtNoOfDoc.TextBox1.Text)
        objMaster.V7 = Val(txtMaximumEntries.TextBox1.Text)
        objMaster.V8 = Val(txtLineSkipTop.TextBox1.Text)
        objMaster.V14 = Val(txtLineSubHeader.TextBox1.Text)
        ' Each Yes/No box is turned into a Boolean flag by MasterYesNo2TrueFalse before it is
        ' stored in a B slot.
        objMaster.B1 = MasterYesNo2TrueFalse(txtFullBodySpc.TextBox1.Text)
        objMaster.B2 = MasterYesNo2TrueFalse(txtEjectInvoice.TextBox1.Text)
        objMaster.B4 = MasterYesNo2TrueFalse(txtSetPrintConfig.TextBox1.Text)
        objMaster.B5 = MasterYesNo2TrueFalse(txtDoubleBody.TextBox1.Text)
        objMaster.B6 = MasterYesNo2TrueFalse(txtOuterBox.TextBox1.Text)
        objMaster.B7 = MasterYesNo2TrueFalse(txtFooterLastPage.TextBox1.Text)
        objMaster.B8 = MasterYesNo2TrueFalse(txtZeroAmtBS.TextBox1.Text)
        objMaster.B9 = MasterYesNo2TrueFalse(txtPrintNonBS.TextBox1.Text)
        objMaster.B10 = MasterYesNo2TrueFalse(txtItmGrpBody.TextBox1.Text)
        ' The grouping options are stored as list positions, not text, so reordering those list
        ' items changes what saved values mean.
        objMaster.V9 = txtBasisGrp.ListBox1.SelectedIndex
        objMaster.V10 = txtActionEachGrp.ListBox1.SelectedIndex
        objMaster.V11 = txtResetItmGrpHead.ListBox1.SelectedIndex
        objMaster.V12 = txtResetItmGrpTotal.ListBox1.SelectedIndex
        objMaster.B14 = MasterYesNo2TrueFalse(txtResetEachGrp.TextBox1.Text)
        objMaster.B16 = MasterYesNo2TrueFalse(txtLandScape.TextBox1.Text)
        objMaster.B17 = MasterYesNo2TrueFalse(txtZeroAmtLine.TextBox1.Text)
        objMaster.B18 = MasterYesNo2TrueFalse(txtSubHMultiPage.TextBox1.Text)
        objMaster.B19 = MasterYesNo2TrueFalse(txtEnableSubHeader.TextBox1.Text)
        objMaster.B21 = MasterYesNo2TrueFalse(txtAutoMatic.Text)
        ' Each section keeps its lines ended by vbCrLf, as the print engine splits them (a box's Text may end them with vbLf).
        objMaster.P1 = Join(txtHeaderSetting.Lines, vbCrLf)
        objMaster.P2 = Join(txtSubHeader.Lines, vbCrLf)
        objMaster.P3 = Join(txtItemDetails.Lines, vbCrLf)
        objMaster.P4 = Join(txtGrandTotal.Lines, vbCrLf)
        objMaster.P5 = Join(txtSubTotal.Lines, vbCrLf)
        objMaster.P6 = Join(txtCarryOver.Lines, vbCrLf)
        objMaster.P7 = Join(txtBillSundry.Lines, vbCrLf)
        objMaster.P8 = Join(txtBroughtDown.Lines, vbCrLf)
        objMaster.P9 = Join(txtFooterSetting.Lines, vbCrLf)
        ' P10 is reset to an empty string on every save.
        objMaster.P10 = ""

        ' Sends the assembled record to SaveAllMaster with the fixed value 205 and the current
        ' user; the writing itself happens there.
        MasterStuctures.SaveAllMaster(objMaster, 205, CurrentUser)

        cmdSave.Enabled = True
        cmdQuit.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs the save and then the preview, one after the other, so the preview sees the values just
    ''' saved. cmdSave_Click turns cmdSave back on partway through, and all three buttons are
    ''' enabled again at the end.
    ''' </summary>
    Private Sub cmdSavePrev_Click(sender As Object, e As EventArgs) Handles cmdSavePrev.Click
        cmdSave.Enabled = False
        cmdPrev.Enabled = False
        cmdSavePrev.Enabled = False

        cmdSave_Click(sender, e)
        cmdPrev_Click(sender, e)

        cmdSave.Enabled = True
        cmdPrev.Enabled = True
        cmdSavePrev.Enabled = True
    End Sub

    ''' <summary>
    ''' Saves and then closes the form. cmdSaveQuit is never re-enabled because the form is closing.
    ''' </summary>
    Private Sub cmdSaveQuit_Click(sender As Object, e As EventArgs) Handles cmdSaveQuit.Click
        cmdSaveQuit.Enabled = False
        cmdSave_Click(sender, e)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancelling the dialog leaves the colour as it was.
    ''' </summary>
    Private Sub cmdPickColor_Click(sender As Object, e As EventArgs) Handles cmdPickColor.Click
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Return
        End If
        lblColor.Visible = True
        txtColor.Visible = False
        cmdPickColor.Visible = True
        lblColor.BackColor = ColorDialog1.Color
        ' The colour is stored as decimal "R,G,B" text with alpha dropped; for example, R=255,
        ' G=128, B=0 gives "255,128,0". The hidden text box keeps that value while the label shows
        ' the colour.
        txtColor.Text = ColorDialog1.Color.R & "," & ColorDialog1.Color.G & "," & ColorDialog1.Color.B
    End Sub

    Private Sub lblColor_Click(sender As Object, e As EventArgs) Handles lblColor.Click
    End Sub

    ''' <summary>
    ''' Switches to the flat alphabetical field list and hides the categorised tree.
    ''' </summary>
    Private Sub cmdAlphabetic_Click(sender As Object, e As EventArgs) Handles cmdAlphabetic.Click
        LoadDefault()
        ListDefault.Visible = True
        TreeCategory.Visible = False
        ListDefault.Focus()
    End Sub
    ''' <summary>
    ''' Builds a two-level tree: one top node for each distinct Title, with a child node for each
    ''' distinct FieldName under that title, both filtered by the flag column for the current tab.
    ''' Nothing is done on the Page Setting tab.
    ''' </summary>
    Sub LoadTVCategory()
        Dim Ctr As Integer

        Dim rsMaster As ADODB.Recordset
        Dim rsCategory As ADODB.Recordset
        Dim ndeExplorer As TreeNode
        Dim fld As ADODB.Field

        If TabControl1.SelectedTab.Text = "Page Setting-F3" Then
        Else
            TreeCategory.Visible = True
            ' If this tab was the last one loaded, the tree is only shown again and its existing
            ' nodes are kept, with no new query.
            If PrvTreeCategory_Select = TabControl1.SelectedTab.Text Then
                Exit Sub
            End If
            PrvTreeCategory_Select = TabControl1.SelectedTab.Text
            TreeCategory.Focus()


            ' Old nodes are cleared before the tree is refilled for the new tab.
            TreeCategory.Nodes.Clear()
            TreeCategory.CheckBoxes = False
            Ctr = 0
            rsCategory = New ADODB.Recordset
            rsCategory.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rsMaster = New ADODB.Recordset
            rsMaster.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            If rsCategory.State = ADODB.ObjectStateEnum.adStateOpen Then rsCategory.Close()
            ' The tab caption must match one of these strings exactly, because it chooses the flag
            ' column in the query. Renaming a tab means changing these strings and the matching
            ' ones below.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                rsCategory.Open("select Title from PrintCategory where Header= true group by Title", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                rsCategory.Open("select Title from PrintCategory where SubHeader= true group by Title", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                rsCategory.Open("select Title from PrintCategory where ItemDetails= true group by Title", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                rsCategory.Open("select Title from PrintCategory where GrandTotal= true group by Title", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                rsCategory.Open("select Title from PrintCategory where SubTotal= true group by Title", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                rsCategory.Open("select Title from PrintCategory where CarryOver= true group by Title", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                rsCategory.Open("select Title from PrintCategory where BillSundry= true group by Title", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                rsCategory.Open("select Title from PrintCategory where BroughtDown= true group by Title", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                rsCategory.Open("select Title from PrintCategory where Footer= true group by Title", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            End If

            ' Because the query groups by Title, each title appears once and gets exactly one
            ' top-level node.
            Do While Not rsCategory.EOF
                TreeCategory.Nodes.Add(rsCategory.Fields("Title").Value)
                If rsMaster.State = ADODB.ObjectStateEnum.adStateOpen Then rsMaster.Close()
                ' Single quotes are doubled so a title stays inside the SQL string literal; for
                ' example, Party's Name becomes Party''s Name. Adding "" first turns a Null title
                ' into an empty string.
                Dim titleSql As String = Replace(rsCategory.Fields("Title").Value & "", "'", "''")
                If TabControl1.SelectedTab.Text = "Header-F5" Then
                    rsMaster.Open("select FieldName from PrintCategory where Title= '" & titleSql & "'  and Header = true group by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                    rsMaster.Open("select FieldName from PrintCategory where Title= '" & titleSql & "'  and SubHeader = true group by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                    rsMaster.Open("select FieldName from PrintCategory where Title= '" & titleSql & "'  and ItemDetails = true group by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                    rsMaster.Open("select FieldName from PrintCategory where Title= '" & titleSql & "'  and GrandTotal = true group by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                    rsMaster.Open("select FieldName from PrintCategory where Title= '" & titleSql & "'  and BillSundry = true group by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                    rsMaster.Open("select FieldName from PrintCategory where Title= '" & titleSql & "'  and SubTotal = true group by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                    rsMaster.Open("select FieldName from PrintCategory where Title= '" & titleSql & "'  and CarryOver = true group by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                    rsMaster.Open("select FieldName from PrintCategory where Title= '" & titleSql & "'  and BroughtDown = true group by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                    rsMaster.Open("select FieldName from PrintCategory where Title= '" & titleSql & "'  and Footer = true group by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                End If
                Do While Not rsMaster.EOF
                    ' Image index 1 marks a field leaf. TreeCategory_DoubleClick checks ImageIndex
                    ' = 1 to tell fields apart from title nodes. The Tag keeps the raw field name.
                    ndeExplorer = New TreeNode(rsMaster.Fields("FieldName").Value, 1, 1)
                    ndeExplorer.Tag = rsMaster.Fields("FieldName").Value
                    ' Titles are added in order and Ctr goes up once for each title, so Nodes(Ctr)
                    ' is always the title node just added; for example, the third title is at
                    ' index 2.
                    TreeCategory.Nodes.Item(Ctr).Nodes.Add(ndeExplorer)
                    rsMaster.MoveNext()
                Loop
                Ctr = Ctr + 1
                rsCategory.MoveNext()
            Loop
            ' Both recordsets are closed after the loops, because rsMaster is left open from the
            ' last title.
            If rsMaster.State = ADODB.ObjectStateEnum.adStateOpen Then rsMaster.Close()
            If rsCategory.State = ADODB.ObjectStateEnum.adStateOpen Then rsCategory.Close()
            TreeCategory.EndUpdate()
            ListDefault.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Fills ListDefault with a flat list of field names for the current tab, sorted by name, and
    ''' uses PrvListDefault_Select to skip reloading the same tab. The query sorts but does not
    ''' group, so a field listed under two titles appears twice.
    ''' </summary>
    Sub LoadDefault()
        Dim Ctr As Integer
        Dim rsMaster As ADODB.Recordset
        Dim rsCategory As ADODB.Recordset

        If TabControl1.SelectedTab.Text = "Page Setting-F3" Then
        Else
            ListDefault.Visible = True
            If PrvListDefault_Select = TabControl1.SelectedTab.Text Then
                Exit Sub
            End If
            PrvListDefault_Select = TabControl1.SelectedTab.Text
            ListDefault.Focus()
            ListDefault.Items.Clear()

            Ctr = 0

            rsCategory = New ADODB.Recordset
            rsCategory.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rsMaster = New ADODB.Recordset
            rsMaster.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            If rsCategory.State = ADODB.ObjectStateEnum.adStateOpen Then rsCategory.Close()
            ' Uses the same caption-to-column mapping as LoadTVCategory, so both views must be
            ' kept in step when a tab is added or renamed.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                rsCategory.Open("select FieldName from PrintCategory where Header= true order by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                rsCategory.Open("select FieldName from PrintCategory where SubHeader= true order by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                rsCategory.Open("select FieldName from PrintCategory where ItemDetails= true order by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                rsCategory.Open("select FieldName from PrintCategory where GrandTotal= true order by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                rsCategory.Open("select FieldName from PrintCategory where SubTotal= true order by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                rsCategory.Open("select FieldName from PrintCategory where CarryOver= true order by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                rsCategory.Open("select FieldName from PrintCategory where BillSundry= true order by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                rsCategory.Open("select FieldName from PrintCategory where BroughtDown= true order by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                rsCategory.Open("select FieldName from PrintCategory where Footer= true order by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            End If

            Do While Not rsCategory.EOF
                ListDefault.Items.Add(rsCategory.Fields("FieldName").Value)
                Ctr = Ctr + 1
                rsCategory.MoveNext()
            Loop
            If rsCategory.State = ADODB.ObjectStateEnum.adStateOpen Then rsCategory.Close()
            ListDefault.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Switches to the categorised view. LoadTVCategory makes the tree visible, and this handler
    ''' hides the flat list and moves focus to the tree.
    ''' </summary>
    Private Sub cmdCategorized_Click(sender As Object, e As EventArgs) Handles cmdCategorized.Click
        LoadTVCategory()
        ListDefault.Visible = False
        TreeCategory.Focus()
    End Sub

    Private Sub TabPageSetting_Click(sender As Object, e As EventArgs) Handles TabPageSetting.Click

    End Sub

    ''' <summary>
    ''' Only field leaves, marked with image index 1, are inserted; title nodes are ignored. The
    ''' field name is wrapped as "{Name,15,L}"; for example, Invoice No becomes "{Invoice No,15,L}".
    ''' </summary>
    Private Sub TreeCategory_DoubleClick(sender As Object, e As EventArgs) Handles TreeCategory.DoubleClick
        If TreeCategory.SelectedNode.ImageIndex = 1 Then
            PrintFldAvlable("{" & TreeCategory.SelectedNode.Text & ",15,L}")
        End If
    End Sub

    ''' <summary>
    ''' Shows the caret-position labels while the header editor has focus.
    ''' </summary>
    Private Sub txtHeaderSetting_GotFocus(sender As Object, e As EventArgs) Handles txtHeaderSetting.GotFocus
        lblLine.Visible = True
        lblCol.Visible = True
        lblTotalLine.Visible = True
    End Sub

    Private Sub txtHeaderSetting_KeyUp(sender As Object, e As KeyEventArgs) Handles txtHeaderSetting.KeyUp
        ' The line number is 1-based and the column is a 0-based offset within the current line.
        ' For example, if the caret is at character 25 and the current line starts at character
        ' 20, the labels read "Line No : 2" and "Column : 5". Because + and - bind tighter than &,
        ' the arithmetic is done before the text is joined.
        lblLine.Text = "Line No : " & txtHeaderSetting.GetLineFromCharIndex(txtHeaderSetting.SelectionStart) + 1
        lblCol.Text = "Column : " & txtHeaderSetting.SelectionStart - txtHeaderSetting.GetFirstCharIndexOfCurrentLine()
        lblTotalLine.Text = "Total Line : " & txtHeaderSetting.Lines.Count
    End Sub

    ''' <summary>
    ''' The sub-header editor shows the same caret labels as the header editor.
    ''' </summary>
    Private Sub txtSubHeader_GotFocus(sender As Object, e As EventArgs) Handles txtSubHeader.GotFocus
        lblLine.Visible = True
        lblCol.Visible = True
        lblTotalLine.Visible = True
    End Sub

End Class
