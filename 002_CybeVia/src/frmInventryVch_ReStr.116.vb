' Rebuilds the tax rows of the bill-sundry grid (KpGridW2) when the tax command runs, and keeps
' the grid and the form's rows in the BsunInfo table in step. STypes.Region and TaxType choose the
' path. Each path first deletes the old tax-nature rows. It then writes either one rate-wise tax
' row, or one row per distinct rate found in GSTSummary for item-wise tax, and adds cess rows.
' Finally it renumbers the remaining BsunInfo rows into one unbroken run and redraws them below
' the tax block. Afterwards a TCS/TDS row (master 1408) may be placed in the first empty grid row,
' depending on voucher type, account flags and a threshold on this bill plus the account's net
' sale balance. vchGST_check then runs, and the grid is enabled again with its cursor on the first
' empty name cell.
Imports GALRAZO

Partial Public Class frmInventryVch_ReStr
    Inherits Form

#Region "Call Function/Command of Other Form"
    ''' <summary>
    ''' Entry point for the tax button's action. It does nothing while the cancel label shows or
    ''' while the button is hidden. The order of work matters: the old rows are deleted, then the
    ''' tax rows are placed, then stale grid rows are cleared, then the database and grid are
    ''' renumbered, and last come recalculation, the TCS/TDS row and focus.
    ''' </summary>
    Private Sub CallCmdTaxF4click()
        Dim cn As Integer
        Dim ctrl As Integer
        Dim j As Integer
        Dim fRow As Integer
        Dim k As Integer
        Dim g As Integer
        Dim h As Integer

        Dim LastFocusText As Boolean

        Dim rs As ADODB.Recordset
        Dim rs1 As ADODB.Recordset
        Dim rs2 As ADODB.Recordset
        Dim rx As DataGridViewRow
        Dim rq As Integer
        Dim rq0 As Integer
        Dim rq1 As Integer
        Dim rq2 As Integer
        Dim rcheck As Integer
        Dim rx6 As DataGridViewRow
        Dim rx7 As DataGridViewRow
        Dim rx5 As DataGridViewRow
        Dim rx3 As String


        Dim chk As String
        Dim rnk As Double
        Dim rng As Double

        Dim ra As Integer

        ' These guards run before the grid is disabled, so an early exit leaves the grid as it was
        ' and still enabled.
        If lblCancel.Visible = True Then Exit Sub

        ' With no visible sale type there is no tax to apply. The button is hidden too, so later
        ' calls also stop at the next check.
        If txtSaleType.Visible = False Then
            cmdTaxF4.Visible = False
            Exit Sub
        End If
        If cmdTaxF4.Visible = False Then
            Exit Sub
        End If
        ' Cleared here and not set again anywhere in this method.
        tmptestEnter_ProcessComplete = False '//EventSubmit-set to False
        ' Disabled so no user edit lands in rows while they are moved, removed and renumbered. It
        ' is enabled again just before focus returns at the end.
        KpGridW2.Enabled = False

        ' oRs, oRs1 and oRs2 are reused for several different queries in turn; each is read by
        ' field name right after its query.
        Dim oRs As New ADODB.Recordset
        Dim oRs1 As New ADODB.Recordset
        Dim oRs2 As New ADODB.Recordset
        Dim NewIGSTSrNo As Integer


        ' NewIGSTSrNo is the running row/SrNo cursor, fRow is the position of the first old tax
        ' row, and cn is the row from which the remaining sundries are redrawn.
        NewIGSTSrNo = 0
        fRow = 0
        cn = 0
        k = 0

        '//------------- Rate GST ---------------//
        If STypes.Region = 1 And STypes.TaxType = 0 Then

            ' This query runs before the delete below. So M (the highest SrNo) and TSrno (the
            ' first AppliedOn = 3 row) still count the tax rows about to be removed, and TSrno
            ' keeps the place where the old tax row sat.
            oRs = C_EQ.RunTmpSqlQueryReturn("SELECT Max(Srno) as M, (select top 1  Srno from BsunInfo as B where  B.FormID = '" & FormID & "' and B.AppliedOn = 3 order by Srno ) as TSrno FROM BSunInfo where  FormID = '" & FormID & "' ", 1)
            ' Removes the form's old IGST/CGST/SGST/VAT rows that have AppliedOn = 3, so the tax
            ' row can be written again from the current sale type.
            Call C_EQ.RunTmpSqlQueryReturn("delete  from BsunInfo where  FormID = '" & FormID & "' and AppliedOn = 3 and ( Nature = " & BSNature_IGST & " or Nature = " & BSNature_CGST & " or Nature = " & BSNature_SGST & " or Nature = " & BSNature_VAT & " )", 1)

            ' When the form has no rows, Max is null, so the new tax row goes at index 0.
            If IsDBNull(oRs.Fields("M").Value) = True Then
                NewIGSTSrNo = 0
            Else
                NewIGSTSrNo = oRs.Fields("M").Value + 1
            End If
            ' 1000 stands in for "no old tax row". Because it is larger than the cursor, the test
            ' below then takes the append position.
            If IsDBNull(oRs.Fields("TSrno").Value) = True Then
                fRow = 1000
            Else
                fRow = oRs.Fields("TSrno").Value
            End If

            ' Example: M = 4 and TSrno = 2 give NewIGSTSrNo = 5, which is not below 2, so the row
            ' is written back at index 2 and the cursor moves to 3. With no old tax row, fRow =
            ' 1000, the row is appended at 5 and the cursor moves to 6.
            If NewIGSTSrNo < fRow Then
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1164)
                Call UpdateBSunRowSetting(NewIGSTSrNo, GrdTag_BSName, True, False)
            Else
                KpGridW2.Grid.Rows(fRow).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1164)
                Call UpdateBSunRowSetting(fRow, GrdTag_BSName, True, True)
            End If
            If NewIGSTSrNo < fRow Then
                NewIGSTSrNo = NewIGSTSrNo + 1
            Else
                NewIGSTSrNo = fRow + 1
            End If
            ' In this branch cn starts just after the tax row and grows with each cess row
            ' written, so the cleanup and redraw below begin after the cess rows.
            cn = NewIGSTSrNo

            ' Cess rows take their rate from STypes. Each one appears only when its feature is
            ' switched on and its rate is positive.
            If GlobalConstant.ConfGSTVij.EnableCess = True And STypes.Cess > 0 Then
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1165)
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.Cess, 2)
                Call UpdateBSunRowSetting(NewIGSTSrNo, GrdTag_BSName, True, True)
                NewIGSTSrNo = NewIGSTSrNo + 1
                cn = cn + 1
            End If
            If GlobalConstant.ConfGSTVij.EnableAddCess = True And STypes.AdCess > 0 Then
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1167)
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.AdCess, 2)
                Call UpdateBSunRowSetting(NewIGSTSrNo, GrdTag_BSName, True, True)
                cn = cn + 1
            End If

            ' Removes stale named rows from cn onward. Each named row is removed and an empty one
            ' is added at the end, so the row count stays the same and later index writes stay in
            ' range. The loop stops at the first row whose name is Nothing, or an empty string,
            ' which VB's = treats as equal to Nothing.
            For ctrl = cn To KpGridW2.Grid.RowCount - 1
                If KpGridW2.Grid.Rows(ctrl).Cells(GrdTag_BSName).Value = Nothing = False Then
                    KpGridW2.Grid.Rows.RemoveAt(ctrl)
                    KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.Rows.Count, New Object() {})
                Else
                    Exit For
                End If
            Next
            ' Sets every row header to its 1-based position, since the removes and inserts above
            ' shifted the rows.
            For Each rx1 As DataGridViewRow In KpGridW2.Grid.Rows()
                rx1.HeaderCell.Value = String.Format("{0}", rx1.Index + 1)
            Next

            NewIGSTSrNo = 0
            ' Loads every sundry row of the form numbered above cn, in SrNo order, so the database
            ' numbers and the grid can both be packed to start at cn.
            oRs1 = C_EQ.RunTmpSqlQueryReturn("select * from BsunInfo where SrNo > " & cn & " and FormID = '" & FormID & "'  " & _
                       "  order by srno", 1)
            ' When cn is 0 the cursor is already 0.
            If cn > 0 Then NewIGSTSrNo = cn
            Do While oRs1.EOF = False
                ' Working in ascending order keeps each new SrNo below every old SrNo not yet
                ' handled, so this update never matches a second row. Example: with cn = 3, old
                ' numbers 5 and 7 become 3 and 4.
                Call C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = " & NewIGSTSrNo & " where  FormID = '" & FormID & "' and SrNo = " & oRs1.Fields("SrNo").Value, 1)
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(oRs1.Fields("BSCode").Value)
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(oRs1.Fields("Percentage").Value, 2)
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(oRs1.Fields("Amount").Value, 2)
                ' Turns the stored feed mode into the unit shown in the grid. Any other mode
                ' blanks both the unit and the rate, so only the amount shows.
                If oRs1.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                    KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSPerRs).Value = "%"
                Else : If oRs1.Fields("BSPerRs").Value = BSFedAs_PerMainQty Then
                        KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSPerRs).Value = "/MU"
                    Else : If oRs1.Fields("BSPerRs").Value = BSFedAs_PerAltQty Then
                            KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSPerRs).Value = "/AU"
                        Else : If oRs1.Fields("BSPerRs").Value = BSFedAs_PerSubQty Then
                                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSPerRs).Value = "/SU"
                            Else
                                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSPerRs).Value = ""
                                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = ""
                            End If
                        End If
                    End If
                End If
                NewIGSTSrNo = NewIGSTSrNo + 1
                oRs1.MoveNext()
            Loop
            ' Called only after both the table and the grid hold the packed rows, with cn as the
            ' first redrawn row.
            Call recbillsun(cn, 0)

            '//------------- Rate GST Nepali---------------//
        ElseIf NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany = True And STypes.Region = 0 And STypes.TaxType = 0 Then

            ' Unlike the Region 1 branch, TSrno here is the first row whose Nature is a tax
            ' nature, whatever its AppliedOn. The delete still removes only AppliedOn = 3 rows.
            oRs = C_EQ.RunTmpSqlQueryReturn("SELECT Max(Srno) as M, (select top 1  Srno from BsunInfo as B where  B.FormID = '" & FormID & "' and ( B.Nature = " & BSNature_IGST & " or B.Nature = " & BSNature_CGST & " or B.Nature = " & BSNature_SGST & " or B.Nature = " & BSNature_VAT & " ) order by Srno ) as TSrno FROM BSunInfo where  FormID = '" & FormID & "' ", 1)
            Call C_EQ.RunTmpSqlQueryReturn("delete  from BsunInfo where  FormID = '" & FormID & "' and AppliedOn = 3 and ( Nature = " & BSNature_IGST & " or Nature = " & BSNature_CGST & " or Nature = " & BSNature_SGST & " or Nature = " & BSNature_VAT & " )", 1)

            ' Same rule as above: a null Max puts the cursor at 0.
            If IsDBNull(oRs.Fields("M").Value) = True Then
                NewIGSTSrNo = 0
            Else
                NewIGSTSrNo = oRs.Fields("M").Value + 1
            End If

            If IsDBNull(oRs.Fields("TSrno").Value) = True Then
                fRow = 1000
            Else
                fRow = oRs.Fields("TSrno").Value
            End If
            ' Both paths move the cursor on by two from NewIGSTSrNo, even when the name went to
            ' fRow. Example: M = 4 gives cn = 7 whichever row received master 1467; an empty table
            ' gives cn = 2.
            If NewIGSTSrNo < fRow Then
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1467)
                Call UpdateBSunRowSetting(NewIGSTSrNo, GrdTag_BSName, True, True)
                NewIGSTSrNo = NewIGSTSrNo + 2
            Else
                KpGridW2.Grid.Rows(fRow).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1467)
                Call UpdateBSunRowSetting(fRow, GrdTag_BSName, True, True)
                NewIGSTSrNo = NewIGSTSrNo + 2
            End If
            ' Here cn is fixed before any cess row is written, so those rows fall at or after the
            ' row where the cleanup loop below starts.
            cn = NewIGSTSrNo
            If GlobalConstant.ConfGSTVij.EnableCess = True And STypes.Cess > 0 Then
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1165)
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.Cess, 2)
                Call UpdateBSunRowSetting(NewIGSTSrNo, GrdTag_BSName, True, True)
                NewIGSTSrNo = NewIGSTSrNo + 1
            End If
            If GlobalConstant.ConfGSTVij.EnableAddCess = True And STypes.AdCess > 0 Then
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1167)
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.AdCess, 2)
                Call UpdateBSunRowSetting(NewIGSTSrNo, GrdTag_BSName, True, True)
            End If
            ' Same cleanup as in the Region 1 branch: named rows from cn onward are moved out
            ' until an empty name is met.
            For ctrl = cn To KpGridW2.Grid.RowCount - 1
                If KpGridW2.Grid.Rows(ctrl).Cells(GrdTag_BSName).Value = Nothing = False Then
                    KpGridW2.Grid.Rows.RemoveAt(ctrl)
                    KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.Rows.Count, New Object() {})
                Else
                    Exit For
                End If
            Next
            For Each rx1 As DataGridViewRow In KpGridW2.Grid.Rows()
                rx1.HeaderCell.Value = String.Format("{0}", rx1.Index + 1)
            Next
            NewIGSTSrNo = 0
            ' Same packing as in the Region 1 branch, starting at cn.
            oRs1 = C_EQ.RunTmpSqlQueryReturn("select * from BsunInfo where SrNo > " & cn & " and FormID = '" & FormID & "'  " & _
                       "  order by srno", 1)
            If cn > 0 Then NewIGSTSrNo = cn
            Do While oRs1.EOF = False
                Call C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = " & NewIGSTSrNo & " where  FormID = '" & FormID & "' and SrNo = " & oRs1.Fields("SrNo").Value, 1)
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(oRs1.Fields("BSCode").Value)
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(oRs1.Fields("Percentage").Value, 2)
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(oRs1.Fields("Amount").Value, 2)
                ' This branch also restores the posted account amount when it is not null.
                If IsDBNull(oRs1.Fields("AccountPost").Value) = False Then KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(oRs1.Fields("AccountPost").Value, 2)

                If oRs1.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                    KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSPerRs).Value = "%"
                Else : If oRs1.Fields("BSPerRs").Value = BSFedAs_PerMainQty Then
                        KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSPerRs).Value = "/MU"
                    Else : If oRs1.Fields("BSPerRs").Value = BSFedAs_PerAltQty Then
                            KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSPerRs).Value = "/AU"
                        Else : If oRs1.Fields("BSPerRs").Value = BSFedAs_PerSubQty Then
                                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSPerRs).Value = "/SU"
                            Else
                                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSPerRs).Value = ""
                                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = ""
                            End If
                        End If
                    End If
                End If
                NewIGSTSrNo = NewIGSTSrNo + 1
                oRs1.MoveNext()
            Loop
            Call recbillsun(cn, 0)

            '//------------- GST -No Rate -----------//
        ElseIf STypes.Region = 0 And STypes.TaxType = 0 Then

            ' TSrno is again the first tax-nature row. M and TSrno are read before the delete, as
            ' in the other branches.
            oRs = C_EQ.RunTmpSqlQueryReturn("SELECT Max(Srno) as M, (select top 1  Srno from BsunInfo as B where  B.FormID = '" & FormID & "' and ( B.Nature = " & BSNature_IGST & " or B.Nature = " & BSNature_CGST & " or B.Nature = " & BSNature_SGST & " or B.Nature = " & BSNature_VAT & " ) order by Srno ) as TSrno FROM BSunInfo where  FormID = '" & FormID & "' ", 1)
            Call C_EQ.RunTmpSqlQueryReturn("delete  from BsunInfo where  FormID = '" & FormID & "' and AppliedOn = 3 and ( Nature = " & BSNature_IGST & " or Nature = " & BSNature_CGST & " or Nature = " & BSNature_SGST & " or Nature = " & BSNature_VAT & " )", 1)


            If IsDBNull(oRs.Fields("M").Value) = True Then
                NewIGSTSrNo = 0
            Else
                NewIGSTSrNo = oRs.Fields("M").Value + 1
            End If
            If IsDBNull(oRs.Fields("TSrno").Value) = True Then
                fRow = 1000
            Else
                fRow = oRs.Fields("TSrno").Value
            End If

            ' The cursor advances by two in both paths, as in the Nepali branch, so cn is M + 3
            ' when rows existed.
            If NewIGSTSrNo < fRow Then
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1162)
                Call UpdateBSunRowSetting(NewIGSTSrNo, GrdTag_BSName, True, True)
                NewIGSTSrNo = NewIGSTSrNo + 2
            Else
                KpGridW2.Grid.Rows(fRow).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1162)
                Call UpdateBSunRowSetting(fRow, GrdTag_BSName, True, True)
                NewIGSTSrNo = NewIGSTSrNo + 2
            End If

            cn = NewIGSTSrNo
            If GlobalConstant.ConfGSTVij.EnableCess = True And STypes.Cess > 0 Then
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1165)
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.Cess, 2)
                Call UpdateBSunRowSetting(NewIGSTSrNo, GrdTag_BSName, True, True)
                NewIGSTSrNo = NewIGSTSrNo + 1
            End If
            If GlobalConstant.ConfGSTVij.EnableAddCess = True And STypes.AdCess > 0 Then
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1167)
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.AdCess, 2)
                Call UpdateBSunRowSetting(NewIGSTSrNo, GrdTag_BSName, True, True)
            End If
            ' Same cleanup of named rows from cn onward.
            For ctrl = cn To KpGridW2.Grid.RowCount - 1
                If KpGridW2.Grid.Rows(ctrl).Cells(GrdTag_BSName).Value = Nothing = False Then
                    KpGridW2.Grid.Rows.RemoveAt(ctrl)
                    KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.Rows.Count, New Object() {})
                Else
                    Exit For
                End If
            Next
            For Each rx1 As DataGridViewRow In KpGridW2.Grid.Rows()
                rx1.HeaderCell.Value = String.Format("{0}", rx1.Index + 1)
            Next
            NewIGSTSrNo = 0
            ' Same packing of later rows from cn, including the AccountPost restore.
            oRs1 = C_EQ.RunTmpSqlQueryReturn("select * from BsunInfo where SrNo > " & cn & " and FormID = '" & FormID & "'  " & _
                       "  order by srno", 1)
            If cn > 0 Then NewIGSTSrNo = cn
            Do While oRs1.EOF = False
                Call C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = " & NewIGSTSrNo & " where  FormID = '" & FormID & "' and SrNo = " & oRs1.Fields("SrNo").Value, 1)
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(oRs1.Fields("BSCode").Value)
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(oRs1.Fields("Percentage").Value, 2)
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(oRs1.Fields("Amount").Value, 2)
                If IsDBNull(oRs1.Fields("AccountPost").Value) = False Then KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(oRs1.Fields("AccountPost").Value, 2)

                If oRs1.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                    KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSPerRs).Value = "%"
                Else : If oRs1.Fields("BSPerRs").Value = BSFedAs_PerMainQty Then
                        KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSPerRs).Value = "/MU"
                    Else : If oRs1.Fields("BSPerRs").Value = BSFedAs_PerAltQty Then
                            KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSPerRs).Value = "/AU"
                        Else : If oRs1.Fields("BSPerRs").Value = BSFedAs_PerSubQty Then
                                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSPerRs).Value = "/SU"
                            Else
                                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSPerRs).Value = ""
                                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = ""
                            End If
                        End If
                    End If
                End If
                NewIGSTSrNo = NewIGSTSrNo + 1
                oRs1.MoveNext()
            Loop
            Call recbillsun(cn, 0)
        End If

        '//------------- Item Wise GST -----------//
        If STypes.Region = 1 And STypes.TaxType = 1 Then

            ' TSrno2 is the first row not applied with AppliedOn = 3. Both results of the TSrno2
            ' test below give M + 1, so the cursor does not depend on it.
            oRs = C_EQ.RunTmpSqlQueryReturn("SELECT Max(Srno) as M, (select top 1  Srno from BsunInfo as B where  b.FormID = '" & FormID & "' and B.AppliedOn = 3 order by Srno ) as TSrno, " & _
            "(select top 1  Srno from BsunInfo as B where  b.FormID = '" & FormID & "' and B.AppliedOn <> 3 order by Srno ) as TSrno2 FROM BSunInfo where  FormID = '" & FormID & "' ", 1)

            ' This delete also covers the cess and additional-cess natures, because here they are
            ' rebuilt per rate from GSTSummary.
            Call C_EQ.RunTmpSqlQueryReturn("delete  from BsunInfo where  FormID = '" & FormID & "' and AppliedOn = 3 and ( Nature = " & BSNature_IGST & " or Nature = " & BSNature_CGST & " or Nature = " & BSNature_SGST & "  or Nature = " & BSNature_CessonGST & "  or Nature = " & BSNature_AddCessonGST & " or Nature = " & BSNature_VAT & " )", 1)

            If IsDBNull(oRs.Fields("M").Value) = True Then
                NewIGSTSrNo = 0
            Else
                If oRs.Fields("TSrno2").Value = -1 Then
                    NewIGSTSrNo = oRs.Fields("M").Value + 1

                Else
                    NewIGSTSrNo = oRs.Fields("M").Value + 1

                End If

            End If
            If IsDBNull(oRs.Fields("TSrno").Value) = True Then
                fRow = 1000
            Else
                fRow = oRs.Fields("TSrno").Value
            End If
            ' Limits the cursor to the first old AppliedOn = 3 row, so the new tax block takes its
            ' place instead of following later sundries. Example: M = 6 and TSrno = 2 give 2; with
            ' no such row fRow stays 1000 and the cursor stays at 7.
            If NewIGSTSrNo > fRow And fRow <> 1000 Then  'For Stoping Enter BSundry After IGST,CGST,SGST
                NewIGSTSrNo = fRow
            End If

            cn = NewIGSTSrNo

            ' Raises the SrNo of every later row by 1000, so those numbers stay clear of the block
            ' being written from cn. The renumbering below packs them again.
            Call C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = SrNo + 1000 where  FormID = '" & FormID & "' and SrNo > " & NewIGSTSrNo, 1)
            ' Gets one record per distinct IGST rate on this voucher's items, ordered by the first
            ' GSTSummary srno with that rate, so tax rows follow the order in which rates first
            ' appear.
            oRs = C_EQ.RunTmpSqlQueryReturn("select * from (select ItemIGSTPer ,(select top 1 srno  from GSTSummary as g where g.ItemIGSTPer = GSTSummary.ItemIGSTPer and FormID = '" & FormID & "' and vchcode = " & modVchCode & ") as tmpsrno" & _
            " from GSTSummary where  FormID = '" & FormID & "' and vchcode = " & modVchCode & "  group by ItemIGSTPer ) order by tmpsrno", 1)
            Do While oRs.EOF = False
                ' A zero rate gets no row.
                If oRs.Fields("ItemIGSTPer").Value > 0 Then
                    KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1164)
                    KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(oRs.Fields("ItemIGSTPer").Value, 2)
                    Call UpdateBSunRowSetting(NewIGSTSrNo, GrdTag_BSName, True, False)
                    NewIGSTSrNo = NewIGSTSrNo + 1
                End If
                oRs.MoveNext()
            Loop

            ' Cess and additional cess also get one row per distinct positive rate, taken from the
            ' grouped GSTSummary values, with no ordering applied.
            If GlobalConstant.ConfGSTVij.EnableCess = True Then

                oRs2 = C_EQ.RunTmpSqlQueryReturn("select Surcharge from GSTSummary where  FormID = '" & FormID & "' and vchcode = " & modVchCode & "  group by Surcharge ", 1)
                Do While oRs2.EOF = False
                    If oRs2.Fields("Surcharge").Value > 0 Then
                        KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1165)
                        KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(oRs2.Fields("Surcharge").Value, 2)
                        Call UpdateBSunRowSetting(NewIGSTSrNo, GrdTag_BSName, True, False)
                        NewIGSTSrNo = NewIGSTSrNo + 1
                    End If
                    oRs2.MoveNext()
                Loop
            End If
            If GlobalConstant.ConfGSTVij.EnableAddCess = True Then

                oRs1 = C_EQ.RunTmpSqlQueryReturn("select ACessRate from GSTSummary where  FormID = '" & FormID & "' and vchcode = " & modVchCode & "  group by ACessRate ", 1)
                Do While oRs1.EOF = False
                    If oRs1.Fields("ACessRate").Value > 0 Then
                        KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1167)
                        KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(oRs1.Fields("ACessRate").Value, 2)
                        Call UpdateBSunRowSetting(NewIGSTSrNo, GrdTag_BSName, True, False)
                        NewIGSTSrNo = NewIGSTSrNo + 1
                    End If
                    oRs1.MoveNext()
                Loop
            End If

            ' The cursor goes back to cn, and the +2000 shift then applies to every row above it.
            ' When cn is 0, the cursor stays after the new rows.
            If cn > 0 Then NewIGSTSrNo = cn
            C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = SrNo + 2000 where  FormID = '" & FormID & "' and  SrNo > " & NewIGSTSrNo, 1)


            rq1 = NewIGSTSrNo
            ' Same cleanup loop, starting at rq1.
            For ctrl = rq1 To KpGridW2.Grid.RowCount - 1
                If KpGridW2.Grid.Rows(ctrl).Cells(GrdTag_BSName).Value = Nothing = False Then
                    KpGridW2.Grid.Rows.RemoveAt(ctrl)
                    KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.Rows.Count, New Object() {})
                Else
                    Exit For
                End If
            Next
            For Each rx1 As DataGridViewRow In KpGridW2.Grid.Rows()
                rx1.HeaderCell.Value = String.Format("{0}", rx1.Index + 1)
            Next
            rq1 = NewIGSTSrNo

            NewIGSTSrNo = 0
            ' Takes every row of the form (SrNo > -1) and renumbers them from cn. The test cn > -1
            ' always holds, since cn is never negative.
            oRs1 = C_EQ.RunTmpSqlQueryReturn("select * from BsunInfo where SrNo >  -1  and FormID = '" & FormID & "'  " & _
                       "  order by srno", 1)
            ' The cursor restarts at cn for the renumbering.
            If cn > -1 Then NewIGSTSrNo = cn
            Do While oRs1.EOF = False
                Call C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = " & NewIGSTSrNo & " where  FormID = '" & FormID & "' and SrNo = " & oRs1.Fields("SrNo").Value, 1)
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(oRs1.Fields("BSCode").Value)
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(oRs1.Fields("Percentage").Value, 2)
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(oRs1.Fields("Amount").Value, 2)
                NewIGSTSrNo = NewIGSTSrNo + 1
                oRs1.MoveNext()
            Loop
            ' This branch recalculates through UpdateGSTTax and the total label and does not call
            ' recbillsun. The redraw above restores neither PerRs nor AccountPost.
            Call UpdateGSTTax(True)
            Call UpdateFormTotalLabel(True)

        ElseIf STypes.Region = 0 And STypes.TaxType = 1 Then
            '//------------Nepal TaxType 1 GST -------------
            oRs = C_EQ.RunTmpSqlQueryReturn("SELECT Max(Srno) as M, (select top 1  Srno from BsunInfo as B where  b.FormID = '" & FormID & "' and B.AppliedOn = 3 order by Srno ) as TSrno , (select top 1  Srno from BsunInfo as B where  b.FormID = '" & FormID & "' and B.AppliedOn <> 3 order by Srno ) as TSrno2 FROM BSunInfo where  FormID = '" & FormID & "' ", 1)

            ' The same wider delete as the Region 1 item-wise branch, including the cess natures.
            Call C_EQ.RunTmpSqlQueryReturn("delete  from BsunInfo where  FormID = '" & FormID & "' and AppliedOn = 3 and ( Nature = " & BSNature_IGST & " or Nature = " & BSNature_CGST & " or Nature = " & BSNature_SGST & "  or Nature = " & BSNature_CessonGST & "  or Nature = " & BSNature_AddCessonGST & " or Nature = " & BSNature_VAT & " )", 1)


            ' As above, both results of the TSrno2 test give M + 1.
            If IsDBNull(oRs.Fields("M").Value) = True Then
                NewIGSTSrNo = 0
            Else
                If oRs.Fields("TSrno2").Value = -1 Then
                    NewIGSTSrNo = oRs.Fields("M").Value + 1

                Else
                    NewIGSTSrNo = oRs.Fields("M").Value + 1

                End If

            End If
            If IsDBNull(oRs.Fields("TSrno").Value) = True Then
                fRow = 1000
            Else
                fRow = oRs.Fields("TSrno").Value
            End If
            ' Limits the cursor to the first old AppliedOn = 3 row, as in the Region 1 item-wise
            ' branch.
            If NewIGSTSrNo > fRow And fRow <> 1000 Then  'For Stoping Enter BSundry After IGST,CGST,SGST
                NewIGSTSrNo = fRow
            End If

            cn = NewIGSTSrNo

            ' Moves later rows 1000 above their old numbers, clear of the block being written.
            Call C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = SrNo + 1000 where  FormID = '" & FormID & "' and SrNo > " & NewIGSTSrNo, 1)
            ' Gets the distinct CGST rates in the order they first appear on the voucher.
            oRs = C_EQ.RunTmpSqlQueryReturn("select * from (select ItemCGSTPer ,(select top 1 srno  from GSTSummary as g where g.ItemCGSTPer = GSTSummary.ItemCGSTPer and FormID = '" & FormID & "' and vchcode = " & modVchCode & ") as tmpsrno" & _
            " from GSTSummary where  FormID = '" & FormID & "' and vchcode = " & modVchCode & "  group by ItemCGSTPer ) order by tmpsrno", 1)

            ' Unlike the Region 1 path, the stale named rows are cleared here before the tax rows
            ' are written, starting at the insertion point.
            For ctrl = NewIGSTSrNo To KpGridW2.Grid.RowCount - 1
                If KpGridW2.Grid.Rows(ctrl).Cells(GrdTag_BSName).Value = Nothing = False Then
                    KpGridW2.Grid.Rows.RemoveAt(ctrl)
                    KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.Rows.Count, New Object() {})
                Else
                    Exit For
                End If
            Next
            Do While oRs.EOF = False
                ' Each positive rate gives a pair of rows, master 1162 then 1163, both carrying
                ' the same ItemCGSTPer. Example: rates 9 and 6 give four rows with rates 9, 9, 6,
                ' 6.
                If oRs.Fields("ItemCGSTPer").Value > 0 Then
                    KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1162)
                    KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(oRs.Fields("ItemCGSTPer").Value, 2)
                    Call UpdateBSunRowSetting(NewIGSTSrNo, GrdTag_BSName, True, False)
                    NewIGSTSrNo = NewIGSTSrNo + 1
                End If
                If oRs.Fields("ItemCGSTPer").Value > 0 Then
                    KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1163)
                    KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(oRs.Fields("ItemCGSTPer").Value, 2)
                    Call UpdateBSunRowSetting(NewIGSTSrNo, GrdTag_BSName, True, True)
                    NewIGSTSrNo = NewIGSTSrNo + 1
                End If
                oRs.MoveNext()
            Loop

            ' Cess and additional-cess rows follow the tax pairs, one per distinct positive rate.
            If GlobalConstant.ConfGSTVij.EnableCess = True Then

                oRs2 = C_EQ.RunTmpSqlQueryReturn("select Surcharge from GSTSummary where  FormID = '" & FormID & "' and vchcode = " & modVchCode & "  group by Surcharge ", 1)
                Do While oRs2.EOF = False
                    If oRs2.Fields("Surcharge").Value > 0 Then
                        KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1165)
                        KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(oRs2.Fields("Surcharge").Value, 2)
                        Call UpdateBSunRowSetting(NewIGSTSrNo, GrdTag_BSName, True, False)
                        NewIGSTSrNo = NewIGSTSrNo + 1
                    End If
                    oRs2.MoveNext()
                Loop
            End If
            If GlobalConstant.ConfGSTVij.EnableAddCess = True Then

                oRs1 = C_EQ.RunTmpSqlQueryReturn("select ACessRate from GSTSummary where  FormID = '" & FormID & "' and vchcode = " & modVchCode & "  group by ACessRate ", 1)
                Do While oRs1.EOF = False
                    If oRs1.Fields("ACessRate").Value > 0 Then
                        KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1167)
                        KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(oRs1.Fields("ACessRate").Value, 2)
                        Call UpdateBSunRowSetting(NewIGSTSrNo, GrdTag_BSName, True, False)
                        NewIGSTSrNo = NewIGSTSrNo + 1
                    End If
                    oRs1.MoveNext()
                Loop
            End If

            ' The cursor was not reset, so this +2000 shift counts from after the new tax and cess
            ' rows.
            C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = SrNo + 2000 where  FormID = '" & FormID & "' and  SrNo > " & NewIGSTSrNo, 1)


            rq2 = NewIGSTSrNo

            ' cn moves past the rows just written, so the cleanup and redraw start after them. If
            ' nothing was written and the cursor is 0, cn stays as it was.
            If NewIGSTSrNo > 0 Then cn = NewIGSTSrNo
            For ctrl = cn To KpGridW2.Grid.RowCount - 1
                If KpGridW2.Grid.Rows(ctrl).Cells(GrdTag_BSName).Value = Nothing = False Then
                    KpGridW2.Grid.Rows.RemoveAt(ctrl)
                    KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.Rows.Count, New Object() {})
                Else
                    Exit For
                End If
            Next
            For Each rx1 As DataGridViewRow In KpGridW2.Grid.Rows()
                rx1.HeaderCell.Value = String.Format("{0}", rx1.Index + 1)
            Next
            rq2 = NewIGSTSrNo
            NewIGSTSrNo = 0
            ' Packs the later rows from cn, in SrNo order.
            oRs1 = C_EQ.RunTmpSqlQueryReturn("select * from BsunInfo where SrNo > " & cn & " and FormID = '" & FormID & "'  " & _
                       "  order by srno", 1)
            If cn > 0 Then NewIGSTSrNo = cn
            Do While oRs1.EOF = False
                Call C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = " & NewIGSTSrNo & " where  FormID = '" & FormID & "' and SrNo = " & oRs1.Fields("SrNo").Value, 1)
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(oRs1.Fields("BSCode").Value)
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(oRs1.Fields("Percentage").Value, 2)
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(oRs1.Fields("Amount").Value, 2)
                If oRs1.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                    KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSPerRs).Value = "%"
                Else : If oRs1.Fields("BSPerRs").Value = BSFedAs_PerMainQty Then
                        KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSPerRs).Value = "/MU"
                    Else : If oRs1.Fields("BSPerRs").Value = BSFedAs_PerAltQty Then
                            KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSPerRs).Value = "/AU"
                        Else : If oRs1.Fields("BSPerRs").Value = BSFedAs_PerSubQty Then
                                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSPerRs).Value = "/SU"
                            Else
                                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSPerRs).Value = ""
                                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAtRate).Value = ""
                            End If
                        End If
                    End If
                End If
                ' AccountPost goes into the grid unformatted here, unlike the other branches,
                ' which pass it through KPCurrencyFormat.
                KpGridW2.Grid.Rows(NewIGSTSrNo).Cells(GrdTag_BSAccountPost).Value = oRs1.Fields("AccountPost").Value
                NewIGSTSrNo = NewIGSTSrNo + 1
                oRs1.MoveNext()
            Loop
            ' This branch runs recbillsun as well as the tax and total updates.
            Call recbillsun(cn, 0)
            Call UpdateGSTTax(True)
            Call UpdateFormTotalLabel(True)
        End If

        ' g becomes the first row with no name; Len of Nothing is 0, so null cells count as empty.
        ' Any TCS/TDS row below is written there.
        For g = 0 To KpGridW2.Grid.RowCount - 1
            If Len(KpGridW2.Grid.Rows(g).Cells(GrdTag_BSName).Value) = 0 Then
                Exit For
            End If
        Next

        '// -------------- TCS / TDS --------------
        Dim AccBalance As MasterService.udtAccBalance
        ' Gets the account's balance up to the day before the voucher date. Its net sale balance
        ' is added to this bill's amount when testing the threshold.
        AccBalance = C_MS.GetAccountBal(Acc.MasterCode, txtDateNepali.TextDateBefore, 0, tmpCurrencyCode, ModVchCode, Date.MinValue, "FY1")

        ' For voucher type 9, accounts with TCS206C equal to 0 or 1 get the row with no amount
        ' test; TCS206C equal to 2 needs the threshold.
        If InventryVchtype = 9 And Acc.TCSApplicable And Acc.TCS206C = 0 Then 'ADDED FOR TCS
            KpGridW2.Grid.Rows(g).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1408)
            Call UpdateBSunRowSetting(g, GrdTag_BSName, True, True)
        ElseIf InventryVchtype = 9 And Acc.TDSTCSApplicable And Acc.TCS206C = 1 Then ' For TCS on Sale Inner Supply
            KpGridW2.Grid.Rows(g).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1408)
            Call UpdateBSunRowSetting(g, GrdTag_BSName, True, True)
        ElseIf InventryVchtype = 9 And Acc.TDSTCSApplicable And Acc.TCS206C = 2 Then ' For TCS on Sale Inter Supply
            ' Here the balance is negated. Example: limit 500000, lblAmt 20000 and NetSaleBalance
            ' -490000 give 20000 + 490000 = 510000, which is at least 500000, so the row is added.
            ' lblAmt must hold text CDbl can parse.
            If GlobalConstant.ConfWarningVij.txtTCSWarninglimit <= CDbl(lblAmt.Text) + AccBalance.NetSaleBalance * (-1) And GlobalConstant.ConfTDSTCSVij.EnableTCS = True Then
                KpGridW2.Grid.Rows(g).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1408)
                Call UpdateBSunRowSetting(g, GrdTag_BSName, True, True)
            End If
        ElseIf InventryVchtype = 2 Then
            ' For type 2 the balance is added without negation, and the limit must be strictly
            ' exceeded.
            If GlobalConstant.ConfWarningVij.txtTCSWarninglimit < CDbl(lblAmt.Text) + AccBalance.NetSaleBalance And GlobalConstant.ConfTDSTCSVij.EnableTCS = True Then
                KpGridW2.Grid.Rows(g).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1408)
                Call UpdateBSunRowSetting(g, GrdTag_BSName, True, True)
            End If
        End If

        ' The TDS test also writes master 1408 into the same row g, so meeting both the TCS and
        ' TDS tests still leaves a single row. Types 40, 41, 5 and 31 are in both lists; the first
        ' list wins because of the ElseIf. Both lists compare against the TCS warning limit.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Then
            If GlobalConstant.ConfWarningVij.txtTCSWarninglimit < CDbl(lblAmt.Text) + AccBalance.NetSaleBalance * (-1) And GlobalConstant.ConfTDSTCSVij.EnableTDS = True Then
                KpGridW2.Grid.Rows(g).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1408)
                Call UpdateBSunRowSetting(g, GrdTag_BSName, True, True)
            End If
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            ' In this list the balance is added as it stands, like the type 2 TCS test.
            If GlobalConstant.ConfWarningVij.txtTCSWarninglimit < CDbl(lblAmt.Text) + AccBalance.NetSaleBalance And GlobalConstant.ConfTDSTCSVij.EnableTDS = True Then
                KpGridW2.Grid.Rows(g).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1408)
                Call UpdateBSunRowSetting(g, GrdTag_BSName, True, True)
            End If
        End If


        ' Runs after every row is placed, so its check sees the finished grid.
        Call vchGST_check(False)

        ' Searched again after vchGST_check instead of reusing g, so the cursor lands on the first
        ' row that is still empty.
        For h = 0 To KpGridW2.Grid.RowCount - 1
            If Len(KpGridW2.Grid.Rows(h).Cells(GrdTag_BSName).Value) = 0 Then
                Exit For
            End If
        Next

        ' The current cell is set while the grid is still disabled; then the grid is enabled and
        ' focused, which leaves the user on the first empty name cell.
        KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(h).Cells(GrdTag_BSName)
        'Start 25 Nov 2012
        KpGridW2.Enabled = True
        KpGridW2.Focus()
        'End 25 Nov 2012
        Exit Sub

    End Sub
#End Region

End Class
