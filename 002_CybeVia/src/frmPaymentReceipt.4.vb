' Drives in-place editing and checks for the voucher grid KpGridW1 on a payment receipt form. A
' keypress on a grid cell opens a floating editor or list control sized to that cell and seeds it
' with the typed character. RowColValid then sets GridValueValid to say which amount or
' instrument-number cell a row may use, based on its D/C marker and instrument type.
' RefreshFormCntrl clears the grid through BlankGrid and resizes the shared detail arrays for a
' new voucher. AccountBalance reads TempBaseCurrency plus the grid rows to show the running
' balance of the current row's account. GetInstNo and GetInstString convert between instrument
' labels and their numeric codes.
Partial Public Class frmPaymentReceipt
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Tab (9), Enter (13) and Backspace (8) return at once, so they keep their grid meaning
    ''' instead of opening an editor. Every other key runs through the column checks below. Each
    ''' branch places its overlay on the current cell and puts the pressed character in it. Setting
    ''' SelectionStart to 1 leaves the caret after that character, so typing continues the text
    ''' rather than replacing it. The DC, amount, description, instrument-number and PDC-date
    ''' branches also set CompInfo.EnterKey_NotValid.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 8 Then
            Exit Sub
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DC Then
            lstDC.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle returns coordinates relative to the grid, so adding
            ' KpGridW1.Left/Top puts the overlay at the same spot in the form. Passing False
            ' returns the full cell size even when the cell is partly scrolled out of view.
            lstDC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            lstDC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            lstDC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            lstDC.Visible = True
            lstDC.Focus()
            lstDC.TextBox1.Text = e.KeyChar
            ' FindString selects the first entry that starts with the typed character, for example
            ' "D" for a debit entry. When nothing matches it returns -1, which clears the
            ' selection.
            lstDC.ListBox1.SelectedIndex = lstDC.ListBox1.FindString(e.KeyChar)
            lstDC.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Account Then
            ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True
            ListMaster.Focus()
            ListMaster.TextBox1.Text = e.KeyChar
            ListMaster.TextBox1.SelectionStart = 1
            ' These calls queue a space and then a backspace to the now-focused ListMaster. The
            ' net text is unchanged, but the control's own keystroke handling runs on the seeded
            ' character.
            Call SendKeys.Send(" ")
            Call SendKeys.Send("{backspace}")
        End If
        ' A debit amount can only be typed on a row whose DC cell is "D". On a "C" row, keypresses
        ' in the debit column open nothing.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Debit And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "D" Then
            ' The amount is blocked until an account is chosen. The user gets a warning and the
            ' current cell moves back to the account column of the same row.
            If Len(Trim$(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value)) = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = ("Warning")
                frmMsgOk.lblMsg.Text = ("Can't allow to enter amount without selecting the account.")
                frmMsgOk.ShowDialog()
                ' Disposing the default frmMsgOk instance after ShowDialog means the next
                ' reference creates a new form, with fresh labels and image.
                frmMsgOk.Dispose()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account)
                KpGridW1.Focus()
                Exit Sub
            End If
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        End If
        ' This mirrors the debit branch: credit amounts are accepted only on rows whose DC cell is
        ' "C".
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Credit And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" Then
            If Len(Trim$(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value)) = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = ("Warning")
                frmMsgOk.lblMsg.Text = ("Can't allow to enter amount without selecting the account.")
                frmMsgOk.ShowDialog()
                frmMsgOk.Dispose()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account)
                KpGridW1.Focus()
                Exit Sub
            End If
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr Then
            txtDescription.TextBox1.SelectionStart = 1
            txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDescription.Visible = True
            txtDescription.Focus()
            txtDescription.TextBox1.Text = e.KeyChar
            txtDescription.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        End If
        ' Instrument numbers share the txtDescription overlay with the short narration column.
        ' Whichever column is current decides where the overlay sits.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InstNO Then
            txtDescription.TextBox1.SelectionStart = 1
            txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDescription.Visible = True
            txtDescription.Focus()
            txtDescription.TextBox1.Text = e.KeyChar
            txtDescription.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        End If

        ' The date editor opens only when the row's PDCType cell is exactly "PDC". Otherwise
        ' keypresses in this column are ignored.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PDCDate And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType).Value = "PDC" Then
            txtPDCDate.TextBox1.SelectionStart = 1
            txtPDCDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtPDCDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtPDCDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtPDCDate.Visible = True
            txtPDCDate.Focus()
            txtPDCDate.TextBox1.Text = e.KeyChar
            txtPDCDate.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InstType Then
            ListInstType.TextBox1.SelectionStart = 1
            ListInstType.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListInstType.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListInstType.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListInstType.Visible = True
            ListInstType.Focus()
            ListInstType.TextBox1.Text = e.KeyChar
            ListInstType.TextBox1.SelectionStart = 1
            ' The simulated keystrokes are sent only when the list has items.
            If ListInstType.ListBox1.Items.Count > 0 Then
                Call SendKeys.Send(" ")
                Call SendKeys.Send("{backspace}")
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PDCType Then
            txtTranType.TextBox1.SelectionStart = 1
            txtTranType.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtTranType.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtTranType.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtTranType.Visible = True
            txtTranType.Focus()
            txtTranType.TextBox1.Text = e.KeyChar
            txtTranType.TextBox1.SelectionStart = 1
            If txtTranType.ListBox1.Items.Count > 0 Then
                Call SendKeys.Send(" ")
                Call SendKeys.Send("{backspace}")
            End If

        End If
    End Sub
    ''' <summary>
    ''' This sets GridValueValid to False when a row tries to use the wrong amount column, as a
    ''' debit cell on a "C" row or a credit cell on a "D" row. It does the same for the
    ''' instrument-number cell when the instrument type is "--N.A.--", the label GetInstString gives
    ''' for an unknown code. The D/C test here reads column 0 directly rather than GrdTag_DC.
    ''' </summary>
    Private Sub KpGridW1_RowColValid(sender As Object)
        GridValueValid = True
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "C" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Debit Then
            GridValueValid = False
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "D" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Credit Then
            GridValueValid = False
        End If
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_InstNO Then
            GridValueValid = False
        End If
    End Sub

    ''' <summary>
    ''' Resets the form for a new voucher. The label goes back to a zero balance and is hidden, the
    ''' grid is blanked, and each shared array is recreated empty. ReDim without Preserve drops
    ''' every old element. OFld_Vch gets indices 0–20, udtPaymentGridDetails 0–999, and
    ''' udtAccountRefArray 0–100 in both dimensions.
    ''' </summary>
    Private Function RefreshFormCntrl()

        lblCurBalance.Text = "(Cur. Balance. 0.00 Cr)"
        lblCurBalance.Visible = False

        txtDateNepali.Focus()
        BlankGrid()

        ReDim OFld_Vch(20)

        Erase udtPaymentGridDetails
        ReDim udtPaymentGridDetails(999)

        Erase udtAccountRef
        ReDim udtAccountRef(100)

        Erase udtAccountRefArray
        ReDim udtAccountRefArray(100, 100)

        Erase udtSelnoviaReceiptRef
        ReDim udtSelnoviaReceiptRef(100)
        Erase udtRegB2BRef
        ReDim udtRegB2BRef(100)

    End Function

    ''' <summary>
    ''' Clears rows from the top and stops at the first row whose column 0 is empty, so it relies on
    ''' filled rows being contiguous from row 0. Cells are set to "" rather than Nothing, so later
    ''' Len checks read them as empty.
    ''' </summary>
    Private Sub BlankGrid()
        Dim iRowCount As Integer
        Dim iColumnCount As Integer
        For iRowCount = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(iRowCount).Cells(0).Value) = 0 Then
                Exit Sub
            End If
            For iColumnCount = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(iRowCount).Cells(iColumnCount).Value = ""
            Next
        Next
    End Sub

    ''' <summary>
    ''' Steps the progress bar 25 times by 4, giving 4, 8, … 100. DoEvents lets each value repaint
    ''' before the short sleep.
    ''' </summary>
    Private Sub loadProg()
        Dim J As Integer
        For J = 1 To 25
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = J * 4
            Application.DoEvents()
            System.Threading.Thread.Sleep(1)
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' Maps an instrument label to codes 1–8 by exact, case-sensitive match. Anything else returns
    ''' 0, including "--N.A.--" and "chq". GetInstString reverses this, so "NEFT" goes to 2 and back
    ''' to "NEFT".
    ''' </summary>
    Private Function GetInstNo(ByVal P_InstStr As String) As Long
        GetInstNo = 0
        Select Case P_InstStr
            Case "RTGS"
                Return 1
            Case "NEFT"
                Return 2
            Case "CHQ"
                Return 3
            Case "P.O."
                Return 4
            Case "D.D."
                Return 5
            Case "ECS"
                Return 6
            Case "A2A"
                Return 7
            Case "Other"
                Return 8
            Case Else
                Return 0
        End Select
    End Function
    ''' <summary>
    ''' Inverse of GetInstNo. Code 0 or any value outside 1–8 becomes "--N.A.--", which RowColValid
    ''' uses to block the instrument-number cell.
    ''' </summary>
    Private Function GetInstString(ByVal P_InstStr As Long) As String
        GetInstString = ""
        Select Case P_InstStr
            Case 1
                Return "RTGS"
            Case 2
                Return "NEFT"
            Case 3
                Return "CHQ"
            Case 4
                Return "P.O."
            Case 5
                Return "D.D."
            Case 6
                Return "ECS"
            Case 7
                Return "A2A"
            Case 8
                Return "Other"
            Case Else
                Return "--N.A.--"
        End Select
    End Function


    ''' <summary>
    ''' Computes the current row's account balance. It starts from TempBaseCurrency, adds every
    ''' credit and subtracts every debit on rows with the same account, the current row included.
    ''' Example: TempBaseCurrency 1000 plus a matching credit of 200 and debit of 500 gives 700,
    ''' shown as "(Cur Bal : Rs. 700 Cr )". A total of -300 shows as "300 Dr".
    ''' </summary>
    Private Sub AccountBalance()
        Dim I As Integer
        Dim TmpBaseAmount As Double
        Dim TmpMultiAmount As Double
        TmpBaseAmount = TempBaseCurrency
        TmpMultiAmount = TempMultiCurrency
        I = 0
        For I = 0 To KpGridW1.Grid.RowCount - 1
            ' The scan ends at the first row with an empty account cell, so rows below a gap are
            ' never counted.
            If Len(KpGridW1.Grid.Rows(I).Cells(GrdTag_Account).Value) > 0 Then
                If KpGridW1.Grid.Rows(I).Cells(GrdTag_Account).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value Then
                    If Len(Trim$(KpGridW1.Grid.Rows(I).Cells(GrdTag_Credit).Value)) > 0 Then
                        ' CDbl throws if a non-blank amount cell holds text that cannot be read as
                        ' a number.
                        TmpBaseAmount = TmpBaseAmount + CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_Credit).Value)
                    End If
                    If Len(Trim$(KpGridW1.Grid.Rows(I).Cells(GrdTag_Debit).Value)) > 0 Then
                        TmpBaseAmount = TmpBaseAmount - CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_Debit).Value)
                    End If
                End If
            Else
                Exit For
            End If
        Next
        lblCurBalance.Visible = True

        ' In column 1 the label shows only the opening TempBaseCurrency. Columns after it show the
        ' total that includes the grid rows. In column 0 the label becomes visible but keeps its
        ' previous text.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            If TempBaseCurrency < 0 Then
                lblCurBalance.Text = "(Cur Bal : Rs. " & CDbl(TempBaseCurrency) * -1 & " Dr )"
            Else
                lblCurBalance.Text = "(Cur Bal : Rs. " & TempBaseCurrency & " Cr )"
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex > 1 Then
            If TmpBaseAmount < 0 Then
                lblCurBalance.Text = "(Cur Bal : Rs. " & CDbl(TmpBaseAmount) * -1 & " Dr )"
            Else
                lblCurBalance.Text = "(Cur Bal : Rs. " & TmpBaseAmount & " Cr )"
            End If
        End If

    End Sub

End Class
