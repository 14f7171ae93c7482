''' <summary>
''' Edits a table of B2B purchase rows held in the shared array udtRegB2BRef and writes the result
''' back to it. Load copies the array into a ten-column grid. The user then fills Account, Unit and
''' ITC cells from pop-up lists that open over the current cell, and Save checks the rows and totals
''' before copying the grid back into the array. Element 0 of the array also carries header data
''' (ActCentral, State, StateCode, Party): it decides whether the grid shows CGST and SGST or a
''' single IGST column, and every saved row copies it. The outcome reaches the caller through the
''' shared YesNoClick flag, which is 1 after a completed save. Setgrid must run before any cell is
''' touched, because it creates the columns and the 100 rows that Load and every handler index.
''' </summary>
Public Class FrmRegisB2B
    ''' <summary>
    ''' These four totals are never assigned in this class. Load shows TotalExp, and cmdSave_Click
    ''' compares all four with the footer labels, so they are the amounts the grid is expected to
    ''' add up to.
    ''' </summary>
    Public TotalExp As Double
    Public TotalCGST As Double
    Public TotalSGSt As Double
    Public TotalIGST As Double
    ''' <summary>
    ''' Window-drag state for the title label. mousex and mousey hold the cursor's offset from the
    ''' form's top-left corner, captured on mouse down.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Dim TRate As Label()
    Dim TAmt As Label()
    Dim TSGST As Label()
    Dim TCGST As Label()
    ''' <summary>
    ''' Filled from outside before the form is shown. Load writes PartyName into the txtAct picker
    ''' and ExpPartyName into the expense caption.
    ''' </summary>
    Public ExpPartyName As String
    Public PartyName As String
    ''' <summary>
    ''' True once txtAct's text changes after it gains focus. txtAct_Text_Validate recalculates the
    ''' region only when this flag is set.
    ''' </summary>
    Dim P_Changed As Boolean

    ''' <summary>
    ''' Besides the designer setup, this wires the form's KeyDown, which gives Escape and F2 their
    ''' meaning, and two grid events by AddHandler rather than Handles.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.KeyDown, AddressOf FrmRegisB2B_KeyDown
        AddHandler KpGridV1.RowColEnter2, AddressOf KpGridV1_RowColEnter2
        AddHandler KpGridV1.Grid_CellGotFocus, AddressOf KpGridV1_Grid_CellGotFocus
    End Sub

    ''' <summary>
    ''' Records where on the form the title was grabbed, so MouseMove can keep that offset. Example:
    ''' a cursor at (500, 300) on a form at (400, 250) stores the offset (100, 50).
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown

        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    ''' <summary>
    ''' While the drag is active, the form is placed so the grabbed point stays under the cursor.
    ''' With the offset (100, 50), a cursor at (520, 310) puts the form at (420, 260).
    ''' </summary>
    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub
    ''' <summary>
    ''' Closes with YesNoClick = 0 so the caller can tell the form was cancelled. Picking an account
    ''' in the grid has already written tax fields into udtRegB2BRef, and this does not undo them.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click


        YesNoClick = 0
        Me.Close()
    End Sub
    ''' <summary>
    ''' Column positions used wherever the grid is indexed. tmpGrdIndex is the column count, one
    ''' past the last index, so a new column needs its own index here and a larger tmpGrdIndex.
    ''' </summary>
    Dim GrdTag_Account As Integer = 0
    Dim GrdTag_PurInv As Integer = 1
    Dim GrdTag_PurBillDate As Integer = 2
    Dim GrdTag_HSN As Integer = 3
    Dim GrdTag_UNIT As Integer = 4
    Dim GrdTag_Taxable As Integer = 5
    Dim GrdTag_TaxPercent As Integer = 6
    Dim GrdTag_CGST As Integer = 7
    Dim GrdTag_SGST As Integer = 8
    Dim GrdTag_ITC As Integer = 9
    Dim tmpGrdIndex As Integer = 10

    ''' <summary>
    ''' Builds the grid: it names the ten columns, makes them unsortable, aligns them and gives each
    ''' a Grd_Nature code, then sets widths and creates 100 numbered rows. It reads
    ''' udtRegB2BRef(0).ActCentral, so the header element must be filled before the form loads.
    ''' </summary>
    Private Sub Setgrid()
        KpGridV1.Grid.Font = New System.Drawing.Font("Tahoma", 8, FontStyle.Regular)
        KpGridV1.Grid.ColumnCount = tmpGrdIndex

        KpGridV1.Grid.Columns(GrdTag_Account).Name = "Account"
        KpGridV1.Grid.Columns(GrdTag_PurInv).Name = "Purc. Inv.No."
        KpGridV1.Grid.Columns(GrdTag_PurBillDate).Name = "Purc. Bill Date"
        KpGridV1.Grid.Columns(GrdTag_HSN).Name = "HSN/SAC"
        KpGridV1.Grid.Columns(GrdTag_UNIT).Name = "Unit"
        KpGridV1.Grid.Columns(GrdTag_Taxable).Name = "Taxble Amt."
        KpGridV1.Grid.Columns(GrdTag_TaxPercent).Name = "GST %"
        KpGridV1.Grid.Columns(GrdTag_CGST).Name = "CGST"
        KpGridV1.Grid.Columns(GrdTag_SGST).Name = "SGST"
        KpGridV1.Grid.Columns(GrdTag_ITC).Name = "ITC Eligibility"

        For I = 0 To KpGridV1.Grid.ColumnCount - 1
            KpGridV1.Grid.Columns(I).SortMode = DataGridViewColumnSortMode.NotSortable
        Next I

        KpGridV1.Grid.Columns(GrdTag_Account).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' The picker columns (Account, Unit, ITC) share one Grd_Nature value, and the free-text
        ' columns (invoice number, HSN) share another. The bill date has its own value, and the
        ' four amount columns share a fourth.
        KpGridV1.Grd_Nature(GrdTag_Account) = 17
        KpGridV1.Grid.Columns(GrdTag_PurInv).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grd_Nature(GrdTag_PurInv) = 5
        KpGridV1.Grid.Columns(GrdTag_PurBillDate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grd_Nature(GrdTag_PurBillDate) = 4
        KpGridV1.Grid.Columns(GrdTag_HSN).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grd_Nature(GrdTag_HSN) = 5
        KpGridV1.Grid.Columns(GrdTag_UNIT).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grd_Nature(GrdTag_UNIT) = 17
        KpGridV1.Grid.Columns(GrdTag_Taxable).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridV1.Grd_Nature(GrdTag_Taxable) = 1
        KpGridV1.Grid.Columns(GrdTag_TaxPercent).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridV1.Grd_Nature(GrdTag_TaxPercent) = 1
        KpGridV1.Grid.Columns(GrdTag_CGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridV1.Grd_Nature(GrdTag_CGST) = 1
        KpGridV1.Grid.Columns(GrdTag_SGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridV1.Grd_Nature(GrdTag_SGST) = 1
        KpGridV1.Grid.Columns(GrdTag_ITC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grd_Nature(GrdTag_ITC) = 17
        KpGridV1.GrdVchtype = Voucher_Type.Purc

        KpGridV1.Grid.Columns(GrdTag_Account).Width = 240
        KpGridV1.Grid.Columns(GrdTag_PurInv).Width = 100
        KpGridV1.Grid.Columns(GrdTag_PurBillDate).Width = 80
        KpGridV1.Grid.Columns(GrdTag_HSN).Width = 80
        KpGridV1.Grid.Columns(GrdTag_UNIT).Width = 60
        KpGridV1.Grid.Columns(GrdTag_Taxable).Width = 80
        KpGridV1.Grid.Columns(GrdTag_TaxPercent).Width = 70
        KpGridV1.Grid.Columns(GrdTag_CGST).Width = 70
        KpGridV1.Grid.Columns(GrdTag_SGST).Width = 70
        KpGridV1.Grid.Columns(GrdTag_ITC).Width = 110

        ' In central mode the CGST column is hidden and the SGST column is renamed and reused for
        ' IGST. A central row therefore keeps its single tax in the GrdTag_SGST cell, and Load and
        ' Save follow the same convention.
        If udtRegB2BRef(0).ActCentral = True Then
            KpGridV1.Grid.Columns(GrdTag_CGST).Visible = False
            KpGridV1.Grid.Columns(GrdTag_SGST).Name = "IGST"
        Else
            KpGridV1.Grid.Columns(GrdTag_CGST).Visible = True
        End If

        ' The grid always has 100 rows. Load and both Save loops find the end of the data by the
        ' first empty Account cell, not by the row count.
        KpGridV1.Grid.RowCount = 100
        System.Windows.Forms.Application.DoEvents()

        Dim Rw As DataGridViewRow
        ' Row headers show 1-based serial numbers: index 0 shows 1. These match the "S.No" used in
        ' Save's error messages.
        For Each Rw In KpGridV1.Grid.Rows
            Rw.HeaderCell.Value = String.Format("{0}", Rw.Index + 1)
        Next

        ' A white selection background makes the current cell look unselected. CellLostFocus sets
        ' the same colour again.
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Order matters here: Setgrid creates the rows before they are filled, and the region labels
    ''' are set from element 0 before the rows are copied. CalcAmt is called only after every row is
    ''' in the grid.
    ''' </summary>
    Private Sub FrmRegisB2B_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Setgrid()

        ' These four strings are the ones Save maps to ItCCode 0 to 3. Any other ITC text maps to
        ' 3.
        ListITC.ListBox1.Items.Clear()
        ListITC.ListBox1.Items.Add("Input Goods")
        ListITC.ListBox1.Items.Add("Input Services")
        ListITC.ListBox1.Items.Add("Capital Goods")
        ListITC.ListBox1.Items.Add("None")

        txtAct.ListBox1.Text = PartyName
        txtAct.TextBox1.Text = PartyName


        Dim Totamttaxable As Double
        Dim I As Integer = 1

        lblexpenseactname.Text = " Expense Account Name : " & ExpPartyName
        lblexp.Text = "Expense Amount to be Adjusted : Rs. " & FormatNumber(TotalExp, 2)

        ' ActCentral in element 0 selects the layout. False (local) shows Label11 and captions the
        ' last tax "SGST". True (central) hides Label11 and captions it "IGST".
        ' txtAct_Text_Validate repeats the same choice after the party changes.
        If udtRegB2BRef(0).ActCentral = False Then
            lblRegion.Text = "Region : Local , Place of Suplly : " & udtRegB2BRef(0).State & " (" & udtRegB2BRef(0).StateCode & ")"
            Label11.Visible = True
            Label17.Text = "SGST"

        Else
            Label11.Visible = False
            Label17.Text = "IGST"

            lblRegion.Text = "Region : Central , Place of Suplly : " & udtRegB2BRef(0).State & " (" & udtRegB2BRef(0).StateCode & ")"

        End If

        ' Copies array elements into grid rows until the first empty AccountName, so data rows
        ' must be contiguous from index 0.
        For I = 0 To 100
            If udtRegB2BRef(I).AccountName = "" Then
                Exit For
            End If
            KpGridV1.Grid.Rows(I).Cells(GrdTag_Account).Value = udtRegB2BRef(I).AccountName
            KpGridV1.Grid.Rows(I).Cells(GrdTag_PurInv).Value = udtRegB2BRef(I).PurInvNo
            KpGridV1.Grid.Rows(I).Cells(GrdTag_PurBillDate).Value = udtRegB2BRef(I).PurInvDate
            KpGridV1.Grid.Rows(I).Cells(GrdTag_HSN).Value = udtRegB2BRef(I).HSNCode
            ' The unit is stored as a code. It is shown here by name, and Save turns the name back
            ' into a code with kind 8.
            KpGridV1.Grid.Rows(I).Cells(GrdTag_UNIT).Value = C_MS.MasterCode2Name(CLng(udtRegB2BRef(I).Unit))
            ' Amounts go into the cells as text with two decimals: 1234.5 becomes "1,234.50" under
            ' the usual English regional settings. Save assigns these strings back to the numeric
            ' fields.
            KpGridV1.Grid.Rows(I).Cells(GrdTag_Taxable).Value = FormatNumber(udtRegB2BRef(I).Taxableamt, 2)
            KpGridV1.Grid.Rows(I).Cells(GrdTag_TaxPercent).Value = FormatNumber(udtRegB2BRef(I).GstRate, 2)
            KpGridV1.Grid.Rows(I).Cells(GrdTag_CGST).Value = FormatNumber(udtRegB2BRef(I).CGST, 2)
            KpGridV1.Grid.Rows(I).Cells(GrdTag_SGST).Value = FormatNumber(udtRegB2BRef(I).SGST, 2)
            ' In central mode the SGST cell is overwritten with IGST, because that column then
            ' holds IGST.
            If udtRegB2BRef(0).ActCentral = True Then
                KpGridV1.Grid.Rows(I).Cells(GrdTag_SGST).Value = FormatNumber(udtRegB2BRef(I).IGST, 2)
            End If
            KpGridV1.Grid.Rows(I).Cells(GrdTag_ITC).Value = udtRegB2BRef(I).ITC

            Totamttaxable = Totamttaxable + CDbl(KpGridV1.Grid.Rows(I).Cells(GrdTag_Taxable).Value)

        Next
        CalcAmt()


    End Sub




    ''' <summary>
    ''' Keeps the selection colour white after the cell loses focus, matching Setgrid.
    ''' </summary>
    Private Sub KpGridV1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.Grid_CellLostFocus
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Dim RowKeyF9 As Boolean = False
    ''' <summary>
    ''' Handles keys on a grid cell. F3 on Account or Unit opens the add form, and Alt+M or Ctrl+M
    ''' opens the modify form for the name in the cell. Enter on an empty Account, Unit or ITC cell
    ''' exits and leaves the cell blank. Any other key returns immediately.
    ''' </summary>
    Private Sub KpGridV1_RowColKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridV1.RowColKeyDown
        Dim Tval As Double

        If e.KeyCode = Keys.F9 Then RowKeyF9 = True
        ' Adding requires Account_Add rights. Master_F3 is cleared before the dialog, and the code
        ' treats a non-empty value afterwards as the new account name; that name becomes the only
        ' list item and the picker's text.
        If (KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And e.KeyCode = Keys.F3) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            e.SuppressKeyPress = True
        ElseIf (KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M))) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(CStr(KpGridV1.Grid.CurrentCell.Value), 2)
            frmAccount.ShowDialog(Me)

            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf (KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_UNIT And e.KeyCode = Keys.F3) Then
            If ConfUserControl.MasterDetails.Unit_Add = False Then Exit Sub
            frmUnit.Master_F3New = True
            Master_F3 = ""
            frmUnit.KpBackScreen1.lblTitle.Text = "Unit  Master - Add"
            frmUnit.ShowDialog(Me)
            frmUnit.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtUnit.ListBox1.Items.Clear()
            txtUnit.ListBox1.Items.Add(Master_F3)
            txtUnit.ListBox1.SelectedIndex = 0
            txtUnit.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            e.SuppressKeyPress = True
        ElseIf (KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_UNIT And ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M))) Then
            If ConfUserControl.MasterDetails.Unit_Modify = False Then Exit Sub
            frmUnit.KpBackScreen1.lblTitle.Text = "Modify Unit Master"
            frmUnit.ModMasterCode = C_MS.MasterName2Code(CStr(KpGridV1.Grid.CurrentCell.Value), 8)
            frmUnit.ShowDialog(Me)

            frmUnit.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtUnit.ListBox1.Items.Clear()
            txtUnit.ListBox1.Items.Add(Master_AltM)
            txtUnit.ListBox1.SelectedIndex = 0
            txtUnit.TextBox1.Text = Master_AltM
            Master_AltM = ""


        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And e.KeyCode = Keys.Enter And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value) = 0 Then
            Exit Sub


        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_UNIT And e.KeyCode = Keys.Enter And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_UNIT).Value) = 0 Then
            Exit Sub

        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_ITC And e.KeyCode = Keys.Enter And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_ITC).Value) = 0 Then
            Exit Sub
        Else
            Return
        End If
        ' Writes the name returned by the dialog into the current cell. The Unit column takes
        ' txtUnit's text; the only other column that reaches this point is Account, which takes
        ' ListMaster's text.
        Tval = 0

        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_UNIT Then
            KpGridV1.Grid.CurrentCell.Value = txtUnit.TextBox1.Text
        Else
            KpGridV1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
        End If

    End Sub

    ''' <summary>
    ''' Typing a character in a picker column opens the matching pop-up list over the cell and seeds
    ''' it with that character, so the first keystroke starts the search instead of editing the
    ''' cell. Tab (9) and Enter (13) open nothing.
    ''' </summary>
    Private Sub KpGridV1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridV1.RowColKeyPress
        If Asc(e.KeyChar) = 9 Then

        Else
            If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
                Exit Sub
            End If
            If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account Then
                ListMaster.ListLoadType = ListLoadType.Account
                ListMaster.TextBox1.Text = ""
                ListMaster.TextBox1.SelectionStart = 1
                ' The pop-up is placed at the cell's on-screen rectangle, offset by the grid
                ' control's own position, so it covers the cell. The account list is 2.5 times the
                ' cell width: a 240-pixel Account column gives a 600-pixel list.
                ListMaster.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
                ListMaster.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
                ListMaster.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width * 2.5
                ListMaster.Visible = True
                ListMaster.Focus()
                ' The typed character becomes the list's text with the caret after it. SendKeys
                ' then types a space and erases it, so the focused list receives a keystroke while
                ' its text ends as that single character.
                ListMaster.TextBox1.Text = e.KeyChar
                ListMaster.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_UNIT Then
                txtUnit.ListLoadType = ListLoadType.Unit
                txtUnit.TextBox1.Text = ""
                txtUnit.TextBox1.SelectionStart = 1
                ' The unit list uses the same placement as the account list, but its width equals
                ' the cell's width.
                txtUnit.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
                txtUnit.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
                txtUnit.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
                txtUnit.Visible = True
                txtUnit.Focus()
                txtUnit.TextBox1.Text = e.KeyChar
                txtUnit.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If

            If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_ITC Then

                ' The ITC list is cleared and its four items are added again each time it opens.
                ListITC.ListBox1.Items.Clear()
                ListITC.ListBox1.Items.Add("Input Goods")
                ListITC.ListBox1.Items.Add("Input Services")
                ListITC.ListBox1.Items.Add("Capital Goods")
                ListITC.ListBox1.Items.Add("None")

                ListITC.TextBox1.Text = ""
                ListITC.TextBox1.SelectionStart = 1
                ' Placement matches the unit list. Unlike the other two pickers, no SendKeys pair
                ' follows the seeded character here.
                ListITC.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
                ListITC.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
                ListITC.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
                ListITC.Visible = True
                ListITC.Focus()

                ListITC.TextBox1.Text = e.KeyChar
                ListITC.TextBox1.SelectionStart = 1

            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets CompInfo.GridValueValid to True each time the grid raises this event; no cell content
    ''' is examined here.
    ''' </summary>
    Private Sub KpGridV1_RowColValid(ByVal sender As Object) Handles KpGridV1.RowColValid
        CompInfo.GridValueValid = True
    End Sub

    Private Sub ListMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMaster.Load
    End Sub

    ''' <summary>
    ''' Handles keys in the account pop-up. F7 on the Account column asks GetLastSavedAct for a code
    ''' and, if it is positive, jumps straight to the commit code at Alok. F3 and Alt/Ctrl+M add or
    ''' modify an account and then commit, Enter commits, and any other key returns.
    ''' </summary>
    Private Sub ListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMaster.Text_KeyDown
        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And e.KeyCode = Keys.F7 Then

            Dim NewCode As Long
            ' CChar passes only the first character of the Account cell, together with 19, to
            ' GetLastSavedAct.
            NewCode = C_MS.GetLastSavedAct(19, CChar(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value))
            If NewCode > 0 Then
                ListMaster.TextBox1.Text = C_MS.MasterCode2Name(NewCode)
                GoTo Alok
            End If
        End If
        If e.KeyCode = Keys.F3 Then

            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""

        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then

            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(ListMaster.TextBox1.Text, 2)
            frmAccount.ShowDialog(Me)

            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""

        ElseIf e.KeyCode <> Keys.Return Then
            Exit Sub

        End If

' Commit point. The text box is first replaced with the list's selected item, so the committed
' name is always the list's selection.
Alok:
        ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account Then

            ' The chosen text is round-tripped from name to code (kind 2) and back to name, so the
            ' cell holds the name exactly as MasterCode2Name returns it.
            KpGridV1.Grid.CurrentCell.Value = C_MS.MasterCode2Name(C_MS.MasterName2Code(ListMaster.TextBox1.Text, 2))
            ' A row whose bill date or ITC is blank inherits the value from row 0, so the first
            ' row acts as the default for later rows. A never-filled cell holds Nothing, and VB's
            ' comparison with "" treats Nothing as equal, so fresh rows are filled too.
            If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_PurBillDate).Value = "" Then
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_PurBillDate).Value = KpGridV1.Grid.Rows(0).Cells(GrdTag_PurBillDate).Value
            End If
            If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_ITC).Value = "" Then
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_ITC).Value = KpGridV1.Grid.Rows(0).Cells(GrdTag_ITC).Value
            End If

            ' Picking an account always resets the row's taxable amount to 0.00.
            KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Taxable).Value = "0.00"

            Dim TaxptrITC As String = ""
            Dim TaxHSNCode As String = ""
            Dim TaxCategory As Long
            Dim TAXPerson As Double
            Dim CGStRate As Double
            Dim SGStRate As Double
            ' The variables passed in are read afterwards as IsGStApplicableDET's results. Only
            ' when it returns True are the rate and HSN written to the grid and the tax details
            ' stored in the array element at this row's index; for example, a rate of 18 shows as
            ' 18.00 in GST %. These array writes happen immediately, before any Save.
            If C_MS.IsGStApplicableDET(CStr(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value), False, TaxptrITC, TaxHSNCode, TaxCategory, TAXPerson, CGStRate, SGStRate) = True Then

                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_TaxPercent).Value = FormatNumber(TAXPerson, 2)
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_HSN).Value = TaxHSNCode
                udtRegB2BRef(KpGridV1.Grid.CurrentRow.Index).AccountName = ListMaster.TextBox1.Text
                udtRegB2BRef(KpGridV1.Grid.CurrentRow.Index).TaxCat = TaxCategory
                udtRegB2BRef(KpGridV1.Grid.CurrentRow.Index).HSNCode = TaxHSNCode
                udtRegB2BRef(KpGridV1.Grid.CurrentRow.Index).ITC = TaxptrITC
                udtRegB2BRef(KpGridV1.Grid.CurrentRow.Index).GstRate = TAXPerson
                udtRegB2BRef(KpGridV1.Grid.CurrentRow.Index).CGStRate = CGStRate
                udtRegB2BRef(KpGridV1.Grid.CurrentRow.Index).SGStRate = SGStRate
            End If
        Else
            ' Any column other than Account resolves the text as a unit (kind 8) into the Unit
            ' cell.
            KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_UNIT).Value = C_MS.MasterCode2Name(C_MS.MasterName2Code(ListMaster.TextBox1.Text, 8))

        End If

        ' Moves to the next column in the same row and returns focus to the grid. After Account,
        ' that next column is the invoice number.
        KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(KpGridV1.Grid.CurrentCell.ColumnIndex + 1)
        KpGridV1.Focus()
        Dim I As Integer = 0
        Dim Tval As Integer = 0
        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value) > 0 Then
        End If
        ' Emptying and hiding the list ends the pick. RowColKeyPress positions and seeds it again
        ' on the next keystroke.
        ListMaster.TextBox1.Text = ""
        ListMaster.ListBox1.Items.Clear()
        ListMaster.Visible = False
    End Sub

    ''' <summary>
    ''' Enter commits the highlighted ITC choice to the cell and, because ITC is the last column,
    ''' jumps to the Account cell of the next row. SuppressKeyPress keeps that Enter from producing
    ''' a key press as well.
    ''' </summary>
    Private Sub ListITC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListITC.Text_KeyDown
        If e.KeyCode = Keys.Return Then


            ListITC.TextBox1.Text = ListITC.ListBox1.Text
            e.SuppressKeyPress = True
            KpGridV1.Grid.CurrentCell.Value = ListITC.TextBox1.Text
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Account)
            KpGridV1.Focus()
            Dim I As Integer = 0
            Dim Tval As Integer = 0
            ListITC.TextBox1.Text = ""
            ListITC.ListBox1.Items.Clear()
            ListITC.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Save runs in three stages: row checks that stop at the first missing invoice number or unit,
    ''' total checks that let the user continue past a mismatch, and the copy from grid to array.
    ''' YesNoClick stays 1 only if every stage passes; a failed check or a declined warning sets it
    ''' to 0 and leaves before any row is copied back.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        YesNoClick = 1



        ' This loop covers every grid row and stops at the first row whose account is empty.
        For I = 0 To KpGridV1.Grid.RowCount - 1
            If KpGridV1.Grid.Rows(I).Cells(GrdTag_Account).Value = "" Then
                Exit For
            End If
            ' The message numbers rows from 1, so a blank invoice at row index 2 reports S.No 3.
            ' The current cell is first moved onto the blank cell so the user lands on it.
            If KpGridV1.Grid.Rows(I).Cells(GrdTag_PurInv).Value = "" Then
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(I).Cells(GrdTag_PurInv)
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Invalid Purchase Invoice No. at  S.No " & Val(I) + 1 & "."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridV1.Focus()
                Exit Sub
            End If
            If KpGridV1.Grid.Rows(I).Cells(GrdTag_UNIT).Value = "" Then
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(I).Cells(GrdTag_UNIT)
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Invalid Unit No. at  S.No " & Val(I) + 1 & "."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridV1.Focus()
                Exit Sub
            End If

        Next


        ' The footer text is parsed with CDbl and compared exactly with TotalExp. YesNoClick is
        ' set to 0 before the Yes/No dialog, and the save goes on only if the dialog leaves it
        ' non-zero.
        If TotalExp <> CDbl(lblTaxable.Text) Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.Resources.save
            frmMsgYesNo.lblTitle.Text = "Amount Mismatch !"
            frmMsgYesNo.lblMsg.Text = "Taxable Adjustment Amount Rs." & Format(CDbl(lblTaxable.Text), "0.00") & " is not equal to Amount of Revenue Amount(S) Rs." & Format(CDbl(TotalExp), "0.00") & ". Do you want to continue ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then Exit Sub
        End If


        ' CGST and SGST are checked only in local mode. In central mode only IGST is checked, and
        ' it is compared with lblSGST because that footer then carries IGST.
        If TotalCGST <> CDbl(lblCGST.Text) And udtRegB2BRef(0).ActCentral = False Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.Resources.save
            frmMsgYesNo.lblTitle.Text = "Amount Mismatch !"
            frmMsgYesNo.lblMsg.Text = "CGST  Adjustment Amount Rs." & Format(CDbl(lblCGST.Text), "0.00") & " is not equal to Amount of Revenue Amount(S) Rs." & Format(CDbl(TotalCGST), "0.00") & ". Do you want to continue ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            If YesNoClick = 0 Then Exit Sub
        End If

        If TotalSGSt <> CDbl(lblSGST.Text) And udtRegB2BRef(0).ActCentral = False Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.Resources.save
            frmMsgYesNo.lblTitle.Text = "Amount Mismatch !"
            frmMsgYesNo.lblMsg.Text = "SGST  Adjustment Amount Rs." & Format(CDbl(lblSGST.Text), "0.00") & " is not equal to Amount of Revenue Amount(S) Rs." & Format(CDbl(TotalSGSt), "0.00") & ". Do you want to continue ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then Exit Sub
        End If
        If TotalIGST <> CDbl(lblSGST.Text) And udtRegB2BRef(0).ActCentral = True Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.Resources.save
            frmMsgYesNo.lblTitle.Text = "Amount Mismatch !"
            frmMsgYesNo.lblMsg.Text = "IGST  Adjustment Amount Rs." & Format(CDbl(lblSGST.Text), "0.00") & " is not equal to Amount of Revenue Amount(S) Rs." & Format(CDbl(TotalIGST), "0.00") & ". Do you want to continue ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then Exit Sub
        End If


        ' Same bounds as the check loop above: every grid row, stopping at the first empty
        ' account, so only rows that passed the checks are copied back.
        For I = 0 To KpGridV1.Grid.RowCount - 1

            If KpGridV1.Grid.Rows(I).Cells(GrdTag_Account).Value = "" Then
                Exit For
            End If

            ReDim Preserve udtRegB2BRef(I + 1)
            ' Every row copies the header fields ActCentral, State and StateCode from element 0,
            ' and the party from txtAct.
            udtRegB2BRef(I).ActCentral = udtRegB2BRef(0).ActCentral
            udtRegB2BRef(I).AccountName = KpGridV1.Grid.Rows(I).Cells(GrdTag_Account).Value
            udtRegB2BRef(I).AccountCode = C_MS.MasterName2Code(udtRegB2BRef(I).AccountName, 2)
            udtRegB2BRef(I).PurInvNo = KpGridV1.Grid.Rows(I).Cells(GrdTag_PurInv).Value
            udtRegB2BRef(I).PurInvDate = KpGridV1.Grid.Rows(I).Cells(GrdTag_PurBillDate).Value
            udtRegB2BRef(I).HSNCode = KpGridV1.Grid.Rows(I).Cells(GrdTag_HSN).Value
            udtRegB2BRef(I).Unit = C_MS.MasterName2Code(CStr(KpGridV1.Grid.Rows(I).Cells(GrdTag_UNIT).Value), 8)
            udtRegB2BRef(I).Taxableamt = KpGridV1.Grid.Rows(I).Cells(GrdTag_Taxable).Value
            udtRegB2BRef(I).GstRate = KpGridV1.Grid.Rows(I).Cells(GrdTag_TaxPercent).Value
            udtRegB2BRef(I).ITC = KpGridV1.Grid.Rows(I).Cells(GrdTag_ITC).Value
            udtRegB2BRef(I).Party = txtAct.TextBox1.Text
            udtRegB2BRef(I).PartyCode = C_MS.MasterName2Code(CStr(udtRegB2BRef(I).Party), 2)
            udtRegB2BRef(I).State = udtRegB2BRef(0).State
            udtRegB2BRef(I).StateCode = udtRegB2BRef(0).StateCode
            udtRegB2BRef(I).ParyStateCode = C_MS.MasterName2Code(CStr(udtRegB2BRef(0).State), 56)

            ' Maps the ITC text to ItCCode in the order of the picker list: "Input Goods" 0,
            ' "Input Services" 1, "Capital Goods" 2. "None", a blank cell or any other text gives
            ' 3.
            Select Case udtRegB2BRef(I).ITC
                Case "Input Goods"
                    udtRegB2BRef(I).ItCCode = 0
                Case "Input Services"
                    udtRegB2BRef(I).ItCCode = 1
                Case "Capital Goods"
                    udtRegB2BRef(I).ItCCode = 2
                Case Else
                    udtRegB2BRef(I).ItCCode = 3
            End Select
            udtRegB2BRef(I).UnitCode = udtRegB2BRef(I).Unit
            udtRegB2BRef(I).TypeOfDealer = 1

            ' Local rows take CGST and SGST from their own columns and split the GST rate in half,
            ' so 18 gives 9 and 9. Central rows take IGST from the SGST column and keep the full
            ' rate as the IGST rate, with the CGST and SGST fields set to zero.
            If udtRegB2BRef(I).ActCentral = False Then

                udtRegB2BRef(I).ActCentralCode = 0
                udtRegB2BRef(I).CGST = KpGridV1.Grid.Rows(I).Cells(GrdTag_CGST).Value
                udtRegB2BRef(I).SGST = KpGridV1.Grid.Rows(I).Cells(GrdTag_SGST).Value
                udtRegB2BRef(I).IGST = 0
                udtRegB2BRef(I).IGStRate = 0
                udtRegB2BRef(I).CGStRate = udtRegB2BRef(I).GstRate / 2
                udtRegB2BRef(I).SGStRate = udtRegB2BRef(I).GstRate / 2
            Else
                udtRegB2BRef(I).ActCentralCode = 1
                udtRegB2BRef(I).IGST = KpGridV1.Grid.Rows(I).Cells(GrdTag_SGST).Value
                udtRegB2BRef(I).CGST = 0
                udtRegB2BRef(I).SGST = 0

                udtRegB2BRef(I).IGStRate = udtRegB2BRef(I).GstRate
                udtRegB2BRef(I).CGStRate = 0
                udtRegB2BRef(I).SGStRate = 0
            End If
        Next

        ' Before closing, the current cell returns to the top-left and focus moves to txtAct.
        KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(0).Cells(0)
        txtAct.Focus()


        Me.Close()

    End Sub

    ''' <summary>
    ''' Any text change marks the party as edited for txtAct_Text_Validate.
    ''' </summary>
    Private Sub txtAct_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAct.Text_Change
        P_Changed = True
    End Sub

    Private Sub KpGridV1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.Load

    End Sub


    Private Sub txtAct_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAct.Text_GotFocus
        ' Focus resets the flag, so only edits made during this visit to the box trigger the
        ' recalculation in Validate.
        P_Changed = False
    End Sub

    ''' <summary>
    ''' F3 and Alt/Ctrl+M in the party box add or modify an account, following the same Master_F3
    ''' and Master_AltM handshake as the grid, and put the returned name into txtAct.
    ''' </summary>
    Private Sub txtAct_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAct.Text_KeyDown
        If e.KeyCode = Keys.F3 Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtAct.ListBox1.Items.Clear()
            txtAct.ListBox1.Items.Add(Master_F3)
            txtAct.ListBox1.SelectedIndex = 0
            txtAct.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtAct.TextBox1.Text, 2)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtAct.ListBox1.Items.Clear()
            txtAct.ListBox1.Items.Add(Master_AltM)
            txtAct.ListBox1.SelectedIndex = 0
            txtAct.TextBox1.Text = Master_AltM
            Master_AltM = ""

        End If
    End Sub

    ''' <summary>
    ''' When the party was edited, this loads its account and compares the account's state name with
    ''' the company's state. Equal means local (ActCentral False), and different means central.
    ''' Either way, the state name and its two-digit code go into element 0, the labels and grid
    ''' columns are switched, and CalcAmt is called.
    ''' </summary>
    Private Sub txtAct_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAct.Text_Validate

        If P_Changed = False Then Exit Sub
        Dim P_Account As MasterStuctures.udtMasterAcc
        P_Account = MasterStuctures.LoadAccMaster(C_MS.MasterName2Code(txtAct.TextBox1.Text, 2), 0)

        If NewGlobalConstant.CompanyInfoIxdatix.State = C_MS.MasterCode2Name(P_Account.StateName) Then
            udtRegB2BRef(0).ActCentral = False
            udtRegB2BRef(0).State = C_MS.MasterCode2Name(P_Account.StateName)
            ' Format with "00" pads the state code to two digits, so 7 becomes "07".
            udtRegB2BRef(0).StateCode = Format(MasterStuctures.MasterState2StateCode(CompInfo.DatabaseFullPath, C_MS.MasterCode2Name(P_Account.StateName), 56), "00")

            lblRegion.Text = "Region : Local , Place of Suplly : " & udtRegB2BRef(0).State & " (" & udtRegB2BRef(0).StateCode & ")"
            Label11.Visible = True
            Label17.Text = "SGST"
        Else
            udtRegB2BRef(0).ActCentral = True
            udtRegB2BRef(0).State = C_MS.MasterCode2Name(P_Account.StateName)
            udtRegB2BRef(0).StateCode = Format(MasterStuctures.MasterState2StateCode(CompInfo.DatabaseFullPath, C_MS.MasterCode2Name(P_Account.StateName), 56), "00")
            Label11.Visible = False
            Label17.Text = "IGST"
            lblRegion.Text = "Region : Central , Place of Suplly : " & udtRegB2BRef(0).State & " (" & udtRegB2BRef(0).StateCode & ")"
        End If

        ' Only element 0 receives the new party here; Save copies it into every row.
        udtRegB2BRef(0).Party = txtAct.TextBox1.Text
        If udtRegB2BRef(0).ActCentral = True Then
            KpGridV1.Grid.Columns(GrdTag_CGST).Visible = False
            KpGridV1.Grid.Columns(GrdTag_SGST).Name = "IGST"

        Else
            KpGridV1.Grid.Columns(GrdTag_CGST).Visible = True
            KpGridV1.Grid.Columns(GrdTag_SGST).Name = "SGST"
        End If
        CalcAmt()

    End Sub


    ''' <summary>
    ''' F3 and Alt/Ctrl+M add or modify a unit (kind 8) as in the grid. Enter commits the
    ''' highlighted unit to the Unit cell, moves to the next column (taxable amount) and hides the
    ''' list.
    ''' </summary>
    Private Sub txtUnit_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUnit.Text_KeyDown
        If e.KeyCode = Keys.F3 Then
            If ConfUserControl.MasterDetails.Unit_Add = False Then Exit Sub
            frmUnit.Master_F3New = True
            Master_F3 = ""
            frmUnit.KpBackScreen1.lblTitle.Text = "Unit  Master - Add"
            frmUnit.ShowDialog(Me)
            frmUnit.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtUnit.ListBox1.Items.Clear()
            txtUnit.ListBox1.Items.Add(Master_F3)
            txtUnit.ListBox1.SelectedIndex = 0
            txtUnit.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Unit_Modify = False Then Exit Sub
            frmUnit.KpBackScreen1.lblTitle.Text = "Modify Unit Master"
            frmUnit.ModMasterCode = C_MS.MasterName2Code(CStr(txtUnit.TextBox1.Text), 8)
            frmUnit.ShowDialog(Me)

            frmUnit.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtUnit.ListBox1.Items.Clear()
            txtUnit.ListBox1.Items.Add(Master_AltM)
            txtUnit.ListBox1.SelectedIndex = 0
            txtUnit.TextBox1.Text = Master_AltM
            Master_AltM = ""


        End If
        If e.KeyCode = Keys.Return Then
            txtUnit.TextBox1.Text = txtUnit.ListBox1.Text
            KpGridV1.Grid.CurrentCell.Value = C_MS.MasterCode2Name(C_MS.MasterName2Code(txtUnit.TextBox1.Text, 8))
            KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_UNIT).Value = C_MS.MasterCode2Name(C_MS.MasterName2Code(txtUnit.TextBox1.Text, 8))
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(KpGridV1.Grid.CurrentCell.ColumnIndex + 1)
            KpGridV1.Focus()
            txtUnit.TextBox1.Text = ""
            txtUnit.ListBox1.Items.Clear()
            txtUnit.Visible = False

        End If
    End Sub



    ''' <summary>
    ''' Closes the same way Quit does, with YesNoClick = 0.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        YesNoClick = 0
        Me.Close()
    End Sub
    ' Escape closes without saving; F2 saves as the Save button does.
    Private Sub FrmRegisB2B_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Escape closes without setting YesNoClick, so the caller sees whatever value it held
        ' before. Only Quit and Label4 clear the flag.
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub
End Class
