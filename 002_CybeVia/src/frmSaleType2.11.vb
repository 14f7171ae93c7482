' Handles keyboard editing of a grid of tax settings on a sale or purchase type form, plus a few
' related shortcuts. A key pressed in a grid cell opens an overlay editor (a list or a numeric
' box) placed over that cell and starts it with the typed character. On Enter,
' txtNumber_Text_KeyDown writes the number back to the cell, sets the row's Type from the CGST or
' IGST rate, and moves to the next visible cell or row. Two account boxes open the account master
' dialog to add or modify an account, and read the result back through the shared Master_F3 and
' Master_AltM values. Escape asks for confirmation through frmMsgYesNo and the shared YesNoClick
' flag.
Imports GALRAZO
Partial Public Class frmSaleType2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tab (ASCII 9) is ignored and Escape (ASCII 27) asks whether to quit. Any other key opens the
    ''' overlay editor for the current column, and the If blocks below pick that editor. The Tax
    ''' Type and Type checks stand apart from the later If/Else, which picks between the rate
    ''' columns and the account columns.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = 9 Then Exit Sub
        If Asc(e.KeyChar) = 27 Then
            ' Reset before the dialog so that a 1 left from an earlier prompt cannot close the
            ' form. The form closes only if YesNoClick is 1 after the dialog returns.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            ' Disposing the default instance after its modal close means the next use of
            ' frmMsgYesNo gets a fresh form, with the labels set again above.
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then Me.Close()
            Exit Sub
        End If
        ' Each overlay uses the same placement: the cell's display rectangle, offset by KpGridW1's
        ' Left and Top. For example, a cell at Left 120 inside the grid, with KpGridW1.Left at 10,
        ' puts the overlay's Left at 130. The width matches the cell.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Taxtype Then
            ListTaxType.TextBox1.Text = ""
            ListTaxType.TextBox1.SelectionStart = 1
            ListTaxType.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListTaxType.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListTaxType.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListTaxType.Visible = True
            ListTaxType.Focus()
            ' The overlay's text is cleared first and then set to the typed key, so the keystroke
            ' that opened the editor becomes its first character. SelectionStart = 1 puts the
            ' caret after that character, so further typing appends to it.
            ListTaxType.TextBox1.Text = e.KeyChar
            ListTaxType.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        End If
        ' The Type list opens only while the row's Type is not "Taxable". A Taxable row gets its
        ' Type from the rate entries in txtNumber_Text_KeyDown instead. VB's And does not
        ' short-circuit, so the cell value is read for every column.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Type And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value <> "Taxable" Then
            ListTaxable.TextBox1.Text = ""
            ListTaxable.TextBox1.SelectionStart = 1
            ListTaxable.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListTaxable.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListTaxable.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListTaxable.Visible = True
            ListTaxable.Focus()
            ListTaxable.TextBox1.Text = e.KeyChar
            ListTaxable.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        End If
        ' The rate columns (CGST, SGST, IGST, Cess, additional cess) use the numeric overlay, with
        ' no extra keystrokes queued. Its value is committed by txtNumber_Text_KeyDown.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGST Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SGST Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_IGST Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Cess Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ACess Then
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
            ' The account columns are handled in this Else branch, so they are checked only when
            ' the current column is not a rate column.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SaleAccount Then
                ListSaleAcc.TextBox1.Text = ""
                ListSaleAcc.TextBox1.SelectionStart = 1
                ListSaleAcc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListSaleAcc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListSaleAcc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListSaleAcc.Visible = True
                ListSaleAcc.Focus()
                ListSaleAcc.TextBox1.Text = e.KeyChar
                ListSaleAcc.TextBox1.SelectionStart = 1
                ListSaleAcc.TextBox1.Text = e.KeyChar
                ' A space is queued and then a backspace. After both reach the focused list box,
                ' its text is back to the typed character alone, but the list has still received
                ' key input.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SGSTAccount Then
                ListSGSTAcc.TextBox1.Text = ""
                ListSGSTAcc.TextBox1.SelectionStart = 1
                ListSGSTAcc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListSGSTAcc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListSGSTAcc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListSGSTAcc.Visible = True
                ListSGSTAcc.Focus()
                ListSGSTAcc.TextBox1.Text = e.KeyChar
                ListSGSTAcc.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            ' The cess account column shares the ListSGSTAcc overlay with the SGST account column,
            ' so it offers whatever that list holds.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CessAccount Then
                ListSGSTAcc.TextBox1.Text = ""
                ListSGSTAcc.TextBox1.SelectionStart = 1
                ListSGSTAcc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListSGSTAcc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListSGSTAcc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListSGSTAcc.Visible = True
                ListSGSTAcc.Focus()
                ListSGSTAcc.TextBox1.Text = e.KeyChar
                ListSGSTAcc.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            ' The additional cess account column also uses the shared ListSGSTAcc overlay.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AcessAccount Then
                ListSGSTAcc.TextBox1.Text = ""
                ListSGSTAcc.TextBox1.SelectionStart = 1
                ListSGSTAcc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListSGSTAcc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListSGSTAcc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListSGSTAcc.Visible = True
                ListSGSTAcc.Focus()
                ListSGSTAcc.TextBox1.Text = e.KeyChar
                ListSGSTAcc.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGSTAccount Then
                ListCGSTAcc.TextBox1.Text = ""
                ListCGSTAcc.TextBox1.SelectionStart = 1
                ListCGSTAcc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListCGSTAcc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListCGSTAcc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListCGSTAcc.Visible = True
                ListCGSTAcc.Focus()
                ListCGSTAcc.TextBox1.Text = e.KeyChar
                ListCGSTAcc.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_IGSTAccount Then
                ListIGSTAcc.TextBox1.Text = ""
                ListIGSTAcc.TextBox1.SelectionStart = 1
                ListIGSTAcc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListIGSTAcc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListIGSTAcc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListIGSTAcc.Visible = True
                ListIGSTAcc.Focus()
                ListIGSTAcc.TextBox1.Text = e.KeyChar
                ListIGSTAcc.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
        End If
    End Sub


    Private Sub txtNumber_Load(sender As Object, e As EventArgs) Handles txtNumber.Load
    End Sub

    ''' <summary>
    ''' Commits the numeric overlay on Enter. Escape returns at once, leaving the cell unchanged.
    ''' SuppressKeyPress and Handled stop the Enter key from being processed again by the text box.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtNumber.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            Dim tmpCurrent, X As Integer
            tmpCurrent = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' Finds the first visible cell to the right in the current row. If one is found,
            ' tmpCurrent and X both hold its column. If none is found, tmpCurrent stays at the
            ' current column and X ends at ColumnCount, one past the last column.
            For X = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(X).Visible = True Then
                    tmpCurrent = X : Exit For
                End If
            Next
            ' Val returns 0 for empty or non-numeric text, so such input is stored as "0.00". Val
            ' stops at the first non-numeric character, so "12abc" gives 12. The text is then
            ' passed through KPCurrencyFormat with 2 before it goes into the cell.
            If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"
            KpGridW1.Grid.CurrentCell.Value = (KPCurrencyFormat(txtNumber.TextBox1.Text, 2))
            ' An IGST rate above zero marks the row Taxable; for example, 18 gives Taxable. A zero
            ' rate on a row whose Type is "Taxable" or empty makes it Exempt and fills the three
            ' GST account cells with dashes. Any other Type already chosen from the list stays as
            ' it is.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_IGST Then
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGST).Value) > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Taxable"
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Taxable" Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "" Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Exempt"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAccount).Value = "-------"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAccount).Value = "-------"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAccount).Value = "-------"
                End If
            End If
            ' A CGST entry is copied into SGST, so entering 9.00 sets both to 9.00. The same
            ' Taxable or Exempt rule as for IGST then follows. SGST, Cess and additional cess
            ' entries are only stored.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_CGST Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGST).Value = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGST).Value)
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGST).Value) > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Taxable"
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Taxable" Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "" Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Exempt"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAccount).Value = "-------"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAccount).Value = "-------"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAccount).Value = "-------"
                End If
            End If
            ' The selection moves right to column X when a visible cell was found and the current
            ' column is not 85, or whenever tmpCurrent is above 85. Otherwise it goes to column 0
            ' of the next row. For example, from column 5 with column 6 hidden and column 7
            ' visible, it lands on column 7.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpCurrent And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or tmpCurrent > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(X)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If

            ' The overlay is hidden only after the value is stored and the selection has moved.
            txtNumber.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Opens a modal report list of type "Mastercodehistory" with ModMasterCode as its only filter,
    ''' and disposes the report form once it closes.
    ''' </summary>
    Private Sub LblCheckListDetail_Click(sender As Object, e As EventArgs) Handles LblCheckListDetail.Click
        Dim FrmRpt As frmReportLst = New frmReportLst()
        FrmRpt.NewMasterType = "Mastercodehistory"
        FrmRpt.ReportFilters.Add(ModMasterCode)
        FrmRpt.ShowDialog(Me)
        FrmRpt.Dispose()
    End Sub

    ''' <summary>
    ''' F7 fills the name box only while it is blank after trimming, so a typed name is never
    ''' overwritten. The query takes the Name of the Master1 row with the highest code for the sale
    ''' type or purchase type master, chosen by tmpSTPTType_Load. If the query returns no row, the
    ''' box stays empty.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSaleTypeName.Text_KeyDown
        If e.KeyCode = Keys.F7 And Len(Trim(txtSaleTypeName.TextBox1.Text)) = 0 Then
            Dim rs As New ADODB.Recordset
            rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            If tmpSTPTType_Load = "SaleType" Then
                rs = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & MasterNo.SaleType & " order by code desc ", 1)
            Else
                rs = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & MasterNo.PurchaseType & " order by code desc ", 1)
            End If

            If rs.RecordCount > 0 Then
                txtSaleTypeName.TextBox1.Text = rs("Name").Value
            End If
        End If
    End Sub

    Private Sub txtTaxcess_Load(sender As Object, e As EventArgs) Handles txtTaxcess.Load

    End Sub
    ''' <summary>
    ''' F3 or Alt+C adds an account, and Alt+M or Ctrl+M modifies the account named in the box. Each
    ''' action first checks the matching permission in ConfUserControl.MasterDetails. The account
    ''' form reports its result through the shared Master_F3 or Master_AltM, and an empty value
    ''' means nothing was saved.
    ''' </summary>
    Private Sub txtTaxcess_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTaxcess.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then
                Exit Sub
            End If
            frmAccount.Master_F3New = True
            ' Master_F3 is cleared before the dialog opens, so a cancelled add leaves it empty and
            ' the handler exits without touching the box.
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The saved name becomes the list's only item and the box's text. Both shared values
            ' are then cleared, so no later handler can pick up a stale name.
            txtTaxcess.ListBox1.Items.Clear()
            txtTaxcess.ListBox1.Items.Add(Master_F3)
            txtTaxcess.ListBox1.SelectedIndex = 0
            txtTaxcess.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or _
            (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The code of the account named in the box is looked up by name with MasterNo.Account.
            ' This branch relies on Master_AltM being empty beforehand, and both branches clear it
            ' after use.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtTaxcess.TextBox1.Text, MasterNo.Account, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtTaxcess.ListBox1.Items.Clear()
            txtTaxcess.ListBox1.Items.Add(Master_AltM)
            txtTaxcess.ListBox1.SelectedIndex = 0
            txtTaxcess.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub


    Private Sub txtTaxAcess_Load(sender As Object, e As EventArgs) Handles txtTaxAcess.Load

    End Sub

    ''' <summary>
    ''' Works the same way as txtTaxcess_Text_KeyDown, with the same permissions and shared values,
    ''' but fills the txtTaxAcess box.
    ''' </summary>
    Private Sub txtTaxAcess_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTaxAcess.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then
                Exit Sub
            End If
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtTaxAcess.ListBox1.Items.Clear()
            txtTaxAcess.ListBox1.Items.Add(Master_F3)
            txtTaxAcess.ListBox1.SelectedIndex = 0
            txtTaxAcess.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or _
            (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtTaxAcess.TextBox1.Text, MasterNo.Account, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtTaxAcess.ListBox1.Items.Clear()
            txtTaxAcess.ListBox1.Items.Add(Master_AltM)
            txtTaxAcess.ListBox1.SelectedIndex = 0
            txtTaxAcess.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub
    Private Sub frmSaleType2_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged
    End Sub

    Private Sub txtTaxIncusive_Load(sender As Object, e As EventArgs) Handles txtTaxIncusive.Load

    End Sub

    ''' <summary>
    ''' Any change to the tax-inclusive field reruns the enablement rules. The VAT version runs only
    ''' when GSTType equals "VAT" exactly; under VB's default binary comparison the match is
    ''' case-sensitive.
    ''' </summary>
    Private Sub txtTaxIncusive_Text_Change(sender As Object, e As EventArgs) Handles txtTaxIncusive.Text_Change
        If CompanyInfoIxdatix.GSTType = "VAT" Then
            AllEnableDisableSetting_VAT()
        Else
            AllEnableDisableSetting()
        End If
    End Sub

    Private Sub txtSaleEComm_Load(sender As Object, e As EventArgs) Handles txtSaleEComm.Load
    End Sub

End Class
