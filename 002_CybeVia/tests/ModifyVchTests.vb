Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Delivery Note > Modify: Enter on a series without vouchers, or on a number the series lacks, says so once and keeps
' the box (no Tab is sent on), and Enter on the series that has one then fills its number.
Public Class ModifyVchTests
    <Fact>
    Public Sub EnterOnASeriesWithoutVouchers_SaysSoOnce_ThenTheOtherSeriesFillsItsNumber()
        TestCompany.Open()
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 11), .VchDate = New Date(2024, 4, 12), .Vchno = "MV1".PadLeft(20, " "c), .Party = 1083, .MatCent = 201}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(0) {}
        Call New InventryVoucherUDT().SaveInvVoucher(Vch, 11, Nothing, 0, "MVDN", Date.MinValue, False, False)
        Dim F As New CybeVia.frmModifyVch With {.MasterVchType = 11}
        Dim Msgs As New List(Of String)
        Dim Enter = Sub(Box As TextBox, Text As String)
                        Box.Text = Text
                        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Box, {New KeyPressEventArgs(ChrW(13))})
                    End Sub
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   For Each Open As CybeVia.frmMsgOk In Application.OpenForms.OfType(Of CybeVia.frmMsgOk)().ToList()
                                       Msgs.Add(Open.lblMsg.Text) : Open.Close()
                                   Next
                               End Sub
            T.Start()
            Try
                Enter(F.txtSeries.TextBox1, "Opening")
                Assert.Equal({"No Vch. Found."}, Msgs)
                Assert.Equal("", F.txtVchNo.TextBox1.Text)
                Enter(F.txtSeries.TextBox1, "Main")
                Assert.Single(Msgs)
                Assert.NotEqual("", F.txtVchNo.TextBox1.Text)
                Enter(F.txtVchNo.TextBox1, "MV0")
                Assert.Equal(2, Msgs.Count)
            Finally
                F.Dispose()
            End Try
        End Using
    End Sub
End Class
