' The e-invoice JSON of one voucher in the IRP schema (version 1.1): sales (9) INV, sales returns (3)
' CRN, purchase returns (10) DBN; party named as KpListDefault1, items as KpListDefault2, HSN from
' the item master or the voucher line as KpListDefault3 chooses.
Partial Public Class frmVchEInvoiceBillFilter
    ''' <summary>
    ''' VchCodeArg passes through Val before CLng, so non-numeric text becomes 0 instead of raising
    ''' a conversion error. The header row, party and item lines are then read for that one code,
    ''' and the voucher number is also left in the form-level vchno.
    ''' </summary>
    Private Function GenerateJson(ByVal VchCodeArg As Object) As String
        Dim VchCode As Long = CLng(Val(VchCodeArg))
        Dim H = GstJsonRow("Select * From Tran1 Where vchcode = ?", VchCode)
        Dim P = GstJsonParty(CLng(GstN(H, "v1")), KpListDefault1.TextBox1.Text)
        Dim Items = GstJsonItems(VchCode, KpListDefault2.TextBox1.Text, KpListDefault3.TextBox1.Text = "Voucher")
        vchno = GstS(H, "VchNo")
        Dim VT As Integer = CInt(GstN(H, "vchtype"))
        Dim Co = CompanyInfoIxdatix
        Dim CoState As Integer = GstStateCode(Co.GSTIN, 0)
        ' Tot keeps the line sums in fixed slots: 0 assessable, 1 CGST, 2 SGST, 3 IGST, 4 cess.
        ' ValDtls and TaxTot read the same slots, so the order must stay aligned.
        Dim Lst As New Newtonsoft.Json.Linq.JArray, Tot(4) As Double
        For i As Integer = 0 To Items.Count - 1
            Dim D = Items(i)
            Dim Ass As Double = GstN(D, "AmtBeforeTax"), Qty As Double = GstN(D, "MainQty")
            ' Each line total is rounded to 2 places. Tot adds the unrounded amounts and rounds
            ' only in ValDtls. Example: assessable 100 with CGST 9 and SGST 9 gives TotItemVal
            ' 118.
            Dim ItemVal As Double = Math.Round(Ass + GstN(D, "CGSTAmt") + GstN(D, "SGSTAmt") + GstN(D, "IGSTAmt") + GstN(D, "CessIGSTAmt"), 2)
            Tot(0) += Ass : Tot(1) += GstN(D, "CGSTAmt") : Tot(2) += GstN(D, "SGSTAmt") : Tot(3) += GstN(D, "IGSTAmt") : Tot(4) += GstN(D, "CessIGSTAmt")
            ' GstRt is the IGST rate when it is positive, else CGST plus SGST, e.g. 9 + 9 = 18.
            ' UnitPrice falls back to the assessable amount when Qty is 0, which avoids dividing
            ' by zero. Discount is fixed at 0, so TotAmt equals AssAmt.
            Lst.Add(New Newtonsoft.Json.Linq.JObject From {{"SlNo", CStr(i + 1)}, {"PrdDesc", GstS(D, "ProductName")}, {"IsServc", "N"}, {"HsnCd", GstS(D, "Hsn")},
                {"Qty", Qty}, {"Unit", UCase(GstS(D, "UnitName"))}, {"UnitPrice", If(Qty <> 0, Math.Round(Ass / Qty, 2), Ass)}, {"TotAmt", Ass}, {"Discount", 0}, {"AssAmt", Ass},
                {"GstRt", If(GstN(D, "IGSTPer") > 0, GstN(D, "IGSTPer"), GstN(D, "CGSTPer") + GstN(D, "SGSTPer"))}, {"IgstAmt", GstN(D, "IGSTAmt")}, {"CgstAmt", GstN(D, "CGSTAmt")},
                {"SgstAmt", GstN(D, "SGSTAmt")}, {"CesRt", GstN(D, "CessIGSTPer")}, {"CesAmt", GstN(D, "CessIGSTAmt")}, {"TotItemVal", ItemVal}})
        Next
        ' OthChrg takes whatever part of the voucher amount the item lines do not carry. Example:
        ' amount 1190 against 1000 assessable and 180 tax gives 10.
        Dim Amt As Double = GstN(H, "amount"), TaxTot As Double = Tot(0) + Tot(1) + Tot(2) + Tot(3) + Tot(4)
        ' Any voucher type other than 3 or 10 is written as INV. TrdNm falls back to the company
        ' name when the print name is empty, and Loc falls back to the state when Add4 is empty.
        Dim J As New Newtonsoft.Json.Linq.JObject From {
            {"Version", "1.1"},
            {"TranDtls", New Newtonsoft.Json.Linq.JObject From {{"TaxSch", "GST"}, {"SupTyp", "B2B"}, {"RegRev", "N"}, {"IgstOnIntra", "N"}}},
            {"DocDtls", New Newtonsoft.Json.Linq.JObject From {{"Typ", If(VT = 3, "CRN", If(VT = 10, "DBN", "INV"))}, {"No", vchno}, {"Dt", Format(H("dated"), "dd\/MM\/yyyy")}}},
            {"SellerDtls", New Newtonsoft.Json.Linq.JObject From {{"Gstin", Co.GSTIN}, {"LglNm", Co.Name}, {"TrdNm", If(Co.PrintName <> "", Co.PrintName, Co.Name)}, {"Addr1", Trim(Co.Add1 & " " & Co.Add2)},
                {"Addr2", Co.Add3}, {"Loc", If(Co.Add4 <> "", Co.Add4, Co.State)}, {"Pin", GstPin(Co.Add1 & " " & Co.Add2 & " " & Co.Add3 & " " & Co.Add4)}, {"Stcd", CStr(CoState)}, {"Ph", Co.TelNo}, {"Em", Co.Email}}},
            {"BuyerDtls", New Newtonsoft.Json.Linq.JObject From {{"Gstin", GstS(P, "T10")}, {"LglNm", GstS(P, "PartyName")}, {"TrdNm", GstS(P, "PartyName")}, {"Pos", CStr(P("StateCode"))},
                {"Addr1", Trim(GstS(P, "T2") & " " & GstS(P, "T3"))}, {"Addr2", GstS(P, "T4")}, {"Loc", If(GstS(P, "T5") <> "", GstS(P, "T5"), GstS(P, "T4"))}, {"Pin", CInt(P("Pin"))}, {"Stcd", CStr(P("StateCode"))}}},
            {"ItemList", Lst},
            {"ValDtls", New Newtonsoft.Json.Linq.JObject From {{"AssVal", Math.Round(Tot(0), 2)}, {"CgstVal", Math.Round(Tot(1), 2)}, {"SgstVal", Math.Round(Tot(2), 2)}, {"IgstVal", Math.Round(Tot(3), 2)},
                {"CesVal", Math.Round(Tot(4), 2)}, {"Discount", 0}, {"OthChrg", Math.Round(Amt - TaxTot, 2)}, {"RndOffAmt", 0}, {"TotInvVal", Amt}}}}
        ' JObject.ToString() without arguments returns indented JSON.
        Return J.ToString()
    End Function
End Class
