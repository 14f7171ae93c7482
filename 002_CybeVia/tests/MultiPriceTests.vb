Imports GALRAZO.Tests
Imports Xunit

' The multiple price list settings (frmConfigMultiPrice): the price line count sizes the list of price names.
Public Class MultiPriceTests

    ' A negative count is taken as 0 and leaves no price lines (the grid was given the negative row count and threw).
    <Fact>
    Public Sub NegativePriceLineCount_LeavesNoLines()
        TestCompany.Open()
        Using F As New CybeVia.frmConfigMultiPrice With {.ApplySalePriceList = True}
            F.Show()
            F.txtNoPriceLines.TextBox1.Text = "-3"
            Assert.Equal({"0", "0"}, {F.txtNoPriceLines.TextBox1.Text, CStr(F.KpGridW1.Grid.RowCount)})
        End Using
    End Sub
End Class
