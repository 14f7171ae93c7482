Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Add Format (frmAddFormat), as a series' print setup opens it, on GALRAZO's shared test company.
Public Class AddFormatTests

    ' A format name the series already has is refused when typed again for a new format of that series.
    <Fact>
    Public Sub NewFormat_NameTheSeriesAlreadyHas_IsRefused()
        GALRAZO.Tests.TestCompany.Open()
        Dim Msgs As New List(Of String)
        Try
            Using A As New frmAddFormat With {.SeriesTag = "SalesMain"}
                A.Show()
                A.txtFormatName.TextBox1.Text = "Dup Fmt"
                A.GetType().GetMethod("cmdSave_Click_1", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(A, {A, EventArgs.Empty})
            End Using
            Using F As New frmAddFormat With {.SeriesTag = "SalesMain"}, T As New Timer With {.Interval = 200}
                AddHandler T.Tick, Sub()
                                       For Each Open As frmMsgOk In Application.OpenForms.OfType(Of frmMsgOk)().ToList()
                                           Msgs.Add(Open.lblMsg.Text) : Open.Close()
                                       Next
                                   End Sub
                T.Start()
                F.Show()
                F.txtFormatName.TextBox1.Text = "Dup Fmt"
                F.GetType().GetMethod("txtFormatName_Validated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.txtFormatName, EventArgs.Empty})
            End Using
            Assert.Equal({"Format Name Already Exists."}, Msgs)
        Finally
            GALRAZO.GlobalConstant.KP_Query("delete from Master1 where MasterType = 205 and Name = 'Dup Fmt'", 1)
        End Try
    End Sub
End Class
