' Rebuilds the tax, cess and TDS/TCS lines of the bill-sundry grid KpGridW2 for the current
' voucher, and keeps the BsunInfo rows stored under FormID numbered to match. One of five branches
' runs, chosen by STypes.Region, STypes.TaxType and CompanyInfoIxdatix.NepaliCompany. Each branch
' reads the current serial numbers, deletes the stored tax rows and writes fresh tax and cess
' lines into the grid. It then clears the old grid rows after them and renumbers the remaining
' stored rows into the grid below that block before calling recbillsun. The TaxType 0 branches
' write one tax line from fixed settings, while the TaxType 1 branches write one line for each
' distinct rate found in GSTSummary for ModVchCode. Afterwards a row with code 1408 may be added
' from the voucher type and the account balance, vchGST_check(False) runs, and the cursor moves to
' the first blank row.
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Math
Imports System.Drawing.Printing
Imports System.IO.File
Imports ADODB
Imports System.Drawing.Drawing2D

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid row indexes and BsunInfo SrNo values are used as the same number throughout, so a
    ''' stored row with SrNo 4 is shown in KpGridW2.Grid.Rows(4). Every step that moves one of them
    ''' has to move the other in step, or the grid and the table stop agreeing.
    ''' </summary>
    Private Sub CallCmdTaxF4click2()
        ' Returns before touching the grid or the table when lblCancel shows. When txtSaleType is
        ' hidden it also hides cmdTaxF4, so the third check stops any later call as well.
        If lblCancel.Visible = True Then Exit Sub
        If txtSaleType.Visible = False Then
            cmdTaxF4.Visible = False
            Exit Sub
        End If
        If cmdTaxF4.Visible = False Then Exit Sub


        ' The grid stays disabled while rows are removed, inserted and refilled, and is enabled
        ' again only at the very end, after the cursor has been placed.
        tmptestEnter_ProcessComplete = False
        KpGridW2.Enabled = False
        Dim tmpBSrs As New Recordset
        Dim tmpgstTR As New Recordset
        Dim RsBsunInfo As New Recordset
        ' MaxSr is the next row to write. TMaxsr is the SrNo of the first existing tax row, or
        ' 1000 when there is none. CurrSrno, and cursrno in the TaxType 1 branches, marks the
        ' first row after the new tax block.
        Dim MaxSr As Integer
        Dim TMaxsr As Integer
        Dim i As Integer
        Dim CurrSrno, cursrno As Integer

        ' At most one of the five tax branches runs. The three here need TaxType 0 and the two
        ' below need TaxType 1, and within each group the Region test, plus the NepaliCompany
        ' flag, picks one arm. Any other TaxType goes straight to the TDS/TCS step.
        If (STypes.Region = 1 And STypes.TaxType = 0) Then
            ' QUERY MAXSR
            tmpBSrs = C_EQ.RunTmpSqlQueryReturn("SELECT Max(Srno) as M, (select top 1  Srno from BsunInfo as B where  B.FormID = '" & FormID & "' and B.AppliedOn = 3 order by Srno ) as TSrno FROM BSunInfo where  FormID = '" & FormID & "' ")

            'SPECIFIC LINES DELETED
            C_EQ.RunTmpSqlQueryReturn("delete  from BsunInfo where  FormID = '" & FormID & "' and AppliedOn = 3 and ( Nature = " & BSNature_IGST & " or Nature = " & BSNature_CGST & " or Nature = " & BSNature_SGST & " or Nature = " & BSNature_VAT & " )")

            ' Both values were read before the delete above, so they still count the tax rows
            ' being removed. Example: SrNo 0 to 4 with the first AppliedOn 3 row at 2 gives M 4
            ' and TSrno 2. An empty table gives a null M, so MaxSr is 0.
            If IsDBNull(tmpBSrs.Fields("M").Value) Then
                MaxSr = 0
            Else
                MaxSr = tmpBSrs.Fields("M").Value + 1
            End If

            ' 1000 marks that no tax row was found, so the next test picks MaxSr unless MaxSr
            ' itself has reached 1000.
            If IsDBNull(tmpBSrs.Fields("TSrno").Value) Then
                TMaxsr = 1000
            Else
                TMaxsr = tmpBSrs.Fields("TSrno").Value
            End If


            ' The single tax line goes to the lower of the two rows: the old tax position when one
            ' existed, otherwise just past the last stored row. Example: MaxSr 5 and TMaxsr 2
            ' writes at row 2, and MaxSr becomes 3. With no tax row, 5 < 1000 writes at row 5 and
            ' MaxSr becomes 6.
            If MaxSr < TMaxsr Then
                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1164)
                UpdateBSunRowSetting(MaxSr, GrdTag_BSName, True)
            Else
                KpGridW2.Grid.Rows(TMaxsr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1164)
                UpdateBSunRowSetting(TMaxsr, GrdTag_BSName, True)
            End If

            If MaxSr < TMaxsr Then
                MaxSr = MaxSr + 1
            Else
                MaxSr = TMaxsr + 1
            End If

            ' CurrSrno is the first row after the tax line and moves past each cess row written
            ' there, so the renumbered stored rows start after them.
            CurrSrno = MaxSr

            ' Each cess line takes the next row only when both its configuration switch and its
            ' rate on STypes are set. A zero or negative rate adds no row, and CurrSrno then stays
            ' right after the tax line.
            If GlobalConstant.ConfGSTVij.EnableCess = True And STypes.Cess > 0 Then
                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1165)
                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.Cess, 2)
                UpdateBSunRowSetting(MaxSr, GrdTag_BSName, True)
                MaxSr = MaxSr + 1
                CurrSrno = CurrSrno + 1
            End If
            If GlobalConstant.ConfGSTVij.EnableAddCess = True And STypes.AdCess > 0 Then
                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1167)
                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.AdCess, 2)
                UpdateBSunRowSetting(MaxSr, GrdTag_BSName, True)
                CurrSrno = CurrSrno + 1
            End If
            ' Removes the old grid rows from CurrSrno down to the first blank name. Each RemoveAt
            ' at the fixed index pulls the next row up, and the blank row inserted at the end
            ' keeps RowCount unchanged, so the loop bound only caps how many removals can happen.
            ' Example: CurrSrno 4, names in rows 4 to 6 and row 7 blank removes three times, then
            ' finds row 4 blank and stops.
            For CurrRowIndex = CurrSrno To KpGridW2.Grid.RowCount - 1
                If KpGridW2.Grid.Rows(CurrSrno).Cells(GrdTag_BSName).Value = Nothing Then Exit For
                KpGridW2.Grid.Rows.RemoveAt(CurrSrno)
                KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.Rows.Count)
            Next
            ' Header numbers are rewritten after the removals so each row again shows its 1-based
            ' position.
            For Each row As DataGridViewRow In KpGridW2.Grid.Rows
                row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
            Next
            MaxSr = 0
            'grddr set

            RsBsunInfo = C_EQ.RunTmpSqlQueryReturn("select * from BsunInfo where SrNo > " & CurrSrno & " and FormID = '" & FormID & "'    order by srno")
            ' When CurrSrno is 0, MaxSr already holds 0, so in every case the stored rows read
            ' above are renumbered starting at CurrSrno.
            If CurrSrno > 0 Then
                MaxSr = CurrSrno
            End If

            ' Each stored row is renumbered by matching on its old SrNo, and its values are then
            ' copied into the grid row of the new number. Rows arrive in ascending SrNo and get
            ' numbers counting up from CurrSrno, while every selected SrNo is above CurrSrno. So
            ' each update gives a row a number lower than its old one.
            While Not RsBsunInfo.EOF
                C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = " & MaxSr & " where  FormID = '" & FormID & "' and SrNo = " & RsBsunInfo.Fields("SrNo").Value)

                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(RsBsunInfo.Fields("BSCode").Value)

                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(CDbl(RsBsunInfo.Fields("Percentage").Value), 2)

                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(CDbl(RsBsunInfo.Fields("Amount").Value), 2)

                ' BSPerRs picks the unit shown beside the rate: % for percentage, /MU, /AU or /SU
                ' for the three per-quantity kinds. Any other value clears both the unit and the
                ' rate, so that row shows only its amount.
                If RsBsunInfo.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSPerRs).Value = "%"
                ElseIf RsBsunInfo.Fields("BSPerRs").Value = BSFedAs_PerMainQty Then
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSPerRs).Value = "/MU"
                ElseIf RsBsunInfo.Fields("BSPerRs").Value = BSFedAs_PerAltQty Then
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSPerRs).Value = "/AU"
                ElseIf RsBsunInfo.Fields("BSPerRs").Value = BSFedAs_PerSubQty Then
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSPerRs).Value = "/SU"
                Else
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSPerRs).Value = ""
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = ""
                End If

                MaxSr = MaxSr + 1
                RsBsunInfo.MoveNext()
            End While
            ' Runs only after the grid and the table agree, with the first row after the tax and
            ' cess lines as its first argument.
            recbillsun(CurrSrno, 0)

        ElseIf (CompanyInfoIxdatix.NepaliCompany = True And STypes.Region = 0 And STypes.TaxType = 0) Then
            ' sundry open m nepali m aey
            ' QUERY MAXSR
            tmpBSrs = C_EQ.RunTmpSqlQueryReturn("SELECT Max(Srno) as M, (select top 1  Srno from BsunInfo as B where  B.FormID = '" & FormID & "' and ( B.Nature = " & BSNature_IGST & " or B.Nature = " & BSNature_CGST & " or B.Nature = " & BSNature_SGST & " or B.Nature = " & BSNature_VAT & " ) order by Srno ) as TSrno FROM BSunInfo where  FormID = '" & FormID & "' ")

            'SPECIFIC LINES DELETED
            C_EQ.RunTmpSqlQueryReturn("delete  from BsunInfo where  FormID = '" & FormID & "' and AppliedOn = 3 and ( Nature = " & BSNature_IGST & " or Nature = " & BSNature_CGST & " or Nature = " & BSNature_SGST & " or Nature = " & BSNature_VAT & " )")

            ' Unlike the Region 1 arm, TSrno here is the first row whose Nature is one of the four
            ' tax natures, whatever its AppliedOn. The delete still removes only the AppliedOn 3
            ' rows of those natures.
            If IsDBNull(tmpBSrs.Fields("M").Value) Then
                MaxSr = 0
            Else
                MaxSr = tmpBSrs.Fields("M").Value + 1
            End If

            If IsDBNull(tmpBSrs.Fields("TSrno").Value) Then
                TMaxsr = 1000
            Else
                TMaxsr = tmpBSrs.Fields("TSrno").Value
            End If


            ' The row is chosen as in the Region 1 arm, but code 1467 is written and MaxSr moves
            ' two rows on. The row directly after the tax line is therefore left out of the cess
            ' and renumbering steps. Example: TMaxsr 2 writes row 2 and CurrSrno becomes 4.
            If MaxSr < TMaxsr Then
                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1467)
                UpdateBSunRowSetting(MaxSr, GrdTag_BSName, True)
                MaxSr = MaxSr + 2
            Else
                KpGridW2.Grid.Rows(TMaxsr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1467)
                UpdateBSunRowSetting(TMaxsr, GrdTag_BSName, True)
                MaxSr = TMaxsr + 2
            End If


            CurrSrno = MaxSr

            If GlobalConstant.ConfGSTVij.EnableCess = True And STypes.Cess > 0 Then
                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1165)
                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.Cess, 2)
                UpdateBSunRowSetting(MaxSr, GrdTag_BSName, True)
                MaxSr = MaxSr + 1
                CurrSrno = CurrSrno + 1
            End If
            If GlobalConstant.ConfGSTVij.EnableAddCess = True And STypes.AdCess > 0 Then
                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1167)
                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.AdCess, 2)
                UpdateBSunRowSetting(MaxSr, GrdTag_BSName, True)
                CurrSrno = CurrSrno + 1
            End If
            For CurrRowIndex = CurrSrno To KpGridW2.Grid.RowCount - 1
                If KpGridW2.Grid.Rows(CurrSrno).Cells(GrdTag_BSName).Value = Nothing Then Exit For
                KpGridW2.Grid.Rows.RemoveAt(CurrSrno)
                KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.Rows.Count)
            Next

            For Each row As DataGridViewRow In KpGridW2.Grid.Rows
                row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
            Next
            MaxSr = 0
            'grddr set

            RsBsunInfo = C_EQ.RunTmpSqlQueryReturn("select * from BsunInfo where SrNo > " & CurrSrno & " and FormID = '" & FormID & "'    order by srno")
            If CurrSrno > 0 Then
                MaxSr = CurrSrno
            End If

            While Not RsBsunInfo.EOF
                C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = " & MaxSr & " where  FormID = '" & FormID & "' and SrNo = " & RsBsunInfo.Fields("SrNo").Value)

                'BSName&Rate
                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(RsBsunInfo.Fields("BSCode").Value)

                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(CDbl(RsBsunInfo.Fields("Percentage").Value), 2)

                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(CDbl(RsBsunInfo.Fields("Amount").Value), 2)

                ' AccountPost is copied only when present because CDbl of a DBNull raises an
                ' error. The Region 1 TaxType 0 arm does not copy this column at all.
                If (Not IsDBNull(RsBsunInfo.Fields("AccountPost").Value)) Then KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(CDbl(RsBsunInfo.Fields("AccountPost").Value), 2)


                If RsBsunInfo.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSPerRs).Value = "%"
                ElseIf RsBsunInfo.Fields("BSPerRs").Value = BSFedAs_PerMainQty Then
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSPerRs).Value = "/MU"
                ElseIf RsBsunInfo.Fields("BSPerRs").Value = BSFedAs_PerAltQty Then
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSPerRs).Value = "/AU"
                ElseIf RsBsunInfo.Fields("BSPerRs").Value = BSFedAs_PerSubQty Then
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSPerRs).Value = "/SU"
                Else
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSPerRs).Value = ""
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = ""
                End If


                MaxSr = MaxSr + 1
                RsBsunInfo.MoveNext()
            End While
            recbillsun(CurrSrno, 0)

        ElseIf (STypes.Region = 0 And STypes.TaxType = 0) Then
            ' QUERY MAXSR
            tmpBSrs = C_EQ.RunTmpSqlQueryReturn("SELECT Max(Srno) as M, (select top 1  Srno from BsunInfo as B where  B.FormID = '" & FormID & "' and ( B.Nature = " & BSNature_IGST & " or B.Nature = " & BSNature_CGST & " or B.Nature = " & BSNature_SGST & " or B.Nature = " & BSNature_VAT & " ) order by Srno ) as TSrno FROM BSunInfo where  FormID = '" & FormID & "' ")

            'SPECIFIC LINES DELETED
            C_EQ.RunTmpSqlQueryReturn("delete  from BsunInfo where  FormID = '" & FormID & "' and AppliedOn = 3 and ( Nature = " & BSNature_IGST & " or Nature = " & BSNature_CGST & " or Nature = " & BSNature_SGST & " or Nature = " & BSNature_VAT & " )")

            ' This arm is reached only when Region is 0, TaxType is 0 and NepaliCompany is not
            ' True, since the arm above takes that case first.
            If IsDBNull(tmpBSrs.Fields("M").Value) Then
                'thr is no data in the sundry table
                MaxSr = 0
            Else
                MaxSr = tmpBSrs.Fields("M").Value + 1
            End If

            If IsDBNull(tmpBSrs.Fields("TSrno").Value) Then
                TMaxsr = 1000
            Else
                TMaxsr = tmpBSrs.Fields("TSrno").Value
            End If


            ' As in the block above, MaxSr advances by 2 in both arms. In the else arm it starts
            ' from TMaxsr.
            If MaxSr < TMaxsr Then
                ' Writes code 1162 as the only tax line, with no rate, in the same way the Nepali
                ' arm writes code 1467.
                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1162)
                UpdateBSunRowSetting(MaxSr, GrdTag_BSName, True)
                MaxSr = MaxSr + 2
            Else
                KpGridW2.Grid.Rows(TMaxsr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1162)
                UpdateBSunRowSetting(TMaxsr, GrdTag_BSName, True)
                MaxSr = TMaxsr + 2

            End If

            'cursrno stores the srno of the first entry of grid for sundry if one srno less then deleted only
            CurrSrno = MaxSr

            If GlobalConstant.ConfGSTVij.EnableCess = True And STypes.Cess > 0 Then
                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1165)
                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.Cess, 2)
                UpdateBSunRowSetting(MaxSr, GrdTag_BSName, True)
                MaxSr = MaxSr + 1
                CurrSrno = CurrSrno + 1
            End If
            If GlobalConstant.ConfGSTVij.EnableAddCess = True And STypes.AdCess > 0 Then
                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1167)
                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(STypes.AdCess, 2)
                UpdateBSunRowSetting(MaxSr, GrdTag_BSName, True)
                CurrSrno = CurrSrno + 1
            End If

            'removing all the previous details from sundry f4 from the new srno and deleting from bsun info table
            For CurrRowIndex = CurrSrno To KpGridW2.Grid.RowCount - 1
                If KpGridW2.Grid.Rows(CurrSrno).Cells(GrdTag_BSName).Value = Nothing Then Exit For
                KpGridW2.Grid.Rows.RemoveAt(CurrSrno)
                KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.Rows.Count)
            Next

            For Each row As DataGridViewRow In KpGridW2.Grid.Rows
                row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
            Next
            MaxSr = 0
            'grddr set

            RsBsunInfo = C_EQ.RunTmpSqlQueryReturn("select * from BsunInfo where SrNo > " & CurrSrno & " and FormID = '" & FormID & "'    order by srno")
            If CurrSrno > 0 Then
                MaxSr = CurrSrno
            End If

            While Not RsBsunInfo.EOF
                C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = " & MaxSr & " where  FormID = '" & FormID & "' and SrNo = " & RsBsunInfo.Fields("SrNo").Value)

                'BSName&Rate
                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(RsBsunInfo.Fields("BSCode").Value)

                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(CDbl(RsBsunInfo.Fields("Percentage").Value), 2)

                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(CDbl(RsBsunInfo.Fields("Amount").Value), 2)

                If (Not IsDBNull(RsBsunInfo.Fields("AccountPost").Value)) Then KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(CDbl(RsBsunInfo.Fields("AccountPost").Value), 2)

                If RsBsunInfo.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSPerRs).Value = "%"
                ElseIf RsBsunInfo.Fields("BSPerRs").Value = BSFedAs_PerMainQty Then
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSPerRs).Value = "/MU"
                ElseIf RsBsunInfo.Fields("BSPerRs").Value = BSFedAs_PerAltQty Then
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSPerRs).Value = "/AU"
                ElseIf RsBsunInfo.Fields("BSPerRs").Value = BSFedAs_PerSubQty Then
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSPerRs).Value = "/SU"
                Else
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSPerRs).Value = ""
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = ""
                End If

                MaxSr = MaxSr + 1
                RsBsunInfo.MoveNext()
            End While
            recbillsun(CurrSrno, 0)
        End If

        ' The TaxType 1 arms clear room by shifting stored rows instead of writing over them. They
        ' also delete the cess natures together with the tax natures before rebuilding.
        If (STypes.Region = 1 And STypes.TaxType = 1) Then

            ' QUERY MAXSR
            tmpBSrs = C_EQ.RunTmpSqlQueryReturn("SELECT Max(Srno) as M, (select top 1  Srno from BsunInfo as B where  b.FormID = '" & FormID & "' and B.AppliedOn = 3 order by Srno ) as TSrno, (select top 1  Srno from BsunInfo as B where  b.FormID = '" & FormID & "' and B.AppliedOn <> 3 order by Srno ) as TSrno2 FROM BSunInfo where  FormID = '" & FormID & "' ")

            'SPECIFIC LINES DELETED
            C_EQ.RunTmpSqlQueryReturn("delete  from BsunInfo where  FormID = '" & FormID & "' and AppliedOn = 3 and ( Nature = " & BSNature_IGST & " or Nature = " & BSNature_CGST & " or Nature = " & BSNature_SGST & "  or Nature = " & BSNature_CessonGST & "  or Nature = " & BSNature_AddCessonGST & " or Nature = " & BSNature_VAT & " )")

            If IsDBNull(tmpBSrs.Fields("M").Value) Then
                'thr is no data in the sundry table
                MaxSr = 0
            Else
                If Not IsDBNull(tmpBSrs.Fields("TSrno2").Value) AndAlso tmpBSrs.Fields("TSrno2").Value = -1 Then
                    MaxSr = tmpBSrs.Fields("M").Value + 1
                Else
                    MaxSr = tmpBSrs.Fields("M").Value + 1
                End If
            End If

            If IsDBNull(tmpBSrs.Fields("TSrno").Value) Then
                TMaxsr = 1000
            Else
                TMaxsr = tmpBSrs.Fields("TSrno").Value
            End If


            ' MaxSr is pulled back to the first existing tax row when one lies before the end.
            ' Example: M 6 gives MaxSr 7, and TSrno 3 then moves it to 3. A real TSrno of exactly
            ' 1000 is treated the same as none.
            If MaxSr > TMaxsr And Not TMaxsr = 1000 Then
                MaxSr = TMaxsr
            End If
            CurrSrno = MaxSr
            ' Stored rows above the insertion point are lifted by 1000, so their numbers leave the
            ' run that the new tax and cess lines take next. The renumber loop further down pulls
            ' them back into sequence.
            C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = SrNo + 1000 where  FormID = '" & FormID & "' and SrNo > " & CurrSrno)
            tmpBSrs = C_EQ.RunTmpSqlQueryReturn("select * from (select ItemIGSTPer ,(select top 1 srno  from GSTSummary as g where g.ItemIGSTPer = GSTSummary.ItemIGSTPer and FormID = '" & FormID & "' and vchcode = " & ModVchCode & ") as tmpsrno from GSTSummary where  FormID = '" & FormID & "' and vchcode = " & ModVchCode & "  group by ItemIGSTPer ) order by tmpsrno")
            While Not tmpBSrs.EOF
                ' tmpBSrs holds one row for each distinct ItemIGSTPer of this FormID and
                ' ModVchCode, ordered by a srno taken from the summary rows with that rate. Only
                ' positive rates produce a line. Example: item rates 18, 5, 18, 0 give three
                ' groups and two lines, one at 18 and one at 5.
                If tmpBSrs.Fields("ItemIGSTPer").Value > 0 Then
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1164)
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(tmpBSrs.Fields("ItemIGSTPer").Value, 2)
                    UpdateBSunRowSetting(MaxSr, GrdTag_BSName, True)
                    MaxSr = MaxSr + 1
                End If
                tmpBSrs.MoveNext()
            End While
            ' Each distinct positive Surcharge adds a row with code 1165, and each distinct
            ' positive ACessRate adds a row with code 1167. They come in whatever order the
            ' grouped queries return, since neither query sorts.
            If GlobalConstant.ConfGSTVij.EnableCess = True Then
                tmpgstTR = C_EQ.RunTmpSqlQueryReturn("select Surcharge from GSTSummary where  FormID = '" & FormID & "' and vchcode = " & ModVchCode & "  group by Surcharge ")
                While Not tmpgstTR.EOF
                    If tmpgstTR.Fields("Surcharge").Value > 0 Then
                        KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1165)
                        KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(CDbl(tmpgstTR.Fields("Surcharge").Value), 2)
                        UpdateBSunRowSetting(MaxSr, GrdTag_BSName, True)
                        MaxSr = MaxSr + 1
                    End If
                    tmpgstTR.MoveNext()
                End While
            End If
            If GlobalConstant.ConfGSTVij.EnableAddCess = True Then
                RsBsunInfo = C_EQ.RunTmpSqlQueryReturn("select ACessRate from GSTSummary where  FormID = '" & FormID & "' and vchcode = " & ModVchCode & "  group by ACessRate ")
                While Not RsBsunInfo.EOF
                    If RsBsunInfo.Fields("ACessRate").Value > 0 Then
                        KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1167)
                        KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(CDbl(RsBsunInfo.Fields("ACessRate").Value), 2)
                        UpdateBSunRowSetting(MaxSr, GrdTag_BSName, True)
                        MaxSr = MaxSr + 1
                    End If
                    RsBsunInfo.MoveNext()
                End While
            End If

            ' CurrSrno becomes the end of the new tax block unless MaxSr is 0, in which case it
            ' keeps its earlier value.
            If MaxSr > 0 Then
                CurrSrno = MaxSr
            End If
            ' MaxSr is one past the last tax line here, so rows already moved by 1000 move again. For
            ' example, 5 becomes 1005 and then 3005. The renumber loop below brings them back into
            ' a consecutive run.
            C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = SrNo + 2000 where  FormID = '" & FormID & "' and  SrNo > " & MaxSr)

            cursrno = MaxSr
            ' Old grid rows from the end of the new block are removed down to the first blank
            ' name, in the same way as in the TaxType 0 arms.
            For CurrRowIndex = cursrno To KpGridW2.Grid.RowCount - 1
                If KpGridW2.Grid.Rows(cursrno).Cells(GrdTag_BSName).Value = Nothing Then Exit For
                KpGridW2.Grid.Rows.RemoveAt(cursrno)
                KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.Rows.Count)
            Next


            For Each row As DataGridViewRow In KpGridW2.Grid.Rows
                row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
            Next

            cursrno = MaxSr
            ' The query reads every stored row above CurrSrno, in order, and renumbers them from
            ' CurrSrno.
            MaxSr = 0
            ' MAXSR+2000 ---> INCREMENT(DONE) ---> FETCH FROM BILLSUNDRY
            RsBsunInfo = C_EQ.RunTmpSqlQueryReturn("select * from BsunInfo where SrNo > " & CurrSrno & " and FormID = '" & FormID & "'    order by srno")

            If CurrSrno > 0 Then
                MaxSr = CurrSrno
            End If

            ' This loop copies only name, rate and amount. Unlike the other arms it sets no unit
            ' or AccountPost cell.
            While Not RsBsunInfo.EOF

                C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = " & MaxSr & " where  FormID = '" & FormID & "' and SrNo = " & RsBsunInfo.Fields("SrNo").Value)

                'BSName&Rate
                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(RsBsunInfo.Fields("BSCode").Value)

                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(CDbl(RsBsunInfo.Fields("Percentage").Value), 2)

                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(CDbl(RsBsunInfo.Fields("Amount").Value), 2)

                MaxSr = MaxSr + 1
                RsBsunInfo.MoveNext()
            End While
            recbillsun(CurrSrno, 0)

        ElseIf (STypes.Region = 0 And STypes.TaxType = 1) Then

            ' QUERY MAXSR
            tmpBSrs = C_EQ.RunTmpSqlQueryReturn("SELECT Max(Srno) as M, (select top 1  Srno from BsunInfo as B where  b.FormID = '" & FormID & "' and B.AppliedOn = 3 order by Srno ) as TSrno , (select top 1  Srno from BsunInfo as B where  b.FormID = '" & FormID & "' and B.AppliedOn <> 3 order by Srno ) as TSrno2 FROM BSunInfo where  FormID = '" & FormID & "' ")

            'SPECIFIC LINES DELETED
            C_EQ.RunTmpSqlQueryReturn("delete  from BsunInfo where  FormID = '" & FormID & "' and AppliedOn = 3 and ( Nature = " & BSNature_IGST & " or Nature = " & BSNature_CGST & " or Nature = " & BSNature_SGST & "  or Nature = " & BSNature_CessonGST & "  or Nature = " & BSNature_AddCessonGST & " or Nature = " & BSNature_VAT & " )")

            If IsDBNull(tmpBSrs.Fields("M").Value) Then
                'thr is no data in the sundry table
                MaxSr = 0
            Else
                If Not IsDBNull(tmpBSrs.Fields("TSrno2").Value) AndAlso tmpBSrs.Fields("TSrno2").Value = -1 Then
                    MaxSr = tmpBSrs.Fields("M").Value + 1
                Else
                    MaxSr = tmpBSrs.Fields("M").Value + 1
                End If
            End If

            If IsDBNull(tmpBSrs.Fields("TSrno").Value) Then
                TMaxsr = 1000
            Else
                TMaxsr = tmpBSrs.Fields("TSrno").Value
            End If


            ' Same pull-back as the Region 1 arm: with a tax row at TSrno, new lines start there
            ' rather than after the last stored row.
            If MaxSr > TMaxsr And Not TMaxsr = 1000 Then
                MaxSr = TMaxsr
            End If
            CurrSrno = MaxSr
            C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = SrNo + 1000 where  FormID = '" & FormID & "' and SrNo > " & CurrSrno)
            ''''''SELECTs CGSTPer FROM SUMMARY
            tmpBSrs = C_EQ.RunTmpSqlQueryReturn("select * from (select ItemCGSTPer ,(select top 1 srno  from GSTSummary as g where g.ItemCGSTPer = GSTSummary.ItemCGSTPer and FormID = '" & FormID & "' and vchcode = " & ModVchCode & ") as tmpsrno from GSTSummary where  FormID = '" & FormID & "' and vchcode = " & ModVchCode & "  group by ItemCGSTPer ) order by tmpsrno")


            ' Here the old grid rows are cleared from the insertion point before any tax line is
            ' written, so the new lines land on rows whose names were just emptied.
            For CurrRowIndex = MaxSr To KpGridW2.Grid.RowCount - 1
                If KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = Nothing Then Exit For
                KpGridW2.Grid.Rows.RemoveAt(MaxSr)
                KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.Rows.Count)
            Next


            ' Each distinct positive ItemCGSTPer writes two rows at the same rate, code 1162
            ' followed by code 1163. Example: two rates give four rows, each rate as a 1162 row
            ' then a 1163 row, and MaxSr ends four rows on.
            While Not tmpBSrs.EOF
                If tmpBSrs.Fields("ItemCGSTPer").Value > 0 Then
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1162)
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(tmpBSrs.Fields("ItemCGSTPer").Value, 2)
                    UpdateBSunRowSetting(MaxSr, GrdTag_BSName, True)
                    MaxSr = MaxSr + 1
                End If
                If tmpBSrs.Fields("ItemCGSTPer").Value > 0 Then
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1163)
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(tmpBSrs.Fields("ItemCGSTPer").Value, 2)
                    UpdateBSunRowSetting(MaxSr, GrdTag_BSName, True)
                    MaxSr = MaxSr + 1
                End If
                tmpBSrs.MoveNext()
            End While
            If GlobalConstant.ConfGSTVij.EnableCess = True Then
                tmpgstTR = C_EQ.RunTmpSqlQueryReturn("select Surcharge from GSTSummary where  FormID = '" & FormID & "' and vchcode = " & ModVchCode & "  group by Surcharge ")
                While Not tmpgstTR.EOF
                    If tmpgstTR.Fields("Surcharge").Value > 0 Then
                        KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1165)
                        KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(CDbl(tmpgstTR.Fields("Surcharge").Value), 2)
                        UpdateBSunRowSetting(MaxSr, GrdTag_BSName, True)
                        MaxSr = MaxSr + 1
                    End If
                    tmpgstTR.MoveNext()
                End While
            End If
            If GlobalConstant.ConfGSTVij.EnableAddCess = True Then
                RsBsunInfo = C_EQ.RunTmpSqlQueryReturn("select ACessRate from GSTSummary where  FormID = '" & FormID & "' and vchcode = " & ModVchCode & "  group by ACessRate ")
                While Not RsBsunInfo.EOF
                    If RsBsunInfo.Fields("ACessRate").Value > 0 Then
                        KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1167)
                        KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(CDbl(RsBsunInfo.Fields("ACessRate").Value), 2)
                        UpdateBSunRowSetting(MaxSr, GrdTag_BSName, True)
                        MaxSr = MaxSr + 1
                    End If
                    RsBsunInfo.MoveNext()
                End While
            End If


            ' As in the Region 1 arm, stored rows above the end of the tax block get a further
            ' 2000 before the renumber loop pulls them down from CurrSrno.
            C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = SrNo + 2000 where  FormID = '" & FormID & "' and  SrNo > " & MaxSr)
            ' grdblank
            cursrno = MaxSr
            If MaxSr > 0 Then CurrSrno = MaxSr
            For CurrRowIndex = CurrSrno To KpGridW2.Grid.RowCount - 1
                If KpGridW2.Grid.Rows(CurrRowIndex).Cells(GrdTag_BSName).Value = Nothing Then Exit For
                KpGridW2.Grid.Rows.RemoveAt(CurrRowIndex)
                KpGridW2.Grid.Rows.Insert(KpGridW2.Grid.Rows.Count)
            Next


            For Each row As DataGridViewRow In KpGridW2.Grid.Rows
                row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
            Next

            cursrno = MaxSr
            MaxSr = 0
            ' MAXSR+2000 ---> INCREMENT(DONE) ---> FETCH FROM BILLSUNDRY
            RsBsunInfo = C_EQ.RunTmpSqlQueryReturn("select * from BsunInfo where SrNo > " & CurrSrno & " and FormID = '" & FormID & "'    order by srno")

            If CurrSrno > 0 Then
                MaxSr = CurrSrno
            End If

            While Not RsBsunInfo.EOF

                C_EQ.RunTmpSqlQueryReturn("update  BsunInfo set SrNo = " & MaxSr & " where  FormID = '" & FormID & "' and SrNo = " & RsBsunInfo.Fields("SrNo").Value)

                'BSName&Rate
                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(RsBsunInfo.Fields("BSCode").Value)

                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(CDbl(RsBsunInfo.Fields("Percentage").Value), 2)

                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(CDbl(RsBsunInfo.Fields("Amount").Value), 2)

                If RsBsunInfo.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSPerRs).Value = "%"
                ElseIf RsBsunInfo.Fields("BSPerRs").Value = BSFedAs_PerMainQty Then
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSPerRs).Value = "/MU"
                ElseIf RsBsunInfo.Fields("BSPerRs").Value = BSFedAs_PerAltQty Then
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSPerRs).Value = "/AU"
                ElseIf RsBsunInfo.Fields("BSPerRs").Value = BSFedAs_PerSubQty Then
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSPerRs).Value = "/SU"
                Else
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSPerRs).Value = ""
                    KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAtRate).Value = ""
                End If

                ' AccountPost is copied as stored, null included, without the two-decimal
                ' formatting that the TaxType 0 Region 0 arms apply.
                KpGridW2.Grid.Rows(MaxSr).Cells(GrdTag_BSAccountPost).Value = RsBsunInfo.Fields("AccountPost").Value

                MaxSr = MaxSr + 1
                RsBsunInfo.MoveNext()
            End While
            recbillsun(CurrSrno, 0)
        End If

        'TDSTCS

        'next srno sundry
        For i = 0 To KpGridW2.Grid.RowCount - 1
            ' i stops at the first row with an empty name, because Len of Nothing is 0. Any
            ' TDS/TCS line below is written to this row.
            If Len(KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value) = 0 Then Exit For
        Next i
        Dim AC As GALRAZO.MasterService.udtAccBalance
        ' The balance is fetched once for Acc.MasterCode, and its NetSaleBalance feeds every limit
        ' test below.
        AC = C_MS.GetAccountBal(Acc.MasterCode, txtDateNepali.TextDateBefore, 0, tmpCurrencyCode, ModVchCode, Date.MinValue, "FY1")
        ' For voucher type 9 the code 1408 line is added outright in two cases: TCS206C is 0 and
        ' TCSApplicable is set, or TCS206C is 1 and TDSTCSApplicable is set. With TCS206C 2 it
        ' depends on the limit test.
        If InventryVchtype = 9 And Acc.TCSApplicable = True And Acc.TCS206C = 0 Then
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1408)
            UpdateBSunRowSetting(i, GrdTag_BSName, True)
        ElseIf InventryVchtype = 9 And Acc.TDSTCSApplicable = True And Acc.TCS206C = 1 Then
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1408)
            UpdateBSunRowSetting(i, GrdTag_BSName, True)
        ElseIf InventryVchtype = 9 And Acc.TDSTCSApplicable = True And Acc.TCS206C = 2 Then
            ' Type 9 negates NetSaleBalance before adding it to lblAmt. Example: limit 5000000,
            ' lblAmt 200000 and NetSaleBalance -4900000 give 5100000, which reaches the limit, so
            ' the row is written when EnableTCS is set.
            If (GlobalConstant.ConfWarningVij.txtTCSWarninglimit <= CDbl(lblAmt.Text) + AC.NetSaleBalance * (-1)) And GlobalConstant.ConfTDSTCSVij.EnableTCS Then

                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1408)
                UpdateBSunRowSetting(i, GrdTag_BSName, True)
            End If
        ElseIf InventryVchtype = 2 Then
            ' For type 2 the balance is added unchanged, and the limit must be strictly below the
            ' total.
            If (GlobalConstant.ConfWarningVij.txtTCSWarninglimit < CDbl(lblAmt.Text) + AC.NetSaleBalance) And GlobalConstant.ConfTDSTCSVij.EnableTCS Then

                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1408)
                UpdateBSunRowSetting(i, GrdTag_BSName, True)
            End If
        End If
        ' This test runs whatever the block above did and writes to the same row i. When both
        ' pass, that row is set again to the same name and no second row is added. The first list
        ' negates NetSaleBalance and the second adds it unchanged; both are gated by EnableTDS and
        ' compared with txtTCSWarninglimit.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Then
            If (GlobalConstant.ConfWarningVij.txtTCSWarninglimit < CDbl(lblAmt.Text) + AC.NetSaleBalance * (-1)) And GlobalConstant.ConfTDSTCSVij.EnableTDS Then
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1408)
                UpdateBSunRowSetting(i, GrdTag_BSName, True)
            End If
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            If (GlobalConstant.ConfWarningVij.txtTCSWarninglimit < CDbl(lblAmt.Text) + AC.NetSaleBalance) And GlobalConstant.ConfTDSTCSVij.EnableTDS Then
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1408)
                UpdateBSunRowSetting(i, GrdTag_BSName, True)
            End If
        End If
        ' FROMNEXTSRNOTAKETCS FROM AMT LBL TEXT OF SUNDRY
        vchGST_check(False)

        ' The search is repeated because the TDS/TCS step may have filled row i, so the cursor
        ' goes to the first row that is still blank.
        For i = 0 To KpGridW2.Grid.RowCount - 1
            If Len(KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value) = 0 Then Exit For
        Next i
        ' CurrentCell is set before the grid is enabled and focused, so editing resumes on the
        ' first empty sundry row.
        KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName)
        KpGridW2.Enabled = True
        KpGridW2.Focus()
    End Sub
End Class
