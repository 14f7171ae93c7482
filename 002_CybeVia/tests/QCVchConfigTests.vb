Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' The quality check settings of a voucher series (frmConfigQCVch), as the series configuration opens them.
Public Class QCVchConfigTests

    ' A finished production series with only rework set to a transfer saves it without the all-No-Action warning (the
    ' accepted material's No Action overrode the rework and the warning's cancel dropped the save).
    <Fact>
    Public Sub FinishedProduction_ReworkTransferOnly_SavesWithoutTheWarning()
        TestCompany.Open()
        Dim Was As ConfigurationInfo.udtVoucherSeriesConfig = CybeVia.NewGlobalConstant.ConfVoucherSeries
        Dim Asked As New List(Of String)
        Try
            Using F As New CybeVia.frmConfigQCVch With {.VoucherType = GlobalConstant.VchType.FinishedProductionPkt}, T As New Timer With {.Interval = 200}
                AddHandler T.Tick, Sub()
                                       For Each Open As CybeVia.frmMsgYesNo In Application.OpenForms.OfType(Of CybeVia.frmMsgYesNo)().ToList()
                                           Asked.Add(Open.lblMsg.Text) : Open.Close()
                                       Next
                                   End Sub
                F.Show()
                F.txtRejectedAction.TextBox1.Text = "No Action"
                F.txtShortedAction.TextBox1.Text = "No Action"
                F.txtAcceptMaterialAction.TextBox1.Text = "No Action"
                F.txtReWorkAction.TextBox1.Text = "Stock Transfer to Other Location"
                T.Start()
                F.GetType().GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
            End Using
            Assert.Empty(Asked)
            Assert.Equal(1, CInt(CybeVia.NewGlobalConstant.ConfVoucherSeries.udtConfigVchQCDet.ActionForReWork))
        Finally
            CybeVia.NewGlobalConstant.ConfVoucherSeries = Was
        End Try
    End Sub
End Class
