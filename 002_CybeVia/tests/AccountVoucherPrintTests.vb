Imports System.Reflection
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' A payment printed in its Standard document (format 1331) through the print engine: a row per account line of the
' payment, its amount on its debit or credit side, and the totals of both sides.
Public Class AccountVoucherPrintTests
    <Fact>
    Public Sub StandardPayment_PrintsARowPerAccountLineOnItsSide()
        TestCompany.Open()
        If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New CybeVia.PdfFontResolver()
        Dim SubType As Long
        MasterConfig.SetAccountMaster(New MasterConfig.udtMasterAcc With {.Name = "AVP Bank", .UnderGrp = GlobalConstant.C_MS.MasterName2Code("Bank Accounts", 1, SubType)})
        For Each Party As String In {"AVP Ravi", "AVP Meena"}
            MasterConfig.SetAccountMaster(New MasterConfig.udtMasterAcc With {.Name = Party, .UnderGrp = GlobalConstant.C_MS.MasterName2Code("Sundry Creditors", 1, SubType)})
        Next
        Dim Vch As New AccountingVoucherUDT.TranHeaderDetails With {.SeriesCode = 260, .VchDate = New Date(2024, 4, 8), .Vchno = "AVP1", .amount = 3345}
        Vch.GridInfo = New List(Of AccountingVoucherUDT.TranAccBodyDetails) From {
            New AccountingVoucherUDT.TranAccBodyDetails With {.DC_Nature = 1, .Mastercode1 = GlobalConstant.C_MS.MasterName2Code("AVP Ravi", 2, SubType), .DebitAmt = 1000},
            New AccountingVoucherUDT.TranAccBodyDetails With {.DC_Nature = 1, .Mastercode1 = GlobalConstant.C_MS.MasterName2Code("AVP Meena", 2, SubType), .DebitAmt = 2345},
            New AccountingVoucherUDT.TranAccBodyDetails With {.DC_Nature = 2, .Mastercode1 = GlobalConstant.C_MS.MasterName2Code("AVP Bank", 2, SubType), .CreditAmt = 3345}}
        Dim Code As Long = New AccountingVoucherUDT().SaveAccVoucher(Vch, 19, 0)
        Try
            Dim Page As String
            Using P As New CybeVia.FrmPrintingPreview With {.VchCode = Code, .VchType = 19, .MasterFormatCode = 1331, .MastType = 105}
                P.GetType().GetMethod("BuildPages", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(P, {1})
                Page = P.GetType().GetField("txtFinalPrinting", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(P)
            End Using
            ' Each printed line's fields as the engine fills them: the row its {NewCreate_SrNo,n} names, "|" between fields.
            Dim Values = Function(L As String) String.Join("|", Text.RegularExpressions.Regex.Matches(L, "\{(\w+),\d+,[LRC]\}").Cast(Of Text.RegularExpressions.Match).Select(Function(M) CStr(CallByName(New PrintFuntions, M.Groups(1).Value, CallType.Method, Code, CLng(Val(Text.RegularExpressions.Regex.Match(L, "NewCreate_SrNo,(\d+)").Groups(1).Value))))))
            Dim Rows = Split(Page, vbCrLf).Where(Function(L) L.Contains("Amount") And L.Contains(",13,R}")).Select(Values).ToArray()
            Assert.Equal({"AVP Ravi|1,000.00|", "AVP Meena|2,345.00|", "AVP Bank||3,345.00", "3,345.00|3,345.00"}, Rows)
        Finally
            GlobalConstant.KP_Query("delete from Tran2 where VchCode = ?", 1, Code)
            GlobalConstant.KP_Query("delete from Tran1 where VchCode = ?", 1, Code)
        End Try
    End Sub
End Class
