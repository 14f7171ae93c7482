Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO.Tests
Imports Xunit

' The manual serial number dialog (frmConfigSerialManual) the serial number details open for an item's opening stock.
Public Class SerialManualTests

    ' Ok with the count box emptied shows the invalid number message and returns no answer (the conversion threw).
    <Fact>
    Public Sub Ok_WithAnEmptyCount_ShowsTheMessage()
        TestCompany.Open()
        Dim Msgs As New List(Of String)
        Using F As New CybeVia.frmConfigSerialManual With {.StartingNumber = "SN1", .NoOfSerialNumber = 2}, T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   For Each Open As CybeVia.frmMsgOk In Application.OpenForms.OfType(Of CybeVia.frmMsgOk)().ToList()
                                       Msgs.Add(Open.lblTitle.Text) : Open.Close()
                                   Next
                               End Sub
            F.Show()
            F.txtNoSerNumber.TextBox1.Text = ""
            T.Start()
            F.GetType().GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
        End Using
        Assert.Equal({"Invalid Data !"}, Msgs)
        Assert.Equal(0, CInt(CybeVia.CompInfo.YesNoClick))
    End Sub
End Class
