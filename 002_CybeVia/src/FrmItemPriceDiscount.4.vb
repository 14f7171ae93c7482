' Lays out up to five discount rows on the form from a discount-structure query and tracks edits
' to the five discount value boxes. ReStructure_setting hides every row, fills one row per record
' (caption, basis label, CalNature and ValueCalOn entries, stored value), stacks the rows 25
' pixels apart, then places the totals, save button and bottom strip and sizes the form to fit.
' The Text_Change handlers set EditText once FirstTimeActive is True. Enter in any value box
' recalculates with CalculateDis or CalculateMark, depending on tmpItemDiscount. If an edit was
' pending, that Enter also clears EditText and sets GlobalConstant.tmpMainListPrice, which
' ReStructure_setting resets to False.
Partial Public Class FrmItemPriceDiscount
    Inherits System.Windows.Forms.Form


    Private Sub ReStructure_setting()


        GlobalConstant.tmpMainListPrice = False
        tempDec = New Label() {disc1, Disc2, Disc3, Disc4, Disc5}
        tempBasis = New Label() {Disc1Basis, Disc2Basis, Disc3Basis, Disc4Basis, Disc5Basis}
        tempAmt = New Label() {Disc1Amt, Disc2Amt, Disc3Amt, Disc4Amt, Disc5Amt}
        tempPrice = New Label() {Disc1Price, Disc2Price, Disc3Price, Disc4Price, Disc5Price}
        tempValue = New KPTextBox() {Disc1Value, Disc2Value, Disc3Value, Disc4Value, Disc5Value}
        Top = TopGridPosition

        ' With LockedListText set, the list price box is locked both as a list and as text.
        If LockedListText = True Then
            txtListPrice.TextListLocked = CybeVia.TextListLocked.LockTrue
            txtListPrice.TextLocked = CybeVia.TextLocked.LockTrue
        End If

        Dim I As Integer
        I = 0
        Dim tmpQry As String
        ' Rows come back in srno order, and that order decides which slot (0 to 4) each discount
        ' fills.
        tmpQry = "select mastercode,discaption ,naturedisc,ValueCalOn  from disstructure where mastercode = " & tmpStructureName & "  order by srno"
        Dim rs1 As New ADODB.Recordset
        rs1 = GlobalConstant.C_EQ.RunSqlQueryReturn(tmpQry, 1)
        abc = rs1.RecordCount
        ' Every row starts hidden so that only slots with a record show; with three records, slots
        ' 3 and 4 stay hidden.
        For I = 0 To 4
            tempDec(I).Visible = False
            tempBasis(I).Visible = False
            tempAmt(I).Visible = False
            tempPrice(I).Visible = False
            tempValue(I).Visible = False
        Next
        I = 0
        ' tmpVariable is the Top of the current row: 77 for the first, plus 25 for each later one
        ' (77, 102, 127 for three rows).
        Dim tmpVariable As Integer = 77
        Dim tmpColor As Integer = 75
        While rs1.EOF = False
            ' The query filters on one mastercode, so every pass writes the same structure name
            ' here and into txtStructureName.
            Label1.Text = "(Structure Name : " & GlobalConstant.C_MS.MasterCode2Name(rs1.Fields("mastercode").Value) & " )"
            txtStructureName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(rs1.Fields("mastercode").Value)
            ' Captions are cut to their first 15 characters by Mid.
            tempDec(I).Text = Mid(rs1.Fields("discaption").Value, 1, 15)
            tempValue(I).TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal
            ' All five value boxes are refilled from tmpDisPer1 to tmpDisPer5 on every pass,
            ' whatever the current slot is.
            Disc1Value.TextBox1.Text = FormatNumber(tmpDisPer1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            Disc2Value.TextBox1.Text = FormatNumber(tmpDisPer2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            Disc3Value.TextBox1.Text = FormatNumber(tmpDisPer3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            Disc4Value.TextBox1.Text = FormatNumber(tmpDisPer4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            Disc5Value.TextBox1.Text = FormatNumber(tmpDisPer5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)


            ' naturedisc chooses the row's nature: 0 percent, 5 inclusive percent, 1 amount, 6
            ' multiplication, and 2, 3, 4 per main, alt or sub unit. Any other code leaves
            ' tempBasis(I) and CalNature(I) as they were.
            If rs1.Fields("naturedisc").Value = 0 Then
                tempBasis(I).Text = "%"
                ' The bare "%" stays only when ValueCalOn is not 0, 1 or 2; in that case
                ' ValueCalOn(I) is also left unchanged.
                CalNature(I) = "Percent"
                If rs1.Fields("ValueCalOn").Value = 0 Then
                    tempBasis(I).Text = "% Item Price"
                    ValueCalOn(I) = "Item Price"
                ElseIf rs1.Fields("ValueCalOn").Value = 1 Then
                    tempBasis(I).Text = "% MRP Price"
                    ValueCalOn(I) = "Item MRP"
                ElseIf rs1.Fields("ValueCalOn").Value = 2 Then
                    tempBasis(I).Text = "% List Price"
                    ValueCalOn(I) = "Item ListPrice"
                End If
            ElseIf rs1.Fields("naturedisc").Value = 5 Then
                tempBasis(I).Text = "%"
                CalNature(I) = "Percent Inc"
                If rs1.Fields("ValueCalOn").Value = 0 Then
                    tempBasis(I).Text = "% Incld. Item Price"
                    ValueCalOn(I) = "Item Price"
                ElseIf rs1.Fields("ValueCalOn").Value = 1 Then
                    tempBasis(I).Text = "% Incld. MRP Price"
                    ValueCalOn(I) = "Item MRP"
                ElseIf rs1.Fields("ValueCalOn").Value = 2 Then
                    tempBasis(I).Text = "% Incld. List Price"
                    ValueCalOn(I) = "Item ListPrice"
                End If

            ElseIf rs1.Fields("naturedisc").Value = 1 Then
                ' Amount and multiplication natures set no ValueCalOn(I) entry.
                tempBasis(I).Text = "Amount"
                CalNature(I) = "Amount"
            ElseIf rs1.Fields("naturedisc").Value = 6 Then
                tempBasis(I).Text = "* Item Price"
                CalNature(I) = "Multiplication"
            ElseIf rs1.Fields("naturedisc").Value = 2 Then
                ' Per-quantity natures show the unit after a slash, so a main unit "Kg" gives
                ' "/Kg".
                tempBasis(I).Text = "/" & tmpMainUnit
                CalNature(I) = "Main Qty"
                tempValue(I).TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal

                If I = 0 Then
                    tempValue(I).Text = FormatNumber(tmpDisPer1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc1Value.TextBox1.Text = tempValue(I).Text
                ElseIf I = 1 Then
                    tempValue(I).Text = FormatNumber(tmpDisPer2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc2Value.TextBox1.Text = tempValue(I).Text
                ElseIf I = 2 Then
                    tempValue(I).Text = FormatNumber(tmpDisPer3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc3Value.TextBox1.Text = tempValue(I).Text
                ElseIf I = 3 Then
                    tempValue(I).Text = FormatNumber(tmpDisPer4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc4Value.TextBox1.Text = tempValue(I).Text
                ElseIf I = 4 Then
                    tempValue(I).Text = FormatNumber(tmpDisPer5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc5Value.TextBox1.Text = tempValue(I).Text
                End If

            ElseIf rs1.Fields("naturedisc").Value = 3 Then
                tempBasis(I).Text = "/" & tmpAltUnit
                CalNature(I) = "Alt Qty"
                tempValue(I).TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal

                If I = 0 Then
                    tempValue(I).Text = FormatNumber(tmpDisPer1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc1Value.TextBox1.Text = tempValue(I).Text
                ElseIf I = 1 Then
                    tempValue(I).Text = FormatNumber(tmpDisPer2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc2Value.TextBox1.Text = tempValue(I).Text
                ElseIf I = 2 Then
                    tempValue(I).Text = FormatNumber(tmpDisPer3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc3Value.TextBox1.Text = tempValue(I).Text
                ElseIf I = 3 Then
                    tempValue(I).Text = FormatNumber(tmpDisPer4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc4Value.TextBox1.Text = tempValue(I).Text
                ElseIf I = 4 Then
                    tempValue(I).Text = FormatNumber(tmpDisPer5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc5Value.TextBox1.Text = tempValue(I).Text
                End If
            ElseIf rs1.Fields("naturedisc").Value = 4 Then
                tempBasis(I).Text = "/" & tmpSubUnit
                CalNature(I) = "Sub Qty"
                tempValue(I).TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal

                If I = 0 Then
                    tempValue(I).Text = FormatNumber(tmpDisPer1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc1Value.TextBox1.Text = tempValue(I).Text
                ElseIf I = 1 Then
                    tempValue(I).Text = FormatNumber(tmpDisPer2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc2Value.TextBox1.Text = tempValue(I).Text
                ElseIf I = 2 Then
                    tempValue(I).Text = FormatNumber(tmpDisPer3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc3Value.TextBox1.Text = tempValue(I).Text
                ElseIf I = 3 Then
                    tempValue(I).Text = FormatNumber(tmpDisPer4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc4Value.TextBox1.Text = tempValue(I).Text
                ElseIf I = 4 Then
                    tempValue(I).Text = FormatNumber(tmpDisPer5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                    Disc5Value.TextBox1.Text = tempValue(I).Text
                End If
            End If


            ' Every control of the row gets the same Top, so caption, value, basis, amount and
            ' price line up on one line.
            tempDec(I).Top = tmpVariable
            tempDec(I).Visible = True
            tempAmt(I).Top = tmpVariable
            tempAmt(I).Visible = True
            tempValue(I).Visible = True
            tempValue(I).Top = tmpVariable
            tempPrice(I).Top = tmpVariable
            tempPrice(I).Visible = True
            tempBasis(I).Top = tmpVariable
            tempBasis(I).Visible = True
            tempBasis(I).TextAlign = ContentAlignment.MiddleCenter
            ' Refresh redraws the basis label right away with its new text and centre alignment.
            tempBasis(I).Refresh()
            rs1.MoveNext()
            I = I + 1
            tmpVariable = tmpVariable + 25
        End While
        ' The totals row appears only when at least one discount exists. It sits 10 pixels above
        ' the next free row position. For three rows, tmpVariable goes 152 to 142, Label27 goes at
        ' 142 and both totals at 159.
        If rs1.RecordCount > 0 Then
            tmpVariable = tmpVariable - 10
            Label27.Top = tmpVariable
            Label27.Visible = True
            DiscTotalEffPrice.Top = tmpVariable + 17
            DiscTotalAmt.Top = tmpVariable + 17
        End If

        ' The save button goes 45 pixels lower (187 for three rows, 122 with no rows), with
        ' lblBottom 33 and PictureBottom 32 below it.
        tmpVariable = tmpVariable + 45
        CmdSave.Top = tmpVariable
        lblBottom.Top = tmpVariable + 33
        PictureBottom.Top = tmpVariable + 32

        ' The form ends exactly at the bottom edge of PictureBottom, so its height follows the
        ' number of rows.
        Me.Height = PictureBottom.Top + PictureBottom.Height

    End Sub

    Private Sub FrmItemPriceDiscount_ChangeUICues(sender As Object, e As System.Windows.Forms.UICuesEventArgs) Handles Me.ChangeUICues

    End Sub

    Private Sub lblClose_Click(sender As System.Object, e As System.EventArgs) Handles lblClose.Click
        ' The flag is cleared before the save handler runs, so CmdSave_Click always sees it as
        ' False on this path.
        tmptestEnter_ProcessComplete = False

        ' Closing through lblClose always runs the save handler first, passing the click's sender
        ' and arguments.
        CmdSave_Click(sender, e)

        Me.Close()
    End Sub
    Private Sub lblTitle_Click(sender As System.Object, e As System.EventArgs) Handles lblTitle.Click

    End Sub

    Private Sub Disc1Value_Load(sender As System.Object, e As System.EventArgs) Handles Disc1Value.Load

    End Sub

    Private Sub Disc2Value_Text_Change(sender As System.Object, e As System.EventArgs) Handles Disc2Value.Text_Change
        ' An edit is flagged only while FirstTimeActive is True; text changes made while it is
        ' False leave EditText untouched.
        If FirstTimeActive = False Then
        Else
            EditText = True
        End If
    End Sub

    Private Sub Disc3Value_Text_Change(sender As System.Object, e As System.EventArgs) Handles Disc3Value.Text_Change
        If FirstTimeActive = False Then
        Else
            EditText = True
        End If
    End Sub

    Private Sub Disc4Value_Text_Change(sender As System.Object, e As System.EventArgs) Handles Disc4Value.Text_Change
        If FirstTimeActive = False Then
        Else
            EditText = True
        End If
    End Sub

    Private Sub Disc5Value_Text_Change(sender As System.Object, e As System.EventArgs) Handles Disc5Value.Text_Change
        If FirstTimeActive = False Then
        Else
            EditText = True
        End If
    End Sub

    Private Sub Disc1Value_Text_Change(sender As System.Object, e As System.EventArgs) Handles Disc1Value.Text_Change
        If FirstTimeActive = False Then
        Else
            EditText = True
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all five value boxes, so Enter behaves the same in every row.
    ''' </summary>
    Private Sub Disc1Value_Text_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Disc1Value.Text_KeyDown, Disc2Value.Text_KeyDown, Disc3Value.Text_KeyDown, Disc4Value.Text_KeyDown, Disc5Value.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The recalculation runs on every Enter, even when nothing was edited.
            If tmpItemDiscount = True Then
                CalculateDis()
            Else
                CalculateMark()
            End If
        End If
        ' Only an Enter that follows a flagged edit sets tmpMainListPrice; clearing EditText means
        ' a repeat Enter without a new edit does not set it again.
        If e.KeyCode = Keys.Enter And EditText = True Then
            EditText = False
            GlobalConstant.tmpMainListPrice = True
        End If
    End Sub

End Class
