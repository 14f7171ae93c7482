Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Create Company as the company menu opens it.
Public Class CreateCompanyTests
    ' The calendar the program makes in its folder at start, which the form's load copies.
    Private Shared Sub Calendar()
        Dim Cal As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NepaliDate.dds")
        If IO.File.Exists(Cal) Then Exit Sub
        IO.File.WriteAllBytes(Cal, New Byte() {})
        Dim C As New ADODB.Connection
        C.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Cal)
        C.Execute("CREATE TABLE Nepalidate ([RomanDate] DATETIME, [NepaliDay] DOUBLE, [NepaliMonth] DOUBLE, [NepaliYear] DOUBLE)")
        C.Close()
    End Sub

    ' The payer type shown at load is the one selected in its list, whose index the company's TDS settings keep.
    <Fact>
    Public Sub Load_PayerShown_IsThePayerSelected()
        GALRAZO.Tests.TestCompany.Open()
        Calendar()
        Dim Boxes As New List(Of String)
        Using F As New frmCreateCompany, T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   For Each B As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                       Boxes.Add(B.Text) : B.Close()
                                   Next
                               End Sub
            T.Start()
            F.Show()
            Assert.Empty(Boxes)
            Assert.Equal("Individual (Residents)", F.txtPayers.TextBox1.Text)
            Assert.Equal(F.txtPayers.TextBox1.Text, CStr(F.txtPayers.ListBox1.SelectedItem))
        End Using
    End Sub
End Class
