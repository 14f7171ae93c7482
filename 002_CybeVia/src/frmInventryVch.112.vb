' Rebuilds the tax rows of the bill-sundry grid KpGridW2 and of the BsunInfo table for the current
' form when the F4 tax command runs. CallCmdTaxF4click picks a layout from STypes.Region and
' STypes.TaxType and deletes the form's AppliedOn = 3 rows of GST and VAT natures. It then writes
' fresh tax rows into the grid, from fixed masters or from the distinct rates in GSTSummary, and
' renumbers the remaining BsunInfo rows so that SrNo n is drawn in grid row n. Each layout ends by
' passing the first index after the tax block to recbillsun. The method then adds a master 1408
' row when a TCS or TDS limit test passes, calls vchGST_check and leaves the cursor on the first
' empty row.
Partial Public Class frmInventryVch
    Inherits Form

    ''' <summary>
    ''' Runs only when lblCancel is hidden and both txtSaleType and cmdTaxF4 are visible; a hidden
    ''' txtSaleType also hides cmdTaxF4. Nothing here catches errors, so an exception part-way
    ''' through returns with KpGridW2 still disabled.
    ''' </summary>
    Private Sub CallCmdTaxF4click()
        If lblCancel.Visible Then Exit Sub
        If txtSaleType.Visible = False Then
            cmdTaxF4.Visible = False
            Exit Sub
        End If
        If cmdTaxF4.Visible = False Then Exit Sub
        tmptestEnter_ProcessComplete = False
        ' Locks the grid while rows are removed, inserted and renumbered; it is unlocked only at
        ' the very end of the method.
        KpGridW2.Enabled = False
        Dim GSTTaxRS As ADODB.Recordset
        Dim GSTTaxRS2 As ADODB.Recordset
        Dim GSTTaxRS3 As ADODB.Recordset
        Dim i As Integer
        Dim J As Integer
        Dim Z As Integer
        Dim K As Integer
        Dim maxSrNo As Integer
        Dim minSrNo As Integer
        GSTTaxRS = New ADODB.Recordset
        GSTTaxRS2 = New ADODB.Recordset
        GSTTaxRS3 = New ADODB.Recordset
        ' Inside each branch, i is the next slot to write, J the first index after the tax block
        ' and minSrNo the first slot of the old tax block.
        i = 0
        minSrNo = 0
        J = 0
        K = 0
        If STypes.Region = 1 And STypes.TaxType = 0 Then
            ' Region 1 with TaxType 0. M is the form's highest SrNo and TSrno its lowest AppliedOn
            ' = 3 SrNo; the query is issued before the delete below so both describe the rows as
            ' they were before it.
            GSTTaxRS = C_EQ.RunTmpSqlQueryReturn("SELECT Max(Srno) as M, (select top 1  Srno from BsunInfo as B where  B.FormID = '" & FormID & "' and B.AppliedOn = 3 order by Srno ) as TSrno FROM BSunInfo where  FormID = '" & FormID & "' ")
            ' Removes the previous AppliedOn = 3 rows of IGST, CGST, SGST or VAT nature so they
            ' can be rebuilt; all other rows keep their SrNo until the renumbering further down.
            C_EQ.RunTmpSqlQueryReturn("delete  from BsunInfo where  FormID = '" & FormID & "' and AppliedOn = 3 and ( Nature = " & BSNature_IGST & " or Nature = " & BSNature_CGST & " or Nature = " & BSNature_SGST & " or Nature = " & BSNature_VAT & " )")
            ' A form with no rows gives i = 0; otherwise i is the slot after the last row, e.g. M
            ' = 4 gives i = 5.
            If IsDBNull(GSTTaxRS.Fields("M").Value) Then
                i = 0
            Else
                i = (GSTTaxRS.Fields("M").Value + 1)
            End If
            ' With no AppliedOn = 3 row, minSrNo becomes 1000, which keeps i < minSrNo true for
            ' any form whose highest SrNo is below 999, so the new row goes after the last one.
            If IsDBNull(GSTTaxRS.Fields("TSrno").Value) Then
                minSrNo = 1000
            Else
                minSrNo = GSTTaxRS.Fields("TSrno").Value
            End If
            ' The master 1164 row, at the STypes.IGST rate, goes to the lower of the two candidate
            ' slots. Example: M = 4 and TSrno = 2 give i = 5, so row 2 is reused; with no old tax
            ' row, row 5 is used.
            If i < minSrNo Then
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1164)
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.IGST, 2)
                UpdateBSunRowSetting(i, GrdTag_BSName, True)
            Else
                KpGridW2.Grid.Rows(minSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1164)
                KpGridW2.Grid.Rows(minSrNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.IGST, 2)
                UpdateBSunRowSetting(minSrNo, GrdTag_BSName, True)
            End If
            ' i moves to the row after the one just written: 3 or 6 in the example above.
            If i < minSrNo Then
                i = i + 1
            Else
                i = minSrNo + 1
            End If
            ' J marks the end of the tax block; each optional cess row below moves it by one.
            J = i
            'Cess
            If ConfGSTVij.EnableCess And STypes.Cess > 0 Then
                ' Master 1165 row, added only when cess is enabled in ConfGSTVij and the type's
                ' cess rate is positive.
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1165)
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.Cess, 2)
                UpdateBSunRowSetting(i, GrdTag_BSName, True)
                i = i + 1
                J = J + 1
            End If
            'Add Cess
            If ConfGSTVij.EnableAddCess And STypes.AdCess > 0 Then
                ' The additional cess row does not advance i, since nothing else is written from i
                ' in this branch; only J moves past it.
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1167)
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.AdCess, 2)
                UpdateBSunRowSetting(i, GrdTag_BSName, True)
                J = J + 1
            End If

            ' Drops the still-filled grid rows that follow the tax block by removing row J and
            ' appending a blank row at the end until row J is empty, so the row count never
            ' changes. Example: rows 3 and 4 filled and row 5 blank take two removals, then the
            ' former row 5 sits at 3 and ends the loop.
            For Z = J To KpGridW2.Grid.RowCount - 1
                If KpGridW2.Grid.Rows(J).Cells(GrdTag_BSName).Value = Nothing Then Exit For
                KpGridW2.Grid.Rows.RemoveAt(J)
                KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.Rows.Count)
            Next

            ' Row headers show 1-based positions and are refreshed because the removals shifted
            ' every later row.
            For Each r As DataGridViewRow In KpGridW2.Grid.Rows
                r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
            Next

            'Replace

            i = 0
            ' Reads back each BsunInfo row above J in SrNo order; each gets SrNo J, J + 1 and so
            ' on and is drawn in the grid row of that index, so table and grid line up again.
            GSTTaxRS = C_EQ.RunTmpSqlQueryReturn("select * from BsunInfo where SrNo > " & J & " and FormID = '" & FormID & "'    order by srno")
            If J > 0 Then
                i = J
            End If
            While Not GSTTaxRS.EOF
                ' The update finds the record by its old SrNo, e.g. with J = 4 the rows 6 and 7
                ' become 4 and 5.
                C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = " & i & " where  FormID = '" & FormID & "' and SrNo = " & GSTTaxRS.Fields("SrNo").Value)

                ' The name comes from the record's BSCode; rate and amount are formatted to two
                ' decimals.
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(GSTTaxRS.Fields("BSCode").Value)
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(GSTTaxRS.Fields("Percentage").Value, 2)
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(GSTTaxRS.Fields("Amount").Value, 2)
                ' BSPerRs picks the unit text beside the rate for BSFedAs_Percentage,
                ' BSFedAs_PerMainQty, BSFedAs_PerAltQty and BSFedAs_PerSubQty; any other value
                ' blanks both the unit and the rate.
                If GSTTaxRS.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "%"
                ElseIf GSTTaxRS.Fields("BSPerRs").Value = BSFedAs_PerMainQty Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "/MU"
                ElseIf GSTTaxRS.Fields("BSPerRs").Value = BSFedAs_PerAltQty Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "/AU"
                ElseIf GSTTaxRS.Fields("BSPerRs").Value = BSFedAs_PerSubQty Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "/SU"
                Else
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = ""
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = ""
                End If
                i = i + 1
                GSTTaxRS.MoveNext()
            End While

            ' Receives J, the index just past the tax block, and 0; every layout branch ends with
            ' this call.
            recbillsun(J, 0)

        ElseIf CompanyInfoIxdatix.NepaliCompany And STypes.Region = 0 And STypes.TaxType = 0 Then
            'multireg- staete
            GSTTaxRS = C_EQ.RunTmpSqlQueryReturn("SELECT Max(Srno) as M, (select top 1  Srno from BsunInfo as B where  B.FormID = '" & FormID & "' and ( B.Nature = " & BSNature_IGST & " or B.Nature = " & BSNature_CGST & " or B.Nature = " & BSNature_SGST & " or B.Nature = " & BSNature_VAT & " ) order by Srno ) as TSrno FROM BSunInfo where  FormID = '" & FormID & "' ")
            ' NepaliCompany with Region 0 and TaxType 0. Here TSrno is the lowest SrNo among GST
            ' and VAT nature rows of any AppliedOn, while the delete still removes only AppliedOn
            ' = 3 rows.
            C_EQ.RunTmpSqlQueryReturn("delete  from BsunInfo where  FormID = '" & FormID & "' and AppliedOn = 3 and ( Nature = " & BSNature_IGST & " or Nature = " & BSNature_CGST & " or Nature = " & BSNature_SGST & " or Nature = " & BSNature_VAT & " )")
            If IsDBNull(GSTTaxRS.Fields("M").Value) Then
                i = 0
            Else
                i = (GSTTaxRS.Fields("M").Value + 1)
            End If
            If IsDBNull(GSTTaxRS.Fields("TSrno").Value) Then
                minSrNo = 1000
            Else
                minSrNo = GSTTaxRS.Fields("TSrno").Value
            End If
            ' A single master 1467 row with no rate is written, and i then skips two slots,
            ' leaving the next grid row untouched. In the else case i still grows from M + 1: M =
            ' 4 and TSrno = 2 write row 2 but set i to 7.
            If i < minSrNo Then
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1467)
                UpdateBSunRowSetting(i, GrdTag_BSName, True)
                i = i + 2
            Else
                KpGridW2.Grid.Rows(minSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1467)
                UpdateBSunRowSetting(minSrNo, GrdTag_BSName, True)
                i = i + 2
            End If
            J = i
            'Cess
            If ConfGSTVij.EnableCess And STypes.Cess > 0 Then
                ' Cess and additional cess rows follow the same rules as in the Region 1 layout,
                ' starting from the i reached above.
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1165)
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.Cess, 2)
                UpdateBSunRowSetting(i, GrdTag_BSName, True)
                i = i + 1
                J = J + 1
            End If
            'Add Cess
            If ConfGSTVij.EnableAddCess And STypes.AdCess > 0 Then
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1167)
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.AdCess, 2)
                UpdateBSunRowSetting(i, GrdTag_BSName, True)
                J = J + 1
            End If

            ' Same compaction as the first layout, starting at J.
            For Z = J To KpGridW2.Grid.RowCount - 1
                If KpGridW2.Grid.Rows(J).Cells(GrdTag_BSName).Value = Nothing Then Exit For
                KpGridW2.Grid.Rows.RemoveAt(J)
                KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.Rows.Count)
            Next

            For Each r As DataGridViewRow In KpGridW2.Grid.Rows
                r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
            Next

            i = 0
            GSTTaxRS = C_EQ.RunTmpSqlQueryReturn("select * from BsunInfo where SrNo > " & J & " and FormID = '" & FormID & "'    order by srno")
            If J > 0 Then
                i = J
            End If
            While Not GSTTaxRS.EOF
                C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = " & i & " where  FormID = '" & FormID & "' and SrNo = " & GSTTaxRS.Fields("SrNo").Value)

                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(GSTTaxRS.Fields("BSCode").Value)
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(GSTTaxRS.Fields("Percentage").Value, 2)
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(GSTTaxRS.Fields("Amount").Value, 2)
                ' Unlike the Region 1 layout, a non-null AccountPost is also copied into the grid,
                ' formatted to two decimals.
                If Not IsDBNull(GSTTaxRS.Fields("AccountPost").Value) Then KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(GSTTaxRS.Fields("AccountPost").Value, 2)
                If GSTTaxRS.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "%"
                ElseIf GSTTaxRS.Fields("BSPerRs").Value = BSFedAs_PerMainQty Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "/MU"
                ElseIf GSTTaxRS.Fields("BSPerRs").Value = BSFedAs_PerAltQty Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "/AU"
                ElseIf GSTTaxRS.Fields("BSPerRs").Value = BSFedAs_PerSubQty Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "/SU"
                Else
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = ""
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = ""
                End If
                i = i + 1
                GSTTaxRS.MoveNext()
            End While

            recbillsun(J, 0)

        ElseIf STypes.Region = 0 And STypes.TaxType = 0 Then
            'multireg CST
            GSTTaxRS = C_EQ.RunTmpSqlQueryReturn("SELECT Max(Srno) as M, (select top 1  Srno from BsunInfo as B where  B.FormID = '" & FormID & "' and ( B.Nature = " & BSNature_IGST & " or B.Nature = " & BSNature_CGST & " or B.Nature = " & BSNature_SGST & " or B.Nature = " & BSNature_VAT & " ) order by Srno ) as TSrno FROM BSunInfo where  FormID = '" & FormID & "' ")
            ' Region 0 with TaxType 0 for other companies; the delete and the SrNo reads match the
            ' layout above.
            C_EQ.RunTmpSqlQueryReturn("delete  from BsunInfo where  FormID = '" & FormID & "' and AppliedOn = 3 and ( Nature = " & BSNature_IGST & " or Nature = " & BSNature_CGST & " or Nature = " & BSNature_SGST & " or Nature = " & BSNature_VAT & " )")
            If IsDBNull(GSTTaxRS.Fields("M").Value) Then
                i = 0
            Else
                i = (GSTTaxRS.Fields("M").Value + 1)
            End If
            If IsDBNull(GSTTaxRS.Fields("TSrno").Value) Then
                minSrNo = 1000
            Else
                minSrNo = GSTTaxRS.Fields("TSrno").Value
            End If
            If i < minSrNo Then
                ' Same layout as the branch above, with master 1162 in place of 1467 and its pair
                ' 1163 in the row after it, each at the type's rate; i again becomes M + 3.
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1162)
                ' Masters 1162 and 1163 take the STypes.CGST and STypes.SGST rates respectively.
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.CGST, 2)
                UpdateBSunRowSetting(i, GrdTag_BSName, True)
                KpGridW2.Grid.Rows(i + 1).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1163)
                KpGridW2.Grid.Rows(i + 1).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.SGST, 2)
                UpdateBSunRowSetting(i + 1, GrdTag_BSName, True)
                i = i + 2
            Else
                KpGridW2.Grid.Rows(minSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1162)
                KpGridW2.Grid.Rows(minSrNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.CGST, 2)
                UpdateBSunRowSetting(minSrNo, GrdTag_BSName, True)
                KpGridW2.Grid.Rows(minSrNo + 1).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1163)
                KpGridW2.Grid.Rows(minSrNo + 1).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.SGST, 2)
                UpdateBSunRowSetting(minSrNo + 1, GrdTag_BSName, True)
                i = i + 2
            End If
            J = i
            'Cess
            If ConfGSTVij.EnableCess And STypes.Cess > 0 Then
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1165)
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.Cess, 2)
                UpdateBSunRowSetting(i, GrdTag_BSName, True)
                i = i + 1
                J = J + 1
            End If
            'AddCess
            If ConfGSTVij.EnableAddCess And STypes.AdCess > 0 Then
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1167)
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.AdCess, 2)
                UpdateBSunRowSetting(i, GrdTag_BSName, True)
                J = J + 1
            End If
            ' Compacts the filled rows after J, as in the other layouts.
            For Z = J To KpGridW2.Grid.RowCount - 1
                If KpGridW2.Grid.Rows(J).Cells(GrdTag_BSName).Value = Nothing Then Exit For
                KpGridW2.Grid.Rows.RemoveAt(J)
                KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.Rows.Count)
            Next


            For Each r As DataGridViewRow In KpGridW2.Grid.Rows
                r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
            Next

            i = 0
            GSTTaxRS = C_EQ.RunTmpSqlQueryReturn("select * from BsunInfo where SrNo > " & J & " and FormID = '" & FormID & "'    order by srno")
            If J > 0 Then
                i = J
            End If
            While Not GSTTaxRS.EOF
                C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = " & i & " where  FormID = '" & FormID & "' and SrNo = " & GSTTaxRS.Fields("SrNo").Value)

                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(GSTTaxRS.Fields("BSCode").Value)
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(GSTTaxRS.Fields("Percentage").Value, 2)
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(GSTTaxRS.Fields("Amount").Value, 2)
                ' A non-null AccountPost is copied into the grid here as well.
                If Not IsDBNull(GSTTaxRS.Fields("AccountPost").Value) Then KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(GSTTaxRS.Fields("AccountPost").Value, 2)
                If GSTTaxRS.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "%"
                ElseIf GSTTaxRS.Fields("BSPerRs").Value = BSFedAs_PerMainQty Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "/MU"
                ElseIf GSTTaxRS.Fields("BSPerRs").Value = BSFedAs_PerAltQty Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "/AU"
                ElseIf GSTTaxRS.Fields("BSPerRs").Value = BSFedAs_PerSubQty Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "/SU"
                Else
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = ""
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = ""
                End If
                i = i + 1
                GSTTaxRS.MoveNext()
            End While

            recbillsun(J, 0)

        End If


        'region = 1 And   TaxType = 1
        If STypes.Region = 1 And STypes.TaxType = 1 Then

            ' Region 1 with TaxType 1 writes one master 1164 row per distinct positive ItemIGSTPer
            ' in GSTSummary instead of one fixed rate. TSrno2, the lowest SrNo of a row whose
            ' AppliedOn is not 3, is also fetched.
            GSTTaxRS = C_EQ.RunTmpSqlQueryReturn("SELECT Max(Srno) as M, (select top 1  Srno from BsunInfo as B where  b.FormID = '" & FormID & "' and B.AppliedOn = 3 order by Srno ) as TSrno, (select top 1  Srno from BsunInfo as B where  b.FormID = '" & FormID & "' and B.AppliedOn <> 3 order by Srno ) as TSrno2 FROM BSunInfo where  FormID = '" & FormID & "' ")
            ' This delete also takes the CessonGST and AddCessonGST natures, since the cess rows
            ' are rebuilt from GSTSummary as well.
            C_EQ.RunTmpSqlQueryReturn("delete  from BsunInfo where  FormID = '" & FormID & "' and AppliedOn = 3 and ( Nature = " & BSNature_IGST & " or Nature = " & BSNature_CGST & " or Nature = " & BSNature_SGST & "  or Nature = " & BSNature_CessonGST & "  or Nature = " & BSNature_AddCessonGST & " or Nature = " & BSNature_VAT & " )")
            ' When M is not null, i is M + 1 whatever TSrno2 holds, because both arms assign the
            ' same value.
            If IsDBNull(GSTTaxRS.Fields("M").Value) Then
                i = 0
            Else
                If Not IsDBNull(GSTTaxRS.Fields("TSrno2").Value) AndAlso GSTTaxRS.Fields("TSrno2").Value = -1 Then
                    i = (GSTTaxRS.Fields("M").Value + 1)
                Else
                    i = (GSTTaxRS.Fields("M").Value + 1)
                End If
            End If

            If IsDBNull(GSTTaxRS.Fields("TSrno").Value) Then
                minSrNo = 1000
            Else
                minSrNo = GSTTaxRS.Fields("TSrno").Value
            End If
            ' When an old block exists the new block starts there: M = 6 and TSrno = 3 give i = 7,
            ' lowered to 3; with no old block i stays M + 1.
            If i > minSrNo And minSrNo <> 1000 Then
                i = minSrNo
            End If
            J = i
            ' Parks every row above i at SrNo + 1000 so that renumbering to small values later
            ' cannot meet a row still holding its old number; in the example SrNo 4 to 6 become
            ' 1004 to 1006.
            C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = SrNo + 1000 where  FormID = '" & FormID & "' and SrNo > " & i)
            ' Lists each distinct ItemIGSTPer of this form and voucher, ordered by the first
            ' GSTSummary srno where it appears, so the tax rows follow the order in which the item
            ' rates first occur.
            GSTTaxRS = C_EQ.RunTmpSqlQueryReturn("select * from (select ItemIGSTPer ,(select top 1 srno  from GSTSummary as g where g.ItemIGSTPer = GSTSummary.ItemIGSTPer and FormID = '" & FormID & "' and vchcode = " & ModVchCode & ") as tmpsrno from GSTSummary where  FormID = '" & FormID & "' and vchcode = " & ModVchCode & "  group by ItemIGSTPer ) order by tmpsrno")

            ' Clears the filled grid rows from i onward before new rows are written there.
            For Z = i To KpGridW2.Grid.RowCount - 1
                If KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = Nothing Then Exit For
                KpGridW2.Grid.Rows.RemoveAt(i)
                KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.Rows.Count)
            Next
            While Not GSTTaxRS.EOF
                ' A zero rate gets no row. With rates 5 then 12, rows 3 and 4 are written and i
                ' ends at 5.
                If GSTTaxRS.Fields("ItemIGSTPer").Value > 0 Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1164)
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(GSTTaxRS.Fields("ItemIGSTPer").Value, 2)
                    UpdateBSunRowSetting(i, GrdTag_BSName, True)
                    i = i + 1
                End If
                GSTTaxRS.MoveNext()
            End While

            If ConfGSTVij.EnableCess Then
                ' One master 1165 row per distinct positive Surcharge; the query groups but does
                ' not sort, so the row order follows whatever order the grouped rows come back in.
                GSTTaxRS2 = C_EQ.RunTmpSqlQueryReturn("select Surcharge from GSTSummary where  FormID = '" & FormID & "' and vchcode = " & ModVchCode & "  group by Surcharge ")
                While Not GSTTaxRS2.EOF
                    If GSTTaxRS2.Fields("Surcharge").Value > 0 Then
                        KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1165)
                        KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(GSTTaxRS2.Fields("Surcharge").Value, 2)
                        UpdateBSunRowSetting(i, GrdTag_BSName, True)
                        i = i + 1
                    End If
                    GSTTaxRS2.MoveNext()
                End While
            End If
            If ConfGSTVij.EnableAddCess Then
                ' One master 1167 row per distinct positive ACessRate, with the same grouping as
                ' the cess query.
                GSTTaxRS3 = C_EQ.RunTmpSqlQueryReturn("select ACessRate from GSTSummary where  FormID = '" & FormID & "' and vchcode = " & ModVchCode & "  group by ACessRate ")
                While Not GSTTaxRS3.EOF
                    If GSTTaxRS3.Fields("ACessRate").Value > 0 Then
                        KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1167)
                        KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(GSTTaxRS3.Fields("ACessRate").Value, 2)
                        UpdateBSunRowSetting(i, GrdTag_BSName, True)
                        i = i + 1
                    End If
                    GSTTaxRS3.MoveNext()
                End While
            End If

            ' Moves the rows above the new end of the block up by another 2000, clear of the slots
            ' the new rows use; in the example 1004 to 1006 become 3004 to 3006.
            C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = SrNo + 2000 where  FormID = '" & FormID & "' and  SrNo > " & i)

            maxSrNo = i

            ' i is 0 only when the block starts at 0 and no rate row was written, and in that case
            ' J is already 0.
            If i > 0 Then J = i

            ' A second compaction removes old filled rows that now sit after the new tax rows.
            For Z = J To KpGridW2.Grid.RowCount - 1
                If KpGridW2.Grid.Rows(J).Cells(GrdTag_BSName).Value = Nothing Then Exit For
                KpGridW2.Grid.Rows.RemoveAt(J)
                KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.Rows.Count)
            Next
            For Each r As DataGridViewRow In KpGridW2.Grid.Rows
                r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
            Next

            'Replace

            maxSrNo = i
            i = 0

            ' The parked rows come back in their original order, since both shifts keep relative
            ' order; with J = 5, SrNo 3004 to 3006 become 5 to 7.
            GSTTaxRS = C_EQ.RunTmpSqlQueryReturn("select * from BsunInfo where SrNo > " & J & " and FormID = '" & FormID & "'    order by srno")
            If J > 0 Then
                i = J
            End If
            While Not GSTTaxRS.EOF
                C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = " & i & " where  FormID = '" & FormID & "' and SrNo = " & GSTTaxRS.Fields("SrNo").Value)
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(GSTTaxRS.Fields("BSCode").Value)
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(GSTTaxRS.Fields("Percentage").Value, 2)
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(GSTTaxRS.Fields("Amount").Value, 2)
                If GSTTaxRS.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "%"
                ElseIf GSTTaxRS.Fields("BSPerRs").Value = BSFedAs_PerMainQty Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "/MU"
                ElseIf GSTTaxRS.Fields("BSPerRs").Value = BSFedAs_PerAltQty Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "/AU"
                ElseIf GSTTaxRS.Fields("BSPerRs").Value = BSFedAs_PerSubQty Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "/SU"
                Else
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = ""
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = ""
                End If
                ' In this layout AccountPost is copied as it stands, without formatting or a null
                ' check.
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAccountPost).Value = GSTTaxRS.Fields("AccountPost").Value
                i = i + 1
                GSTTaxRS.MoveNext()
            End While

            recbillsun(J, 0)

        ElseIf STypes.Region = 0 And STypes.TaxType = 1 Then
            'multireg- staete
            GSTTaxRS = C_EQ.RunTmpSqlQueryReturn("SELECT Max(Srno) as M, (select top 1  Srno from BsunInfo as B where  b.FormID = '" & FormID & "' and B.AppliedOn = 3 order by Srno ) as TSrno , (select top 1  Srno from BsunInfo as B where  b.FormID = '" & FormID & "' and B.AppliedOn <> 3 order by Srno ) as TSrno2 FROM BSunInfo where  FormID = '" & FormID & "' ")
            C_EQ.RunTmpSqlQueryReturn("delete  from BsunInfo where  FormID = '" & FormID & "' and AppliedOn = 3 and ( Nature = " & BSNature_IGST & " or Nature = " & BSNature_CGST & " or Nature = " & BSNature_SGST & "  or Nature = " & BSNature_CessonGST & "  or Nature = " & BSNature_AddCessonGST & " or Nature = " & BSNature_VAT & " )")

            If IsDBNull(GSTTaxRS.Fields("M").Value) Then
                i = 0
            Else
                If Not IsDBNull(GSTTaxRS.Fields("TSrno2").Value) AndAlso GSTTaxRS.Fields("TSrno2").Value = -1 Then
                    i = (GSTTaxRS.Fields("M").Value + 1)
                Else
                    i = (GSTTaxRS.Fields("M").Value + 1)
                End If
            End If
            If IsDBNull(GSTTaxRS.Fields("TSrno").Value) Then
                minSrNo = 1000
            Else
                minSrNo = GSTTaxRS.Fields("TSrno").Value
            End If

            ' As above, the block starts at the old block's first slot when one exists.
            If i > minSrNo And minSrNo <> 1000 Then
                i = minSrNo
            End If
            J = i
            ' Parks the rows above i at SrNo + 1000, as in the Region 1 layout.
            C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = SrNo + 1000 where  FormID = '" & FormID & "' and SrNo > " & i)
            ' Distinct ItemCGSTPer rates, ordered by the first GSTSummary srno where each occurs.
            GSTTaxRS = C_EQ.RunTmpSqlQueryReturn("select * from (select ItemCGSTPer ,(select top 1 srno  from GSTSummary as g where g.ItemCGSTPer = GSTSummary.ItemCGSTPer and FormID = '" & FormID & "' and vchcode = " & ModVchCode & ") as tmpsrno from GSTSummary where  FormID = '" & FormID & "' and vchcode = " & ModVchCode & "  group by ItemCGSTPer ) order by tmpsrno")

            For Z = i To KpGridW2.Grid.RowCount - 1
                If KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = Nothing Then Exit For
                KpGridW2.Grid.Rows.RemoveAt(i)
                KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.Rows.Count)
            Next
            While Not GSTTaxRS.EOF
                ' Each positive rate gives two rows, master 1162 and then master 1163, both at the
                ' ItemCGSTPer rate; a single rate of 9 fills two rows and advances i by two.
                If GSTTaxRS.Fields("ItemCGSTPer").Value > 0 Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1162)
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(GSTTaxRS.Fields("ItemCGSTPer").Value, 2)
                    UpdateBSunRowSetting(i, GrdTag_BSName, True)
                    i = i + 1
                End If
                If GSTTaxRS.Fields("ItemCGSTPer").Value > 0 Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1163)
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(GSTTaxRS.Fields("ItemCGSTPer").Value, 2)
                    UpdateBSunRowSetting(i, GrdTag_BSName, True)
                    i = i + 1
                End If
                GSTTaxRS.MoveNext()
            End While
            If ConfGSTVij.EnableCess Then
                GSTTaxRS2 = C_EQ.RunTmpSqlQueryReturn("select Surcharge from GSTSummary where  FormID = '" & FormID & "' and vchcode = " & ModVchCode & "  group by Surcharge ")
                While Not GSTTaxRS2.EOF
                    If GSTTaxRS2.Fields("Surcharge").Value > 0 Then
                        ' Cess and additional cess rows are built from GSTSummary exactly as in
                        ' the Region 1 layout.
                        KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1165)
                        KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(GSTTaxRS2.Fields("Surcharge").Value, 2)
                        UpdateBSunRowSetting(i, GrdTag_BSName, True)
                        i = i + 1
                    End If
                    GSTTaxRS2.MoveNext()
                End While
            End If
            If ConfGSTVij.EnableAddCess Then
                GSTTaxRS3 = C_EQ.RunTmpSqlQueryReturn("select ACessRate from GSTSummary where  FormID = '" & FormID & "' and vchcode = " & ModVchCode & "  group by ACessRate ")
                While Not GSTTaxRS3.EOF
                    If GSTTaxRS3.Fields("ACessRate").Value > 0 Then
                        KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1167)
                        KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(GSTTaxRS3.Fields("ACessRate").Value, 2)
                        UpdateBSunRowSetting(i, GrdTag_BSName, True)
                        i = i + 1
                    End If
                    GSTTaxRS3.MoveNext()
                End While
            End If

            ' Moves the rows above the block up by another 2000 before they are renumbered from J.
            C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = SrNo + 2000 where  FormID = '" & FormID & "' and  SrNo > " & i)
            K = i

            If i > 0 Then J = i

            For Z = J To KpGridW2.Grid.RowCount - 1
                If KpGridW2.Grid.Rows(J).Cells(GrdTag_BSName).Value = Nothing Then Exit For
                KpGridW2.Grid.Rows.RemoveAt(J)
                KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.Rows.Count)
            Next
            For Each r As DataGridViewRow In KpGridW2.Grid.Rows
                r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
            Next

            K = i

            i = 0

            GSTTaxRS = C_EQ.RunTmpSqlQueryReturn("select * from BsunInfo where SrNo > " & J & " and FormID = '" & FormID & "'    order by srno")
            If J > 0 Then
                i = J
            End If
            While Not GSTTaxRS.EOF
                ' Renumbers the parked rows from J and draws each in its grid row, copying
                ' AccountPost unformatted.
                C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = " & i & " where  FormID = '" & FormID & "' and SrNo = " & GSTTaxRS.Fields("SrNo").Value)
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(GSTTaxRS.Fields("BSCode").Value)
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(GSTTaxRS.Fields("Percentage").Value, 2)
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(GSTTaxRS.Fields("Amount").Value, 2)
                If GSTTaxRS.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "%"
                ElseIf GSTTaxRS.Fields("BSPerRs").Value = BSFedAs_PerMainQty Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "/MU"
                ElseIf GSTTaxRS.Fields("BSPerRs").Value = BSFedAs_PerAltQty Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "/AU"
                ElseIf GSTTaxRS.Fields("BSPerRs").Value = BSFedAs_PerSubQty Then
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "/SU"
                Else
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = ""
                    KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = ""
                End If
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAccountPost).Value = GSTTaxRS.Fields("AccountPost").Value
                i = i + 1
                GSTTaxRS.MoveNext()
            End While

            recbillsun(J, 0)

        End If

        'TCS
        For i = 0 To KpGridW2.Grid.RowCount - 1
            ' i stops at the first row whose name is empty; Len of a Nothing cell is 0, so unset
            ' cells count as empty. The TCS and TDS rows below are written at this index.
            If Len(KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value) = 0 Then
                Exit For
            End If
        Next

        Dim TCSDetail As GALRAZO.MasterService.udtAccBalance
        ' Fetches the balance of account Acc.MasterCode; its NetSaleBalance feeds every limit test
        ' below.
        TCSDetail = C_MS.GetAccountBal(Acc.MasterCode, txtDateNepali.TextDateBefore, 0, tmpCurrencyCode, ModVchCode, Date.MinValue, "FY1")
        ' Voucher type 9 adds the master 1408 row outright for Acc.TCSApplicable with TCS206C = 0
        ' or Acc.TDSTCSApplicable with TCS206C = 1; with TCS206C = 2 the limit test and EnableTCS
        ' decide.
        If InventryVchtype = 9 And Acc.TCSApplicable And Acc.TCS206C = 0 Then
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1408)
            UpdateBSunRowSetting(i, GrdTag_BSName, True)
        ElseIf InventryVchtype = 9 And Acc.TDSTCSApplicable And Acc.TCS206C = 1 Then
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1408)
            UpdateBSunRowSetting(i, GrdTag_BSName, True)
        ElseIf InventryVchtype = 9 And Acc.TDSTCSApplicable And Acc.TCS206C = 2 Then
            ' For type 9 the balance is negated and then added to the voucher amount, and reaching
            ' the limit is enough. Example: limit 500000, lblAmt 20000 and NetSaleBalance -480000
            ' total 500000, so the row is added. lblAmt.Text must parse as a number or CDbl
            ' throws.
            If ConfWarningVij.txtTCSWarninglimit <= CDbl(lblAmt.Text) + (TCSDetail.NetSaleBalance * -1) And ConfTDSTCSVij.EnableTCS = True Then
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1408)
                UpdateBSunRowSetting(i, GrdTag_BSName, True)
            End If
        ElseIf InventryVchtype = 2 Then
            ' For type 2 the balance is added as it stands, and the total must exceed the limit
            ' strictly.
            If ConfWarningVij.txtTCSWarninglimit < CDbl(lblAmt.Text) + (TCSDetail.NetSaleBalance) And ConfTDSTCSVij.EnableTCS = True Then
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1408)
                UpdateBSunRowSetting(i, GrdTag_BSName, True)
            End If
        End If

        'TDS
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Then
            If ConfWarningVij.txtTCSWarninglimit < CDbl(lblAmt.Text) + (TCSDetail.NetSaleBalance * -1) And ConfTDSTCSVij.EnableTDS = True Then
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1408)
                UpdateBSunRowSetting(i, GrdTag_BSName, True)
            End If
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            ' Voucher types reaching this test add the balance without negating it, and again need
            ' a total strictly above the limit.
            If ConfWarningVij.txtTCSWarninglimit < CDbl(lblAmt.Text) + (TCSDetail.NetSaleBalance) And ConfTDSTCSVij.EnableTDS = True Then
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1408)
                UpdateBSunRowSetting(i, GrdTag_BSName, True)
            End If
        End If


        ' Runs once every tax, TCS and TDS row is in place.
        vchGST_check(False)

        ' Searches again for the first empty name, which now lies after any row just added, and
        ' places the current cell on it.
        For i = 0 To KpGridW2.Grid.RowCount - 1
            If Len(KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value) = 0 Then
                Exit For
            End If
        Next
        KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName)

        ' Unlocks the grid that was disabled at the start and hands it the focus.
        KpGridW2.Enabled = True
        KpGridW2.Focus()
    End Sub
End Class
