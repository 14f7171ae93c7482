Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO.Tests
Imports Xunit

' Voucher grouping's new format (FrmConfigVoucherGrpFormat), on GALRAZO's shared test company.
Public Class VoucherGroupingTests
    ' Ok with the format name left empty shows a message and saves no format.
    <Fact>
    Public Sub NewFormat_OkWithAnEmptyName_SavesNoFormat()
        TestCompany.Open()
        Dim Formats As Func(Of Long) = Function() CLng(TestCompany.Rows("Select Count(*) As N From Master1 Where MasterType = 51").Fields("N").Value)
        Dim Before As Long = Formats()
        Dim Told As Boolean
        Using F As New CybeVia.FrmConfigVoucherGrpFormat
            F.Show()
            Using T As New Timer With {.Interval = 200}
                AddHandler T.Tick, Sub()
                                       For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If Open.Modal Then Told = True : Open.Close()
                                       Next
                                   End Sub
                T.Start()
                GetType(CybeVia.FrmConfigVoucherGrpFormat).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            End Using
        End Using
        Assert.True(Told)
        Assert.Equal(Before, Formats())
    End Sub
End Class
