' A form that saves the parameter detail rows of one item line from the grid KpGridW1 into
' VchItemParameterDetails. It then records the item's bin totals in VchBinItem and reconciles the
' reference rows in VchItemRef. The shown method works through form-level state: FormID,
' ItemGridSrno, ItemCode, MCCode, BinCode, Dated, Vchtype, ItemGrpCode and the ConfigParam field,
' plus the total labels. It runs in a fixed order: it deletes the old detail rows, inserts one row
' per grid row, writes the bin summary, and then compares quantities. The comparison sums the rows
' just inserted, so it must come after the insert loop.
Partial Public Class frmItemSaleParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the saved detail rows of the current item line from the grid, fixing up each grid
    ''' row in place before it is written. The grid therefore shows the normalized values
    ''' afterwards.
    ''' </summary>
    Private Sub InsertGridChanges()
        ' Any runtime error, such as CDbl on a blank quantity cell or CDate on an unparseable
        ' date, jumps to UI and ends the method with a message. Statements already run stay
        ' applied, so the detail table can be left partly rewritten.
        On Error GoTo UI
        ' One recordset variable is reused for every query result in the method. Each new query
        ' replaces the previous result.
        Dim rstbl1ref As ADODB.Recordset
        Dim tmpStrBinItem As String
        Dim n, i1, u As Integer
        ' Holds the five parameter values of the current row, at indices 0 to 4. Index 5 is
        ' allocated but never filled.
        Dim rtmpSortPass() As String

        rstbl1ref = New ADODB.Recordset

        ' Every detail row for this form and item line is removed first, so the inserts below
        ' replace the saved set instead of adding to it. Without this, saving twice would
        ' duplicate rows.
        tmpStrBinItem = "Delete from  VchItemParameterDetails where  FormID = '" & FormID & "' and  ItemSrno = " & ItemGridSrno & " "
        rstbl1ref = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpStrBinItem, 1)
        ' Lets the form process pending window messages between the delete and the first insert.
        System.Windows.Forms.Application.DoEvents()

        For i As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            ' The first row whose Param1 cell is empty ends the loop, so any filled rows below it
            ' are not saved. Through VB's late-bound comparison, an empty string also counts as
            ' Nothing here.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = Nothing Then
                Exit For
            End If
            ' Val returns 0 for blank or non-numeric text, and such price cells are set to "0.00"
            ' so the later CDbl calls can read them. For example, "abc" becomes "0.00". "12abc"
            ' gives Val 12 and is left alone, and CDbl then raises an error on it in the insert.
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainPrice).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainPrice).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltPrice).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AltPrice).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubPrice).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SubPrice).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPrice).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPrice).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdPrice).Value) = 0 Then

                KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdPrice).Value = "0.00"
            End If

            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdAmount).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdAmount).Value = "0.00"
            End If

            ' When the list price column is hidden, the stored list price follows the grid price
            ' instead of whatever the hidden cell held.
            If KpGridW1.Grid.Columns(GrdTag_ListPrice).Visible = False Then

                KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPrice).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdPrice).Value

            End If

            ' Amount is always replaced by the grid amount. The zero fill of Amount above only
            ' decides the value when the grid amount is itself zero, and in that case the grid
            ' amount has already become "0.00".
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdAmount).Value


            ' Each unit price is the grid amount divided by the quantity in that unit. For
            ' example, a grid amount of 250 with a main quantity of 10 gives a main price of 25. A
            ' zero quantity skips the division and keeps the price already in the cell.
            If CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value) <> 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainPrice).Value = CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdAmount).Value) / CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value)
            End If

            If CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value) <> 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AltPrice).Value = CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdAmount).Value) / CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value)
            End If

            If CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value) <> 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SubPrice).Value = CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdAmount).Value) / CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value)
            End If

            ' A fresh array for each row keeps parameter values from carrying over to the next
            ' row.
            rtmpSortPass = New String(5) {}

            ' ConfigParam.SrNo sets how many parameter slots are filled. Slots from SrNo up to 4
            ' stay Nothing, and any j from 5 upward matches no branch, so no index is exceeded.
            ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)

            For j As Integer = 0 To ConfigParam.SrNo - 1

                ' A parameter marked as predefined is stored as the "@#@#@#" marker followed by
                ' the code that MasterParaName2Code returns for the cell text and its position, 1
                ' to 5. Other parameters are stored as typed.
                If j = 0 And ConfigParam.Predefine1 = 1 Then
                    rtmpSortPass(j) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
                ElseIf j = 1 And ConfigParam.Predefine2 = 1 Then
                    rtmpSortPass(j) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)

                ElseIf j = 2 And ConfigParam.Predefine3 = 1 Then
                    rtmpSortPass(j) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)

                ElseIf j = 3 And ConfigParam.Predefine4 = 1 Then
                    rtmpSortPass(j) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)

                ElseIf j = 4 And ConfigParam.Predefine5 = 1 Then
                    rtmpSortPass(j) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
                Else
                    If j = 0 Then
                        rtmpSortPass(j) = Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value
                    ElseIf j = 1 Then
                        rtmpSortPass(j) = Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value
                    ElseIf j = 2 Then
                        rtmpSortPass(j) = Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value
                    ElseIf j = 3 Then
                        rtmpSortPass(j) = Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value
                    ElseIf j = 4 Then
                        rtmpSortPass(j) = Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value
                    End If
                End If
            Next

            ' Blank manufacture, expiry and row dates default to the voucher date Dated. CDate
            ' parses these cells when the insert statement is built.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_ManufDate).Value = Nothing Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ManufDate).Value = Format(Dated, "dd-MM-yyyy")
            End If
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_ExpDate).Value = Nothing Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ExpDate).Value = Format(Dated, "dd-MM-yyyy")
            End If

            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Date).Value = Nothing Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
            End If

            ' The first visible column among BCN_Manual, BCN and Batch supplies the value for both
            ' BCN and Batch. If none of the three is visible, both cells stay as they are.
            If (KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN_Manual).Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN_Manual).Value
            ElseIf (KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value
            ElseIf (KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch).Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch).Value
            End If

            ' Unfilled parameter slots become empty strings so the Replace calls below don't run
            ' on Nothing.
            If rtmpSortPass(0) = Nothing Or IsDBNull(rtmpSortPass(0)) Then
                rtmpSortPass(0) = ""
            End If
            If rtmpSortPass(1) = Nothing Or IsDBNull(rtmpSortPass(1)) Then
                rtmpSortPass(1) = ""
            End If
            If rtmpSortPass(2) = Nothing Or IsDBNull(rtmpSortPass(2)) Then
                rtmpSortPass(2) = ""
            End If
            If rtmpSortPass(3) = Nothing Or IsDBNull(rtmpSortPass(3)) Then
                rtmpSortPass(3) = ""
            End If
            If rtmpSortPass(4) = Nothing Or IsDBNull(rtmpSortPass(4)) Then
                rtmpSortPass(4) = ""
            End If

            ' Single quotes are doubled so each value stays inside its quoted SQL literal.
            rtmpSortPass(0) = rtmpSortPass(0).Replace("'", "''")
            rtmpSortPass(1) = rtmpSortPass(1).Replace("'", "''")
            rtmpSortPass(2) = rtmpSortPass(2).Replace("'", "''")
            rtmpSortPass(3) = rtmpSortPass(3).Replace("'", "''")
            rtmpSortPass(4) = rtmpSortPass(4).Replace("'", "''")

            ' The VALUES list is positional, so its order must match the table's column order
            ' exactly. Dates use # delimiters in dd-MMM-yyyy form. The row's serial within the
            ' item line is i + 1, starting at 1.
            tmpStrBinItem = "Insert into  VchItemParameterDetails VALUES ( '" & _
                                          FormID & "' ," & _
                                          tmpVchCode & "," & Vchtype & ",0,0,'',#" & _
                Format(Dated, "dd-MMM-yyyy") & "#,#" & Format(CDate(KpGridW1.Grid.Rows(i).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "# ,  " & _
                ItemCode & " ," & MCCode & "," & PartyCode & "," & BinCode & "," & _
                ItemGridSrno & " , " & (i + 1) & ", " & _
                CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value) & ", " & _
                CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainPrice).Value) & ", " & _
                CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value) & " , " & _
                CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltPrice).Value) & " , " & _
                CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value) & ", " & _
                 CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubPrice).Value) & " , " & _
                 CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value) & ", " & _
                  CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value) & ", " & _
                  CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value) & ", " & _
                  CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value) & ", '" & _
                  Convert.ToString(KpGridW1.Grid.Rows(i).Cells(GrdTag_Narration).Value).Replace("'", "''") & "' , '" & _
                  rtmpSortPass(0) & "', '" & _
                  rtmpSortPass(1) & "', '" & _
                  rtmpSortPass(2) & "', '" & _
                rtmpSortPass(3) & "', '" & _
                rtmpSortPass(4) & "', " & _
                CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPrice).Value) & " , " & _
                 CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount).Value) & " , " & _
                  CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup).Value) & " , " & _
                  CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) & " , '" & _
                   Convert.ToString(KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value).Replace("'", "''") & "', 0, '" & _
                  Convert.ToString(KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNumber).Value).Replace("'", "''") & "', "


            ' Amount is written twice with a 0 between, and the expiry and manufacture dates use
            ' dd-MMM-yyyy. The statement is completed and run once per grid row.
            tmpStrBinItem = tmpStrBinItem & GlobalConstant.C_MS.MasterName2Code(Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SupplierName).Value, 2, 0) & " , " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) & ", 0, " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) & " , " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdPrice).Value) & " , " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdAmount).Value) & " , #" & Format(CDate(KpGridW1.Grid.Rows(i).Cells(GrdTag_ExpDate).Value), "dd-MMM-yyyy") & "# , #" & Format(CDate(KpGridW1.Grid.Rows(i).Cells(GrdTag_ManufDate).Value), "dd-MMM-yyyy") & "# , '" & _
                Convert.ToString(KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch).Value).Replace("'", "''") & "', " & ProcessCode & "," & WorkingArea & "," & ModeType & "," & TargetMCCode & "," & TargetBinCode & ",'" & Convert.ToString(KpGridW1.Grid.Rows(i).Cells(GrdTag_TrackingNo).Value).Replace("'", "''") & "','','','" & Convert.ToString(KpGridW1.Grid.Rows(i).Cells(GrdTag_HSNNo).Value).Replace("'", "''") & "') "

            ' Runs the completed insert for this grid row before moving to the next one.
            rstbl1ref = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpStrBinItem, 1)

        Next

        ' Looks up the bin summary row for this item line, matched by item, MCCode and BinCode, to
        ' choose between an update and an insert.
        tmpStrBinItem = "Select * from VchBinItem "

        tmpStrBinItem = tmpStrBinItem & " where FormID= '" & FormID & "' and GridSrNo = " & ItemGridSrno & " "

        tmpStrBinItem = tmpStrBinItem & " and ItemCode = " & ItemCode & " and MasterCode1 = " & MCCode & " and MasterCode2 = " & BinCode & " "

        rstbl1ref = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(tmpStrBinItem, 1)

        If rstbl1ref.RecordCount > 0 Then
            ' The totals come from the lblMainQty, lblAltQty and lblSubQty labels rather than from
            ' the grid. Label text that CDbl can't parse jumps to the error handler.
            tmpStrBinItem = "Update VchBinItem set v1=" & CDbl(Me.lblMainQty.Text) & " , v2=" & CDbl(Me.lblAltQty.Text) & " , v3=" & CDbl(Me.lblSubQty.Text) & ""
            tmpStrBinItem = tmpStrBinItem & " where FormID= '" & FormID & "' and GridSrNo = " & ItemGridSrno & " "

            tmpStrBinItem = tmpStrBinItem & " and ItemCode = " & ItemCode & " and MasterCode1 = " & MCCode & " and MasterCode2 = " & BinCode & " "

            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpStrBinItem, 1)
        Else
            ' A new summary row takes its bin from MasterMC2BinDefCode(MCCode) rather than from
            ' BinCode. It writes lblAmount twice, with zeros in the remaining numeric columns.
            tmpStrBinItem = "Insert into  VchBinItem VALUES ('" & _
                                          FormID & "' ," & ItemGridSrno & ",1," & _
                                          ItemCode & " ," & _
                                          MCCode & "," & _
                                          GlobalConstant.C_MS.MasterMC2BinDefCode(MCCode) & ",0," & _
                                          CDbl(Me.lblMainQty.Text) & "," & _
                                          CDbl(Me.lblAltQty.Text) & "," & _
                                          CDbl(Me.lblSubQty.Text) & "," & _
                                          CDbl(Me.lblAmount.Text) & ",0," & _
                                          CDbl(Me.lblAmount.Text) & ",0,0) "
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpStrBinItem, 1)
        End If

        ' Stays 0 when the sum is null or zero. Otherwise it holds the magnitude of the reference
        ' quantity.
        Dim rRefMainQty As Double

        ' Sums the main quantity of the Method 1 references for this item line. The sign is
        ' dropped below.
        tmpStrBinItem = "Select sum(MainQty) as tmpRefMain  from VchItemRef where  FormID = '" & FormID & "' and  Method = 1 and ItemCode = " & ItemCode & " and ItemSrNo = " & ItemGridSrno
        rstbl1ref = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(tmpStrBinItem, 1)
        If (IsDBNull(rstbl1ref.Fields("tmpRefMain").Value) = False) Then
            If (rstbl1ref.Fields("tmpRefMain").Value < 0) Then
                rRefMainQty = rstbl1ref.Fields("tmpRefMain").Value * (-1)
            End If
            If (rstbl1ref.Fields("tmpRefMain").Value > 0) Then
                rRefMainQty = rstbl1ref.Fields("tmpRefMain").Value
            End If
        End If


        Dim rRefMCMainQty As Double

        ' Sums the detail rows just inserted by the loop. As with the reference sum, only the
        ' magnitude is kept.
        tmpStrBinItem = "Select sum(MainQty) as tmpRefMain  from VchItemParameterDetails where  FormID = '" & FormID & "' and   ItemCode = " & ItemCode & " and ItemSrNo = " & ItemGridSrno
        rstbl1ref = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(tmpStrBinItem, 1)
        If (IsDBNull(rstbl1ref.Fields("tmpRefMain").Value) = False) Then
            If (rstbl1ref.Fields("tmpRefMain").Value > 0) Then
                rRefMCMainQty = rstbl1ref.Fields("tmpRefMain").Value
            End If
            If (rstbl1ref.Fields("tmpRefMain").Value < 0) Then
                rRefMCMainQty = rstbl1ref.Fields("tmpRefMain").Value * (-1)
            End If
        End If


        ' Method 1 references are dropped when their total quantity no longer matches the saved
        ' details. For example, references summing to -12 against details of 10 compare as 12 and
        ' 10, so they are deleted. References of -10 against details of 10 are kept.
        If rRefMCMainQty <> rRefMainQty Then
            tmpStrBinItem = "delete  from VchItemRef where  FormID = '" & FormID & "' and  Method = 1 and ItemCode = " & ItemCode & " and ItemSrNo = " & ItemGridSrno
            GlobalConstant.C_EQ.RunTmpSqlQueryReturn(tmpStrBinItem, 1)
        End If


        ' For voucher type 30, RecType 41 references of this item line are deleted whatever the
        ' quantity check found. This delete filters on neither ItemCode nor Method.
        If Vchtype = 30 Then
            tmpStrBinItem = "Delete from  VchItemRef where   FormID='" & FormID & "' and RecType=41 and ItemSrNo  In ( " & ItemGridSrno & ")  "
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpStrBinItem, 1)
        End If


        ' Keeps the normal path from falling into the error handler below.
        Exit Sub
UI:
        MsgBox(Err.Description)

    End Sub

End Class
