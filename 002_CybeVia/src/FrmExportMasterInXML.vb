' Exports four kinds of master records from the database into one indented XML file whose name
' carries the current day. A button click opens an XmlTextWriter, writes the DollarData root and
' hands the same writer to CreateNode. CreateNode runs one query per master type and calls a
' per-record writer for each code it finds. CreateAccountGroup, CreateAccount, CreateItemGroup and
' CreateItem each load one record and write it as an element; accounts and items also append child
' lists read from further tables. Every method writes through the one shared writer, so each
' WriteStartElement must be matched by a WriteEndElement in the same method, or the nesting of all
' later records shifts.
Imports System.Text
Imports System.IO

''' <summary>
''' The form keeps no fields of its own. Everything the export needs travels through the writer
''' argument or through recordsets local to each method, and Label1 is the only control the export
''' code changes while it runs.
''' </summary>
Public Class FrmExportMasterInXML

    ''' <summary>
    ''' Runs the whole export synchronously on the UI thread: it creates the file, lets CreateNode
    ''' fill it and then tells the user it is done. The form only reacts to input where CreateNode
    ''' calls Application.DoEvents.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The target is a fixed folder on drive E. The day, month and four-digit year are appended
        ' with no separators, so a second export on the same day produces the same name and the
        ' XmlTextWriter constructor replaces the earlier file. If the path cannot be opened, the
        ' constructor fails before the Try, so nothing needs closing and no message is shown.
        Dim writer As New Xml.XmlTextWriter("e:\Master_" & Format(Now, "ddMMyyyy") & ".xml", System.Text.Encoding.UTF8)
        ' Everything after the writer exists sits inside the Try. An exception from any query or
        ' record writer therefore still reaches the Finally, which releases the file handle but
        ' leaves a partial document on disk.
        Try
        ' Passing True writes standalone="yes" into the XML declaration. This call must come
        ' before any element, because the declaration may only open the document.
        writer.WriteStartDocument(True)
        ' Indented output with two spaces per level keeps the deeply nested detail lists readable.
        ' It changes only whitespace, not the element structure a reader parses.
        writer.Formatting = Xml.Formatting.Indented
        writer.Indentation = 2
        ' DollarData is the single root. All four master sections written by CreateNode become its
        ' children, so it has to stay open until CreateNode returns.
        writer.WriteStartElement("DollarData")
        ' CreateNode gets the open writer and leaves it at the same depth it found it. The end
        ' calls below therefore close exactly the root and then the document.
        Call CreateNode("Account", writer)
        writer.WriteEndElement()
        ' WriteEndDocument also closes any elements that are still open, so the document ends with
        ' its tags balanced.
        writer.WriteEndDocument()
        Finally
            ' Close flushes buffered text to disk and releases the file. It runs on success and on
            ' failure alike.
            writer.Close()
        End Try
        ' Reached only when no exception escaped. The Finally does not catch errors, so a failed
        ' export raises the error instead of showing this message.
        MsgBox("File Generated")

    End Sub

    ''' <summary>
    ''' Writes the four master sections in a fixed order: account groups, accounts, item groups,
    ''' items. Each section queries the codes of one mastertype sorted by Name, wraps them in a
    ''' section element, reports progress on Label1 and passes each code to the matching Create
    ''' method. A section whose query returns no rows writes nothing at all, not even an empty
    ''' wrapper, so a reader must treat a missing section as empty.
    ''' </summary>
    Private Sub CreateNode(NodeType As String, writer As Xml.XmlTextWriter)
        Dim RS As ADODB.Recordset
        Dim mCount As Integer = 1
        Dim lPer As Integer

        RS = New ADODB.Recordset
        RS.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Only the Code column is fetched here. The full record is loaded later, per code, by the
        ' Create method, so this query only decides which records are exported and in what order
        ' (by Name).
        RS = C_EQ.RunSqlQueryReturn("SELECT Code FROM Master1  where mastertype =" & 1 & " order by Name", 1)
        ' RecordCount is also the divisor in the progress formula below. Testing it first skips
        ' empty sections and also means the division never runs with a count of zero.
        If RS.RecordCount > 0 Then
            ' The section wrapper has the same name, AccountGroup, as each child that
            ' CreateAccountGroup writes. Account groups therefore appear as AccountGroup inside
            ' AccountGroup, while the other three sections use distinct plural wrappers.
            writer.WriteStartElement("AccountGroup")
            While Not RS.EOF
                ' The / operator yields a Double, which is rounded to the Integer lPer on
                ' assignment using round-half-to-even. With 8 rows, the first gives 1/8*100 =
                ' 12.5, stored as 12; the second gives 25; the last gives 100. With 3 rows the
                ' label shows 33, 67 and 100.
                lPer = ((mCount / RS.RecordCount) * 100)
                ' The counter is incremented before the record is written, so the label shows the
                ' share of rows reached, counting the one in progress. Starting at 1 rather than 0
                ' is what makes the last row show 100.
                mCount = mCount + 1
                ' lPer is turned into text by implicit conversion, so the label shows a bare
                ' number with no percent sign.
                Label1.Text = lPer
                ' Processes pending window messages so the label repaints during a long export.
                ' Without it, the label would only show its final value after the loop ends.
                Application.DoEvents()
                ' Fields("Code").Value is an Object converted implicitly to the Long parameter.
                ' The call writes one complete AccountGroup element before the loop moves on.
                Call CreateAccountGroup(RS.Fields("Code").Value, writer)
                ' Advancing before EOF is tested again is the only thing that ends the loop;
                ' without it the same record would be written repeatedly.
                RS.MoveNext()


            End While
            ' Closes the section wrapper opened before the loop. It sits inside the If, so it only
            ' pairs with a wrapper that was actually opened.
            writer.WriteEndElement()
        End If
        ' The same RS variable receives a new result for each section, so the previous recordset
        ' is no longer referenced after this line.
        RS = C_EQ.RunSqlQueryReturn("SELECT Code FROM Master1  where mastertype =" & 2 & " order by Name", 1)
        ' Resetting the counter makes each section's progress run from its first row to 100 on its
        ' own. The label therefore climbs to 100 once for every non-empty section.
        mCount = 1
        If RS.RecordCount > 0 Then
            ' Rows of mastertype 2 are wrapped in Accounts. Each becomes an Account element
            ' through CreateAccount, which also nests that account's detail lists inside it.
            writer.WriteStartElement("Accounts")
            While Not RS.EOF
                lPer = ((mCount / RS.RecordCount) * 100)
                mCount = mCount + 1
                Label1.Text = lPer
                Application.DoEvents()
                ' On top of loading the record, CreateAccount runs seven further queries per
                ' account for its detail lists, plus name lookups for code fields.
                Call CreateAccount(RS.Fields("Code").Value, writer)
                RS.MoveNext()


            End While
            ' Closes Accounts. Every Account written by CreateAccount is already closed at this
            ' point, so the depth is back to the root.
            writer.WriteEndElement()
        End If
        ' Rows of mastertype 5 go under ItemGroups through CreateItemGroup. That method issues no
        ' queries of its own beyond loading the record.
        RS = C_EQ.RunSqlQueryReturn("SELECT Code FROM Master1  where mastertype =" & 5 & " order by Name", 1)
        mCount = 1
        If RS.RecordCount > 0 Then
            writer.WriteStartElement("ItemGroups")
            While Not RS.EOF
                lPer = ((mCount / RS.RecordCount) * 100)
                mCount = mCount + 1
                Label1.Text = lPer
                Application.DoEvents()
                Call CreateItemGroup(RS.Fields("Code").Value, writer)
                RS.MoveNext()


            End While
            writer.WriteEndElement()
        End If
        ' Rows of mastertype 6 form the last section. Whatever the codes are, the element order in
        ' the file is always account groups, accounts, item groups, items.
        RS = C_EQ.RunSqlQueryReturn("SELECT Code FROM Master1  where mastertype =" & 6 & " order by Name", 1)
        mCount = 1
        If RS.RecordCount > 0 Then
            writer.WriteStartElement("Items")
            While Not RS.EOF
                lPer = ((mCount / RS.RecordCount) * 100)
                mCount = mCount + 1
                Label1.Text = lPer
                Application.DoEvents()
                ' CreateItem runs eight further queries per item, one for each detail table it
                ' exports, after loading the item record.
                Call CreateItem(RS.Fields("Code").Value, writer)
                RS.MoveNext()


            End While
            ' Closes Items, the last section, leaving only the root open for Button1_Click to
            ' close.
            writer.WriteEndElement()
        End If
    End Sub
    ''' <summary>
    ''' Writes one AccountGroup element for the given code, using the record that LoadAccGrpMaster
    ''' returns. Every field is written unconditionally, so blank text fields appear as empty
    ''' elements and code fields such as UnderGrp appear as raw numbers. CreateAccount, by contrast,
    ''' omits blanks and resolves codes to names.
    ''' </summary>
    Private Sub CreateAccountGroup(Code As Long, writer As Xml.XmlTextWriter)
        ' The With block evaluates LoadAccGrpMaster once, and every .Field reference inside reads
        ' that single result, so the record is loaded only once per group.
        With LoadAccGrpMaster(Code)
            writer.WriteStartElement("AccountGroup")

            ' MasterCode is written first so that each group element starts with its key. Its
            ' value is converted to text implicitly.
            writer.WriteStartElement("MasterCode")
            writer.WriteString(.MasterCode)
            writer.WriteEndElement()
            writer.WriteStartElement("Name")
            writer.WriteString(.Name)
            writer.WriteEndElement()
            writer.WriteStartElement("AliasName")
            writer.WriteString(.AliasName)
            writer.WriteEndElement()
            ' PrimaryGrp and UnderGrp are written exactly as stored, with no lookup, so a reader
            ' receives numbers where CreateAccount would give names.
            writer.WriteStartElement("PrimaryGrp")
            writer.WriteString(.PrimaryGrp)
            writer.WriteEndElement()
            writer.WriteStartElement("UnderGrp")
            writer.WriteString(.UnderGrp)
            writer.WriteEndElement()
            ' The credit-limit values are written whatever their content, including defaults, so
            ' every group carries both tags.
            writer.WriteStartElement("MaintainCrLmt")
            writer.WriteString(.MaintainCrLmt)
            writer.WriteEndElement()
            ' The tag MaintaintCrAmt matches the field name letter for letter. An importer looks
            ' for this exact tag, so renaming either side changes the file format.
            writer.WriteStartElement("MaintaintCrAmt")
            writer.WriteString(.MaintaintCrAmt)
            writer.WriteEndElement()
            ' OptionalFldOption and DefaultMasterName are written as stored, even when empty.
            writer.WriteStartElement("OptionalFldOption")
            writer.WriteString(.OptionalFldOption)
            writer.WriteEndElement()
            writer.WriteStartElement("DefaultMasterName")
            writer.WriteString(.DefaultMasterName)
            writer.WriteEndElement()
            writer.WriteStartElement("StCode")
            writer.WriteString(.StCode)
            writer.WriteEndElement()
            ' Prefix, Suffix, StartNumber, FixLength, TotalLength and PaddingChr are written as a
            ' consecutive block in this order. CreateItemGroup uses the same order for its own
            ' copy of these fields.
            writer.WriteStartElement("Prefix")
            writer.WriteString(.Prefix)
            writer.WriteEndElement()

            writer.WriteStartElement("Suffix")
            writer.WriteString(.Suffix)
            writer.WriteEndElement()

            writer.WriteStartElement("StartNumber")
            writer.WriteString(.StartNumber)
            writer.WriteEndElement()

            writer.WriteStartElement("FixLength")
            writer.WriteString(.FixLength)
            writer.WriteEndElement()

            writer.WriteStartElement("TotalLength")
            writer.WriteString(.TotalLength)
            writer.WriteEndElement()

            writer.WriteStartElement("PaddingChr")
            writer.WriteString(.PaddingChr)
            writer.WriteEndElement()

            ' The two enable flags close the group's children. Their text is whatever implicit
            ' conversion produces from the stored values.
            writer.WriteStartElement("EnableAutoAlias")
            writer.WriteString(.EnableAutoAlias)
            writer.WriteEndElement()

            writer.WriteStartElement("EnableAppAllSubGrp")
            writer.WriteString(.EnableAppAllSubGrp)
            writer.WriteEndElement()


            ' Closes the AccountGroup element opened at the top. All the field elements above are
            ' its children.
            writer.WriteEndElement()

        End With

    End Sub
    ''' <summary>
    ''' Writes one Account element: scalar fields from the record LoadAccMaster returns, then nested
    ''' lists read by separate queries on the same code. Text fields are written only when they are
    ''' non-blank after trimming. Code fields are written only when greater than zero, and then as
    ''' the text MasterCode2Name returns rather than the number. Flags and amounts with no such test
    ''' are always written. The Account element is closed only after all detail lists, so they
    ''' become its children.
    ''' </summary>
    Private Sub CreateAccount(Code As Long, writer As Xml.XmlTextWriter)
        ' Rs is reused for every detail query below. Each assignment replaces the previous result
        ' before it is read again.
        Dim Rs As ADODB.Recordset
        ' LoadAccMaster is called once, with a fixed second argument of 0, and every .Field
        ' reference in the block reads that one result.
        With LoadAccMaster(Code, 0)
            writer.WriteStartElement("Account")
            ' MasterCode is written for every account, even when all the optional fields below are
            ' omitted, so each Account element keeps its key.
            writer.WriteStartElement("MasterCode")
            writer.WriteString(.MasterCode)
            writer.WriteEndElement()
            ' Trim runs before Len, so a name made only of spaces counts as empty and no Name
            ' element is written. An importer must treat a missing Name as blank.
            If Len(Trim(.Name)) > 0 Then
                writer.WriteStartElement("Name")
                writer.WriteString(.Name)
                writer.WriteEndElement()
            End If
            If Len(Trim(.AliasName)) > 0 Then
                ' The tag is Alias although the field is AliasName, and PrintName is written below
                ' as Print_Name. Tag names are part of the file format and do not always follow
                ' the field names.
                writer.WriteStartElement("Alias")
                writer.WriteString(.AliasName)
                writer.WriteEndElement()
            End If
            If Len(Trim(.PrintName)) > 0 Then
                writer.WriteStartElement("Print_Name")
                writer.WriteString(.PrintName)
                writer.WriteEndElement()
            End If
            ' A code of 0 or less leaves the element out. A positive code is passed through
            ' MasterCode2Name, and that text is written, so the file carries the looked-up value
            ' here rather than the number.
            If .UnderGrp > 0 Then
                writer.WriteStartElement("UnderGrp")
                writer.WriteString(C_MS.MasterCode2Name(.UnderGrp))
                writer.WriteEndElement()
            End If

            ' Zero balances are skipped entirely. For a non-zero balance the flag decides the
            ' sign: OpnBalDRCR 1 negates the stored amount and 2 writes it unchanged. A stored 500
            ' is written as -500 with flag 1 and as 500 with flag 2.
            If .OpnBal <> 0 Then
                writer.WriteStartElement("OpnBal")
                ' Only flag values 1 and 2 write any text. Any other value leaves the OpnBal
                ' element present but empty.
                If .OpnBalDRCR = 1 Then
                    writer.WriteString(.OpnBal * -1)

                End If
                If .OpnBalDRCR = 2 Then
                    writer.WriteString(.OpnBal)
                End If

                ' Closes OpnBal whichever branch, if any, wrote text, so the element stays
                ' balanced.
                writer.WriteEndElement()
            End If

            ' PrvBal follows the same rule with its own PrvBalDRCR flag: 1 negates, 2 keeps the
            ' stored sign, and zero is skipped.
            If .PrvBal <> 0 Then
                writer.WriteStartElement("PrvBal")
                If .PrvBalDRCR = 1 Then
                    writer.WriteString(.PrvBal * -1)

                End If
                If .PrvBalDRCR = 2 Then
                    writer.WriteString(.PrvBal)
                End If

                writer.WriteEndElement()
            End If

            ' The original opening amount takes its sign from OpnBalDRCR, the same flag as OpnBal,
            ' so with flag 1 both OpnBal and OpnBalOrginal are negated together.
            If .OpnBalOrginal <> 0 Then
                writer.WriteStartElement("OpnBalOrginal")
                If .OpnBalDRCR = 1 Then
                    writer.WriteString(.OpnBalOrginal * -1)

                End If
                If .OpnBalDRCR = 2 Then
                    writer.WriteString(.OpnBalOrginal)
                End If

                writer.WriteEndElement()
            End If

            ' PrvBalOrginal likewise reuses PrvBalDRCR. For example, a stored 80 with PrvBalDRCR 1
            ' is written as -80, and with any flag other than 1 or 2 the element is empty.
            If .PrvBalOrginal <> 0 Then
                writer.WriteStartElement("PrvBalOrginal")
                If .PrvBalDRCR = 1 Then
                    writer.WriteString(.PrvBalOrginal * -1)

                End If
                If .PrvBalDRCR = 2 Then
                    writer.WriteString(.PrvBalOrginal)
                End If

                writer.WriteEndElement()
            End If

            ' BillByBill has no presence test and is written whatever its value.
            writer.WriteStartElement("BillByBill")
            writer.WriteString(.BillByBill)
            writer.WriteEndElement()

            ' Both account categories are optional codes. Zero or negative leaves the element out,
            ' and a positive code is written as the text MasterCode2Name returns.
            If .AccCategory1 > 0 Then
                writer.WriteStartElement("AccCategory1")
                writer.WriteString(C_MS.MasterCode2Name(.AccCategory1))
                writer.WriteEndElement()
            End If

            If .AccCategory2 > 0 Then
                writer.WriteStartElement("AccCategory2")
                writer.WriteString(C_MS.MasterCode2Name(.AccCategory2))
                writer.WriteEndElement()
            End If

            ' Credit days are compared with <> 0 rather than > 0, so a negative value is still
            ' written while zero is omitted.
            If .CreditDaySale <> 0 Then
                writer.WriteStartElement("CreditDaySale")
                writer.WriteString(.CreditDaySale)
                writer.WriteEndElement()
            End If

            If .CreditDayPur <> 0 Then
                writer.WriteStartElement("CreditDayPur")
                writer.WriteString(.CreditDayPur)
                writer.WriteEndElement()
            End If
            ' The price-list tags and AutoAliasSrNo are written unconditionally, so they appear
            ' even when they hold the type's default value.
            writer.WriteStartElement("TagSalesPList")
            writer.WriteString(.TagSalesPList)
            writer.WriteEndElement()

            writer.WriteStartElement("TagPurPList")
            writer.WriteString(.TagPurPList)
            writer.WriteEndElement()

            writer.WriteStartElement("AutoAliasSrNo")
            writer.WriteString(.AutoAliasSrNo)
            writer.WriteEndElement()

            ' TDSTCSAccount is treated as a master code: left out unless positive, otherwise
            ' written as its looked-up text.
            If .TDSTCSAccount > 0 Then
                writer.WriteStartElement("TDSTCSAccount")
                writer.WriteString(C_MS.MasterCode2Name(.TDSTCSAccount))
                writer.WriteEndElement()
            End If

            ' TypeDealer goes through MasterConstant2String instead of MasterCode2Name, so its
            ' number is converted by that function rather than looked up as a master code.
            If .TypeDealer > 0 Then
                writer.WriteStartElement("TypeDealer")
                writer.WriteString(MasterConstant2String(.TypeDealer))
                writer.WriteEndElement()
            End If


            ' Transport and Station are free text and follow the non-blank rule.
            If Len(Trim(.Transport)) > 0 Then
                writer.WriteStartElement("Transport")
                writer.WriteString(.Transport)
                writer.WriteEndElement()
            End If
            If Len(Trim(.Station)) > 0 Then
                writer.WriteStartElement("Station")
                writer.WriteString(.Station)
                writer.WriteEndElement()
            End If

            ' SpcDefSaleType is always written, while DefaultSaleType and DefaultSaleTypeName
            ' below are written only when set. The flag therefore appears even when both of those
            ' are absent.
            writer.WriteStartElement("SpcDefSaleType")
            writer.WriteString(.SpcDefSaleType)
            writer.WriteEndElement()

            If .DefaultSaleType > 0 Then
                writer.WriteStartElement("DefaultSaleType")
                writer.WriteString(C_MS.MasterCode2Name(.DefaultSaleType))
                writer.WriteEndElement()
            End If

            ' The looked-up DefaultSaleType text and the stored DefaultSaleTypeName are tested
            ' separately, so either, both or neither may appear.
            If Len(Trim(.DefaultSaleTypeName)) > 0 Then
                writer.WriteStartElement("DefaultSaleTypeName")
                writer.WriteString(.DefaultSaleTypeName)
                writer.WriteEndElement()
            End If

            ' The purchase-type block mirrors the sale-type block: the flag is always written, the
            ' code only when positive, and the stored name only when non-blank.
            writer.WriteStartElement("SpcDefPurType")
            writer.WriteString(.SpcDefPurType)
            writer.WriteEndElement()

            If .DefaultPurcType > 0 Then
                writer.WriteStartElement("DefaultPurcType")
                writer.WriteString(C_MS.MasterCode2Name(.DefaultPurcType))
                writer.WriteEndElement()
            End If
            If Len(Trim(.DefaultPurcTypeName)) > 0 Then
                writer.WriteStartElement("DefaultPurcTypeName")
                writer.WriteString(.DefaultPurcTypeName)
                writer.WriteEndElement()
            End If


            ' SpcContact is always written, and Contact follows it only when its code is positive,
            ' written as its looked-up text.
            writer.WriteStartElement("SpcContact")
            writer.WriteString(.SpcContact)
            writer.WriteEndElement()

            If .Contact > 0 Then
                writer.WriteStartElement("Contact")
                writer.WriteString(C_MS.MasterCode2Name(.Contact))
                writer.WriteEndElement()
            End If

            ' ChequeFormatName is compared with > 0 and passed to MasterCode2Name, so the code
            ' treats it as a numeric master code despite its name.
            If .ChequeFormatName > 0 Then
                writer.WriteStartElement("ChequeFormatName")
                writer.WriteString(C_MS.MasterCode2Name(.ChequeFormatName))
                writer.WriteEndElement()
            End If


            ' TDSApplicable and TCSApplicable are always written, independently of any TDS or TCS
            ' account above.
            writer.WriteStartElement("TDSApplicable")
            writer.WriteString(.TDSApplicable)
            writer.WriteEndElement()

            writer.WriteStartElement("TCSApplicable")
            writer.WriteString(.TCSApplicable)
            writer.WriteEndElement()

            ' PartyPayee is always written as an element. The If chain below maps its value 0 to
            ' 11 to a fixed label; for example, 2 gives "Individual - Residents" and 10 gives
            ' "Trust". A value outside 0 to 11 matches no branch and leaves the element empty.
            writer.WriteStartElement("PartyPayee")
            ' The tests are separate Ifs rather than ElseIf, but each compares against a different
            ' constant, so at most one label is written.
            If .PartyPayee = 0 Then
                writer.WriteString("Domestic Company")
            End If

            If .PartyPayee = 1 Then
                writer.WriteString("Partnership Firm")
            End If

            If .PartyPayee = 2 Then
                writer.WriteString("Individual - Residents")
            End If

            If .PartyPayee = 3 Then
                writer.WriteString("Individual - Non Residents")
            End If

            If .PartyPayee = 4 Then
                writer.WriteString("Co-operative Society")
            End If
            If .PartyPayee = 5 Then
                writer.WriteString("Govt. Body")
            End If
            If .PartyPayee = 6 Then
                writer.WriteString("Foreign Company")
            End If
            If .PartyPayee = 7 Then
                writer.WriteString("Body of Individuals")
            End If
            If .PartyPayee = 8 Then
                writer.WriteString("Association of Persons")
            End If
            If .PartyPayee = 9 Then
                writer.WriteString("Hindu Undivided Family")
            End If
            If .PartyPayee = 10 Then
                writer.WriteString("Trust")
            End If
            If .PartyPayee = 11 Then
                writer.WriteString("Others")
            End If
            ' Closes PartyPayee whether or not a label was written.
            writer.WriteEndElement()


            ' The freeze flags and the Spc flags for contact ledger, birth date and anniversary
            ' are written without any test.
            writer.WriteStartElement("FreezeSaleType")
            writer.WriteString(.FreezeSaleType)
            writer.WriteEndElement()

            writer.WriteStartElement("FreezePurType")
            writer.WriteString(.FreezePurType)
            writer.WriteEndElement()

            writer.WriteStartElement("SpcContactLedger")
            writer.WriteString(.SpcContactLedger)
            writer.WriteEndElement()


            writer.WriteStartElement("SpcDateofBirth")
            writer.WriteString(.SpcDateofBirth)
            writer.WriteEndElement()


            writer.WriteStartElement("SpcDateOfAnniversry")
            writer.WriteString(.SpcDateOfAnniversry)
            writer.WriteEndElement()

            ' The drug expiry dates are written unconditionally. Their text is whatever implicit
            ' conversion produces from the stored value.
            writer.WriteStartElement("DrugExpiryDate1")
            writer.WriteString(.DrugExpiryDate1)
            writer.WriteEndElement()

            writer.WriteStartElement("DrugExpiryDate2")
            writer.WriteString(.DrugExpiryDate2)
            writer.WriteEndElement()

            ' The five ..._SalePrice settings are written as one block in a fixed order, each
            ' whatever its value.
            writer.WriteStartElement("Parameter_SalePrice")
            writer.WriteString(.Parameter_SalePrice)
            writer.WriteEndElement()

            writer.WriteStartElement("Batch_SalePrice")
            writer.WriteString(.Batch_SalePrice)
            writer.WriteEndElement()

            writer.WriteStartElement("ItemSRNo_SalePrice")
            writer.WriteString(.ItemSRNo_SalePrice)
            writer.WriteEndElement()

            writer.WriteStartElement("MRP_SalePrice")
            writer.WriteString(.MRP_SalePrice)
            writer.WriteEndElement()

            writer.WriteStartElement("Bundle_SalePrice")
            writer.WriteString(.Bundle_SalePrice)
            writer.WriteEndElement()
            ' TradeType, Department and ContactLedger are written exactly as stored, without the
            ' MasterCode2Name lookup used for other fields.
            writer.WriteStartElement("TradeType")
            writer.WriteString(.TradeType)
            writer.WriteEndElement()
            writer.WriteStartElement("Department")
            writer.WriteString(.Department)
            writer.WriteEndElement()
            writer.WriteStartElement("ContactLedger")
            writer.WriteString(.ContactLedger)
            writer.WriteEndElement()
            ' The birth and anniversary values are trimmed and length-checked like text, so an
            ' empty stored value produces no element.
            If Len(Trim(.DateofBirth)) > 0 Then
                writer.WriteStartElement("DateofBirth")
                writer.WriteString(.DateofBirth)
                writer.WriteEndElement()
            End If

            If Len(Trim(.DateOfAnniversary)) > 0 Then
                writer.WriteStartElement("DateOfAnniversary")
                writer.WriteString(.DateOfAnniversary)
                writer.WriteEndElement()
            End If


            If Len(Trim(.Organisation)) > 0 Then
                writer.WriteStartElement("Organisation")
                writer.WriteString(.Organisation)
                writer.WriteEndElement()
            End If

            If Len(Trim(.Add1)) > 0 Then
                writer.WriteStartElement("Add1")
                writer.WriteString(.Add1)
                writer.WriteEndElement()
            End If


            If Len(Trim(.Add2)) > 0 Then
                writer.WriteStartElement("Add2")
                writer.WriteString(.Add2)
                writer.WriteEndElement()
            End If

            If Len(Trim(.Add3)) > 0 Then
                writer.WriteStartElement("Add3")
                writer.WriteString(.Add3)
                writer.WriteEndElement()
            End If

            If Len(Trim(.Add4)) > 0 Then
                writer.WriteStartElement("Add4")
                writer.WriteString(.Add4)
                writer.WriteEndElement()
            End If

            ' City, state and country are stored as codes. Each is written as its looked-up text,
            ' and only when the code is positive.
            If .City > 0 Then
                writer.WriteStartElement("City")
                writer.WriteString(C_MS.MasterCode2Name(.City))
                writer.WriteEndElement()
            End If


            If .StateName > 0 Then
                writer.WriteStartElement("StateName")
                writer.WriteString(C_MS.MasterCode2Name(.StateName))
                writer.WriteEndElement()
            End If

            If .CountryName > 0 Then
                writer.WriteStartElement("CountryName")
                writer.WriteString(C_MS.MasterCode2Name(.CountryName))
                writer.WriteEndElement()
            End If


            ' Telephone, contact person, mobile, e-mail, Skype and website each follow the
            ' non-blank rule independently of one another.
            If Len(Trim(.TelNo)) > 0 Then
                writer.WriteStartElement("TelNo")
                writer.WriteString(.TelNo)
                writer.WriteEndElement()
            End If


            If Len(Trim(.ContactPerson)) > 0 Then
                writer.WriteStartElement("ContactPerson")
                writer.WriteString(.ContactPerson)
                writer.WriteEndElement()
            End If


            If Len(Trim(.MobileNo)) > 0 Then
                writer.WriteStartElement("MobileNo")
                writer.WriteString(.MobileNo)
                writer.WriteEndElement()
            End If

            If Len(Trim(.EMAil)) > 0 Then
                writer.WriteStartElement("EMAil")
                writer.WriteString(.EMAil)
                writer.WriteEndElement()
            End If

            If Len(Trim(.Skype)) > 0 Then
                writer.WriteStartElement("Skype")
                writer.WriteString(.Skype)
                writer.WriteEndElement()
            End If

            If Len(Trim(.Website)) > 0 Then
                writer.WriteStartElement("Website")
                writer.WriteString(.Website)
                writer.WriteEndElement()
            End If

            ' The Alt fields form a second address block with the same rules as the first: text
            ' when non-blank, and city, state and country as looked-up text when positive.
            If Len(Trim(.AddAlt1)) > 0 Then
                writer.WriteStartElement("AddAlt1")
                writer.WriteString(.AddAlt1)
                writer.WriteEndElement()
            End If
            If Len(Trim(.AddAlt2)) > 0 Then
                writer.WriteStartElement("AddAlt2")
                writer.WriteString(.AddAlt2)
                writer.WriteEndElement()
            End If
            If Len(Trim(.AddAlt3)) > 0 Then
                writer.WriteStartElement("AddAlt3")
                writer.WriteString(.AddAlt3)
                writer.WriteEndElement()
            End If
            If Len(Trim(.AddAlt4)) > 0 Then
                writer.WriteStartElement("AddAlt4")
                writer.WriteString(.AddAlt4)
                writer.WriteEndElement()
            End If
            If .CityAlt > 0 Then
                writer.WriteStartElement("CityAlt")
                writer.WriteString(C_MS.MasterCode2Name(.CityAlt))
                writer.WriteEndElement()
            End If
            If .StateNameAlt > 0 Then
                writer.WriteStartElement("StateNameAlt")
                writer.WriteString(C_MS.MasterCode2Name(.StateNameAlt))
                writer.WriteEndElement()
            End If

            If .CountryNameAlt > 0 Then
                writer.WriteStartElement("CountryNameAlt")
                writer.WriteString(C_MS.MasterCode2Name(.CountryNameAlt))
                writer.WriteEndElement()
            End If

            If Len(Trim(.TelNoAlt)) > 0 Then
                writer.WriteStartElement("TelNoAlt")
                writer.WriteString(.TelNoAlt)
                writer.WriteEndElement()
            End If

            If Len(Trim(.ContactPersonAlt)) > 0 Then
                writer.WriteStartElement("ContactPersonAlt")
                writer.WriteString(.ContactPersonAlt)
                writer.WriteEndElement()
            End If

            If Len(Trim(.MobileNoAlt)) > 0 Then
                writer.WriteStartElement("MobileNoAlt")
                writer.WriteString(.MobileNoAlt)
                writer.WriteEndElement()
            End If


            If Len(Trim(.EMAilAlt)) > 0 Then
                writer.WriteStartElement("EMAilAlt")
                writer.WriteString(.EMAilAlt)
                writer.WriteEndElement()
            End If
            If Len(Trim(.SkypeAlt)) > 0 Then
                writer.WriteStartElement("SkypeAlt")
                writer.WriteString(.SkypeAlt)
                writer.WriteEndElement()
            End If
            If Len(Trim(.WebsiteAlt)) > 0 Then
                writer.WriteStartElement("WebsiteAlt")
                writer.WriteString(.WebsiteAlt)
                writer.WriteEndElement()
            End If
            ' Fax follows the non-blank rule like the other contact fields.
            If Len(Trim(.Fax)) > 0 Then
                writer.WriteStartElement("Fax")
                writer.WriteString(.Fax)
                writer.WriteEndElement()
            End If
            ' EnableEmailQuery and EnableRALBETOQuery also go through Trim and Len, so they are
            ' written only when their text form is non-empty.
            If Len(Trim(.EnableEmailQuery)) > 0 Then
                writer.WriteStartElement("EnableEmailQuery")
                writer.WriteString(.EnableEmailQuery)
                writer.WriteEndElement()
            End If
            If Len(Trim(.EnableRALBETOQuery)) > 0 Then
                writer.WriteStartElement("EnableRALBETOQuery")
                writer.WriteString(.EnableRALBETOQuery)
                writer.WriteEndElement()
            End If

            ' Identity and registration numbers, from ITPan through IECode, are each written only
            ' when non-blank. An account without them gets no empty tags.
            If Len(Trim(.ITPan)) > 0 Then
                writer.WriteStartElement("ITPan")
                writer.WriteString(.ITPan)
                writer.WriteEndElement()
            End If

            If Len(Trim(.AadhaarNo)) > 0 Then
                writer.WriteStartElement("AadhaarNo")
                writer.WriteString(.AadhaarNo)
                writer.WriteEndElement()
            End If

            If Len(Trim(.Ward)) > 0 Then
                writer.WriteStartElement("Ward")
                writer.WriteString(.Ward)
                writer.WriteEndElement()
            End If

            If Len(Trim(.LSTNo)) > 0 Then
                writer.WriteStartElement("LSTNo")
                writer.WriteString(.LSTNo)
                writer.WriteEndElement()
            End If
            If Len(Trim(.CSTNo)) > 0 Then
                writer.WriteStartElement("CSTNo")
                writer.WriteString(.CSTNo)
                writer.WriteEndElement()
            End If

            If Len(Trim(.TIN)) > 0 Then
                writer.WriteStartElement("TIN")
                writer.WriteString(.TIN)
                writer.WriteEndElement()
            End If

            If Len(Trim(.LBTNo)) > 0 Then
                writer.WriteStartElement("LBTNo")
                writer.WriteString(.LBTNo)
                writer.WriteEndElement()
            End If

            If Len(Trim(.GSTIN)) > 0 Then
                writer.WriteStartElement("GSTIN")
                writer.WriteString(.GSTIN)
                writer.WriteEndElement()
            End If

            If Len(Trim(.ServiceTaxNo)) > 0 Then
                writer.WriteStartElement("ServiceTaxNo")
                writer.WriteString(.ServiceTaxNo)
                writer.WriteEndElement()
            End If

            If Len(Trim(.IECode)) > 0 Then
                writer.WriteStartElement("IECode")
                writer.WriteString(.IECode)
                writer.WriteEndElement()
            End If

            ' The two multi-currency flags are always written, whether or not any MultiCurrency
            ' rows exist for this account.
            writer.WriteStartElement("MultiOpDefCurr")
            writer.WriteString(.MultiOpDefCurr)
            writer.WriteEndElement()

            writer.WriteStartElement("MultiDefCurr")
            writer.WriteString(.MultiDefCurr)
            writer.WriteEndElement()

            ' The drug licence numbers follow the non-blank rule.
            If Len(Trim(.DrugLic1)) > 0 Then
                writer.WriteStartElement("DrugLic1")
                writer.WriteString(.DrugLic1)
                writer.WriteEndElement()
            End If

            If Len(Trim(.DrugLic2)) > 0 Then
                writer.WriteStartElement("DrugLic2")
                writer.WriteString(.DrugLic2)
                writer.WriteEndElement()
            End If

            If Len(Trim(.ChequeName)) > 0 Then
                writer.WriteStartElement("ChequeName")
                writer.WriteString(.ChequeName)
                writer.WriteEndElement()
            End If

            ' BankName is a code, written as its looked-up text when positive. The account number,
            ' branch and IFSC code that follow are plain text.
            If .BankName > 0 Then
                writer.WriteStartElement("BankName")
                writer.WriteString(C_MS.MasterCode2Name(.BankName))
                writer.WriteEndElement()
            End If

            If Len(Trim(.BankAccNo)) > 0 Then
                writer.WriteStartElement("BankAccNo")
                writer.WriteString(.BankAccNo)
                writer.WriteEndElement()
            End If

            If Len(Trim(.BranchName)) > 0 Then
                writer.WriteStartElement("BranchName")
                writer.WriteString(.BranchName)
                writer.WriteEndElement()
            End If

            If Len(Trim(.IFSCCode)) > 0 Then
                writer.WriteStartElement("IFSCCode")
                writer.WriteString(.IFSCCode)
                writer.WriteEndElement()
            End If

            ' MaxCrLmt and ScrappedValue are always written, including when they are zero.
            writer.WriteStartElement("MaxCrLmt")
            writer.WriteString(.MaxCrLmt)
            writer.WriteEndElement()

            writer.WriteStartElement("ScrappedValue")
            writer.WriteString(.ScrappedValue)
            writer.WriteEndElement()

            ' Notes1 to Notes10 and then OptFld1 to OptFld20 each appear only when non-blank. The
            ' numbering in the file can therefore have gaps, for example Notes1 and Notes4 with
            ' nothing between.
            If Len(Trim(.Notes1)) > 0 Then
                writer.WriteStartElement("Notes1")
                writer.WriteString(.Notes1)
                writer.WriteEndElement()
            End If

            If Len(Trim(.Notes2)) > 0 Then
                writer.WriteStartElement("Notes2")
                writer.WriteString(.Notes2)
                writer.WriteEndElement()
            End If

            If Len(Trim(.Notes3)) > 0 Then
                writer.WriteStartElement("Notes3")
                writer.WriteString(.Notes3)
                writer.WriteEndElement()
            End If

            If Len(Trim(.Notes4)) > 0 Then
                writer.WriteStartElement("Notes4")
                writer.WriteString(.Notes4)
                writer.WriteEndElement()
            End If

            If Len(Trim(.Notes5)) > 0 Then
                writer.WriteStartElement("Notes5")
                writer.WriteString(.Notes5)
                writer.WriteEndElement()
            End If

            If Len(Trim(.Notes6)) > 0 Then
                writer.WriteStartElement("Notes6")
                writer.WriteString(.Notes6)
                writer.WriteEndElement()
            End If

            If Len(Trim(.Notes7)) > 0 Then
                writer.WriteStartElement("Notes7")
                writer.WriteString(.Notes7)
                writer.WriteEndElement()
            End If

            If Len(Trim(.Notes8)) > 0 Then
                writer.WriteStartElement("Notes8")
                writer.WriteString(.Notes8)
                writer.WriteEndElement()
            End If

            If Len(Trim(.Notes9)) > 0 Then
                writer.WriteStartElement("Notes9")
                writer.WriteString(.Notes9)
                writer.WriteEndElement()
            End If

            If Len(Trim(.Notes10)) > 0 Then
                writer.WriteStartElement("Notes10")
                writer.WriteString(.Notes10)
                writer.WriteEndElement()
            End If

            ' The optional fields follow the same per-field rule. Their numeric suffixes are kept
            ' in the tags, so a reader can match each one to its slot.
            If Len(Trim(.OptFld1)) > 0 Then
                writer.WriteStartElement("OptFld1")
                writer.WriteString(.OptFld1)
                writer.WriteEndElement()
            End If

            If Len(Trim(.OptFld2)) > 0 Then
                writer.WriteStartElement("OptFld2")
                writer.WriteString(.OptFld2)
                writer.WriteEndElement()
            End If

            If Len(Trim(.OptFld3)) > 0 Then
                writer.WriteStartElement("OptFld3")
                writer.WriteString(.OptFld3)
                writer.WriteEndElement()
            End If

            If Len(Trim(.OptFld4)) > 0 Then
                writer.WriteStartElement("OptFld4")
                writer.WriteString(.OptFld4)
                writer.WriteEndElement()
            End If

            If Len(Trim(.OptFld5)) > 0 Then
                writer.WriteStartElement("OptFld5")
                writer.WriteString(.OptFld5)
                writer.WriteEndElement()
            End If

            If Len(Trim(.OptFld6)) > 0 Then
                writer.WriteStartElement("OptFld6")
                writer.WriteString(.OptFld6)
                writer.WriteEndElement()
            End If

            If Len(Trim(.OptFld7)) > 0 Then
                writer.WriteStartElement("OptFld7")
                writer.WriteString(.OptFld7)
                writer.WriteEndElement()
            End If

            If Len(Trim(.OptFld8)) > 0 Then
                writer.WriteStartElement("OptFld8")
                writer.WriteString(.OptFld8)
                writer.WriteEndElement()
            End If

            If Len(Trim(.OptFld9)) > 0 Then
                writer.WriteStartElement("OptFld9")
                writer.WriteString(.OptFld9)
                writer.WriteEndElement()
            End If

            If Len(Trim(.OptFld10)) > 0 Then
                writer.WriteStartElement("OptFld10")
                writer.WriteString(.OptFld10)
                writer.WriteEndElement()
            End If

            If Len(Trim(.OptFld11)) > 0 Then
                writer.WriteStartElement("OptFld11")
                writer.WriteString(.OptFld11)
                writer.WriteEndElement()
            End If

            If Len(Trim(.OptFld12)) > 0 Then
                writer.WriteStartElement("OptFld12")
                writer.WriteString(.OptFld12)
                writer.WriteEndElement()
            End If

            If Len(Trim(.OptFld13)) > 0 Then
                writer.WriteStartElement("OptFld13")
                writer.WriteString(.OptFld13)
                writer.WriteEndElement()
            End If

            If Len(Trim(.OptFld14)) > 0 Then
                writer.WriteStartElement("OptFld14")
                writer.WriteString(.OptFld14)
                writer.WriteEndElement()
            End If

            If Len(Trim(.OptFld15)) > 0 Then
                writer.WriteStartElement("OptFld15")
                writer.WriteString(.OptFld15)
                writer.WriteEndElement()
            End If

            If Len(Trim(.OptFld16)) > 0 Then
                writer.WriteStartElement("OptFld16")
                writer.WriteString(.OptFld16)
                writer.WriteEndElement()
            End If

            If Len(Trim(.OptFld17)) > 0 Then
                writer.WriteStartElement("OptFld17")
                writer.WriteString(.OptFld17)
                writer.WriteEndElement()
            End If

            If Len(Trim(.OptFld18)) > 0 Then
                writer.WriteStartElement("OptFld18")
                writer.WriteString(.OptFld18)
                writer.WriteEndElement()
            End If

            If Len(Trim(.OptFld19)) > 0 Then
                writer.WriteStartElement("OptFld19")
                writer.WriteString(.OptFld19)
                writer.WriteEndElement()
            End If

            If Len(Trim(.OptFld20)) > 0 Then
                writer.WriteStartElement("OptFld20")
                writer.WriteString(.OptFld20)
                writer.WriteEndElement()
            End If
            ' TaxType is always written. Its value 0 to 13 is mapped to a fixed label, for example
            ' 3 gives "IGST(RCM)" and 12 gives "TDS". Any other value leaves the element empty.
            writer.WriteStartElement("TaxType")
            ' As with PartyPayee, each If tests a distinct constant, so at most one label is
            ' written.
            If .TaxType = 0 Then
                writer.WriteString("IGST")
            End If

            If .TaxType = 1 Then
                writer.WriteString("CGST")
            End If

            If .TaxType = 2 Then
                writer.WriteString("SGST")
            End If


            If .TaxType = 3 Then
                writer.WriteString("IGST(RCM)")
            End If

            If .TaxType = 4 Then
                writer.WriteString("SGST(RCM)")
            End If


            If .TaxType = 5 Then
                writer.WriteString("CGST(RCM)")
            End If

            If .TaxType = 6 Then
                writer.WriteString("Cess on GST")
            End If

            If .TaxType = 7 Then
                writer.WriteString("A.Cess on GST")
            End If

            If .TaxType = 8 Then
                writer.WriteString("Cess on GST(RCM)")
            End If

            If .TaxType = 9 Then
                writer.WriteString("A.Cess on GST (RCM)")
            End If

            If .TaxType = 10 Then
                writer.WriteString("Education Cess on TDS")
            End If

            If .TaxType = 11 Then
                writer.WriteString("SHE Cess on TDS")
            End If

            If .TaxType = 12 Then
                writer.WriteString("TDS")
            End If

            If .TaxType = 13 Then
                writer.WriteString("TCS")
            End If

            ' Closes TaxType regardless of which branch, if any, ran.
            writer.WriteEndElement()


            ' The depreciation and asset values are always written, except Classification and
            ' PurchaseDate, which follow the non-blank rule.
            writer.WriteStartElement("AnnualDepRate")
            writer.WriteString(.AnnualDepRate)
            writer.WriteEndElement()


            If Len(Trim(.Classification)) > 0 Then
                writer.WriteStartElement("Classification")
                writer.WriteString(.Classification)
                writer.WriteEndElement()
            End If

            writer.WriteStartElement("OriginalCost")
            writer.WriteString(.OriginalCost)
            writer.WriteEndElement()

            writer.WriteStartElement("LifeInYear")
            writer.WriteString(.LifeInYear)
            writer.WriteEndElement()


            ' PurchaseDate is trimmed and length-checked like text before it is written.
            If Len(Trim(.PurchaseDate)) > 0 Then
                writer.WriteStartElement("PurchaseDate")
                writer.WriteString(.PurchaseDate)
                writer.WriteEndElement()
            End If

            writer.WriteStartElement("MultiCurrency")
            writer.WriteString(.MultiCurrency)
            writer.WriteEndElement()

            writer.WriteStartElement("HalfDepRate")
            writer.WriteString(.HalfDepRate)
            writer.WriteEndElement()

            writer.WriteStartElement("BalanceCompAct")
            writer.WriteString(.BalanceCompAct)
            writer.WriteEndElement()

            ' The tag GSTApplicaple keeps the field's own spelling, as do ITCEligibilty here and
            ' OrgnalBillAmt further down. Changing any of them changes the file format.
            writer.WriteStartElement("GSTApplicaple")
            writer.WriteString(.GSTApplicaple)
            writer.WriteEndElement()

            ' ITCEligibilty 0 to 3 maps, in order, to Input Goods, Input Services, Capital Goods
            ' and None. Any other value gives an empty element.
            writer.WriteStartElement("ITCEligibilty")
            If .ITCEligibilty = 0 Then
                writer.WriteString("Input Goods")
            End If
            If .ITCEligibilty = 1 Then
                writer.WriteString("Input Services")
            End If
            If .ITCEligibilty = 2 Then
                writer.WriteString("Capital Goods")
            End If
            If .ITCEligibilty = 3 Then
                writer.WriteString("None")
            End If

            writer.WriteEndElement()

            ' GSTCate is a positive code written as its looked-up text. HSNCode and ReverseCharge
            ' below are tested as text.
            If .GSTCate > 0 Then
                writer.WriteStartElement("GSTCate")
                writer.WriteString(C_MS.MasterCode2Name(.GSTCate))
                writer.WriteEndElement()
            End If

            If Len(Trim(.HSNCode)) > 0 Then
                writer.WriteStartElement("HSNCode")
                writer.WriteString(.HSNCode)
                writer.WriteEndElement()
            End If

            If Len(Trim(.ReverseCharge)) > 0 Then
                writer.WriteStartElement("ReverseCharge")
                writer.WriteString(.ReverseCharge)
                writer.WriteEndElement()
            End If


            ' PinCode and Distance are written only when their text form is non-blank.
            If Len(Trim(.PinCode)) > 0 Then
                writer.WriteStartElement("PinCode")
                writer.WriteString(.PinCode)
                writer.WriteEndElement()
            End If

            If Len(Trim(.Distance)) > 0 Then
                writer.WriteStartElement("Distance")
                writer.WriteString(.Distance)
                writer.WriteEndElement()
            End If

            ' Mode is always written: 0 gives Road, 1 Air, 2 Rail, 3 Ship, and any other value
            ' leaves it empty.
            writer.WriteStartElement("Mode")
            If .Mode = 0 Then
                writer.WriteString("Road")
            End If
            If .Mode = 1 Then
                writer.WriteString("Air")
            End If

            If .Mode = 2 Then
                writer.WriteString("Rail")
            End If
            If .Mode = 3 Then
                writer.WriteString("Ship")
            End If
            writer.WriteEndElement()

            ' The credit, cost-allocation, salesman, target, budget and cost-centre values are
            ' written without tests.
            writer.WriteStartElement("MaintainCr")
            writer.WriteString(.MaintainCr)
            writer.WriteEndElement()

            writer.WriteStartElement("AllocateItemCost")
            writer.WriteString(.AllocateItemCost)
            writer.WriteEndElement()

            writer.WriteStartElement("SpcSalesman")
            writer.WriteString(.SpcSalesman)
            writer.WriteEndElement()

            writer.WriteStartElement("EnableTarget")
            writer.WriteString(.EnableTarget)
            writer.WriteEndElement()

            writer.WriteStartElement("EnableBudget")
            writer.WriteString(.EnableBudget)
            writer.WriteEndElement()

            writer.WriteStartElement("EnableCostCenterAmt")
            writer.WriteString(.EnableCostCenterAmt)
            writer.WriteEndElement()

            writer.WriteStartElement("CostCenterAmt")
            writer.WriteString(.CostCenterAmt)
            writer.WriteEndElement()


            writer.WriteStartElement("EnableCostCenterDefAccount")
            writer.WriteString(.EnableCostCenterDefAccount)
            writer.WriteEndElement()

            ' CostCenterDefAcc is the only cost-centre value treated as a master code. It is left
            ' out unless positive.
            If .CostCenterDefAcc > 0 Then
                writer.WriteStartElement("CostCenterDefAcc")
                writer.WriteString(C_MS.MasterCode2Name(.CostCenterDefAcc))
                writer.WriteEndElement()
            End If
            ' SalesManDetails groups three salesman slots. The values come from
            ' udtAccountSalemanDetail, not from the record LoadAccMaster returned, so the element
            ' reflects whatever that variable holds when this line runs.
            writer.WriteStartElement("SalesManDetails")
            writer.WriteStartElement("SpecifySalesman1")
            ' Each slot writes SpecifySalesman, SalesmanName, Mode, Commission and
            ' SalesManAppliedOn in this order. CreateItem writes the same five values in a
            ' different order.
            writer.WriteString(udtAccountSalemanDetail.SpecifySalesman1)
            writer.WriteEndElement()
            writer.WriteStartElement("SalesmanName1")
            writer.WriteString(udtAccountSalemanDetail.SalesmanName1)
            writer.WriteEndElement()
            writer.WriteStartElement("Mode1")
            writer.WriteString(udtAccountSalemanDetail.Mode1)
            writer.WriteEndElement()
            writer.WriteStartElement("Commission1")
            writer.WriteString(udtAccountSalemanDetail.Commission1)
            writer.WriteEndElement()
            writer.WriteStartElement("SalesManAppliedOn1")
            writer.WriteString(udtAccountSalemanDetail.SalesManAppliedOn1)
            writer.WriteEndElement()


            ' Slot 2 repeats the pattern of slot 1 with the fields suffixed 2.
            writer.WriteStartElement("SpecifySalesman2")
            writer.WriteString(udtAccountSalemanDetail.SpecifySalesman2)
            writer.WriteEndElement()
            writer.WriteStartElement("SalesmanName2")
            writer.WriteString(udtAccountSalemanDetail.SalesmanName2)
            writer.WriteEndElement()
            writer.WriteStartElement("Mode2")
            writer.WriteString(udtAccountSalemanDetail.Mode2)
            writer.WriteEndElement()
            writer.WriteStartElement("Commission2")
            writer.WriteString(udtAccountSalemanDetail.Commission2)
            writer.WriteEndElement()
            writer.WriteStartElement("SalesManAppliedOn2")
            writer.WriteString(udtAccountSalemanDetail.SalesManAppliedOn2)
            writer.WriteEndElement()


            ' Slot 3 repeats the same pattern with the fields suffixed 3.
            writer.WriteStartElement("SpecifySalesman3")
            writer.WriteString(udtAccountSalemanDetail.SpecifySalesman3)
            writer.WriteEndElement()
            writer.WriteStartElement("SalesmanName3")
            writer.WriteString(udtAccountSalemanDetail.SalesmanName3)
            writer.WriteEndElement()
            writer.WriteStartElement("Mode3")
            writer.WriteString(udtAccountSalemanDetail.Mode3)
            writer.WriteEndElement()
            writer.WriteStartElement("Commission3")
            writer.WriteString(udtAccountSalemanDetail.Commission3)
            writer.WriteEndElement()
            writer.WriteStartElement("SalesManAppliedOn3")
            writer.WriteString(udtAccountSalemanDetail.SalesManAppliedOn3)
            writer.WriteEndElement()
            ' Closes SalesManDetails. All three slots are always present, with no test of whether
            ' a salesman is specified.
            writer.WriteEndElement()

            ' From here on, each detail list runs its own query keyed on Code. When rows exist it
            ' writes a plural wrapper with one child per row; an empty result writes nothing, so
            ' an absent wrapper means no rows.
            Dim strSQLQuery As String = ""
            ' Code is a Long, so the concatenated condition contains a plain integer literal.
            strSQLQuery = "SELECT *  FROM MasterMultiAlias where MasterCode = " & Code & " "
            Rs = New ADODB.Recordset
            Rs = C_EQ.RunSqlQueryReturn(strSQLQuery, 1)

            ' RecordCount decides whether the wrapper is opened at all. The While then walks every
            ' row until EOF.
            If Rs.RecordCount > 0 Then
                writer.WriteStartElement("ContactDetails")
                While Not Rs.EOF
                    writer.WriteStartElement("ContactDetail")
                    writer.WriteStartElement("SrNo")
                    ' For accounts, the alias list takes its serial from column v1 and its text
                    ' from column v2 passed through MasterCode2Name. CreateItem reads other
                    ' columns of the same table.
                    writer.WriteString(Rs.Fields("v1").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Name")
                    writer.WriteString(C_MS.MasterCode2Name(Rs.Fields("v2").Value))
                    writer.WriteEndElement()
                    writer.WriteEndElement()
                    Rs.MoveNext()
                End While
                ' Closes ContactDetails after the last row, inside the If, so it pairs only with
                ' an opened wrapper.
                writer.WriteEndElement()
            End If

            ' Categories are sorted by SNo, so they keep their numbered order in the file.
            strSQLQuery = "SELECT *  FROM MasterCategory where MasterCode = " & Code & " order by SNo"
            Rs = C_EQ.RunSqlQueryReturn(strSQLQuery, 1)

            If Rs.RecordCount > 0 Then
                writer.WriteStartElement("CategoryDetails")
                While Not Rs.EOF

                    writer.WriteStartElement("CategoryDetail")
                    writer.WriteStartElement("SrNo")
                    writer.WriteString(Rs.Fields("SNo").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("CateCode")
                    ' Here CateCode is written as its looked-up text, whereas CreateItem writes
                    ' the raw CateCode from the same table.
                    writer.WriteString(C_MS.MasterCode2Name(Rs.Fields("CateCode").Value))
                    writer.WriteEndElement()
                    writer.WriteEndElement()
                    Rs.MoveNext()
                End While
                writer.WriteEndElement()
            End If


            ' MultiCurrency rows are matched on column Code rather than MasterCode. There is no
            ' ORDER BY, so row order is whatever the database returns.
            strSQLQuery = "SELECT *  FROM MultiCurrency where  Code = " & Code & " "
            Rs = C_EQ.RunSqlQueryReturn(strSQLQuery, 1)

            ' Each row becomes one MultiCurrencyDetail with serial, currency text, amounts and DC.
            If Rs.RecordCount > 0 Then
                writer.WriteStartElement("MultiCurrencyDetails")
                While Not Rs.EOF
                    writer.WriteStartElement("MultiCurrencyDetail")
                    writer.WriteStartElement("SrNo")
                    writer.WriteString(Rs.Fields("SNo").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Currency")
                    writer.WriteString(C_MS.MasterCode2Name(Rs.Fields("Currency").Value))
                    writer.WriteEndElement()

                    writer.WriteStartElement("OpBalCurr")
                    ' OpBal is written under the tag OpBalCurr. DC and OpBalRs are written as
                    ' stored, with none of the sign handling used for the balances above.
                    writer.WriteString(Rs.Fields("OpBal").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("DC")
                    writer.WriteString(Rs.Fields("DC").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("OpBalRs")
                    writer.WriteString(Rs.Fields("OpBalRs").Value)
                    writer.WriteEndElement()

                    writer.WriteEndElement()
                    Rs.MoveNext()
                End While
                writer.WriteEndElement()
            End If

            ' Only rows whose VchCode is 0 are read, that is, references not linked to any voucher
            ' code.
            strSQLQuery = "SELECT *  FROM MasterOpening where VchCode = 0 and  MasterCode = " & Code & "  "
            Rs = C_EQ.RunSqlQueryReturn(strSQLQuery, 1)

            ' Each row becomes a BillByBillRefDetail holding about twenty elements. The salesman
            ' names inside it are conditional.
            If Rs.RecordCount > 0 Then
                writer.WriteStartElement("BillByBillRefDetails")
                While Not Rs.EOF
                    writer.WriteStartElement("BillByBillRefDetail")
                    writer.WriteStartElement("SrNo")
                    writer.WriteString(Rs.Fields("SrNo").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("RefNo")
                    ' Several tags differ from their columns: Refno becomes RefNo, CreditAmount
                    ' becomes CreditAmt, DefCurrAmt becomes DefaultAmtRS and OrginalBillAmt
                    ' becomes OrgnalBillAmt. An importer must use the tag names.
                    writer.WriteString(Rs.Fields("Refno").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Dated")
                    writer.WriteString(Rs.Fields("Dated").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("MultiCur")
                    ' MultiCurSymbol, RefGrp, the salesman columns and CurrCode are passed through
                    ' MasterCode2Name, so the file carries their looked-up text.
                    writer.WriteString(C_MS.MasterCode2Name(Rs.Fields("MultiCurSymbol").Value))
                    writer.WriteEndElement()

                    writer.WriteStartElement("DebitAmt")
                    writer.WriteString(Rs.Fields("DebitAmt").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("CreditAmt")
                    writer.WriteString(Rs.Fields("CreditAmount").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("DefaultAmtRS")
                    writer.WriteString(Rs.Fields("DefCurrAmt").Value)
                    writer.WriteEndElement()

                    ' Amount is written as its absolute value: -250 is negated to 250, and 250
                    ' stays 250. The stored sign therefore does not reach the file; DC is written
                    ' separately as DC_Nature.
                    If Rs.Fields("Amount").Value < 0 Then
                        writer.WriteStartElement("Amount")
                        writer.WriteString(Rs.Fields("Amount").Value * -1)
                        writer.WriteEndElement()
                    Else
                        writer.WriteStartElement("Amount")
                        writer.WriteString(Rs.Fields("Amount").Value)
                        writer.WriteEndElement()
                    End If


                    ' OrginalBillAmt goes out as stored, without the absolute-value step applied
                    ' to Amount.
                    writer.WriteStartElement("OrgnalBillAmt")
                    writer.WriteString(Rs.Fields("OrginalBillAmt").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("DC_Nature")
                    writer.WriteString(Rs.Fields("DC").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("DueDate")
                    writer.WriteString(Rs.Fields("DueDate").Value)
                    writer.WriteEndElement()

                    ' Method is always the literal "New Ref.", whatever the stored row contains.
                    writer.WriteStartElement("Method")
                    writer.WriteString("New Ref.")
                    writer.WriteEndElement()

                    writer.WriteStartElement("MiltiCurrAmt")
                    writer.WriteString(Rs.Fields("MultiAmount").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Narration")
                    ' Convert.ToString returns an empty string for a database null, so a missing
                    ' narration gives an empty element. The other column reads in this file use
                    ' implicit conversion, which raises an InvalidCastException for a database
                    ' null.
                    writer.WriteString(Convert.ToString(Rs.Fields("Narration").Value))
                    writer.WriteEndElement()

                    writer.WriteStartElement("RefGrp")
                    writer.WriteString(C_MS.MasterCode2Name(Rs.Fields("RefGrp").Value))
                    writer.WriteEndElement()


                    ' -1 is the integer form of True in Visual Basic. A salesman's element is
                    ' written only when that slot is enabled, while the three enable flags below
                    ' are written for every row.
                    If Rs.Fields("EnableSaleman1").Value = -1 Then
                        writer.WriteStartElement("SaleMan1")
                        writer.WriteString(C_MS.MasterCode2Name(Rs.Fields("Saleman1").Value))
                        writer.WriteEndElement()
                    End If

                    If Rs.Fields("EnableSaleman2").Value = -1 Then
                        writer.WriteStartElement("SaleMan2")
                        writer.WriteString(C_MS.MasterCode2Name(Rs.Fields("Saleman2").Value))
                        writer.WriteEndElement()
                    End If

                    If Rs.Fields("EnableSaleman3").Value = -1 Then
                        writer.WriteStartElement("SaleMan3")
                        writer.WriteString(C_MS.MasterCode2Name(Rs.Fields("Saleman3").Value))
                        writer.WriteEndElement()
                    End If

                    ' The raw enable flags are written as stored, so a reader sees -1 or the other
                    ' stored value rather than True or False.
                    writer.WriteStartElement("SaleManEnable1")
                    writer.WriteString(Rs.Fields("EnableSaleman1").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("SaleManEnable2")
                    writer.WriteString(Rs.Fields("EnableSaleman2").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("SaleManEnable3")
                    writer.WriteString(Rs.Fields("EnableSaleman3").Value)
                    writer.WriteEndElement()

                    ' CurrCode is looked up like the other codes, and CurrRate is written as
                    ' stored.
                    writer.WriteStartElement("CurrencyCode")
                    writer.WriteString(C_MS.MasterCode2Name(Rs.Fields("CurrCode").Value))
                    writer.WriteEndElement()

                    writer.WriteStartElement("CurrencyRate")
                    writer.WriteString(Rs.Fields("CurrRate").Value)
                    writer.WriteEndElement()

                    writer.WriteEndElement()
                    Rs.MoveNext()
                End While
                writer.WriteEndElement()
            End If


            ' BankRCOpn rows for this account are split by type: type 0 goes into
            ' ChequeDepositeDetails here and type 1 into ChequeIssuedDetails below. Rows of any
            ' other type are not exported.
            strSQLQuery = "SELECT *  FROM BankRCOpn where  MasterCode1 = " & Code & " and type = 0 "
            Rs = C_EQ.RunSqlQueryReturn(strSQLQuery, 1)

            If Rs.RecordCount > 0 Then
                writer.WriteStartElement("ChequeDepositeDetails")
                While Not Rs.EOF
                    writer.WriteStartElement("ChequeDepositeDetail")
                    writer.WriteStartElement("SrNo")
                    writer.WriteString(Rs.Fields("SrNo").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Amount")
                    ' Column v1 is written under the tag Amount. The dates and voucher fields that
                    ' follow are written with implicit conversion.
                    writer.WriteString(Rs.Fields("v1").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("ClearDate")
                    writer.WriteString(Rs.Fields("ClearDate").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("EntryDate")
                    writer.WriteString(Rs.Fields("EntryDate").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MasterCode1")
                    ' MasterCode1 always equals Code because of the query filter, so this element
                    ' repeats the looked-up text for the account itself. MasterCode2 is looked up
                    ' the same way.
                    writer.WriteString(C_MS.MasterCode2Name(Rs.Fields("MasterCode1").Value))
                    writer.WriteEndElement()
                    writer.WriteStartElement("MasterCode2")
                    writer.WriteString(C_MS.MasterCode2Name(Rs.Fields("MasterCode2").Value))
                    writer.WriteEndElement()
                    writer.WriteStartElement("Narration")
                    writer.WriteString(Rs.Fields("Narration").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Type")
                    ' Type is written for each row even though the query fixes it: 0 in this block
                    ' and 1 in the next.
                    writer.WriteString(Rs.Fields("type").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Vchcode")
                    writer.WriteString(Rs.Fields("Vchcode").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Vchno")
                    writer.WriteString(Rs.Fields("Vchno").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("InstType")
                    writer.WriteString(Rs.Fields("InstType").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("InstNo")
                    writer.WriteString(Rs.Fields("InstNo").Value)
                    writer.WriteEndElement()
                    writer.WriteEndElement()
                    Rs.MoveNext()
                End While
                writer.WriteEndElement()
            End If


            ' The same columns in the same order as the deposit block, filtered on type 1 and
            ' wrapped as ChequeIssuedDetails.
            strSQLQuery = "SELECT *  FROM BankRCOpn where  MasterCode1 = " & Code & " and type = 1 "
            Rs = C_EQ.RunSqlQueryReturn(strSQLQuery, 1)

            If Rs.RecordCount > 0 Then
                writer.WriteStartElement("ChequeIssuedDetails")
                While Not Rs.EOF
                    writer.WriteStartElement("ChequeIssuedDetail")

                    writer.WriteStartElement("SrNo")
                    writer.WriteString(Rs.Fields("SrNo").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Amount")
                    writer.WriteString(Rs.Fields("v1").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("ClearDate")
                    writer.WriteString(Rs.Fields("ClearDate").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("EntryDate")
                    writer.WriteString(Rs.Fields("EntryDate").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MasterCode1")
                    writer.WriteString(C_MS.MasterCode2Name(Rs.Fields("MasterCode1").Value))
                    writer.WriteEndElement()
                    writer.WriteStartElement("MasterCode2")
                    writer.WriteString(C_MS.MasterCode2Name(Rs.Fields("MasterCode2").Value))
                    writer.WriteEndElement()
                    writer.WriteStartElement("Narration")
                    writer.WriteString(Rs.Fields("Narration").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Type")
                    writer.WriteString(Rs.Fields("type").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Vchcode")
                    writer.WriteString(Rs.Fields("Vchcode").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Vchno")
                    writer.WriteString(Rs.Fields("Vchno").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("InstType")
                    writer.WriteString(Rs.Fields("InstType").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("InstNo")
                    writer.WriteString(Rs.Fields("InstNo").Value)
                    writer.WriteEndElement()
                    writer.WriteEndElement()
                    Rs.MoveNext()
                End While
                writer.WriteEndElement()
            End If


            Dim strSQLQuery1 As String
            ' The budget and target columns are listed explicitly, with the months from April to
            ' March, and the elements are written in that same order.
            strSQLQuery1 = "SELECT [Mastercode],[Type],[Amount],[Apr],[May],[June],[July],[Aug],[Sept],[Oct],[Nov],[Dec],[Jan],[Feb],[March]  FROM AccBudgetTarget where Mastercode = " & Code & " "
            Rs = C_EQ.RunSqlQueryReturn(strSQLQuery1, 1)
            ' Only the first row is read: there is no loop and no MoveNext, so if several rows
            ' exist for one code, only the first is exported.
            If Rs.RecordCount > 0 Then
                writer.WriteStartElement("BudgetTargetDetails")
                writer.WriteStartElement("BudgetTargetType")
                ' These elements sit directly in BudgetTargetDetails, with no per-row child, to
                ' match the single-row read.
                writer.WriteString(Rs.Fields("Type").Value)
                writer.WriteEndElement()
                writer.WriteStartElement("BudgetTargetAmount")
                writer.WriteString(Rs.Fields("Amount").Value)
                writer.WriteEndElement()
                writer.WriteStartElement("BudgetTargetAprAmount")
                writer.WriteString(Rs.Fields("Apr").Value)
                writer.WriteEndElement()
                writer.WriteStartElement("BudgetTargetMayAmount")
                writer.WriteString(Rs.Fields("May").Value)
                writer.WriteEndElement()
                writer.WriteStartElement("BudgetTargetJuneAmount")
                writer.WriteString(Rs.Fields("June").Value)
                writer.WriteEndElement()
                writer.WriteStartElement("BudgetTargetJulyAmount")
                writer.WriteString(Rs.Fields("July").Value)
                writer.WriteEndElement()
                writer.WriteStartElement("BudgetTargetAugAmount")
                writer.WriteString(Rs.Fields("Aug").Value)
                writer.WriteEndElement()
                ' The column Sept is written under the tag BudgetTargetSepAmount, while June and
                ' July keep their column spelling in their tags.
                writer.WriteStartElement("BudgetTargetSepAmount")
                writer.WriteString(Rs.Fields("Sept").Value)
                writer.WriteEndElement()
                writer.WriteStartElement("BudgetTargetOctAmount")
                writer.WriteString(Rs.Fields("Oct").Value)
                writer.WriteEndElement()
                writer.WriteStartElement("BudgetTargetNovAmount")
                writer.WriteString(Rs.Fields("Nov").Value)
                writer.WriteEndElement()
                writer.WriteStartElement("BudgetTargetDecAmount")
                writer.WriteString(Rs.Fields("Dec").Value)
                writer.WriteEndElement()
                writer.WriteStartElement("BudgetTargetJanAmount")
                writer.WriteString(Rs.Fields("Jan").Value)
                writer.WriteEndElement()
                writer.WriteStartElement("BudgetTargetFebAmount")
                writer.WriteString(Rs.Fields("Feb").Value)
                writer.WriteEndElement()
                writer.WriteStartElement("BudgetTargetMarchAmount")
                writer.WriteString(Rs.Fields("March").Value)
                writer.WriteEndElement()
                ' Closes BudgetTargetDetails inside the If, so it is written only when a row was
                ' found.
                writer.WriteEndElement()
            End If

            ' Closes the Account element opened at the start, after every detail list, so each
            ' list is a child of its account.
            writer.WriteEndElement()
        End With
    End Sub
    ''' <summary>
    ''' Writes one ItemGroup element from the record LoadItemGrpMaster returns. Like
    ''' CreateAccountGroup, it writes every field unconditionally and issues no queries of its own,
    ''' so the element always has the same set of children whatever values are set.
    ''' </summary>
    Private Sub CreateItemGroup(Code As Long, writer As Xml.XmlTextWriter)
        With LoadItemGrpMaster(Code)
            writer.WriteStartElement("ItemGroup")

            ' The key and names come first, written as stored, with blanks producing empty
            ' elements.
            writer.WriteStartElement("MasterCode")
            writer.WriteString(.MasterCode)
            writer.WriteEndElement()
            writer.WriteStartElement("Name")
            writer.WriteString(.Name)
            writer.WriteEndElement()
            writer.WriteStartElement("AliasName")
            writer.WriteString(.AliasName)
            writer.WriteEndElement()
            writer.WriteStartElement("PrimaryGrp")
            writer.WriteString(.PrimaryGrp)
            writer.WriteEndElement()
            writer.WriteStartElement("EnableAutoAlias")
            writer.WriteString(.EnableAutoAlias)
            writer.WriteEndElement()
            ' UnderGrp, StkAcc, SaleAcc and PurAcc are written as stored numbers; this method does
            ' no name lookup.
            writer.WriteStartElement("UnderGrp")
            writer.WriteString(.UnderGrp)
            writer.WriteEndElement()
            writer.WriteStartElement("StkAcc")
            writer.WriteString(.StkAcc)
            writer.WriteEndElement()
            writer.WriteStartElement("SaleAcc")
            writer.WriteString(.SaleAcc)
            writer.WriteEndElement()
            writer.WriteStartElement("PurAcc")
            writer.WriteString(.PurAcc)
            writer.WriteEndElement()
            ' The Spc flags for HSN code and tax category come before their values, and both
            ' values are written even when the flags are off.
            writer.WriteStartElement("SpcHSNCode")
            writer.WriteString(.SpcHSNCode)
            writer.WriteEndElement()
            writer.WriteStartElement("SpcTaxCate")
            writer.WriteString(.SpcTaxCate)
            writer.WriteEndElement()
            writer.WriteStartElement("HSNCode")
            writer.WriteString(.HSNCode)
            writer.WriteEndElement()
            writer.WriteStartElement("TaxCate")
            writer.WriteString(.TaxCate)
            writer.WriteEndElement()

            writer.WriteStartElement("OptionalFldOption")
            writer.WriteString(.OptionalFldOption)
            writer.WriteEndElement()

            writer.WriteStartElement("SpcBillRefGrp")
            writer.WriteString(.SpcBillRefGrp)
            writer.WriteEndElement()

            ' The credit and bill-reference values are written as stored, whatever their content.
            writer.WriteStartElement("CreditSale")
            writer.WriteString(.CreditSale)
            writer.WriteEndElement()

            writer.WriteStartElement("CreditPur")
            writer.WriteString(.CreditPur)
            writer.WriteEndElement()

            writer.WriteStartElement("BillRefGrpName")
            writer.WriteString(.BillRefGrpName)
            writer.WriteEndElement()

            ' This numbering block mirrors the one in CreateAccountGroup, with the same tags in
            ' the same order.
            writer.WriteStartElement("Prefix")
            writer.WriteString(.Prefix)
            writer.WriteEndElement()

            writer.WriteStartElement("Suffix")
            writer.WriteString(.Suffix)
            writer.WriteEndElement()

            writer.WriteStartElement("StartNumber")
            writer.WriteString(.StartNumber)
            writer.WriteEndElement()

            writer.WriteStartElement("FixLength")
            writer.WriteString(.FixLength)
            writer.WriteEndElement()

            writer.WriteStartElement("TotalLength")
            writer.WriteString(.TotalLength)
            writer.WriteEndElement()

            writer.WriteStartElement("PaddingChr")
            writer.WriteString(.PaddingChr)
            writer.WriteEndElement()

            'Paramter Config Settings
            writer.WriteStartElement("ParameterConfigType")
            ' The parameter block writes the configuration type and count, then five captions,
            ' five character widths, five entry types and five predefined values. All five slots
            ' of each kind are written even when ParameterNoOf is lower.
            writer.WriteString(.ParameterConfigType)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterNoOf")
            writer.WriteString(.ParameterNoOf)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterCaption1")
            writer.WriteString(.ParameterCaption1)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterCaption2")
            writer.WriteString(.ParameterCaption2)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterCaption3")
            writer.WriteString(.ParameterCaption3)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterCaption4")
            writer.WriteString(.ParameterCaption4)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterCaption5")
            writer.WriteString(.ParameterCaption5)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterChrWidth1")
            writer.WriteString(.ParameterChrWidth1)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterChrWidth2")
            writer.WriteString(.ParameterChrWidth2)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterChrWidth3")
            writer.WriteString(.ParameterChrWidth3)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterChrWidth4")
            writer.WriteString(.ParameterChrWidth4)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterChrWidth5")
            writer.WriteString(.ParameterChrWidth5)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterEntryType1")
            writer.WriteString(.ParameterEntryType1)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterEntryType2")
            writer.WriteString(.ParameterEntryType2)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterEntryType3")
            writer.WriteString(.ParameterEntryType3)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterEntryType4")
            writer.WriteString(.ParameterEntryType4)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterEntryType5")
            writer.WriteString(.ParameterEntryType5)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterPredifine1")
            writer.WriteString(.ParameterPredifine1)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterPredifine2")
            writer.WriteString(.ParameterPredifine2)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterPredifine3")
            writer.WriteString(.ParameterPredifine3)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterPredifine4")
            writer.WriteString(.ParameterPredifine4)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterPredifine5")
            writer.WriteString(.ParameterPredifine5)
            writer.WriteEndElement()

            ' The BCN, sub-group and batch flags are written as stored.
            writer.WriteStartElement("EnableBCN")
            writer.WriteString(.EnableBCN)
            writer.WriteEndElement()

            writer.WriteStartElement("EnableAppAllSubGrp")
            writer.WriteString(.EnableAppAllSubGrp)
            writer.WriteEndElement()

            writer.WriteStartElement("MaintainUBCBatch")
            writer.WriteString(.MaintainUBCBatch)
            writer.WriteEndElement()

            ' The sale-price calculation settings follow: calculation type, profit basis, three
            ' value fields, purchase basis, rounding and three formulas, all written as stored.
            writer.WriteStartElement("CalcuationType")
            writer.WriteString(.CalcuationType)
            writer.WriteEndElement()

            writer.WriteStartElement("ProfitBasis")
            writer.WriteString(.ProfitBasis)
            writer.WriteEndElement()

            writer.WriteStartElement("Values")
            writer.WriteString(.Values)
            writer.WriteEndElement()


            writer.WriteStartElement("Values1")
            writer.WriteString(.Values1)
            writer.WriteEndElement()

            writer.WriteStartElement("Values2")
            writer.WriteString(.Values2)
            writer.WriteEndElement()

            writer.WriteStartElement("PurchasePriceBasis")
            writer.WriteString(.PurchasePriceBasis)
            writer.WriteEndElement()

            writer.WriteStartElement("RoundOff")
            writer.WriteString(.RoundOff)
            writer.WriteEndElement()


            writer.WriteStartElement("RoundOffNear")
            writer.WriteString(.RoundOffNear)
            writer.WriteEndElement()

            writer.WriteStartElement("EnableSPCalConfig")
            writer.WriteString(.EnableSPCalConfig)
            writer.WriteEndElement()

            writer.WriteStartElement("Formula1")
            writer.WriteString(.Formula1)
            writer.WriteEndElement()

            writer.WriteStartElement("Formula2")
            writer.WriteString(.Formula2)
            writer.WriteEndElement()

            writer.WriteStartElement("Formula3")
            writer.WriteString(.Formula3)
            writer.WriteEndElement()

            writer.WriteStartElement("MaintainParaGridSetting")
            writer.WriteString(.MaintainParaGridSetting)
            writer.WriteEndElement()
            ' Closes ItemGroup. This is the only other element opened in the method, so it pairs
            ' with the one opened under the With.
            writer.WriteEndElement()

        End With

    End Sub
    ''' <summary>
    ''' Writes one Item element: every scalar field of the loaded item unconditionally, then the
    ''' item salesman slots, then eight detail lists from separate queries on the item's code, each
    ''' written only when it has rows. Unlike CreateAccount, no field is skipped when blank and no
    ''' code is looked up, so references appear as raw numbers next to the stored name fields.
    ''' </summary>
    Private Sub CreateItem(Code As Long, writer As Xml.XmlTextWriter)
        Dim rsBin As ADODB.Recordset, strSQLQuery As String, strSQLQuery1 As String

        Dim xMasterCode As Long = Code
        ' LoadItemMaster is called with the same fixed extra arguments for every item, and all
        ' .Field references below read its single result.
        With LoadItemMaster(xMasterCode, "", False, 0, 9, Date.MinValue, 0)
            'Main Master Detail

            writer.WriteStartElement("Item")

            ' The key, names and print name are written first and always, even when blank.
            writer.WriteStartElement("MasterCode")
            writer.WriteString(.MasterCode)
            writer.WriteEndElement()

            writer.WriteStartElement("Name")
            writer.WriteString(.Name)
            writer.WriteEndElement()

            writer.WriteStartElement("AliasName")
            writer.WriteString(.AliasName)
            writer.WriteEndElement()

            writer.WriteStartElement("PrintName")
            writer.WriteString(.PrintName)
            writer.WriteEndElement()


            ' UnderGrp is the stored group code and UnderGrpName the stored name. Both are
            ' written, so the file carries the pair without any lookup.
            writer.WriteStartElement("UnderGrp")
            writer.WriteString(.UnderGrp)
            writer.WriteEndElement()

            writer.WriteStartElement("UnderGrpName")
            writer.WriteString(.UnderGrpName)
            writer.WriteEndElement()

            ' The two item categories are written as their stored values, with no positive test
            ' and no lookup.
            writer.WriteStartElement("ItmCategory1")
            writer.WriteString(.ItmCategory1)
            writer.WriteEndElement()

            writer.WriteStartElement("ItmCategory2")
            writer.WriteString(.ItmCategory2)
            writer.WriteEndElement()

            ' The main unit is written with its code, name and opening quantity and value.
            writer.WriteStartElement("MainUnit")
            writer.WriteString(.MainUnit)
            writer.WriteEndElement()

            writer.WriteStartElement("MainUnitName")
            writer.WriteString(.MainUnitName)
            writer.WriteEndElement()

            ' The opening balance and stock value go out as stored, with no sign handling like the
            ' account balances.
            writer.WriteStartElement("MainOpnBal")
            writer.WriteString(.MainOpnBal)
            writer.WriteEndElement()

            writer.WriteStartElement("MainOpnStkValue")
            writer.WriteString(.MainOpnStkValue)
            writer.WriteEndElement()


            writer.WriteStartElement("SaleNotionalValue")
            writer.WriteString(.SaleNotionalValue)
            writer.WriteEndElement()

            writer.WriteStartElement("PurNotionalValue")
            writer.WriteString(.PurNotionalValue)
            writer.WriteEndElement()

            writer.WriteStartElement("AutoAliasSrNo")
            writer.WriteString(.AutoAliasSrNo)
            writer.WriteEndElement()

            ' The alternate unit adds a conversion factor and conversion type to the code, name
            ' and opening values.
            writer.WriteStartElement("AltUnit")
            writer.WriteString(.AltUnit)
            writer.WriteEndElement()

            writer.WriteStartElement("AltUnitName")
            writer.WriteString(.AltUnitName)
            writer.WriteEndElement()

            writer.WriteStartElement("AltConFact")
            writer.WriteString(.AltConFact)
            writer.WriteEndElement()

            writer.WriteStartElement("AltConType")
            writer.WriteString(.AltConType)
            writer.WriteEndElement()

            writer.WriteStartElement("AltOpnBal")
            writer.WriteString(.AltOpnBal)
            writer.WriteEndElement()

            writer.WriteStartElement("AltOpnStkValue")
            writer.WriteString(.AltOpnStkValue)
            writer.WriteEndElement()


            ' The sub unit follows the same six-value pattern as the alternate unit.
            writer.WriteStartElement("SubUnit")
            writer.WriteString(.SubUnit)
            writer.WriteEndElement()

            writer.WriteStartElement("SubUnitName")
            writer.WriteString(.SubUnitName)
            writer.WriteEndElement()

            writer.WriteStartElement("SubConFact")
            writer.WriteString(.SubConFact)
            writer.WriteEndElement()

            writer.WriteStartElement("subConType")
            writer.WriteString(.subConType)
            writer.WriteEndElement()

            writer.WriteStartElement("SubOpnBal")
            writer.WriteString(.SubOpnBal)
            writer.WriteEndElement()

            writer.WriteStartElement("SubOpnStkValue")
            writer.WriteString(.SubOpnStkValue)
            writer.WriteEndElement()

            ' These flags record which unit each price applies on, for sale, purchase and sub.
            writer.WriteStartElement("SalePriceAppON")
            writer.WriteString(.SalePriceAppON)
            writer.WriteEndElement()

            writer.WriteStartElement("PurPriceAppON")
            writer.WriteString(.PurPriceAppON)
            writer.WriteEndElement()


            writer.WriteStartElement("SubPriceAppON")
            writer.WriteString(.SubPriceAppON)
            writer.WriteEndElement()

            ' The special discount and markup values are written unconditionally, for both sale
            ' and purchase.
            writer.WriteStartElement("SaleSpcDiscount")
            writer.WriteString(.SaleSpcDiscount)
            writer.WriteEndElement()

            writer.WriteStartElement("PurSpcDiscount")
            writer.WriteString(.PurSpcDiscount)
            writer.WriteEndElement()

            writer.WriteStartElement("SaleSpcMarkup")
            writer.WriteString(.SaleSpcMarkup)
            writer.WriteEndElement()

            writer.WriteStartElement("PurSpcMarkup")
            writer.WriteString(.PurSpcMarkup)
            writer.WriteEndElement()

            writer.WriteStartElement("SalemanMode")
            writer.WriteString(.SalemanMode)
            writer.WriteEndElement()

            writer.WriteStartElement("SalemanCommission")
            writer.WriteString(.SalemanCommission)
            writer.WriteEndElement()

            writer.WriteStartElement("PickItemInfo")
            writer.WriteString(.PickItemInfo)
            writer.WriteEndElement()


            writer.WriteStartElement("StkValuation")
            writer.WriteString(.StkValuation)
            writer.WriteEndElement()

            writer.WriteStartElement("StkValueMethod")
            writer.WriteString(.StkValueMethod)
            writer.WriteEndElement()

            ' Prices are written as a three-by-three block: sale, purchase and MRP, each for the
            ' main, alternate and sub unit. Minimum and self prices follow later in the same
            ' three-unit pattern.
            writer.WriteStartElement("MainSalePrice")
            writer.WriteString(.MainSalePrice)
            writer.WriteEndElement()

            writer.WriteStartElement("AltSalePrice")
            writer.WriteString(.AltSalePrice)
            writer.WriteEndElement()

            writer.WriteStartElement("SubSalePrice")
            writer.WriteString(.SubSalePrice)
            writer.WriteEndElement()

            writer.WriteStartElement("MainPurPrice")
            writer.WriteString(.MainPurPrice)
            writer.WriteEndElement()

            writer.WriteStartElement("AltPurPrice")
            writer.WriteString(.AltPurPrice)
            writer.WriteEndElement()

            writer.WriteStartElement("SubPurPrice")
            writer.WriteString(.SubPurPrice)
            writer.WriteEndElement()

            writer.WriteStartElement("MainMRPPrice")
            writer.WriteString(.MainMRPPrice)
            writer.WriteEndElement()

            writer.WriteStartElement("AltMRPPrice")
            writer.WriteString(.AltMRPPrice)
            writer.WriteEndElement()

            writer.WriteStartElement("SubMRPPrice")
            writer.WriteString(.SubMRPPrice)
            writer.WriteEndElement()

            writer.WriteStartElement("NotionalPer")
            writer.WriteString(.NotionalPer)
            writer.WriteEndElement()


            writer.WriteStartElement("MultiItemQty")
            writer.WriteString(.MultiItemQty)
            writer.WriteEndElement()

            writer.WriteStartElement("MainMinPrice")
            writer.WriteString(.MainMinPrice)
            writer.WriteEndElement()

            writer.WriteStartElement("AltMinPrice")
            writer.WriteString(.AltMinPrice)
            writer.WriteEndElement()

            writer.WriteStartElement("SubMinPrice")
            writer.WriteString(.SubMinPrice)
            writer.WriteEndElement()

            writer.WriteStartElement("MainSelfPrice")
            writer.WriteString(.MainSelfPrice)
            writer.WriteEndElement()

            writer.WriteStartElement("AltSelfPrice")
            writer.WriteString(.AltSelfPrice)
            writer.WriteEndElement()

            writer.WriteStartElement("SubSelfPrice")
            writer.WriteString(.SubSelfPrice)
            writer.WriteEndElement()

            ' The packing values come as a group of four: unit, sale price, conversion factor and
            ' purchase price.
            writer.WriteStartElement("PackingUnit")
            writer.WriteString(.PackingUnit)
            writer.WriteEndElement()


            writer.WriteStartElement("PackingSalePrice")
            writer.WriteString(.PackingSalePrice)
            writer.WriteEndElement()

            writer.WriteStartElement("PackingConFactor")
            writer.WriteString(.PackingConFactor)
            writer.WriteEndElement()

            writer.WriteStartElement("PackingPurPrice")
            writer.WriteString(.PackingPurPrice)
            writer.WriteEndElement()

            writer.WriteStartElement("DefUnitSale")
            writer.WriteString(.DefUnitSale)
            writer.WriteEndElement()

            writer.WriteStartElement("DefUnitPur")
            writer.WriteString(.DefUnitPur)
            writer.WriteEndElement()

            ' The tax category, HSN code and goods-or-service value are written as stored.
            writer.WriteStartElement("TaxCategory")
            writer.WriteString(.TaxCategory)
            writer.WriteEndElement()


            writer.WriteStartElement("HSNCodeGST")
            writer.WriteString(.HSNCodeGST)
            writer.WriteEndElement()


            writer.WriteStartElement("TaxGoods_Service")
            writer.WriteString(.TaxGoods_Service)
            writer.WriteEndElement()

            ' The discount and markup structure values for sale and purchase are all written,
            ' including the composite values and the structure flags.
            writer.WriteStartElement("SaleDisount")
            writer.WriteString(.SaleDisount)
            writer.WriteEndElement()


            writer.WriteStartElement("SaleCompDis")
            writer.WriteString(.SaleCompDis)
            writer.WriteEndElement()

            writer.WriteStartElement("SpcSalesDisStru")
            writer.WriteString(.SpcSalesDisStru)
            writer.WriteEndElement()

            writer.WriteStartElement("PurDiscount")
            writer.WriteString(.PurDiscount)
            writer.WriteEndElement()


            writer.WriteStartElement("PurCompDis")
            writer.WriteString(.PurCompDis)
            writer.WriteEndElement()

            writer.WriteStartElement("SpcPurDisStru")
            writer.WriteString(.SpcPurDisStru)
            writer.WriteEndElement()

            writer.WriteStartElement("TaxInclusiveSale")
            writer.WriteString(.TaxInclusiveSale)
            writer.WriteEndElement()

            writer.WriteStartElement("TaxInclusivePur")
            writer.WriteString(.TaxInclusivePur)
            writer.WriteEndElement()

            writer.WriteStartElement("SaleMarkup")
            writer.WriteString(.SaleMarkup)
            writer.WriteEndElement()

            writer.WriteStartElement("SaleCompMarkup")
            writer.WriteString(.SaleCompMarkup)
            writer.WriteEndElement()

            writer.WriteStartElement("SpcSalesMarkStru")
            writer.WriteString(.SpcSalesMarkStru)
            writer.WriteEndElement()


            writer.WriteStartElement("PurMarkup")
            writer.WriteString(.PurMarkup)
            writer.WriteEndElement()


            writer.WriteStartElement("PurCompMarkup")
            writer.WriteString(.PurCompMarkup)
            writer.WriteEndElement()

            writer.WriteStartElement("SpcPurMarkStru")
            writer.WriteString(.SpcPurMarkStru)
            writer.WriteEndElement()

            ' ItmDesc1 to ItmDesc10 are always written, so blank descriptions appear as empty
            ' elements.
            writer.WriteStartElement("ItmDesc1")
            writer.WriteString(.ItmDesc1)
            writer.WriteEndElement()

            writer.WriteStartElement("ItmDesc2")
            writer.WriteString(.ItmDesc2)
            writer.WriteEndElement()

            writer.WriteStartElement("ItmDesc3")
            writer.WriteString(.ItmDesc3)
            writer.WriteEndElement()

            writer.WriteStartElement("ItmDesc4")
            writer.WriteString(.ItmDesc4)
            writer.WriteEndElement()

            writer.WriteStartElement("ItmDesc5")
            writer.WriteString(.ItmDesc5)
            writer.WriteEndElement()

            writer.WriteStartElement("ItmDesc6")
            writer.WriteString(.ItmDesc6)
            writer.WriteEndElement()

            writer.WriteStartElement("ItmDesc7")
            writer.WriteString(.ItmDesc7)
            writer.WriteEndElement()

            writer.WriteStartElement("ItmDesc8")
            writer.WriteString(.ItmDesc8)
            writer.WriteEndElement()

            writer.WriteStartElement("ItmDesc9")
            writer.WriteString(.ItmDesc9)
            writer.WriteEndElement()

            writer.WriteStartElement("ItmDesc10")
            writer.WriteString(.ItmDesc10)
            writer.WriteEndElement()

            writer.WriteStartElement("TaxTypeName")
            writer.WriteString(.TaxTypeName)
            writer.WriteEndElement()

            ' The stock-control flags (critical level, serial number, parameter, MRP and batch
            ' handling, expiry) are written as stored.
            writer.WriteStartElement("SetCritical")
            writer.WriteString(.SetCritical)
            writer.WriteEndElement()

            writer.WriteStartElement("MaintainRG23")
            writer.WriteString(.MaintainRG23)
            writer.WriteEndElement()

            writer.WriteStartElement("TariffHeading")
            writer.WriteString(.TariffHeading)
            writer.WriteEndElement()

            writer.WriteStartElement("SerialNoWise")
            writer.WriteString(.SerialNoWise)
            writer.WriteEndElement()

            writer.WriteStartElement("ParameterDet")
            writer.WriteString(.ParameterDet)
            writer.WriteEndElement()

            writer.WriteStartElement("MRPWise")
            writer.WriteString(.MRPWise)
            writer.WriteEndElement()

            writer.WriteStartElement("BatchWise")
            writer.WriteString(.BatchWise)
            writer.WriteEndElement()

            writer.WriteStartElement("ExpMfgDate")
            writer.WriteString(.ExpMfgDate)
            writer.WriteEndElement()

            writer.WriteStartElement("ExpiryDays")
            writer.WriteString(.ExpiryDays)
            writer.WriteEndElement()

            ' The sales and purchase account settings each write a flag, a code and two name
            ' fields, all as stored.
            writer.WriteStartElement("SpcSalesAccYesNo")
            writer.WriteString(.SpcSalesAccYesNo)
            writer.WriteEndElement()

            writer.WriteStartElement("SpcSalesAcc")
            writer.WriteString(.SpcSalesAcc)
            writer.WriteEndElement()

            writer.WriteStartElement("SalesAccName")
            writer.WriteString(.SalesAccName)
            writer.WriteEndElement()

            writer.WriteStartElement("SalesAccountName")
            writer.WriteString(.SalesAccountName)
            writer.WriteEndElement()

            writer.WriteStartElement("SpcPurcAccYesNo")
            writer.WriteString(.SpcPurcAccYesNo)
            writer.WriteEndElement()

            writer.WriteStartElement("SpcPurcAcc")
            writer.WriteString(.SpcPurcAcc)
            writer.WriteEndElement()

            writer.WriteStartElement("PurAccName")
            writer.WriteString(.PurAccName)
            writer.WriteEndElement()

            writer.WriteStartElement("PurAccountName")
            writer.WriteString(.PurAccountName)
            writer.WriteEndElement()


            ' The vendor and material-centre settings follow the same flag, code and name pattern.
            writer.WriteStartElement("SpcDefVenderYesNo")
            writer.WriteString(.SpcDefVenderYesNo)
            writer.WriteEndElement()


            writer.WriteStartElement("SpcDefVender")
            writer.WriteString(.SpcDefVender)
            writer.WriteEndElement()

            writer.WriteStartElement("VenderName")
            writer.WriteString(.VenderName)
            writer.WriteEndElement()


            writer.WriteStartElement("SpcDefMC")
            writer.WriteString(.SpcDefMC)
            writer.WriteEndElement()

            writer.WriteStartElement("MCName")
            writer.WriteString(.MCName)
            writer.WriteEndElement()

            writer.WriteStartElement("MatCentreName")
            writer.WriteString(.MatCentreName)
            writer.WriteEndElement()


            writer.WriteStartElement("FreezeMC")
            writer.WriteString(.FreezeMC)
            writer.WriteEndElement()

            writer.WriteStartElement("FreezeMCName")
            writer.WriteString(.FreezeMCName)
            writer.WriteEndElement()


            ' The remaining master flags and the default multi-price-list settings are written
            ' unconditionally.
            writer.WriteStartElement("AuthorsNo")
            writer.WriteString(.AuthorsNo)
            writer.WriteEndElement()


            writer.WriteStartElement("MaintainStk")
            writer.WriteString(.MaintainStk)
            writer.WriteEndElement()

            writer.WriteStartElement("MultiPriceSale")
            writer.WriteString(.MultiPriceSale)
            writer.WriteEndElement()

            writer.WriteStartElement("MultiPricePur")
            writer.WriteString(.MultiPricePur)
            writer.WriteEndElement()

            writer.WriteStartElement("TypeOfItem")
            writer.WriteString(.TypeOfItem)
            writer.WriteEndElement()


            writer.WriteStartElement("DefaultSaleMultiPriceList")
            writer.WriteString(.DefaultSaleMultiPriceList)
            writer.WriteEndElement()


            writer.WriteStartElement("DefaultPurchaseMultiPriceList")
            writer.WriteString(.DefaultPurchaseMultiPriceList)
            writer.WriteEndElement()

            writer.WriteStartElement("EnableDefaultSaleMultiPriceList")
            writer.WriteString(.EnableDefaultSaleMultiPriceList)
            writer.WriteEndElement()

            writer.WriteStartElement("EnableDefaultPurchaseMultiPriceList")
            writer.WriteString(.EnableDefaultPurchaseMultiPriceList)
            writer.WriteEndElement()


            'Item Info

            writer.WriteStartElement("Notes1")
            ' Notes and optional fields are always written here, unlike CreateAccount, where they
            ' are left out when blank. Every Item therefore has Notes1 to Notes10 and OptFld1 to
            ' OptFld20.
            writer.WriteString(.Notes1)
            writer.WriteEndElement()

            writer.WriteStartElement("Notes2")
            writer.WriteString(.Notes2)
            writer.WriteEndElement()

            writer.WriteStartElement("Notes3")
            writer.WriteString(.Notes3)
            writer.WriteEndElement()

            writer.WriteStartElement("Notes4")
            writer.WriteString(.Notes4)
            writer.WriteEndElement()

            writer.WriteStartElement("Notes5")
            writer.WriteString(.Notes5)
            writer.WriteEndElement()

            writer.WriteStartElement("Notes6")
            writer.WriteString(.Notes6)
            writer.WriteEndElement()

            writer.WriteStartElement("Notes7")
            writer.WriteString(.Notes7)
            writer.WriteEndElement()

            writer.WriteStartElement("Notes8")
            writer.WriteString(.Notes8)
            writer.WriteEndElement()

            writer.WriteStartElement("Notes9")
            writer.WriteString(.Notes9)
            writer.WriteEndElement()

            writer.WriteStartElement("Notes10")
            writer.WriteString(.Notes10)
            writer.WriteEndElement()

            writer.WriteStartElement("OptFld1")
            writer.WriteString(.OptFld1)
            writer.WriteEndElement()

            writer.WriteStartElement("OptFld2")
            writer.WriteString(.OptFld2)
            writer.WriteEndElement()

            writer.WriteStartElement("OptFld3")
            writer.WriteString(.OptFld3)
            writer.WriteEndElement()

            writer.WriteStartElement("OptFld4")
            writer.WriteString(.OptFld4)
            writer.WriteEndElement()

            writer.WriteStartElement("OptFld5")
            writer.WriteString(.OptFld5)
            writer.WriteEndElement()

            writer.WriteStartElement("OptFld6")
            writer.WriteString(.OptFld6)
            writer.WriteEndElement()

            writer.WriteStartElement("OptFld7")
            writer.WriteString(.OptFld7)
            writer.WriteEndElement()

            writer.WriteStartElement("OptFld8")
            writer.WriteString(.OptFld8)
            writer.WriteEndElement()

            writer.WriteStartElement("OptFld9")
            writer.WriteString(.OptFld9)
            writer.WriteEndElement()

            writer.WriteStartElement("OptFld10")
            writer.WriteString(.OptFld10)
            writer.WriteEndElement()

            writer.WriteStartElement("OptFld11")
            writer.WriteString(.OptFld11)
            writer.WriteEndElement()

            writer.WriteStartElement("OptFld12")
            writer.WriteString(.OptFld12)
            writer.WriteEndElement()

            writer.WriteStartElement("OptFld13")
            writer.WriteString(.OptFld13)
            writer.WriteEndElement()

            writer.WriteStartElement("OptFld14")
            writer.WriteString(.OptFld14)
            writer.WriteEndElement()

            writer.WriteStartElement("OptFld15")
            writer.WriteString(.OptFld15)
            writer.WriteEndElement()

            writer.WriteStartElement("OptFld16")
            writer.WriteString(.OptFld16)
            writer.WriteEndElement()

            writer.WriteStartElement("OptFld17")
            writer.WriteString(.OptFld17)
            writer.WriteEndElement()

            writer.WriteStartElement("OptFld18")
            writer.WriteString(.OptFld18)
            writer.WriteEndElement()

            writer.WriteStartElement("OptFld19")
            writer.WriteString(.OptFld19)
            writer.WriteEndElement()

            writer.WriteStartElement("OptFld20")
            writer.WriteString(.OptFld20)
            writer.WriteEndElement()

            ' These lower-case spc discount and markup fields are written in addition to the
            ' SaleSpcDiscount group above; both come from the same With record.
            writer.WriteStartElement("spcSaleDiscount")
            writer.WriteString(.spcSaleDiscount)
            writer.WriteEndElement()

            writer.WriteStartElement("spcPurDiscount")
            writer.WriteString(.spcPurDiscount)
            writer.WriteEndElement()


            writer.WriteStartElement("spcPurMarkup")
            writer.WriteString(.spcPurMarkup)
            writer.WriteEndElement()

            writer.WriteStartElement("spcSaleMarkup")
            writer.WriteString(.spcSaleMarkup)
            writer.WriteEndElement()

            'Salesman Commission

            writer.WriteStartElement("EnableSalemanCommision")
            ' The commission enable flag is written before the slot details, whatever its value.
            writer.WriteString(.EnableSalemanCommision)
            writer.WriteEndElement()


            ' The item salesman slots come from udtItemSalemanDetail rather than the loaded
            ' record, so they reflect whatever that variable holds when this line runs.
            writer.WriteStartElement("SalesManDetails")
            writer.WriteStartElement("SpecifySalesman1")
            ' Each slot writes AppliedOn before Mode and Commission, an order different from
            ' CreateAccount's for the same five values.
            writer.WriteString(udtItemSalemanDetail.SpecifySalesman1)
            writer.WriteEndElement()

            writer.WriteStartElement("SalesmanName1")
            writer.WriteString(udtItemSalemanDetail.SalesmanName1)
            writer.WriteEndElement()

            writer.WriteStartElement("SalesManAppliedOn1")
            writer.WriteString(udtItemSalemanDetail.SalesManAppliedOn1)
            writer.WriteEndElement()

            writer.WriteStartElement("Mode1")
            writer.WriteString(udtItemSalemanDetail.Mode1)
            writer.WriteEndElement()

            writer.WriteStartElement("Commission1")
            writer.WriteString(udtItemSalemanDetail.Commission1)
            writer.WriteEndElement()

            ' Slot 2 repeats slot 1's order with the fields suffixed 2.
            writer.WriteStartElement("SpecifySalesman2")
            writer.WriteString(udtItemSalemanDetail.SpecifySalesman2)
            writer.WriteEndElement()

            writer.WriteStartElement("SalesmanName2")
            writer.WriteString(udtItemSalemanDetail.SalesmanName2)
            writer.WriteEndElement()

            writer.WriteStartElement("SalesManAppliedOn2")
            writer.WriteString(udtItemSalemanDetail.SalesManAppliedOn2)
            writer.WriteEndElement()

            writer.WriteStartElement("Mode2")
            writer.WriteString(udtItemSalemanDetail.Mode2)
            writer.WriteEndElement()

            writer.WriteStartElement("Commission2")
            writer.WriteString(udtItemSalemanDetail.Commission2)
            writer.WriteEndElement()

            ' Slot 3 repeats the same order with the fields suffixed 3.
            writer.WriteStartElement("SpecifySalesman3")
            writer.WriteString(udtItemSalemanDetail.SpecifySalesman3)
            writer.WriteEndElement()

            writer.WriteStartElement("SalesmanName3")
            writer.WriteString(udtItemSalemanDetail.SalesmanName3)
            writer.WriteEndElement()

            writer.WriteStartElement("SalesManAppliedOn3")
            writer.WriteString(udtItemSalemanDetail.SalesManAppliedOn3)
            writer.WriteEndElement()

            writer.WriteStartElement("Mode3")
            writer.WriteString(udtItemSalemanDetail.Mode3)
            writer.WriteEndElement()

            writer.WriteStartElement("Commission3")
            writer.WriteString(udtItemSalemanDetail.Commission3)
            writer.WriteEndElement()

            ' Closes SalesManDetails. All three slots are always written.
            writer.WriteEndElement()


            Dim RsParaIn As ADODB.Recordset


            RsParaIn = New ADODB.Recordset
            RsParaIn.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' MasterOpnItem rows are matched on MasterCode1. MasterCode2 goes out as MC, and v1 to
            ' v4 as MainQty, AltQty, SubQty and Amt.
            strSQLQuery = "SELECT *  FROM MasterOpnItem where MasterCode1 = " & Code & " "
            RsParaIn = C_EQ.RunSqlQueryReturn(strSQLQuery, 1)
            ' As in CreateAccount, each list's wrapper is opened only when the query returned
            ' rows.
            If RsParaIn.RecordCount > 0 Then
                writer.WriteStartElement("MCOpeningDetails")
                While Not RsParaIn.EOF
                    writer.WriteStartElement("MCOpeningDetail")
                    writer.WriteStartElement("SrNo")
                    writer.WriteString(RsParaIn.Fields("SrNo").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MC")
                    writer.WriteString(RsParaIn.Fields("MasterCode2").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MainQty")
                    writer.WriteString(RsParaIn.Fields("v1").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("AltQty")
                    writer.WriteString(RsParaIn.Fields("v2").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("SubQty")
                    writer.WriteString(RsParaIn.Fields("v3").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Amt")
                    writer.WriteString(RsParaIn.Fields("v4").Value)
                    writer.WriteEndElement()
                    writer.WriteEndElement()
                    RsParaIn.MoveNext()
                End While
                writer.WriteEndElement()
            End If

            ' This is the alias table CreateAccount reads, but for items the columns AliasCode,
            ' Name and v1 to v6 are exported as serial, alias text, quantity, unit and four
            ' prices, under the name MultiAliasDetails.
            strSQLQuery = "SELECT *  FROM MasterMultiAlias where MasterCode = " & Code & " "
            RsParaIn = C_EQ.RunSqlQueryReturn(strSQLQuery, 1)

            If RsParaIn.RecordCount > 0 Then
                writer.WriteStartElement("MultiAliasDetails")
                While Not RsParaIn.EOF
                    writer.WriteStartElement("MultiAliasDetail")
                    writer.WriteStartElement("SrNo")
                    ' AliasCode is written under the tag SrNo, so the serial here is the alias
                    ' code itself.
                    writer.WriteString(RsParaIn.Fields("AliasCode").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("ItemAlias")
                    writer.WriteString(RsParaIn.Fields("Name").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Qty")
                    writer.WriteString(RsParaIn.Fields("v1").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Unit")
                    writer.WriteString(RsParaIn.Fields("v2").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("SalePrice")
                    writer.WriteString(RsParaIn.Fields("v3").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("PurcPrice")
                    writer.WriteString(RsParaIn.Fields("v4").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MRPPrice")
                    writer.WriteString(RsParaIn.Fields("v5").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MinSalePrice")
                    writer.WriteString(RsParaIn.Fields("v6").Value)
                    writer.WriteEndElement()
                    writer.WriteEndElement()
                    RsParaIn.MoveNext()
                End While
                writer.WriteEndElement()
            End If

            ' Category rows come from the same table and in the same SNo order as for accounts.
            strSQLQuery = "SELECT *  FROM MasterCategory where MasterCode = " & Code & " order by SNo"
            RsParaIn = C_EQ.RunSqlQueryReturn(strSQLQuery, 1)

            If RsParaIn.RecordCount > 0 Then
                writer.WriteStartElement("CategoryDetails")
                While Not RsParaIn.EOF

                    writer.WriteStartElement("CategoryDetail")
                    writer.WriteStartElement("SrNo")
                    writer.WriteString(RsParaIn.Fields("SNo").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("CateCode")
                    ' CateCode is written as the raw code, where CreateAccount writes its
                    ' looked-up text.
                    writer.WriteString(RsParaIn.Fields("CateCode").Value)
                    writer.WriteEndElement()
                    writer.WriteEndElement()
                    RsParaIn.MoveNext()
                End While
                writer.WriteEndElement()
            End If
            ' Critical-level rows are matched on column Code. Each row writes minimum, maximum and
            ' reorder quantities and days for its MCCode.
            strSQLQuery = "SELECT *  FROM ItemCriticalLevel where Code = " & Code & " "
            RsParaIn = C_EQ.RunSqlQueryReturn(strSQLQuery, 1)

            If RsParaIn.RecordCount > 0 Then
                writer.WriteStartElement("CriticalLevelDetails")
                While Not RsParaIn.EOF

                    writer.WriteStartElement("CriticalLevelDetail")
                    writer.WriteStartElement("SrNo")
                    writer.WriteString(RsParaIn.Fields("SNo").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MCCode")
                    writer.WriteString(RsParaIn.Fields("MCCode").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MinQty")
                    writer.WriteString(RsParaIn.Fields("MinQty").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MinDays")
                    writer.WriteString(RsParaIn.Fields("MinDays").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MaxQty")
                    writer.WriteString(RsParaIn.Fields("MaxQty").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MaxDays")
                    writer.WriteString(RsParaIn.Fields("MaxDays").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("ReOrdQty")
                    writer.WriteString(RsParaIn.Fields("ReOrdQty").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("ReOrdDays")
                    writer.WriteString(RsParaIn.Fields("ReOrdDays").Value)
                    writer.WriteEndElement()
                    writer.WriteEndElement()
                    RsParaIn.MoveNext()
                End While
                writer.WriteEndElement()
            End If

            rsBin = New ADODB.Recordset

            ' Bin rows with vchcode 0 and vchtype 0 for this item, in SrNo order.
            strSQLQuery1 = "SELECT *  FROM MasterBinItem  where mastercode = " & Code & " and vchcode = 0 and vchtype = 0 order by SrNo "
            rsBin = C_EQ.RunSqlQueryReturn(strSQLQuery1, 1)

            ' Each bin row becomes a BinDetail element with ten children.
            If rsBin.RecordCount > 0 Then
                writer.WriteStartElement("BinDetails")
                While Not rsBin.EOF

                    writer.WriteStartElement("BinDetail")
                    writer.WriteStartElement("SrNo")
                    writer.WriteString(rsBin.Fields("SrNo").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MCSrNo")
                    writer.WriteString(rsBin.Fields("MCSrNo").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MCCode")
                    ' MasterCode1 is written under MCCode and MasterCode2 under Bin, both as raw
                    ' numbers.
                    writer.WriteString(rsBin.Fields("MasterCode1").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Bin")
                    writer.WriteString(rsBin.Fields("MasterCode2").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MainQty")
                    ' v1 to v6 go out as MainQty, AltQty, SubQty, Amount, Discount and NetAmt, in
                    ' that order.
                    writer.WriteString(rsBin.Fields("v1").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("AltQty")
                    writer.WriteString(rsBin.Fields("v2").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("SubQty")
                    writer.WriteString(rsBin.Fields("v3").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Amount")
                    writer.WriteString(rsBin.Fields("v4").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Discount")
                    writer.WriteString(rsBin.Fields("v5").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("NetAmt")
                    writer.WriteString(rsBin.Fields("v6").Value)
                    writer.WriteEndElement()

                    writer.WriteEndElement()
                    rsBin.MoveNext()
                End While
                writer.WriteEndElement()
            End If

            ' Serial-number rows with vchcode 0 for this item, in GridSN order. Most columns keep
            ' their names, but SerialNo becomes SerialNum, Dated also appears as SerialDate,
            ' AltQty and SubQty go under AltUnit and SubUnit, and Des1 to Des20 become Desc1 to
            ' Desc20.
            strSQLQuery1 = "SELECT *  FROM ItemSerialNumer  where vchcode = 0  and ItemCode = " & Code & " order by GridSN "
            rsBin = C_EQ.RunSqlQueryReturn(strSQLQuery1, 1)

            If rsBin.RecordCount > 0 Then
                writer.WriteStartElement("SerialNoDetails")
                While Not rsBin.EOF
                    writer.WriteStartElement("SerialNoDetail")
                    writer.WriteStartElement("VchCode")
                    ' VchCode is written although the filter fixes it at 0 for every row.
                    writer.WriteString(rsBin.Fields("VchCode").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("VchType")
                    writer.WriteString(rsBin.Fields("VchType").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("VchNo")
                    writer.WriteString(rsBin.Fields("VchNo").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("VchItemSN")
                    writer.WriteString(rsBin.Fields("VchItemSN").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Dated")
                    ' Dated is converted implicitly here, so its text follows the current
                    ' culture's date format, unlike the batch and parameter lists below, which
                    ' format their dates explicitly.
                    writer.WriteString(rsBin.Fields("Dated").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("ItemCode")
                    writer.WriteString(rsBin.Fields("ItemCode").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("MCCode")
                    writer.WriteString(rsBin.Fields("MCCode").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("BINCode")
                    writer.WriteString(rsBin.Fields("BINCode").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("GridSN")
                    writer.WriteString(rsBin.Fields("GridSN").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("AutoSrNo")
                    writer.WriteString(rsBin.Fields("AutoSrNo").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("MonthVal")
                    writer.WriteString(rsBin.Fields("MonthVal").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("WarrantyMonth")
                    writer.WriteString(rsBin.Fields("WarrantyMonth").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("SerialNum")
                    ' The SerialNo column is written under the tag SerialNum.
                    writer.WriteString(rsBin.Fields("SerialNo").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("SerialDate")
                    writer.WriteString(rsBin.Fields("Dated").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("AltUnit")
                    ' Quantity columns are written under unit-named tags: AltQty as AltUnit and
                    ' SubQty as SubUnit.
                    writer.WriteString(rsBin.Fields("AltQty").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("SubUnit")
                    writer.WriteString(rsBin.Fields("SubQty").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("MRP")
                    writer.WriteString(rsBin.Fields("MRP").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("SalePrice1")
                    writer.WriteString(rsBin.Fields("SalePrice1").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("SalePrice2")
                    writer.WriteString(rsBin.Fields("SalePrice2").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("SalePrice3")
                    writer.WriteString(rsBin.Fields("SalePrice3").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc1")
                    ' Des1 to Des20 are all written, so blank descriptions produce empty elements.
                    writer.WriteString(rsBin.Fields("Des1").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc2")
                    writer.WriteString(rsBin.Fields("Des2").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc3")
                    writer.WriteString(rsBin.Fields("Des3").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc4")
                    writer.WriteString(rsBin.Fields("Des4").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc5")
                    writer.WriteString(rsBin.Fields("Des5").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc6")
                    writer.WriteString(rsBin.Fields("Des6").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc7")
                    writer.WriteString(rsBin.Fields("Des7").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc8")
                    writer.WriteString(rsBin.Fields("Des8").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc9")
                    writer.WriteString(rsBin.Fields("Des9").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc10")
                    writer.WriteString(rsBin.Fields("Des10").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc11")
                    writer.WriteString(rsBin.Fields("Des11").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc12")
                    writer.WriteString(rsBin.Fields("Des12").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc13")
                    writer.WriteString(rsBin.Fields("Des13").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc14")
                    writer.WriteString(rsBin.Fields("Des14").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc15")
                    writer.WriteString(rsBin.Fields("Des15").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc16")
                    writer.WriteString(rsBin.Fields("Des16").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc17")
                    writer.WriteString(rsBin.Fields("Des17").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc18")
                    writer.WriteString(rsBin.Fields("Des18").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc19")
                    writer.WriteString(rsBin.Fields("Des19").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc20")
                    writer.WriteString(rsBin.Fields("Des20").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("MainAmount")
                    ' v1 to v4 are written as MainAmount, MainAfterDiscount, MainRsCosting and
                    ' Supplier.
                    writer.WriteString(rsBin.Fields("v1").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MainAfterDiscount")
                    writer.WriteString(rsBin.Fields("v2").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MainRsCosting")
                    writer.WriteString(rsBin.Fields("v3").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Supplier")
                    writer.WriteString(rsBin.Fields("v4").Value)
                    writer.WriteEndElement()

                    writer.WriteEndElement()
                    rsBin.MoveNext()
                End While
                writer.WriteEndElement()
            End If


            ' Batch rows with Vchcode 0 where MasterCode2 is this item, in Srno order.
            strSQLQuery1 = "SELECT *  FROM BatchDetails  where Vchcode = 0 and MasterCode2 = " & Code & "  order by Srno "
            rsBin = C_EQ.RunSqlQueryReturn(strSQLQuery1, 1)

            ' Each batch row becomes a BatchDetail with about fifty children.
            If rsBin.RecordCount > 0 Then
                writer.WriteStartElement("BatchDetails")
                While Not rsBin.EOF
                    writer.WriteStartElement("BatchDetail")
                    ' Voucher code and type are written although the filter fixes Vchcode at 0.
                    writer.WriteStartElement("Vchcode")
                    writer.WriteString(rsBin.Fields("Vchcode").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Vchtype")
                    writer.WriteString(rsBin.Fields("Vchtype").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Vchtype")
                    writer.WriteString(rsBin.Fields("Vchtype").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Method")
                    writer.WriteString(rsBin.Fields("Method").Value)
                    writer.WriteEndElement()


                    writer.WriteStartElement("VchNo")
                    writer.WriteString(rsBin.Fields("VchNo").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Dated")
                    ' Dates are formatted as a two-digit day, a two-digit month and a four-digit
                    ' year, joined by hyphens, so the text does not depend on the machine's
                    ' culture settings.
                    writer.WriteString(Format(rsBin.Fields("Dated").Value, "dd-MM-yyyy"))
                    writer.WriteEndElement()

                    writer.WriteStartElement("ExpDated")
                    writer.WriteString(Format(rsBin.Fields("ExpDated").Value, "dd-MM-yyyy"))
                    writer.WriteEndElement()

                    writer.WriteStartElement("MfgDated")
                    writer.WriteString(Format(rsBin.Fields("MfgDated").Value, "dd-MM-yyyy"))
                    writer.WriteEndElement()

                    writer.WriteStartElement("BatchNo")
                    writer.WriteString(rsBin.Fields("BatchNo").Value)
                    writer.WriteEndElement()


                    writer.WriteStartElement("MasterCode1")
                    ' MasterCode1 and bincode are written as raw values, with no lookup.
                    writer.WriteString(rsBin.Fields("MasterCode1").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("NetAmt")
                    writer.WriteString(rsBin.Fields("v6").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("BinCode")
                    writer.WriteString(rsBin.Fields("bincode").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("NetAmt")
                    writer.WriteString(rsBin.Fields("v6").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Srno")
                    writer.WriteString(rsBin.Fields("Srno").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("MainQty")
                    ' Quantities and prices are written for each of the three units, followed by
                    ' MRP and three sale prices.
                    writer.WriteString(rsBin.Fields("MainQty").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MainPrice")
                    writer.WriteString(rsBin.Fields("MainPrice").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("AltQty")
                    writer.WriteString(rsBin.Fields("AltQty").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("AltPrice")
                    writer.WriteString(rsBin.Fields("AltPrice").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("SubQty")
                    writer.WriteString(rsBin.Fields("SubQty").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("SubPrice")
                    writer.WriteString(rsBin.Fields("SubPrice").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MRP")
                    writer.WriteString(rsBin.Fields("MRP").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("SalePrice1")
                    writer.WriteString(rsBin.Fields("SalePrice1").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("SalePrice2")
                    writer.WriteString(rsBin.Fields("SalePrice2").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("SalePrice3")
                    writer.WriteString(rsBin.Fields("SalePrice3").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Narration")
                    writer.WriteString(rsBin.Fields("Narration").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("DrugLic1")
                    ' The licence, manufacturer and supplier columns are written as stored text.
                    writer.WriteString(rsBin.Fields("DrugLic1").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("DrugLic2")
                    writer.WriteString(rsBin.Fields("DrugLic2").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("ManufactureName")
                    writer.WriteString(rsBin.Fields("ManufactureName").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("SupplierName")
                    writer.WriteString(rsBin.Fields("SupplierName").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc1")
                    ' Desc1 to Desc20 are written for every batch row, even when blank.
                    writer.WriteString(rsBin.Fields("Desc1").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Desc2")
                    writer.WriteString(rsBin.Fields("Desc2").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Desc3")
                    writer.WriteString(rsBin.Fields("Desc3").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Desc4")
                    writer.WriteString(rsBin.Fields("Desc4").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Desc5")
                    writer.WriteString(rsBin.Fields("Desc5").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Desc6")
                    writer.WriteString(rsBin.Fields("Desc6").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Desc7")
                    writer.WriteString(rsBin.Fields("Desc7").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Desc8")
                    writer.WriteString(rsBin.Fields("Desc8").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Desc9")
                    writer.WriteString(rsBin.Fields("Desc9").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Desc10")
                    writer.WriteString(rsBin.Fields("Desc10").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc11")
                    writer.WriteString(rsBin.Fields("Desc11").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Desc12")
                    writer.WriteString(rsBin.Fields("Desc12").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Desc13")
                    writer.WriteString(rsBin.Fields("Desc13").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Desc14")
                    writer.WriteString(rsBin.Fields("Desc14").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Desc15")
                    writer.WriteString(rsBin.Fields("Desc15").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Desc16")
                    writer.WriteString(rsBin.Fields("Desc16").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Desc17")
                    writer.WriteString(rsBin.Fields("Desc17").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Desc18")
                    writer.WriteString(rsBin.Fields("Desc18").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Desc19")
                    writer.WriteString(rsBin.Fields("Desc19").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Desc20")
                    writer.WriteString(rsBin.Fields("Desc20").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("V1")
                    ' The generic columns v1 to v3 are written under V1 to V3 at the end of each
                    ' batch.
                    writer.WriteString(rsBin.Fields("v1").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("V2")
                    writer.WriteString(rsBin.Fields("v2").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("V3")
                    writer.WriteString(rsBin.Fields("v3").Value)
                    writer.WriteEndElement()
                    writer.WriteEndElement()
                    rsBin.MoveNext()
                End While
                writer.WriteEndElement()
            End If

            ' Parameter rows with vchcode 0 for this item, in Srno order. Each writes its Para
            ' columns, pricing and BCN fields and explicitly formatted dates.
            strSQLQuery1 = "SELECT *  FROM ItemParameterDetails  where vchcode = 0  and ItemCode = " & Code & "  order by Srno "
            rsBin = C_EQ.RunSqlQueryReturn(strSQLQuery1, 1)

            ' Each parameter row becomes a ParameterDetail element.
            If rsBin.RecordCount > 0 Then
                writer.WriteStartElement("ParameterDetails")
                While Not rsBin.EOF
                    writer.WriteStartElement("ParameterDetail")
                    writer.WriteStartElement("Vchcode")
                    writer.WriteString(rsBin.Fields("Vchcode").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Vchtype")
                    writer.WriteString(rsBin.Fields("Vchtype").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("Vchtype")
                    writer.WriteString(rsBin.Fields("Vchtype").Value)
                    writer.WriteEndElement()

                    ' Rectype follows the voucher code and type.
                    writer.WriteStartElement("Rectype")
                    writer.WriteString(rsBin.Fields("Rectype").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("VchNo")
                    writer.WriteString(rsBin.Fields("VchNo").Value)
                    writer.WriteEndElement()


                    writer.WriteStartElement("VchDate")
                    ' VchDate and Dated use the same dd-MM-yyyy pattern as the batch list.
                    writer.WriteString(Format(rsBin.Fields("VchDate").Value, "dd-MM-yyyy"))
                    writer.WriteEndElement()

                    writer.WriteStartElement("Dated")
                    writer.WriteString(Format(rsBin.Fields("Dated").Value, "dd-MM-yyyy"))
                    writer.WriteEndElement()
                    writer.WriteStartElement("ItemCode")
                    writer.WriteString(rsBin.Fields("ItemCode").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MasterCode1")
                    writer.WriteString(rsBin.Fields("MasterCode1").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MasterCode2")
                    writer.WriteString(rsBin.Fields("MasterCode2").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("BinCode")
                    writer.WriteString(rsBin.Fields("BinCode").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("ItemSrno")
                    writer.WriteString(rsBin.Fields("ItemSrno").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Srno")
                    writer.WriteString(rsBin.Fields("Srno").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("MainQty")
                    writer.WriteString(rsBin.Fields("MainQty").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MainPrice")
                    writer.WriteString(rsBin.Fields("MainPrice").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("AltQty")
                    writer.WriteString(rsBin.Fields("AltQty").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("AltPrice")
                    writer.WriteString(rsBin.Fields("AltPrice").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("SubQty")
                    writer.WriteString(rsBin.Fields("SubQty").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("SubPrice")
                    writer.WriteString(rsBin.Fields("SubPrice").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("MRP")
                    writer.WriteString(rsBin.Fields("MRP").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("SalePrice1")
                    writer.WriteString(rsBin.Fields("SalePrice1").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("SalePrice2")
                    writer.WriteString(rsBin.Fields("SalePrice2").Value)
                    writer.WriteEndElement()

                    writer.WriteStartElement("SalePrice3")
                    writer.WriteString(rsBin.Fields("SalePrice3").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Narration")
                    writer.WriteString(rsBin.Fields("Narration").Value)
                    writer.WriteEndElement()
                    ' Para1 to Para5 are written for every row, matching the five parameter slots
                    ' of item groups.
                    writer.WriteStartElement("Para1")
                    writer.WriteString(rsBin.Fields("Para1").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Para2")
                    writer.WriteString(rsBin.Fields("Para2").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Para3")
                    writer.WriteString(rsBin.Fields("Para3").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Para4")
                    writer.WriteString(rsBin.Fields("Para4").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Para5")
                    writer.WriteString(rsBin.Fields("Para5").Value)
                    writer.WriteEndElement()
                    ' ListPrice, Discount, Markup and Amount go out as stored, with no derived
                    ' values.
                    writer.WriteStartElement("ListPrice")
                    writer.WriteString(rsBin.Fields("ListPrice").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Discount")
                    writer.WriteString(rsBin.Fields("Discount").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Markup")
                    writer.WriteString(rsBin.Fields("Markup").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Amount")
                    writer.WriteString(rsBin.Fields("Amount").Value)
                    writer.WriteEndElement()
                    ' BCN, AutoBCN and LotNo are written as stored.
                    writer.WriteStartElement("BCN")
                    writer.WriteString(rsBin.Fields("BCN").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("AutoBCN")
                    writer.WriteString(rsBin.Fields("AutoBCN").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("LotNo")
                    writer.WriteString(rsBin.Fields("LotNo").Value)
                    writer.WriteEndElement()
                    ' The Supplier column is written under the tag SupplierName.
                    writer.WriteStartElement("SupplierName")
                    writer.WriteString(rsBin.Fields("Supplier").Value)
                    writer.WriteEndElement()
                    writer.WriteStartElement("ManuFacDate")
                    ' MfgDated and ExpDated are written as ManuFacDate and ExpiryDate in
                    ' dd-MM-yyyy form.
                    writer.WriteString(Format(rsBin.Fields("MfgDated").Value, "dd-MM-yyyy"))
                    writer.WriteEndElement()
                    writer.WriteStartElement("ExpiryDate")
                    writer.WriteString(Format(rsBin.Fields("ExpDated").Value, "dd-MM-yyyy"))
                    writer.WriteEndElement()

                    writer.WriteStartElement("BatchNo")
                    writer.WriteString(rsBin.Fields("BatchNo").Value)
                    writer.WriteEndElement()

                    writer.WriteEndElement()
                    rsBin.MoveNext()
                End While
                writer.WriteEndElement()
            End If


            ' Closes the Item element after all detail lists, so they are its children. The With
            ' record is not read after this point.
            writer.WriteEndElement()
        End With
    End Sub

End Class
