' Stores and reloads the per-row detail data of the consumed-items grid on an inventory voucher
' form, using temporary tables filtered by FormID. One routine rewrites a grid row's
' additional-field rows from udtAddFieldMultiple_Details. Two others read a row's MRP-wise and
' serial-number rows for one bin into the item structure passed ByRef. Every query is built by
' string concatenation and run through C_EQ.RunTmpSqlQueryExecute. Each table keys the row
' differently: AddFldInfo uses GridRowIndex + 1000, VchItemMRPWiseDetails uses GridRowIndex + 1,
' and vchItemSerialNumer uses 1000 + GridRowIndex + 1.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Math
Imports GALRAZO.InventryVoucherUDT
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Private Sub"
    ''' <summary>
    ''' Replaces the AddFldInfo rows of one consumed-grid row with the entries currently held in
    ''' udtAddFieldMultiple_Details for that row, deleting first and then inserting one row per
    ''' entry.
    ''' </summary>
    Private Sub InsertGridAddFeildChanges_Consumed(ByVal GridRowIndex As Integer)

        ' Errors are raised to the caller. A failed delete or insert stops the remaining
        ' statements.
        On Error GoTo 0

        Dim RsAddtionalFld As ADODB.Recordset
        Dim SqlStr As String

        Dim iCtr As Integer

        ' A row with no item name is left alone, so any AddFldInfo rows already stored under its
        ' key are not deleted.
        If Len(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value) = 0 Then Exit Sub

        RsAddtionalFld = New ADODB.Recordset

        ' Deleting before inserting makes the call repeatable without duplicating rows. Grid row 3
        ' is stored under key 1003.
        SqlStr = "delete from  AddFldInfo  where  FormID = '" & FormID & "' and GridRowIndex = " & GridRowIndex + 1000
        RsAddtionalFld = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)


        'Update Addtional Feild  Information From udtAddFieldMultiple_Details
        If IsArray(udtAddFieldMultiple_Details(GridRowIndex).Info) Then
            For iCtr = 0 To UBound(udtAddFieldMultiple_Details(GridRowIndex).Info)
                ' The INSERT has no column list, so the values must follow AddFldInfo's column
                ' order: FormID, 0, row key, serial iCtr + 1 (entry 0 becomes 1), the three number
                ' fields with single quotes doubled, then CopyToResult.
                SqlStr = "Insert into  AddFldInfo VALUES ('" & FormID & "',0," & GridRowIndex + 1000 & "," & iCtr + 1 & ",'" & Replace(udtAddFieldMultiple_Details(GridRowIndex).Info(iCtr).AddfldNumber1, "'", "''") _
                    & "','" & Replace(udtAddFieldMultiple_Details(GridRowIndex).Info(iCtr).AddfldNumber2, "'", "''") & "','" & Replace(udtAddFieldMultiple_Details(GridRowIndex).Info(iCtr).AddfldNumber3, "'", "''") & "','" _
                    & udtAddFieldMultiple_Details(GridRowIndex).Info(iCtr).CopyToResult & "') "
                RsAddtionalFld = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Loads the MRP-wise rows of one consumed-grid row and bin into OpnItmInfo.udtItmMRPWiseRef.
    ''' The caller must set OpnItmInfo.MasterCode, ModVchCode and the voucher number box beforehand,
    ''' because they are copied into every entry.
    ''' </summary>
    Private Sub GetMRPWiseDetails_Consumed(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As udtVchItemMCBin, ByRef BinCode As Long)

        Dim TmpCtr As Integer
        Dim rsTmp As ADODB.Recordset
        Dim SqlStr As String

        ' With MRP-wise details turned off, OpnItmInfo is returned unchanged.
        If Not ConfInventoryVij.MRPWiseDetails Then Exit Sub

        rsTmp = New ADODB.Recordset

        ' This table keys the row as GridRowIndex + 1, with no 1000 offset, so grid row 0 is
        ' ItemSrno 1.
        SqlStr = "SELECT *  FROM VchItemMRPWiseDetails  where  FormID = '" & FormID & "' and  ItemSrno = " & GridRowIndex + 1 & " and  vchtype = " _
                    & InventryVchtype & " and BinCode = " & BinCode & " order by Srno "
        TmpCtr = 0
        rsTmp = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)

        ' For voucher types 9, 40, 41, 5, 31, 11, 12, 26 and 10, the quantities and amounts are
        ' stored with the opposite sign and are negated here.
        If InventryVchtype = 9 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then

            Do While Not rsTmp.EOF
                ' The array is resized one slot past the entry being filled. After two records its
                ' upper bound is 2, with entries 0 and 1 filled and entry 2 left at defaults. If
                ' no records come back, the existing array is not touched.
                ReDim Preserve OpnItmInfo.udtItmMRPWiseRef(TmpCtr + 1)
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).Vchcode = ModVchCode
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).Vchtype = InventryVchtype
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).VchNo = txtVchNo.TextBox1.Text
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).ItemSrno = GridRowIndex + 1
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).Dated = rsTmp.Fields("Dated").Value
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).ItemCode = OpnItmInfo.MasterCode
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).BinCode = rsTmp.Fields("BINCode").Value
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).MasterCode1 = rsTmp.Fields("MasterCode1").Value
                ' Srno is renumbered from 1 in the order of the query, not copied from the stored
                ' value.
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).Srno = TmpCtr + 1
                ' A stored MainQty of 5 is loaded as -5.
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).MainQty = rsTmp.Fields("MainQty").Value * -1
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).AltQty = rsTmp.Fields("AltQty").Value * -1
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).SubQty = rsTmp.Fields("SubQty").Value * -1
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).MRP = rsTmp.Fields("MRP").Value
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).SalePrice1 = KPCurrencyFormat(rsTmp.Fields("SalePrice1").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).SalePrice2 = KPCurrencyFormat(rsTmp.Fields("SalePrice2").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).SalePrice3 = KPCurrencyFormat(rsTmp.Fields("SalePrice3").Value, 2)
                ' The formatted amount is converted back to Double with CDbl so it can be negated.
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).Amount = CDbl(KPCurrencyFormat(rsTmp.Fields("v1").Value, 2)) * -1
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).AmountDis = CDbl(KPCurrencyFormat(rsTmp.Fields("v2").Value, 2)) * -1
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).AmountFinal = CDbl(KPCurrencyFormat(rsTmp.Fields("v3").Value, 2)) * -1
                TmpCtr = TmpCtr + 1
                rsTmp.MoveNext()
            Loop

        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

            ' For voucher types 2, 32, 8, 6, 4, 39, 13, 27 and 3, the stored signs are kept as
            ' they are.
            Do While Not rsTmp.EOF
                ReDim Preserve OpnItmInfo.udtItmMRPWiseRef(TmpCtr + 1)
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).Vchcode = ModVchCode
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).Vchtype = InventryVchtype
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).VchNo = txtVchNo.TextBox1.Text
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).ItemSrno = GridRowIndex + 1
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).Dated = rsTmp.Fields("Dated").Value
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).ItemCode = OpnItmInfo.MasterCode
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).BinCode = rsTmp.Fields("BINCode").Value
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).MasterCode1 = rsTmp.Fields("MasterCode1").Value
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).Srno = TmpCtr + 1
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).MainQty = rsTmp.Fields("MainQty").Value
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).AltQty = rsTmp.Fields("AltQty").Value
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).SubQty = rsTmp.Fields("SubQty").Value
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).MRP = rsTmp.Fields("MRP").Value
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).SalePrice1 = KPCurrencyFormat(rsTmp.Fields("SalePrice1").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).SalePrice2 = KPCurrencyFormat(rsTmp.Fields("SalePrice2").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).SalePrice3 = KPCurrencyFormat(rsTmp.Fields("SalePrice3").Value, 2)
                ' Here the formatted amounts are assigned directly, without CDbl or negation.
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).Amount = KPCurrencyFormat(rsTmp.Fields("v1").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).AmountDis = KPCurrencyFormat(rsTmp.Fields("v2").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(TmpCtr).AmountFinal = KPCurrencyFormat(rsTmp.Fields("v3").Value, 2)
                TmpCtr = TmpCtr + 1
                rsTmp.MoveNext()
            Loop

        End If
        ' For any other voucher type, the query still runs but its records are ignored, and
        ' OpnItmInfo keeps its earlier MRP entries.
        rsTmp.Close()

    End Sub

    ''' <summary>
    ''' Loads the serial-number rows of one consumed-grid row and bin into
    ''' OpnItmInfo.udtItemSRNoRef, with no sign change for any voucher type. As with the MRP loader,
    ''' the caller must set MasterCode, ModVchCode and the voucher number first.
    ''' </summary>
    Private Sub GetSerialNumberDetails_Consumed(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As udtVchItemMCBin, ByRef BinCode As Long)

        Dim TmpCtr As Integer
        Dim rsTmp As ADODB.Recordset
        Dim SqlStr As String

        ' With serial-number details turned off, OpnItmInfo is returned unchanged.
        If Not ConfInventoryVij.SerialNoWiseDetails Then Exit Sub

        rsTmp = New ADODB.Recordset

        ' Grid row 0 is looked up as VchItemSN 1001. This differs by one from the AddFldInfo key
        ' of the same row, which is 1000.
        SqlStr = "SELECT *  FROM vchItemSerialNumer  where  FormID = '" & FormID & "' and  VchItemSN = " & 1000 + GridRowIndex + 1 & " and  vchtype = " _
                    & InventryVchtype & " and BinCode = " & BinCode & " order by GridSN "
        TmpCtr = 0
        rsTmp = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)

        Do While Not rsTmp.EOF
            ' Same sizing as the MRP loader: one trailing default slot after the last filled
            ' entry, and no change at all when no records match.
            ReDim Preserve OpnItmInfo.udtItemSRNoRef(TmpCtr + 1)
            OpnItmInfo.udtItemSRNoRef(TmpCtr).VchCode = ModVchCode
            OpnItmInfo.udtItemSRNoRef(TmpCtr).VchType = InventryVchtype
            OpnItmInfo.udtItemSRNoRef(TmpCtr).VchNo = txtVchNo.TextBox1.Text
            OpnItmInfo.udtItemSRNoRef(TmpCtr).VchItemSN = 1000 + GridRowIndex + 1
            OpnItmInfo.udtItemSRNoRef(TmpCtr).Dated = rsTmp.Fields("Dated").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).ItemCode = OpnItmInfo.MasterCode
            OpnItmInfo.udtItemSRNoRef(TmpCtr).MCCode = rsTmp.Fields("MCCode").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).BINCode = rsTmp.Fields("BINCode").Value
            ' GridSN is renumbered from 1 in query order rather than copied from the record.
            OpnItmInfo.udtItemSRNoRef(TmpCtr).GridSN = TmpCtr + 1
            OpnItmInfo.udtItemSRNoRef(TmpCtr).AutoSrNo = rsTmp.Fields("AutoSrNo").Value
            ' The month number is taken from the record's own date, not from the voucher date.
            OpnItmInfo.udtItemSRNoRef(TmpCtr).MonthVal = Month(rsTmp.Fields("Dated").Value)
            OpnItmInfo.udtItemSRNoRef(TmpCtr).WarrantyMonth = rsTmp.Fields("WarrantyMonth").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).SerialNum = rsTmp.Fields("SerialNo").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).AltUnit = rsTmp.Fields("AltQty").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).SubUnit = rsTmp.Fields("SubQty").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).MRP = rsTmp.Fields("MRP").Value

            OpnItmInfo.udtItemSRNoRef(TmpCtr).SalePrice1 = KPCurrencyFormat(rsTmp.Fields("SalePrice1").Value, 2)
            OpnItmInfo.udtItemSRNoRef(TmpCtr).SalePrice2 = KPCurrencyFormat(rsTmp.Fields("SalePrice2").Value, 2)
            OpnItmInfo.udtItemSRNoRef(TmpCtr).SalePrice3 = KPCurrencyFormat(rsTmp.Fields("SalePrice3").Value, 2)

            OpnItmInfo.udtItemSRNoRef(TmpCtr).Desc1 = rsTmp.Fields("Des1").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).Desc2 = rsTmp.Fields("Des2").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).Desc3 = rsTmp.Fields("Des3").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).Desc4 = rsTmp.Fields("Des4").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).Desc5 = rsTmp.Fields("Des5").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).Desc6 = rsTmp.Fields("Des6").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).Desc7 = rsTmp.Fields("Des7").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).Desc8 = rsTmp.Fields("Des8").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).Desc9 = rsTmp.Fields("Des9").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).Desc10 = rsTmp.Fields("Des10").Value


            OpnItmInfo.udtItemSRNoRef(TmpCtr).Desc11 = rsTmp.Fields("Des11").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).Desc12 = rsTmp.Fields("Des12").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).Desc13 = rsTmp.Fields("Des13").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).Desc14 = rsTmp.Fields("Des14").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).Desc15 = rsTmp.Fields("Des15").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).Desc16 = rsTmp.Fields("Des16").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).Desc17 = rsTmp.Fields("Des17").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).Desc18 = rsTmp.Fields("Des18").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).Desc19 = rsTmp.Fields("Des19").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).Desc20 = rsTmp.Fields("Des20").Value

            ' Columns v1 to v4 map in order to the main amount, the amount after discount, the
            ' costing amount and the supplier.
            OpnItmInfo.udtItemSRNoRef(TmpCtr).MainUnit = rsTmp.Fields("MainQty").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).MainAmount = rsTmp.Fields("v1").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).MainAfterDiscount = rsTmp.Fields("v2").Value
            OpnItmInfo.udtItemSRNoRef(TmpCtr).MainRsCosting = rsTmp.Fields("v3").Value

            OpnItmInfo.udtItemSRNoRef(TmpCtr).Supplier = rsTmp.Fields("v4").Value
            TmpCtr = TmpCtr + 1
            rsTmp.MoveNext()
        Loop
        ' Closing happens after the loop. An error raised inside the loop leaves the recordset
        ' open.
        rsTmp.Close()

    End Sub
#End Region


End Class
