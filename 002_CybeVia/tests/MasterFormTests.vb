Imports System.Reflection
Imports Xunit

' Master forms as the Master menu opens them, on GALRAZO's shared test company.
Public Class MasterFormTests

    Private Shared Function NextSequence() As String
        Using f As New FrmProcessMaster
            f.GetType().GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {EventArgs.Empty})
            Return f.txtProcessSeq.TextBox1.Text
        End Using
    End Function

    <Fact>
    Public Sub ProcessMaster_FirstProcessGetsSequence1_TheNextOneMore()
        GALRAZO.Tests.TestCompany.Open()
        If GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where MasterType = 206").RecordCount = 0 Then Assert.Equal("1", NextSequence())
        ' A process saved as the form saves it, with sequence 7: the next one is offered 8.
        Dim P As New GALRAZO.MasterConfig.udtMasterProcess With {.Name = "Form Cutting", .AliasName = "", .ProcessSquence = 7, .DefaultMC = 201}
        GALRAZO.MasterConfig.SetProcessMaster(P)
        Assert.Equal("8", NextSequence())
    End Sub
End Class
