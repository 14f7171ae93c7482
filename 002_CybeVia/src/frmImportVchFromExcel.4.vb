' Loads, edits and selects the saved layouts for importing vouchers from Excel. A layout is
' identified by the name in ListMaster. When that name changes, the saved field mappings fill the
' grid, and the saved default values fill the text boxes. F3, Alt+C and Button1 open
' frmF3DefaultMaster to add a layout, and Alt+M or Ctrl+M open it to modify one. The chosen name
' comes back through the shared Master_F3 or Master_AltM string, which is cleared after use. In
' the grid, txtMaster fills column 1 from otherfunctioninfo entries that match the row's column 0
' text, and txtExcelFld fills column 2; each moves the cursor onward after Enter.
Partial Public Class frmImportVchFromExcel
    Inherits System.Windows.Forms.Form

    Private Sub ListMaster_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListMaster.Text_Change
        Dim I As Integer
        Dim RS As ADODB.Recordset
        Dim StrSQL As String = ""
        ' The grid is blanked first so that rows from the previously shown layout do not remain
        ' when the new layout has fewer mappings.
        BlankGrid()

        ' The layout name is turned into its code under the same master group 1800 that the add
        ' and modify dialogs use, and srno fixes the order of the grid rows.
        StrSQL = "select * from ImportExcelFormat  where   MasterCode = " & C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1800, 0) & " order by srno "

        RS = New ADODB.Recordset
        RS = C_EQ.RunSqlQueryReturn(StrSQL, 1)

        If RS.RecordCount > 0 Then
            For I = 0 To RS.RecordCount - 1
                ' Type 0, 1 and 2 map to the three section captions; any other value leaves column
                ' 0 as BlankGrid left it.
                If RS.Fields("Type").Value = 0 Then
                    KpGridW1.Grid.Rows(I).Cells(0).Value = "Header Field"
                ElseIf RS.Fields("Type").Value = 1 Then
                    KpGridW1.Grid.Rows(I).Cells(0).Value = "Item Field"
                ElseIf RS.Fields("Type").Value = 2 Then
                    KpGridW1.Grid.Rows(I).Cells(0).Value = "Bill Sundries"
                End If
                KpGridW1.Grid.Rows(I).Cells(1).Value = RS.Fields("Caption").Value
                KpGridW1.Grid.Rows(I).Cells(2).Value = RS.Fields("ExcelField").Value
                ' Path, start row, end row and sheet number are stored on every mapping row and
                ' overwritten on each pass, so the last row's values are the ones shown.
                TxtPath.TextBox1.Text = RS.Fields("Path").Value
                txtStartRow.TextBox1.Text = RS.Fields("StartingRow").Value
                txtEndRow.TextBox1.Text = RS.Fields("EndingRow").Value
                KpTextBox3.TextBox1.Text = RS.Fields("SheetNo").Value
                RS.MoveNext()
            Next
        Else
            ' With no saved mappings only the path is cleared; the row and sheet boxes keep their
            ' earlier values.
            TxtPath.TextBox1.Text = ""
        End If

        StrSQL = "select * from ImportExcelDefaultValue  where   MasterCode = " & C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1800, 0) & "  "

        RS = C_EQ.RunSqlQueryReturn(StrSQL, 1)

        ' Only the first defaults record is read. The T fields are copied as text, and the B
        ' fields are converted through CBool and shown as Yes/No. If no record exists, every
        ' default box keeps its previous text.
        If RS.RecordCount > 0 Then
            txtSeries.TextBox1.Text = RS.Fields("T1").Value
            txtVchNo.TextBox1.Text = RS.Fields("T2").Value
            txtDateNepali.TextBox1.Text = RS.Fields("T3").Value
            txtMatCent.TextBox1.Text = RS.Fields("T4").Value
            txtSaleType.TextBox1.Text = RS.Fields("T5").Value
            txtMode.TextBox1.Text = RS.Fields("T6").Value
            txtParty.TextBox1.Text = RS.Fields("T7").Value
            txtAccGrp.TextBox1.Text = RS.Fields("T8").Value
            txtType2.TextBox1.Text = RS.Fields("T9").Value
            txtMCGrp.TextBox1.Text = RS.Fields("T10").Value
            txtItemGrp.TextBox1.Text = RS.Fields("T11").Value
            txtTaxCategory.TextBox1.Text = RS.Fields("T12").Value
            txtMainUnit.TextBox1.Text = RS.Fields("T13").Value
            txtAltUnit.TextBox1.Text = RS.Fields("T14").Value
            txtSubUnit.TextBox1.Text = RS.Fields("T15").Value
            txtConFact.TextBox1.Text = RS.Fields("T16").Value
            txtSubConFact.TextBox1.Text = RS.Fields("T17").Value
            txtConType.TextBox1.Text = RS.Fields("T18").Value
            txtSubConType.TextBox1.Text = RS.Fields("T19").Value
            txtNewParty.TextBox1.Text = MasterTrueFalse2YesNo(CBool(RS.Fields("B1").Value))
            txtNewItem.TextBox1.Text = MasterTrueFalse2YesNo(CBool(RS.Fields("B2").Value))
            txtNewItmGrp.TextBox1.Text = MasterTrueFalse2YesNo(CBool(RS.Fields("B3").Value))
            txtNewUnit.TextBox1.Text = MasterTrueFalse2YesNo(CBool(RS.Fields("B4").Value))
            txtNewPara.TextBox1.Text = MasterTrueFalse2YesNo(CBool(RS.Fields("B5").Value))
            txtNewMC.TextBox1.Text = MasterTrueFalse2YesNo(CBool(RS.Fields("B6").Value))
            txtAutoTax.TextBox1.Text = MasterTrueFalse2YesNo(CBool(RS.Fields("B7").Value))
        End If

    End Sub

    Private Sub ListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMaster.Text_KeyDown

        If e.KeyCode = Keys.Enter Then
            ' A blank name on Enter shows a warning, returns focus, and sets EnterKey_NotValid so
            ' the Enter is treated as rejected.
            If Trim(ListMaster.TextBox1.Text) = "" Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Warning !"
                frmMsgOk.lblMsg.Text = "The format name can not be blank."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ListMaster.Focus()
                EnterKey_NotValid = True
                Exit Sub
            End If
        End If

        ' F3 and Alt+C behave like Button1, which sets the same dialog fields again before showing
        ' it.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Import Format Voucher Add"
            Call Button1_Click(sender, e)
        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            ' Only these five series types set Vchtype here, for example SalesSeries gives 9; for
            ' any other type Vchtype keeps whatever it held.
            If txtSeries.ListTextSeriesType = TextSeriesType.PurchaseSeries Then frmF3DefaultMaster.Vchtype = 2
            If txtSeries.ListTextSeriesType = TextSeriesType.ReceiptSeries Then frmF3DefaultMaster.Vchtype = 14
            If txtSeries.ListTextSeriesType = TextSeriesType.PaymentSeries Then frmF3DefaultMaster.Vchtype = 19
            If txtSeries.ListTextSeriesType = TextSeriesType.ContraSeries Then frmF3DefaultMaster.Vchtype = 15
            If txtSeries.ListTextSeriesType = TextSeriesType.SalesSeries Then frmF3DefaultMaster.Vchtype = 9
            frmF3DefaultMaster.lblTitle.Text = "Import Format Voucher  Modify"
            frmF3DefaultMaster.CreateF3MasterCode = 1800
            ' The dialog is told which existing layout to edit by its code, looked up from the
            ' current name under group 1800.
            frmF3DefaultMaster.ModMasterCode = CInt(C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1800, 0))
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            ' An empty Master_AltM after the dialog means no name was returned, so the current
            ' selection is left alone.
            If Master_AltM = "" Then
                Exit Sub
            Else
                ListMaster.ListBox1.Items.Clear()
                ListMaster.ListBox1.Items.Add(Master_AltM)
                ListMaster.ListBox1.SelectedIndex = 0
                ListMaster.TextBox1.Text = Master_AltM
                ' Clearing Master_AltM stops a later modify from reusing this name.
                Master_AltM = ""
            End If
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        frmF3DefaultMaster.Master_F3New = True
        ' Master_F3 is reset before the dialog so that an empty value afterwards reliably means
        ' nothing was created.
        Master_F3 = ""
        frmF3DefaultMaster.lblTitle.Text = "Import Format Voucher Add"
        If txtSeries.ListTextSeriesType = TextSeriesType.PurchaseSeries Then frmF3DefaultMaster.Vchtype = 2
        If txtSeries.ListTextSeriesType = TextSeriesType.ReceiptSeries Then frmF3DefaultMaster.Vchtype = 14
        If txtSeries.ListTextSeriesType = TextSeriesType.PaymentSeries Then frmF3DefaultMaster.Vchtype = 19
        If txtSeries.ListTextSeriesType = TextSeriesType.ContraSeries Then frmF3DefaultMaster.Vchtype = 15
        If txtSeries.ListTextSeriesType = TextSeriesType.SalesSeries Then frmF3DefaultMaster.Vchtype = 9
        ' Compared with the modify path, this mapping also covers MaterialRecvFromParty (4) and
        ' OpenJobCardSeries (42).
        If txtSeries.ListTextSeriesType = TextSeriesType.MaterialRecvFromParty Then frmF3DefaultMaster.Vchtype = 4
        If txtSeries.ListTextSeriesType = TextSeriesType.OpenJobCardSeries Then frmF3DefaultMaster.Vchtype = 42

        frmF3DefaultMaster.CreateF3MasterCode = 1800
        frmF3DefaultMaster.ShowDialog(Me)
        frmF3DefaultMaster.Dispose()

        If Master_F3 = "" Then
            Exit Sub
        Else
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If

    End Sub

    Private Sub txtMaster_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaster.Text_GotFocus

        ' Column 0 of the current row, for example "Item Field", becomes the Title used to filter
        ' the field list.
        txtType.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(0).Value
        Dim RS As ADODB.Recordset
        Dim S As String

        ' Single quotes in the title are doubled so the value stays inside the SQL string literal.
        S = " select fieldname from otherfunctioninfo where Title = '" & Replace(txtType.TextBox1.Text, "'", "''") & "' order by fieldname "
        RS = New ADODB.Recordset
        ' The list is cleared before refilling so that names from a row of another type do not
        ' accumulate.
        txtMaster.ListBox1.Items.Clear()
        RS = C_EQ.RunSqlQueryReturn(S, 1)
        Do While RS.EOF <> True
            txtMaster.ListBox1.Items.Add(RS.Fields("fieldname").Value)
            RS.MoveNext()
        Loop

    End Sub

    Private Sub txtMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaster.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The highlighted list entry becomes the mapped field name and is written into column
            ' 1 of the current row.
            txtMaster.TextBox1.Text = txtMaster.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
            KpGridW1.Grid.CurrentCell.Value = txtMaster.TextBox1.Text
            txtMaster.Visible = False
            txtMaster.ListBox1.Text = ""
            Application.DoEvents()
            ' Because the current cell was just set to column 1, this test passes and the cursor
            ' moves to column 2 for the Excel field.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 3 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            KpGridW1.Focus()
        End If

    End Sub

    Private Sub txtExcelFld_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtExcelFld.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The chosen Excel column is written into column 2 of the current row and the picker
            ' is hidden.
            txtExcelFld.TextBox1.Text = txtExcelFld.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
            KpGridW1.Grid.CurrentCell.Value = txtExcelFld.TextBox1.Text
            txtExcelFld.Visible = False
            txtExcelFld.ListBox1.Text = ""
            Application.DoEvents()
            ' The cursor moves to column 0 of the next row only when one exists, so on the last
            ' row it stays in place instead of indexing past Rows.Count.
            If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.Rows.Count Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            KpGridW1.Focus()
        End If
    End Sub
End Class
