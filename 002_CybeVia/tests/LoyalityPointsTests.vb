Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' The loyalty points configuration (frmConfigLoyalityPoints) as the customer membership setup opens it, with Rectype
' choosing item wise (2) or parameter wise (3).
Public Class LoyalityPointsTests

    ' Enter in the value editor left empty writes 0 to the cell (the number conversion threw). The grid is given its
    ' three columns first: Load names the value column on its first list choice, before the grid has columns.
    <Fact>
    Public Sub ItemWise_EnterOnAnEmptyValue_WritesZero()
        AdvanceReportTests.Masters("Loyal")
        Dim F As New CybeVia.frmConfigLoyalityPoints With {.Rectype = 2}
        Try
            F.KpGridW1.Grid.ColumnCount = 3
            F.Show()
            Dim Grid As DataGridView = F.KpGridW1.Grid
            Grid.CurrentCell = Grid.Rows(0).Cells(2)
            F.txtGridNoWDec.TextBox1.Text = ""
            F.GetType().GetMethod("txtNumber_Text_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, New KeyEventArgs(Keys.Enter)})
            Assert.Equal("0.00", Grid.Rows(0).Cells(2).Value)
        Finally
            F.Close() : F.Dispose()
        End Try
    End Sub

    ' On a machine whose decimal separator is a comma, a parameter's value of 12.5 and a per-point value of 1.5 are
    ' saved as 12.5 and 1.5 (the statement got "12,5", an extra value, and saved nothing).
    <Fact>
    Public Sub ParameterWise_OnACommaDecimalMachine_SavesTheFractions()
        TestCompany.Open()
        TestCompany.Exec("Delete from LoyalityConfig")
        TestCompany.Exec("Insert into PreDefineParameter (MasterCode, ItemGrpCode, Name, ParameterSrno) Values (987101, -1, 'Loyal Red', 5)")
        TestCompany.Exec("Insert into LoyalityConfig (V1, V2, V3, V4, V5, V6, V7, V8, V9, V10, V11, V12, T1, T2, B1) Values (3, 0, 0, 0, 0, -1, 5, 0, 1, 0, 987101, 0, '@#@#@#987101', 'Loyal Red', False)")
        Dim Was As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim F As New CybeVia.frmConfigLoyalityPoints With {.Rectype = 3}
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            F.KpGridW1.Grid.ColumnCount = 3
            F.Show()
            Assert.Equal("Loyal Red", F.KpGridW1.Grid.Rows(0).Cells(0).Value)
            F.txtPerPointVal.TextBox1.Text = "1,50"
            F.KpGridW1.Grid.Rows(0).Cells(2).Value = "12,50"
            F.GetType().GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Was
            F.Close() : F.Dispose()
            TestCompany.Exec("Delete from PreDefineParameter where MasterCode = 987101")
        End Try
        Dim Rs As ADODB.Recordset = TestCompany.Rows("Select V9, V11, V12 from LoyalityConfig where V1 = 3")
        Assert.False(Rs.EOF, "no row was saved")
        Assert.Equal({1.5, 987101.0, 12.5}, {CDbl(Rs.Fields("V9").Value), CDbl(Rs.Fields("V11").Value), CDbl(Rs.Fields("V12").Value)})
        TestCompany.Exec("Delete from LoyalityConfig")
    End Sub
End Class
