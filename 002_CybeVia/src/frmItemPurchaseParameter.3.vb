' Saves one item line's parameter grid into the temporary voucher tables and then brings the bin
' totals and batch references into line with it. InsertGridChanges clears the line's
' VchItemParameterDetails rows and walks the grid top-down. For each row it fills in defaults,
' derives unit prices and resolves parameter values, then inserts one detail row. It then updates
' or creates the VchBinItem quantity row from the form's summary labels. Last, it compares the
' Method 1 references in VchItemRef with the new details and deletes them when they disagree.
' Every step is keyed by shared form state: FormID, ItemGridSrno, ItemCode, MCCode, BinCode,
' PartyCode and Vchtype.
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports ADODB
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic.Strings
Imports System.Drawing.Printing
Imports System.Math

Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the stored detail of the current item line from the grid, so the grid and the
    ''' labels lblMainQty, lblAltQty, lblSubQty and lblAmount must already hold their final values
    ''' when it is called, because both are read here.
    ''' </summary>
    Private Sub InsertGridChanges()
        Dim tmpBatchWiseQty As Double
        Dim tmpItemQty As Double
        Dim rstTmpData As ADODB.Recordset
        Dim rstTmpData1 As ADODB.Recordset
        Dim tmpStr As String
        Dim tmpRND As Integer
        Dim tmpBCNList As String
        Dim tmpBCNListType As Integer
        Dim tmpUpcNo As String
        Dim tmpKadNo As Long
        Dim tmpUpcNoList() As String
        Dim tmpUpcSrno As Integer
        Dim tmpGridRow As Integer

        Try
            rstTmpData = New ADODB.Recordset
            rstTmpData1 = New ADODB.Recordset
            ' The save fully replaces the line's rows. Srno is written as row index plus one, so
            ' keeping the old rows would leave two rows with the same Srno after a second save,
            ' and the reference check below could pick the wrong one.
            C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & FormID & "' and  ItemSrno = " & ItemGridSrno & "    ", 1)

            For tmpGridRow = 0 To KpGridW1.Grid.Rows.Count - 1

                ' Saving stops at the first row whose five parameter cells are all empty. Rows
                ' below such a blank row are never written, even if they hold data.
                If KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Param1).Value = Nothing And KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Param2).Value = Nothing And KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Param3).Value = Nothing And KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Param4).Value = Nothing And KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Param5).Value = Nothing Then
                    Exit For
                End If

                ' Zero and non-numeric price cells are set to "0.00" because Val returns 0 for
                ' both. The CDbl calls in the insert then read these cells as 0 instead of failing
                ' on empty text; for example, an empty MRP cell is stored as 0.
                If Val(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_MRP).Value) = 0 Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_MRP).Value = "0.00"
                If Val(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_SalePrice1).Value) = 0 Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_SalePrice1).Value = "0.00"
                If Val(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_SalePrice2).Value) = 0 Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_SalePrice2).Value = "0.00"
                If Val(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_SalePrice3).Value) = 0 Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_SalePrice3).Value = "0.00"
                If Val(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_MainPrice).Value) = 0 Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_MainPrice).Value = "0.00"
                If Val(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_AltPrice).Value) = 0 Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_AltPrice).Value = "0.00"
                If Val(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_SubPrice).Value) = 0 Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_SubPrice).Value = "0.00"
                If Val(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Discount).Value) = 0 Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Discount).Value = "0.00"
                If Val(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Markup).Value) = 0 Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Markup).Value = "0.00"
                If Val(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_ListPrice).Value) = 0 Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_ListPrice).Value = "0.00"
                If Val(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Amount).Value) = 0 Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Amount).Value = "0.00"
                If Val(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_GrdPrice).Value) = 0 Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_GrdPrice).Value = "0.00"
                If Val(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_GrdAmount).Value) = 0 Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_GrdAmount).Value = "0.00"

                ' A fresh array is made for each row, so parameter values from the previous row
                ' cannot carry over. Slots 0 to 4 hold parameters 1 to 5.
                ReDim tmpUpcNoList(5)
                ' For voucher type 30 the Markup cell is overwritten with the form's Wastage
                ' value, so that value is what goes into the Markup position of the insert.
                If Vchtype = 30 Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Markup).Value = Wastage
                ' Each unit price is the row's GrdAmount divided by that unit's quantity; for
                ' example, GrdAmount 500 with MainQty 4 gives MainPrice 125. A zero quantity skips
                ' the division and keeps the price already in the cell.
                If CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_MainQty).Value) <> 0 Then
                    KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_MainPrice).Value = CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_GrdAmount).Value) / CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_MainQty).Value)
                End If
                If CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_AltQty).Value) <> 0 Then
                    KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_AltPrice).Value = CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_GrdAmount).Value) / CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_AltQty).Value)
                End If
                If CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_SubQty).Value) <> 0 Then
                    KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_SubPrice).Value = CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_GrdAmount).Value) / CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_SubQty).Value)
                End If

                ' The item group's configuration decides how many parameter slots are filled
                ' (SrNo) and which slots are predefined. It is loaded again for every row, with
                ' the same ItemGrpCode each time.
                ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
                For tmpUpcSrno = 0 To ConfigParam.SrNo - 1

                    ' A predefined slot stores the master code that MasterParaName2Code finds for
                    ' the cell text, using the slot number 1 to 5, behind the fixed "@#@#@#"
                    ' prefix. A slot that is not predefined stores the raw cell text. Slots at or
                    ' beyond SrNo stay Nothing.
                    If tmpUpcSrno = 0 And ConfigParam.Predefine1 = 1 Then
                        tmpUpcNoList(tmpUpcSrno) = "@#@#@#" & C_MS.MasterParaName2Code((KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Param1).Value), 1, 0, ItemGrpCode)
                    ElseIf tmpUpcSrno = 1 And ConfigParam.Predefine2 = 1 Then
                        tmpUpcNoList(tmpUpcSrno) = "@#@#@#" & C_MS.MasterParaName2Code((KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Param2).Value), 2, 0, ItemGrpCode)
                    ElseIf tmpUpcSrno = 2 And ConfigParam.Predefine3 = 1 Then
                        tmpUpcNoList(tmpUpcSrno) = "@#@#@#" & C_MS.MasterParaName2Code((KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Param3).Value), 3, 0, ItemGrpCode)
                    ElseIf tmpUpcSrno = 3 And ConfigParam.Predefine4 = 1 Then
                        tmpUpcNoList(tmpUpcSrno) = "@#@#@#" & C_MS.MasterParaName2Code((KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Param4).Value), 4, 0, ItemGrpCode)
                    ElseIf tmpUpcSrno = 4 And ConfigParam.Predefine5 = 1 Then
                        tmpUpcNoList(tmpUpcSrno) = "@#@#@#" & C_MS.MasterParaName2Code((KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Param5).Value), 5, 0, ItemGrpCode)
                    ElseIf tmpUpcSrno = 0 Then
                        tmpUpcNoList(tmpUpcSrno) = KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Param1).Value
                    ElseIf tmpUpcSrno = 1 Then
                        tmpUpcNoList(tmpUpcSrno) = KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Param2).Value
                    ElseIf tmpUpcSrno = 2 Then
                        tmpUpcNoList(tmpUpcSrno) = KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Param3).Value
                    ElseIf tmpUpcSrno = 3 Then
                        tmpUpcNoList(tmpUpcSrno) = KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Param4).Value
                    ElseIf tmpUpcSrno = 4 Then
                        tmpUpcNoList(tmpUpcSrno) = KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Param5).Value
                    End If
                Next
                ' Empty manufacture, expiry and row dates default to the form's Dated value. The
                ' insert reads them back through CDate, so any date placed in these cells must be
                ' text that CDate can parse.
                If KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_ManufDate).Value = Nothing Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_ManufDate).Value = Format(Dated, "dd-MM-yyyy")
                If KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_ExpDate).Value = Nothing Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_ExpDate).Value = Format(Dated, "dd-MM-yyyy")
                If KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Date).Value = Nothing Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")

                ' The first visible column wins: manual BCN, then manual batch, then BCN, then
                ' Batch. Its value is copied into both BCN and Batch, so the two stored fields
                ' always carry the same code.
                If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                    KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_BCN).Value = KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_BCN_Manual).Value
                    KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Batch).Value = KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_BCN_Manual).Value
                ElseIf KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = True Then
                    KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_BCN).Value = KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Batch_Manual).Value
                    KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Batch).Value = KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Batch_Manual).Value
                ElseIf KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then
                    KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_BCN).Value = KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_BCN).Value
                    KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Batch).Value = KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_BCN).Value
                ElseIf KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                    KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_BCN).Value = KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Batch).Value
                    KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Batch).Value = KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Batch).Value
                End If

                ' The lot number is only filled in when its column is hidden. It comes from the
                ' manual batch column, else from Batch when that column is visible, else from the
                ' voucher number VchNo.
                If KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = True Then
                    If KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = False Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_LotNumber).Value = KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Batch_Manual).Value
                ElseIf KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                    If KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = False Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_LotNumber).Value = KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Batch).Value
                Else
                    If KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = False Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_LotNumber).Value = VchNo
                End If
                ' The tracking number falls back to the lot number. Together with the fallback
                ' below, a value entered in either cell fills the other one when it is empty.
                If KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_TrackingNo).Value = Nothing Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_TrackingNo).Value = KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_LotNumber).Value

                ' The auto number cell may hold decimal text, so it goes through CDbl before CLng.
                ' CLng rounds half to even, so "12.0" gives 12 and "2.5" gives 2. An empty cell
                ' gives 0.
                tmpKadNo = 0
                If KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_BCNBatch_AutoNo).Value = Nothing Then
                    tmpKadNo = 0
                Else
                    tmpKadNo = CLng(CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_BCNBatch_AutoNo).Value))
                End If
                If KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_LotNumber).Value = Nothing Then KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_LotNumber).Value = KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_TrackingNo).Value
                ' Unfilled slots become empty strings so that the Replace calls below have a
                ' string to work on and the insert writes '' for unused parameters.
                If tmpUpcNoList(0) = Nothing Or IsDBNull(tmpUpcNoList(0)) = True Then tmpUpcNoList(0) = ""
                If tmpUpcNoList(1) = Nothing Or IsDBNull(tmpUpcNoList(1)) = True Then tmpUpcNoList(1) = ""
                If tmpUpcNoList(2) = Nothing Or IsDBNull(tmpUpcNoList(2)) = True Then tmpUpcNoList(2) = ""
                If tmpUpcNoList(3) = Nothing Or IsDBNull(tmpUpcNoList(3)) = True Then tmpUpcNoList(3) = ""
                If tmpUpcNoList(4) = Nothing Or IsDBNull(tmpUpcNoList(4)) = True Then tmpUpcNoList(4) = ""
                ' Single quotes are doubled so that the values fit inside the quoted SQL literals;
                ' for example, Men's is written as Men''s.
                tmpUpcNoList(0) = tmpUpcNoList(0).Replace("'", "''")
                tmpUpcNoList(1) = tmpUpcNoList(1).Replace("'", "''")
                tmpUpcNoList(2) = tmpUpcNoList(2).Replace("'", "''")
                tmpUpcNoList(3) = tmpUpcNoList(3).Replace("'", "''")
                tmpUpcNoList(4) = tmpUpcNoList(4).Replace("'", "''")

                ' The values are inserted by position with no column list, so their order must
                ' match the column order of VchItemParameterDetails. Dates are written as
                ' #dd-MMM-yyyy# literals, and the row date fills both of the first two date
                ' positions. Srno is tmpGridRow + 1, which is the number the reference check
                ' matches against ParaItemSrno. The supplier name is turned into a code by
                ' MasterName2Code, and PartyCode and BinCode are written in two positions each.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "' ," & tmpVchCode & "," & Vchtype & ",0,0,''," & "#" & Format(CDate(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#," & "#" & Format(CDate(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "# ,  " & ItemCode & " ," & MCCode & "," & PartyCode & "," & BinCode & "," & ItemGridSrno & " , " & tmpGridRow + 1 & ", " & CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_MainQty).Value) & ", " & CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_MainPrice).Value) & ", " & CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_AltQty).Value) & " , " & CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_AltPrice).Value) & " , " & CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_SubQty).Value) & ", " & CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_SubPrice).Value) & " , " & CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_MRP).Value) & ", " & CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_SalePrice1).Value) & ", " & CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_SalePrice2).Value) & ", " & CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_SalePrice3).Value) & ", '" & CStr(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Narration).Value & "").Replace("'", "''") & "' , '" & tmpUpcNoList(0) & "', '" & tmpUpcNoList(1) & "', '" & tmpUpcNoList(2) & "', '" & tmpUpcNoList(3) & "', '" & tmpUpcNoList(4) & "', " & CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_ListPrice).Value) & " , " & CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Discount).Value) & " , " & CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Markup).Value) & " , " & CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Amount).Value) & " , '" & CStr(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_BCN).Value & "").Replace("'", "''") & "', " & tmpKadNo & ", '" & CStr(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_LotNumber).Value & "").Replace("'", "''") & "', " & _
                                C_MS.MasterName2Code(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_SupplierName).Value, 2, 0) & " , " & CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_GrdAmount).Value) & ", 0, " & CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_GrdAmount).Value) & " , " & CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_GrdPrice).Value) & " , " & CDbl(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_GrdAmount).Value) & " , #" & Format(CDate(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_ExpDate).Value), "dd-MMM-yyyy") & "# , #" & Format(CDate(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_ManufDate).Value), "dd-MMM-yyyy") & "# , '" & CStr(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_Batch).Value & "").Replace("'", "''") & "', " & ProcessCode & "," & WorkingArea & "," & ModeType & "," & PartyCode & "," & BinCode & ",'" & CStr(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_TrackingNo).Value & "").Replace("'", "''") & "','','','" & CStr(KpGridW1.Grid.Rows(tmpGridRow).Cells(GrdTag_HSNNo).Value & "").Replace("'", "''") & "') ", 1)

            Next

            ' The bin row for this item line is found by FormID, GridSrNo, ItemCode, MCCode as
            ' MasterCode1 and BinCode as MasterCode2.
            tmpStr = "Select * from VchBinItem "
            tmpStr = tmpStr & " where FormID= '" & FormID & "' and GridSrNo = " & ItemGridSrno & " "
            tmpStr = tmpStr & " and ItemCode = " & ItemCode & " and MasterCode1 = " & MCCode & " and MasterCode2 = " & BinCode & " "
            rstTmpData = C_EQ.RunTmpSqlQueryReturn(tmpStr, 1)
            ' If the row exists, only its three quantities v1 to v3 are refreshed from the labels
            ' and its amounts are left as they are. Otherwise a new row is inserted for the
            ' default bin of MCCode, with lblAmount written into two amount positions. The labels
            ' must hold numeric text for CDbl.
            If rstTmpData.RecordCount > 0 Then
                tmpStr = "Update VchBinItem set v1=" & CDbl(lblMainQty.Text) & " , v2=" & CDbl(lblAltQty.Text) & " , v3=" & CDbl(lblSubQty.Text) & ""
                tmpStr = tmpStr & " where FormID= '" & FormID & "' and GridSrNo = " & ItemGridSrno & " "
                tmpStr = tmpStr & " and ItemCode = " & ItemCode & " and MasterCode1 = " & MCCode & " and MasterCode2 = " & BinCode & " "
                C_EQ.RunTmpSqlQueryExecute(tmpStr, 1)
            Else
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "' ," & ItemGridSrno & ",1," & ItemCode & " ," & MCCode & "," & C_MS.MasterMC2BinDefCode(MCCode) & ",0," & CDbl(lblMainQty.Text) & "," & CDbl(lblAltQty.Text) & "," & CDbl(lblSubQty.Text) & "," & CDbl(lblAmount.Text) & ",0," & CDbl(lblAmount.Text) & ",0,0) ", 1)
            End If

            ' The total of the Method 1 references is taken as an absolute value, so a stored
            ' total of -10 and a detail total of 10 count as equal. A NULL sum, which means there
            ' are no rows, or a zero sum leaves the total at 0.
            rstTmpData = C_EQ.RunTmpSqlQueryReturn("Select sum(MainQty) as tmpRefMain  from VchItemRef where  FormID = '" & FormID & "' and  Method = 1 and ItemCode = " & ItemCode & " and ItemSrNo = " & ItemGridSrno & "", 1)
            If Not IsDBNull(rstTmpData.Fields("tmpRefMain").Value) Then
                If rstTmpData.Fields("tmpRefMain").Value < 0 Then tmpBatchWiseQty = rstTmpData.Fields("tmpRefMain").Value * -1
                If rstTmpData.Fields("tmpRefMain").Value > 0 Then tmpBatchWiseQty = rstTmpData.Fields("tmpRefMain").Value
            End If

            ' The new detail quantity total is made absolute in the same way, so the two totals
            ' can be compared directly.
            rstTmpData = C_EQ.RunTmpSqlQueryReturn("Select sum(MainQty) as tmpRefMain  from VchItemParameterDetails where  FormID = '" & FormID & "' and   ItemCode = " & ItemCode & " and ItemSrNo = " & ItemGridSrno & "", 1)
            If Not IsDBNull(rstTmpData.Fields("tmpRefMain").Value) Then
                If rstTmpData.Fields("tmpRefMain").Value < 0 Then tmpItemQty = rstTmpData.Fields("tmpRefMain").Value * -1
                If rstTmpData.Fields("tmpRefMain").Value > 0 Then tmpItemQty = rstTmpData.Fields("tmpRefMain").Value
            End If

            ' When the totals differ, all Method 1 references for this item line are dropped. The
            ' query below then finds no rows, the row-by-row check is skipped, and control goes
            ' straight to the type 30 step.
            If tmpItemQty <> tmpBatchWiseQty Then

                C_EQ.RunTmpSqlQueryReturn("delete  from VchItemRef where  FormID = '" & FormID & "' and  Method = 1 and ItemCode = " & ItemCode & " and ItemSrNo = " & ItemGridSrno & "", 1)
            End If

            ' References are read in ParaItemSrno order so that each one is checked against the
            ' grid row it points to, in grid order.
            rstTmpData = C_EQ.RunTmpSqlQueryReturn("Select * from VchItemRef where  FormID = '" & FormID & "' and  Method = 1 and ItemCode = " & ItemCode & " and ItemSrNo = " & ItemGridSrno & " order by ParaItemSrno", 1)


            Do While rstTmpData.EOF = False

                ' The detail row is looked up by Srno equal to the reference's ParaItemSrno, which
                ' is the row index plus one assigned during the insert above.
                rstTmpData1 = C_EQ.RunTmpSqlQueryReturn("Select * from VchItemParameterDetails where  FormID = '" & FormID & "' and  ItemCode = " & ItemCode & " and ItemSrNo = " & ItemGridSrno & " and Srno = " & rstTmpData.Fields("ParaItemSrno").Value & " ", 1)

                ' Each reference is checked against the detail row with Srno = ParaItemSrno.
                ' Quantity, the five parameters, and v4/v5/v6 against ProcessCode, WorkingArea and
                ' ModeType must all match. The first mismatch deletes this item's Method 1
                ' references for this item serial and leaves the method, so the type 30 cleanup
                ' below is skipped.
                If rstTmpData.Fields("MainQty").Value <> rstTmpData1.Fields("MainQty").Value Or _
                    rstTmpData.Fields("Para1").Value <> rstTmpData1.Fields("Para1").Value Or _
                    rstTmpData.Fields("Para2").Value <> rstTmpData1.Fields("Para2").Value Or _
                    rstTmpData.Fields("Para3").Value <> rstTmpData1.Fields("Para3").Value Or _
                    rstTmpData.Fields("Para4").Value <> rstTmpData1.Fields("Para4").Value Or _
                    rstTmpData.Fields("Para5").Value <> rstTmpData1.Fields("Para5").Value Or _
                    rstTmpData.Fields("v4").Value <> rstTmpData1.Fields("ProcessCode").Value Or _
                    rstTmpData.Fields("v4").Value <> rstTmpData1.Fields("ProcessCode").Value Or _
                    rstTmpData.Fields("v5").Value <> rstTmpData1.Fields("WorkingArea").Value Or _
                    rstTmpData.Fields("v6").Value <> rstTmpData1.Fields("ModeType").Value Then

                    C_EQ.RunTmpSqlQueryReturn("delete  from VchItemRef where  FormID = '" & FormID & "' and  Method = 1 and ItemCode = " & ItemCode & " and ItemSrNo = " & ItemGridSrno & " ", 1)
                    Exit Sub
                End If

                rstTmpData.MoveNext()
            Loop
            ' Only after every reference has matched does voucher type 30 remove this line's
            ' VchItemRef rows with RecType 41. These rows are matched by FormID and item serial
            ' alone, whatever their method or item code.
            If Vchtype = 30 Then
                C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where   FormID='" & FormID & "' and RecType=41 and ItemSrNo  In ( " & ItemGridSrno & ")  ", 1)
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
