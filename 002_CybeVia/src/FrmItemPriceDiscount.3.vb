' Fills in a discount or markup entry form from a structure stored in the disstructure table when
' it loads, showing at most five rows. The Load handler gathers the row controls into five
' parallel arrays (tempDec, tempBasis, tempAmt, tempPrice, tempValue) so that one index A
' addresses the same row in each. It then walks the structure's records in srno order, setting
' each row's caption, basis text and starting value, and records the row's kind in CalNature and
' ValueCalOn at the same index. Rows are stacked 25 pixels apart, and the totals, the save button,
' the footer and the form height follow the last row.
Imports ADODB
Partial Public Class FrmItemPriceDiscount
    Inherits System.Windows.Forms.Form


    'Code for default discount value.

    Private Sub FrmItemPriceDiscount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' A is the row index shared by every array, and Y is the top pixel of the row being
        ' placed.
        Dim A, Y, i As Integer
        Dim T As Integer

        ' The shared tmpMainListPrice flag is cleared on every load of this form.
        GlobalConstant.tmpMainListPrice = False
        ' The order Disc1 to Disc5 matches tmpDisPer1 to tmpDisPer5 and the srno order of the
        ' query, so record N fills row N.
        tempDec = New Label() {disc1, Disc2, Disc3, Disc4, Disc5}
        tempBasis = New Label() {Disc1Basis, Disc2Basis, Disc3Basis, Disc4Basis, Disc5Basis}
        tempAmt = New Label() {Disc1Amt, Disc2Amt, Disc3Amt, Disc4Amt, Disc5Amt}
        tempPrice = New Label() {Disc1Price, Disc2Price, Disc3Price, Disc4Price, Disc5Price}
        tempValue = New KPTextBox() {Disc1Value, Disc2Value, Disc3Value, Disc4Value, Disc5Value}

        ' tmpItemDiscount decides whether the structure picker lists discount or markup
        ' structures; the same flag later picks the list price source and the caption of Label4.
        If tmpItemDiscount = True Then
            txtStructureName.ListLoadType = ListLoadType.DiscountStruct
        Else
            txtStructureName.ListLoadType = ListLoadType.MarkupStruct
        End If


        Me.Top = TopGridPosition

        ' When LockedListText is set, the list price box is locked for both list selection and
        ' typing.
        If LockedListText = True Then
            txtListPrice.TextListLocked = TextListLocked.LockTrue
            txtListPrice.TextLocked = TextLocked.LockTrue
        End If

        Dim Sq1 As String
        A = 0

        ' tmpStructureName is joined straight into the SQL text without quotes, so it has to hold
        ' a numeric master code; ordering by srno fixes which record lands in which row.
        Sq1 = "select mastercode,discaption ,naturedisc,ValueCalOn  from disstructure where mastercode = " & tmpStructureName & "  order by srno"

        Dim Rst1 As New ADODB.Recordset
        Rst1 = GlobalConstant.C_EQ.RunSqlQueryReturn(Sq1, 1)
        ' The first abc rows are hidden here before any layout, and the While loop below shows
        ' each row again as it fills it.
        abc = Rst1.RecordCount

        For T = 0 To abc - 1
            tempDec(A).Visible = False
            tempBasis(A).Visible = False
            tempAmt(A).Visible = False
            tempPrice(A).Visible = False
            tempValue(A).Visible = False
            A = A + 1
        Next
        A = 0
        ' 77 is the top pixel of the first row.
        Y = 77
        i = 75

        While Not Rst1.EOF

            'Code for create default discount structure.
            Label1.Text = "(Structure Name : " & GlobalConstant.C_MS.MasterCode2Name(CLng(Rst1.Fields("mastercode").Value)) & " )"
            ' Both branches show the same structure name; the restriction flag only chooses
            ' whether the picker is locked (flag False) or left open (flag True).
            If NewGlobalConstant.ConfUserControl.GeneralDetails.Ristrict_Discount_Markup_Stucture = False Then
                txtStructureName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(CLng(Rst1.Fields("mastercode").Value))
                txtStructureName.TextListLocked = TextListLocked.LockTrue
            Else
                txtStructureName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(CLng(Rst1.Fields("mastercode").Value))
                txtStructureName.TextListLocked = TextListLocked.LockFalse
            End If

            'END
            tempDec(A).Text = Mid(Rst1.Fields("discaption").Value, 1, 15)
            tempValue(A).TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal

            'Code for create default discount structure.
            Disc1Value.TextBox1.Text = FormatNumber(tmpDisPer1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            Disc2Value.TextBox1.Text = FormatNumber(tmpDisPer2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            Disc3Value.TextBox1.Text = FormatNumber(tmpDisPer3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            Disc4Value.TextBox1.Text = FormatNumber(tmpDisPer4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            Disc5Value.TextBox1.Text = FormatNumber(tmpDisPer5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            'end

            If Rst1.Fields("naturedisc").Value = 0 Then
                tempBasis(A).Text = "%"
                CalNature(A) = "Percent"
                If Rst1.Fields("ValueCalOn").Value = 0 Then
                    tempBasis(A).Text = "% Item Price"
                    ValueCalOn(A) = "Item Price"
                ElseIf Rst1.Fields("ValueCalOn").Value = 1 Then
                    tempBasis(A).Text = "% MRP Price"
                    ValueCalOn(A) = "Item MRP"
                ElseIf Rst1.Fields("ValueCalOn").Value = 2 Then
                    tempBasis(A).Text = "% List Price"
                    ValueCalOn(A) = "Item ListPrice"
                End If
            ElseIf Rst1.Fields("naturedisc").Value = 5 Then
                tempBasis(A).Text = "%"
                CalNature(A) = "Percent Inc"
                If Rst1.Fields("ValueCalOn").Value = 0 Then
                    tempBasis(A).Text = "% Incld. Item Price"
                    ValueCalOn(A) = "Item Price"
                ElseIf Rst1.Fields("ValueCalOn").Value = 1 Then
                    tempBasis(A).Text = "% Incld. MRP Price"
                    ValueCalOn(A) = "Item MRP"
                ElseIf Rst1.Fields("ValueCalOn").Value = 2 Then
                    tempBasis(A).Text = "% Incld. List Price"
                    ValueCalOn(A) = "Item ListPrice"
                End If


            ElseIf Rst1.Fields("naturedisc").Value = 6 Then
                ' The multiplication, amount and per-unit kinds set no ValueCalOn(A) entry.
                tempBasis(A).Text = "* Item Price"
                CalNature(A) = "Multiplication"

            ElseIf Rst1.Fields("naturedisc").Value = 1 Then
                tempBasis(A).Text = "Amount"
                CalNature(A) = "Amount"
            ElseIf Rst1.Fields("naturedisc").Value = 2 Then
                ' The basis label shows a slash and the item's main unit name, so the value reads
                ' as an amount per main unit.
                tempBasis(A).Text = "/" & tmpMainUnit
                CalNature(A) = "Main Qty"

                tempValue(A).TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal

                'Code for create default discount structure.
                If A = 0 Then
                    tempValue(A).Text = FormatNumber(tmpDisPer1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc1Value.TextBox1.Text = tempValue(A).Text
                ElseIf A = 1 Then
                    tempValue(A).Text = FormatNumber(tmpDisPer2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc2Value.TextBox1.Text = tempValue(A).Text
                ElseIf A = 2 Then
                    tempValue(A).Text = FormatNumber(tmpDisPer3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc3Value.TextBox1.Text = tempValue(A).Text
                ElseIf A = 3 Then
                    tempValue(A).Text = FormatNumber(tmpDisPer4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc4Value.TextBox1.Text = tempValue(A).Text
                ElseIf A = 4 Then
                    tempValue(A).Text = FormatNumber(tmpDisPer5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc5Value.TextBox1.Text = tempValue(A).Text
                End If
            ElseIf Rst1.Fields("naturedisc").Value = 3 Then
                ' Same handling as the main-unit branch, with the rate shown per alternate unit.
                tempBasis(A).Text = "/" & tmpAltUnit
                CalNature(A) = "Alt Qty"

                tempValue(A).TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal
                'Code for create default discount structure.
                If A = 0 Then
                    tempValue(A).Text = FormatNumber(tmpDisPer1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc1Value.TextBox1.Text = tempValue(A).Text
                ElseIf A = 1 Then
                    tempValue(A).Text = FormatNumber(tmpDisPer2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc2Value.TextBox1.Text = tempValue(A).Text
                ElseIf A = 2 Then
                    tempValue(A).Text = FormatNumber(tmpDisPer3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc3Value.TextBox1.Text = tempValue(A).Text

                ElseIf A = 3 Then
                    tempValue(A).Text = FormatNumber(tmpDisPer4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc4Value.TextBox1.Text = tempValue(A).Text
                ElseIf A = 4 Then
                    tempValue(A).Text = FormatNumber(tmpDisPer5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc5Value.TextBox1.Text = tempValue(A).Text
                End If
            ElseIf Rst1.Fields("naturedisc").Value = 4 Then
                ' Same handling again, with the rate shown per sub unit.
                tempBasis(A).Text = "/" & tmpSubUnit
                CalNature(A) = "Sub Qty"

                tempValue(A).TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal
                'Code for create default discount structure.
                If A = 0 Then
                    tempValue(A).Text = FormatNumber(tmpDisPer1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc1Value.TextBox1.Text = tempValue(A).Text
                ElseIf A = 1 Then
                    tempValue(A).Text = FormatNumber(tmpDisPer2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc2Value.TextBox1.Text = tempValue(A).Text
                ElseIf A = 2 Then
                    tempValue(A).Text = FormatNumber(tmpDisPer3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc3Value.TextBox1.Text = tempValue(A).Text

                ElseIf A = 3 Then
                    tempValue(A).Text = FormatNumber(tmpDisPer4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc4Value.TextBox1.Text = tempValue(A).Text
                ElseIf A = 4 Then
                    tempValue(A).Text = FormatNumber(tmpDisPer5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc5Value.TextBox1.Text = tempValue(A).Text
                End If
            End If

            ' Every control of the row is moved to Y and made visible; Y then grows by 25. For
            ' example, three records place rows at 77, 102 and 127 and leave Y at 152.
            tempDec(A).Top = Y
            tempDec(A).Visible = True

            tempAmt(A).Top = Y
            tempAmt(A).Visible = True
            tempValue(A).Visible = True

            tempValue(A).Top = Y
            tempPrice(A).Top = Y
            tempPrice(A).Visible = True

            tempBasis(A).Top = Y
            tempBasis(A).Visible = True
            tempBasis(A).TextAlign = ContentAlignment.MiddleCenter
            tempBasis(A).Refresh()
            Rst1.MoveNext()

            A = A + 1
            Y = Y + 25
        End While

        ' With records present, the totals caption goes 10 pixels above the next free row slot and
        ' the total fields 17 pixels below it; with three rows that puts Label27 at 142 and the
        ' totals at 159.
        If Rst1.RecordCount > 0 Then
            Y = Y - 10
            Label27.Top = Y
            Label27.Visible = True
            DiscTotalEffPrice.Top = Y + 17
            DiscTotalAmt.Top = Y + 17
        End If
        ' The save button sits 45 pixels below the last Y. From the three-row example it lands at
        ' 187, with lblBottom at 220 and PictureBottom at 219. With no records Y stays 77, so the
        ' button lands at 122 and Label27 is left where it was.
        Y = Y + 45
        CmdSave.Top = Y
        lblBottom.Top = Y + 33
        PictureBottom.Top = Y + 32
        ' The form height ends exactly at the bottom edge of PictureBottom, so it shrinks or grows
        ' with the row count.
        Me.Height = PictureBottom.Top + PictureBottom.Height
        txtListPrice.TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemPriceDecimal

        ' A discount shows tmpListPrice and a markup shows tmpMarkUpListPrice, both formatted to
        ' ItemPriceDecimal places; in the markup case both LockedListText branches write the same
        ' value.
        If tmpItemDiscount = True Then
            txtListPrice.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Label4.Text = "Discount Amt."
        Else
            If LockedListText = True Then
                txtListPrice.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpMarkUpListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Else
                txtListPrice.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpMarkUpListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If

            Label4.Text = "Markup Amt."
        End If
    End Sub
End Class
