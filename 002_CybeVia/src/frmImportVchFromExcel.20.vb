' Part of an import form that copies rows from temporary tables into the shared vchData structure:
' GST summary lines from GSTSummary, and bill sundry lines from BSunInfo filtered by FormID. It
' also holds the handlers for the master-creation flag and tab stepping, and a helper that gives
' the next RefCode for OpenJobCardRef. Both loaders read an ADODB recordset row by row until EOF
' and copy its fields into vchData arrays. The GST loader rebuilds its array from nothing, while
' the bill sundry loader writes into existing GridBSInfo slots and copies header values (series,
' type, dates, code, number) that must already be set on vchData.
Partial Public Class frmImportVchFromExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds GridInvGSTSummary with one element per GSTSummary row, in the order the recordset
    ''' returns them.
    ''' </summary>
    Private Sub Vchdata_UdtGst()

        Dim i As Integer
        Dim rs As New ADODB.Recordset
        Dim sqlstr As String = "select * from GSTSummary"
        rs = C_EQ.RunTmpSqlQueryExecute(sqlstr, 1)
        i = 0
        ' Clears earlier contents first, so an empty recordset leaves the array as Nothing rather
        ' than a zero-length array.
        vchData.GridInvGSTSummary = Nothing
        Do Until rs.EOF
            ' Grows the array by one element per row and keeps the earlier elements, so index i
            ' always matches the current row.
            ReDim Preserve vchData.GridInvGSTSummary(i)
            vchData.GridInvGSTSummary(i).VchCode = rs.Fields("VchCode").Value
            vchData.GridInvGSTSummary(i).VchDate = rs.Fields("Dated").Value
            vchData.GridInvGSTSummary(i).SeriesCode = rs.Fields("SeriesCode").Value
            vchData.GridInvGSTSummary(i).VchType = rs.Fields("VchType").Value
            vchData.GridInvGSTSummary(i).Rectype = rs.Fields("RecType").Value
            vchData.GridInvGSTSummary(i).SrNo = rs.Fields("SrNo").Value
            ' Quantity columns may be null; a null one is skipped and the field keeps the default
            ' of the new element.
            If Not IsDBNull(rs.Fields("ItmMainQty").Value) Then vchData.GridInvGSTSummary(i).MainQty = rs.Fields("ItmMainQty").Value
            If Not IsDBNull(rs.Fields("ItmMainQty").Value) Then vchData.GridInvGSTSummary(i).ItemMainQty = rs.Fields("ItmMainQty").Value
            If Not IsDBNull(rs.Fields("ItmAltQty").Value) Then vchData.GridInvGSTSummary(i).ItemAltQty = rs.Fields("ItmAltQty").Value
            If Not IsDBNull(rs.Fields("ItmSubQty").Value) Then vchData.GridInvGSTSummary(i).ItemSubQty = rs.Fields("ItmSubQty").Value
            vchData.GridInvGSTSummary(i).Vchno = rs.Fields("VchNo").Value
            vchData.GridInvGSTSummary(i).ItemCode = rs.Fields("ItemCode").Value
            vchData.GridInvGSTSummary(i).HSNCode = rs.Fields("HSNCode").Value
            vchData.GridInvGSTSummary(i).SENo = rs.Fields("SENo").Value
            vchData.GridInvGSTSummary(i).TaxCatCode = rs.Fields("TaxCat").Value
            vchData.GridInvGSTSummary(i).STPTCode = rs.Fields("STPTCode").Value
            vchData.GridInvGSTSummary(i).TaxOnMrp = rs.Fields("TaxOnMrp").Value
            If Not IsDBNull(rs.Fields("ItmMainQty").Value) Then vchData.GridInvGSTSummary(i).MainQty = rs.Fields("ItmMainQty").Value
            If Not IsDBNull(rs.Fields("ItmAltQty").Value) Then vchData.GridInvGSTSummary(i).ItemAltQty = rs.Fields("ItmAltQty").Value
            If Not IsDBNull(rs.Fields("ItmSubQty").Value) Then vchData.GridInvGSTSummary(i).ItemSubQty = rs.Fields("ItmSubQty").Value
            vchData.GridInvGSTSummary(i).PartyCode = rs.Fields("PartyCode").Value
            vchData.GridInvGSTSummary(i).PartyState = rs.Fields("PartyState").Value
            vchData.GridInvGSTSummary(i).PartyStateCode = rs.Fields("PartyStateCode").Value
            vchData.GridInvGSTSummary(i).LocalInterstate = rs.Fields("LocalInterstate").Value
            If Not IsDBNull(rs.Fields("ZeroTaxType").Value) Then vchData.GridInvGSTSummary(i).ZeroTaxType = rs.Fields("ZeroTaxType").Value
            vchData.GridInvGSTSummary(i).CompState = rs.Fields("CompState").Value
            vchData.GridInvGSTSummary(i).CompStateCode = rs.Fields("CompStateCode").Value
            vchData.GridInvGSTSummary(i).GSTRepBasis = rs.Fields("GSTRepBasis").Value
            vchData.GridInvGSTSummary(i).TypeofDealer = rs.Fields("TypeOfDealear").Value
            ' A null ActualAmt is stored as 0 explicitly rather than left unassigned.
            If Not IsDBNull(rs.Fields("ActualAmt").Value) Then vchData.GridInvGSTSummary(i).ActualSaleAmt = rs.Fields("ActualAmt").Value Else vchData.GridInvGSTSummary(i).ActualSaleAmt = 0

            vchData.GridInvGSTSummary(i).TaxableAmt = rs.Fields("TaxAmt").Value
            vchData.GridInvGSTSummary(i).TaxRate = rs.Fields("TaxRate").Value
            vchData.GridInvGSTSummary(i).RefNo = rs.Fields("RefNo").Value

            ' Region picks which rate columns are kept: 1 keeps IGSTPer and zeroes CGST/SGST, 0
            ' does the reverse, and any other value assigns none of the three.
            If STypes.Region = 1 Then
                vchData.GridInvGSTSummary(i).IGSTPer = rs.Fields("IGSTPer").Value
                vchData.GridInvGSTSummary(i).CGSTPer = 0
                vchData.GridInvGSTSummary(i).SGSTPer = 0
            ElseIf STypes.Region = 0 Then
                vchData.GridInvGSTSummary(i).IGSTPer = 0
                vchData.GridInvGSTSummary(i).CGSTPer = rs.Fields("CGSTPer").Value
                vchData.GridInvGSTSummary(i).SGSTPer = rs.Fields("SGSTPer").Value
            End If

            ' The three tax amounts are copied whatever the Region, unlike the percentages above.
            vchData.GridInvGSTSummary(i).IGSTAmt = rs.Fields("IGSTAmt").Value
            vchData.GridInvGSTSummary(i).CGSTAmt = rs.Fields("CGSTAmt").Value
            vchData.GridInvGSTSummary(i).SGSTAmt = rs.Fields("SGSTAmt").Value

            vchData.GridInvGSTSummary(i).SurchargeRate = rs.Fields("Surcharge").Value
            vchData.GridInvGSTSummary(i).SurchargeAmt = rs.Fields("SurchargeAmt").Value
            vchData.GridInvGSTSummary(i).ACessRate = rs.Fields("ACessRate").Value
            vchData.GridInvGSTSummary(i).ACessAmt = rs.Fields("ACessAmt").Value

            ' These two come from STypes rather than from the row, so every element gets the same
            ' values.
            vchData.GridInvGSTSummary(i).TaxationType = STypes.TaxType
            vchData.GridInvGSTSummary(i).TransactionType = STypes.TypeTrans
            i = i + 1
            rs.MoveNext()
        Loop
        rs.Close()

    End Sub

    ''' <summary>
    ''' Fills GridBSInfo from this form's BSunInfo rows. Each slot i is indexed without being
    ''' resized here, so the array must already have at least as many elements as there are rows.
    ''' </summary>
    Private Sub Vch_BSunGrid()

        Dim i As Integer
        Dim rs3 As New ADODB.Recordset
        Dim BsundryInfo As GALRAZO.MasterConfig.udtMasterBillSundry
        i = 0
        ' Doubling single quotes lets FormID sit inside the SQL string literal, and SrNo > -1
        ' leaves out rows with negative serials.
        rs3 = C_EQ.RunTmpSqlQueryExecute("select * from BSunInfo where  FormID = '" & Replace(FormID, "'", "''") & "' and SrNo > -1 ", 1)

        Do Until rs3.EOF = True
            ' SrNo is renumbered from the row position, not read from the table, so the third row
            ' returned gets 3.
            vchData.GridBSInfo(i).SrNo = i + 1
            vchData.GridBSInfo(i).TranType = 2 ' Bsundry Setoff


            vchData.GridBSInfo(i).SeriesCode = vchData.SeriesCode
            vchData.GridBSInfo(i).BSCode = rs3.Fields("BSCode").Value
            ' A master lookup per sundry code supplies the accounting effect, the type and BSFedAs
            ' used just below.
            BsundryInfo = GALRAZO.MasterConfig.LoadBSundryMaster(vchData.GridBSInfo(i).BSCode)
            ' SaleAffectAccounting False maps to 0 and True to 1.
            If BsundryInfo.SaleAffectAccounting = False Then
                vchData.GridBSInfo(i).BS_NonAffectiveNature = 0
            Else
                vchData.GridBSInfo(i).BS_NonAffectiveNature = 1
            End If

            vchData.GridBSInfo(i).BSType = BsundryInfo.Type

            vchData.GridBSInfo(i).VchType = vchData.VchType
            vchData.GridBSInfo(i).VchDate = vchData.VchDate
            vchData.GridBSInfo(i).VchDualDate = vchData.VchDualDate

            vchData.GridBSInfo(i).VchCode = vchData.VchCode
            vchData.GridBSInfo(i).Vchno = vchData.Vchno

            vchData.GridBSInfo(i).Calculate = rs3.Fields("Calculateon").Value
            vchData.GridBSInfo(i).Percentage = rs3.Fields("Percentage").Value
            vchData.GridBSInfo(i).Amount = rs3.Fields("Amount").Value

            vchData.GridBSInfo(i).AccountPost = rs3.Fields("AccountPost").Value
            vchData.GridBSInfo(i).AccountPartyPost = rs3.Fields("AccountPartyPost").Value
            vchData.GridBSInfo(i).BSPerRs = BsundryInfo.BSFedAs

            '--- For Foreign Currency Transaction
            vchData.GridBSInfo(i).BS_MultiCurrency = rs3.Fields("BS_MultiCurrency").Value
            ' The array is not cleared first, so when one of these currency columns is null the
            ' slot keeps whatever value it held before.
            If Not IsDBNull(rs3.Fields("BS_CurrCode").Value) Then vchData.GridBSInfo(i).BS_CurrCode = rs3.Fields("BS_CurrCode").Value
            If Not IsDBNull(rs3.Fields("BS_CurrRate").Value) Then vchData.GridBSInfo(i).BS_CurrRate = rs3.Fields("BS_CurrRate").Value
            If Not IsDBNull(rs3.Fields("BS_Adjustment").Value) Then vchData.GridBSInfo(i).BS_Adjustment = rs3.Fields("BS_Adjustment").Value
            '--- End of Foreign Currency

            i = i + 1
            rs3.MoveNext()

        Loop
        rs3.Close()

    End Sub

    Private Sub txtNewMC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewMC.Load

    End Sub

    Private Sub txtNewMC_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewMC.Text_Change
        ' Only the exact text "N" hides the MC group label and box; any other text, including
        ' empty, shows them.
        If txtNewMC.TextBox1.Text = "N" Then
            lblMcGrp.Visible = False
            txtMCGrp.Visible = False
        Else
            lblMcGrp.Visible = True
            txtMCGrp.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Saves the format before moving to the next tab, then refreshes which fields are visible
    ''' there.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        saveFormat()
        TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
        VisibleText_Setting()
    End Sub

    ''' <summary>
    ''' Returns the highest RefCode in OpenJobCardRef plus one, for example 42 when the maximum is
    ''' 41.
    ''' </summary>
    Private Function GetMaxRefcode() As Long

        Dim SqlStr As String
        Dim rs As New ADODB.Recordset
        SqlStr = "select max(RefCode) as vcode from OpenJobCardRef "
        rs = C_EQ.RunSqlQueryReturn(SqlStr, 1)
        ' The default of 1 covers an empty table, where MAX yields a single row holding null.
        GetMaxRefcode = 1
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields("vcode").Value) Then
                GetMaxRefcode = rs.Fields("vcode").Value + 1
            End If
        End If
    End Function
End Class
