' The e-way bill JSON of one voucher in the portal's bulk-upload layout (version 1.0.0621): sales (9)
' and purchase returns (10) are outward supplies, purchases (2) and sales returns (3) inward; the
' party is named as KpListDefault1 and the items as KpListDefault2 chooses.
Partial Public Class frmVchEwayBillFilter
    Private Function GenerateJson(ByVal VchCodeArg As Object) As String
        Dim VchCode As Long = CLng(Val(VchCodeArg))
        Dim H = GstJsonRow("Select * From Tran1 Where vchcode = ?", VchCode)
        Dim Tr = GstJsonRow("Select * From VchTransport Where vchcode = ?", VchCode)
        Dim P = GstJsonParty(CLng(GstN(H, "v1")), KpListDefault1.TextBox1.Text)
        Dim Items = GstJsonItems(VchCode, KpListDefault2.TextBox1.Text, False)
        vchno = GstS(H, "VchNo")
        ' Any type other than 9 or 10 counts as inward, with the company as receiver.
        ' subSupplyType maps 3 to 7, 10 to 8 and all others to 1. docType is OTH for both return
        ' types, and only type 10 gets a subSupplyDesc.
        Dim VT As Integer = CInt(GstN(H, "vchtype")), Outward As Boolean = (VT = 9 Or VT = 10)
        Dim Co = CompanyInfoIxdatix
        Dim CoAddr As String = Trim(Co.Add1 & " " & Co.Add2), CoPlace As String = Trim(Co.Add3 & " " & Co.Add4)
        Dim CoState As Integer = GstStateCode(Co.GSTIN, 0), CoPin As Integer = GstPin(Co.Add1 & " " & Co.Add2 & " " & Co.Add3 & " " & Co.Add4)
        Dim PAddr As String = Trim(GstS(P, "T2") & " " & GstS(P, "T3")), PPlace As String = Trim(GstS(P, "T4") & " " & GstS(P, "T5"))
        ' A party with no GSTIN is written as URP on whichever side it stands.
        Dim PGstin As String = If(GstS(P, "T10") <> "", GstS(P, "T10"), "URP")
        ' Tax uses slots 0 CGST, 1 SGST, 2 IGST and 3 cess, while Taxable is kept apart. OthValue
        ' subtracts all of them from the voucher amount.
        Dim Lst As New Newtonsoft.Json.Linq.JArray, Tax(3) As Double, Taxable As Double
        For i As Integer = 0 To Items.Count - 1
            Dim D = Items(i)
            Taxable += GstN(D, "AmtBeforeTax") : Tax(0) += GstN(D, "CGSTAmt") : Tax(1) += GstN(D, "SGSTAmt") : Tax(2) += GstN(D, "IGSTAmt") : Tax(3) += GstN(D, "CessIGSTAmt")
            ' hsnCode goes through Val, so a blank HSN becomes 0. Each rate is written only when
            ' its amount is non-zero, so a line with an IGST rate but no IGST amount reports
            ' igstRate 0.
            Lst.Add(New Newtonsoft.Json.Linq.JObject From {{"itemNo", i + 1}, {"productName", GstS(D, "ProductName")}, {"productDesc", GstS(D, "ProductName")},
                {"hsnCode", CLng(Val(GstS(D, "Hsn")))}, {"quantity", GstN(D, "MainQty")}, {"qtyUnit", UCase(GstS(D, "UnitName"))}, {"taxableAmount", GstN(D, "AmtBeforeTax")},
                {"sgstRate", If(GstN(D, "SGSTAmt") <> 0, GstN(D, "SGSTPer"), 0)}, {"cgstRate", If(GstN(D, "CGSTAmt") <> 0, GstN(D, "CGSTPer"), 0)}, {"igstRate", If(GstN(D, "IGSTAmt") <> 0, GstN(D, "IGSTPer"), 0)}, {"cessRate", GstN(D, "CessIGSTPer")}, {"cessNonAdvol", 0}})
        Next
        ' transMode is chosen from this first character. A digit is used as the code itself. R
        ' gives 2 only when the text starts with RAIL, so "Rail" gives 2 and "Road" gives 1. A
        ' gives 3, S gives 4, and anything else, blank included, gives 1.
        Dim ModeTr As String = UCase(Strings.Left(GstS(Tr, "ModeTransport"), 1))
        ' The from and to fields swap between company and party on Outward, and the actual state
        ' codes repeat the plain ones. transDistance uses DisInKm when positive, else the party's
        ' T72, and a blank becomes 0. transDocDate is filled only with a GR number and a non-null
        ' Dated. Spaces are stripped from the vehicle number, so "AB 12 CD 3456" becomes
        ' "AB12CD3456".
        Dim Bill As New Newtonsoft.Json.Linq.JObject From {
            {"userGstin", Co.GSTIN}, {"supplyType", If(Outward, "O", "I")}, {"subSupplyType", If(VT = 3, 7, If(VT = 10, 8, 1))}, {"subSupplyDesc", If(VT = 10, "Purchase Return", "")},
            {"docType", If(VT = 3 Or VT = 10, "OTH", "INV")}, {"docNo", vchno}, {"docDate", Format(H("dated"), "dd\/MM\/yyyy")}, {"transType", 1},
            {"fromGstin", If(Outward, Co.GSTIN, PGstin)}, {"fromTrdName", If(Outward, Co.Name, GstS(P, "PartyName"))}, {"fromAddr1", If(Outward, CoAddr, PAddr)}, {"fromAddr2", ""},
            {"fromPlace", If(Outward, CoPlace, PPlace)}, {"fromPincode", If(Outward, CoPin, CInt(P("Pin")))}, {"fromStateCode", If(Outward, CoState, CInt(P("StateCode")))}, {"actualFromStateCode", If(Outward, CoState, CInt(P("StateCode")))},
            {"toGstin", If(Outward, PGstin, Co.GSTIN)}, {"toTrdName", If(Outward, GstS(P, "PartyName"), Co.Name)}, {"toAddr1", If(Outward, PAddr, CoAddr)}, {"toAddr2", ""},
            {"toPlace", If(Outward, PPlace, CoPlace)}, {"toPincode", If(Outward, CInt(P("Pin")), CoPin)}, {"toStateCode", If(Outward, CInt(P("StateCode")), CoState)}, {"actualToStateCode", If(Outward, CInt(P("StateCode")), CoState)},
            {"totalValue", Math.Round(Taxable, 2)}, {"cgstValue", Math.Round(Tax(0), 2)}, {"sgstValue", Math.Round(Tax(1), 2)}, {"igstValue", Math.Round(Tax(2), 2)}, {"cessValue", Math.Round(Tax(3), 2)},
            {"TotNonAdvolVal", 0}, {"OthValue", Math.Round(GstN(H, "amount") - Taxable - Tax(0) - Tax(1) - Tax(2) - Tax(3), 2)}, {"totInvValue", GstN(H, "amount")},
            {"transMode", If(Val(ModeTr) > 0, CInt(Val(ModeTr)), If(ModeTr = "R" AndAlso UCase(GstS(Tr, "ModeTransport")).StartsWith("RAIL"), 2, If(ModeTr = "A", 3, If(ModeTr = "S", 4, 1))))},
            {"transDistance", CInt(Val(If(GstN(Tr, "DisInKm") > 0, GstS(Tr, "DisInKm"), GstS(P, "T72"))))}, {"transporterName", GstS(Tr, "Transport")}, {"transporterId", GstS(Tr, "TransportID")},
            {"transDocNo", GstS(Tr, "GRNo")}, {"transDocDate", If(GstS(Tr, "GRNo") <> "" AndAlso Tr.ContainsKey("Dated") AndAlso Tr("Dated") IsNot Nothing, Format(Tr("Dated"), "dd\/MM\/yyyy"), "")},
            {"vehicleNo", Replace(GstS(Tr, "Vechile"), " ", "") & ""}, {"vehicleType", "R"}, {"itemList", Lst}}
        ' The single bill is wrapped in a one-element billLists array next to the version.
        Return New Newtonsoft.Json.Linq.JObject From {{"version", "1.0.0621"}, {"billLists", New Newtonsoft.Json.Linq.JArray From {Bill}}}.ToString()
    End Function
End Class
