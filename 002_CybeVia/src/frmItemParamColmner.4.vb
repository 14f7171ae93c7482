' Fills a bin's parameter-detail grid in a crosstab layout. The parameter picked by
' GrdColumnerParam is spread across the 15 grid columns that follow it. Each row is one distinct
' combination of the remaining attributes. On load the form adjusts ItemGrpCode, builds the grid
' layout and then runs LoadGridModify, which queries ItemParameterDetails once for the rows and
' once more per row for the per-value quantities before calling RecalculateGrid. Escape or Quit
' closes the form with YesNoClick set to 0, and save shortcuts reach cmdSave_Click only while the
' save button is enabled.
Imports System.Drawing.Printing
Imports System.Windows

Partial Public Class frmItemParamColmner
    Inherits System.Windows.Forms.Form

    Private Sub frmItemParamColmner_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape leaves YesNoClick at 0 before closing, the same value the Quit button leaves.
        If e.KeyCode = Keys.Escape Then YesNoClick = 0 : Me.Close()
        ' Every save shortcut below is ignored while the Save button is disabled.
        If cmdSave.Enabled = False Then Exit Sub
        ' And binds tighter than Or, so this reads as (S with Ctrl) or (S with Alt) or (F2 with
        ' Save enabled). Any one of them calls the save handler with this key event's sender and
        ' arguments.
        If e.KeyCode = Keys.S And e.Control = True Or e.KeyCode = Keys.S And e.Alt = True Or e.KeyCode = Keys.F2 And cmdSave.Enabled = True Then cmdSave_Click(sender, e)
    End Sub

    Private Sub frmItemParamColmner_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' When the item group master has ParameterConfigType 0, ItemGrpCode is replaced by -1
        ' before the layout is built, so LoadGridSetting sees -1 rather than the real group code.
        If MasterStuctures.LoadItemGrpMaster(Me.ItemGrpCode).ParameterConfigType = 0 Then ItemGrpCode = -1
        ' The layout must exist first, because LoadGridModify reads column visibility and column
        ' names and writes into existing rows.
        LoadGridSetting()
        LoadGridModify(MCSrno)
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        YesNoClick = 0 : Me.Close()
    End Sub


    Private Sub LoadGridModify(ByVal GridRowIndex As Int32)
        Dim I As Int32

        Dim Rs1 As New ADODB.Recordset
        Dim Rs2 As New ADODB.Recordset
        Dim TmpstrSQL As String
        Dim LineBinManf As Double
        Dim LineBinExp As Double
        Dim LineBinMrp As Double

        Dim LinePara As String


        TmpstrSQL = ""

        ' Each case selects every attribute except the columned parameter and groups by that same
        ' list. Each Rs1 record is therefore one distinct combination in this bin, with Amount
        ' summed across its details. For example, with Param1 columned, two details that differ
        ' only in Para1 collapse into one row.
        Select Case GrdColumnerParam
            Case GrdTag_Param1
                TmpstrSQL = "   select HSNNo,TrackingID," & _
            "Para2,Para3,Para4,Para5,MfgDated,ExpDated,BatchNo,MRP,SalePrice1,SalePrice2,SalePrice3,Supplier,Narration,BCN,LotNo,Sum(Amount) as Amt " & _
                            " from ItemParameterDetails where  BINCode  =  " & Me.BinCode & " "

                TmpstrSQL = TmpstrSQL & " group by " & _
                                       "HSNNo,TrackingID,Para2,Para3,Para4,Para5,MfgDated,ExpDated,BatchNo,MRP,SalePrice1,SalePrice2,SalePrice3,Supplier,Narration,BCN,LotNo"
            Case GrdTag_Param2
                TmpstrSQL = "   select HSNNo,TrackingID," & _
        "Para1,Para3,Para4,Para5,MfgDated,ExpDated,BatchNo,MRP,SalePrice1,SalePrice2,SalePrice3,Supplier,Narration,BCN,LotNo,Sum(Amount) as Amt " & _
                     " from ItemParameterDetails where  BINCode  =  " & Me.BinCode & " "

                TmpstrSQL = TmpstrSQL & " group by " & _
                                       "HSNNo,TrackingID,Para1,Para3,Para4,Para5,MfgDated,ExpDated,BatchNo,MRP,SalePrice1,SalePrice2,SalePrice3,Supplier,Narration,BCN,LotNo"

            Case GrdTag_Param3
                TmpstrSQL = "   select HSNNo,TrackingID," & _
       "Para2,Para1,Para4,Para5,MfgDated,ExpDated,BatchNo,MRP,SalePrice1,SalePrice2,SalePrice3,Supplier,Narration,BCN,LotNo,Sum(Amount) as Amt " & _
                    " from ItemParameterDetails where  BINCode  =  " & Me.BinCode & " "

                TmpstrSQL = TmpstrSQL & " group by " & _
                                       "HSNNo,TrackingID,Para2,Para1,Para4,Para5,MfgDated,ExpDated,BatchNo,MRP,SalePrice1,SalePrice2,SalePrice3,Supplier,Narration,BCN,LotNo"
            Case GrdTag_Param4

                TmpstrSQL = "   select HSNNo,TrackingID," & _
      "Para2,Para3,Para1,Para5,MfgDated,ExpDated,BatchNo,MRP,SalePrice1,SalePrice2,SalePrice3,Supplier,Narration,BCN,LotNo,Sum(Amount) as Amt " & _
                   " from ItemParameterDetails where  BINCode  =  " & Me.BinCode & " "

                TmpstrSQL = TmpstrSQL & " group by " & _
                                       "HSNNo,TrackingID,Para2,Para3,Para1,Para5,MfgDated,ExpDated,BatchNo,MRP,SalePrice1,SalePrice2,SalePrice3,Supplier,Narration,BCN,LotNo"
            Case GrdTag_Param5

                TmpstrSQL = "   select HSNNo,TrackingID," & _
      "Para2,Para3,Para4,Para1,MfgDated,ExpDated,BatchNo,MRP,SalePrice1,SalePrice2,SalePrice3,Supplier,Narration,BCN,LotNo,Sum(Amount) as Amt " & _
                   " from ItemParameterDetails where  BINCode  =  " & Me.BinCode & " "

                TmpstrSQL = TmpstrSQL & " group by " & _
                                       "HSNNo,TrackingID,Para2,Para3,Para4,Para1,MfgDated,ExpDated,BatchNo,MRP,SalePrice1,SalePrice2,SalePrice3,Supplier,Narration,BCN,LotNo"

        End Select
        I = 0

        Rs1 = C_EQ.RunTmpSqlQueryReturn(TmpstrSQL, 1)
        ' With no matching details, no rows are written, but the grid is still recalculated below.
        If Rs1.RecordCount > 0 Then

            Do While Not Rs1.EOF
                ' BCN goes into both the manual BCN column and the GrdTag_BCN column further down.
                KpGridW1.Grid.Rows(I).Cells(GrdTag_BCN_Manual).Value = Rs1.Fields("BCN").Value
                ' Parameter codes are turned into names through MasterParameterCode2Name, and only
                ' for columns that are currently visible.
                If KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(Rs1.Fields("Para1").Value)
                End If
                If KpGridW1.Grid.Columns(GrdTag_Param2).Visible = True Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(Rs1.Fields("Para2").Value)
                End If
                If KpGridW1.Grid.Columns(GrdTag_Param3).Visible = True Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(Rs1.Fields("Para3").Value)
                End If
                If KpGridW1.Grid.Columns(GrdTag_Param4).Visible = True Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(Rs1.Fields("Para4").Value)
                End If
                If KpGridW1.Grid.Columns(GrdTag_Param5).Visible = True Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(Rs1.Fields("Para5").Value)
                End If

                ' Manufacture and expiry dates are shown as day-month-year.
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ManufDate).Value = Format(Rs1.Fields("MfgDated").Value, "dd-MM-yyyy")
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ExpDate).Value = Format(Rs1.Fields("ExpDated").Value, "dd-MM-yyyy")

                KpGridW1.Grid.Rows(I).Cells(GrdTag_Batch).Value = Rs1.Fields("BatchNo").Value
                ' Prices and the summed amount are shown through KPCurrencyFormat with 2 decimals.
                KpGridW1.Grid.Rows(I).Cells(GrdTag_MRP).Value = KPCurrencyFormat(Rs1.Fields("MRP").Value, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(Rs1.Fields("SalePrice1").Value, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(Rs1.Fields("SalePrice2").Value, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(Rs1.Fields("SalePrice3").Value, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value = KPCurrencyFormat(Rs1.Fields("Amt").Value, 2)

                ' Supplier is held as a code and shown as its master name.
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(Rs1.Fields("Supplier").Value)


                KpGridW1.Grid.Rows(I).Cells(GrdTag_Narration).Value = Rs1.Fields("Narration").Value
                KpGridW1.Grid.Rows(I).Cells(GrdTag_BCN).Value = Rs1.Fields("BCN").Value
                KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNumber).Value = Rs1.Fields("LotNo").Value
                KpGridW1.Grid.Rows(I).Cells(GrdTag_TrackingNo).Value = Rs1.Fields("TrackingID").Value
                KpGridW1.Grid.Rows(I).Cells(GrdTag_HSNNO).Value = Rs1.Fields("HSNNo").Value

                ' For the current row's combination, this query totals MainQty, AltQty and SubQty
                ' for each value of the columned parameter. The other four parameters are matched
                ' as quoted text through SqlText, and BINCode is matched as a bare number.
                Select Case GrdColumnerParam
                    Case GrdTag_Param1
                        TmpstrSQL = "Select Para1 as Prm ,Sum(MainQty) as MQ,Sum(AltQty) as AQ ,Sum(SubQty) as SQ " & _
                         " FROM ItemParameterDetails   " & _
                         " where   Para2='" & SqlText(Rs1.Fields("Para2").Value) & "' " & _
                         " and Para3='" & SqlText(Rs1.Fields("Para3").Value) & "'" & _
                         " and Para4='" & SqlText(Rs1.Fields("Para4").Value) & "'" & _
                         " and Para5='" & SqlText(Rs1.Fields("Para5").Value) & "'  " & _
                         " and BINCode = " & Me.BinCode & " Group BY   Para1"
                    Case GrdTag_Param2
                        TmpstrSQL = "Select Para2 as Prm ,Sum(MainQty) as MQ,Sum(AltQty) as AQ ,Sum(SubQty) as SQ " & _
                           " FROM ItemParameterDetails   " & _
                           " where   Para1='" & SqlText(Rs1.Fields("Para1").Value) & "' " & _
                           " and Para3='" & SqlText(Rs1.Fields("Para3").Value) & "'" & _
                           " and Para4='" & SqlText(Rs1.Fields("Para4").Value) & "'" & _
                           " and Para5='" & SqlText(Rs1.Fields("Para5").Value) & "'  " & _
                           " and BINCode = " & Me.BinCode & " Group BY   Para2"
                    Case GrdTag_Param3
                        TmpstrSQL = "Select Para3 as Prm ,Sum(MainQty) as MQ,Sum(AltQty) as AQ ,Sum(SubQty) as SQ " & _
                           " FROM ItemParameterDetails   " & _
                           " where   Para2='" & SqlText(Rs1.Fields("Para2").Value) & "' " & _
                           " and Para1='" & SqlText(Rs1.Fields("Para1").Value) & "'" & _
                           " and Para4='" & SqlText(Rs1.Fields("Para4").Value) & "'" & _
                           " and Para5='" & SqlText(Rs1.Fields("Para5").Value) & "'  " & _
                           " and BINCode = " & Me.BinCode & " Group BY   Para3"
                    Case GrdTag_Param4
                        TmpstrSQL = "Select Para4 as Prm ,Sum(MainQty) as MQ,Sum(AltQty) as AQ ,Sum(SubQty) as SQ " & _
                           " FROM ItemParameterDetails   " & _
                           " where   Para2='" & SqlText(Rs1.Fields("Para2").Value) & "' " & _
                           " and Para3='" & SqlText(Rs1.Fields("Para3").Value) & "'" & _
                           " and Para1='" & SqlText(Rs1.Fields("Para1").Value) & "'" & _
                           " and Para5='" & SqlText(Rs1.Fields("Para5").Value) & "'  " & _
                           " and BINCode = " & Me.BinCode & " Group BY   Para4"

                    Case GrdTag_Param5
                        TmpstrSQL = "Select Para5 as Prm ,Sum(MainQty) as MQ,Sum(AltQty) as AQ ,Sum(SubQty) as SQ " & _
                           " FROM ItemParameterDetails   " & _
                           " where   Para2='" & SqlText(Rs1.Fields("Para2").Value) & "' " & _
                           " and Para3='" & SqlText(Rs1.Fields("Para3").Value) & "'" & _
                           " and Para4='" & SqlText(Rs1.Fields("Para4").Value) & "'" & _
                           " and Para1='" & SqlText(Rs1.Fields("Para1").Value) & "'  " & _
                           " and BINCode = " & Me.BinCode & " Group BY   Para5"
                End Select


                ' The three per-row totals are reset here, so each row sums only its own Rs2
                ' records.
                LineBinManf = 0
                LineBinExp = 0
                LineBinMrp = 0


                Rs2 = C_EQ.RunTmpSqlQueryReturn(TmpstrSQL, 1)
                If Rs2.RecordCount > 0 Then
                    Do While Not Rs2.EOF

                        ' The value code is turned into a name, because the quantity columns are
                        ' matched by name, not by code.
                        LinePara = C_MS.MasterParameterCode2Name(Rs2.Fields("Prm").Value.ToString)
                        ' Only the 15 columns right after the columned parameter's index are
                        ' searched. A value whose name matches none of them adds nothing to the
                        ' totals. Example: S with MQ 3 and M with MQ 5, both having columns, fill
                        ' those cells with 3 and 5 and give a main total of 8. If M had no column,
                        ' the total would be 3.
                        For k = GrdColumnerParam + 1 To GrdColumnerParam + 15
                            If Trim(KpGridW1.Grid.Columns(k).Name) = Trim(LinePara) Then
                                LineBinManf = LineBinManf + Rs2.Fields("MQ").Value
                                LineBinExp = LineBinExp + Rs2.Fields("AQ").Value
                                LineBinMrp = LineBinMrp + Rs2.Fields("SQ").Value
                                ' Only MainQty is shown in the value column. AltQty and SubQty
                                ' reach only the row totals.
                                KpGridW1.Grid.Rows(I).Cells(k).Value = KPQuantityFormat(Rs2.Fields("MQ").Value, ConfInventoryVij.QtyDecimal)
                            End If
                        Next

                        Rs2.MoveNext()
                    Loop
                End If
                ' Rs2 is closed after every row because the same variable is reused for the next
                ' row's query.
                Rs2.Close()

                ' Each total is formatted with the decimal setting for its own unit: main,
                ' alternate or sub.
                KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value = KPQuantityFormat(LineBinManf, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value = KPQuantityFormat(LineBinExp, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value = KPQuantityFormat(LineBinMrp, ConfInventoryVij.SubUnitDecimal)

                I = I + 1

                ' Rows 0 to 99 are written without growing the grid, so those rows must already
                ' exist. From the 100th record on, one row is added per record so that the next
                ' index is available.
                If I >= 100 Then
                    KpGridW1.Grid.RowCount = KpGridW1.Grid.RowCount + 1
                End If
                Rs1.MoveNext()
            Loop
        End If
        ' Row-level recalculation runs only after every row is filled, and it also runs when the
        ' bin has no details.
        Call RecalculateGrid()
        Rs1.Close()

    End Sub
End Class
