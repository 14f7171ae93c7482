' Builds the layout strings for an invoice body from the column widths and captions typed into the
' design form's boxes. There is one header row, one item row and five total rows: sub total, carry
' forward, brought forward, bill sundry and grand total. Each enabled column appends a token of
' the same width to all seven strings, followed by a vertical-line separator, so the rows stay
' aligned column for column. Spare width is shared among the name, quantity, net price and amount
' columns, and the tax id decides which tax columns appear. The strings are class-level fields
' that are appended to, not reset, so whatever they held before the call stays at the front.
Partial Public Class frmStandardPrintDesign2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns nothing; all output goes into the seven string fields. P_FontString is put only at
    ''' the front of the header and item rows, while the five total rows use a Tahoma tag at
    ''' W_FontSize. P_SpaceInItem is extra character width to spread across columns. P_TaxID 1 adds
    ''' four tax columns, 2 adds two, and any other value adds none. P_PreView False appends a
    ''' SPLIT_TAX_ARRAY marker at the end of every row.
    ''' </summary>
    Private Sub ThrowBodyFields(ByVal P_PreView As Boolean, ByVal P_TaxID As Integer, ByVal P_FontString As String, ByVal W_FontSize As Integer, ByVal P_SpaceInItem As Integer)

        ' The item row opens with the caller's font tag and WRAP_INSERT_ROW_ON. The matching
        ' WRAP_INSERT_ROW_OFF is added near the end, after the optional continuation field, so
        ' that field sits inside the wrap region.
        DlrItemString = DlrItemString & P_FontString & "{WRAP_INSERT_ROW_ON}"
        'Item Header 
        tmpString = tmpString & P_FontString & "{WRAP_INSERT_ROW_ON}{BOLD_ON}"

        ' Each of the sub total, carry forward, brought forward and grand total rows opens with a
        ' full horizontal rule, then a line break, then Tahoma at W_FontSize, then bold. Their
        ' closing tags differ row by row near the end, so editing one opener needs the matching
        ' closer checked.
        DlrSubTotal = DlrSubTotal & "{HORIZ_LINE_FULL}" & vbCrLf & "{FONT_ON,Tahoma," & W_FontSize & "}" & "{BOLD_ON}"
        DlrCarryOver = DlrCarryOver & "{HORIZ_LINE_FULL}" & vbCrLf & "{FONT_ON,Tahoma," & W_FontSize & "}" & "{BOLD_ON}"
        DlrBroughtDown = DlrBroughtDown & "{HORIZ_LINE_FULL}" & vbCrLf & "{FONT_ON,Tahoma," & W_FontSize & "}" & "{BOLD_ON}"
        ' The bill sundry row has no leading rule, and its line break comes after the font tag
        ' rather than before it.
        DlrBillSundry = DlrBillSundry & "{FONT_ON,Tahoma," & W_FontSize & "}" & vbCrLf & "{BOLD_ON}"
        DlrGrandTotal = DlrGrandTotal & "{HORIZ_LINE_FULL}" & vbCrLf & "{FONT_ON,Tahoma," & W_FontSize & "}" & "{BOLD_ON}"

        ' These three shares of the spare width go to the quantity, net price and amount columns
        ' respectively. They stay 0 when P_SpaceInItem is 0 or negative, so those columns then
        ' keep their typed widths.
        Dim SpacePerSr As Integer = 0
        Dim SpacePerPrtNm As Integer = 0
        Dim SpacePerAmt As Integer = 0
        If P_SpaceInItem > 0 Then
            ' Math.Round uses banker's rounding, so halves go to the even number. For
            ' P_SpaceInItem = 10, 10/4 = 2.5 rounds to 2; for 6, 1.5 rounds to 2; for 7, 1.75
            ' rounds to 2. The Double result is then stored as an Integer.
            SpacePerSr = Math.Round(P_SpaceInItem / 4)
            SpacePerPrtNm = Math.Round(P_SpaceInItem / 4)
            SpacePerAmt = Math.Round(P_SpaceInItem / 4)
            ' The remainder stays in P_SpaceInItem for the name column. For 10 that is 10 - 2 - 2
            ' - 2 = 4; for 9 it is 9 - 6 = 3; for 2 each share is Round(0.5) = 0, so all 2 stay
            ' here.
            P_SpaceInItem = P_SpaceInItem - SpacePerSr - SpacePerPrtNm - SpacePerAmt
        End If

        ' Records whether the total-row labels (SUB TOTAL, carry and brought forward texts, the
        ' bill sundry name and GRAND TOTAL) have already been placed. This keeps them in the first
        ' name column that exists, so they are written only once.
        Dim GrandTotalCreated As Boolean = False

        ' Every column block follows one pattern. Val of the width box decides whether the column
        ' exists, and blank or non-numeric text gives 0 and skips it. The header gets the caption
        ' text, the item row gets a field token, and the total rows get BLANK_SPACE of the same
        ' width so their separators line up under the item row's.
        If Val(txtSrno.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtSrnoCaption.TextControl & "," & txtSrno.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Sr_No," & txtSrno.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtSrno.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtSrno.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtSrno.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtSrno.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtSrno.TextControl & "}{VERTICAL_LINE_FULL}"
        End If

        ' The print-name column comes first, so it receives the whole remainder of the spare width
        ' and all the total-row labels. For example, width 30 with remainder 4 gives 34-wide
        ' tokens in every row.
        If Val(txtPrintName.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtItmPrintName.TextControl & "," & Val(txtPrintName.TextControl) + P_SpaceInItem & ",L}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Item_Print_Name," & Val(txtPrintName.TextControl) + P_SpaceInItem & ",L}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{TEXT,SUB TOTAL," & Val(txtPrintName.TextControl) + P_SpaceInItem & ",C}{VERTICAL_LINE_FULL}"
            ' The carry-forward label is the column width less 10, followed by a 10-wide next-page
            ' number, so together they fill the column: 34 becomes 24 + 10. A combined width below
            ' 10 writes a label width of zero or less.
            DlrCarryOver = DlrCarryOver & "{{WRAP_INSERT_ROW_ON}{TEXT,Balance Carry Forward To Next Page No.:," & Val(txtPrintName.TextControl) + P_SpaceInItem - 10 & ",R}" & "{Next_Page_No,10,c}{WRAP_INSERT_ROW_OFF}}{VERTICAL_LINE_FULL}"
            ' The brought-forward row splits the width the same way, label width less 10 plus a
            ' 10-wide previous-page number, but centres the label and left-aligns the page number.
            DlrBroughtDown = DlrBroughtDown & "{WRAP_FIXED_ON}{TEXT,Balance Brought Forward From Page No.:," & Val(txtPrintName.TextControl) + P_SpaceInItem - 10 & ",C}" & "{Previous_Page_No,10,L}{WRAP_FIXED_OFF}}{VERTICAL_LINE_FULL}"
            ' Bill sundry puts a fixed 7-wide add/less marker first and gives the sundry name the
            ' rest, so a 34-wide column becomes 7 + 27.
            DlrBillSundry = DlrBillSundry & "{BS_Type_Add_Less,7,L}{BS_Name," & Val(txtPrintName.TextControl) + P_SpaceInItem - 7 & ",C}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{TEXT,GRAND TOTAL," & Val(txtPrintName.TextControl) + P_SpaceInItem & ",C}{VERTICAL_LINE_FULL}"
            ' Setting the flag and zeroing the remainder makes the item-name block below use only
            ' its own width and write blanks in the total rows.
            GrandTotalCreated = True
            P_SpaceInItem = 0
        End If
        ' The item-name column gets the spare remainder only when there is no print-name column,
        ' because the print-name block zeroes P_SpaceInItem after using it.
        If Val(txtItmNameChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtItemName.TextControl & "," & Val(txtItmNameChr.TextControl) + P_SpaceInItem & ",L}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Item_Name," & Val(txtItmNameChr.TextControl) + P_SpaceInItem & ",L}{VERTICAL_LINE_FULL}"
            ' With no print-name column, the item-name column takes over the total-row labels,
            ' using the same minus-10 and minus-7 splits shown above.
            If Not GrandTotalCreated Then
                DlrSubTotal = DlrSubTotal & "{TEXT,SUB TOTAL," & Val(txtItmNameChr.TextControl) + P_SpaceInItem & ",C}{VERTICAL_LINE_FULL}"
                DlrCarryOver = DlrCarryOver & "{{WRAP_INSERT_ROW_ON}{TEXT,Balance Carry Forward To Next Page No.:," & Val(txtItmNameChr.TextControl) + P_SpaceInItem - 10 & ",R}" & "{Next_Page_No,10,c}{WRAP_INSERT_ROW_OFF}}{VERTICAL_LINE_FULL}"
                DlrBroughtDown = DlrBroughtDown & "{WRAP_FIXED_ON}{TEXT,Balance Brought Forward From Page No.:," & Val(txtItmNameChr.TextControl) + P_SpaceInItem - 10 & ",C}" & "{Previous_Page_No,10,L}{WRAP_FIXED_OFF}}{VERTICAL_LINE_FULL}"
                DlrBillSundry = DlrBillSundry & "{BS_Type_Add_Less,7,L}{BS_Name," & Val(txtItmNameChr.TextControl) + P_SpaceInItem - 7 & ",C}{VERTICAL_LINE_FULL}"
                DlrGrandTotal = DlrGrandTotal & "{TEXT,GRAND TOTAL," & Val(txtItmNameChr.TextControl) + P_SpaceInItem & ",C}{VERTICAL_LINE_FULL}"
                GrandTotalCreated = True
            Else
                ' When the labels already sit in the print-name column, this column's total-row
                ' cells are plain blanks, padded by any remainder to keep the alignment.
                DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & Val(txtItmNameChr.TextControl) + P_SpaceInItem & "}{VERTICAL_LINE_FULL}"
                DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & Val(txtItmNameChr.TextControl) + P_SpaceInItem & "}{VERTICAL_LINE_FULL}"
                DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & Val(txtItmNameChr.TextControl) + P_SpaceInItem & "}{VERTICAL_LINE_FULL}"
                DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & Val(txtItmNameChr.TextControl) + P_SpaceInItem & "}{VERTICAL_LINE_FULL}"
                DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & Val(txtItmNameChr.TextControl) + P_SpaceInItem & "}{VERTICAL_LINE_FULL}"
            End If
            ' Zeroing here stops the fallback block below from adding a second filler column.
            P_SpaceInItem = 0
        End If

        ' This runs only when neither name column was configured but spare width is left. The
        ' spare then becomes an empty column in the place the name column would hold, so the row
        ' width still grows by the spare amount.
        If P_SpaceInItem > 0 Then
            ' All seven rows get the filler followed by a vertical line.
            tmpString = tmpString & "{BLANK_SPACE," & P_SpaceInItem & ",L}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{BLANK_SPACE," & P_SpaceInItem & ",L}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & P_SpaceInItem & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & P_SpaceInItem & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & P_SpaceInItem & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & P_SpaceInItem & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & P_SpaceInItem & "}{VERTICAL_LINE_FULL}"
            P_SpaceInItem = 0
        End If

        ' From here the fixed-width columns write the width box's raw text into each token, not
        ' the Val result, and get none of the spare width. Val only decides whether the column is
        ' present: "8" gives an 8-wide column, while "0" or blank omits it.
        If Val(txtItmAliasChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtItemAlias.TextControl & "," & txtItmAliasChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Item_Alias," & txtItmAliasChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtItmAliasChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtItmAliasChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtItmAliasChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtItmAliasChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtItmAliasChr.TextControl & "}{VERTICAL_LINE_FULL}"
        End If
        If Val(txtItmHSNChr.TextControl) > 0 Then
            ' The HSN column is centred in both the header and the item row; the total rows only
            ' reserve its width.
            tmpString = tmpString & "{TEXT," & txtItemHSNCode.TextControl & "," & txtItmHSNChr.TextControl & ",C}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Item_HSN," & txtItmHSNChr.TextControl & ",C}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtItmHSNChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtItmHSNChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtItmHSNChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtItmHSNChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtItmHSNChr.TextControl & "}{VERTICAL_LINE_FULL}"
        End If

        If Val(txtSubCommChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtSubCommCode.TextControl & "," & txtSubCommChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Sr_No," & txtSubCommChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtSubCommChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtSubCommChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtSubCommChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtSubCommChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtSubCommChr.TextControl & "}{VERTICAL_LINE_FULL}"
        End If

        ' The tax-rate column is centred like HSN. None of the total rows, bill sundry included,
        ' shows anything under it.
        If Val(txtItmTaxRateChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtItemTaxRate.TextControl & "," & txtItmTaxRateChr.TextControl & ",C}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{GST_Perc," & txtItmTaxRateChr.TextControl & ",C}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtItmTaxRateChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtItmTaxRateChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtItmTaxRateChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtItmTaxRateChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtItmTaxRateChr.TextControl & "}{VERTICAL_LINE_FULL}"
        End If

        If Val(txtItmAddfldchr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtItemAddField.TextControl & "," & txtItmAddfldchr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Item_Add_Field_1," & txtItmAddfldchr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtItmAddfldchr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtItmAddfldchr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtItmAddfldchr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtItmAddfldchr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtItmAddfldchr.TextControl & "}{VERTICAL_LINE_FULL}"
        End If

        If Val(txtItmOpt1Chr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtOptionalFld1.TextControl & "," & txtItmOpt1Chr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Item_Opt_Field1," & txtItmOpt1Chr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtItmOpt1Chr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtItmOpt1Chr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtItmOpt1Chr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtItmOpt1Chr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtItmOpt1Chr.TextControl & "}{VERTICAL_LINE_FULL}"
        End If

        If Val(txtItmOpt2Chr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtOptionalFld2.TextControl & "," & txtItmOpt2Chr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Item_Opt_Field2," & txtItmOpt2Chr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtItmOpt2Chr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtItmOpt2Chr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtItmOpt2Chr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtItmOpt2Chr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtItmOpt2Chr.TextControl & "}{VERTICAL_LINE_FULL}"
        End If

        ' The quantity column is widened by the first spare share; for spare 10 and width 8 that
        ' gives 10. In the bill sundry row this same column carries the at-the-rate value instead
        ' of a quantity.
        If Val(txtItmQtyChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtItemQty.TextControl & "," & Val(txtItmQtyChr.TextControl) + SpacePerSr & ",R}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Quantity_Main_Unit," & Val(txtItmQtyChr.TextControl) + SpacePerSr & ",R}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{Quantity_Sub_Total_Main_Unit," & Val(txtItmQtyChr.TextControl) + SpacePerSr & ",R}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{Quantity_Main_Total," & Val(txtItmQtyChr.TextControl) + SpacePerSr & ",R}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{Quantity_Main_Total," & Val(txtItmQtyChr.TextControl) + SpacePerSr & ",R}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{At_The_Rate," & Val(txtItmQtyChr.TextControl) + SpacePerSr & ",C}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{Quantity_Grand_Total," & Val(txtItmQtyChr.TextControl) + SpacePerSr & ",R}{VERTICAL_LINE_FULL}"
        End If

        ' The unit column shows the main-unit total in the sub total, carry, brought and grand
        ' total rows. In the bill sundry row it holds the sundry percentage, right-aligned.
        If Val(txtItmUnitChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtItemUnit.TextControl & "," & txtItmUnitChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Item_Main_Unit," & txtItmUnitChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{Unit_Total_Main," & txtItmUnitChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{Unit_Total_Main," & txtItmUnitChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{Unit_Total_Main," & txtItmUnitChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BS_Percentage," & txtItmUnitChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{Unit_Total_Main," & txtItmUnitChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
        End If

        ' The alternate-quantity column carries running totals in the sub, carry, brought and
        ' grand rows, but is blank in bill sundry.
        If Val(txtAltQtyChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtItemAltQty.TextControl & "," & txtAltQtyChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Quantity_Alt_Unit," & txtAltQtyChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{Quantity_Sub_Total_Alt_Unit," & txtAltQtyChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{Quantity_Alt_Total," & txtAltQtyChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{Quantity_Alt_Total," & txtAltQtyChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtAltQtyChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{Quantity_Grand_Total_Alt_Unit," & txtAltQtyChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
        End If
        If Val(txtAltUnitChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtItemAltUnit.TextControl & "," & txtAltUnitChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Item_Alt_Unit," & txtAltUnitChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{Unit_Total_Alt_Unit," & txtAltUnitChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{Unit_Total_Alt," & txtAltUnitChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{Unit_Total_Alt," & txtAltUnitChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtAltUnitChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{Unit_Total_Alt," & txtAltUnitChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
        End If

        If Val(txtAltQtyPriceChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtItemAltQtyPrice.TextControl & "," & txtAltQtyPriceChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{List_Price_Alt_Unit," & txtAltQtyPriceChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtAltQtyPriceChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtAltQtyPriceChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtAltQtyPriceChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtAltQtyPriceChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtAltQtyPriceChr.TextControl & "}{VERTICAL_LINE_FULL}"
        End If

        ' The sub-unit quantity column mirrors the alternate-quantity pattern: totals in four
        ' rows, blank in bill sundry.
        If Val(txtItmSubChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtItemSubQty.TextControl & "," & txtItmSubChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Quantity_Sub_Unit," & txtItmSubChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{Quantity_Sub_Total_Sub_Unit," & txtItmSubChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{Quantity_Sub_Total," & txtItmSubChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{Quantity_Sub_Total," & txtItmSubChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtItmSubChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{Quantity_Grand_Total_Sub_Unit," & txtItmSubChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
        End If

        ' The sub-unit column fills its total rows with the Unit_Total_Alt token.
        If Val(txtItmSubUnitChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtItemSubUnit.TextControl & "," & txtItmSubUnitChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Item_Sub_Unit," & txtItmSubUnitChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{Unit_Total_Alt," & txtItmSubUnitChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{Unit_Total_Alt," & txtItmSubUnitChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{Unit_Total_Alt," & txtItmSubUnitChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtItmSubUnitChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{Unit_Total_Alt," & txtItmSubUnitChr.TextControl & ",L}{VERTICAL_LINE_FULL}"
        End If

        ' Conversion-factor, MRP, list-price, discount and markup columns appear only in the item
        ' row; every total row reserves their width with blanks.
        If Val(txtItmConFac1Chr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtItemConFactor1.TextControl & "," & txtItmConFac1Chr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Item_Con_Factor_Main_Alt," & txtItmConFac1Chr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtItmConFac1Chr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtItmConFac1Chr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtItmConFac1Chr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtItmConFac1Chr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtItmConFac1Chr.TextControl & "}{VERTICAL_LINE_FULL}"
        End If

        If Val(txtItmConFac2Chr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtItemConFactor2.TextControl & "," & txtItmConFac2Chr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Item_Con_Factor_Alt_Sub," & txtItmConFac2Chr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtItmConFac2Chr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtItmConFac2Chr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtItmConFac2Chr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtItmConFac2Chr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtItmConFac2Chr.TextControl & "}{VERTICAL_LINE_FULL}"
        End If

        If Val(txtItmMRPChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtItmMrp.TextControl & "," & txtItmMRPChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Item_MRP_Price_Main_Unit," & txtItmMRPChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtItmMRPChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtItmMRPChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtItmMRPChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtItmMRPChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtItmMRPChr.TextControl & "}{VERTICAL_LINE_FULL}"
        End If

        If Val(txtItmListPricechr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtListPrice.TextControl & "," & txtItmListPricechr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{List_Price_Main_Unit," & txtItmListPricechr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtItmListPricechr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtItmListPricechr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtItmListPricechr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtItmListPricechr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtItmListPricechr.TextControl & "}{VERTICAL_LINE_FULL}"
        End If

        If Val(txtItmDisPerChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtDiscPer.TextControl & "," & txtItmDisPerChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Sr_No," & txtItmDisPerChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtItmDisPerChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtItmDisPerChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtItmDisPerChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtItmDisPerChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtItmDisPerChr.TextControl & "}{VERTICAL_LINE_FULL}"
        End If

        If Val(txtItmDisAmtChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtDisAmt.TextControl & "," & txtItmDisAmtChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Sr_No," & txtItmDisAmtChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtItmDisAmtChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtItmDisAmtChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtItmDisAmtChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtItmDisAmtChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtItmDisAmtChr.TextControl & "}{VERTICAL_LINE_FULL}"
        End If

        If Val(txtTotalDisAmtChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtTotalDisaamt.TextControl & "," & txtTotalDisAmtChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Multiple_Discount_Amount_Item_Total," & txtTotalDisAmtChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtTotalDisAmtChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtTotalDisAmtChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtTotalDisAmtChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtTotalDisAmtChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtTotalDisAmtChr.TextControl & "}{VERTICAL_LINE_FULL}"
        End If

        If Val(txtMarkupChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtMarkupPer.TextControl & "," & txtMarkupChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Sr_No," & txtMarkupChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtMarkupChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtMarkupChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtMarkupChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtMarkupChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtMarkupChr.TextControl & "}{VERTICAL_LINE_FULL}"
        End If

        If Val(txtMarkupAmtChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtMarkupAmt.TextControl & "," & txtMarkupAmtChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Sr_No," & txtMarkupAmtChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtMarkupAmtChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtMarkupAmtChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtMarkupAmtChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtMarkupAmtChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtMarkupAmtChr.TextControl & "}{VERTICAL_LINE_FULL}"
        End If

        If Val(txtTotalMarkupChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtTotalMarkupAmt.TextControl & "," & txtTotalMarkupChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Multiple_Markup_Amount_Item_Total," & txtTotalMarkupChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtTotalMarkupChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtTotalMarkupChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtTotalMarkupChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtTotalMarkupChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtTotalMarkupChr.TextControl & "}{VERTICAL_LINE_FULL}"
        End If

        ' The net price column is widened by the second spare share, and the same widened width is
        ' used for the blanks in all total rows.
        If Val(txtNetPriceChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtNetPrice.TextControl & "," & Val(txtNetPriceChr.TextControl) + SpacePerPrtNm & ",R}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Nett_Price_Main_Unit," & Val(txtNetPriceChr.TextControl) + SpacePerPrtNm & ",R}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & Val(txtNetPriceChr.TextControl) + SpacePerPrtNm & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & Val(txtNetPriceChr.TextControl) + SpacePerPrtNm & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & Val(txtNetPriceChr.TextControl) + SpacePerPrtNm & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & Val(txtNetPriceChr.TextControl) + SpacePerPrtNm & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & Val(txtNetPriceChr.TextControl) + SpacePerPrtNm & "}{VERTICAL_LINE_FULL}"
        End If

        ' The wastage-quantity width box drives the pre-tax amount token in the item row, and does
        ' so whatever the tax id is.
        If Val(txtWastageQtyChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtWastageQty.TextControl & "," & txtWastageQtyChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Amount_Before_GST_Tax," & txtWastageQtyChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtWastageQtyChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtWastageQtyChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtWastageQtyChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtWastageQtyChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtWastageQtyChr.TextControl & "}{VERTICAL_LINE_FULL}"
        End If

        ' With tax id 1 there are four tax columns: CGST rate and amount, then SGST/UTGST rate and
        ' amount. Their widths come from the process-name, process-alias, work-area and type
        ' boxes, and rates are centred while amounts are right-aligned.
        If P_TaxID = 1 Then
            If Val(txtProcessNameChr.TextControl) > 0 Then
                tmpString = tmpString & "{TEXT," & txtProcessName.TextControl & "," & txtProcessNameChr.TextControl & ",C}{VERTICAL_LINE_FULL}"
                DlrItemString = DlrItemString & "{CGST_Perc," & txtProcessNameChr.TextControl & ",C}{VERTICAL_LINE_FULL}"
                DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtProcessNameChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtProcessNameChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtProcessNameChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtProcessNameChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtProcessNameChr.TextControl & "}{VERTICAL_LINE_FULL}"
            End If

            If Val(txtProcessAliasChr.TextControl) > 0 Then
                tmpString = tmpString & "{TEXT," & txtProcessAlias.TextControl & "," & txtProcessAliasChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
                DlrItemString = DlrItemString & "{CGST_Amount," & txtProcessAliasChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
                DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtProcessAliasChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtProcessAliasChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtProcessAliasChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtProcessAliasChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtProcessAliasChr.TextControl & "}{VERTICAL_LINE_FULL}"
            End If
            If Val(txtWorkAreaChr.TextControl) > 0 Then
                tmpString = tmpString & "{TEXT," & txtWorkArea.TextControl & "," & txtWorkAreaChr.TextControl & ",C}{VERTICAL_LINE_FULL}"
                DlrItemString = DlrItemString & "{SGST_UTGST_Perc," & txtWorkAreaChr.TextControl & ",C}{VERTICAL_LINE_FULL}"
                DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtWorkAreaChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtWorkAreaChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtWorkAreaChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtWorkAreaChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtWorkAreaChr.TextControl & "}{VERTICAL_LINE_FULL}"
            End If
            If Val(txtTypeChr.TextControl) > 0 Then
                tmpString = tmpString & "{TEXT," & txtType.TextControl & "," & txtTypeChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
                DlrItemString = DlrItemString & "{SGST_UTGST_Amount," & txtTypeChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
                DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtTypeChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtTypeChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtTypeChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtTypeChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtTypeChr.TextControl & "}{VERTICAL_LINE_FULL}"
            End If
        End If


        ' These two boxes each add a column carrying the Amount token in the item row, independent
        ' of the tax id.
        If Val(txtWastageUnitChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtWastageUnit.TextControl & "," & txtWastageUnitChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Amount," & txtWastageUnitChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtWastageUnitChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtWastageUnitChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtWastageUnitChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtWastageUnitChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtWastageUnitChr.TextControl & "}{VERTICAL_LINE_FULL}"
        End If

        If Val(txtProcessMCChr.TextControl) > 0 Then
            tmpString = tmpString & "{TEXT," & txtProcessMC.TextControl & "," & txtProcessMCChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Amount," & txtProcessMCChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtProcessMCChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtProcessMCChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtProcessMCChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtProcessMCChr.TextControl & "}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtProcessMCChr.TextControl & "}{VERTICAL_LINE_FULL}"
        End If


        ' With tax id 2 there are two columns, IGST rate and IGST amount, sized by the MC and Bin
        ' boxes. Tax ids other than 1 and 2 add no tax columns.
        If P_TaxID = 2 Then
            If Val(txtMCChr.TextControl) > 0 Then
                tmpString = tmpString & "{TEXT," & txtMC.TextControl & "," & txtMCChr.TextControl & ",C}{VERTICAL_LINE_FULL}"
                DlrItemString = DlrItemString & "{IGST_Perc," & txtMCChr.TextControl & ",C}{VERTICAL_LINE_FULL}"
                DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtMCChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtMCChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtMCChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtMCChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtMCChr.TextControl & "}{VERTICAL_LINE_FULL}"
            End If


            If Val(txtBinChr.TextControl) > 0 Then
                tmpString = tmpString & "{TEXT," & txtBin.TextControl & "," & txtBinChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
                DlrItemString = DlrItemString & "{IGST_Amount," & txtBinChr.TextControl & ",R}{VERTICAL_LINE_FULL}"
                DlrSubTotal = DlrSubTotal & "{BLANK_SPACE," & txtBinChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrCarryOver = DlrCarryOver & "{BLANK_SPACE," & txtBinChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrBroughtDown = DlrBroughtDown & "{BLANK_SPACE," & txtBinChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrBillSundry = DlrBillSundry & "{BLANK_SPACE," & txtBinChr.TextControl & "}{VERTICAL_LINE_FULL}"
                DlrGrandTotal = DlrGrandTotal & "{BLANK_SPACE," & txtBinChr.TextControl & "}{VERTICAL_LINE_FULL}"
            End If
        End If

        ' The test adds the third spare share, so the amount column appears even when its own
        ' width is 0. Width 0 with spare 10 gives SpacePerAmt 2, which makes a 2-wide column.
        ' Unlike the blank-filled columns, it carries totals in the sub, carry, brought and grand
        ' rows and the sundry amount in bill sundry.
        If Val(txtAmtChr.TextControl) + SpacePerAmt > 0 Then
            tmpString = tmpString & "{TEXT," & txtAmount.TextControl & "," & Val(txtAmtChr.TextControl) + SpacePerAmt & ",R}{VERTICAL_LINE_FULL}"
            DlrItemString = DlrItemString & "{Amount," & Val(txtAmtChr.TextControl) + SpacePerAmt & ",R}{VERTICAL_LINE_FULL}"
            DlrSubTotal = DlrSubTotal & "{Amount_Sub_Total," & Val(txtAmtChr.TextControl) + SpacePerAmt & ",R}{VERTICAL_LINE_FULL}"
            DlrCarryOver = DlrCarryOver & "{Amount_Total," & Val(txtAmtChr.TextControl) + SpacePerAmt & ",R}{VERTICAL_LINE_FULL}"
            DlrBroughtDown = DlrBroughtDown & "{Amount_Total," & Val(txtAmtChr.TextControl) + SpacePerAmt & ",R}{VERTICAL_LINE_FULL}"
            DlrBillSundry = DlrBillSundry & "{BS_Amount," & Val(txtAmtChr.TextControl) + SpacePerAmt & ",R}{VERTICAL_LINE_FULL}"
            DlrGrandTotal = DlrGrandTotal & "{Amount_Grand_Total," & Val(txtAmtChr.TextControl) + SpacePerAmt & ",R}{VERTICAL_LINE_FULL}"
        End If

        ' Every column block appends the 20-character separator to all seven strings together. So
        ' when the item row ends with it, the others do too, and cutting 20 characters from each
        ' removes only the last separator. With no column enabled, the item row ends with the wrap
        ' tag and nothing is cut.
        If Microsoft.VisualBasic.Right(DlrItemString, 20) = "{VERTICAL_LINE_FULL}" Then
            DlrItemString = Microsoft.VisualBasic.Left(DlrItemString, Len(DlrItemString) - 20)
            tmpString = Microsoft.VisualBasic.Left(tmpString, Len(tmpString) - 20)
            DlrSubTotal = Microsoft.VisualBasic.Left(DlrSubTotal, Len(DlrSubTotal) - 20)
            DlrCarryOver = Microsoft.VisualBasic.Left(DlrCarryOver, Len(DlrCarryOver) - 20)
            DlrBroughtDown = Microsoft.VisualBasic.Left(DlrBroughtDown, Len(DlrBroughtDown) - 20)
            DlrBillSundry = Microsoft.VisualBasic.Left(DlrBillSundry, Len(DlrBillSundry) - 20)
            DlrGrandTotal = Microsoft.VisualBasic.Left(DlrGrandTotal, Len(DlrGrandTotal) - 20)
        End If

        If txtItmAddFld.TextControl = "Y" Then
            ' The continuation field goes on its own line at a fixed width of 25, after the
            ' separators are trimmed but still inside the item row's wrap region.
            DlrItemString = DlrItemString & vbCrLf & "{Item_Add_Field_Continue,25,L}"
        End If
        ' The header closes with a full rule, then ends bold and wrap, matching the opening tags.
        tmpString = tmpString & "{HORIZ_LINE_FULL}" & "{BOLD_OFF}" & "{WRAP_INSERT_ROW_OFF}"
        DlrItemString = DlrItemString & "{WRAP_INSERT_ROW_OFF}"

        ' The sub total and brought forward rows close with a rule and end bold, but leave the
        ' font tag open.
        DlrSubTotal = DlrSubTotal & "{HORIZ_LINE_FULL}" & "{BOLD_OFF}"
        ' The carry forward row ends bold and the font but draws no closing rule.
        DlrCarryOver = DlrCarryOver & "{BOLD_OFF}" & "{FONT_OFF}"
        DlrBroughtDown = DlrBroughtDown & "{HORIZ_LINE_FULL}" & "{BOLD_OFF}"
        DlrBillSundry = DlrBillSundry & "{BOLD_OFF}"
        ' The grand total row is framed by two rules around the bold-off tag and then closes the
        ' font, before the extra lines below are added.
        DlrGrandTotal = DlrGrandTotal & "{HORIZ_LINE_FULL}" & "{BOLD_OFF}" & "{HORIZ_LINE_FULL}" & "{FONT_OFF}"
        ' The amount-in-words line uses a fixed Tahoma 10 font. The "RS." label width is the raw
        ' text of the serial-number box, and the words fill 96 minus its Val, so 5 gives 5 + 91 =
        ' 96.
        DlrGrandTotal = DlrGrandTotal & vbCrLf & "{FONT_ON,Tahoma,10}" & "{TEXT,RS.," & txtSrno.TextBox1.Text & ",L}{Amount_In_Words," & 96 - Val(txtSrno.TextBox1.Text) & ",L}{FONT_OFF}"

        ' The HSN tax summary is added on its own line at the same 96 width and font, so it
        ' follows the words line in the grand total output.
        DlrGrandTotal = DlrGrandTotal & vbCrLf & "{FONT_ON,Tahoma,10}" & "{Tax_Summary_Total_With_HSN,96,L}{FONT_OFF}"



        ' Bill sundry separators are swapped for the spacing form only after the trailing
        ' separator is trimmed and the closing tags are added. Because the trim counts on the
        ' full-line tag's 20 characters, this swap cannot move earlier.
        DlrBillSundry = Replace(DlrBillSundry, "{VERTICAL_LINE_FULL}", "{VERTICAL_LINE_SPACE}")
        ' In preview mode the rows end without the marker or a final line break. Otherwise every
        ' row gets SPLIT_TAX_ARRAY and a line break as its last content.
        If P_PreView = False Then
            tmpString = tmpString & "{SPLIT_TAX_ARRAY}" & vbCrLf
            DlrItemString = DlrItemString & "{SPLIT_TAX_ARRAY}" & vbCrLf
            DlrSubTotal = DlrSubTotal & "{SPLIT_TAX_ARRAY}" & vbCrLf
            DlrCarryOver = DlrCarryOver & "{SPLIT_TAX_ARRAY}" & vbCrLf
            DlrBroughtDown = DlrBroughtDown & "{SPLIT_TAX_ARRAY}" & vbCrLf
            DlrBillSundry = DlrBillSundry & "{SPLIT_TAX_ARRAY}" & vbCrLf
            DlrGrandTotal = DlrGrandTotal & "{SPLIT_TAX_ARRAY}" & vbCrLf
        End If
    End Sub

End Class
