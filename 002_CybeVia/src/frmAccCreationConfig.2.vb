' Fills the account-creation settings form when it loads. The pick lists get their fixed items and
' the three-column grid gets its headings. Stored indexes from the series configuration are
' clamped or range-checked before they select a list entry. Empty alias and print formulas show as
' "Not Required". The other fields are read from GridSetting for this series in SrNo order, their
' count goes into the count box and its change handler runs, and then each row's caption, nature
' and mapping is written to the grid.
Partial Public Class frmAccCreationConfig
    ' The pick lists, then the series' settings: the header ones the series configuration holds
    ' (ConfVoucherSeries.udtMConfigAccCreationFld, as Ok keeps them) and the other fields as Ok saved them.
    Private Sub frmAccCreationConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Opacity = 0
        Dim MapWith() As String = {"Master Name", "Master Alias", "Master Group", "Opt Field1", "Opt Field2", "Opt Field3", "Opt Field4", "Opt Field5", "Opt Field6", "Opt Field7", "Opt Field8", "Opt Field9", "Opt Field10", "Address1", "Address2", "Address3", "Address4", "Station", "State", "Mobile No.", "Telephone No.", "Email ID", "Contact Person", "GSTTIN", "Aadhar No.", "PAN No.", "Date of Birth", "Date of Anniversary"}
        ' Pairs of control and items, read two at a time by the loop below, with the 28 MapWith
        ' captions shared by three lists.
        Dim Lists() As Object = {txtMasterCreated, New String() {"Account", "Contact"}, ListType, New String() {"Text", "Numeric", "Date", "Y/N", "List"}, txtCreationForm, New String() {"Party Selection", "Voucher Saving"}, ListMapWith, MapWith, txtCreateAlias, MapWith, txtCreatePrintName, MapWith}
        For I As Integer = 0 To UBound(Lists) Step 2
            ' Each control in the pairs must hold a child named "ListBox1", or Box is Nothing and
            ' the next line throws.
            Dim Box As ListBox = CType(Lists(I), Control).Controls("ListBox1")
            Box.Items.Clear()
            Box.Items.AddRange(Lists(I + 1))
        Next
        ' Inserted after the fill, so in these two lists each mapped field sits one place lower
        ' than in ListMapWith.
        txtCreateAlias.ListBox1.Items.Insert(0, "Not Required")
        txtCreatePrintName.ListBox1.Items.Insert(0, "Not Required")
        KpGridW1.Grid.ColumnCount = 3
        KpGridW1.Grid.Columns(0).HeaderText = "Caption"
        KpGridW1.Grid.Columns(1).HeaderText = "Nature"
        KpGridW1.Grid.Columns(2).HeaderText = "Map With"
        KpGridW1.Grid.Columns(0).Width = 200
        KpGridW1.Grid.Columns(2).Width = 160
        txtEnableAccSettle.Enabled = SeparateBillingEnable

        With ConfVoucherSeries.udtMConfigAccCreationFld
            ' Only 0 or 1 can select an entry, so a stored 5 becomes 1 (Contact) and -2 becomes 0
            ' (Account).
            Dim Created As Integer = Math.Min(Math.Max(CInt(.MasterCreated), 0), 1)
            txtMasterCreated.ListBox1.SelectedIndex = Created
            txtMasterCreated.TextBox1.Text = txtMasterCreated.ListBox1.Text
            If .MasterGroup > 0 Then txtMasterGrp.TextBox1.Text = C_MS.MasterCode2Name(.MasterGroup)
            ' An out-of-range stored index is skipped rather than thrown on by SelectedIndex, and
            ' the box keeps its text.
            If .KeyField >= 0 And .KeyField < txtListSpecifyKey.ListBox1.Items.Count Then
                txtListSpecifyKey.ListBox1.SelectedIndex = .KeyField
                txtListSpecifyKey.TextBox1.Text = txtListSpecifyKey.ListBox1.Text
            End If
            If .FormCreation >= 0 And .FormCreation < txtCreationForm.ListBox1.Items.Count Then
                txtCreationForm.ListBox1.SelectedIndex = .FormCreation
                txtCreationForm.TextBox1.Text = txtCreationForm.ListBox1.Text
            End If
            txtSeparator.TextBox1.Text = .Seprater & ""
            ' The formula is kept with its markers (Chr(135) key, Chr(136) line, "g" plus), as Ok writes it.
            txtFormula.TextBox1.Text = Replace(Replace(Replace(.FormulaString & "", "g", "+"), Chr(135), "K"), Chr(136), "L")
            txtCreateAlias.TextBox1.Text = IIf(.AliasFormulaString & "" = "", "Not Required", .AliasFormulaString)
            txtCreatePrintName.TextBox1.Text = IIf(.PrintFormulaString & "" = "", "Not Required", .PrintFormulaString)
            txtEnableAccSettle.TextBox1.Text = MasterTrueFalse2YesNo(.EnableSettlementInfo)
            txtCopyAliasMob.TextBox1.Text = MasterTrueFalse2YesNo(.EnableCopyAliasMob)
        End With

        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select * From GridSetting Where GridID = ? And SeriesCode = ? Order By SrNo", 1, "AccCreation", ModSeriesCode)
        Dim Rows As New List(Of Object())
        While Not Rs.EOF
            Rows.Add(New Object() {Rs.Fields("Caption").Value & "", Rs.Fields("T1").Value & "", Rs.Fields("T2").Value & ""})
            Rs.MoveNext()
        End While
        txtNoOtherFld.TextBox1.Text = CStr(Rows.Count)
        ' Rows(R) below must exist for every buffered row, so the count goes in and its handler
        ' runs before any cell is written.
        txtNoOtherFld_Text_Change(txtNoOtherFld, e)
        For R As Integer = 0 To Rows.Count - 1
            For C As Integer = 0 To 2
                ' Cells take Caption, T1 and T2 in that order.
                KpGridW1.Grid.Rows(R).Cells(C).Value = Rows(R)(C)
            Next
        Next
    End Sub
End Class
