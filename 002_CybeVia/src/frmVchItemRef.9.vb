' Saves one reference grid row of the current item into the VchItemRef table and handles this
' form's other events. UpdateRowSetting makes sure a row exists for the form, item and grid row.
' It then gathers column and value pairs from form fields and grid cells, writes them in one
' UPDATE and recalculates the grid. The reference schedule button groups the stored references by
' ItemSrNo and opens the schedule dialog once for each group, then reloads the grid. Both paths
' read the same form state, such as FormID, ItemMasterCode and Vchtype.
Imports ADODB
Imports GALRAZO

Partial Public Class frmVchItemRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' GridRowIndex serves both as the grid row to read and as the SrNo stored in the table, so
    ''' grid order and stored SrNo must agree.
    ''' </summary>
    Private Sub UpdateRowSetting(ByVal GridRowIndex As Integer)
        Dim Galaxy As List(Of Galaxy)
        Dim tmpPara1 As String, tmpPara2 As String, tmpPara3 As String, tmpPara4 As String, tmpPara5 As String
        Dim RS As New ADODB.Recordset
        Dim tmpSQL As String, Sn As Integer
        ' An insert below happens only if no record exists for this form, item and SrNo. The
        ' update further down also matches on SrNo.
        RS = C_EQ.RunTmpSqlQueryReturn("Select * from VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' and  ItemCode  = " & ItemMasterCode & " and SrNo = " & GridRowIndex, 1)
        tmpSQL = ""
        Sn = GridRowIndex
        ' The new row gets Method 1 because the UPDATE at the end only matches rows with Method =
        ' 1. Without it the update would find nothing for a new grid row.
        If RS.RecordCount = 0 Then
            tmpSQL = "Insert into  VchItemRef (FormID,SrNo,ItemCode,Method) VALUES " & " ('" & Replace(FormID, "'", "''") & "'," & Sn & "," & ItemMasterCode & ",1  )"
            RS = C_EQ.RunTmpSqlQueryExecute(tmpSQL, 1)
        End If
        ' Each entry pairs a column name with its value, and the value is pasted into the UPDATE
        ' text as it is. So every value must already be in SQL literal form, which is why strings
        ' go through Kp_StringValue and dates are wrapped in # below.
        Galaxy = New List(Of Galaxy)
        Galaxy.Add(New Galaxy("FormID", Kp_StringValue(FormID)))
        Galaxy.Add(New Galaxy("Vchcode", Vchcode))
        Galaxy.Add(New Galaxy("SrNo", Kp_LongValue(Sn)))
        Galaxy.Add(New Galaxy("RefNo", Kp_StringValue(KpGridW1.Grid.Rows.Item(Sn).Cells(GrdTag_RefNo).Value)))
        ' An empty ItemSrNo cell is written back as -1 before it is read, so the column is stored
        ' as -1 and not as an empty value.
        If Len(KpGridW1.Grid.Rows.Item(Sn).Cells(GrdTag_ItemSrno).Value) = 0 Then KpGridW1.Grid.Rows.Item(Sn).Cells(GrdTag_ItemSrno).Value = -1
        Galaxy.Add(New Galaxy("ItemSrNo", Kp_LongValue(KpGridW1.Grid.Rows.Item(Sn).Cells(GrdTag_ItemSrno).Value)))
        ' A RefCode cell that is empty or has no number is set to 0 in the grid, so the saved
        ' value and the grid agree.
        If Val(KpGridW1.Grid.Rows.Item(Sn).Cells(GrdTag_RefCode).Value) = 0 Or KpGridW1.Grid.Rows.Item(Sn).Cells(GrdTag_RefCode).Value = Nothing Then KpGridW1.Grid.Rows.Item(Sn).Cells(GrdTag_RefCode).Value = 0
        Galaxy.Add(New Galaxy("RefCode", Kp_LongValue(KpGridW1.Grid.Rows.Item(Sn).Cells(GrdTag_RefCode).Value)))
        Galaxy.Add(New Galaxy("Method", tmpMethod))
        ' Order matters here: the 16 and 17 tests must come before the general nonzero test. For
        ' example, Vchtype 11 with MIRecType 5 (and RecTypeID not 1, 2, 16 or 17) skips the first
        ' three branches and gets RecType 3. With MIRecType 0 it reaches the Vchtype 11 branch and
        ' gets 6.
        If RecTypeID = 1 Or RecTypeID = 2 Or RecTypeID = 16 Or RecTypeID = 17 Then
            Galaxy.Add(New Galaxy("RecType", RecTypeID))
        ElseIf Vchtype = 11 And MIRecType = 16 Then
            Galaxy.Add(New Galaxy("RecType", 16))
        ElseIf Vchtype = 4 And MIRecType = 17 Then
            Galaxy.Add(New Galaxy("RecType", 17))
        ElseIf (Vchtype = 4 Or Vchtype = 11) And MIRecType <> 0 Then
            Galaxy.Add(New Galaxy("RecType", 3))
        ElseIf Vchtype = 11 And MIRecType = 0 Then
            Galaxy.Add(New Galaxy("RecType", 6))
        ElseIf Vchtype = 4 And MIRecType = 0 Then
            Galaxy.Add(New Galaxy("RecType", 7))
        ElseIf (Vchtype = 12 Or Vchtype = 13) Then
            Galaxy.Add(New Galaxy("RecType", RecTypeID))
        Else
            Galaxy.Add(New Galaxy("RecType", RecTypeID))
        End If
        ' These checks run after the chain above and replace its RecType entry for the listed
        ' voucher types.
        If Vchtype = 9 Or Vchtype = 2 Then Galaxy(Galaxy.Count - 1) = New Galaxy("RecType", 1)  'because Sales Challan was going onpending
        If Vchtype = 32 Then Galaxy(Galaxy.Count - 1) = New Galaxy("RecType", 15) 'Damage
        If Vchtype = 31 And MIRecType = 22 Then Galaxy(Galaxy.Count - 1) = New Galaxy("RecType", 10) 'Pushed Out
        If Vchtype = 31 And MIRecType = 23 Then Galaxy(Galaxy.Count - 1) = New Galaxy("RecType", 15) 'Damage
        If Vchtype = 31 And MIRecType = 24 Then Galaxy(Galaxy.Count - 1) = New Galaxy("RecType", 22) 'Scrapped

        Galaxy.Add(New Galaxy("VchType", Vchtype))
        Galaxy.Add(New Galaxy("PartyCode", PartyCode))
        Galaxy.Add(New Galaxy("ItemCode", ItemMasterCode))
        Galaxy.Add(New Galaxy("MCCode", MCCode))
        Galaxy.Add(New Galaxy("BinCode", BinCode))
        Galaxy.Add(New Galaxy("RefGrp", 0))
        ' The second argument gives 0 when a quantity cell holds no number.
        Galaxy.Add(New Galaxy("MainQty", Kp_DoubleValue(KpGridW1.Grid.Rows.Item(Sn).Cells(GrdTag_MainQty).Value, 0)))
        Galaxy.Add(New Galaxy("AltQty", Kp_DoubleValue(KpGridW1.Grid.Rows.Item(Sn).Cells(GrdTag_AltQty).Value, 0)))
        Galaxy.Add(New Galaxy("SubQty", Kp_DoubleValue(KpGridW1.Grid.Rows.Item(Sn).Cells(GrdTag_SubQty).Value, 0)))
        Galaxy.Add(New Galaxy("ParaItemSrno", Kp_LongValue(KpGridW1.Grid.Rows.Item(Sn).Cells(GrdTag_ParaSrno).Value)))

        Galaxy.Add(New Galaxy("Amount", Kp_DoubleValue(KpGridW1.Grid.Rows.Item(Sn).Cells(GrdTag_Amount).Value, 0)))

        tmpPara1 = KpGridW1.Grid.Rows(Sn).Cells(GrdTag_Param1).Value
        tmpPara2 = KpGridW1.Grid.Rows(Sn).Cells(GrdTag_Param2).Value
        tmpPara3 = KpGridW1.Grid.Rows(Sn).Cells(GrdTag_Param3).Value
        tmpPara4 = KpGridW1.Grid.Rows(Sn).Cells(GrdTag_Param4).Value
        tmpPara5 = KpGridW1.Grid.Rows(Sn).Cells(GrdTag_Param5).Value

        ' Only the first five parameter positions are mapped. When a position is marked
        ' predefined, its displayed name is swapped for its master code with the @#@#@# prefix,
        ' and positions with the flag off keep the grid text. If ConfigParam.SrNo is greater than
        ' 5, the extra passes change nothing.
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        For i = 0 To ConfigParam.SrNo - 1
            If i = 0 And ConfigParam.Predefine1 = 1 Then
                tmpPara1 = "@#@#@#" & C_MS.MasterParaName2Code(tmpPara1, 1, 0, ItemGrpCode)
            ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then
                tmpPara2 = "@#@#@#" & C_MS.MasterParaName2Code(tmpPara2, 2, 0, ItemGrpCode)
            ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then
                tmpPara3 = "@#@#@#" & C_MS.MasterParaName2Code(tmpPara3, 3, 0, ItemGrpCode)
            ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then
                tmpPara4 = "@#@#@#" & C_MS.MasterParaName2Code(tmpPara4, 4, 0, ItemGrpCode)
            ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then
                tmpPara5 = "@#@#@#" & C_MS.MasterParaName2Code(tmpPara5, 5, 0, ItemGrpCode)
            End If
        Next

        Galaxy.Add(New Galaxy("Para1", Kp_StringValue(tmpPara1)))
        Galaxy.Add(New Galaxy("Para2", Kp_StringValue(tmpPara2)))
        Galaxy.Add(New Galaxy("Para3", Kp_StringValue(tmpPara3)))
        Galaxy.Add(New Galaxy("Para4", Kp_StringValue(tmpPara4)))
        Galaxy.Add(New Galaxy("Para5", Kp_StringValue(tmpPara5)))

        Galaxy.Add(New Galaxy("Narration", Kp_StringValue("")))
        Galaxy.Add(New Galaxy("T4", Kp_StringValue(KpGridW1.Grid.Rows.Item(Sn).Cells(GrdTag_TrackID).Value)))

        ' DueDate and MfgDate both come from the same GrdTag_Date cell, so that cell must hold a
        ' value CDate can convert, or the save stops here.
        Galaxy.Add(New Galaxy("Dated", "#" & Format(Dated, "dd-MMM-yyyy") & "#"))
        Galaxy.Add(New Galaxy("DueDate", "#" & Format(CDate(KpGridW1.Grid.Rows.Item(Sn).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#"))
        Galaxy.Add(New Galaxy("MfgDate", "#" & Format(CDate(KpGridW1.Grid.Rows.Item(Sn).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#"))
        tmpSQL = ""
        tmpSQL = tmpSQL & "UPDATE VchItemRef set "
        ' Builds "col = value" pairs separated by commas, in list order, so each column appears
        ' exactly as added above.
        For R = 0 To Galaxy.Count - 1
            If R > 0 Then tmpSQL = tmpSQL & ","
            tmpSQL = tmpSQL & Galaxy(R).ColumnName & " = " & Galaxy(R).ColumnValue
        Next
        ' The row is found by FormID, SrNo, ItemCode and Method = 1, the same key that the insert
        ' at the top guarantees.
        tmpSQL = tmpSQL & " where FormID = '" & Replace(FormID, "'", "''") & "' and SrNo = " & Sn & " and ItemCode =  " & ItemMasterCode & " and Method = 1 "
        C_EQ.RunTmpSqlQueryExecute(tmpSQL, 1)
        ' Runs after the write, so the recalculation sees the values just saved.
        RecalculateGrid()
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load
    End Sub

    Private Sub txtReference_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReference.Load

    End Sub

    ''' <summary>
    ''' The search text box and its list are shown together, so both are hidden when the text box
    ''' loses focus.
    ''' </summary>
    Private Sub txtRefList_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefList.LostFocus
        Me.txtRefList.Visible = False
        Me.RefList.Visible = False
    End Sub

    Private Sub FrmDelevryNoteRef_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Centres the form on the working area of the primary screen, which leaves out the
        ' taskbar, whatever monitor opened it.
        Me.Location = New Point((Screen.PrimaryScreen.WorkingArea.Width / 2) - (Me.Width / 2), (Screen.PrimaryScreen.WorkingArea.Height / 2) - (Me.Height / 2))
    End Sub

    Private Sub cmdRefSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefSchedule.Click
        Dim RS As New Recordset
        ' Returns one row for each ItemSrNo with the summed quantities of this form and item, so
        ' the dialog below opens once for each distinct item serial.
        RS = C_EQ.RunTmpSqlQueryReturn(" select ItemSrNo, sum(MainQty) as RefMainQty, sum(AltQty) as RefAltQty, sum(SubQty) as RefSubQty from VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode = " & ItemMasterCode & " group by ItemSrNo", 1)

        ' Each group opens its own modal dialog, given the voucher context and that group's
        ' ItemSrNo. The dialog is disposed before moving to the next row, so the groups are
        ' handled one after another.
        Do While RS.EOF = False
            frmRefSchedules.FormID = FormID
            frmRefSchedules.Dated = Dated
            frmRefSchedules.Vchcode = Vchcode
            frmRefSchedules.Vchtype = Vchtype
            frmRefSchedules.VchNo = VchNo
            frmRefSchedules.RecTypeID = RecTypeID
            frmRefSchedules.ItemGridSrno = RS("ItemSrNo").Value
            frmRefSchedules.lblItem.Text = Me.lblItem.Text
            frmRefSchedules.lblOpnStk.Text = "Main Qty : " & MainQty
            frmRefSchedules.MainQty = MainQty
            frmRefSchedules.AltQty = AltQty
            frmRefSchedules.SubQty = SubQty

            frmRefSchedules.ShowDialog()
            frmRefSchedules.Dispose()
            RS.MoveNext()
        Loop
        ' Clears and reloads the grid after all dialogs close, so any references the dialogs
        ' changed are shown.
        BlankGrid()
        LoadGridBinModify()
    End Sub


    Private Sub lblTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTitle.Click

    End Sub

    Private Sub txtDateNepali_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDate.Load

    End Sub

    Private Sub KpGridW1_Grid_CellValueChange(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles KpGridW1.Grid_CellValueChange
        If e.ColumnIndex = GrdTag_JobCharges Then
            GrdTag_SubQty = GrdTag_SubQty
        End If
    End Sub
End Class
