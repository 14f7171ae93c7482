''' <summary>
''' Builds the data block for printing a "previous bill" of a sales voucher series, plus the plain
''' structures that hold print values for account masters, item masters and a few on/off settings.
''' LoadMacPrevBill picks one voucher: either the highest vchcode in the series, or the highest one
''' below a given code. It then runs a chain of queries and fills a udtMacPrevBill with display
''' strings. The first query supplies VchCode, which the unit, settlement and optional-field queries
''' filter on. The billing party, voucher party and cash queries instead find the same voucher again
''' through their own TOP 1 selection with the same series and bound. Every string field gets a
''' default before its query runs, so an empty result still returns printable values.
''' </summary>
Module MiscellanInfo

    'Sales Print Bill Details Macro
    Public Structure udtMacPrevBill
        ''' <summary>
        ''' This is the only numeric field. It is set from the vchcode column only when the first
        ''' query returns a row; otherwise it keeps the structure default of 0. Passing a returned
        ''' non-zero value back to LoadMacPrevBill as tmppVchcode selects the voucher just before it
        ''' in the same series.
        ''' </summary>
        Public Voucher_Code As Long
        ''' <summary>
        ''' Each field from here on is a String. LoadMacPrevBill assigns each one a default (an
        ''' empty string or KPCurrencyFormat(0, 2)) before its query, so a caller never receives
        ''' Nothing for any of them.
        ''' </summary>
        Public Voucher_No_Prev As String
        Public Voucher_Date_Prev As String
        ''' <summary>
        ''' Main, alternate and sub quantities are the sums of the tran2 columns v1, v5 and v8 over
        ''' the voucher's trantype 1 lines. The sign is dropped before formatting, so a sum of -12
        ''' and a sum of 12 both print the same.
        ''' </summary>
        Public Total_Main_Qty_Prev As String
        ''' <summary>
        ''' The unit fields hold a name from C_MS.MasterCode2Name only when every trantype 1 line of
        ''' the voucher carries the same unit code. With no lines, or with two or more distinct
        ''' codes, they hold the literal "Unit".
        ''' </summary>
        Public Total_Main_Unit_Prev As String
        Public Total_Alt_Qty_Prev As String
        Public Total_Alt_Unit_Prev As String
        Public Total_Sub_Qty_Prev As String
        Public Total_Sub_Unit_Prev As String
        ''' <summary>
        ''' The grand total comes from tran1.amount on the voucher header. The before-tax amount is
        ''' the sum of tran2.v52 over the trantype 1 lines, and Tax_Amt_Prev is the first minus the
        ''' second, all passed through KPCurrencyFormat with 2.
        ''' </summary>
        Public Amount_Grand_Total_Prev As String
        Public Amount_Before_Tax_Prev As String
        Public Tax_Amt_Prev As String
        ''' <summary>
        ''' Concatenation of "account name : " and "amount;" pieces for the cash, three card, cheque
        ''' and party settlement columns, in that fixed order. Empty when the voucher has no
        ''' SETTLEMENT row.
        ''' </summary>
        Public Settlement_Detail_Prev As String
        ''' <summary>
        ''' OpField1 to OpField20 map one-to-one onto columns OP1 to OP20 of the voucher's
        ''' VCHOTHERINFO row, each passed through C_MS.MasterOptFldCode2Name.
        ''' </summary>
        Public Voucher_OpField1_Prev As String
        Public Voucher_OpField2_Prev As String
        Public Voucher_OpField3_Prev As String
        Public Voucher_OpField4_Prev As String
        Public Voucher_OpField5_Prev As String
        Public Voucher_OpField6_Prev As String
        Public Voucher_OpField7_Prev As String
        Public Voucher_OpField8_Prev As String
        Public Voucher_OpField9_Prev As String
        Public Voucher_OpField10_Prev As String
        Public Voucher_OpField11_Prev As String
        Public Voucher_OpField12_Prev As String
        Public Voucher_OpField13_Prev As String
        Public Voucher_OpField14_Prev As String
        Public Voucher_OpField15_Prev As String
        Public Voucher_OpField16_Prev As String
        Public Voucher_OpField17_Prev As String
        Public Voucher_OpField18_Prev As String
        Public Voucher_OpField19_Prev As String
        Public Voucher_OpField20_Prev As String
        'BillingParty_Master_MacType
        Public Billing_Party_Name_Prev As String
        ''' <summary>
        ''' Billing party fields come from the billsettlement row of the chosen voucher. The state
        ''' is read as a master1 name, looked up through billsettlement.statename.
        ''' </summary>
        Public Billing_Party_Address1_Prev As String
        Public Billing_Party_Address2_Prev As String
        Public Billing_Party_Address3_Prev As String
        Public Billing_Party_Address4_Prev As String
        Public Billing_Party_State_Prev As String
        Public Billing_Party_Mobile_No_Prev As String
        Public Billing_Party_Email_ID_Prev As String
        Public Billing_Party_ITPAN_Prev As String
        Public Billing_Party_GSTIN_UIN_Prev As String
        Public Billing_Party_Aadhar_No_Prev As String
        'Voucher Party Detail
        Public Voucher_Party_Name_Prev As String
        ''' <summary>
        ''' Voucher party fields come from the master1 record whose code equals tran1.v1 of the
        ''' chosen voucher. The state is the master1 name referenced by that record's V10.
        ''' </summary>
        Public Voucher_Party_Address1_Prev As String
        Public Voucher_Party_Address2_Prev As String
        Public Voucher_Party_Address3_Prev As String
        Public Voucher_Party_Address4_Prev As String
        Public Voucher_Party_State_Prev As String
        Public Voucher_Party_Mobile_No_Prev As String
        Public Voucher_Party_Email_ID_Prev As String
        Public Voucher_Party_ITPAN_Prev As String
        Public Voucher_Party_GSTIN_UIN_Prev As String
        Public Voucher_Party_Aadhar_No_Prev As String
        ''' <summary>
        ''' Cash tendered and cash to be returned are tran1.v4 and tran1.v5 of the chosen voucher,
        ''' assigned as returned. They are formatted only when they fall back to the zero default.
        ''' </summary>
        Public Cash_Tendered_Prev As String
        Public Cash_To_Be_Return_Prev As String
    End Structure
    'Sales Print Bill Details Macro
    Public Function LoadMacPrevBill(ByVal Series_Code As Long, ByVal tmppVchcode As Long) As udtMacPrevBill
        ' The first query reads the header row of the chosen voucher and, through correlated
        ' subqueries, the line totals. So one round trip gives number, code, date, grand total,
        ' three quantity sums and the before-tax sum.
        Dim strSQL As String
        ' TOP 1 combined with the descending vchcode order below means the row returned is the
        ' highest vchcode that passes the filter, not the latest by date.
        strSQL = "select top 1 vchno,vchcode,dated,amount  "
        ' Each subquery sums only tran2 rows of this voucher with trantype=1. If the voucher has
        ' no such rows, SQL SUM returns NULL, which is why mainqty is tested with IsDBNull further
        ' down.
        strSQL = strSQL & " ,(select sum(t1.v1) from tran2 as t1 where t1.vchcode=tran1.vchcode and trantype=1) as mainqty "
        strSQL = strSQL & " ,(select sum(t2.v5) from tran2 as t2 where t2.vchcode=tran1.vchcode and trantype=1) as Altqty "
        strSQL = strSQL & " ,(select sum(t3.v8) from tran2 as t3 where t3.vchcode=tran1.vchcode and trantype=1) as Subqty "
        strSQL = strSQL & " ,(select sum(t4.v52) from tran2 as t4 where t4.vchcode=tran1.vchcode and trantype=1) as AmtBeforetax "
        ' Series_Code is the only filter in the base query, so vouchers of other series are never
        ' considered, whatever their codes.
        strSQL = strSQL & " from tran1 where seriescode=" & Series_Code & "   "
        ' For a series whose vouchers have vchcode 120, 145 and 160: a tmppVchcode of 0 selects
        ' 160, 150 selects 145, 145 selects 120, and 120 selects nothing. The same two-way choice
        ' is rebuilt for the billing party, voucher party and cash queries, so the branches must
        ' stay in step.
        If tmppVchcode = 0 Then
            strSQL = strSQL & " order by vchcode desc "
        Else
            strSQL = strSQL & " and vchcode<" & tmppVchcode & "  order by vchcode desc "
        End If
        Dim tmpRs As New ADODB.Recordset
        tmpRs = C_EQ.RunSqlQueryReturn(strSQL, 1)
        ' VchCode starts at 0 and changes only if the first query returns a row. The unit,
        ' settlement and optional-field queries all filter on it, so with no matching voucher they
        ' run against vchcode 0.
        Dim VchCode As Long = 0
        ' These defaults are set before the loop because the loop body may never run. Text fields
        ' fall back to an empty string and money fields to a formatted zero.
        LoadMacPrevBill.Voucher_No_Prev = ""
        LoadMacPrevBill.Voucher_Date_Prev = ""
        LoadMacPrevBill.Total_Main_Qty_Prev = ""
        LoadMacPrevBill.Total_Main_Unit_Prev = ""
        LoadMacPrevBill.Total_Alt_Qty_Prev = ""
        LoadMacPrevBill.Total_Alt_Unit_Prev = ""
        LoadMacPrevBill.Total_Sub_Qty_Prev = ""
        LoadMacPrevBill.Total_Sub_Unit_Prev = ""
        LoadMacPrevBill.Amount_Grand_Total_Prev = KPCurrencyFormat(0, 2)
        LoadMacPrevBill.Amount_Before_Tax_Prev = KPCurrencyFormat(0, 2)
        LoadMacPrevBill.Tax_Amt_Prev = KPCurrencyFormat(0, 2)
        LoadMacPrevBill.Settlement_Detail_Prev = ""
        LoadMacPrevBill.Voucher_OpField1_Prev = ""
        LoadMacPrevBill.Voucher_OpField2_Prev = ""
        LoadMacPrevBill.Voucher_OpField3_Prev = ""
        LoadMacPrevBill.Voucher_OpField4_Prev = ""
        LoadMacPrevBill.Voucher_OpField5_Prev = ""
        LoadMacPrevBill.Voucher_OpField6_Prev = ""
        LoadMacPrevBill.Voucher_OpField7_Prev = ""
        LoadMacPrevBill.Voucher_OpField8_Prev = ""
        LoadMacPrevBill.Voucher_OpField9_Prev = ""
        LoadMacPrevBill.Voucher_OpField10_Prev = ""
        LoadMacPrevBill.Voucher_OpField11_Prev = ""
        LoadMacPrevBill.Voucher_OpField12_Prev = ""
        LoadMacPrevBill.Voucher_OpField13_Prev = ""
        LoadMacPrevBill.Voucher_OpField14_Prev = ""
        LoadMacPrevBill.Voucher_OpField15_Prev = ""
        LoadMacPrevBill.Voucher_OpField16_Prev = ""
        LoadMacPrevBill.Voucher_OpField17_Prev = ""
        LoadMacPrevBill.Voucher_OpField18_Prev = ""
        LoadMacPrevBill.Voucher_OpField19_Prev = ""
        LoadMacPrevBill.Voucher_OpField20_Prev = ""
        ' TOP 1 limits the result to at most one row, so this loop runs once or not at all. An
        ' empty result simply skips to the later queries with the defaults intact.
        Do While Not tmpRs.EOF
            VchCode = tmpRs.Fields("vchcode").Value
            LoadMacPrevBill.Voucher_Code = VchCode
            LoadMacPrevBill.Voucher_No_Prev = Trim(tmpRs.Fields("vchno").Value)
            ' The date is rendered day-month-year with two-digit day and month and a four-digit
            ' year, separated by hyphens.
            LoadMacPrevBill.Voucher_Date_Prev = Format(tmpRs.Fields("dated").Value, "dd-MM-yyyy")
            ' The whole quantity and amount block depends on mainqty being non-null. When the
            ' voucher has no trantype 1 lines, the grand total, before-tax and tax fields keep
            ' their zero defaults even though tran1.amount holds a value.
            If Not IsDBNull(tmpRs.Fields("mainqty").Value) Then
                ' Negative sums are multiplied by -1 before formatting, so only the magnitude is
                ' printed. For example, a mainqty of -7.5 is formatted as 7.5.
                If tmpRs.Fields("mainqty").Value < 0 Then
                    LoadMacPrevBill.Total_Main_Qty_Prev = KPCurrencyFormat(tmpRs.Fields("mainqty").Value * -1, 2)
                Else
                    LoadMacPrevBill.Total_Main_Qty_Prev = KPCurrencyFormat(tmpRs.Fields("mainqty").Value, 2)
                End If
                ' The alternate and sub quantities use the same sign flip as the main quantity.
                ' They rely on the mainqty test above, and are not checked for NULL on their own.
                If tmpRs.Fields("Altqty").Value < 0 Then
                    LoadMacPrevBill.Total_Alt_Qty_Prev = KPCurrencyFormat(tmpRs.Fields("Altqty").Value * -1, 2)
                Else
                    LoadMacPrevBill.Total_Alt_Qty_Prev = KPCurrencyFormat(tmpRs.Fields("Altqty").Value, 2)
                End If
                If tmpRs.Fields("Subqty").Value < 0 Then
                    LoadMacPrevBill.Total_Sub_Qty_Prev = KPCurrencyFormat(tmpRs.Fields("Subqty").Value * -1, 2)
                Else
                    LoadMacPrevBill.Total_Sub_Qty_Prev = KPCurrencyFormat(tmpRs.Fields("Subqty").Value, 2)
                End If
                ' The grand total is read from the header column amount, not summed from the
                ' lines, so header-level charges are included here but not in AmtBeforetax.
                LoadMacPrevBill.Amount_Grand_Total_Prev = KPCurrencyFormat(tmpRs.Fields("amount").Value, 2)
                LoadMacPrevBill.Amount_Before_Tax_Prev = KPCurrencyFormat(tmpRs.Fields("AmtBeforetax").Value, 2)
                ' Tax is the grand total less the amount before tax.
                LoadMacPrevBill.Tax_Amt_Prev = KPCurrencyFormat(tmpRs.Fields("amount").Value - tmpRs.Fields("AmtBeforetax").Value, 2)
            End If

            ' MoveNext moves past the single row, which sets EOF and ends the loop.
            tmpRs.MoveNext()
        Loop
        Dim strSQL2 As String
        ' The voucher is fixed by vchcode, so grouping by v4 and vchcode returns one row per
        ' distinct v4 value on the voucher's trantype 1 lines. For example, lines with codes 7, 7
        ' and 7 give one row; lines with codes 7 and 9 give two rows.
        strSQL2 = "select v4 from tran2 where seriescode=" & Series_Code & " and trantype=1 and vchcode=" & VchCode & " group by v4,vchcode order by vchcode desc"
        Dim tmpRs2 As New ADODB.Recordset
        tmpRs2 = C_EQ.RunSqlQueryReturn(strSQL2, 1)
        ' Only exactly one row counts as a single shared unit. Both zero rows (no lines) and
        ' several rows (mixed units) fall through to the "Unit" literal.
        If tmpRs2.RecordCount = 1 Then
            ' The v4 value of the single row is passed to C_MS.MasterCode2Name, and whatever it
            ' returns becomes the printed main unit.
            LoadMacPrevBill.Total_Main_Unit_Prev = C_MS.MasterCode2Name(tmpRs2.Fields("v4").Value)
        Else
            ' "Unit" is the fallback text for the main unit when the voucher has no line unit or
            ' more than one.
            LoadMacPrevBill.Total_Main_Unit_Prev = "Unit"
        End If
        Dim strSQL3 As String
        ' This repeats the same distinct-code test for the alternate unit, using tran2.v7 instead
        ' of v4.
        strSQL3 = "select v7 from tran2 where seriescode=" & Series_Code & " and trantype=1 "
        strSQL3 = strSQL3 & " and vchcode=" & VchCode & ""
        strSQL3 = strSQL3 & "  group by v7,vchcode order by vchcode desc"
        Dim Rs_tran_ALter_Unit As New ADODB.Recordset
        ' A recordset holding one row per distinct v7 code on the voucher's trantype 1 lines.
        Rs_tran_ALter_Unit = C_EQ.RunSqlQueryReturn(strSQL3, 1)
        If Rs_tran_ALter_Unit.RecordCount = 1 Then
            LoadMacPrevBill.Total_Alt_Unit_Prev = C_MS.MasterCode2Name(Rs_tran_ALter_Unit.Fields("v7").Value)
        Else
            LoadMacPrevBill.Total_Alt_Unit_Prev = "Unit"
        End If
        Dim strSQL4 As String
        ' This repeats the same distinct-code test for the sub unit, using tran2.v10.
        strSQL4 = "select v10 from tran2 where seriescode=" & Series_Code & " and trantype=1 "
        strSQL4 = strSQL4 & " and vchcode=" & VchCode & ""
        strSQL4 = strSQL4 & "  group by v10,vchcode order by vchcode desc"
        Dim Rs_tran_Sub_Unit As New ADODB.Recordset
        Rs_tran_Sub_Unit = C_EQ.RunSqlQueryReturn(strSQL4, 1)
        ' As with the other two units, only a single distinct v10 code yields a looked-up name;
        ' zero or several codes yield "Unit".
        If Rs_tran_Sub_Unit.RecordCount = 1 Then
            LoadMacPrevBill.Total_Sub_Unit_Prev = C_MS.MasterCode2Name(Rs_tran_Sub_Unit.Fields("v10").Value)
        Else
            LoadMacPrevBill.Total_Sub_Unit_Prev = "Unit"
        End If

        ' The amount pieces start empty so that a voucher without a SETTLEMENT row, or with zero
        ' amounts, adds nothing to the concatenated detail.
        Dim CASHAMT As String = ""
        Dim CARD1AMT As String = ""
        Dim CARD2AMT As String = ""
        Dim CARD3AMT As String = ""
        Dim CHEQUEAMT As String = ""
        Dim PARTYAMT As String = ""

        ' The account-name pieces likewise start empty; each one is filled only when its subquery
        ' finds a MASTER1 name.
        Dim CASHACC As String = ""
        Dim CARD1ACC As String = ""
        Dim CARD2ACC As String = ""
        Dim CARD3ACC As String = ""
        Dim CHEQUEACC As String = ""
        Dim PARTYACC As String = ""

        Dim strSQL5 As String
        ' Column order is fixed. Indexes 0 to 5 are the six amounts and indexes 6 to 11 are the
        ' matching account names, in the same mode order. The code below reads by position, so
        ' reordering the select list would pair names with the wrong amounts.
        strSQL5 = "SELECT  CASHAMT , CARD1AMT ,CARD2AMT ,CARD3AMT , CHEQUEAMT , PARTYAMT   "
        ' Each name is a scalar subquery on MASTER1. It yields NULL when the settlement account
        ' code has no MASTER1 row, and that NULL is what the IsDBNull tests catch.
        strSQL5 = strSQL5 & ",(SELECT M1.NAME FROM MASTER1 AS M1 WHERE M1.CODE=SETTLEMENT.CASHACC) "
        strSQL5 = strSQL5 & ",(SELECT M1.NAME FROM MASTER1 AS M1 WHERE M1.CODE=SETTLEMENT.CARD1ACC) "
        strSQL5 = strSQL5 & ",(SELECT M1.NAME FROM MASTER1 AS M1 WHERE M1.CODE=SETTLEMENT.CARD2ACC) "
        strSQL5 = strSQL5 & ",(SELECT M1.NAME FROM MASTER1 AS M1 WHERE M1.CODE=SETTLEMENT.CARD3ACC) "
        strSQL5 = strSQL5 & ",(SELECT M1.NAME FROM MASTER1 AS M1 WHERE M1.CODE=SETTLEMENT.CHEQUEACC) "
        strSQL5 = strSQL5 & ",(SELECT M1.NAME FROM MASTER1 AS M1 WHERE M1.CODE=SETTLEMENT.PARTYACC) "
        ' Rows are matched on VCHCODE alone. If several rows exist, only the current first row is
        ' read.
        strSQL5 = strSQL5 & " FROM SETTLEMENT WHERE VCHCODE=" & VchCode & " "
        Dim rs1 As New ADODB.Recordset
        rs1 = C_EQ.RunSqlQueryReturn(strSQL5, 1)
        ' Without a settlement row, every piece stays empty and Settlement_Detail_Prev becomes an
        ' empty string.
        If rs1.RecordCount > 0 Then
            ' A zero amount is dropped entirely. A non-zero amount is written with a trailing ";"
            ' that separates it from the next mode's account name.
            If rs1.Fields(0).Value <> 0 Then
                CASHAMT = rs1.Fields(0).Value & ";"
            Else
                CASHAMT = ""
            End If
            If rs1.Fields(1).Value <> 0 Then
                CARD1AMT = rs1.Fields(1).Value & ";"
            Else
                CARD1AMT = ""
            End If
            If rs1.Fields(2).Value <> 0 Then
                CARD2AMT = rs1.Fields(2).Value & ";"
            Else
                CARD2AMT = ""
            End If
            If rs1.Fields(3).Value <> 0 Then
                CARD3AMT = rs1.Fields(3).Value & ";"
            Else
                CARD3AMT = ""
            End If
            If rs1.Fields(4).Value <> 0 Then
                CHEQUEAMT = rs1.Fields(4).Value & ";"
            Else
                CHEQUEAMT = ""
            End If
            If rs1.Fields(5).Value <> 0 Then
                PARTYAMT = rs1.Fields(5).Value & ";"
            Else
                PARTYAMT = ""
            End If
            ' Names are tested for NULL, not for zero, and independently of their amounts. So an
            ' account that has a name but a zero amount still contributes "name : " with nothing
            ' after it.
            If IsDBNull(rs1.Fields(6).Value) = False Then
                CASHACC = rs1.Fields(6).Value & " : "
            Else
                CASHACC = ""
            End If
            If IsDBNull(rs1.Fields(7).Value) = False Then
                CARD1ACC = rs1.Fields(7).Value & " : "
            Else
                CARD1ACC = ""
            End If
            If IsDBNull(rs1.Fields(8).Value) = False Then
                CARD2ACC = rs1.Fields(8).Value & " : "
            Else
                CARD2ACC = ""
            End If
            If IsDBNull(rs1.Fields(9).Value) = False Then
                CARD3ACC = rs1.Fields(9).Value & " : "
            Else
                CARD3ACC = ""
            End If
            If IsDBNull(rs1.Fields(10).Value) = False Then
                CHEQUEACC = rs1.Fields(10).Value & " : "
            Else
                CHEQUEACC = ""
            End If
            If IsDBNull(rs1.Fields(11).Value) = False Then
                PARTYACC = rs1.Fields(11).Value & " : "
            Else
                PARTYACC = ""
            End If
        End If
        ' With a cash account named N1 holding 500 and a first card account named N2 holding 200,
        ' and every other amount 0 and name NULL, the result is "N1 : 500;N2 : 200;".
        LoadMacPrevBill.Settlement_Detail_Prev = CASHACC & CASHAMT & CARD1ACC & CARD1AMT & CARD2ACC & CARD2AMT & CARD3ACC & CARD3AMT & CHEQUEACC & CHEQUEAMT & PARTYACC & PARTYAMT
        Dim strSQL6 As String
        ' The twenty optional-field columns of the voucher's VCHOTHERINFO row are read by name, so
        ' their order in the select list does not matter here.
        strSQL6 = "SELECT OP1,OP2,OP3,OP4,OP5,OP6,OP7,OP8,OP9,OP10,OP11,OP12,OP13,OP14,OP15,OP16,OP17,OP18,OP19,OP20 FROM VCHOTHERINFO WHERE VCHCODE=" & VchCode & ""
        Dim rs5 As New ADODB.Recordset
        rs5 = C_EQ.RunSqlQueryReturn(strSQL6, 1)
        ' Without a VCHOTHERINFO row, all twenty optional fields keep the empty strings set before
        ' the loop.
        If rs5.RecordCount > 0 Then
            ' Each stored code is passed straight to C_MS.MasterOptFldCode2Name with no NULL test
            ' of its own, and the returned value is stored as the printed text.
            LoadMacPrevBill.Voucher_OpField1_Prev = C_MS.MasterOptFldCode2Name(rs5.Fields("OP1").Value)
            LoadMacPrevBill.Voucher_OpField2_Prev = C_MS.MasterOptFldCode2Name(rs5.Fields("OP2").Value)
            LoadMacPrevBill.Voucher_OpField3_Prev = C_MS.MasterOptFldCode2Name(rs5.Fields("OP3").Value)
            LoadMacPrevBill.Voucher_OpField4_Prev = C_MS.MasterOptFldCode2Name(rs5.Fields("OP4").Value)
            LoadMacPrevBill.Voucher_OpField5_Prev = C_MS.MasterOptFldCode2Name(rs5.Fields("OP5").Value)
            LoadMacPrevBill.Voucher_OpField6_Prev = C_MS.MasterOptFldCode2Name(rs5.Fields("OP6").Value)
            LoadMacPrevBill.Voucher_OpField7_Prev = C_MS.MasterOptFldCode2Name(rs5.Fields("OP7").Value)
            LoadMacPrevBill.Voucher_OpField8_Prev = C_MS.MasterOptFldCode2Name(rs5.Fields("OP8").Value)
            LoadMacPrevBill.Voucher_OpField9_Prev = C_MS.MasterOptFldCode2Name(rs5.Fields("OP9").Value)
            LoadMacPrevBill.Voucher_OpField10_Prev = C_MS.MasterOptFldCode2Name(rs5.Fields("OP10").Value)
            LoadMacPrevBill.Voucher_OpField11_Prev = C_MS.MasterOptFldCode2Name(rs5.Fields("OP11").Value)
            LoadMacPrevBill.Voucher_OpField12_Prev = C_MS.MasterOptFldCode2Name(rs5.Fields("OP12").Value)
            LoadMacPrevBill.Voucher_OpField13_Prev = C_MS.MasterOptFldCode2Name(rs5.Fields("OP13").Value)
            LoadMacPrevBill.Voucher_OpField14_Prev = C_MS.MasterOptFldCode2Name(rs5.Fields("OP14").Value)
            LoadMacPrevBill.Voucher_OpField15_Prev = C_MS.MasterOptFldCode2Name(rs5.Fields("OP15").Value)
            LoadMacPrevBill.Voucher_OpField16_Prev = C_MS.MasterOptFldCode2Name(rs5.Fields("OP16").Value)
            LoadMacPrevBill.Voucher_OpField17_Prev = C_MS.MasterOptFldCode2Name(rs5.Fields("OP17").Value)
            LoadMacPrevBill.Voucher_OpField18_Prev = C_MS.MasterOptFldCode2Name(rs5.Fields("OP18").Value)
            LoadMacPrevBill.Voucher_OpField19_Prev = C_MS.MasterOptFldCode2Name(rs5.Fields("OP19").Value)
            LoadMacPrevBill.Voucher_OpField20_Prev = C_MS.MasterOptFldCode2Name(rs5.Fields("OP20").Value)
        End If
        'Billing party detail
        Dim strSql1 As String
        ' The eleven columns are read by position below, from 0 for partyname to 10 for aadharno.
        ' Adding or moving a column here shifts every later field. The state comes from a master1
        ' name lookup on billsettlement.statename.
        strSql1 = "select partyname,add1,add2,add3,add4,(select name from master1 where code=billsettlement.statename) as sname,mobileno,emailid,itpan,gsttin,aadharno  "
        ' The voucher is chosen again through an IN subquery with the same series and bound as the
        ' first query, rather than through VchCode. Both conditions must stay identical, or the
        ' billing party could come from a different voucher than the totals.
        strSql1 = strSql1 & "from billsettlement  where vchcode in  "
        If tmppVchcode = 0 Then
            strSql1 = strSql1 & " (select top 1 vchcode from tran1 where seriescode=" & Series_Code & "  order by vchcode desc) "
        Else
            strSql1 = strSql1 & " (select top 1 vchcode from tran1 where seriescode=" & Series_Code & "   and  vchcode<" & tmppVchcode & " order by vchcode desc) "
        End If
        ' The billing party fields are reset before the query so that a voucher without a
        ' billsettlement row prints blanks.
        LoadMacPrevBill.Billing_Party_Name_Prev = ""
        LoadMacPrevBill.Billing_Party_Address1_Prev = ""
        LoadMacPrevBill.Billing_Party_Address2_Prev = ""
        LoadMacPrevBill.Billing_Party_Address3_Prev = ""
        LoadMacPrevBill.Billing_Party_Address4_Prev = ""
        LoadMacPrevBill.Billing_Party_Mobile_No_Prev = ""
        LoadMacPrevBill.Billing_Party_Email_ID_Prev = ""
        LoadMacPrevBill.Billing_Party_ITPAN_Prev = ""
        LoadMacPrevBill.Billing_Party_GSTIN_UIN_Prev = ""
        LoadMacPrevBill.Billing_Party_Aadhar_No_Prev = ""
        LoadMacPrevBill.Billing_Party_State_Prev = ""
        Dim Rs_BillingPartyMst As New ADODB.Recordset
        Rs_BillingPartyMst = C_EQ.RunSqlQueryReturn(strSql1, 1)
        ' Only the first billsettlement row is read. Each column is null-checked on its own, so a
        ' row with some NULL columns still fills the rest.
        If Rs_BillingPartyMst.RecordCount > 0 Then
            If IsDBNull(Rs_BillingPartyMst.Fields(0).Value) = False Then
                LoadMacPrevBill.Billing_Party_Name_Prev = Rs_BillingPartyMst.Fields(0).Value
            End If
            If IsDBNull(Rs_BillingPartyMst.Fields(1).Value) = False Then
                LoadMacPrevBill.Billing_Party_Address1_Prev = Rs_BillingPartyMst.Fields(1).Value
            End If
            If IsDBNull(Rs_BillingPartyMst.Fields(2).Value) = False Then
                LoadMacPrevBill.Billing_Party_Address2_Prev = Rs_BillingPartyMst.Fields(2).Value
            End If
            If IsDBNull(Rs_BillingPartyMst.Fields(3).Value) = False Then
                LoadMacPrevBill.Billing_Party_Address3_Prev = Rs_BillingPartyMst.Fields(3).Value
            End If
            If IsDBNull(Rs_BillingPartyMst.Fields(4).Value) = False Then
                LoadMacPrevBill.Billing_Party_Address4_Prev = Rs_BillingPartyMst.Fields(4).Value
            End If
            If IsDBNull(Rs_BillingPartyMst.Fields(5).Value) = False Then
                LoadMacPrevBill.Billing_Party_State_Prev = Rs_BillingPartyMst.Fields(5).Value
            End If
            If IsDBNull(Rs_BillingPartyMst.Fields(6).Value) = False Then
                LoadMacPrevBill.Billing_Party_Mobile_No_Prev = Rs_BillingPartyMst.Fields(6).Value
            End If
            If IsDBNull(Rs_BillingPartyMst.Fields(7).Value) = False Then
                LoadMacPrevBill.Billing_Party_Email_ID_Prev = Rs_BillingPartyMst.Fields(7).Value
            End If
            If IsDBNull(Rs_BillingPartyMst.Fields(8).Value) = False Then
                LoadMacPrevBill.Billing_Party_ITPAN_Prev = Rs_BillingPartyMst.Fields(8).Value
            End If
            If IsDBNull(Rs_BillingPartyMst.Fields(9).Value) = False Then
                LoadMacPrevBill.Billing_Party_GSTIN_UIN_Prev = Rs_BillingPartyMst.Fields(9).Value
            End If
            If IsDBNull(Rs_BillingPartyMst.Fields(10).Value) = False Then
                LoadMacPrevBill.Billing_Party_Aadhar_No_Prev = Rs_BillingPartyMst.Fields(10).Value
            End If
        End If

        'Voucher party detail
        Dim strSql9 As String
        ' The voucher party fields are reset before the lookup, because both the voucher query and
        ' the master1 query below may return nothing.
        LoadMacPrevBill.Voucher_Party_Name_Prev = ""
        LoadMacPrevBill.Voucher_Party_Address1_Prev = ""
        LoadMacPrevBill.Voucher_Party_Address2_Prev = ""
        LoadMacPrevBill.Voucher_Party_Address3_Prev = ""
        LoadMacPrevBill.Voucher_Party_Address4_Prev = ""
        LoadMacPrevBill.Voucher_Party_State_Prev = ""
        LoadMacPrevBill.Voucher_Party_Mobile_No_Prev = ""
        LoadMacPrevBill.Voucher_Party_Email_ID_Prev = ""
        LoadMacPrevBill.Voucher_Party_ITPAN_Prev = ""
        LoadMacPrevBill.Voucher_Party_GSTIN_UIN_Prev = ""
        LoadMacPrevBill.Voucher_Party_Aadhar_No_Prev = ""
        strSql9 = ""
        If tmppVchcode = 0 Then
            ' This reads tran1.v1 of the same voucher chosen by the first query, again through the
            ' same series and bound. That value is then used directly as a master1 code.
            strSql9 = " select top 1 v1 from tran1 where seriescode=" & Series_Code & "  order by vchcode desc "
        Else
            strSql9 = "select top 1 v1 from tran1 where seriescode=" & Series_Code & "   and  vchcode<" & tmppVchcode & " order by vchcode desc"
        End If
        Dim Rs_canc As New ADODB.Recordset
        Rs_canc = C_EQ.RunSqlQueryReturn(strSql9, 1)
        ' With no matching voucher, the master1 lookup is skipped and every voucher party field
        ' stays empty.
        If Rs_canc.RecordCount > 0 Then
            Dim strSql7 As String
            ' The value of v1 is concatenated into the WHERE clause as the master1 code. The
            ' eleven result columns are read by index below, in the order name, four address
            ' lines, state name, then T18, T8, T12, T10 and T1 for mobile, email, IT PAN, GSTIN
            ' and Aadhar.
            strSql7 = " select Name,T2,T3,T4,T5,(select m.name from master1 as m where m.code=master1.V10) as mstate,T18,T8,T12,T10,T1  from master1 where code = " & Rs_canc.Fields(0).Value & " "
            Dim Rs_PartyMst As New ADODB.Recordset
            Rs_PartyMst = C_EQ.RunSqlQueryReturn(strSql7, 1)
            ' If the code matches no master1 record, the party fields keep their empty defaults.
            If Rs_PartyMst.RecordCount > 0 Then
                If IsDBNull(Rs_PartyMst.Fields(0).Value) = False Then
                    LoadMacPrevBill.Voucher_Party_Name_Prev = Rs_PartyMst.Fields(0).Value
                End If
                If IsDBNull(Rs_PartyMst.Fields(1).Value) = False Then
                    LoadMacPrevBill.Voucher_Party_Address1_Prev = Rs_PartyMst.Fields(1).Value
                End If
                If IsDBNull(Rs_PartyMst.Fields(2).Value) = False Then
                    LoadMacPrevBill.Voucher_Party_Address2_Prev = Rs_PartyMst.Fields(2).Value
                End If
                If IsDBNull(Rs_PartyMst.Fields(3).Value) = False Then
                    LoadMacPrevBill.Voucher_Party_Address3_Prev = Rs_PartyMst.Fields(3).Value
                End If
                If IsDBNull(Rs_PartyMst.Fields(4).Value) = False Then
                    LoadMacPrevBill.Voucher_Party_Address4_Prev = Rs_PartyMst.Fields(4).Value
                End If
                If IsDBNull(Rs_PartyMst.Fields(5).Value) = False Then
                    LoadMacPrevBill.Voucher_Party_State_Prev = Rs_PartyMst.Fields(5).Value
                End If
                If IsDBNull(Rs_PartyMst.Fields(6).Value) = False Then
                    LoadMacPrevBill.Voucher_Party_Mobile_No_Prev = Rs_PartyMst.Fields(6).Value
                End If
                If IsDBNull(Rs_PartyMst.Fields(7).Value) = False Then
                    LoadMacPrevBill.Voucher_Party_Email_ID_Prev = Rs_PartyMst.Fields(7).Value
                End If
                If IsDBNull(Rs_PartyMst.Fields(8).Value) = False Then
                    LoadMacPrevBill.Voucher_Party_ITPAN_Prev = Rs_PartyMst.Fields(8).Value
                End If
                If IsDBNull(Rs_PartyMst.Fields(9).Value) = False Then
                    LoadMacPrevBill.Voucher_Party_GSTIN_UIN_Prev = Rs_PartyMst.Fields(9).Value
                End If
                If IsDBNull(Rs_PartyMst.Fields(10).Value) = False Then
                    LoadMacPrevBill.Voucher_Party_Aadhar_No_Prev = Rs_PartyMst.Fields(10).Value
                End If
            End If
        End If

        ' Both cash fields default to a formatted zero, so they print a value even when the
        ' voucher or its columns are missing.
        LoadMacPrevBill.Cash_Tendered_Prev = KPCurrencyFormat(0, 2)
        LoadMacPrevBill.Cash_To_Be_Return_Prev = KPCurrencyFormat(0, 2)
        Dim strSql8 As String
        strSql8 = ""
        If tmppVchcode = 0 Then
            ' This selects v4 and v5 of the same voucher, chosen by the same TOP 1 rule as the
            ' earlier queries.
            strSql8 = " select top 1 v4,v5 from tran1 where seriescode=" & Series_Code & "  order by vchcode desc "
        Else
            strSql8 = "select top 1 v4,v5 from tran1 where seriescode=" & Series_Code & "   and  vchcode<" & tmppVchcode & " order by vchcode desc"
        End If
        Dim Rs_canc1 As New ADODB.Recordset
        Rs_canc1 = C_EQ.RunSqlQueryReturn(strSql8, 1)
        If Rs_canc1.RecordCount > 0 Then
            If IsDBNull(Rs_canc1.Fields(0).Value) = False Then
                ' Non-null values are assigned without KPCurrencyFormat, so their printed form
                ' depends on how the stored value converts to String, unlike the formatted zero
                ' defaults.
                LoadMacPrevBill.Cash_Tendered_Prev = Rs_canc1.Fields(0).Value
            End If
            If IsDBNull(Rs_canc1.Fields(1).Value) = False Then
                LoadMacPrevBill.Cash_To_Be_Return_Prev = Rs_canc1.Fields(1).Value
            End If
        End If
    End Function

    'Master Print Macros
    'Account Master Print Macros
    Public Structure udtMacAccMaster
        ''' <summary>
        ''' This structure repeats every field of udtMacPrevBill, in the same order, before its own
        ''' account-master fields. Members declared with Dim inside a Structure are Public, so all
        ''' of them are accessible like the Public members above.
        ''' </summary>
        Dim Voucher_Code As Long
        Dim Voucher_No_Prev As String
        Dim Voucher_Date_Prev As String
        Dim Total_Main_Qty_Prev As String
        Dim Total_Main_Unit_Prev As String
        Dim Total_Alt_Qty_Prev As String
        Dim Total_Alt_Unit_Prev As String
        Dim Total_Sub_Qty_Prev As String
        Dim Total_Sub_Unit_Prev As String
        Dim Amount_Grand_Total_Prev As String
        Dim Amount_Before_Tax_Prev As String
        Dim Tax_Amt_Prev As String
        Dim Settlement_Detail_Prev As String
        Dim Voucher_OpField1_Prev As String
        Dim Voucher_OpField2_Prev As String
        Dim Voucher_OpField3_Prev As String
        Dim Voucher_OpField4_Prev As String
        Dim Voucher_OpField5_Prev As String
        Dim Voucher_OpField6_Prev As String
        Dim Voucher_OpField7_Prev As String
        Dim Voucher_OpField8_Prev As String
        Dim Voucher_OpField9_Prev As String
        Dim Voucher_OpField10_Prev As String
        Dim Voucher_OpField11_Prev As String
        Dim Voucher_OpField12_Prev As String
        Dim Voucher_OpField13_Prev As String
        Dim Voucher_OpField14_Prev As String
        Dim Voucher_OpField15_Prev As String
        Dim Voucher_OpField16_Prev As String
        Dim Voucher_OpField17_Prev As String
        Dim Voucher_OpField18_Prev As String
        Dim Voucher_OpField19_Prev As String
        Dim Voucher_OpField20_Prev As String
        'BillingParty_Master_MacType
        Dim Billing_Party_Name_Prev As String
        Dim Billing_Party_Address1_Prev As String
        Dim Billing_Party_Address2_Prev As String
        Dim Billing_Party_Address3_Prev As String
        Dim Billing_Party_Address4_Prev As String
        Dim Billing_Party_State_Prev As String
        Dim Billing_Party_Mobile_No_Prev As String
        Dim Billing_Party_Email_ID_Prev As String
        Dim Billing_Party_ITPAN_Prev As String
        Dim Billing_Party_GSTIN_UIN_Prev As String
        Dim Billing_Party_Aadhar_No_Prev As String
        'Voucher Party Detail
        Dim Voucher_Party_Name_Prev As String
        Dim Voucher_Party_Address1_Prev As String
        Dim Voucher_Party_Address2_Prev As String
        Dim Voucher_Party_Address3_Prev As String
        Dim Voucher_Party_Address4_Prev As String
        Dim Voucher_Party_State_Prev As String
        Dim Voucher_Party_Mobile_No_Prev As String
        Dim Voucher_Party_Email_ID_Prev As String
        Dim Voucher_Party_ITPAN_Prev As String
        Dim Voucher_Party_GSTIN_UIN_Prev As String
        Dim Voucher_Party_Aadhar_No_Prev As String
        Dim Cash_Tendered_Prev As String
        Dim Cash_To_Be_Return_Prev As String
        'Others Field Detail
        Dim MasterCode As Long
        Dim Name As String
        Dim AliasName As String
        Dim Print_Name As String
        Dim [Group] As String
        ''' <summary>
        ''' Opening and previous-year balances sit next to OpnBalOrginal and PrvBalOrginal and the
        ''' two DrCr fields. Each is a separate string, and nothing in this module keeps them
        ''' consistent with one another.
        ''' </summary>
        Dim Opening_Balance As String
        Dim Previous_Year_Balance As String
        Dim OpnBalOrginal As String
        Dim PrvBalOrginal As String
        Dim Opening_DrCr_Bal As String
        Dim Previous_Year_DrCr_Bal As String
        Dim Enable_Bill_By_Bill As String
        Dim Category1 As String
        Dim Category2 As String
        Dim Credit_Days_For_Sale As String
        Dim Credit_Days_For_Purchase As String
        Dim Type_of_Dealer As String
        Dim Transport As String
        Dim Station_Of_Delivery As String
        Dim SpcDefSaleType As String
        Dim Default_Sale_Type As String
        Dim SpcDefPurType As String
        Dim Default_Purchase_Type As String
        Dim TDSApplicable As String
        Dim TCSApplicable As String
        Dim Payee_Category As String
        Dim FreezeSaleType As String
        Dim FreezePurType As String
        Dim Billing_Address_Line1 As String
        Dim Billing_Address_Line2 As String
        Dim Billing_Address_Line3 As String
        Dim Billing_Address_Line4 As String
        Dim Billing_City As String
        Dim Billing_State As String
        Dim Billing_Country As String
        Dim Billing_Telephone_No As String
        Dim Billing_Contact_Person As String
        Dim Billing_Mobile_No As String
        Dim Billing_Email_Id As String
        Dim Billing_Skype_Id As String
        Dim Billing_Website As String
        Dim Shipping_Address_Line1 As String
        Dim Shipping_Address_Line2 As String
        Dim Shipping_Address_Line3 As String
        Dim Shipping_Address_Line4 As String
        Dim Shipping_City As String
        Dim Shipping_State As String
        Dim Shipping_Country As String
        Dim Shipping_Telephone_No As String
        Dim Shipping_Contact_Person As String
        Dim Shipping_Mobile_No As String
        Dim Shipping_Email_Id As String
        Dim Shipping_Skype_Id As String
        Dim Shipping_Website As String
        Dim Fax As String
        Dim EnableEmailQuery As String
        Dim EnableRALBETOQuery As String
        Dim IT_PAN As String
        Dim Aadhaar_No As String
        Dim Ward As String
        Dim LSTNo As String
        Dim CST_No As String
        Dim TIN_No As String
        Dim LBTNo As String
        Dim GSTIN_UIN As String
        Dim ServiceTaxNo As String
        Dim Import_Export_code As String
        Dim MultiCurrency As String
        Dim MultiOpDefCurr As String
        Dim MultiDefCurr As String
        Dim Drug_Licence_Number1 As String
        Dim Drug_Licence_Number2 As String
        Dim Cheque_Printing_Name As String
        Dim Bank_Name As String
        Dim Bank_Number As String
        Dim Bank_Branch As String
        Dim Bank_IFSC_Code As String
        Dim Maximum_Credit_Limit As String
        Dim Notes_1 As String
        Dim Notes_2 As String
        Dim Notes_3 As String
        Dim Notes_4 As String
        Dim Notes_5 As String
        Dim Notes_6 As String
        Dim Notes_7 As String
        Dim Notes_8 As String
        Dim Notes_9 As String
        Dim Notes_10 As String
        Dim Optional_Fields_1 As String
        Dim Optional_Fields_2 As String
        Dim Optional_Fields_3 As String
        Dim Optional_Fields_4 As String
        Dim Optional_Fields_5 As String
        Dim Optional_Fields_6 As String
        Dim Optional_Fields_7 As String
        Dim Optional_Fields_8 As String
        Dim Optional_Fields_9 As String
        Dim Optional_Fields_10 As String
        Dim Optional_Fields_11 As String
        Dim Optional_Fields_12 As String
        Dim Optional_Fields_13 As String
        Dim Optional_Fields_14 As String
        Dim Optional_Fields_15 As String
        Dim Optional_Fields_16 As String
        Dim Optional_Fields_17 As String
        Dim Optional_Fields_18 As String
        Dim Optional_Fields_19 As String
        Dim Optional_Fields_20 As String
        ''' <summary>
        ''' OpnInfo is a dynamic array with no bounds, so it is Nothing until it is ReDim'd or
        ''' assigned. Copying the structure copies only the array reference, so two copies share the
        ''' same elements.
        ''' </summary>
        Dim OpnInfo() As GlobalConstant.udtMasterOpn
        Dim TaxType As String
        Dim Annual_Depriciation_Rate As String
        Dim Half_Yearly_Rate As String
        Dim Op_Balance_as_per_Company_Act As String
        Dim GSTApplicaple As String
        Dim ITC_Eligibility As String
        Dim GST_Category As String
        Dim HSN_Code As String
        Dim ReverseCharge As String
        Dim Pincode As String
        ''' <summary>
        ''' Distance and Mode_Of_Transport are held as strings like every other value here, so any
        ''' numeric handling is left to whoever fills or reads them.
        ''' </summary>
        Dim Distance As String
        Dim Mode_Of_Transport As String
        Dim MaintainCr As String
        Dim Ledger_Balance As String
        Dim Allocate_Amount_to_Cost_Center As String
        Dim Budget As String
        Dim Default_Cost_Center As String
        Dim Default_Currency As String
        Dim Maintain_Branch_Wise_Opn_Balance As String
        Dim Op_Balance_In_Default_Currency As String
        Dim Salesman_Commision_Mode As String
        Dim Salesman_Commision_Percent_Amount As String
        Dim Salesman_Default_Commision As String
        Dim Specify_Default_Salesman_Name As String
        Dim Target As String
        Dim Receipt_Last As String
        ''' <summary>
        ''' The fields from Receipt_Last to Credit_Limit_Balance hold balance, receipt, sale and
        ''' credit-limit figures, all kept as strings.
        ''' </summary>
        Dim Over_Due_Balance As String
        Dim Total_Receipt_Amount As String
        Dim Total_Sales_Last As String
        Dim Oldest_Pending_Bills As String
        Dim Current_Balance As String
        Dim Due_Amount As String
        Dim Pending_Amount As String
        Dim Ageing As String
        Dim Last_Receipt_Amount As String
        Dim Last_Receipt_Date As String
        Dim Last_Sale_Amount As String
        Dim Last_Sale_Date As String
        Dim Sale_Complete_Year_Amount As String
        Dim Receipt_Complete_Year_Amount As String
        Dim Sale_Complete_Month_Amount As String
        Dim Receipt_Complete_Month_Amount As String
        Dim Sale_Prev_Month_Amount As String
        Dim Receipt_Prev_Month_Amount As String
        Dim Credit_Limit As String
        Dim Credit_Limit_Used As String
        Dim Credit_Limit_Balance As String
    End Structure
    'Item Master Print Macros
    Public Structure udtMacItemMaster
        ''' <summary>
        ''' The item structure also begins with the full udtMacPrevBill field list. It then carries
        ''' a block of account-style fields and, from MasterCode onward, item-master fields such as
        ''' units, prices, discounts and stock levels.
        ''' </summary>
        Dim Voucher_Code As Long
        Dim Voucher_No_Prev As String
        Dim Voucher_Date_Prev As String
        Dim Total_Main_Qty_Prev As String
        Dim Total_Main_Unit_Prev As String
        Dim Total_Alt_Qty_Prev As String
        Dim Total_Alt_Unit_Prev As String
        Dim Total_Sub_Qty_Prev As String
        Dim Total_Sub_Unit_Prev As String
        Dim Amount_Grand_Total_Prev As String
        Dim Amount_Before_Tax_Prev As String
        Dim Tax_Amt_Prev As String
        Dim Settlement_Detail_Prev As String
        Dim Voucher_OpField1_Prev As String
        Dim Voucher_OpField2_Prev As String
        Dim Voucher_OpField3_Prev As String
        Dim Voucher_OpField4_Prev As String
        Dim Voucher_OpField5_Prev As String
        Dim Voucher_OpField6_Prev As String
        Dim Voucher_OpField7_Prev As String
        Dim Voucher_OpField8_Prev As String
        Dim Voucher_OpField9_Prev As String
        Dim Voucher_OpField10_Prev As String
        Dim Voucher_OpField11_Prev As String
        Dim Voucher_OpField12_Prev As String
        Dim Voucher_OpField13_Prev As String
        Dim Voucher_OpField14_Prev As String
        Dim Voucher_OpField15_Prev As String
        Dim Voucher_OpField16_Prev As String
        Dim Voucher_OpField17_Prev As String
        Dim Voucher_OpField18_Prev As String
        Dim Voucher_OpField19_Prev As String
        Dim Voucher_OpField20_Prev As String
        'BillingParty_Master_MacType
        Dim Billing_Party_Name_Prev As String
        Dim Billing_Party_Address1_Prev As String
        Dim Billing_Party_Address2_Prev As String
        Dim Billing_Party_Address3_Prev As String
        Dim Billing_Party_Address4_Prev As String
        Dim Billing_Party_State_Prev As String
        Dim Billing_Party_Mobile_No_Prev As String
        Dim Billing_Party_Email_ID_Prev As String
        Dim Billing_Party_ITPAN_Prev As String
        Dim Billing_Party_GSTIN_UIN_Prev As String
        Dim Billing_Party_Aadhar_No_Prev As String
        'Voucher Party Detail
        Dim Voucher_Party_Name_Prev As String
        Dim Voucher_Party_Address1_Prev As String
        Dim Voucher_Party_Address2_Prev As String
        Dim Voucher_Party_Address3_Prev As String
        Dim Voucher_Party_Address4_Prev As String
        Dim Voucher_Party_State_Prev As String
        Dim Voucher_Party_Mobile_No_Prev As String
        Dim Voucher_Party_Email_ID_Prev As String
        Dim Voucher_Party_ITPAN_Prev As String
        Dim Voucher_Party_GSTIN_UIN_Prev As String
        Dim Voucher_Party_Aadhar_No_Prev As String
        Dim Cash_Tendered_Prev As String
        Dim Cash_To_Be_Return_Prev As String
        'Others Field Detail
        Dim Opening_Balance As String
        Dim Previous_Year_Balance As String
        Dim OpnBalOrginal As String
        Dim PrvBalOrginal As String
        Dim Opening_DrCr_Bal As String
        Dim Previous_Year_DrCr_Bal As String
        Dim Enable_Bill_By_Bill As String
        Dim Credit_Days_For_Sale As String
        Dim Credit_Days_For_Purchase As String
        Dim Type_of_Dealer As String
        Dim Transport As String
        Dim Station_Of_Delivery As String
        Dim SpcDefSaleType As String
        Dim Default_Sale_Type As String
        Dim SpcDefPurType As String
        Dim Default_Purchase_Type As String
        Dim TDSApplicable As String
        Dim TCSApplicable As String
        Dim Payee_Category As String
        Dim FreezeSaleType As String
        Dim FreezePurType As String
        Dim Billing_Address_Line1 As String
        Dim Billing_Address_Line2 As String
        Dim Billing_Address_Line3 As String
        Dim Billing_Address_Line4 As String
        Dim Billing_City As String
        Dim Billing_State As String
        Dim Billing_Country As String
        Dim Billing_Telephone_No As String
        Dim Billing_Contact_Person As String
        Dim Billing_Mobile_No As String
        Dim Billing_Email_Id As String
        Dim Billing_Skype_Id As String
        Dim Billing_Website As String
        Dim Shipping_Address_Line1 As String
        Dim Shipping_Address_Line2 As String
        Dim Shipping_Address_Line3 As String
        Dim Shipping_Address_Line4 As String
        Dim Shipping_City As String
        Dim Shipping_State As String
        Dim Shipping_Country As String
        Dim Shipping_Telephone_No As String
        Dim Shipping_Contact_Person As String
        Dim Shipping_Mobile_No As String
        Dim Shipping_Email_Id As String
        Dim Shipping_Skype_Id As String
        Dim Shipping_Website As String
        Dim Fax As String
        Dim EnableEmailQuery As String
        Dim EnableRALBETOQuery As String
        Dim IT_PAN As String
        Dim Aadhaar_No As String
        Dim Ward As String
        Dim LSTNo As String
        Dim CST_No As String
        Dim TIN_No As String
        Dim LBTNo As String
        Dim GSTIN_UIN As String
        Dim ServiceTaxNo As String
        Dim Import_Export_code As String
        Dim MultiCurrency As String
        Dim MultiOpDefCurr As String
        Dim MultiDefCurr As String
        Dim Drug_Licence_Number1 As String
        Dim Drug_Licence_Number2 As String
        Dim Cheque_Printing_Name As String
        Dim Bank_Name As String
        Dim Bank_Number As String
        Dim Bank_Branch As String
        Dim Bank_IFSC_Code As String
        Dim Maximum_Credit_Limit As String
        Dim Notes_1 As String
        Dim Notes_2 As String
        Dim Notes_3 As String
        Dim Notes_4 As String
        Dim Notes_5 As String
        Dim Notes_6 As String
        Dim Notes_7 As String
        Dim Notes_8 As String
        Dim Notes_9 As String
        Dim Notes_10 As String
        Dim Optional_Fields_1 As String
        Dim Optional_Fields_2 As String
        Dim Optional_Fields_3 As String
        Dim Optional_Fields_4 As String
        Dim Optional_Fields_5 As String
        Dim Optional_Fields_6 As String
        Dim Optional_Fields_7 As String
        Dim Optional_Fields_8 As String
        Dim Optional_Fields_9 As String
        Dim Optional_Fields_10 As String
        Dim Optional_Fields_11 As String
        Dim Optional_Fields_12 As String
        Dim Optional_Fields_13 As String
        Dim Optional_Fields_14 As String
        Dim Optional_Fields_15 As String
        Dim Optional_Fields_16 As String
        Dim Optional_Fields_17 As String
        Dim Optional_Fields_18 As String
        Dim Optional_Fields_19 As String
        Dim Optional_Fields_20 As String
        Dim TaxType As String
        Dim Annual_Depriciation_Rate As String
        Dim Half_Yearly_Rate As String
        Dim Op_Balance_as_per_Company_Act As String
        Dim GSTApplicaple As String
        Dim ITC_Eligibility As String
        Dim GST_Category As String
        Dim ReverseCharge As String
        Dim Pincode As String
        Dim Distance As String
        Dim Mode_Of_Transport As String
        Dim MaintainCr As String
        Dim Ledger_Balance As String
        Dim Allocate_Amount_to_Cost_Center As String
        Dim Budget As String
        Dim Default_Cost_Center As String
        Dim Default_Currency As String
        Dim Maintain_Branch_Wise_Opn_Balance As String
        Dim Op_Balance_In_Default_Currency As String
        Dim Salesman_Commision_Mode As String
        Dim Salesman_Commision_Percent_Amount As String
        Dim Salesman_Default_Commision As String
        Dim Specify_Default_Salesman_Name As String
        Dim Target As String
        Dim Receipt_Last As String
        Dim Over_Due_Balance As String
        Dim Total_Receipt_Amount As String
        Dim Total_Sales_Last As String
        Dim Oldest_Pending_Bills As String
        Dim Current_Balance As String
        Dim Due_Amount As String
        Dim Pending_Amount As String
        Dim Ageing As String
        Dim Last_Receipt_Amount As String
        Dim Last_Receipt_Date As String
        Dim Last_Sale_Amount As String
        Dim Last_Sale_Date As String
        Dim Sale_Complete_Year_Amount As String
        Dim Receipt_Complete_Year_Amount As String
        Dim Sale_Complete_Month_Amount As String
        Dim Receipt_Complete_Month_Amount As String
        Dim Sale_Prev_Month_Amount As String
        Dim Receipt_Prev_Month_Amount As String
        Dim Credit_Limit As String
        Dim Credit_Limit_Used As String
        Dim Credit_Limit_Balance As String
        'Others Field Detail
        Dim MasterCode As Long
        Dim Name As String
        Dim AliasName As String
        Dim Print_Name As String
        Dim [Group] As String
        Dim Category1 As String
        Dim Category2 As String
        ''' <summary>
        ''' Main, alternate and sub units each have their own opening stock, price, MRP and
        ''' minimum-price fields, grouped by kind rather than by unit.
        ''' </summary>
        Dim Main_Unit As String
        Dim Main_Unit_Opening_Stock As String
        Dim Main_Unit_Opening_Stock_Value As String
        Dim Alternate_Unit As String
        ''' <summary>
        ''' The conversion factor and conversion type are separate strings, so a consumer must read
        ''' both to relate alternate-unit quantities to main-unit quantities.
        ''' </summary>
        Dim Alternate_Unit_Conversion_Factor As String
        Dim Alternate_Unit_Conversion_Type As String 'Multiply By/Divided By
        Dim Alternate_Unit_Opening_Stock As String
        Dim AltOpnStkValue As String
        Dim Sub_Unit As String
        Dim Sub_Unit_Conversion_Factor As String
        Dim Sub_Unit_Conversion_Type As String 'Multiply By/Divided By
        Dim Sub_Unit_Opening_Stock As String
        Dim SubOpnStkValue As String
        Dim SalePriceAppON As String
        Dim PurPriceAppON As String
        Dim SubPriceAppON As String
        Dim Main_Unit_Sales_Price As String
        Dim Alternate_Unit_Sales_Price As String
        Dim Sub_Unit_Sales_Price As String
        Dim Main_Unit_Purchase_Price As String
        Dim Alternate_Unit_Purchase_Price As String
        Dim Sub_Unit_Purchase_Price As String
        Dim Main_Unit_MRP As String
        Dim Alternate_Unit_MRP As String
        Dim Sub_Unit_MRP As String
        Dim Main_Unit_Minimum_Sale_Price As String
        Dim Alternate_Unit_Minimum_Sale_Price As String
        Dim Sub_Unit_Minimum_Sale_Price As String
        Dim Main_Unit_Self_Valution_Price As String
        Dim AltSelfPrice As String
        Dim SubSelfPrice As String
        Dim PackingUnit As String
        Dim PackingSalePrice As String
        Dim PackingConFactor As String
        Dim PackingPurPrice As String
        Dim Default_Unit_for_Sale As String
        Dim Default_Unit_for_Purchase As String
        Dim Tax_Category As String
        Dim HSN_Code As String
        Dim TaxGoods_Service As String
        Dim Sale_Discount As String
        Dim Sale_Discount_Compound As String
        Dim SpcSalesDisStru As String
        Dim Purchase_Discount As String
        Dim Purchase_Discount_Compound As String
        Dim SpcPurDisStru As String
        Dim Sale_Markup As String
        Dim Sale_Markup_Compound As String
        Dim SpcSalesMarkStru As String
        Dim Purchase_Markup As String
        Dim Purchase_Markup_Compound As String
        Dim SpcPurMarkStru As String
        Dim Purchase_Price_Applied_On As String
        Dim Description1 As String
        Dim Description2 As String
        Dim Description3 As String
        Dim Description4 As String
        Dim Description5 As String
        Dim Description6 As String
        Dim Description7 As String
        Dim Description8 As String
        Dim Description9 As String
        Dim Description10 As String
        Dim SetCritical As String
        Dim MaintainRG23 As String
        Dim TariffHeading As String
        Dim SerialNoWise As String
        Dim ParameterDet As String
        Dim MRPWise As String
        Dim BatchWise As String
        Dim ExpMfgDate As String
        Dim ExpiryDays As String
        Dim SpcSalesAcc As String
        Dim Specify_Sales_Account As String
        Dim SpcPurcAcc As String
        Dim Specify_Purchase_Account As String
        Dim SpcDefMC As String
        Dim Specify_Default_MC As String
        Dim FreezeMC As String
        Dim FreezeMCName As String
        Dim AuthorsNo As String
        Dim MaintainStk As String
        Dim PickItemSizeDesc As String
        Dim SpcDefVender As String
        Dim Specify_Default_Vendor As String
        Dim MultiPriceSale As String
        Dim MultiPricePur As String
        Dim Type_of_Items As String
        ''' <summary>
        ''' OpnInfo and OpnItm are unsized arrays, Nothing until allocated. A structure copy shares
        ''' their elements, as noted for the account structure.
        ''' </summary>
        Dim OpnInfo() As GlobalConstant.udtMasterOpn
        Dim OpnItm() As MasterStuctures.udtMasterOpnItem
        Dim Notes1 As String
        Dim Notes2 As String
        Dim Optional_Field1 As String
        Dim Optional_Field2 As String
        Dim Optional_Field3 As String
        Dim Optional_Field4 As String
        Dim Optional_Field5 As String
        Dim Optional_Field6 As String
        Dim Optional_Field7 As String
        Dim Optional_Field8 As String
        Dim Optional_Field9 As String
        Dim Optional_Field10 As String
        Dim Optional_Field11 As String
        Dim Optional_Field12 As String
        Dim Optional_Field13 As String
        Dim Optional_Field14 As String
        Dim Optional_Field15 As String
        Dim Optional_Field16 As String
        Dim Optional_Field17 As String
        Dim Optional_Field18 As String
        Dim Optional_Field19 As String
        Dim Optional_Field20 As String
        Dim Sales_Price_Applied_On As String
        Dim Last_Issue As String
        Dim Current_Stock_All_MC As String
        Dim Current_Stock_Vch_MC As String
        ''' <summary>
        ''' The last-price, stock-level and UBC price fields are plain strings with no defaults of
        ''' their own, so they are Nothing until assigned.
        ''' </summary>
        Dim Last_Purchase_Price As String
        Dim Cost_Price As String
        Dim Qty_In_Last_Price As String
        Dim Minimum_Level As String
        Dim Maximum_Level As String
        Dim Reorder_Level As String
        Dim Last_Sale_Rate_Same_Party As String
        Dim Last_Sale_Rate As String
        Dim Last_Purchase_Rate_Same_Party As String
        Dim Last_Purchase_Rate As String
        Dim UBC_Purchase_Price As String
        Dim UBC_Cost_Price As String
        Dim UBC_MRP As String
        Dim UBC_Sale_Price1 As String
        Dim UBC_Sale_Price2 As String
        Dim UBC_Sale_Price3 As String
        Dim UBC_Cost_Price_With_GST As String
    End Structure
    ''' <summary>
    ''' Seven Boolean flags, each False in a newly declared instance until set.
    ''' </summary>
    Public Structure udtMixConfigData
        Dim ItemAddField As Boolean
        Dim ItemDescription As Boolean
        Dim TransportDetail As Boolean
        Dim EnableDiscount As Boolean
        Dim EnableMarkup As Boolean
        Dim AltUnit As Boolean
        Dim SubUnit As Boolean
    End Structure

End Module
