Partial Class FrmReceiptVch
    ' The voucher's optional fields on the Other Info tab, as frmVchOptFld lays them out: the captions of the series'
    ' optional fields (up to the first blank one) in LbOfName1-20 and the values held in OFld_Vch in lblOfValue1-20.
    Private Sub LoadOfValues()
        LB = {LbOfName1, LbOfName2, LbOfName3, LbOfName4, LbOfName5, LbOfName6, LbOfName7, LbOfName8, LbOfName9, LbOfName10, LbOfName11, LbOfName12, LbOfName13, LbOfName14, LbOfName15, LbOfName16, LbOfName17, LbOfName18, LbOfName19, LbOfName20}
        LBV = {lblOfValue1, lblOfValue2, lblOfValue3, lblOfValue4, lblOfValue5, lblOfValue6, lblOfValue7, lblOfValue8, lblOfValue9, lblOfValue10, lblOfValue11, lblOfValue12, lblOfValue13, lblOfValue14, lblOfValue15, lblOfValue16, lblOfValue17, lblOfValue18, lblOfValue19, lblOfValue20}
        Dim Fields() As ConfigurationInfo.udtVchOptFldRow = C_Config.LoadVoucherSeriesConfig(tmpSeriescode, "").udtMasterOptionalFld
        Dim Shown As Boolean = True
        For i As Integer = 0 To 19
            Shown = Shown AndAlso Fields IsNot Nothing AndAlso i <= UBound(Fields) AndAlso Len(Fields(i).Caption) > 0
            LB(i).Text = If(Shown, Fields(i).Caption, "")
            LBV(i).Text = If(Shown, ": " & C_MS.MasterOptFldCode2Name(If(OFld_Vch Is Nothing OrElse i > UBound(OFld_Vch), "", OFld_Vch(i))), "")
        Next
    End Sub
End Class
