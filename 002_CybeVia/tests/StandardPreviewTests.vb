Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Standard Document Setting > Sales > Preview (frmStandardPrintDesign, format 1321) previews the Standard format on the
' latest saved sale, each of its lines as its print has them; on a type with no voucher yet (Gate Pass In, format 1334)
' it previews the format alone.
Public Class StandardPreviewTests
    ' Preview on the designer of format Code for voucher type VchType: the voucher and the page text it was shown with.
    Private Shared Function Preview(Code As Long, VchType As Integer) As Tuple(Of Long, String)
        Dim Shown As Tuple(Of Long, String) = Nothing
        Using F As New CybeVia.frmStandardPrintDesign With {.tmpVchType = VchType, .ModMasterCode = Code, .MasterType = 105, .PrintingTypeInvAccount = 1}, T As New Timer With {.Interval = 200}
            F.Show()
            AddHandler T.Tick, Sub()
                                   For Each P As CybeVia.FrmPrintingPreview In Application.OpenForms.OfType(Of CybeVia.FrmPrintingPreview)()
                                       Shown = Tuple.Create(P.VchCode, CStr(GetType(CybeVia.FrmPrintingPreview).GetField("txtFinalPrinting", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(P)))
                                   Next
                                   Application.OpenForms.Cast(Of Form).LastOrDefault(Function(o) o.Modal)?.Close()
                               End Sub
            T.Start()
            GetType(CybeVia.frmStandardPrintDesign).GetMethod("cmdPreview_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
        End Using
        Return Shown
    End Function

    <Fact>
    Public Sub StandardDocumentSetting_Preview_ShowsTheLatestVoucherOfItsType()
        TestCompany.Open()
        If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New CybeVia.PdfFontResolver()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "Preview Pen", .MCName = 201}, Nothing, Nothing)
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.SeriesCode = 258, .VchDate = New Date(2024, 4, 12), .Vchno = "PV1", .Party = 1083, .MatCent = 201, .SalePurType = "1183"}
        Vch.GridInfo = {1, 2}.Select(Function(N) New InventryVoucherUDT.TranInvBodyDetails With {.ItemCode = GlobalConstant.C_MS.MasterName2Code("Preview Pen", 6, 0), .SrNo = N, .MatCentCode = 201, .MainQty = N, .ListPriceMU = 10, .NetAmt = N * 10}).ToArray()
        Dim Sale As Long = New InventryVoucherUDT().SaveInvVoucher(Vch, 9, Nothing, 0, "PVSA", Date.MinValue, False, False)
        ' Preview stores the setting on screen first; the stored settings are put back after.
        GlobalConstant.KP_Query("create table SPV_Keep as select * from StandardPrintSetting where [code] in (1321, 1334)", 1)
        Try
            Dim Shown As Tuple(Of Long, String) = Preview(1321, 9)
            Assert.Equal(Sale, Shown.Item1)
            Assert.Contains("{NewCreate_SrNo,2}", Shown.Item2)
            Assert.Equal(0, Preview(1334, 28).Item1)
        Finally
            CybeVia.GlobalVariables.DeleteInvTransaction(Sale, False)
            GlobalConstant.KP_Query("delete from StandardPrintSetting where [code] in (1321, 1334)", 1)
            GlobalConstant.KP_Query("insert into StandardPrintSetting select * from SPV_Keep", 1)
            GlobalConstant.KP_Query("drop table SPV_Keep", 1)
        End Try
    End Sub

    ' A footer of one line on a format of 3 footer lines takes 3 lines of the page, padded with 2 blank ones.
    <Fact>
    Public Sub Footer_TakesItsLineCountOfThePage()
        Using P As New CybeVia.FrmPrintingPreview
            Dim Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
            GetType(CybeVia.FrmPrintingPreview).GetField("PageFooter_Format", Flags).SetValue(P, "{TEXT,Thank You,20,L}")
            GetType(CybeVia.FrmPrintingPreview).GetField("PageFooter_Lines", Flags).SetValue(P, 3)
            GetType(CybeVia.FrmPrintingPreview).GetField("txtPageCoding", Flags).SetValue(P, "")
            GetType(CybeVia.FrmPrintingPreview).GetMethod("PrintFooter", Flags).Invoke(P, Nothing)
            Assert.Equal("{TEXT,Thank You,20,L}" & vbCrLf & vbCrLf & vbCrLf, CStr(GetType(CybeVia.FrmPrintingPreview).GetField("txtPageCoding", Flags).GetValue(P)))
        End Using
    End Sub

    ' The page layout printed twice from the same form (a second preview, or Print after the preview): the second job
    ' draws the layout's line as the first did.
    <Fact>
    Public Sub LayoutPrintedTwice_SecondJobDrawsItToo()
        TestCompany.Open()
        If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New CybeVia.PdfFontResolver()
        Using P As New CybeVia.FrmPrintingPreview
            Dim Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
            Dim Inked As New List(Of Integer)
            For Job As Integer = 1 To 2
                GetType(CybeVia.FrmPrintingPreview).GetField("txtPageCoding", Flags).SetValue(P, "{TEXT,Thank You,20,L}")
                Using Bmp As New System.Drawing.Bitmap(827, 1169), G As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(Bmp)
                    G.Clear(System.Drawing.Color.White) : G.PageUnit = System.Drawing.GraphicsUnit.Pixel
                    GetType(CybeVia.FrmPrintingPreview).GetMethod("PrintDocument1_PrintPage", Flags).Invoke(P, {P, New System.Drawing.Printing.PrintPageEventArgs(G, New System.Drawing.Rectangle(50, 50, 727, 1069), New System.Drawing.Rectangle(0, 0, 827, 1169), Nothing)})
                    ' Dark dots in the first row's band, below the frame's top edge.
                    Dim N As Integer = 0
                    For X As Integer = 14 To 400
                        For Y As Integer = 52 To 80
                            If Bmp.GetPixel(X, Y).GetBrightness() < 0.5 Then N += 1
                        Next
                    Next
                    Inked.Add(N)
                End Using
            Next
            Assert.True(Inked(0) > 20)
            Assert.Equal(Inked(0), Inked(1))
        End Using
    End Sub
End Class
