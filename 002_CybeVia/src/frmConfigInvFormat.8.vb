' Fills the print-format editor's template boxes with default layouts, one button handler per
' printed section: header, item row, subtotal, bill sundry, grand total, carried forward, brought
' forward and footer. Each section handler builds a string of brace tokens, where a field or TEXT
' token carries a width and an L, C or R alignment, and overwrites its box with that string. The
' form field tmpVchType picks the layout in most sections. The value 30 gives one 93-wide row with
' wastage, working area, worker and machine columns; any other value gives three tax variants,
' each ended by {SPLIT_TAX_ARRAY}, always in the order no tax, CGST with SGST, IGST. The last two
' handlers show or hide the printer-setup button and pass InvPrinterConfiguration to and from its
' dialog.
Partial Public Class frmConfigInvFormat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The header: the company, the voucher's number and date and the party, 96 wide like the
    ''' amount in words, then one caption row over the item row of BtnItems. The print engine does
    ''' not split the header by tax variant, so the captions take the first variant's widths,
    ''' 4+49+9+21+8+22+23 = 136, or the type-30 row's, 4+27+8+8+7+13+13+13 = 93.
    ''' </summary>
    Private Sub BtnDefHdr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDefHdr.Click
        ' The first seven header rows are the same for every voucher type; they are built before
        ' any branch so the taxed branch can copy them in front of each variant.
        Dim tempText As String = ""
        ' Company name row: 12-point bold, centred in the full 96 width; font and bold are
        ' switched off again within the same row, so later rows set their own.
        tempText = "{FONT_ON,Tahoma,12}" & _
                    "{BOLD_ON}" & _
                    "{Company_Name,96,C}" & _
                    "{BOLD_OFF}" & _
                    "{FONT_OFF}" & vbCrLf
        ' Address row, 9-point, centred in the same 96 width as the name above, so both lines
        ' share one centre.
        tempText = tempText & _
                    "{FONT_ON,Tahoma,9}" & _
                    "{Company_Add_Line,96,C}" & vbCrLf
        ' 48 right-aligned + 1 blank + 47 left-aligned = 96, so the caption ends at the middle of
        ' the line and the company's number starts just after it; the row's full rule closes the
        ' company block.
        tempText = tempText & _
                    "{FONT_ON,Tahoma,9}" & _
                    "{TEXT,GSTIN :,48,R}" & _
                    "{BLANK_SPACE,1}" & _
                    "{Company_GST_Number,47,L}" & _
                    "{HORIZ_LINE_FULL}" & vbCrLf
        ' Two 48-wide halves, each a 10-wide caption and a 38-wide bold value: 10+38+10+38 = 96,
        ' the same total as the company rows.
        tempText = tempText & _
                    "{FONT_ON,Tahoma,9}" & _
                    "{TEXT,No. :,10,L}" & _
                    "{BOLD_ON}" & _
                    "{Voucher_Number,38,L}" & _
                    "{BOLD_OFF}" & _
                    "{TEXT,Date :,10,L}" & _
                    "{BOLD_ON}" & _
                    "{Voucher_Date,38,L}" & _
                    "{BOLD_OFF}" & vbCrLf
        ' Party rows use a 10-wide caption and an 86-wide value, 10+86 = 96, so their values start
        ' where the voucher number does.
        tempText = tempText & _
                    "{FONT_ON,Tahoma,9}" & _
                    "{TEXT,Party :,10,L}" & _
                    "{BOLD_ON}" & _
                    "{Party_Name,86,L}" & _
                    "{BOLD_OFF}" & vbCrLf
        ' Address value is not bolded, unlike the party name above it; the caption width stays 10
        ' so the column still lines up.
        tempText = tempText & _
                    "{FONT_ON,Tahoma,9}" & _
                    "{TEXT,Address :,10,L}" & _
                    "{Party_Add_Line,86,L}" & vbCrLf
        ' Last of the seven common rows; its rule closes the party block, so the caption row that
        ' follows starts under a line.
        tempText = tempText & _
                    "{FONT_ON,Tahoma,9}" & _
                    "{TEXT,GSTIN :,10,L}" & _
                    "{Party_GSTNo,86,L}" & _
                    "{HORIZ_LINE_FULL}" & vbCrLf
        ' Type 30 gets one caption row and no {SPLIT_TAX_ARRAY}, so the whole header is a single
        ' variant; its widths 4+27+8+8+7+13+13+13 = 93 match BtnItems' type-30 row column for
        ' column.
        If tmpVchType = 30 Then
            ' 10-point captions, the same size as the type-30 item rows; the taxed variants below
            ' use 7-point.
            tempText = tempText & _
                        "{FONT_ON,Tahoma,10}" & _
                        "{BOLD_ON}" & _
                        "{TEXT,S.N.,4,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Description of Item,27,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Qty.,8,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Unit,8,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Wastage,7,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Working Area,13,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Worker,13,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Machine,13,L}" & _
                        "{HORIZ_LINE_FULL}" & _
                        "{BOLD_OFF}" & _
                        "{FONT_OFF}" & vbCrLf
        Else
            ' A taxed sale prints one of BtnItems' three item rows (no tax, CGST with SGST/UTGST, IGST),
            ' whose columns differ: the header is given once for each, ended by {SPLIT_TAX_ARRAY}, its
            ' captions over that row's columns, and the print keeps the sale's one.
            Dim Common As String = tempText
            ' First variant, no tax: every caption takes the width and alignment of the item field
            ' printed under it, for example Qty. is 21 and right-aligned like Item_Qty_Main_Unit,
            ' and HSN is 9 and centred like Item_HSN_Code.
            tempText = tempText & _
                        "{FONT_ON,Tahoma,7}" & _
                        "{BOLD_ON}" & _
                        "{TEXT,S.N.,4,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Description of Item,49,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,HSN,9,C}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Qty.,21,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Unit,8,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Price,22,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Amount,23,R}" & _
                        "{HORIZ_LINE_FULL}" & _
                        "{BOLD_OFF}" & _
                        "{FONT_OFF}" & _
                        "{SPLIT_TAX_ARRAY}" & vbCrLf
            ' Second variant, CGST with SGST: Common puts the seven company and party rows back in
            ' front, so this variant is a complete header on its own. Its captions sit over
            ' 4+40+9+12+8+13+8+10+8+10+14 = 136 columns, with description, quantity, price and
            ' amount narrowed to make room for the four tax columns.
            tempText = tempText & Common & _
                        "{FONT_ON,Tahoma,7}" & _
                        "{BOLD_ON}" & _
                        "{TEXT,S.N.,4,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Description of Item,40,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,HSN,9,C}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Qty.,12,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Unit,8,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Price,13,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,CGST %,8,C}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,CGST Amt,10,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,SGST %,8,C}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,SGST Amt,10,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Amount,14,R}" & _
                        "{HORIZ_LINE_FULL}" & _
                        "{BOLD_OFF}" & _
                        "{FONT_OFF}" & _
                        "{SPLIT_TAX_ARRAY}" & vbCrLf
            ' Third variant, IGST: again the full common block, then 4+46+9+16+8+17+8+10+18 = 136.
            ' With two tax columns instead of four, description, quantity, price and amount each
            ' take back part of the width.
            tempText = tempText & Common & _
                        "{FONT_ON,Tahoma,7}" & _
                        "{BOLD_ON}" & _
                        "{TEXT,S.N.,4,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Description of Item,46,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,HSN,9,C}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Qty.,16,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Unit,8,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Price,17,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,IGST %,8,C}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,IGST Amt,10,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{TEXT,Amount,18,R}" & _
                        "{HORIZ_LINE_FULL}" & _
                        "{BOLD_OFF}" & _
                        "{FONT_OFF}" & _
                        "{SPLIT_TAX_ARRAY}" & vbCrLf
        End If
        ' Replaces whatever the header box held; any earlier edits to it are lost.
        txtHeaderSetting.Text = tempText
        ' A new format prints no header lines until Page Setting gives it some; the default's
        ' lines (one variant's, as they print) are made to print.
        Dim Printed As Integer = Split(Split(tempText, "{SPLIT_TAX_ARRAY}")(0), vbCrLf).Length
        ' Val of a blank or non-numeric box is 0, so such a box is always set. The count only ever
        ' raises the setting and leaves a larger value alone; the Integer reaches Text through
        ' VB's implicit conversion.
        If Val(txtLineHeader.TextBox1.Text) < Printed Then txtLineHeader.TextBox1.Text = Printed
    End Sub

    ''' <summary>
    ''' The item row prints once per voucher item, and its column widths are the ones every other
    ''' section's rows are built to follow.
    ''' </summary>
    Private Sub BtnItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnItems.Click
        Dim tempText As String = ""
        ' Type 30: one row with no tax variants and no marker, 93 wide, matching the header's
        ' type-30 captions; quantity and wastage are right-aligned, text fields left-aligned.
        If tmpVchType = 30 Then
            ' The whole row, fields and vertical lines alike, sits between WRAP_INSERT_ROW_ON and
            ' WRAP_INSERT_ROW_OFF, the same pair that each taxed variant uses.
            tempText = "{FONT_ON,Tahoma,10}" & _
                        "{WRAP_INSERT_ROW_ON}" & _
                        "{Item_SrNo,4,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Item_Print_Name,27,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Item_Qty_Main_Unit,8,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Item_Main_Unit,8,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Voucher_Item_Wastage,7,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Voucher_Item_WorkingArea,13,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Voucher_Item_Worker,13,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Voucher_Item_Machine,13,L}" & _
                        "{WRAP_INSERT_ROW_OFF}" & vbCrLf
        Else
            ' Taxed layouts hold three variants in a fixed order, each ended by {SPLIT_TAX_ARRAY}:
            ' no tax columns, then CGST with SGST/UTGST, then IGST. This first one sums
            ' 4+49+9+21+8+22+23 = 136. Every section below repeats the three variants in the same
            ' order with the same column widths. A width changed here must also be changed in the
            ' header's captions and the subtotal, charge, grand total, carried and brought forward
            ' templates, or their columns stop lining up.
            tempText = "{FONT_ON,Tahoma,7}" & _
                        "{WRAP_INSERT_ROW_ON}" & _
                        "{Item_SrNo,4,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Item_Print_Name,49,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Item_HSN_Code,9,C}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Item_Qty_Main_Unit,21,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Item_Main_Unit,8,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Nett_Price_Main_Unit,22,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Item_Amount,23,R}" & _
                        "{WRAP_INSERT_ROW_OFF}" & _
                        "{SPLIT_TAX_ARRAY}" & vbCrLf
            ' CGST with SGST variant: the rate column takes SGST_UTGST_Perc while the amount
            ' beside it takes Item_SGST_Amount; the 8 and 10 widths match the header's SGST % and
            ' SGST Amt captions.
            tempText = tempText & _
                        "{FONT_ON,Tahoma,7}" & _
                        "{WRAP_INSERT_ROW_ON}" & _
                        "{Item_SrNo,4,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Item_Print_Name,40,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Item_HSN_Code,9,C}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Item_Qty_Main_Unit,12,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Item_Main_Unit,8,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Nett_Price_Main_Unit,13,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{CGST_Perc,8,C}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Item_CGST_Amount,10,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{SGST_UTGST_Perc,8,C}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Item_SGST_Amount,10,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Item_Amount,14,R}" & _
                        "{WRAP_INSERT_ROW_OFF}" & _
                        "{SPLIT_TAX_ARRAY}" & vbCrLf
            ' IGST variant, the third and last; its trailing {SPLIT_TAX_ARRAY} ends the list, so
            ' the taxed text holds exactly three markers, one per variant.
            tempText = tempText & _
                        "{FONT_ON,Tahoma,7}" & _
                        "{WRAP_INSERT_ROW_ON}" & _
                        "{Item_SrNo,4,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Item_Print_Name,46,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Item_HSN_Code,9,C}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Item_Qty_Main_Unit,16,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Item_Main_Unit,8,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Nett_Price_Main_Unit,17,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{IGST_Perc,8,C}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Item_IGST_Amount,10,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Item_Amount,18,R}" & _
                        "{WRAP_INSERT_ROW_OFF}" & _
                        "{SPLIT_TAX_ARRAY}" & vbCrLf
        End If
        ' Replaces the item box's text outright.
        txtItemDetails.Text = tempText
    End Sub

    ''' <summary>
    ''' Subtotal rows sum the item rows into the quantity and amount columns, leaving the other
    ''' columns blank.
    ''' </summary>
    Private Sub BtnSubTotal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSubTotal.Click
        Dim tempText As String = ""
        If tmpVchType = 30 Then
            ' Type 30 has no subtotal: the box is cleared to an empty string rather than keeping
            ' its old text.
            tempText = ""
        Else
            ' Each taxed variant here is two rows, a full rule and then the totals, and the marker
            ' follows the second row, so the rule belongs to its variant and prints with it.
            tempText = "{HORIZ_LINE_FULL}" & vbCrLf
            ' Blanks of 4, 9 and 22 keep S.N., HSN and Price empty, so
            ' Quantity_Grand_Total_Main_Unit falls under Qty. (21) and Item_Grand_Total under
            ' Amount (23); 4+49+9+21+8+22+23 = 136.
            tempText = tempText & _
                    "{FONT_ON,Tahoma,7}" & _
                    "{BOLD_ON}" & _
                    "{BLANK_SPACE,4}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{TEXT,SUB TOTAL,49,C}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BLANK_SPACE,9}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{Quantity_Grand_Total_Main_Unit,21,R}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{Unit_Total_Main,8,L}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BLANK_SPACE,22}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{Item_Grand_Total,23,R}" & _
                    "{HORIZ_LINE_FULL}" & _
                    "{BOLD_OFF}" & _
                    "{SPLIT_TAX_ARRAY}" & vbCrLf
            tempText = tempText & "{HORIZ_LINE_FULL}" & vbCrLf
            ' CGST with SGST totals: the four tax columns (8, 10, 8, 10) are left blank, so this
            ' row shows no tax totals, only quantity, unit and Item_Grand_Total under the 14-wide
            ' Amount.
            tempText = tempText & _
                    "{FONT_ON,Tahoma,7}" & _
                    "{BOLD_ON}" & _
                    "{BLANK_SPACE,4}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{TEXT,SUB TOTAL,40,C}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BLANK_SPACE,9}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{Quantity_Grand_Total_Main_Unit,12,R}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{Unit_Total_Main,8,L}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BLANK_SPACE,13}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BLANK_SPACE,8}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BLANK_SPACE,10}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BLANK_SPACE,8}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BLANK_SPACE,10}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{Item_Grand_Total,14,R}" & _
                    "{HORIZ_LINE_FULL}" & _
                    "{BOLD_OFF}" & _
                    "{SPLIT_TAX_ARRAY}" & vbCrLf
            tempText = tempText & "{HORIZ_LINE_FULL}" & vbCrLf
            ' IGST totals follow the same pattern, with blanks for price (17) and the two IGST
            ' columns (8, 10), and Item_Grand_Total under the 18-wide Amount.
            tempText = tempText & _
                    "{FONT_ON,Tahoma,7}" & _
                    "{BOLD_ON}" & _
                    "{BLANK_SPACE,4}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{TEXT,SUB TOTAL,46,C}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BLANK_SPACE,9}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{Quantity_Grand_Total_Main_Unit,16,R}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{Unit_Total_Main,8,L}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BLANK_SPACE,17}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BLANK_SPACE,8}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BLANK_SPACE,10}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{Item_Grand_Total,18,R}" & _
                    "{HORIZ_LINE_FULL}" & _
                    "{BOLD_OFF}" & _
                    "{SPLIT_TAX_ARRAY}" & vbCrLf
        End If
        ' Replaces the subtotal box's text; for type 30 this empties it.
        txtSubTotal.Text = tempText
    End Sub

    Private Sub BtnBS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBS.Click
        Dim tempText As String = ""
        ' Bill sundry has no type-30 branch, so every voucher type gets these three variants. The
        ' add/less sign (7) and sundry name (42) share the 49-wide description column with no line
        ' between them, 7+42 = 49. At_The_Rate sits under Qty. (21), BS_Percentage under Unit (8),
        ' BS_Basis under Price (22) and BS_Amount under Amount (23).
        tempText = "{FONT_ON,Tahoma,7}" & _
                    "{BOLD_ON}" & _
                    "{BLANK_SPACE,4}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BS_Type_Add_Less,7,L}" & _
                    "{BS_Name,42,C}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BLANK_SPACE,9}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{At_The_Rate,21,C}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BS_Percentage,8,R}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BS_Basis,22,R}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BS_Amount,23,R}" & _
                    "{BOLD_OFF}" & _
                    "{SPLIT_TAX_ARRAY}" & vbCrLf
        ' CGST with SGST: 7+33 = 40 fills the description column; the four tax columns are blanks,
        ' so a sundry line shows no split tax, and BS_Amount lands under the 14-wide Amount.
        tempText = tempText & _
                    "{FONT_ON,Tahoma,7}" & _
                    "{BOLD_ON}" & _
                    "{BLANK_SPACE,4}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BS_Type_Add_Less,7,L}" & _
                    "{BS_Name,33,C}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BLANK_SPACE,9}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{At_The_Rate,12,C}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BS_Percentage,8,R}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BS_Basis,13,R}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BLANK_SPACE,8}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BLANK_SPACE,10}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BLANK_SPACE,8}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BLANK_SPACE,10}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BS_Amount,14,R}" & _
                    "{BOLD_OFF}" & _
                    "{SPLIT_TAX_ARRAY}" & vbCrLf
        ' IGST: 7+39 = 46, the two IGST columns (8, 10) are blanks and BS_Amount falls under the
        ' 18-wide Amount; unlike the subtotal, these rows draw no horizontal rules.
        tempText = tempText & _
                    "{FONT_ON,Tahoma,7}" & _
                    "{BOLD_ON}" & _
                    "{BLANK_SPACE,4}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BS_Type_Add_Less,7,L}" & _
                    "{BS_Name,39,C}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BLANK_SPACE,9}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{At_The_Rate,16,C}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BS_Percentage,8,R}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BS_Basis,17,R}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BLANK_SPACE,8}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BLANK_SPACE,10}" & _
                    "{VERTICAL_LINE_FULL}" & _
                    "{BS_Amount,18,R}" & _
                    "{BOLD_OFF}" & _
                    "{SPLIT_TAX_ARRAY}" & vbCrLf
        ' Replaces the bill-sundry box's text.
        txtBillSundry.Text = tempText
    End Sub

    ''' <summary>
    ''' The grand-total template is the one place the amount in words appears. The taxed branch
    ''' builds one words row per variant, so the variant printed carries it.
    ''' </summary>
    Private Sub BtnGrandTotal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGrandTotal.Click
        Dim tempText As String = ""
        ' Type 30 total row: quantity under Qty. (8) and unit under Unit (8), while wastage,
        ' working area, worker and machine (7, 13, 13, 13) stay blank, 4+27+8+8+7+13+13+13 = 93;
        ' no words row is added in this branch.
        If tmpVchType = 30 Then
            ' {PREV_ROW} with a rule opens the block; the same prefix opens each taxed variant
            ' below.
            tempText = "{PREV_ROW}{HORIZ_LINE_FULL}" & vbCrLf
            tempText = tempText & _
                            "{FONT_ON,Tahoma,10}" & _
                            "{BLANK_SPACE,4}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{TEXT,GRAND TOTAL,27,C}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Quantity_Grand_Total_Main_Unit,8,R}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Unit_Total_Main,8,L}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,7}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,13}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,13}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,13}" & _
                            "{HORIZ_LINE_FULL}" & _
                            "{BOLD_OFF}" & _
                            "{HORIZ_LINE_FULL}" & _
                            "{FONT_OFF}" & _
                            "{SPLIT_TAX_ARRAY}" & vbCrLf
        Else
            ' Each taxed variant is three rows: the PREV_ROW rule, the totals row and the words
            ' row. Only the words row carries the marker, so all three rows print together as one
            ' variant.
            tempText = "{PREV_ROW}{HORIZ_LINE_FULL}" & vbCrLf
            ' The amount column takes Amount_Grand_Total, a different field from the
            ' Item_Grand_Total used by the subtotal, carried and brought-forward rows; the total
            ' row is framed by rules above and below.
            tempText = tempText & _
                            "{FONT_ON,Tahoma,7}" & _
                            "{BOLD_ON}" & _
                            "{BLANK_SPACE,4}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{TEXT,GRAND TOTAL,49,C}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,9}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Quantity_Grand_Total_Main_Unit,21,R}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Unit_Total_Main,8,L}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,22}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Amount_Grand_Total,23,R}" & _
                            "{HORIZ_LINE_FULL}" & _
                            "{BOLD_OFF}" & _
                            "{HORIZ_LINE_FULL}" & _
                            "{FONT_OFF}" & vbCrLf
            ' Words row: RS. in 4 columns, then the words in 92, 4+92 = 96, the width of the
            ' header's company rows rather than the table's 136, in 10-point against the table's
            ' 7.
            tempText = tempText & _
                            "{FONT_ON,Tahoma,10}" & _
                            "{TEXT,RS.,4,L}" & _
                            "{Amount_In_Words,92,L}" & _
                            "{FONT_OFF}" & _
                            "{SPLIT_TAX_ARRAY}" & vbCrLf
            ' Second variant begins with its own PREV_ROW rule, since the marker above ended the
            ' first variant.
            tempText = tempText & "{PREV_ROW}{HORIZ_LINE_FULL}" & vbCrLf
            ' CGST with SGST total: the four tax columns are blanks, and Amount_Grand_Total falls
            ' under the 14-wide Amount column.
            tempText = tempText & _
                            "{FONT_ON,Tahoma,7}" & _
                            "{BOLD_ON}" & _
                            "{BLANK_SPACE,4}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{TEXT,GRAND TOTAL,40,C}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,9}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Quantity_Grand_Total_Main_Unit,12,R}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Unit_Total_Main,8,L}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,13}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,8}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,10}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,8}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,10}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Amount_Grand_Total,14,R}" & _
                            "{HORIZ_LINE_FULL}" & _
                            "{BOLD_OFF}" & _
                            "{HORIZ_LINE_FULL}" & _
                            "{FONT_OFF}" & vbCrLf
            ' Same words row as the first variant, repeated so that whichever variant prints also
            ' carries the amount in words.
            tempText = tempText & _
                            "{FONT_ON,Tahoma,10}" & _
                            "{TEXT,RS.,4,L}" & _
                            "{Amount_In_Words,92,L}" & _
                            "{FONT_OFF}" & _
                            "{SPLIT_TAX_ARRAY}" & vbCrLf
            ' Third variant's opening rule.
            tempText = tempText & "{PREV_ROW}{HORIZ_LINE_FULL}" & vbCrLf
            ' IGST total: blanks for price and the two IGST columns, with Amount_Grand_Total under
            ' the 18-wide Amount column.
            tempText = tempText & _
                            "{FONT_ON,Tahoma,7}" & _
                            "{BOLD_ON}" & _
                            "{BLANK_SPACE,4}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{TEXT,GRAND TOTAL,46,C}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,9}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Quantity_Grand_Total_Main_Unit,16,R}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Unit_Total_Main,8,L}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,17}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,8}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,10}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Amount_Grand_Total,18,R}" & _
                            "{HORIZ_LINE_FULL}" & _
                            "{BOLD_OFF}" & _
                            "{HORIZ_LINE_FULL}" & _
                            "{FONT_OFF}" & vbCrLf
            ' Words row for the IGST variant; its marker ends the third and last variant.
            tempText = tempText & _
                            "{FONT_ON,Tahoma,10}" & _
                            "{TEXT,RS.,4,L}" & _
                            "{Amount_In_Words,92,L}" & _
                            "{FONT_OFF}" & _
                            "{SPLIT_TAX_ARRAY}" & vbCrLf
        End If
        ' Replaces the grand-total box's text.
        txtGrandTotal.Text = tempText

    End Sub

    ''' <summary>
    ''' The carried-forward row totals the items' quantity and amount. It takes its page number
    ''' from Next_Page_No.
    ''' </summary>
    Private Sub BtnCarry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCarry.Click
        Dim tempText As String = ""
        If tmpVchType = 30 Then
            ' Each variant opens with a rule row; unlike the brought-forward rows, the carry row
            ' itself ends without a rule.
            tempText = "{HORIZ_LINE_FULL}" & vbCrLf
            ' The label (17) and Next_Page_No (10) together fill the 27-wide description column,
            ' 17+10 = 27, inside WRAP_INSERT_ROW_ON/OFF and an extra pair of braces. Quantity and
            ' unit then follow under their type-30 columns.
            tempText = tempText & _
                        "{FONT_ON,Tahoma,10}" & _
                        "{BOLD_ON}" & _
                        "{BLANK_SPACE,4}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{{WRAP_INSERT_ROW_ON}{TEXT,Balance Carry Forward To Next Page No.:,17,R}{Next_Page_No,10,c}" & _
                        "{WRAP_INSERT_ROW_OFF}}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Quantity_Grand_Total_Main_Unit,8,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Unit_Total_Main,8,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{BLANK_SPACE,7}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{BLANK_SPACE,13}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{BLANK_SPACE,13}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{BLANK_SPACE,13}" & _
                        "{BOLD_OFF}{FONT_OFF}" & _
                        "{SPLIT_TAX_ARRAY}" & vbCrLf
        Else
            ' Taxed carry rows are two rows per variant, a rule and the totals row, with the
            ' marker on the second.
            tempText = "{HORIZ_LINE_FULL}" & vbCrLf
            ' Label 39 + page number 10 = 49, the first variant's description width; HSN (9) and
            ' Price (22) stay blank, and Item_Grand_Total falls under Amount (23).
            tempText = tempText & _
                            "{FONT_ON,Tahoma,7}" & _
                            "{BOLD_ON}" & _
                            "{BLANK_SPACE,4}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{{WRAP_INSERT_ROW_ON}{TEXT,Balance Carry Forward To Next Page No.:,39,R}{Next_Page_No,10,c}" & _
                            "{WRAP_INSERT_ROW_OFF}}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,9}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Quantity_Grand_Total_Main_Unit,21,R}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Unit_Total_Main,8,L}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,22}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Item_Grand_Total,23,R}" & _
                            "{BOLD_OFF}{FONT_OFF}" & _
                            "{SPLIT_TAX_ARRAY}" & vbCrLf
            ' Second variant's rule row.
            tempText = tempText & "{HORIZ_LINE_FULL}" & vbCrLf
            ' Label 30 + page number 10 = 40, the CGST with SGST description width; the four tax
            ' columns are blanks.
            tempText = tempText & _
                            "{FONT_ON,Tahoma,7}" & _
                            "{BOLD_ON}" & _
                            "{BLANK_SPACE,4}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{{WRAP_INSERT_ROW_ON}{TEXT,Balance Carry Forward To Next Page No.:,30,R}{Next_Page_No,10,c}" & _
                            "{WRAP_INSERT_ROW_OFF}}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,9}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Quantity_Grand_Total_Main_Unit,12,R}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Unit_Total_Main,8,L}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,13}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,8}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,10}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,8}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,10}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Item_Grand_Total,14,R}" & _
                            "{BOLD_OFF}{FONT_OFF}" & _
                            "{SPLIT_TAX_ARRAY}" & vbCrLf
            ' Third variant's rule row.
            tempText = tempText & "{HORIZ_LINE_FULL}" & vbCrLf
            ' Label 36 + page number 10 = 46, the IGST description width; price and the two IGST
            ' columns are blanks.
            tempText = tempText & _
                            "{FONT_ON,Tahoma,7}" & _
                            "{BOLD_ON}" & _
                            "{BLANK_SPACE,4}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{{WRAP_INSERT_ROW_ON}{TEXT,Balance Carry Forward To Next Page No.:,36,R}{Next_Page_No,10,c}" & _
                            "{WRAP_INSERT_ROW_OFF}}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,9}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Quantity_Grand_Total_Main_Unit,16,R}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Unit_Total_Main,8,L}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,17}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,8}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,10}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Item_Grand_Total,18,R}" & _
                            "{BOLD_OFF}{FONT_OFF}" & _
                            "{SPLIT_TAX_ARRAY}" & vbCrLf
        End If
        ' Replaces the carried-forward box's text.
        txtCarryOver.Text = tempText
    End Sub

    ''' <summary>
    ''' Brought-forward rows open the next page with the running totals and the previous page's
    ''' number.
    ''' </summary>
    Private Sub BtnBrought_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBrought.Click
        Dim tempText As String = ""
        ' Compared with the carry row, the label is centred, Previous_Page_No is left-aligned, the
        ' pair sits inside WRAP_FIXED_ON/OFF instead of WRAP_INSERT_ROW, and the row ends with a
        ' rule.
        If tmpVchType = 30 Then
            tempText = "{HORIZ_LINE_FULL}" & vbCrLf
            ' Label 17 + page number 10 = 27 fills the type-30 description column; wastage,
            ' working area, worker and machine stay blank.
            tempText = tempText & _
                        "{FONT_ON,Tahoma,10}" & _
                        "{BOLD_ON}" & _
                        "{BLANK_SPACE,4}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{WRAP_FIXED_ON}{TEXT,Balance Brought Forward From Page No.:,17,C}{Previous_Page_No,10,L}" & _
                        "{WRAP_FIXED_OFF}}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Quantity_Grand_Total_Main_Unit,8,R}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{Unit_Total_Main,8,L}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{BLANK_SPACE,7}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{BLANK_SPACE,13}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{BLANK_SPACE,13}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{BLANK_SPACE,13}" & _
                        "{HORIZ_LINE_FULL}" & _
                        "{BOLD_OFF}" & _
                        "{SPLIT_TAX_ARRAY}" & vbCrLf
        Else
            ' Each taxed variant again starts with a rule row, and the marker follows the totals
            ' row.
            tempText = "{HORIZ_LINE_FULL}" & vbCrLf
            ' Label 39 + page number 10 = 49, then HSN blank, quantity (21), unit (8), price blank
            ' (22) and Item_Grand_Total (23).
            tempText = tempText & _
                            "{FONT_ON,Tahoma,7}" & _
                            "{BOLD_ON}" & _
                            "{BLANK_SPACE,4}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{WRAP_FIXED_ON}{TEXT,Balance Brought Forward From Page No.:,39,C}{Previous_Page_No,10,L}" & _
                            "{WRAP_FIXED_OFF}}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,9}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Quantity_Grand_Total_Main_Unit,21,R}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Unit_Total_Main,8,L}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,22}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Item_Grand_Total,23,R}" & _
                            "{HORIZ_LINE_FULL}" & _
                            "{BOLD_OFF}" & _
                            "{SPLIT_TAX_ARRAY}" & vbCrLf
            ' Second variant's rule row.
            tempText = tempText & "{HORIZ_LINE_FULL}" & vbCrLf
            ' Label 30 + page number 10 = 40; the CGST and SGST columns are blanks and
            ' Item_Grand_Total falls under the 14-wide Amount.
            tempText = tempText & _
                            "{FONT_ON,Tahoma,7}" & _
                            "{BOLD_ON}" & _
                            "{BLANK_SPACE,4}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{WRAP_FIXED_ON}{TEXT,Balance Brought Forward From Page No.:,30,C}{Previous_Page_No,10,L}" & _
                            "{WRAP_FIXED_OFF}}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,9}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Quantity_Grand_Total_Main_Unit,12,R}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Unit_Total_Main,8,L}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,13}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,8}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,10}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,8}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,10}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Item_Grand_Total,14,R}" & _
                            "{HORIZ_LINE_FULL}" & _
                            "{BOLD_OFF}" & _
                            "{SPLIT_TAX_ARRAY}" & vbCrLf
            ' Third variant's rule row.
            tempText = tempText & "{HORIZ_LINE_FULL}" & vbCrLf
            ' Label 36 + page number 10 = 46; the IGST columns are blanks and Item_Grand_Total
            ' falls under the 18-wide Amount.
            tempText = tempText & _
                            "{FONT_ON,Tahoma,7}" & _
                            "{BOLD_ON}" & _
                            "{BLANK_SPACE,4}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{WRAP_FIXED_ON}{TEXT,Balance Brought Forward From Page No.:,36,C}{Previous_Page_No,10,L}" & _
                            "{WRAP_FIXED_OFF}}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,9}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Quantity_Grand_Total_Main_Unit,16,R}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Unit_Total_Main,8,L}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,17}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,8}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{BLANK_SPACE,10}" & _
                            "{VERTICAL_LINE_FULL}" & _
                            "{Item_Grand_Total,18,R}" & _
                            "{HORIZ_LINE_FULL}" & _
                            "{BOLD_OFF}" & _
                            "{SPLIT_TAX_ARRAY}" & vbCrLf
        End If
        ' Replaces the brought-forward box's text.
        txtBroughtDown.Text = tempText
    End Sub

    ''' <summary>
    ''' The footer has no type branch and no {SPLIT_TAX_ARRAY}, so every voucher type and tax
    ''' variant prints these same rows, each ending in {REMOVE_BLANK_ROW}.
    ''' </summary>
    Private Sub BtnFooter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFooter.Click
        Dim tempText As String = ""
        ' A rule first, closing off whatever table section printed above.
        tempText = "{HORIZ_LINE_FULL}" & vbCrLf
        ' Two 50-wide halves: the left holds the terms, the right the signing block. This row
        ' underlines the heading only as far as its text and draws a vertical line between the
        ' halves, with the right half blank.
        tempText = tempText & _
                        "{FONT_ON,Tahoma,9}" & _
                        "{BOLD_ON}" & _
                        "{UNDER_LINE_TILL_TEXT_ON}" & _
                        "{TEXT,Terms & Conditions :-,50,L}" & _
                        "{UNDER_LINE_TILL_TEXT_OFF}" & _
                        "{BOLD_OFF}" & _
                        "{VERTICAL_LINE_FULL}" & _
                        "{BLANK_SPACE,50}" & _
                        "{REMOVE_BLANK_ROW}" & vbCrLf
        ' E.& O.E. on the left and the bold signing line centred in the right half; in this and
        ' the later rows a literal space sits between the halves in place of the first row's
        ' vertical line.
        tempText = tempText & _
                        "{FONT_ON,Tahoma,9}" & _
                        "{TEXT,E.& O.E.,50,L}" & _
                        " " & _
                        "{FONT_OFF}" & _
                        "{FONT_ON,Tahoma,9}" & _
                        "{BOLD_ON}" & _
                        "{TEXT,For Sample 18-01,50,C}" & _
                        " " & _
                        "{FONT_OFF}" & _
                        "{BOLD_OFF}" & _
                        "{REMOVE_BLANK_ROW}" & vbCrLf
        ' Term rows fill the right half with a 50-wide blank, so the left text keeps its column
        ' and nothing prints on the right.
        tempText = tempText & _
                        "{FONT_ON,Tahoma,9}" & _
                        "{TEXT,1. Goods once sold will not be taken back.,50,L}" & _
                        " " & _
                        "{FONT_OFF}" & _
                        "{BLANK_SPACE,50}" & _
                        " " & _
                        "{REMOVE_BLANK_ROW}" & vbCrLf
        ' Term 2 is longer than 50 characters, so its text is broken by hand across this row and
        ' the next.
        tempText = tempText & _
                        "{FONT_ON,Tahoma,9}" & _
                        "{TEXT,2. Interest 18% p.a. will be charged if the payment,50,L}" & _
                        " " & _
                        "{FONT_OFF}" & _
                        "{BLANK_SPACE,50}" & _
                        " " & _
                        "{REMOVE_BLANK_ROW}" & vbCrLf
        ' Continuation of term 2, again with a blank right half.
        tempText = tempText & _
                        "{FONT_ON,Tahoma,9}" & _
                        "{TEXT,is not made with in the stipulated time.,50,L}" & _
                        " " & _
                        "{FONT_OFF}" & _
                        "{BLANK_SPACE,50}" & _
                        " " & _
                        "{REMOVE_BLANK_ROW}" & vbCrLf
        ' Last term on the left and Authorised Signatory centred on the right, four rows below the
        ' signing line, with blank right halves in the rows between.
        tempText = tempText & _
                        "{FONT_ON,Tahoma,9}" & _
                        "{TEXT,3. Subject to Chandigarh Jurisdiction only.,50,L}" & _
                        " " & _
                        "{FONT_OFF}" & _
                        "{FONT_ON,Tahoma,9}" & _
                        "{BOLD_ON}" & _
                        "{TEXT,Authorised Signatory,50,C}" & _
                        " " & _
                        "{FONT_OFF}" & _
                        "{BOLD_OFF}" & _
                        "{REMOVE_BLANK_ROW}" & vbCrLf
        ' Final row: an empty 50-wide TEXT with no trailing vbCrLf, so the footer text ends
        ' without a newline.
        tempText = tempText & _
                        "{FONT_ON,Tahoma,9}" & _
                        "{TEXT,,50,L}" & _
                        "{FONT_OFF}" & _
                        "{REMOVE_BLANK_ROW}"
        ' Replaces the footer box's text.
        txtFooterSetting.Text = tempText
    End Sub

    Private Sub txtSetPrintConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSetPrintConfig.Load

    End Sub

    Private Sub txtSetPrintConfig_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSetPrintConfig.Text_Change
        ' Only text equal to Y shows the printer-configuration button; any other value, empty
        ' included, hides it, and the check reruns on every text change.
        If txtSetPrintConfig.TextBox1.Text = "Y" Then
            BtnPrinterCnfg.Visible = True
        Else
            BtnPrinterCnfg.Visible = False
        End If
    End Sub

    Private Sub BtnPrinterCnfg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrinterCnfg.Click
        ' The dialog is given the form's current InvPrinterConfiguration before it opens, so it
        ' starts from the settings already held.
        FrmPrntFrmtCnfg.InvPrinterConfiguration = InvPrinterConfiguration
        ' The dialog's format name comes from C_MS.MasterCode2Name for ModMasterCode.
        FrmPrntFrmtCnfg.FormatName = C_MS.MasterCode2Name(ModMasterCode)
        ' ShowDialog blocks until the dialog closes, so the read-back below sees its final value.
        FrmPrntFrmtCnfg.ShowDialog()
        ' The value is taken back however the dialog was closed, since no DialogResult is checked.
        InvPrinterConfiguration = FrmPrntFrmtCnfg.InvPrinterConfiguration
        ' Disposed only after the configuration is read back; reversing these two lines would read
        ' from a disposed form.
        FrmPrntFrmtCnfg.Dispose()
    End Sub
End Class
