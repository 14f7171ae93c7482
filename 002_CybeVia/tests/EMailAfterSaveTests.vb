' A sale is saved through frmInventryVch with its series switched to send e-mail after saving. The
' test then checks which voucher, PDF file and print format the e-mail dialog received. The
' series' five flags are read before the change and written back in the Finally block, so the
' shared company keeps its settings even if the save throws. A 200 ms Timer goes through the open
' modal windows, records the e-mail dialog's fields and closes that dialog.
Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' A sale of a series with Send E-Mail After Saving on opens the e-mail dialog for the saved sale, with its PDF in the
' format the series' e-mail setup names, as Alt+E does.
Public Class EMailAfterSaveTests
    <Fact>
    Public Sub SaleSaved_OpensTheEMailDialog_WithItsPdfInTheConfiguredFormat()
        TestCompany.Open()
        If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New CybeVia.PdfFontResolver()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Mail Pen", .MCName = 201}, Nothing, Nothing)
        Dim Series As Long = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 9)
        Dim Row As String = "Select S.B21, S.B31, T.v12, T.v13, T.b21 From SeriesConfig S, SeriesConfig2 T Where S.Code = T.Code And S.Code = " & Series
        ' Five values from the joined SeriesConfig and SeriesConfig2 row are kept, in the order
        ' B21, B31, v12, v13, b21, so that they can be restored afterwards.
        Dim Before As Object() = Enumerable.Range(0, 5).Select(Function(I) TestCompany.Rows(Row).Fields(I).Value).ToArray()
        ' Send E-Mail After Saving on (print after saving off), one e-mail format (the seeded sale format) with its prompt on.
        TestCompany.Exec("Update SeriesConfig Set B21 = -1, B31 = 0 Where Code = " & Series)
        ' v13 is set from v2, so the format expected in the dialog is the one v2 names. Format
        ' reads v2 to get that name.
        TestCompany.Exec("Update SeriesConfig2 Set v12 = 1, v13 = v2, b21 = -1 Where Code = " & Series)
        Dim Format As String = GlobalConstant.C_MS.MasterCode2Name(TestCompany.Rows("Select v2 From SeriesConfig2 Where Code = " & Series).Fields(0).Value)
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim Mailed As Long = 0, Attached As String = "", FormatShown As String = ""
        Dim F As New CybeVia.frmInventryVch With {.InventryVchtype = 9, .tmpSeriescode = Series}
        Using T As New Timer With {.Interval = 200}
            ' The e-mail dialog is noted and closed; the print dialog and its preview end themselves once it closes.
            AddHandler T.Tick, Sub()
                                   For Each Open As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                       If TypeOf Open Is CybeVia.FrmSendEmail Then
                                           Mailed = CType(Open, CybeVia.FrmSendEmail).VchCode
                                           Attached = CType(Open, CybeVia.FrmSendEmail).txtAttchedFileName.TextBox1.Text
                                           ' The format is taken from the first open
                                           ' FrmPrintingPreview instead of the e-mail dialog, so
                                           ' the assertion compares against the format that the
                                           ' preview was rendered with.
                                           FormatShown = Application.OpenForms.OfType(Of CybeVia.FrmPrintingPreview).First().P_FormatName
                                       ElseIf TypeOf Open Is CybeVia.frmVchPrint Or TypeOf Open Is CybeVia.FrmPrintingPreview Then
                                           Continue For
                                       End If
                                       Open.Close()
                                   Next
                               End Sub
            T.Start()
            Try
                F.Show()
                Dim FormID As String = CStr(F.GetType().GetField("FormID", Flags).GetValue(F))
                Dim ItemCode As Long = GlobalConstant.C_MS.MasterName2Code("Mail Pen", 6, 0)
                ' The single line, 2 x 10 = 20, is written straight into Tran2 under the FormID
                ' read from the open form, so that SaveInvVch saves it as the voucher's line.
                GlobalConstant.KP_Query("Insert into Tran2 (FormID, SrNo, ItemCode, ItemName, MainQty, ListPriceMU, NetPriceAllUnit, NetAmt, CurrencyRate) values (?, 0, ?, 'Mail Pen', 2, 10, 10, 20, 1)", 2, FormID, ItemCode)
                F.GetType().GetMethod("SaveInvVch", Flags).Invoke(F, {False})
            Finally
                F.Close() : F.Dispose()
                ' SqlOf turns each kept value into SQL text: Null for Nothing or DBNull, and
                ' otherwise its number. For example, a value of True read back becomes -1 through
                ' CDbl.
                Dim SqlOf As Func(Of Object, String) = Function(V) If(V Is Nothing OrElse IsDBNull(V), "Null", CStr(CDbl(V)))
                TestCompany.Exec("Update SeriesConfig Set B21 = " & SqlOf(Before(0)) & ", B31 = " & SqlOf(Before(1)) & " Where Code = " & Series)
                TestCompany.Exec("Update SeriesConfig2 Set v12 = " & SqlOf(Before(2)) & ", v13 = " & SqlOf(Before(3)) & ", b21 = " & SqlOf(Before(4)) & " Where Code = " & Series)
            End Try
        End Using
        ' The highest VchCode of voucher type 9 in this series is taken as the sale just saved,
        ' and it must equal the code the e-mail dialog was opened for.
        Dim Saved As Long = CLng(TestCompany.Rows("Select Max(VchCode) From Tran1 Where VchType = 9 And SeriesCode = " & Series).Fields(0).Value)
        Assert.Equal(Saved, Mailed)
        Assert.Equal(Format, FormatShown)
        Assert.True(IO.File.Exists(Attached) AndAlso Attached.EndsWith(".pdf"), Attached)
    End Sub
End Class
