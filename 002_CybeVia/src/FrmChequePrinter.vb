' Collects the ticked rows of ListView1 and sends them to the FrmChequePrintPrev dialog for the
' voucher held in VchCode. Button2 rebuilds the shared udtBarCodeToPrint array from the checked
' rows, passes the row count, voucher code and document name to the preview form, and shows it
' modally. CmdSelectAll toggles the check state of every row. Double-clicking a row or pressing
' Enter calls ReNamePrintName.
Partial Public Class FrmChequePrinter
    ''' <summary>
    ''' Read only when Button2 is clicked: it is copied into each entry's MasterCode and into the
    ''' preview's P_VchCode.
    ''' </summary>
    Public VchCode As Long
    Dim P_Changed As Boolean

    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf FrmChequePrinter_Load
        AddHandler KpListDefault2.Validated, AddressOf KpListDefault2_Validated
    End Sub

    Private Sub KpListDefault1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListDefault1.Load

    End Sub
    Private Sub KpListDefault2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListDefault2.Load
        ' Clearing first keeps a repeated Load from listing the four options twice.
        KpListDefault2.ListBox1.Items.Clear()
        KpListDefault2.ListBox1.Items.Add("with Account Amount")
        KpListDefault2.ListBox1.Items.Add("with Voucher Amount")
        KpListDefault2.ListBox1.Items.Add("with Bank Amount")
        KpListDefault2.ListBox1.Items.Add("for individual Amount")
    End Sub
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close() : Me.Dispose()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close() : Me.Dispose()
    End Sub

    Private Sub KpListDefault2_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpListDefault2.Text_Change
        P_Changed = True
    End Sub

    Private Sub KpListDefault2_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpListDefault2.Text_GotFocus
        P_Changed = False
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim IntTotalRow As Long
        Dim IntCntr As Long
        Dim IndexCount As Integer

        IntTotalRow = 0
        IntCntr = 0
        IndexCount = 1
        BarCodeIntt = BarCodeIntt + 1

        ' Empties slots 0 to 1000 so entries from an earlier print do not linger. Ticked rows fill
        ' slots from 1 upward, so slot 0 stays empty.
        For IndexCount = 0 To 1000
            udtBarCodeToPrint(IndexCount) = Nothing
        Next

        For IndexCount = 0 To ListView1.Items.Count - 1
            If ListView1.Items(IndexCount).Checked = True Then
                IntCntr = IntCntr + 1

                ' Example: ticking list rows 0 and 3 fills slots 1 and 2, with ItemRow 1 and 4.
                udtBarCodeToPrint(IntCntr) = Nothing

                udtBarCodeToPrint(IntCntr).MasterCode = VchCode
                udtBarCodeToPrint(IntCntr).ItemName = ListView1.Items(IndexCount).SubItems(1).Text
                ' Name and amount come from the text of the second and third columns.
                udtBarCodeToPrint(IntCntr).Amount = ListView1.Items(IndexCount).SubItems(2).Text
                udtBarCodeToPrint(IntCntr).ItemRow = IndexCount + 1
                udtBarCodeToPrint(IntCntr).TotalPrint = 1
                IntTotalRow = IntTotalRow + 1
            End If
        Next

        ' IntTotalRow and IntCntr rise together, so both equal the number of ticked rows. Zero
        ' means there is nothing to print.
        If IntTotalRow = 0 Then
            MsgBox("Enter Minimum 1 Qty To Print")
            Exit Sub
        End If

        FrmChequePrintPrev.MXRw = IntTotalRow
        FrmChequePrintPrev.P_TotalCount = IntCntr
        FrmChequePrintPrev.P_VchCode = VchCode
        FrmChequePrintPrev.P_DocName = KpListDefault1.TextControl
        ' The dialog is modal, so Dispose runs only after the preview closes.
        FrmChequePrintPrev.ShowDialog(Me)
        FrmChequePrintPrev.Dispose()
    End Sub

    Private Sub CmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSelectAll.Click
        ' The button caption holds the toggle state. Each click sets all rows to one state and
        ' flips the caption.
        If CmdSelectAll.Text = "Select All" Then
            CmdSelectAll.Text = "Clear All"
            For IndexCount As Integer = 0 To ListView1.Items.Count - 1
                ListView1.Items(IndexCount).Checked = True
            Next
        Else
            CmdSelectAll.Text = "Select All"
            For IndexCount As Integer = 0 To ListView1.Items.Count - 1
                ListView1.Items(IndexCount).Checked = False
            Next
        End If
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ReNamePrintName()
    End Sub

    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ReNamePrintName()
        End If
    End Sub

    Private Sub KpListDefault2_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpListDefault2.Text_LostFocus

    End Sub
End Class
