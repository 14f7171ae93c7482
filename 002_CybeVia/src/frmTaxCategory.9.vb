' Event handlers for a tax category form that drive the per-row grid editors, the IGST/CGST/SGST
' rate fields and which cess, MRP and zero-tax controls are shown. Enter in the pop-up Yes/No or
' date editor writes the chosen text into the current cell of KpGridW1.Grid. It then fills or
' clears the related cells and moves to the next visible column, or to the first cell of the next
' row. Visibility depends on the text of txtType, txtSpecifyCess, txtSpecifyACess and txtOnMRP,
' together with CompanyInfoIxdatix.GSTType and the cess enable flags on CompanyInfoIxdatix and
' ConfGSTVij. Grid columns are addressed through the shared GrdTag_ indexes, so the cess handlers
' reset the column count before they touch a column.
Partial Public Class frmTaxCategory
    Inherits System.Windows.Forms.Form

    Private Sub txtGrdYesNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGrdYesNo.Text_KeyDown
        ' Any runtime error jumps to ErrHandler, which resumes at the statement after the one that
        ' failed, so a failing cell access or move skips that one step and the handler carries on.
        On Error GoTo ErrHandler
Start:
        ' Escape leaves the editor and the cell unchanged; keys other than Escape and Enter also
        ' fall through without doing anything.
        If e.KeyCode = Keys.Escape Then Exit Sub

        If e.KeyCode = Keys.Enter Then
            ' Stops the Enter key press from reaching the editor or the form, so it only commits
            ' the value and moves.
            e.SuppressKeyPress = True
            e.Handled = True

            EnterKey_NotValid = True
            Dim ColIndex, ColEnd, NewIndex As Integer
            ' ColIndex starts at the current column and is replaced by the first visible column to
            ' its right. For example, if the current column is 5, column 6 is hidden and column 7
            ' is visible, ColIndex becomes 7. If nothing to the right is visible, it stays equal
            ' to the current column.
            ColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            NewIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
            ColEnd = KpGridW1.Grid.ColumnCount - 1
            For c As Integer = NewIndex To ColEnd
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(c).Visible = True Then
                    ColIndex = c
                    Exit For
                End If
            Next
            ' The list's selected text is copied into the text box first, and the text box is what
            ' gets written to the cell, so the cell receives exactly what the list shows.
            txtGrdYesNo.TextBox1.Text = txtGrdYesNo.ListBox1.Text
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessReq Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessReq).Value = txtGrdYesNo.TextBox1.Text
                ' A value of N clears the cess percentage and basis cells of this row, so a row
                ' marked as not needing cess keeps no stale rate.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessReq).Value = "N" Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessPer).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessBasis).Value = ""
                Else
                    ' Any value other than N counts as yes. Defaults of 0.00 and Percentage are
                    ' filled in only when no percentage has been entered yet.
                    If Convert.ToString(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessPer).Value) = "" Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessPer).Value = KPCurrencyFormat(0, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessBasis).Value = "Percentage"
                    End If
                End If
            Else
                ' Unlike the cess branch above, any answer other than N here overwrites the
                ' additional cess percentage and basis with 0.00 and Percentage, even if values
                ' were already entered.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AcessReq Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessReq).Value = txtGrdYesNo.TextBox1.Text
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessReq).Value = "N" Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessPer).Value = ""
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessBasis).Value = ""
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessPer).Value = KPCurrencyFormat(0, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessBasis).Value = "Percentage"
                    End If
                Else
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PriceBasedTax Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PriceBasedTax).Value = txtGrdYesNo.TextBox1.Text
                        ' An N answer blanks all six price-based cells: basis, operator, price and
                        ' the three rate columns. Any other answer fills them with Nett. Price
                        ' (Main Unit), <= and 0.00 for the price and each rate.
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PriceBasedTax).Value = "N" Then

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Basis).Value = ""
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Operator).Value = ""
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = ""
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer1).Value = ""
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer1).Value = ""
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer1).Value = ""
                        Else
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Basis).Value = "Nett. Price (Main Unit)"
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Operator).Value = "<="
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = KPCurrencyFormat(0, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer1).Value = KPCurrencyFormat(0, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer1).Value = KPCurrencyFormat(0, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer1).Value = KPCurrencyFormat(0, 2)
                        End If
                    End If
                End If
            End If
            ' The editor is hidden before the move, so the grid cell underneath is visible again
            ' when focus returns to the grid.
            txtGrdYesNo.Visible = False

            ' Moves within the row when a visible column exists to the right and the current
            ' column is not 85, or when ColIndex is above 85. Otherwise the else branch goes to
            ' column 0 of the next row. For example, current 12 with ColIndex 14 stays in the row,
            ' while current 30 with no visible column after it leaves ColIndex at 30 and drops to
            ' the next row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> ColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or ColIndex > 85 Then
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessReq And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessReq).Value = "N" Then
                    ' After an N for cess, focus lands on ColIndex + 2 instead of ColIndex.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColIndex + 2)
                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AcessReq And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AcessReq).Value = "N" Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColIndex + 2)
                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PriceBasedTax And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PriceBasedTax).Value = "N" Then
                    ' An N for price-based tax skips the rest of the row and starts the next row
                    ' at its first cell.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColIndex)
                End If
                KpGridW1.Focus()
            Else
                ' Reached when there is no visible column to the right, or when the current column
                ' is 85 and ColIndex is not above it. Editing continues at the start of the next
                ' row.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If

        End If
Ends:

        Exit Sub
ErrHandler:

        ' Resume Next carries on after the failing statement, so an error does not leave the
        ' handler halfway through with the editor still shown.
        Resume Next
    End Sub

    Private Sub txtIGSTRate_Text_Change(sender As Object, e As EventArgs) Handles txtIGSTRate.Text_Change
        ' Val reads the leading number of the text, so an empty or non-numeric rate counts as 0.
        ' Any rate above zero makes the item taxable and reduces the zero-tax list to the single
        ' entry Taxable.
        If Val(txtIGSTRate.TextBox1.Text) > 0 Then
            lblZeroTax.Visible = False
            txtZeroTax.Visible = False
            txtZeroTax.ListBox1.Items.Clear()
            txtZeroTax.ListBox1.Items.Add("Taxable")
        Else
            ' A zero rate offers the zero-tax categories, but the selector is kept hidden for
            ' Services. The list is still refilled and defaulted either way.
            If txtType.TextBox1.Text = "Services" Then
                lblZeroTax.Visible = False
                txtZeroTax.Visible = False
            Else
                lblZeroTax.Visible = True
                txtZeroTax.Visible = True
            End If

            txtZeroTax.ListBox1.Items.Clear()
            txtZeroTax.ListBox1.Items.Add("Exempt")
            txtZeroTax.ListBox1.Items.Add("Zero Rated")
            txtZeroTax.ListBox1.Items.Add("Nil Rated")
            txtZeroTax.ListBox1.Items.Add("Non GST")
            ' Setting both the text and SelectedIndex 0 keeps the visible text and the list
            ' selection pointing at Exempt, the first entry added.
            txtZeroTax.TextBox1.Text = "Exempt"
            txtZeroTax.ListBox1.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' When focus leaves the IGST basis field, a positive value is halved into CGST and SGST, and a
    ''' zero, empty or negative value is replaced by 0.00.
    ''' </summary>
    Private Sub txtBasisIGST_Leave(sender As Object, e As EventArgs) Handles txtBasisIGST.Leave
        If Val(txtBasisIGST.TextBox1.Text) > 0 Then

            If CompanyInfoIxdatix.GSTType <> "VAT" Then
                ' VB converts the text to a number for the division. For example, "18" gives 9 and
                ' FormatNumber shows it as 9.00 in both the CGST and SGST fields. Under VAT the
                ' local fields are left untouched.
                txtBasisCGST.TextBox1.Text = FormatNumber(txtBasisIGST.TextBox1.Text / 2, 2)
                txtBasisSGST.TextBox1.Text = FormatNumber(txtBasisIGST.TextBox1.Text / 2, 2)
            End If
        Else
            txtBasisIGST.TextBox1.Text = FormatNumber(0, 2)
            If CompanyInfoIxdatix.GSTType <> "VAT" Then
                txtBasisCGST.TextBox1.Text = FormatNumber(0, 2)
                txtBasisSGST.TextBox1.Text = FormatNumber(0, 2)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Performs the same live halving as the Leave handler on every text change. A non-positive
    ''' value is left as typed here; only the Leave handler normalises it to 0.00.
    ''' </summary>
    Private Sub txtBasisIGST_Text_Change(sender As Object, e As EventArgs) Handles txtBasisIGST.Text_Change
        If Val(txtBasisIGST.TextBox1.Text) > 0 Then

            If CompanyInfoIxdatix.GSTType <> "VAT" Then
                txtBasisCGST.TextBox1.Text = FormatNumber(txtBasisIGST.TextBox1.Text / 2, 2)
                txtBasisSGST.TextBox1.Text = FormatNumber(txtBasisIGST.TextBox1.Text / 2, 2)
            End If
        Else
        End If
    End Sub
    ''' <summary>
    ''' Finds the next visible column before it looks at the key, so the scan runs on every key
    ''' press, not only on Enter.
    ''' </summary>
    Private Sub txtDate_Text_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Dim ColIndex, ColEnd, NewIndex, c As Integer
        ColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
        NewIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
        ColEnd = KpGridW1.Grid.ColumnCount - 1
        For c = NewIndex To ColEnd
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(c).Visible = True Then
                ColIndex = c
                Exit For
            End If
        Next

        ' Key code 13 is Enter. The date text is written into the current cell only on Enter.
        If e.KeyCode = 13 Then
            txtGrdDate.Visible = False
            ' Reassigns the current cell to itself, so the write on the next line goes to the cell
            ' the editor was opened for.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtGrdDate.TextBox1.Text

            txtGrdDate.Visible = False
            KpGridW1.Focus()
            ' DoEvents lets pending window messages from hiding the editor and refocusing the grid
            ' run before the current cell is changed.
            System.Windows.Forms.Application.DoEvents()
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> ColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or ColIndex > 85 Then
                ' c holds the column where the scan stopped, which equals ColIndex when a visible
                ' column was found to the right.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(c)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = ColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hiding the editor when it loses focus does not write its text into the cell.
    ''' </summary>
    Private Sub txtDate_Text_LostFocus(sender As Object, e As EventArgs) Handles txtGrdDate.Text_LostFocus
        txtGrdDate.Visible = False
    End Sub

    Private Sub txtSpecifyCess_Load(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtSpecifyCess_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpecifyCess.Text_Change

        ' Resets the grid's column count to GrdColumnCount before touching columns, so every
        ' GrdTag_ index used below refers to an existing column.
        KpGridW1.Grid.ColumnCount = GrdColumnCount
        ' Y shows the cess percentage and basis both as form fields and as grid columns. The
        ' per-row CessPer1 column is always hidden, whichever way this goes.
        If txtSpecifyCess.TextBox1.Text = "Y" Then
            txtCessPer.Visible = True
            Label9.Visible = True
            lstCessBasis.Visible = True
            KpGridW1.Grid.Columns(GrdTag_CessReq).Visible = True
            KpGridW1.Grid.Columns(GrdTag_CessPer).Visible = True
            KpGridW1.Grid.Columns(GrdTag_CessBasis).Visible = True
            KpGridW1.Grid.Columns(GrdTag_CessPer1).Visible = False

            ' The additional cess option is offered only when either settings object enables it.
            ' When neither does, the additional cess controls keep whatever state they had.
            If CompanyInfoIxdatix.EnableACess = True Or ConfGSTVij.EnableAddCess = True Then
                Label8.Enabled = True
                txtSpecifyACess.Visible = True
                If txtSpecifyACess.TextBox1.Text = "Y" Then
                    txtACessPer.Visible = True
                    Label10.Visible = True
                    lstACessBasis.Visible = True
                    KpGridW1.Grid.Columns(GrdTag_AcessReq).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_AcessPer).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_AcessBasis).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_ACessPer1).Visible = False
                Else
                    txtACessPer.Visible = False
                    Label10.Visible = False
                    lstACessBasis.Visible = False
                    KpGridW1.Grid.Columns(GrdTag_AcessReq).Visible = False
                    KpGridW1.Grid.Columns(GrdTag_AcessPer).Visible = False
                    KpGridW1.Grid.Columns(GrdTag_AcessBasis).Visible = False
                    KpGridW1.Grid.Columns(GrdTag_ACessPer1).Visible = False
                End If
            End If
        Else
            ' Turning cess off also hides and disables every additional cess control and column,
            ' because additional cess is only reachable through cess.
            txtCessPer.Visible = False
            Label9.Visible = False
            lstCessBasis.Visible = False
            KpGridW1.Grid.Columns(GrdTag_CessReq).Visible = False
            KpGridW1.Grid.Columns(GrdTag_CessPer).Visible = False
            KpGridW1.Grid.Columns(GrdTag_CessBasis).Visible = False
            KpGridW1.Grid.Columns(GrdTag_CessPer1).Visible = False

            Label8.Enabled = False
            txtSpecifyACess.Visible = False
            txtACessPer.Visible = False
            Label10.Visible = False
            lstACessBasis.Visible = False
            KpGridW1.Grid.Columns(GrdTag_AcessReq).Visible = False
            KpGridW1.Grid.Columns(GrdTag_AcessPer).Visible = False
            KpGridW1.Grid.Columns(GrdTag_AcessBasis).Visible = False
            KpGridW1.Grid.Columns(GrdTag_ACessPer1).Visible = False
        End If
    End Sub

    Private Sub txtSpecifyACess_Load(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtSpecifyACess_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpecifyACess.Text_Change

        ' Resets the column count to GrdColumnCount for the same reason as in
        ' txtSpecifyCess_Text_Change, before any GrdTag_ column is shown or hidden.
        KpGridW1.Grid.ColumnCount = GrdColumnCount

        ' Y shows the additional cess percentage, basis and their grid columns. ACessPer1 stays
        ' hidden in both cases.
        If txtSpecifyACess.TextBox1.Text = "Y" Then
            txtACessPer.Visible = True
            Label10.Visible = True
            lstACessBasis.Visible = True
            KpGridW1.Grid.Columns(GrdTag_AcessReq).Visible = True
            KpGridW1.Grid.Columns(GrdTag_AcessPer).Visible = True
            KpGridW1.Grid.Columns(GrdTag_AcessBasis).Visible = True
            KpGridW1.Grid.Columns(GrdTag_ACessPer1).Visible = False
        Else
            txtACessPer.Visible = False
            Label10.Visible = False
            lstACessBasis.Visible = False
            KpGridW1.Grid.Columns(GrdTag_AcessReq).Visible = False
            KpGridW1.Grid.Columns(GrdTag_AcessPer).Visible = False
            KpGridW1.Grid.Columns(GrdTag_AcessBasis).Visible = False
            KpGridW1.Grid.Columns(GrdTag_ACessPer1).Visible = False
        End If

    End Sub


    Private Sub LblCheckListDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblCheckListDetail.Click
        ' The report list form is shown modally with this form as owner and ModMasterCode as its
        ' only filter. It is disposed after it closes, because ShowDialog does not dispose a form
        ' when it is closed.
        Dim FormReportLst As New frmReportLst
        FormReportLst.NewMasterType = "Mastercodehistory"
        FormReportLst.ReportFilters.Add(ModMasterCode)
        FormReportLst.ShowDialog(Me)
        FormReportLst.Dispose()
    End Sub

    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        Dim Rs As ADODB.Recordset
        ' F7 in an empty name field fills it with the Name of the Master1 row of master type 25
        ' that has the highest code. A name already typed is left untouched.
        If e.KeyCode = Keys.F7 Then
            If Len(Trim(txtName.TextBox1.Text)) = 0 Then
                Rs = New ADODB.Recordset
                Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                Rs = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & 25 & " order by code desc ", 1)

                ' With an empty result set the field stays blank. The recordset is closed in both
                ' cases.
                If Rs.RecordCount > 0 Then txtName.TextBox1.Text = Rs("Name").Value
                Rs.Close()
            End If
        End If
    End Sub

    Private Sub txtSpecifyCess_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpecifyCess.Load

    End Sub

    Private Sub KpTextBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpTextBox1.Load
    End Sub

    Private Sub KpTextBox1_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpTextBox1.Text_Change
        ' The grid is shown only for an exact Y; any other text, including an empty one, hides it.
        If KpTextBox1.TextBox1.Text = "Y" Then
            KpGridW1.Visible = True
        Else
            KpGridW1.Visible = False
        End If
    End Sub

    Private Sub txtType_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtType.Text_Change
        ' The Services branch acts only under VAT. For any other GST type, changing the type to
        ' Services or to anything else leaves the controls unchanged here.
        If txtType.TextBox1.Text = "Services" Then
            If CompanyInfoIxdatix.GSTType = "VAT" Then
                Label2.Text = "Service Tax"
                lblZeroTax.Visible = False
                txtZeroTax.Visible = False
                Label6.Visible = False
                txtCGSTRate.Visible = False
                Label7.Visible = False
                txtSGSTRate.Visible = False
                Label3.Visible = False
                txtOnMRP.Visible = False
                lblCalTaxOn.Visible = False
                txtCalTaxOn.Visible = False
                lblTaxMRP.Visible = False
                txtTaxMRP.Visible = False
                Label4.Visible = False
                txtSpecifyCess.Visible = False
                txtCessPer.Visible = False
                Label9.Visible = False
                lstCessBasis.Visible = False
                Label8.Visible = False
                txtSpecifyACess.Visible = False
                txtACessPer.Visible = False
                Label10.Visible = False
                lstACessBasis.Visible = False
                Label12.Visible = False
                txtChangeTax.Visible = False
                ' Besides hiding the controls, the Services setup resets the change-tax, MRP and
                ' both cess flags to N and the CGST, SGST and three basis rates to 0.00, so values
                ' from another type are not kept.
                txtChangeTax.TextBox1.Text = "N"
                Label11.Visible = False
                txtBasisAppOn.Visible = False
                txtBasisCondition.Visible = False
                txtBasisAmt.Visible = False
                Label15.Visible = False
                txtBasisIGST.Visible = False
                Label14.Visible = False
                txtBasisCGST.Visible = False
                Label13.Visible = False
                txtBasisSGST.Visible = False
                txtCGSTRate.TextBox1.Text = GlobalConstant.KPCurrencyFormat(0, 2)
                txtSGSTRate.TextBox1.Text = GlobalConstant.KPCurrencyFormat(0, 2)
                txtOnMRP.TextBox1.Text = "N"
                txtSpecifyCess.TextBox1.Text = "N"
                txtSpecifyACess.TextBox1.Text = "N"

                txtBasisIGST.TextBox1.Text = GlobalConstant.KPCurrencyFormat(0, 2)
                txtBasisCGST.TextBox1.Text = GlobalConstant.KPCurrencyFormat(0, 2)
                txtBasisSGST.TextBox1.Text = GlobalConstant.KPCurrencyFormat(0, 2)
            End If
        Else
            If CompanyInfoIxdatix.GSTType = "VAT" Then
                ' Under VAT the IGST field is relabelled as the export/import rate and the SGST
                ' field as the local rate. The CGST field and its basis counterpart are hidden.
                Label2.Text = "Tax Rate (Exp/Imp)"
                Label7.Text = "Tax Rate (Local)"
                Label15.Text = "Tax Rate (Exp/Imp)"
                Label13.Text = "Tax Rate (Local)"

                Label6.Visible = False
                txtCGSTRate.Visible = False
                Label14.Visible = False
                txtBasisCGST.Visible = False
                lblZeroTax.Visible = True
                txtZeroTax.Visible = True
                Label7.Visible = True
                txtSGSTRate.Visible = True
                Label3.Visible = True
                txtOnMRP.Visible = True
                Label12.Visible = True
                txtChangeTax.Visible = True
                ' The cess option appears only if either the company settings or ConfGSTVij enable
                ' cess; Label4 is enabled or disabled to match.
                If CompanyInfoIxdatix.EnableCess = True Or ConfGSTVij.EnableCess = True Then
                    Label4.Enabled = True
                    txtSpecifyCess.Visible = True
                Else
                    Label4.Enabled = False
                    txtSpecifyCess.Visible = False
                End If

                ' Repeats the zero-tax list setup of txtIGSTRate_Text_Change, except that the
                ' selector is always shown for a zero rate because this branch is never Services.
                If Val(txtIGSTRate.TextBox1.Text) > 0 Then
                    lblZeroTax.Visible = False
                    txtZeroTax.Visible = False
                    txtZeroTax.ListBox1.Items.Clear()
                    txtZeroTax.ListBox1.Items.Add("Taxable")
                Else
                    lblZeroTax.Visible = True
                    txtZeroTax.Visible = True
                    txtZeroTax.ListBox1.Items.Clear()
                    txtZeroTax.ListBox1.Items.Add("Exempt")
                    txtZeroTax.ListBox1.Items.Add("Zero Rated")
                    txtZeroTax.ListBox1.Items.Add("Nil Rated")
                    txtZeroTax.ListBox1.Items.Add("Non GST")
                    txtZeroTax.TextBox1.Text = "Exempt"
                    txtZeroTax.ListBox1.SelectedIndex = 0
                End If
                ' An MRP flag of Y shows the calculate-tax-on field. N hides it together with the
                ' tax-on-MRP field. Any other text leaves both as they were, and the next block
                ' sets the tax-on-MRP visibility anyway.
                If txtOnMRP.TextBox1.Text = "Y" Then
                    lblCalTaxOn.Visible = True
                    txtCalTaxOn.Visible = True
                ElseIf txtOnMRP.TextBox1.Text = "N" Then
                    lblCalTaxOn.Visible = False
                    txtCalTaxOn.Visible = False
                    lblTaxMRP.Visible = False
                    txtTaxMRP.Visible = False
                End If
                ' The tax-on-MRP field appears only when the MRP flag is Y and the calculate-on
                ' value is a positive number, for example 1 with Y, but not 0 or empty.
                If Val(txtCalTaxOn.TextBox1.Text) > 0 And txtOnMRP.TextBox1.Text = "Y" Then
                    lblTaxMRP.Visible = True
                    txtTaxMRP.Visible = True
                Else
                    lblTaxMRP.Visible = False
                    txtTaxMRP.Visible = False
                End If
                If txtSpecifyCess.TextBox1.Text = "Y" Then
                    txtCessPer.Visible = True
                    Label9.Visible = True
                    lstCessBasis.Visible = True
                    If CompanyInfoIxdatix.EnableACess = True Or ConfGSTVij.EnableAddCess = True Then
                        Label8.Enabled = True
                        txtSpecifyACess.Visible = True
                        If txtSpecifyACess.TextBox1.Text = "Y" Then
                            txtACessPer.Visible = True
                            Label10.Visible = True
                            lstACessBasis.Visible = True
                        Else
                            txtACessPer.Visible = False
                            Label10.Visible = False
                            lstACessBasis.Visible = False
                        End If
                    End If
                Else
                    txtCessPer.Visible = False
                    Label9.Visible = False
                    lstCessBasis.Visible = False
                    ' With cess off, the additional cess selector is hidden and Label8 disabled;
                    ' the additional cess basis list is set by the block that follows.
                    Label8.Enabled = False
                    txtSpecifyACess.Visible = False
                    txtACessPer.Visible = False
                    Label10.Visible = False
                End If

                ' This runs after the cess block, so its result wins. The additional cess
                ' percentage and basis show only when both cess and txtSpecifyACess are Y.
                If txtSpecifyCess.TextBox1.Text = "Y" And txtSpecifyACess.TextBox1.Text = "Y" Then
                    txtACessPer.Visible = True
                    Label10.Visible = True
                    lstACessBasis.Visible = True
                Else
                    txtACessPer.Visible = False
                    Label10.Visible = False
                    lstACessBasis.Visible = False
                End If
            End If
        End If
    End Sub

    Private Sub txtOnMRP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOnMRP.Load

    End Sub

    Private Sub txtCalTaxOn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCalTaxOn.Load

    End Sub

    Private Sub txtSpecifyACess_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpecifyACess.Load

    End Sub

    ''' <summary>
    ''' The IGST rate logic runs in txtIGSTRate_Text_Change; this Load handler has no body.
    ''' </summary>
    Private Sub txtIGSTRate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIGSTRate.Load

    End Sub

End Class
