' Fills the invoice-format form's category tree with the print fields that belong to the selected
' tab. LoadTVCategory reads the distinct Title values from PrintCategory whose section flag
' matches the tab and adds one root node per title. For each title it runs a second query and adds
' that title's FieldName values as child nodes. PrvTreeCategory_Select is shared with the rest of
' the form and stops a rebuild when the same tab is shown again. CompInfo.KP_Model decides whether
' each flag test is written as "= true" or "= 1".
Imports ADODB

Partial Public Class frmConfigInvFormat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds TreeCategory for the current tab. The tree is rebuilt only when the tab text
    ''' differs from the last one loaded, and nothing is rebuilt on the page-setting tab.
    ''' </summary>
    Sub LoadTVCategory()

        ' Index of the next root node to receive children. It counts only the titles actually
        ' added to the tree, so it stays aligned with TreeCategory.Nodes.
        Dim i As Integer
        i = 0

        ' The page-setting tab has no categories, so the method returns before the tree is shown
        ' or changed. The tree keeps whatever it held before.
        If CType(Me.TabControl1.SelectedTab, System.Windows.Forms.TabPage).Text = "Page Setting-F3" Then
            Exit Sub
        End If
        Me.TreeCategory.Visible = True
        ' Same tab text as the last load means the tree already holds this data. For example,
        ' Header-F5, then Footer-F12, then Footer-F12 again queries only twice. The text is stored
        ' before querying, so a failed load is not retried for the same tab.
        If PrvTreeCategory_Select = CType(Me.TabControl1.SelectedTab, System.Windows.Forms.TabPage).Text Then Exit Sub
        PrvTreeCategory_Select = CType(Me.TabControl1.SelectedTab, System.Windows.Forms.TabPage).Text

        Me.TreeCategory.Focus()
        Me.TreeCategory.Nodes.Clear()
        ' The tree here is only for picking a field, not for ticking several.
        Me.TreeCategory.CheckBoxes = False

        Dim ParentNode As System.Windows.Forms.TreeNode
        Dim Rs As ADODB.Recordset
        Dim RsItemName As ADODB.Recordset

        Rs = New ADODB.Recordset
        ' Both recordsets use a client-side cursor, opened by the shared query helper.
        Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        RsItemName = New ADODB.Recordset
        RsItemName.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        If Rs.State = 1 Then Rs.Close()
        ' Each tab maps to one boolean column of PrintCategory. For example, "Item Details-F6"
        ' selects rows where ItemDetails is set, and "Total Carry Over-F10" selects rows where
        ' CarryOver is set. Grouping by Title gives each title once.
        If CType(Me.TabControl1.SelectedTab, System.Windows.Forms.TabPage).Text = "Header-F5" Then

            ' The two KP_Model tests are complementary, so exactly one query runs per tab. The
            ' only difference is the literal used for the boolean flag.
            If CompInfo.KP_Model = "Acc_Model" Then Rs = C_EQ.RunSqlQueryReturn("select Title from PrintCategory where Header= true group by Title", 1)
            If CompInfo.KP_Model <> "Acc_Model" Then Rs = C_EQ.RunSqlQueryReturn("select Title from PrintCategory where Header= 1 group by Title", 1)

        ElseIf CType(Me.TabControl1.SelectedTab, System.Windows.Forms.TabPage).Text = "Sub Header" Then

            If CompInfo.KP_Model = "Acc_Model" Then Rs = C_EQ.RunSqlQueryReturn("select Title from PrintCategory where SubHeader= true group by Title", 1)
            If CompInfo.KP_Model <> "Acc_Model" Then Rs = C_EQ.RunSqlQueryReturn("select Title from PrintCategory where SubHeader= 1 group by Title", 1)

        ElseIf CType(Me.TabControl1.SelectedTab, System.Windows.Forms.TabPage).Text = "Item Details-F6" Then

            If CompInfo.KP_Model = "Acc_Model" Then Rs = C_EQ.RunSqlQueryReturn("select Title from PrintCategory where ItemDetails= true group by Title", 1)
            If CompInfo.KP_Model <> "Acc_Model" Then Rs = C_EQ.RunSqlQueryReturn("select Title from PrintCategory where ItemDetails= 1 group by Title", 1)

        ElseIf CType(Me.TabControl1.SelectedTab, System.Windows.Forms.TabPage).Text = "Grand Total-F9" Then

            If CompInfo.KP_Model = "Acc_Model" Then Rs = C_EQ.RunSqlQueryReturn("select Title from PrintCategory where GrandTotal= true group by Title", 1)
            If CompInfo.KP_Model <> "Acc_Model" Then Rs = C_EQ.RunSqlQueryReturn("select Title from PrintCategory where GrandTotal= 1 group by Title", 1)

        ElseIf CType(Me.TabControl1.SelectedTab, System.Windows.Forms.TabPage).Text = "Sub Total-F7" Then
            If CompInfo.KP_Model = "Acc_Model" Then Rs = C_EQ.RunSqlQueryReturn("select Title from PrintCategory where SubTotal= true group by Title", 1)
            If CompInfo.KP_Model <> "Acc_Model" Then Rs = C_EQ.RunSqlQueryReturn("select Title from PrintCategory where SubTotal= 1 group by Title", 1)
        ElseIf CType(Me.TabControl1.SelectedTab, System.Windows.Forms.TabPage).Text = "Total Carry Over-F10" Then
            If CompInfo.KP_Model = "Acc_Model" Then Rs = C_EQ.RunSqlQueryReturn("select Title from PrintCategory where CarryOver= true group by Title", 1)
            If CompInfo.KP_Model <> "Acc_Model" Then Rs = C_EQ.RunSqlQueryReturn("select Title from PrintCategory where CarryOver= 1 group by Title", 1)
        ElseIf CType(Me.TabControl1.SelectedTab, System.Windows.Forms.TabPage).Text = "Bill Sundries-F8" Then
            If CompInfo.KP_Model = "Acc_Model" Then Rs = C_EQ.RunSqlQueryReturn("select Title from PrintCategory where BillSundry= true group by Title", 1)
            If CompInfo.KP_Model <> "Acc_Model" Then Rs = C_EQ.RunSqlQueryReturn("select Title from PrintCategory where BillSundry= 1 group by Title", 1)


        ElseIf CType(Me.TabControl1.SelectedTab, System.Windows.Forms.TabPage).Text = "Total Brought Down-F11" Then
            If CompInfo.KP_Model = "Acc_Model" Then Rs = C_EQ.RunSqlQueryReturn("select Title from PrintCategory where BroughtDown= true group by Title", 1)
            If CompInfo.KP_Model <> "Acc_Model" Then Rs = C_EQ.RunSqlQueryReturn("select Title from PrintCategory where BroughtDown= 1 group by Title", 1)
        ElseIf CType(Me.TabControl1.SelectedTab, System.Windows.Forms.TabPage).Text = "Footer-F12" Then
            If CompInfo.KP_Model = "Acc_Model" Then Rs = C_EQ.RunSqlQueryReturn("select Title from PrintCategory where Footer= true group by Title", 1)
            If CompInfo.KP_Model <> "Acc_Model" Then Rs = C_EQ.RunSqlQueryReturn("select Title from PrintCategory where Footer= 1 group by Title", 1)

        End If

        ' One pass per distinct title. Each title that survives the option filters becomes a root
        ' node holding its fields.
        Do While Not Rs.EOF

            ' Titles tied to inventory options that are switched off are skipped. The jump to
            ' NextTitle skips both the node add and the increment of i, so indexes stay in step.
            ' With batches off, "BATCH" and "Batch Number" never appear.
            If (GlobalConstant.ConfInventoryVij.EnableBatch = False) And Rs.Fields("Title").Value = "BATCH" Then GoTo NextTitle
            If (GlobalConstant.ConfInventoryVij.EnableBatch = False) And Rs.Fields("Title").Value = "Batch Number" Then GoTo NextTitle
            If (GlobalConstant.ConfInventoryVij.ParameterDetails = False) And Rs.Fields("Title").Value = "Parameter" Then GoTo NextTitle
            If (GlobalConstant.ConfInventoryVij.SerialNoWiseDetails = False) And Rs.Fields("Title").Value = "Serial Number" Then GoTo NextTitle
            If (GlobalConstant.ConfInventoryVij.MRPWiseDetails = False) And Rs.Fields("Title").Value = "MRP" Then GoTo NextTitle
            ' Adds the root node for this title. It sits at index i because every earlier added
            ' title incremented i.
            Me.TreeCategory.Nodes.Add(Rs.Fields("Title").Value)

            ' Doubles single quotes so the title can be embedded in the SQL literal below. For
            ' example, Cust's Ref becomes Cust''s Ref. The & "" turns a null Title into an empty
            ' string before Replace.
            Dim TitleSql As String = Replace(Rs.Fields("Title").Value & "", "'", "''")

            ' The recordset from the previous title is closed before the variable is reassigned.
            If RsItemName.State = 1 Then RsItemName.Close()
            ' Repeats the tab-to-column mapping of the outer query and adds the title filter. The
            ' result is the distinct field names shown under this title for this section.
            If CType(Me.TabControl1.SelectedTab, System.Windows.Forms.TabPage).Text = "Header-F5" Then
                If CompInfo.KP_Model = "Acc_Model" Then RsItemName = C_EQ.RunSqlQueryReturn("select FieldName from PrintCategory where Title= '" & TitleSql & "'  and Header = true group by FieldName", 1)
                If CompInfo.KP_Model <> "Acc_Model" Then RsItemName = C_EQ.RunSqlQueryReturn("select FieldName from PrintCategory where Title= '" & TitleSql & "'  and Header = 1 group by FieldName", 1)

            ElseIf CType(Me.TabControl1.SelectedTab, System.Windows.Forms.TabPage).Text = "Sub Header" Then
                If CompInfo.KP_Model = "Acc_Model" Then RsItemName = C_EQ.RunSqlQueryReturn("select FieldName from PrintCategory where Title= '" & TitleSql & "'  and SubHeader = true group by FieldName", 1)
                If CompInfo.KP_Model <> "Acc_Model" Then RsItemName = C_EQ.RunSqlQueryReturn("select FieldName from PrintCategory where Title= '" & TitleSql & "'  and SubHeader = 1 group by FieldName", 1)

            ElseIf CType(Me.TabControl1.SelectedTab, System.Windows.Forms.TabPage).Text = "Item Details-F6" Then
                If CompInfo.KP_Model = "Acc_Model" Then RsItemName = C_EQ.RunSqlQueryReturn("select FieldName from PrintCategory where Title= '" & TitleSql & "'  and ItemDetails = true group by FieldName", 1)
                If CompInfo.KP_Model <> "Acc_Model" Then RsItemName = C_EQ.RunSqlQueryReturn("select FieldName from PrintCategory where Title= '" & TitleSql & "'  and ItemDetails = 1 group by FieldName", 1)

            ElseIf CType(Me.TabControl1.SelectedTab, System.Windows.Forms.TabPage).Text = "Grand Total-F9" Then

                If CompInfo.KP_Model = "Acc_Model" Then RsItemName = C_EQ.RunSqlQueryReturn("select FieldName from PrintCategory where Title= '" & TitleSql & "'  and GrandTotal = true group by FieldName", 1)
                If CompInfo.KP_Model <> "Acc_Model" Then RsItemName = C_EQ.RunSqlQueryReturn("select FieldName from PrintCategory where Title= '" & TitleSql & "'  and GrandTotal = 1 group by FieldName", 1)

            ElseIf CType(Me.TabControl1.SelectedTab, System.Windows.Forms.TabPage).Text = "Bill Sundries-F8" Then
                If CompInfo.KP_Model = "Acc_Model" Then RsItemName = C_EQ.RunSqlQueryReturn("select FieldName from PrintCategory where Title= '" & TitleSql & "'  and BillSundry = true group by FieldName", 1)
                If CompInfo.KP_Model <> "Acc_Model" Then RsItemName = C_EQ.RunSqlQueryReturn("select FieldName from PrintCategory where Title= '" & TitleSql & "'  and BillSundry = 1 group by FieldName", 1)
            ElseIf CType(Me.TabControl1.SelectedTab, System.Windows.Forms.TabPage).Text = "Sub Total-F7" Then
                If CompInfo.KP_Model = "Acc_Model" Then RsItemName = C_EQ.RunSqlQueryReturn("select FieldName from PrintCategory where Title= '" & TitleSql & "'  and SubTotal = true group by FieldName", 1)
                If CompInfo.KP_Model <> "Acc_Model" Then RsItemName = C_EQ.RunSqlQueryReturn("select FieldName from PrintCategory where Title= '" & TitleSql & "'  and SubTotal = 1 group by FieldName", 1)
            ElseIf CType(Me.TabControl1.SelectedTab, System.Windows.Forms.TabPage).Text = "Total Carry Over-F10" Then
                If CompInfo.KP_Model = "Acc_Model" Then RsItemName = C_EQ.RunSqlQueryReturn("select FieldName from PrintCategory where Title= '" & TitleSql & "'  and CarryOver = true group by FieldName", 1)
                If CompInfo.KP_Model <> "Acc_Model" Then RsItemName = C_EQ.RunSqlQueryReturn("select FieldName from PrintCategory where Title= '" & TitleSql & "'  and CarryOver = 1 group by FieldName", 1)
            ElseIf CType(Me.TabControl1.SelectedTab, System.Windows.Forms.TabPage).Text = "Total Brought Down-F11" Then
                If CompInfo.KP_Model = "Acc_Model" Then RsItemName = C_EQ.RunSqlQueryReturn("select FieldName from PrintCategory where Title= '" & TitleSql & "'  and BroughtDown = true group by FieldName", 1)
                If CompInfo.KP_Model <> "Acc_Model" Then RsItemName = C_EQ.RunSqlQueryReturn("select FieldName from PrintCategory where Title= '" & TitleSql & "'  and BroughtDown = 1 group by FieldName", 1)
            ElseIf CType(Me.TabControl1.SelectedTab, System.Windows.Forms.TabPage).Text = "Footer-F12" Then
                If CompInfo.KP_Model = "Acc_Model" Then RsItemName = C_EQ.RunSqlQueryReturn("select FieldName from PrintCategory where Title= '" & TitleSql & "'  and Footer = true group by FieldName", 1)
                If CompInfo.KP_Model <> "Acc_Model" Then RsItemName = C_EQ.RunSqlQueryReturn("select FieldName from PrintCategory where Title= '" & TitleSql & "'  and Footer = 1 group by FieldName", 1)

            End If

            ' Adds each field as a child node. Image index 1 is used both selected and unselected,
            ' and Tag carries the same FieldName as the node text.
            Do While Not RsItemName.EOF

                Dim subNode As New System.Windows.Forms.TreeNode(RsItemName.Fields("FieldName").Value, 1, 1)
                subNode.Tag = RsItemName.Fields("FieldName").Value
                ' Relies on i matching the root just added. For example, titles A, BATCH (skipped)
                ' and C put A at index 0 and C at index 1, and the children of C go to node 1.
                Me.TreeCategory.Nodes.Item(i).Nodes.Add(subNode)

                RsItemName.MoveNext()
            Loop
            ' Advanced only for titles that were added. Skipped titles jump past this line to the
            ' label.
            i = i + 1
NextTitle:
            Rs.MoveNext()
        Loop
        ' Closes whichever recordsets are still open once all titles are processed.
        If RsItemName.State = 1 Then RsItemName.Close()
        If Rs.State = 1 Then Rs.Close()
        ' Ends any pending update batching on the tree so it repaints with the new nodes.
        Me.TreeCategory.EndUpdate()
        ' The default list is hidden so the rebuilt tree is the visible selector.
        Me.ListDefault.Visible = False
    End Sub

End Class
