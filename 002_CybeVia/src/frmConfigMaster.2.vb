' Loads the saved master-list setup into the form: four optional-field grids (account, item, MC,
' contact), their type and yes/no pick lists, the caption, count and width boxes, and two
' ListFormat footers read from Configuration2. Load fills every pick list first and then copies
' values from the GlobalConstant Conf*MasterOpnFldVij objects; ShowOptFields moves each saved
' array into its grid and count box. Activated hides the in-grid editors once, guarded by
' FirstTime_Active. KeyDown routes Escape, Ctrl/Alt+F, Ctrl/Alt+S, F1 and F2, and a tab change
' resizes that tab's grid to its count box.
Imports System.Data.SqlClient

Partial Public Class frmConfigMaster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the four optional-field grids and the pick lists, then shows the setup cmdSave
    ''' stores (the Conf*MasterOpnFld objects loaded by C_Config, and the ListFormat footers).
    ''' </summary>
    Private Sub frmConfigMaster_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        For Each Grd As KPGridW In New KPGridW() {KpGridW1, KpGridW2, KpGridW3, KpGridW4}
            Grd.Grid.ColumnCount = 4
            Grd.Grid.Columns(GrdTag_Name).Name = "Field Name"
            Grd.Grid.Columns(GrdTag_Name).Width = 250
            Grd.Grid.Columns(GrdTag_Type).Name = "Type"
            Grd.Grid.Columns(GrdTag_Decimal).Name = "Decimal"
            Grd.Grid.Columns(GrdTag_MainDatabase).Name = "Maintain Data"
        Next
        ' One type list per tab, each with the same four entries; the Enter handler on KpGridW1
        ' compares cell text against exactly these strings, so renaming one breaks that handler.
        For Each Lst As KPListDefault In New KPListDefault() {ListType, ListTypeItem, ListTypeMC, ListTypeContact}
            Lst.ListBox1.Items.Clear() : Lst.ListBox1.Items.AddRange(New Object() {"Text", "Numeric", "Date", "Yes/No"})
        Next
        For Each Lst As KPListDefault In New KPListDefault() {ListYesNo, ListYesNoItem, ListYesNoMC, ListYesNoContact}
            Lst.ListBox1.Items.Clear() : Lst.ListBox1.Items.AddRange(New Object() {"Yes", "No"})
        Next
        For Each Lst As KPListDefault In New KPListDefault() {KpListDefault4, KpListDefault5}
            Lst.ListBox1.Items.Clear() : Lst.ListBox1.Items.AddRange(New Object() {"Name", "Alias", "PrintName"})
        Next
        ' The captions ListView_Info_InfoDetails shows in the master lists.
        For Each Lst As KPListDefault In New KPListDefault() {KpListDefault1, KpListDefault2, KpListDefault3, KpListDefault6, KpListDefault7, KpListDefault8}
            Lst.ListBox1.Items.Clear()
            Lst.ListBox1.Items.AddRange(New Object() {"Mobile No.", "Group", "Name or Alias", "Print Name", "Address Line1", "Address Line2", "Address Line3", "Address Line4", "City", "Date Of Birth", "Date Of Anniversary", "GST Number", "PAN Number", "Adhar Number", "Bank Name", "Current Balance"})
            ' Appends "Optional Field1" to "Optional Field20" after the 16 fixed captions, giving
            ' 36 entries per list; 20 matches the cap enforced on the account count box.
            For I As Integer = 1 To 20
                Lst.ListBox1.Items.Add("Optional Field" & I)
            Next
        Next
        With GlobalConstant.ConfAccMasterOpnFldVij
            ' ListShownBy is used as an index into Name/Alias/PrintName, so 1 selects "Alias"; a
            ' value outside 0..2 leaves both the list and its text box untouched.
            If .ConfigMasterAccListShownBy >= 0 And .ConfigMasterAccListShownBy < 3 Then KpListDefault4.ListBox1.SelectedIndex = .ConfigMasterAccListShownBy : KpListDefault4.TextBox1.Text = KpListDefault4.ListBox1.Text
            KpTextBox1.TextBox1.Text = .ConfigMasterAccNoOfField
            KpTextBox3.TextBox1.Text = .ConfigMasterAccField1Width
            KpTextBox4.TextBox1.Text = .ConfigMasterAccField2Width
            KpTextBox5.TextBox1.Text = .ConfigMasterAccField3Width
            KpListDefault1.TextBox1.Text = .ConfigMasterAccField1
            KpListDefault2.TextBox1.Text = .ConfigMasterAccField2
            KpListDefault3.TextBox1.Text = .ConfigMasterAccField3
            txtEnable.TextBox1.Text = MasterTrueFalse2YesNo(.ConfigMasterAccEnableAdditionField)
            KpTextBox2.TextBox1.Text = MasterTrueFalse2YesNo(.ConfigMasterAccEnableBottomDetail)
            ' Besides filling the grid, this overwrites txtAccount with the count stored in the
            ' first saved entry.
            ShowOptFields(KpGridW1, txtAccount, .udtMasterOpFldConfigAccount)
        End With
        With GlobalConstant.ConfItmMasterOpnFldVij
            If .ConfigMasterItmListShownBy >= 0 And .ConfigMasterItmListShownBy < 3 Then KpListDefault5.ListBox1.SelectedIndex = .ConfigMasterItmListShownBy : KpListDefault5.TextBox1.Text = KpListDefault5.ListBox1.Text
            KpTextBox10.TextBox1.Text = .ConfigMasterItmNoOfField
            KpTextBox8.TextBox1.Text = .ConfigMasterItmField1Width
            KpTextBox7.TextBox1.Text = .ConfigMasterItmField2Width
            KpTextBox6.TextBox1.Text = .ConfigMasterItmField3Width
            KpListDefault8.TextBox1.Text = .ConfigMasterItmField1
            KpListDefault7.TextBox1.Text = .ConfigMasterItmField2
            KpListDefault6.TextBox1.Text = .ConfigMasterItmField3
            KpTextBox11.TextBox1.Text = MasterTrueFalse2YesNo(.ConfigMasterItmEnableAdditionField)
            KpTextBox9.TextBox1.Text = MasterTrueFalse2YesNo(.ConfigMasterItmEnableBottomDetail)
            ShowOptFields(KpGridW2, txtItem, .udtMasterOpFldConfigItem)
        End With
        ' MC and contact tabs have only the grid and count here, with no list-shown-by, width or
        ' caption settings.
        ShowOptFields(KpGridW3, txtMC, GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC)
        ShowOptFields(KpGridW4, txtContact, GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact)
        ' MasterType 8 fills the account footer box and MasterType 7 fills TextBox1; if no row
        ' comes back, the box keeps whatever text it already had.
        Dim Rs As ADODB.Recordset = C_EQ.RunSqlQueryReturn("select ListFormat from Configuration2 where MasterCode=8 and MasterType=8", 1)
        If Not Rs.EOF Then txtBottomAcc.Text = Rs.Fields("ListFormat").Value & ""
        Rs = C_EQ.RunSqlQueryReturn("select ListFormat from Configuration2 where MasterCode=8 and MasterType=7", 1)
        If Not Rs.EOF Then TextBox1.Text = Rs.Fields("ListFormat").Value & ""
    End Sub

    ''' <summary>Fills a grid from saved optional fields; every entry carries the field count.</summary>
    Private Sub ShowOptFields(ByVal Grd As KPGridW, ByVal txtCount As KPTextBox, ByVal Flds As Object)
        ' Flds is late-bound, so NoofOptFld, Name, Type, Deci and MaitainData are resolved at run
        ' time; a missing or empty array leaves both the grid and the count box unchanged.
        If Flds Is Nothing OrElse UBound(Flds) < 0 Then Exit Sub
        txtCount.TextBox1.Text = Val(Flds(0).NoofOptFld)
        ' Rows are capped at the array length so Flds(I) stays in range: a count of 5 with 20
        ' entries gives 5 rows, a count of 25 with 20 entries gives 20.
        Grd.Grid.RowCount = Math.Min(Val(txtCount.TextBox1.Text), UBound(Flds) + 1)
        For I As Integer = 0 To Grd.Grid.RowCount - 1
            Grd.Grid.Rows(I).Cells(GrdTag_Name).Value = Flds(I).Name
            Grd.Grid.Rows(I).Cells(GrdTag_Type).Value = Flds(I).Type
            Grd.Grid.Rows(I).Cells(GrdTag_Decimal).Value = Flds(I).Deci
            Grd.Grid.Rows(I).Cells(GrdTag_MainDatabase).Value = Flds(I).MaitainData
        Next
    End Sub

    Private Sub frmConfigMaster_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The setup below runs on the first activation only; later activations return immediately.
        If FirstTime_Active = True Then
            Exit Sub
        End If

        FirstTime_Active = True

        ' Each tab's name box, type list and yes/no list start hidden.
        txtName.Visible = False
        ListType.Visible = False
        ListYesNo.Visible = False

        txtNameItem.Visible = False
        ListTypeItem.Visible = False
        ListYesNoItem.Visible = False

        txtNameMC.Visible = False
        ListTypeMC.Visible = False
        ListYesNoMC.Visible = False

        txtNameContact.Visible = False
        ListTypeContact.Visible = False
        ListYesNoContact.Visible = False

    End Sub

    Private Sub frmConfigMaster_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape first dismisses the ListDefault popup if it is showing, and closes the form only
        ' when it is not.
        If e.KeyCode = Keys.Escape Then
            If ListDefault.Visible = True Then
                ListDefault.Visible = False
            Else
                Me.Close()
            End If
        End If

        ' Any error raised from here on ends the handler without saving.
        On Error GoTo Err1

        ' Defaults can be loaded even while saving is disabled, because this check comes before
        ' the cmdSave test.
        If (e.KeyCode = Keys.F And e.Control) Or (e.KeyCode = Keys.F And e.Alt) Then LoadDefault()

        If cmdSave.Enabled = False Then Exit Sub

        ' F2 saves at once only when Button2 is visible; otherwise it falls through to the
        ' tab-stepping branch.
        If (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And Button2.Visible = True And cmdSave.Enabled = True) Then
            cmdSave_Click(sender, e)
        ElseIf e.KeyCode = Keys.F2 Then
            ' F2 on the last tab acts as save.
            If TabControl1.SelectedIndex + 1 < TabControl1.TabCount Then
                TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
            Else
                cmdSave_Click(sender, e)
            End If
        ElseIf e.KeyCode = Keys.F1 And TabControl1.SelectedIndex > 0 Then
            ' F1 steps back one tab and does nothing on the first tab.
            TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
        End If
        Exit Sub
' The label is empty, so an error simply ends the handler.
Err1:
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub txtQtyDecimal_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccount.Text_Change
        ' Caps the account field count at 20, so typing 35 becomes 20.
        If Val(txtAccount.TextBox1.Text) > 20 Then
            txtAccount.TextBox1.Text = 20
        End If

        ' A count of zero, or non-numeric text (Val gives 0), disables the account grid.
        If Val(txtAccount.TextBox1.Text) = 0 Then
            KpGridW1.Enabled = False
        Else
            KpGridW1.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Bound to RowColEnter. On Enter in column 2, each type normalises columns 2 and 3. Column 2
    ''' is the Decimal column, which only Numeric keeps. Type is read through GrdTag_Type, but the
    ''' other cells are addressed by the literals 2 and 3.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellkeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        If e.KeyCode = Keys.Enter Then
            ' For a Text row, an empty column 3 defaults to "No", column 2 is cleared, and the
            ' cursor moves to column 3. Because the cursor has moved, the column-2 checks below no
            ' longer match this row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Text" Then
                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "No"
                End If
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
            End If
            ' For a Numeric row, an empty column 2 becomes 0 and column 3 is cleared. For example,
            ' Enter on a blank decimal leaves 0 and "".
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Numeric" Then
                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = 0
                End If
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""
            End If
            ' Date and Yes/No rows keep neither column, so both cells are blanked.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Date" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Yes/No" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""
            End If
        End If
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Each tab sets focus on its count box and resizes its grid to that count. Math.Max turns
        ' a negative entry such as "-2" into 0 rows, and "4" gives 4 rows.
        If TabControl1.SelectedIndex = 0 Then
            txtAccount.Focus()
            KpGridW1.Grid.RowCount = Math.Max(0, Val(txtAccount.TextBox1.Text))
        End If
        If TabControl1.SelectedIndex = 1 Then
            txtItem.Focus()
            KpGridW2.Grid.RowCount = Math.Max(0, Val(txtItem.TextBox1.Text))
        End If
        If TabControl1.SelectedIndex = 2 Then
            txtMC.Focus()
            KpGridW3.Grid.RowCount = Math.Max(0, Val(txtMC.TextBox1.Text))
        End If
        If TabControl1.SelectedIndex = 3 Then
            txtContact.Focus()
            KpGridW4.Grid.RowCount = Math.Max(0, Val(txtContact.TextBox1.Text))
        End If

    End Sub


End Class
