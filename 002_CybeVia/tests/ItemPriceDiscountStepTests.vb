Imports System.Reflection
Imports GALRAZO.Tests
Imports Xunit

' The item price's discount and markup steps (FrmItemPriceDiscount), figured for a line of 3 at a list price of 100
' and an MRP of 118: each step's amount is for the whole line.
Public Class ItemPriceDiscountStepTests
    Private Shared Function Figure(ByVal Discount As Boolean, ByVal Steps As String()(), ByVal Values As String()) As String()
        TestCompany.Open()
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Using F As New CybeVia.FrmItemPriceDiscount With {.tmpQty = 3, .tmpMRPPrice = 118, .tmpListPrice = 100, .tmpMarkUpListPrice = 100}
            Dim Nature As String() = F.GetType().GetField("CalNature", Flags).GetValue(F), CalOn As String() = F.GetType().GetField("ValueCalOn", Flags).GetValue(F)
            For i As Integer = 0 To Steps.Length - 1
                Nature(i) = Steps(i)(0) : CalOn(i) = Steps(i)(1)
            Next
            F.txtListPrice.TextBox1.Text = "100"
            F.Disc1Value.TextBox1.Text = Values(0) : F.Disc2Value.TextBox1.Text = Values(1)
            F.GetType().GetMethod(If(Discount, "CalculateDis", "CalculateMark"), Flags).Invoke(F, Nothing)
            Return {F.Disc1Amt.Text, F.Disc2Amt.Text}
        End Using
    End Function

    ' Discount stages of 10 and 5 Percent on Item MRP take 11.80 and 5.90 a piece off, 35.40 and 17.70 for the line.
    <Fact>
    Public Sub DiscountPercentOnMRP_AmountIsThatShareOfTheMRPForTheLine()
        Dim MRP As String() = {"Percent", "Item MRP"}
        Assert.Equal({"35.40", "17.70"}, Figure(True, {MRP, MRP}, {"10", "5"}))
    End Sub

    ' Markup steps of 18 Percent Inc on Item MRP (18 of the 118 a piece) and 10 Percent on Item MRP (11.80 a piece)
    ' add 54.00 and 35.40 for the line.
    <Fact>
    Public Sub MarkupOnMRP_AmountIsThatShareOfTheMRPForTheLine()
        Assert.Equal({"54.00", "35.40"}, Figure(False, {New String() {"Percent Inc", "Item MRP"}, New String() {"Percent", "Item MRP"}}, {"18", "10"}))
    End Sub
End Class
