' Saves and reloads the finished-goods tracking lines of one voucher in the TrackFinishGoods
' table, and manages the ListMasters pop-up list. InsertGridChanges deletes the voucher's method-1
' rows, identified by FormID and vchcode, and then inserts one row for each filled grid line,
' mapping cells onto Srno, v1–v12, Par1–Par5 and the header columns. LoadGridModify runs the
' matching SELECT and writes the stored rows back into the grid through much the same column
' mapping, then calls RecalculateGrid. Both depend on the form-level FormID, vchcode and Dated.
' The save also overwrites the shared Me.ItemGrpCode and Me.ConfigParam for each row it processes.
Imports ADODB
Imports GALRAZO

Partial Public Class frmTrackFinishGoods
    Inherits Form


    Private Sub InsertGridChanges()

        ' Any runtime error jumps to ER, which rethrows it as an exception. Rows already inserted
        ' before the failing row are not removed here.
        On Error GoTo ER
        Dim mrsItemList As ADODB.Recordset
        Dim mrsItemListTemp As ADODB.Recordset

        mrsItemList = New ADODB.Recordset
        mrsItemListTemp = New ADODB.Recordset

        Dim mSql As String
        Dim XYZ As Integer

        ' Clearing every method-1 row of this voucher first makes a repeated save replace the
        ' lines instead of duplicating them. FormID has its single quotes doubled so that it stays
        ' one SQL string literal, and vchcode goes in as a bare numeric literal.
        mSql = "Delete from  TrackFinishGoods where  FormID = '" & Replace(FormID, "'", "''") & "' and  vchcode = " & vchcode & " and method = 1"

        mrsItemList = C_EQ.RunTmpSqlQueryExecute(mSql)

        ' Srno is taken from this index, so grid row 0 is stored as Srno 1.
        For XYZ = 0 To KpGridW1.Grid.Rows.Count - 1

            ' The loop stops at the first row with no item name, so filled rows that come after a
            ' blank row are never saved.
            If KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_ItemName).Value = Nothing Then
                Exit For
            End If

            ' The array is recreated on each grid row, so a slot that the parameter loop does not
            ' fill stays Nothing and is not carried over from the previous row.
            Dim ParaCodes(5) As String

            ' The item name is turned into a master code and then into its parent group code. That
            ' group code decides which parameter configuration applies to this row.
            Me.ItemGrpCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_ItemName).Value, 6))
            Dim mMstItemGrp As MasterStuctures.udtMasterItemGrp
            mMstItemGrp = LoadItemGrpMaster(Me.ItemGrpCode)

            ' When the group uses the global parameter setup, ItemGrpCode is set to -1. The
            ' MasterParaName2Code calls below then look up names with -1 instead of the group's
            ' own code.
            If mMstItemGrp.ParameterConfigType = MasterStuctures.udtMasterItemGrp_ParameterConfigType.ParameterConfiguredAtGlobal Then
                Me.ConfigParam = C_Config.LoadConfigParameter
                Me.ItemGrpCode = -1
            Else
                Me.ConfigParam = C_Config.LoadConfigParameter(Me.ItemGrpCode)
            End If

            ' SrNo sets how many parameter slots are filled. For example, with SrNo = 3 only
            ' Par1–Par3 get values, and Par4 and Par5 receive KP_StringValue(Nothing). An index
            ' above 4 matches no branch and writes nothing.
            For XYZ1 As Integer = 0 To ConfigParam.SrNo - 1
                'Setting Parameters
                If XYZ1 = 0 And ConfigParam.Predefine1 = 1 Then
                    ' A predefined parameter is stored as its master code with the literal
                    ' "@#@#@#" prefix in front. A parameter that is not predefined falls to the
                    ' Else branch and is stored as the raw cell text without that prefix.
                    ParaCodes(XYZ1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_Param1).Value, 1, , Me.ItemGrpCode)

                ElseIf XYZ1 = 1 And ConfigParam.Predefine2 = 1 Then
                    ParaCodes(XYZ1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_Param2).Value, 2, , Me.ItemGrpCode)

                ElseIf XYZ1 = 2 And ConfigParam.Predefine3 = 1 Then
                    ParaCodes(XYZ1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_Param3).Value, 3, , Me.ItemGrpCode)
                ElseIf XYZ1 = 3 And ConfigParam.Predefine4 = 1 Then
                    ParaCodes(XYZ1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_Param4).Value, 4, , Me.ItemGrpCode)
                ElseIf XYZ1 = 4 And ConfigParam.Predefine5 = 1 Then
                    ParaCodes(XYZ1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_Param5).Value, 5, , Me.ItemGrpCode)
                Else
                    If XYZ1 = 0 Then
                        ParaCodes(XYZ1) = KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_Param1).Value
                    ElseIf XYZ1 = 1 Then
                        ParaCodes(XYZ1) = KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_Param2).Value
                    ElseIf XYZ1 = 2 Then
                        ParaCodes(XYZ1) = KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_Param3).Value
                    ElseIf XYZ1 = 3 Then
                        ParaCodes(XYZ1) = KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_Param4).Value
                    ElseIf XYZ1 = 4 Then
                        ParaCodes(XYZ1) = KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_Param5).Value
                    End If
                End If
            Next

            ' Each pair holds a column name and a value that must already be in SQL literal form,
            ' because ColumnValue is concatenated verbatim into the INSERT below.
            Dim mColVal As New List(Of Galaxy)
            mColVal.Add(New Galaxy("FormID ", KP_StringValue(FormID)))
            mColVal.Add(New Galaxy("Srno", XYZ + 1))
            mColVal.Add(New Galaxy("vchcode", vchcode))
            ' The date is formatted as dd-MMM-yyyy and wrapped in # delimiters to form a date
            ' literal.
            mColVal.Add(New Galaxy("Dated", "#" & Format(Dated, "dd-MMM-yyyy") & "#"))
            ' The grid holds the due date as a display string. SetDateString_2_RomanDate converts
            ' it before it is formatted the same way as Dated.
            mColVal.Add(New Galaxy("DueDated", "#" & Format(SetDateString_2_RomanDate(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_DueDated).Value), "dd-MMM-yyyy") & "#"))
            mColVal.Add(New Galaxy("RecType", RecType))
            mColVal.Add(New Galaxy("AdjRecType", AdjRecType))
            mColVal.Add(New Galaxy("SeriesCode", SeriesCode))
            mColVal.Add(New Galaxy("vchtype", Vchtype))
            mColVal.Add(New Galaxy("Method", 1))
            ' Item, process and unit names are each stored as codes through MasterName2Code, using
            ' a different second argument for each kind of name.
            mColVal.Add(New Galaxy("ItemCode", C_MS.MasterName2Code(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_ItemName).Value, 6)))
            mColVal.Add(New Galaxy("ProcessCode", C_MS.MasterName2Code(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_ProcessName).Value, 206)))
            ' The v1–v12 layout must match LoadGridModify. It reads v1–v3 back as quantities,
            ' v7–v12 as conversion, costing and amount values, and refills the unit cells from the
            ' item master rather than from v4–v6.
            mColVal.Add(New Galaxy("v1", KP_DoubleValue(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_MainQty).Value)))
            mColVal.Add(New Galaxy("v2", KP_DoubleValue(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_AltQty).Value)))
            mColVal.Add(New Galaxy("v3", KP_DoubleValue(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_SubQty).Value)))
            mColVal.Add(New Galaxy("v4", C_MS.MasterName2Code(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_MainUnit).Value, 8)))
            mColVal.Add(New Galaxy("v5", C_MS.MasterName2Code(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_AltUnit).Value, 8)))
            mColVal.Add(New Galaxy("v6", C_MS.MasterName2Code(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_SubUnit).Value, 8)))
            mColVal.Add(New Galaxy("v7", KP_DoubleValue(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_ConFAU).Value)))
            mColVal.Add(New Galaxy("v8", KP_DoubleValue(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_ConFTypeAU).Value)))
            mColVal.Add(New Galaxy("v9", KP_DoubleValue(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_ConFSU).Value)))
            mColVal.Add(New Galaxy("v10", KP_DoubleValue(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_ConFTypeSU).Value)))
            mColVal.Add(New Galaxy("v11", KP_DoubleValue(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_Costing).Value)))
            mColVal.Add(New Galaxy("v12", KP_DoubleValue(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_Amt).Value)))
            mColVal.Add(New Galaxy("Par1", KP_StringValue(ParaCodes(0))))
            mColVal.Add(New Galaxy("Par2", KP_StringValue(ParaCodes(1))))
            mColVal.Add(New Galaxy("Par3", KP_StringValue(ParaCodes(2))))
            mColVal.Add(New Galaxy("Par4", KP_StringValue(ParaCodes(3))))
            mColVal.Add(New Galaxy("Par5", KP_StringValue(ParaCodes(4))))
            mColVal.Add(New Galaxy("LotNo", KP_StringValue(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_LotNo).Value)))
            mColVal.Add(New Galaxy("TrackID", KP_StringValue(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_TrackID).Value)))

            mColVal.Add(New Galaxy("JobId", KP_StringValue(JobId)))
            mColVal.Add(New Galaxy("PartyCode", KP_LongValue(PartyCode)))

            mColVal.Add(New Galaxy("RefCode", KP_LongValue(KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_Refcode).Value)))

            mColVal.Add(New Galaxy("MCCode", MCCode))
            ' TrackJobCard is written as an empty string on every save.
            mColVal.Add(New Galaxy("TrackJobCard", KP_StringValue("")))
            mColVal.Add(New Galaxy("NepaliDate", KP_StringValue(SetRomanDate_2_NepaliDate(Me.Dated))))
            ' The & operator binds looser than +, so the year is incremented before being joined.
            ' A FYBegin in 2023 gives "2023-2024".
            mColVal.Add(New Galaxy("NepaliFY", KP_StringValue(Year(CompanyInfoIxdatix.FYBegin) & "-" & Year(CompanyInfoIxdatix.FYBegin) + 1)))
            Dim mSqlstr As String = ""

            mSqlstr = ""

            ' Column names and values are emitted in two passes over the same list, so they line
            ' up by position. Two entries give "INSERT INTO TrackFinishGoods (A,B) values ( x,y
            ' )".
            mSqlstr = " INSERT INTO TrackFinishGoods ("
            For XYZ3 As Integer = 0 To mColVal.Count - 1
                If XYZ3 > 0 Then mSqlstr = mSqlstr + ","
                mSqlstr = mSqlstr + mColVal(XYZ3).ColumnName
            Next

            mSqlstr = mSqlstr + ") values ( "

            For XYZ4 As Integer = 0 To mColVal.Count - 1
                If XYZ4 > 0 Then mSqlstr = mSqlstr + ","
                mSqlstr = mSqlstr + mColVal(XYZ4).ColumnValue
            Next

            mSqlstr = mSqlstr + " )"

            ' One INSERT statement is executed for each saved grid row.
            C_EQ.RunTmpSqlQueryExecute(mSqlstr)

        Next

        ' When AdjRecType is 41, AdjustJobWorkGridChanges runs once, after every grid line has
        ' been inserted.
        If AdjRecType = 41 Then
            AdjustJobWorkGridChanges()
        End If

        Exit Sub
ER:
        ' Err.GetException hands the caught error to the caller as a .NET exception.
        Throw Err.GetException()
    End Sub


    ''' <summary>
    ''' Fills the grid from the stored method-1 rows of this voucher, placing the records into rows
    ''' 0, 1, 2 and so on in the order the recordset returns them.
    ''' </summary>
    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)

        Dim XYZ As Integer
        Dim mrsPurchInvList As ADODB.Recordset
        mrsPurchInvList = New ADODB.Recordset
        Dim mSql As String

        mSql = "SELECT *  FROM TrackFinishGoods  where  FormID = '" & Replace(FormID, "'", "''") & "' and   Vchcode = " & vchcode & " and method = 1"

        ' Rows(XYZ) is indexed without adding any rows, so the grid must already contain at least
        ' as many rows as there are stored records.
        XYZ = 0
        mrsPurchInvList = C_EQ.RunTmpSqlQueryExecute(mSql)
        Do While Not mrsPurchInvList.EOF
            Dim mItemCode As Long = mrsPurchInvList.Fields("ItemCode").Value
            ' The unit names come from the item master as of Me.Dated and MCCode, not from the
            ' unit codes saved in v4–v6.
            Dim mItemList = NewMasterService.LoadItemInfo_Vch(mItemCode, "", False, 0, 9, Me.Dated, , , , , , Me.MCCode)
            KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_MainUnit).Value = mItemList.MainUnitName
            KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_AltUnit).Value = mItemList.AltUnitName
            KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_SubUnit).Value = mItemList.SubUnitName

            KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_DueDated).Value = SetDate_2_RomanNepali(mrsPurchInvList.Fields("DueDated").Value)
            KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_ItemName).Value = C_MS.MasterCode2Name(mrsPurchInvList.Fields("ItemCode").Value)
            KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_ProcessName).Value = C_MS.MasterCode2Name(mrsPurchInvList.Fields("ProcessCode").Value)
            ' A null parameter column leaves that cell with whatever value it already held. A
            ' non-null value, prefixed or not, is passed to MasterParameterCode2Name exactly as it
            ' was stored.
            If Not IsDBNull(mrsPurchInvList.Fields("Par1").Value) Then KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(mrsPurchInvList.Fields("Par1").Value)
            If Not IsDBNull(mrsPurchInvList.Fields("Par2").Value) Then KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(mrsPurchInvList.Fields("Par2").Value)
            If Not IsDBNull(mrsPurchInvList.Fields("Par3").Value) Then KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(mrsPurchInvList.Fields("Par3").Value)
            If Not IsDBNull(mrsPurchInvList.Fields("Par4").Value) Then KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(mrsPurchInvList.Fields("Par4").Value)
            If Not IsDBNull(mrsPurchInvList.Fields("Par5").Value) Then KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(mrsPurchInvList.Fields("Par5").Value)

            If Not IsDBNull(mrsPurchInvList.Fields("LotNo").Value) Then KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_LotNo).Value = mrsPurchInvList.Fields("LotNo").Value
            If Not IsDBNull(mrsPurchInvList.Fields("TrackID").Value) Then KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_TrackID).Value = mrsPurchInvList.Fields("TrackID").Value

            ' Each quantity is redisplayed with its configured decimal count from
            ' ConfInventoryVij.
            KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_MainQty).Value = KPQuantityFormat(mrsPurchInvList.Fields("v1").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_AltQty).Value = KPQuantityFormat(mrsPurchInvList.Fields("v2").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_SubQty).Value = KPQuantityFormat(mrsPurchInvList.Fields("v3").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_ConFAU).Value = KPCurrencyFormat(mrsPurchInvList.Fields("v7").Value)
            KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_ConFTypeAU).Value = KPQuantityFormat(mrsPurchInvList.Fields("v8").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(mrsPurchInvList.Fields("v9").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_ConFTypeSU).Value = KPCurrencyFormat(mrsPurchInvList.Fields("v10").Value)
            ' Costing and amount can be null, and are written to the grid only when present.
            If Not IsDBNull(mrsPurchInvList.Fields("v11").Value) Then KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_Costing).Value = KPCurrencyFormat(mrsPurchInvList.Fields("v11").Value)
            If Not IsDBNull(mrsPurchInvList.Fields("v12").Value) Then KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_Amt).Value = KPCurrencyFormat(mrsPurchInvList.Fields("v12").Value)

            KpGridW1.Grid.Rows(XYZ).Cells(GrdTag_Refcode).Value = mrsPurchInvList.Fields("Refcode").Value

            XYZ = XYZ + 1
            mrsPurchInvList.MoveNext()

        Loop
        ' The recordset is closed before recalculating. RecalculateGrid then recomputes the grid's
        ' dependent values from the cells loaded above.
        mrsPurchInvList.Close()

        RecalculateGrid()

    End Sub

    Private Sub ListItem_Load(ByVal sender As Object, ByVal e As EventArgs) Handles ListItem.Load

    End Sub

    Private Sub KpListBoxText1_Load(sender As Object, e As EventArgs) Handles ListMasters.Load

    End Sub

    ''' <summary>
    ''' Hides the pop-up list as soon as it loses focus.
    ''' </summary>
    Private Sub ListMasters_Leave(sender As Object, e As EventArgs) Handles ListMasters.Leave
        ListMasters.Visible = False
    End Sub

    ''' <summary>
    ''' Sets the ListItemForInvVch flag and raises the list and its LBA and LBI parts in front of
    ''' the other controls, so they appear above the grid.
    ''' </summary>
    Private Sub ListMasters_Text_GotFocus(sender As Object, e As EventArgs) Handles ListMasters.Text_GotFocus
        ListItemForInvVch = True
        ListMasters.BringToFront()
        ListMasters.LBA.BringToFront()
        ListMasters.LBI.BringToFront()
    End Sub
#If False Then ' another version's grid-list keys (KPGrid_MoveRigth, ItemGrpCode exist nowhere); the form's handler is ListMasters_KeyDown
    Private Async Sub ListMasters_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListMasters.Text_KeyDown

        Const ColIndexForSrno As Integer = -1
        Dim mRetry As Boolean

        Do
            mRetry = False
            Try

                KPGrid_MoveRigth(KP_GridTextBox, KpGridW1.Grid, sender, e, KP_LastColIndex, KP_LastRowIndex, KP_LastGridIndex, ColIndexForSrno, GridItemName, GrdTag_ItemName, GridRowIndex, ColIndex, TotalColumns, il_Row, ib_RowMoveRight, mRowHasDiscount, mRowHasVATAmt, KpGridW1.ActiveRow, KpGridW1.TotalRows)

                If ColIndex = GrdTag_ItemName Then
                    Me.ItemGrpCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemName).Value, 6))
                    Call LoadNewItemSetting_ixdatix()
                    ' The group code must be set before LoadNewItemSetting_ixdatix runs, so that
                    ' it loads that group's settings.
                    Await KpGridW1_CellClick(GrdTag_ItemName, GridRowIndex, MCCode)
                    KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_DueDated).Value = SetDate_2_RomanNepali(DateAdd(DateInterval.Day, TransPurchInvIxdatix.CreditDays, TransHeader.Dated))

                ElseIf ColIndex = GrdTag_LotNo And Con_AutoFillLotNo = True Then
                    If lblDocNo.Text <> "A" And lblDocNo.Text <> "" Then
                        If Trim(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_LotNo).Value) = Trim(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemName).Value) Then
                            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_LotNo).Value = Trim(lblDocNo.Text)
                        End If
                    Else
                        MsgBox("Plz fill up theVch No. first")
                        KpGridW1.ColIndex = GrdTag_ItemName
                        Exit Sub
                    End If
                End If

            Catch ex As Exception When CODE_DEBUG = False
                Dim mBtnVal As MsgBoxResult
                mBtnVal = MsgBox(ex.Message, MsgBoxStyle.RetryCancel)
                If mBtnVal = MsgBoxResult.Retry Then
                    mRetry = True
                End If
            End Try
        Loop While mRetry

    End Sub


    Private Async Function LoadNewItemSetting_Task_ixdatixAsync() As Task(Of Boolean)

        Me.ConfigParam = C_Config.LoadConfigParameter(Me.ItemGrpCode)

    End Function
#End If

End Class
