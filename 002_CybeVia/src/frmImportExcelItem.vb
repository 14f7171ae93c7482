' Lets the user map field names to Excel column letters in a two-column grid, then reads a range
' of sheet rows from a workbook and saves one master record per sheet row. The public
' tmpImportType is set before the form loads. It picks which field list the Load handler offers
' and which branch CmdImport_Click runs: 1, 2 or 3. The key handlers float the txtMaster or
' txtExcelFld lookup over the current grid cell, and pressing Enter in the lookup writes the
' chosen entry back into column 0 or 1. On import, each mapped grid row joins its column letter to
' the sheet row number to form a cell address. The value read there goes into a typed record and
' into a GlobalConstant.MasterDetails value, and only the latter is handed to SaveAllMaster.
Imports Microsoft.Office.Interop

Public Class frmImportExcelItem
    ''' <summary>
    ''' Chooses both the field list offered in Load and the branch taken in CmdImport_Click. It must
    ''' be set before the form loads, because Load reads it once to fill txtMaster's list. Values 1,
    ''' 2 and 3 each have a list and an import branch. Any other value leaves the list empty, and
    ''' the import then opens and closes the workbook without saving anything.
    ''' </summary>
    Public tmpImportType As Integer

    Private Sub frmImportExcelItem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' KpBackScreen1 receives a reference to this form before the size, position and colours
        ' below are applied.
        KpBackScreen1.frm = Me
        ' Sizes the form from the shared screen dimensions: the full screen width, and the screen
        ' height less 112, placed 22 pixels from the top. With ScreenHeight at 768, for example,
        ' the form is 656 pixels high and its bottom edge sits at 678.
        Me.Height = CInt(ScreenHeight - 112)
        Me.Width = CInt(ScreenWidth)
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        ' The top and bottom bands share one blue. The left panel, the background panel and the
        ' form itself share one pale shade, so the form shows a single background colour behind
        ' its controls.
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        ' Load enables the two labels and the TxtParentGrp and TxtUnit boxes for every import
        ' type. CmdImport_Click tests TxtParentGrp.Enabled and TxtUnit.Enabled before it uses
        ' their typed values for items, so this line is what switches those item fallbacks on.
        Label1.Enabled = True
        Label2.Enabled = True
        TxtParentGrp.Enabled = True
        TxtUnit.Enabled = True
        ' Fills txtMaster's list with the field names the import recognises for the chosen type.
        ' Each entry must match, character for character, a string that CmdImport_Click compares
        ' against column 0 of the grid. The order here is only the order shown in the lookup,
        ' because matching uses the text alone.
        If tmpImportType = 1 Then
            ' Account fields, used by the type 1 branch. Several of these names are stored only in
            ' the typed record during import, so which ones reach the saved value is decided in
            ' CmdImport_Click, not here.
            txtMaster.ListBox1.Items.Add("Aadhaar_No")
            txtMaster.ListBox1.Items.Add("Alias")
            txtMaster.ListBox1.Items.Add("Annual_Depriciation_Rate")
            txtMaster.ListBox1.Items.Add("Add1")
            txtMaster.ListBox1.Items.Add("Add2")
            txtMaster.ListBox1.Items.Add("Add3")
            txtMaster.ListBox1.Items.Add("Add4")
            txtMaster.ListBox1.Items.Add("Bank_Number")
            txtMaster.ListBox1.Items.Add("Bank_Branch")
            txtMaster.ListBox1.Items.Add("Bank_Name")
            txtMaster.ListBox1.Items.Add("Credit_Days_For_Purchase")
            txtMaster.ListBox1.Items.Add("Credit_Days_For_Sale")
            txtMaster.ListBox1.Items.Add("Default_Purchase_Type")
            txtMaster.ListBox1.Items.Add("Default_Sale_Type")
            txtMaster.ListBox1.Items.Add("Distance")
            txtMaster.ListBox1.Items.Add("Drug_Licence_Number1")
            txtMaster.ListBox1.Items.Add("Drug_Licence_Number2")
            txtMaster.ListBox1.Items.Add("Group")
            txtMaster.ListBox1.Items.Add("GST_Category")
            txtMaster.ListBox1.Items.Add("GSTIN/UIN")
            txtMaster.ListBox1.Items.Add("Half_Yearly_Rate")
            txtMaster.ListBox1.Items.Add("HSN_Code")
            txtMaster.ListBox1.Items.Add("IT_PAN")
            txtMaster.ListBox1.Items.Add("ITC_Eligibility")
            txtMaster.ListBox1.Items.Add("Maximum_Credit_Limit")
            txtMaster.ListBox1.Items.Add("Mode_Of_Transport")
            txtMaster.ListBox1.Items.Add("Name")
            txtMaster.ListBox1.Items.Add("Notes_1")
            txtMaster.ListBox1.Items.Add("Notes_10")
            txtMaster.ListBox1.Items.Add("Notes_2")
            txtMaster.ListBox1.Items.Add("Notes_3")
            txtMaster.ListBox1.Items.Add("Notes_4")
            txtMaster.ListBox1.Items.Add("Notes_5")
            txtMaster.ListBox1.Items.Add("Notes_6")
            txtMaster.ListBox1.Items.Add("Notes_7")
            txtMaster.ListBox1.Items.Add("Notes_8")
            txtMaster.ListBox1.Items.Add("Notes_9")
            txtMaster.ListBox1.Items.Add("Op_Balance_as_per_Company_Act")
            txtMaster.ListBox1.Items.Add("Op_Balance_In_Default_Currency")
            txtMaster.ListBox1.Items.Add("Opening_Balance")
            txtMaster.ListBox1.Items.Add("Optional_Fields_1")
            txtMaster.ListBox1.Items.Add("Optional_Fields_10")
            txtMaster.ListBox1.Items.Add("Optional_Fields_11")
            txtMaster.ListBox1.Items.Add("Optional_Fields_12")
            txtMaster.ListBox1.Items.Add("Optional_Fields_13")
            txtMaster.ListBox1.Items.Add("Optional_Fields_14")
            txtMaster.ListBox1.Items.Add("Optional_Fields_15")
            txtMaster.ListBox1.Items.Add("Optional_Fields_16")
            txtMaster.ListBox1.Items.Add("Optional_Fields_17")
            txtMaster.ListBox1.Items.Add("Optional_Fields_18")
            txtMaster.ListBox1.Items.Add("Optional_Fields_19")
            txtMaster.ListBox1.Items.Add("Optional_Fields_2")
            txtMaster.ListBox1.Items.Add("Optional_Fields_20")
            txtMaster.ListBox1.Items.Add("Optional_Fields_3")
            txtMaster.ListBox1.Items.Add("Optional_Fields_4")
            txtMaster.ListBox1.Items.Add("Optional_Fields_5")
            txtMaster.ListBox1.Items.Add("Optional_Fields_6")
            txtMaster.ListBox1.Items.Add("Optional_Fields_7")
            txtMaster.ListBox1.Items.Add("Optional_Fields_8")
            txtMaster.ListBox1.Items.Add("Optional_Fields_9")
            txtMaster.ListBox1.Items.Add("Payee_Category")
            txtMaster.ListBox1.Items.Add("Pincode")
            txtMaster.ListBox1.Items.Add("Previous_Year_Balance")
            txtMaster.ListBox1.Items.Add("Print_Name")
            txtMaster.ListBox1.Items.Add("TIN/CST_No")
            txtMaster.ListBox1.Items.Add("Transport")
            txtMaster.ListBox1.Items.Add("Type_of_Dealer")
            txtMaster.ListBox1.Items.Add("Ward")

        ElseIf tmpImportType = 2 Then
            ' Item fields, used by the type 2 branch. Item Group and Item Unit are spelled with
            ' spaces rather than underscores, and the import compares against exactly these
            ' spellings. Mapping either one lets the sheet supply that value in place of the
            ' TxtParentGrp or TxtUnit fallback.
            txtMaster.ListBox1.Items.Add("Alias")
            txtMaster.ListBox1.Items.Add("Alternate_Unit")
            txtMaster.ListBox1.Items.Add("Alternate_Unit_Conversion_Factor")
            txtMaster.ListBox1.Items.Add("Alternate_Unit_Conversion_Type")
            txtMaster.ListBox1.Items.Add("Alternate_Unit_Minimum_Sale_Price")
            txtMaster.ListBox1.Items.Add("Alternate_Unit_MRP")
            txtMaster.ListBox1.Items.Add("Alternate_Unit_Opening_Stock")
            txtMaster.ListBox1.Items.Add("Alternate_Unit_Purchase_Price")
            txtMaster.ListBox1.Items.Add("Alternate_Unit_Sales_Price")
            txtMaster.ListBox1.Items.Add("Category1")
            txtMaster.ListBox1.Items.Add("Category2")
            txtMaster.ListBox1.Items.Add("Description1")
            txtMaster.ListBox1.Items.Add("Description10")
            txtMaster.ListBox1.Items.Add("Description2")
            txtMaster.ListBox1.Items.Add("Description3")
            txtMaster.ListBox1.Items.Add("Description4")
            txtMaster.ListBox1.Items.Add("Description5")
            txtMaster.ListBox1.Items.Add("Description6")
            txtMaster.ListBox1.Items.Add("Description7")
            txtMaster.ListBox1.Items.Add("Description8")
            txtMaster.ListBox1.Items.Add("Description9")
            txtMaster.ListBox1.Items.Add("HSN_Code")
            txtMaster.ListBox1.Items.Add("Main_Unit_MRP")
            txtMaster.ListBox1.Items.Add("Main_Unit_Opening_Stock")
            txtMaster.ListBox1.Items.Add("Main_Unit_Opening_Stock_Value")
            txtMaster.ListBox1.Items.Add("Main_Unit_Purchase_Price")
            txtMaster.ListBox1.Items.Add("Main_Unit_Sales_Price")
            txtMaster.ListBox1.Items.Add("Name")
            ' KpGridV1_Grid_CellLostFocus looks for this exact entry in column 0 when it decides
            ' whether to hide TxtParentGrp.
            txtMaster.ListBox1.Items.Add("Item Group")
            txtMaster.ListBox1.Items.Add("Item Unit")
            txtMaster.ListBox1.Items.Add("Notes1")
            txtMaster.ListBox1.Items.Add("Notes2")
            txtMaster.ListBox1.Items.Add("Optional_Field1")
            txtMaster.ListBox1.Items.Add("Optional_Field10")
            txtMaster.ListBox1.Items.Add("Optional_Field11")
            txtMaster.ListBox1.Items.Add("Optional_Field12")
            txtMaster.ListBox1.Items.Add("Optional_Field13")
            txtMaster.ListBox1.Items.Add("Optional_Field14")
            txtMaster.ListBox1.Items.Add("Optional_Field15")
            txtMaster.ListBox1.Items.Add("Optional_Field16")
            txtMaster.ListBox1.Items.Add("Optional_Field17")
            txtMaster.ListBox1.Items.Add("Optional_Field18")
            txtMaster.ListBox1.Items.Add("Optional_Field19")
            txtMaster.ListBox1.Items.Add("Optional_Field2")
            txtMaster.ListBox1.Items.Add("Optional_Field20")
            txtMaster.ListBox1.Items.Add("Optional_Field3")
            txtMaster.ListBox1.Items.Add("Optional_Field4")
            txtMaster.ListBox1.Items.Add("Optional_Field5")
            txtMaster.ListBox1.Items.Add("Optional_Field6")
            txtMaster.ListBox1.Items.Add("Optional_Field7")
            txtMaster.ListBox1.Items.Add("Optional_Field8")
            txtMaster.ListBox1.Items.Add("Optional_Field9")
            txtMaster.ListBox1.Items.Add("Print_Name")
            txtMaster.ListBox1.Items.Add("Purchase_Discount")
            txtMaster.ListBox1.Items.Add("Purchase_Discount_Compound")
            txtMaster.ListBox1.Items.Add("Purchase_Markup")
            txtMaster.ListBox1.Items.Add("Purchase_Markup_Compound")
            txtMaster.ListBox1.Items.Add("Purchase_Price_Applied_On")
            txtMaster.ListBox1.Items.Add("Sale_Discount")
            txtMaster.ListBox1.Items.Add("Sale_Markup")
            txtMaster.ListBox1.Items.Add("Sale_Markup_Compound")
            txtMaster.ListBox1.Items.Add("Sales_Price_Applied_On")
            txtMaster.ListBox1.Items.Add("Specify_Default_MC")
            txtMaster.ListBox1.Items.Add("Specify_Default_Vendor")
            txtMaster.ListBox1.Items.Add("Specify_Purchase_Account")
            txtMaster.ListBox1.Items.Add("Specify_Sales_Account")
            txtMaster.ListBox1.Items.Add("Sub_Unit")
            txtMaster.ListBox1.Items.Add("Sub_Unit_Conversion_Factor")
            txtMaster.ListBox1.Items.Add("Sub_Unit_Conversion_Type")
            txtMaster.ListBox1.Items.Add("Sub_Unit_Minimum_Sale_Price")
            txtMaster.ListBox1.Items.Add("Sub_Unit_MRP")
            txtMaster.ListBox1.Items.Add("Sub_Unit_Opening_Stock")
            txtMaster.ListBox1.Items.Add("Sub_Unit_Purchase_Price")
            txtMaster.ListBox1.Items.Add("Sub_Unit_Sales_Price")
            txtMaster.ListBox1.Items.Add("Tax_Category")
            txtMaster.ListBox1.Items.Add("Type_of_Items")
        ElseIf tmpImportType = 3 Then
            ' Fields for type 3, whose values are staged in a udtMasterSalesMan record. Print Name
            ' and E -Mail are spelled with spaces here, unlike Print_Name in the other two lists,
            ' and the import compares against these exact strings.
            txtMaster.ListBox1.Items.Add("Name")
            txtMaster.ListBox1.Items.Add("Alias")
            txtMaster.ListBox1.Items.Add("Print Name")
            txtMaster.ListBox1.Items.Add("Address1")
            txtMaster.ListBox1.Items.Add("Address2")
            txtMaster.ListBox1.Items.Add("Address3")
            txtMaster.ListBox1.Items.Add("Address4")
            txtMaster.ListBox1.Items.Add("Mobile No.")
            txtMaster.ListBox1.Items.Add("E -Mail")
        End If

        ' Column letters offered for column 1 of the grid, A through CE, 83 in all. During import
        ' the chosen letter is joined to the sheet row number, so picking C for a field and
        ' importing row 5 reads cell C5. Columns beyond CE cannot be picked from this list.
        txtExcelFld.ListBox1.Items.Add("A")
        txtExcelFld.ListBox1.Items.Add("B")
        txtExcelFld.ListBox1.Items.Add("C")
        txtExcelFld.ListBox1.Items.Add("D")
        txtExcelFld.ListBox1.Items.Add("E")
        txtExcelFld.ListBox1.Items.Add("F")
        txtExcelFld.ListBox1.Items.Add("G")
        txtExcelFld.ListBox1.Items.Add("H")
        txtExcelFld.ListBox1.Items.Add("I")
        txtExcelFld.ListBox1.Items.Add("J")
        txtExcelFld.ListBox1.Items.Add("K")
        txtExcelFld.ListBox1.Items.Add("L")
        txtExcelFld.ListBox1.Items.Add("M")
        txtExcelFld.ListBox1.Items.Add("N")
        txtExcelFld.ListBox1.Items.Add("O")
        txtExcelFld.ListBox1.Items.Add("P")
        txtExcelFld.ListBox1.Items.Add("Q")
        txtExcelFld.ListBox1.Items.Add("R")
        txtExcelFld.ListBox1.Items.Add("S")
        txtExcelFld.ListBox1.Items.Add("T")
        txtExcelFld.ListBox1.Items.Add("U")
        txtExcelFld.ListBox1.Items.Add("V")
        txtExcelFld.ListBox1.Items.Add("W")
        txtExcelFld.ListBox1.Items.Add("X")
        txtExcelFld.ListBox1.Items.Add("Y")
        txtExcelFld.ListBox1.Items.Add("Z")
        txtExcelFld.ListBox1.Items.Add("AA")
        txtExcelFld.ListBox1.Items.Add("AB")
        txtExcelFld.ListBox1.Items.Add("AC")
        txtExcelFld.ListBox1.Items.Add("AD")
        txtExcelFld.ListBox1.Items.Add("AE")
        txtExcelFld.ListBox1.Items.Add("AF")
        txtExcelFld.ListBox1.Items.Add("AG")
        txtExcelFld.ListBox1.Items.Add("AH")
        txtExcelFld.ListBox1.Items.Add("AI")
        txtExcelFld.ListBox1.Items.Add("AJ")
        txtExcelFld.ListBox1.Items.Add("AK")
        txtExcelFld.ListBox1.Items.Add("AL")
        txtExcelFld.ListBox1.Items.Add("AM")
        txtExcelFld.ListBox1.Items.Add("AN")
        txtExcelFld.ListBox1.Items.Add("AO")
        txtExcelFld.ListBox1.Items.Add("AP")
        txtExcelFld.ListBox1.Items.Add("AQ")
        txtExcelFld.ListBox1.Items.Add("AR")
        txtExcelFld.ListBox1.Items.Add("AS")
        txtExcelFld.ListBox1.Items.Add("AT")
        txtExcelFld.ListBox1.Items.Add("AU")
        txtExcelFld.ListBox1.Items.Add("AV")
        txtExcelFld.ListBox1.Items.Add("AW")
        txtExcelFld.ListBox1.Items.Add("AX")
        txtExcelFld.ListBox1.Items.Add("AY")
        txtExcelFld.ListBox1.Items.Add("AZ")
        txtExcelFld.ListBox1.Items.Add("BA")
        txtExcelFld.ListBox1.Items.Add("BB")
        txtExcelFld.ListBox1.Items.Add("BC")
        txtExcelFld.ListBox1.Items.Add("BD")
        txtExcelFld.ListBox1.Items.Add("BE")
        txtExcelFld.ListBox1.Items.Add("BF")
        txtExcelFld.ListBox1.Items.Add("BG")
        txtExcelFld.ListBox1.Items.Add("BH")
        txtExcelFld.ListBox1.Items.Add("BI")
        txtExcelFld.ListBox1.Items.Add("BJ")
        txtExcelFld.ListBox1.Items.Add("BK")
        txtExcelFld.ListBox1.Items.Add("BL")
        txtExcelFld.ListBox1.Items.Add("BM")
        txtExcelFld.ListBox1.Items.Add("BN")
        txtExcelFld.ListBox1.Items.Add("BO")
        txtExcelFld.ListBox1.Items.Add("BP")
        txtExcelFld.ListBox1.Items.Add("BQ")
        txtExcelFld.ListBox1.Items.Add("BR")
        txtExcelFld.ListBox1.Items.Add("BS")
        txtExcelFld.ListBox1.Items.Add("BT")
        txtExcelFld.ListBox1.Items.Add("BU")
        txtExcelFld.ListBox1.Items.Add("BV")
        txtExcelFld.ListBox1.Items.Add("BW")
        txtExcelFld.ListBox1.Items.Add("BX")
        txtExcelFld.ListBox1.Items.Add("BY")
        txtExcelFld.ListBox1.Items.Add("BZ")
        txtExcelFld.ListBox1.Items.Add("CA")
        txtExcelFld.ListBox1.Items.Add("CB")
        txtExcelFld.ListBox1.Items.Add("CC")
        txtExcelFld.ListBox1.Items.Add("CD")
        txtExcelFld.ListBox1.Items.Add("CE")

        ' Sets up the mapping grid. Column 0 holds a field name from txtMaster's list and column 1
        ' holds a column letter from txtExcelFld's list. The key handlers and the import read
        ' these columns by index, so their order must stay as set here.
        KpGridV1.Grid.ColumnCount = 2
        KpGridV1.Grid.Columns(0).Name = "Name of Field"
        KpGridV1.Grid.Columns(1).Name = "Excel"
        ' Two 250-pixel columns inside a 628-pixel control leave 128 pixels for the row header and
        ' borders.
        KpGridV1.Width = 628
        KpGridV1.Grid.Columns(0).Width = 250
        KpGridV1.Grid.Columns(1).Width = 250

        ' Numbers each row header from 1 by adding one to the zero-based index, so row 0 shows 1
        ' and row 4 shows 5. Only the rows present when Load runs are numbered here.
        Dim r As DataGridViewRow
        For Each r In KpGridV1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next
    End Sub

    ''' <summary>
    ''' Acts only for item imports. TxtParentGrp is first shown, then hidden again if a mapping
    ''' names Item Group, so the typed group box is visible only while the grid does not take the
    ''' group from the sheet.
    ''' </summary>
    Private Sub KpGridV1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.Grid_CellLostFocus
        If tmpImportType = 2 Then
            TxtParentGrp.Visible = True
            For b As Integer = 0 To KpGridV1.Grid.RowCount - 1
                ' Len of an empty cell value is 0, so the scan stops at the first row with no
                ' field name. An Item Group mapping placed below a blank row is not seen. For
                ' example, rows Name, blank, Item Group leave TxtParentGrp shown.
                If Len(KpGridV1.Grid.Rows(b).Cells(0).Value) = 0 Then Exit Sub
                If KpGridV1.Grid.Rows(b).Cells(0).Value = "Item Group" Then TxtParentGrp.Visible = False
            Next
        End If

    End Sub

    Private Sub KpGridV1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.LostFocus

    End Sub

    ''' <summary>
    ''' Starts editing a cell when the user types a character. Tab (9) and Enter (13) return early,
    ''' so grid navigation and the Enter handling in KpGridV1_RowColKeyDown do not turn into typed
    ''' text.
    ''' </summary>
    Private Sub KpGridV1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridV1.RowColKeyPress
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If
        ' For the field-name column, the lookup is cleared, placed over the current cell and
        ' focused. The typed key then becomes its first character with the caret after it, so
        ' typing N over a cell opens txtMaster with N already entered.
        If KpGridV1.Grid.CurrentCell.ColumnIndex = 0 Then
            txtMaster.TextBox1.Text = ""
            txtMaster.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle gives a position relative to the grid, so KpGridV1's Left
            ' and Top are added to place the lookup over the cell in the form's coordinates. The
            ' lookup also takes the cell's width. The rectangle is worked out afresh for each of
            ' the three values.
            txtMaster.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            txtMaster.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            txtMaster.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            txtMaster.Visible = True
            txtMaster.Focus()
            txtMaster.TextBox1.Text = e.KeyChar
            txtMaster.TextBox1.SelectionStart = 1
        End If
        ' The same steps for the column-letter column, using txtExcelFld, so typing C opens the
        ' letter lookup with C entered. The two If blocks test ColumnIndex separately, and only
        ' one of them can match a given cell.
        If KpGridV1.Grid.CurrentCell.ColumnIndex = 1 Then
            txtExcelFld.TextBox1.Text = ""
            txtExcelFld.TextBox1.SelectionStart = 1
            txtExcelFld.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            txtExcelFld.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            txtExcelFld.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            txtExcelFld.Visible = True
            txtExcelFld.Focus()
            txtExcelFld.TextBox1.Text = e.KeyChar
            txtExcelFld.TextBox1.SelectionStart = 1
        End If
    End Sub

    ''' <summary>
    ''' Pressing Enter opens the lookup for the current column with empty text rather than a typed
    ''' character. Work is split with KpGridV1_RowColKeyPress, which returns early on Enter so that
    ''' only this handler acts on it.
    ''' </summary>
    Private Sub KpGridV1_RowColKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridV1.RowColKeyDown
        If KpGridV1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter Then
            txtMaster.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            txtMaster.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            txtMaster.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            ' Application.DoEvents lets pending window messages run between moving, showing and
            ' focusing the lookup, so it is laid out and visible before Focus is called on it.
            Application.DoEvents()
            txtMaster.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            txtMaster.Focus()
            txtMaster.TextBox1.Text = ""
            txtMaster.TextBox1.SelectionStart = 1
            ' SendKeys.Send queues a space keystroke for whichever control has focus, which after
            ' the Focus call above is txtMaster. EnterKey_NotValid is a shared flag that is set to
            ' True here; nothing in this form reads it.
            SendKeys.Send(" ")
            EnterKey_NotValid = True
        End If

        ' Mirror of the block above for the column-letter column: on Enter, txtExcelFld opens
        ' empty over the current cell, followed by the same queued space and flag.
        If KpGridV1.Grid.CurrentCell.ColumnIndex = 1 And e.KeyCode = Keys.Enter Then
            txtExcelFld.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            txtExcelFld.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            txtExcelFld.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            Application.DoEvents()
            txtExcelFld.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            txtExcelFld.Focus()
            txtExcelFld.TextBox1.Text = ""
            txtExcelFld.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            EnterKey_NotValid = True
        End If
    End Sub

    ''' <summary>
    ''' Commits a field-name choice on Enter. The lookup's list text is what gets written, not the
    ''' text typed into its box. That list text is copied into the box and then into column 0 of the
    ''' current row. The lookup is then hidden, focus returns to the grid, and the list text is
    ''' reset for the next edit.
    ''' </summary>
    Private Sub txtMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaster.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            txtMaster.TextBox1.Text = txtMaster.ListBox1.Text
            ' Re-targeting CurrentCell to column 0 of the current row makes the write land in the
            ' field-name cell, even if the grid's current column had changed while the lookup was
            ' open.
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0)
            KpGridV1.Grid.CurrentCell.Value = txtMaster.TextBox1.Text
            txtMaster.Visible = False
            KpGridV1.Focus()
            txtMaster.ListBox1.Text = ""
            Application.DoEvents()
        End If

    End Sub

    ''' <summary>
    ''' The same commit for the column-letter lookup, writing into column 1. For example, with C
    ''' selected in the list, pressing Enter stores C in the row's Excel cell, which the import
    ''' later joins with each sheet row number.
    ''' </summary>
    Private Sub txtExcelFld_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtExcelFld.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            txtExcelFld.TextBox1.Text = txtExcelFld.ListBox1.Text
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(1)
            KpGridV1.Grid.CurrentCell.Value = txtExcelFld.TextBox1.Text
            txtExcelFld.Visible = False
            KpGridV1.Focus()
            txtExcelFld.ListBox1.Text = ""
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' GridValueValid is a shared flag. This handler sets it to True, and
    ''' KpGridV1_Grid_CellGotFocus sets it back to False whenever another cell gets focus.
    ''' </summary>
    Private Sub KpGridV1_RowColValid(ByVal sender As Object) Handles KpGridV1.RowColValid
        GridValueValid = True
    End Sub

    ''' <summary>
    ''' Moving to another cell also hides both lookups. An edit that is left without pressing Enter
    ''' therefore writes nothing to the grid.
    ''' </summary>
    Private Sub KpGridV1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.Grid_CellGotFocus
        GridValueValid = False
        txtExcelFld.Visible = False
        txtMaster.Visible = False
    End Sub

    Private Sub TxtParentGrp_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtParentGrp.Validated

    End Sub

    ''' <summary>
    ''' Lets the user pick the workbook path. If the dialog is cancelled, strFileName stays empty
    ''' and that empty string is still written to TxtPath, which then fails the input check in
    ''' CmdImport_Click.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseFile.Click
        Dim opf As New OpenFileDialog
        Dim strFileName As String = ""

        ' The dialog starts in C:\, and RestoreDirectory puts the process's current directory back
        ' after it closes. FilterIndex counts filter entries from 1, so 2 selects the second pair
        ' in the Filter string.
        opf.Title = "Open File Dialog"
        ' Set the Initial Directory to view
        opf.InitialDirectory = "C:\"
        ' Specify extensions to filter the files
        opf.Filter = "All files (*.*)|*.*|All files (*.*)|*.*"
        ' Set the Filter index
        opf.FilterIndex = 2
        opf.RestoreDirectory = True
        ' Check if the user clicked the open button to open the dialog
        If opf.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            strFileName = opf.FileName
        End If
        TxtPath.TextBox1.Text = strFileName
    End Sub

    ''' <summary>
    ''' Runs the import. It checks the six input boxes, opens the workbook, and then for each sheet
    ''' row from the start row to the end row builds one record from the grid mappings and passes it
    ''' to SaveAllMaster. The grid is walked again for every sheet row, so each row is read with the
    ''' same mapping.
    ''' </summary>
    Private Sub CmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdImport.Click
        ' tmpMasterind is the value handed to SaveAllMaster. tmpAccMaster, tmpItemMaster and
        ' tmpSalesmanMaster are local records that stage the cell values, so only what is copied
        ' into tmpMasterind leaves this method.
        Dim tmpMasterind As GlobalConstant.MasterDetails
        Dim tmpAccMaster As MasterStuctures.udtMasterAcc
        Dim tmpItemMaster As MasterStuctures.udtMasterItem
        Dim tmpSalesmanMaster As GALRAZO.MasterConfig.udtMasterSalesMan

        Dim tmpSheetName As String
        Dim tmpStartingRow As Integer
        Dim tmpEndRow As Integer
        Dim i As Integer
        ' tmpMasterCode is 0 and is never changed, so account rows copy 0 into both MasterCode and
        ' Code.
        Dim tmpMasterCode As Long

        tmpMasterind = Nothing
        tmpItemMaster = Nothing
        tmpMasterCode = 0
        tmpSheetName = 0
        ' The sheet is chosen by name from the number typed in KpTextBox3, so typing 2 selects the
        ' worksheet named Sheet2. A sheet carrying any other kind of name cannot be reached
        ' through this box.
        tmpSheetName = "Sheet" & KpTextBox3.TextBox1.Text
        ' All six boxes must hold text: group, unit, path, sheet number, start row and end row. If
        ' any is empty, the handler ends without a message and Excel is never started.
        ' TxtParentGrp and TxtUnit are required even for type 1 and type 3 imports, which never
        ' read them.
        If Len(TxtParentGrp.TextBox1.Text) > 0 And Len(TxtUnit.TextBox1.Text) > 0 And Len(TxtPath.TextBox1.Text) > 0 And Len(KpTextBox3.TextBox1.Text) > 0 And Len(KpTextBox1.TextBox1.Text) > 0 And Len(KpTextBox2.TextBox1.Text) > 0 Then
            Dim xlApp As Excel.Application
            Dim xlWorkBook As Excel.Workbook = Nothing
            Dim xlWorkSheet As Excel.Worksheet = Nothing
            ' Excel is created before the Try, so the Finally block can call Quit on it whatever
            ' happens inside.
            xlApp = CreateObject("Excel.Application")
            Try
            ' CreateObject starts its own Excel instance through COM, so Excel must be installed.
            ' That instance stays visible for the whole import and is quit when the import ends.
            xlApp.Visible = True
            ' Opens the workbook at the path in TxtPath. If the file is missing or cannot be
            ' opened, Workbooks.Open raises here, and the Finally block then quits Excel with no
            ' workbook to close.
            xlWorkBook = xlApp.Workbooks.Open(TxtPath.TextBox1.Text)
            ' Worksheets is indexed by the name built above. If no sheet has that name, this line
            ' raises before any row is read, and the Finally block still runs.
            xlWorkSheet = xlWorkBook.Worksheets(tmpSheetName)

            ' Account import. The start and end rows come from KpTextBox1 and KpTextBox2 through
            ' CInt, so both must be numeric text. A start row greater than the end row makes the
            ' loop run zero times, so nothing is saved.
            If tmpImportType = 1 Then
                tmpStartingRow = CInt(KpTextBox1.TextBox1.Text)
                tmpEndRow = CInt(KpTextBox2.TextBox1.Text)

                ' One pass per sheet row. With rows 2 to 4, for example, three records are built
                ' and SaveAllMaster is called three times, once after each full walk of the grid.
                For i = tmpStartingRow To tmpEndRow
                    ' Both records are reset at the start of each sheet row, so no value carries
                    ' over from the previous row, and a field with no mapping is saved as its
                    ' default.
                    tmpMasterind = Nothing
                    tmpAccMaster = Nothing
                    Dim r As DataGridViewRow
                    ' Walks every grid row, skips those with no field name, and compares the name
                    ' against each field below in turn. Each read forms its address from the
                    ' column letter followed by the sheet row, so a mapping of Alias to B reads B7
                    ' while i is 7. If two grid rows name the same field, the row lower in the
                    ' grid supplies the value.
                    For Each r In KpGridV1.Grid.Rows
                        If Len(KpGridV1.Grid.Rows(r.Index).Cells(0).Value) > 0 Then
                            ' Name also copies tmpMasterCode into MasterCode and Code. It fills
                            ' the alias with the name when no alias is set yet in this sheet row.
                            ' An Alias mapping lower in the grid then replaces that name. An Alias
                            ' mapping higher in the grid is kept, unless its cell was empty, in
                            ' which case the name fills it.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Name" Then
                                tmpAccMaster.Name = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.Name = tmpAccMaster.Name
                                tmpAccMaster.MasterCode = tmpMasterCode
                                tmpMasterind.Code = tmpAccMaster.MasterCode
                                If Len(tmpMasterind.AliasName) = 0 Then
                                    tmpAccMaster.AliasName = tmpAccMaster.Name
                                    tmpMasterind.AliasName = tmpAccMaster.AliasName
                                End If
                            End If
                            ' The sheet's alias replaces any alias copied from Name, even when the
                            ' alias cell is empty, because the assignment has no condition.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Alias" Then
                                tmpAccMaster.AliasName = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.AliasName = tmpAccMaster.AliasName
                            End If
                            ' From here, each field is stored in tmpAccMaster and copied into a
                            ' numbered member of tmpMasterind. The pairing of each field with its
                            ' numbered member is fixed only by these lines.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Aadhaar_No" Then
                                tmpAccMaster.AadhaarNo = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T1 = tmpAccMaster.AadhaarNo
                            End If
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Add1" Then
                                tmpAccMaster.Add1 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T2 = tmpAccMaster.Add1
                            End If
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Add2" Then
                                tmpAccMaster.Add2 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T3 = tmpAccMaster.Add2
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Add3" Then
                                tmpAccMaster.Add3 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T4 = tmpAccMaster.Add3
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Add4" Then
                                tmpAccMaster.Add4 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T5 = tmpAccMaster.Add4
                            End If

                            ' The twenty optional fields map in order to T51 through T70, so
                            ' Optional_Fields_7 lands in T57 and Optional_Fields_20 in T70.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Fields_1" Then
                                tmpAccMaster.OptFld1 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T51 = tmpAccMaster.OptFld1
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Fields_2" Then
                                tmpAccMaster.OptFld2 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T52 = tmpAccMaster.OptFld2
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Fields_3" Then
                                tmpAccMaster.OptFld3 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T53 = tmpAccMaster.OptFld3
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Fields_4" Then
                                tmpAccMaster.OptFld4 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T54 = tmpAccMaster.OptFld4
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Fields_5" Then
                                tmpAccMaster.OptFld5 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T55 = tmpAccMaster.OptFld5
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Fields_6" Then
                                tmpAccMaster.OptFld6 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T56 = tmpAccMaster.OptFld6
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Fields_7" Then
                                tmpAccMaster.OptFld7 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T57 = tmpAccMaster.OptFld7
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Fields_8" Then
                                tmpAccMaster.OptFld8 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T58 = tmpAccMaster.OptFld8
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Fields_9" Then
                                tmpAccMaster.OptFld9 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T59 = tmpAccMaster.OptFld9
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Fields_10" Then
                                tmpAccMaster.OptFld10 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T60 = tmpAccMaster.OptFld10
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Fields_11" Then
                                tmpAccMaster.OptFld11 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T61 = tmpAccMaster.OptFld11
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Fields_12" Then
                                tmpAccMaster.OptFld12 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T62 = tmpAccMaster.OptFld12
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Fields_13" Then
                                tmpAccMaster.OptFld13 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T63 = tmpAccMaster.OptFld13
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Fields_14" Then
                                tmpAccMaster.OptFld14 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T64 = tmpAccMaster.OptFld14
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Fields_15" Then
                                tmpAccMaster.OptFld15 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T65 = tmpAccMaster.OptFld15
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Fields_16" Then
                                tmpAccMaster.OptFld16 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T66 = tmpAccMaster.OptFld16
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Fields_17" Then
                                tmpAccMaster.OptFld17 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T67 = tmpAccMaster.OptFld17
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Fields_18" Then
                                tmpAccMaster.OptFld18 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T68 = tmpAccMaster.OptFld18
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Fields_19" Then
                                tmpAccMaster.OptFld19 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T69 = tmpAccMaster.OptFld19
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Fields_20" Then
                                tmpAccMaster.OptFld20 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T70 = tmpAccMaster.OptFld20
                            End If

                            ' The annual depreciation rate is copied into V26. The half-yearly
                            ' rate further down stays in tmpAccMaster only.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Annual_Depriciation_Rate" Then
                                tmpAccMaster.AnnualDepRate = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V26 = tmpAccMaster.AnnualDepRate
                            End If

                            ' Notes_1 through Notes_10 map in order to T40 through T49, so
                            ' Notes_10 lands in T49.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Notes_1" Then
                                tmpAccMaster.Notes1 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T40 = tmpAccMaster.Notes1
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Notes_2" Then
                                tmpAccMaster.Notes2 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T41 = tmpAccMaster.Notes2
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Notes_3" Then
                                tmpAccMaster.Notes3 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T42 = tmpAccMaster.Notes3
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Notes_4" Then
                                tmpAccMaster.Notes4 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T43 = tmpAccMaster.Notes4
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Notes_5" Then
                                tmpAccMaster.Notes5 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T44 = tmpAccMaster.Notes5
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Notes_6" Then
                                tmpAccMaster.Notes6 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T45 = tmpAccMaster.Notes6
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Notes_7" Then
                                tmpAccMaster.Notes7 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T46 = tmpAccMaster.Notes7
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Notes_8" Then
                                tmpAccMaster.Notes8 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T47 = tmpAccMaster.Notes8
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Notes_9" Then
                                tmpAccMaster.Notes9 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T48 = tmpAccMaster.Notes9
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Notes_10" Then
                                tmpAccMaster.Notes10 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T49 = tmpAccMaster.Notes10
                            End If

                            ' The bank fields use T36 to T38: the bank name goes to T36, the
                            ' account number to T37 and the branch to T38.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Bank_Number" Then
                                tmpAccMaster.BankAccNo = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T37 = tmpAccMaster.BankAccNo
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Bank_Branch" Then
                                tmpAccMaster.BranchName = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T38 = tmpAccMaster.BranchName
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Bank_Name" Then
                                tmpAccMaster.BankName = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T36 = (tmpAccMaster.BankName)
                            End If

                            ' Credit days for purchase and sale go to V3 and V4, and the default
                            ' purchase and sale types go to V9 and V5. Each cell's Object value is
                            ' converted implicitly to the member's type on assignment.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Credit_Days_For_Purchase" Then
                                tmpAccMaster.CreditDayPur = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V3 = tmpAccMaster.CreditDayPur
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Credit_Days_For_Sale" Then
                                tmpAccMaster.CreditDaySale = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V4 = tmpAccMaster.CreditDaySale
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Default_Purchase_Type" Then
                                tmpAccMaster.DefaultPurcType = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V9 = tmpAccMaster.DefaultPurcType
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Default_Sale_Type" Then
                                tmpAccMaster.DefaultSaleType = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V5 = tmpAccMaster.DefaultSaleType
                            End If

                            ' Distance and the two drug licence numbers go to T72, T33 and T34.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Distance" Then
                                tmpAccMaster.Distance = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T72 = tmpAccMaster.Distance
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Drug_Licence_Number1" Then
                                tmpAccMaster.DrugLic1 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T33 = tmpAccMaster.DrugLic1
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Drug_Licence_Number2" Then
                                tmpAccMaster.DrugLic2 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T34 = tmpAccMaster.DrugLic2
                            End If

                            ' From Group onward, the branches fill tmpAccMaster only and copy
                            ' nothing into tmpMasterind, so none of these values is part of the
                            ' record passed to SaveAllMaster.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Group" Then
                                tmpAccMaster.UnderGrp = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "GST_Category" Then
                                tmpAccMaster.GSTCate = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "GSTIN/UIN" Then
                                tmpAccMaster.GSTIN = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Half_Yearly_Rate" Then
                                tmpAccMaster.HalfDepRate = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "HSN_Code" Then
                                tmpAccMaster.HSNCode = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "IT_PAN" Then
                                tmpAccMaster.ITPan = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "ITC_Eligibility" Then
                                tmpAccMaster.ITCEligibilty = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Maximum_Credit_Limit" Then
                                tmpAccMaster.MaxCrLmt = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                            End If

                            ' Mode_Of_Transport and Transport both write tmpAccMaster.Transport.
                            ' When both are mapped, the one lower in the grid supplies the value.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Mode_Of_Transport" Then
                                tmpAccMaster.Transport = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                            End If

                            ' The three opening-balance choices all write tmpAccMaster.OpnBal.
                            ' When more than one is mapped, the last one in grid order supplies
                            ' the value.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Op_Balance_as_per_Company_Act" Then
                                tmpAccMaster.OpnBal = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Op_Balance_In_Default_Currency" Then
                                tmpAccMaster.OpnBal = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Opening_Balance" Then
                                tmpAccMaster.OpnBal = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Payee_Category" Then
                                tmpAccMaster.PartyPayee = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Pincode" Then
                                tmpAccMaster.PinCode = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Previous_Year_Balance" Then
                                tmpAccMaster.PrvBal = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Print_Name" Then
                                tmpAccMaster.PrintName = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "TIN/CST_No" Then
                                tmpAccMaster.TIN = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Transport" Then
                                tmpAccMaster.Transport = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Type_of_Dealer" Then
                                tmpAccMaster.TypeDealer = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Ward" Then
                                tmpAccMaster.Ward = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                            End If
                        End If

                    Next
                    ' Called once per sheet row, after every grid mapping has been applied. The
                    ' second argument is 2 in this branch, 6 for items and 19 for type 3.
                    SaveAllMaster(tmpMasterind, 2)
                Next

            ElseIf tmpImportType = 2 Then

                ' Item import, with the same row range handling as the account branch.
                tmpStartingRow = CInt(KpTextBox1.TextBox1.Text)
                tmpEndRow = CInt(KpTextBox2.TextBox1.Text)

                For i = tmpStartingRow To tmpEndRow
                    ' Each sheet row starts from empty records, so the group and unit fallbacks
                    ' below are tested again for every row.
                    tmpMasterind = Nothing
                    tmpItemMaster = Nothing
                    Dim r As DataGridViewRow
                    For Each r In KpGridV1.Grid.Rows
                        If Len(KpGridV1.Grid.Rows(r.Index).Cells(0).Value) > 0 Then
                            ' Name fills the alias when none is set yet, as in the account branch.
                            ' Item rows set no MasterCode or Code.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Name" Then
                                tmpItemMaster.Name = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.Name = tmpItemMaster.Name

                                tmpItemMaster.Name = tmpItemMaster.Name
                                If Len(tmpMasterind.AliasName) = 0 Then
                                    tmpItemMaster.AliasName = tmpItemMaster.Name
                                    tmpMasterind.AliasName = tmpItemMaster.AliasName
                                End If

                            End If
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Alias" Then
                                tmpItemMaster.AliasName = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.AliasName = tmpItemMaster.AliasName
                            End If
                            ' The sheet's group, when mapped, replaces any value already taken
                            ' from TxtParentGrp just below.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Item Group" Then
                                tmpItemMaster.UnderGrp = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.ParentGrp = tmpItemMaster.UnderGrp
                            End If
                            ' This fallback tests TxtParentGrp.Enabled, not Visible. The Load
                            ' handler sets Enabled to True, so the fallback still applies after
                            ' the lost-focus handler has hidden the box. It runs for every mapped
                            ' grid row, so it fills UnderGrp at the first grid row processed while
                            ' UnderGrp is empty. An "Item Group" mapping placed below any other
                            ' mapping then replaces that value. The typed
                            ' group name is turned into a code with MasterName2Code before it is
                            ' stored.
                            If TxtParentGrp.Enabled And Len(tmpItemMaster.UnderGrp) = 0 Then
                                tmpItemMaster.UnderGrp = C_MS.MasterName2Code(TxtParentGrp.TextBox1.Text, 5)
                                tmpMasterind.ParentGrp = tmpItemMaster.UnderGrp
                            End If
                            ' A mapped Item Unit sets MainUnit and V1 from the sheet. The TxtUnit
                            ' fallback that follows checks for MainUnit being 0 and runs on every
                            ' mapped grid row. It therefore fills the unit at the first grid row
                            ' processed, and an Item Unit mapping lower in the grid replaces it. A
                            ' sheet value that converts to 0 is replaced by the TxtUnit code
                            ' straight away, because the check follows in the same pass.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Item Unit" Then
                                tmpItemMaster.MainUnit = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V1 = tmpItemMaster.MainUnit
                            End If
                            If TxtUnit.Enabled And tmpItemMaster.MainUnit = 0 Then
                                tmpItemMaster.MainUnit = C_MS.MasterName2Code(TxtUnit.TextBox1.Text, 8)
                                tmpMasterind.V1 = tmpItemMaster.MainUnit
                            End If

                            ' Descriptions 1 to 4 go to T1 through T4, and descriptions 5 to 10 go
                            ' to T71 through T76, so Description8 lands in T74.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Description1" Then
                                tmpItemMaster.ItmDesc1 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T1 = tmpItemMaster.ItmDesc1
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Description2" Then
                                tmpItemMaster.ItmDesc2 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T2 = tmpItemMaster.ItmDesc2
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Description3" Then
                                tmpItemMaster.ItmDesc3 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T3 = tmpItemMaster.ItmDesc3
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Description4" Then
                                tmpItemMaster.ItmDesc4 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T4 = tmpItemMaster.ItmDesc4
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Description5" Then
                                tmpItemMaster.ItmDesc5 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T71 = tmpItemMaster.ItmDesc5
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Description6" Then
                                tmpItemMaster.ItmDesc6 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T72 = tmpItemMaster.ItmDesc6
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Description7" Then
                                tmpItemMaster.ItmDesc7 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T73 = tmpItemMaster.ItmDesc7
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Description8" Then
                                tmpItemMaster.ItmDesc8 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T74 = tmpItemMaster.ItmDesc8
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Description9" Then
                                tmpItemMaster.ItmDesc9 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T75 = tmpItemMaster.ItmDesc9
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Description10" Then
                                tmpItemMaster.ItmDesc10 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T76 = tmpItemMaster.ItmDesc10
                            End If

                            ' Optional_Field1 through Optional_Field20 map to T51 through T70, the
                            ' same members the account branch uses for its optional fields.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Field1" Then
                                tmpItemMaster.OptFld1 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T51 = tmpItemMaster.OptFld1
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Field2" Then
                                tmpItemMaster.OptFld2 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T52 = tmpItemMaster.OptFld2
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Field3" Then
                                tmpItemMaster.OptFld3 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T53 = tmpItemMaster.OptFld3
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Field4" Then
                                tmpItemMaster.OptFld4 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T54 = tmpItemMaster.OptFld4
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Field5" Then
                                tmpItemMaster.OptFld5 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T55 = tmpItemMaster.OptFld5
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Field6" Then
                                tmpItemMaster.OptFld6 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T56 = tmpItemMaster.OptFld6
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Field7" Then
                                tmpItemMaster.OptFld7 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T57 = tmpItemMaster.OptFld7
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Field8" Then
                                tmpItemMaster.OptFld8 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T58 = tmpItemMaster.OptFld8
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Field9" Then
                                tmpItemMaster.OptFld9 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T59 = tmpItemMaster.OptFld9
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Field10" Then
                                tmpItemMaster.OptFld10 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T60 = tmpItemMaster.OptFld10
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Field11" Then
                                tmpItemMaster.OptFld11 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T61 = tmpItemMaster.OptFld11
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Field12" Then
                                tmpItemMaster.OptFld12 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T62 = tmpItemMaster.OptFld12
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Field13" Then
                                tmpItemMaster.OptFld13 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T63 = tmpItemMaster.OptFld13
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Field14" Then
                                tmpItemMaster.OptFld14 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T64 = tmpItemMaster.OptFld14
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Field15" Then
                                tmpItemMaster.OptFld15 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T65 = tmpItemMaster.OptFld15
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Field16" Then
                                tmpItemMaster.OptFld16 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T66 = tmpItemMaster.OptFld16
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Field17" Then
                                tmpItemMaster.OptFld17 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T67 = tmpItemMaster.OptFld17
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Field18" Then
                                tmpItemMaster.OptFld18 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T68 = tmpItemMaster.OptFld18
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Field19" Then
                                tmpItemMaster.OptFld19 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T69 = tmpItemMaster.OptFld19
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Optional_Field20" Then
                                tmpItemMaster.OptFld20 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T70 = tmpItemMaster.OptFld20
                            End If

                            ' The two categories go to V46 and V47, and the two notes go to T77
                            ' and T78.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Category1" Then
                                tmpItemMaster.ItmCategory1 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V46 = tmpItemMaster.ItmCategory1
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Category2" Then
                                tmpItemMaster.ItmCategory2 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V47 = tmpItemMaster.ItmCategory2
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Notes1" Then
                                tmpItemMaster.Notes1 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T77 = tmpItemMaster.Notes1
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Notes2" Then
                                tmpItemMaster.Notes2 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T78 = tmpItemMaster.Notes2
                            End If

                            ' Main-unit opening stock and its value go to V2 and V3.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Main_Unit_Opening_Stock" Then
                                tmpItemMaster.MainOpnBal = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V2 = tmpItemMaster.MainOpnBal
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Main_Unit_Opening_Stock_Value" Then
                                tmpItemMaster.MainOpnStkValue = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V3 = tmpItemMaster.MainOpnStkValue
                            End If

                            ' Print_Name is copied into tmpMasterind.PrintName itself rather than
                            ' into a numbered member; the account branch keeps its print name in
                            ' tmpAccMaster only.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Print_Name" Then
                                tmpItemMaster.PrintName = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.PrintName = tmpItemMaster.PrintName
                            End If

                            ' Prices per unit: main purchase and sale go to V22 and V19, alternate
                            ' to V23 and V20, and sub-unit to V24 and V21. Each unit's purchase
                            ' member is therefore three above its sale member.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Main_Unit_Purchase_Price" Then
                                tmpItemMaster.MainPurPrice = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V22 = tmpItemMaster.MainPurPrice
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Main_Unit_Sales_Price" Then
                                tmpItemMaster.MainSalePrice = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V19 = tmpItemMaster.MainSalePrice
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Alternate_Unit_Purchase_Price" Then
                                tmpItemMaster.AltPurPrice = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V23 = tmpItemMaster.AltPurPrice
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Alternate_Unit_Sales_Price" Then
                                tmpItemMaster.AltSalePrice = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V20 = tmpItemMaster.AltSalePrice
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Sub_Unit" Then
                                tmpItemMaster.SubUnit = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V8 = tmpItemMaster.SubUnit
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Sub_Unit_Purchase_Price" Then
                                tmpItemMaster.SubPurPrice = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V24 = tmpItemMaster.SubPurPrice
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Sub_Unit_Sales_Price" Then
                                tmpItemMaster.SubSalePrice = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V21 = tmpItemMaster.SubSalePrice
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Tax_Category" Then
                                tmpItemMaster.TaxCategory = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V40 = tmpItemMaster.TaxCategory
                            End If

                            ' HSN_Code fills T5 for items. In the account branch, the same name is
                            ' kept only in tmpAccMaster.HSNCode.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "HSN_Code" Then
                                tmpItemMaster.HSNCodeGST = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T5 = tmpItemMaster.HSNCodeGST
                            End If

                            ' The alternate-unit unit, conversion factor, conversion type and
                            ' opening stock fill V4 to V7. Its minimum sale price goes to V28 and
                            ' its MRP to V26.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Alternate_Unit" Then

                                tmpItemMaster.AltUnit = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V4 = tmpItemMaster.AltUnit

                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Alternate_Unit_Conversion_Factor" Then

                                tmpItemMaster.AltConFact = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V5 = tmpItemMaster.AltConFact
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Alternate_Unit_Conversion_Type" Then
                                tmpItemMaster.AltConType = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V6 = tmpItemMaster.AltConType
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Alternate_Unit_Minimum_Sale_Price" Then
                                tmpItemMaster.AltMinPrice = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V28 = tmpItemMaster.AltMinPrice
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Alternate_Unit_Opening_Stock" Then

                                tmpItemMaster.AltOpnBal = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V7 = tmpItemMaster.AltOpnBal
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Alternate_Unit_MRP" Then
                                tmpItemMaster.AltMRPPrice = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V26 = tmpItemMaster.AltMRPPrice
                            End If

                            ' Purchase discount and markup go to V42 and V44, and sale discount
                            ' and markup go to V41 and V43. The compound settings go to T7 and T9
                            ' for purchase and to T8 for sale.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Purchase_Discount" Then
                                tmpItemMaster.PurDiscount = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V42 = tmpItemMaster.PurDiscount
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Purchase_Discount_Compound" Then
                                tmpItemMaster.PurCompDis = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T7 = tmpItemMaster.PurCompDis
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Purchase_Markup" Then
                                tmpItemMaster.PurMarkup = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V44 = tmpItemMaster.PurMarkup
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Purchase_Markup_Compound" Then
                                tmpItemMaster.PurCompMarkup = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T9 = tmpItemMaster.PurCompMarkup
                            End If

                            ' Purchase and sale price-applied-on settings go to V17 and V16.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Purchase_Price_Applied_On" Then
                                tmpItemMaster.PurPriceAppON = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value

                                tmpMasterind.V17 = tmpItemMaster.PurPriceAppON

                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Specify_Purchase_Account" Then
                                tmpItemMaster.PurAccName = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V35 = (tmpItemMaster.PurAccName)

                            End If

                            ' DefUnitSale and DefUnitPur are set to 0 on every mapped grid row,
                            ' outside any field test, so every saved item has 0 in V38 and V39
                            ' whatever the sheet holds.
                            tmpItemMaster.DefUnitSale = 0
                            tmpMasterind.V38 = tmpItemMaster.DefUnitSale

                            tmpItemMaster.DefUnitPur = 0
                            tmpMasterind.V39 = tmpItemMaster.DefUnitPur

                            ' The sub-unit conversion factor, conversion type and opening stock go
                            ' to V9, V10 and V11. Its minimum sale price goes to V30 and its MRP
                            ' to V27.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Sub_Unit_Conversion_Factor" Then
                                tmpItemMaster.SubConFact = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V9 = tmpItemMaster.SubConFact
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Sub_Unit_Conversion_Type" Then
                                tmpItemMaster.subConType = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V10 = (tmpItemMaster.subConType)
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Sub_Unit_Minimum_Sale_Price" Then
                                tmpItemMaster.SubMinPrice = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V30 = tmpItemMaster.SubMinPrice
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Sub_Unit_MRP" Then
                                tmpItemMaster.SubMRPPrice = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V27 = tmpItemMaster.SubMRPPrice
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Sub_Unit_Opening_Stock" Then
                                tmpItemMaster.SubOpnBal = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V11 = tmpItemMaster.SubOpnBal
                            End If

                            ' The item type goes to V45, and the sales and purchase account names
                            ' go to V34 and V35.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Type_of_Items" Then
                                tmpItemMaster.TypeOfItem = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V45 = (tmpItemMaster.TypeOfItem)
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Specify_Sales_Account" Then
                                tmpItemMaster.SalesAccName = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V34 = (tmpItemMaster.SalesAccName)
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Sale_Discount" Then
                                tmpItemMaster.SaleDisount = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V41 = tmpItemMaster.SaleDisount
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Main_Unit_MRP" Then
                                tmpItemMaster.MainMRPPrice = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V25 = tmpItemMaster.MainMRPPrice
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Sale_Markup" Then
                                tmpItemMaster.SaleMarkup = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V43 = tmpItemMaster.SaleMarkup
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Sale_Markup_Compound" Then
                                tmpItemMaster.SaleCompMarkup = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T8 = tmpItemMaster.SaleCompMarkup
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Sales_Price_Applied_On" Then
                                tmpItemMaster.SalePriceAppON = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.V16 = tmpItemMaster.SalePriceAppON

                            End If

                            ' The default MC and default vendor settings go to B3 and B4.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Specify_Default_MC" Then
                                tmpItemMaster.SpcDefMC = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.B3 = (tmpItemMaster.SpcDefMC)
                            End If

                            'Specify_Default_Vendor
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Specify_Default_Vendor" Then
                                tmpItemMaster.SpcDefVender = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.B4 = (tmpItemMaster.SpcDefVender)
                            End If
                        End If
                    Next
                    ' One SaveAllMaster call per sheet row, with 6 as the second argument.
                    SaveAllMaster(tmpMasterind, 6)
                Next

            ElseIf tmpImportType = 3 Then
                ' Type 3 import, with the same row range handling. It reads name, alias, print
                ' name, four address lines, mobile number and e-mail.
                tmpStartingRow = CInt(KpTextBox1.TextBox1.Text)
                tmpEndRow = CInt(KpTextBox2.TextBox1.Text)
                For i = tmpStartingRow To tmpEndRow
                    tmpMasterind = Nothing
                    tmpSalesmanMaster = Nothing
                    Dim r As DataGridViewRow
                    For Each r In KpGridV1.Grid.Rows
                        If Len(KpGridV1.Grid.Rows(r.Index).Cells(0).Value) > 0 Then
                            ' Name fills the alias when none is set yet in this sheet row, as in
                            ' the other branches. A later Alias mapping replaces it, even with an
                            ' empty cell.
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Name" Then
                                tmpSalesmanMaster.Name = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.Name = tmpSalesmanMaster.Name

                                If Len(tmpMasterind.AliasName) = 0 Then
                                    tmpSalesmanMaster.AliasName = tmpSalesmanMaster.Name
                                    tmpMasterind.AliasName = tmpSalesmanMaster.AliasName
                                End If

                            End If
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Alias" Then
                                tmpSalesmanMaster.AliasName = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.AliasName = tmpSalesmanMaster.AliasName
                            End If
                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Print Name" Then
                                tmpSalesmanMaster.PrintName = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.PrintName = tmpSalesmanMaster.PrintName
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Address1" Then
                                tmpSalesmanMaster.Add1 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T1 = tmpSalesmanMaster.Add1
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Address2" Then
                                tmpSalesmanMaster.Add2 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T2 = tmpSalesmanMaster.Add2
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Address3" Then
                                tmpSalesmanMaster.Add3 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T3 = tmpSalesmanMaster.Add3
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Address4" Then
                                tmpSalesmanMaster.Add4 = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T4 = tmpSalesmanMaster.Add4
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "Mobile No." Then
                                tmpSalesmanMaster.MobNo = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T6 = tmpSalesmanMaster.MobNo
                            End If

                            If KpGridV1.Grid.Rows(r.Index).Cells(0).Value = "E -Mail" Then
                                tmpSalesmanMaster.Email = xlWorkSheet.Range(KpGridV1.Grid.Rows(r.Index).Cells(1).Value & i).Value
                                tmpMasterind.T5 = tmpSalesmanMaster.Email
                            End If


                        End If
                    Next
                    ' Saved with 19 as the second argument, once per sheet row.
                    SaveAllMaster(tmpMasterind, 19)
                Next
            End If
            Finally
                ' This is reached when the import ends, after the last row is saved or on an error.
                If xlWorkBook IsNot Nothing Then xlWorkBook.Close()
                ' Quit runs on every path through the Try. This includes a tmpImportType other
                ' than 1, 2 or 3, where the workbook is opened and closed without any row being
                ' read.
                xlApp.Quit()
            End Try
        End If
    End Sub

    Private Sub KpGridV1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridV1.Load

    End Sub

    Private Sub txtMaster_Load(sender As System.Object, e As System.EventArgs) Handles txtMaster.Load

    End Sub

    Private Sub KpGridV1_RowColEnter2(ByVal sender As System.Object) Handles KpGridV1.RowColEnter2

    End Sub

End Class
