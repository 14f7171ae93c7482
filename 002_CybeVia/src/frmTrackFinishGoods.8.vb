' Validates the finished-goods grid on save and writes grid rows as method-2 reference records in
' VchItemRef2. The save handler first asks to confirm when the first row is blank. It then rejects
' a blank row that sits before a filled row, and otherwise calls InsertGridChanges and closes the
' form. The adjustment routine deletes this form's earlier method-2 rows and, for each filled grid
' row, reads the matching VchItemRef record by refcode. It inserts a key-only row, then fills it
' with an UPDATE built from column/value pairs. YesNoClick is shared state that the message
' dialogs set and that this code reads and resets.
Imports GALRAZO
Partial Public Class frmTrackFinishGoods
    Inherits System.Windows.Forms.Form

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim i, LastBlankNo, LastFullNo As Integer
        Dim Message As String

        LastFullNo = 0
        LastBlankNo = 0

        ' Len of an empty or Nothing cell value is 0, so this catches a first row with no item
        ' name.
        If Len(KpGridW1.Grid.Rows(0).Cells(0).Value) = 0 Then
            ' YesNoClick is reset before the dialog so a value left by an earlier dialog cannot
            ' count as an answer here.
            YesNoClick = 0

            frmMsgYesNo.MsgImg.Image = My.Resources.Question
            frmMsgYesNo.lblTitle.Text = "Blank Info !"
            frmMsgYesNo.lblMsg.Text = "Finished goods to be received details are blank. Do you want to continue?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            ' Only the values 27 and 0 abort the save, and focus goes back to the grid; any other
            ' answer falls through to the checks below.
            If YesNoClick = 27 Or YesNoClick = 0 Then
                KpGridW1.Focus()
                Exit Sub
            End If
        End If

        ' LastFullNo ends as the 1-based number of the last filled row, and LastBlankNo as the
        ' 1-based number of the first blank row. For example, filled, blank, filled gives
        ' LastBlankNo = 2 and LastFullNo = 3.
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) > 0 Then
                LastFullNo = i + 1
            Else
                If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 And LastBlankNo = 0 Then
                    LastBlankNo = i + 1
                End If
            End If
        Next

        ' A blank row only counts as an error when a filled row follows it. Filled, filled, blank
        ' gives LastBlankNo = 3 and LastFullNo = 2, so trailing blanks pass. The filled, blank,
        ' filled case reports S.No. 2.
        If LastBlankNo > 0 And LastBlankNo < LastFullNo Then
            YesNoClick = 0
            Message = "Invalid  Item Name (S.No. - " & LastBlankNo & ")"
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = Message
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' LastBlankNo is 1-based, so subtracting 1 selects the blank row's grid index, putting
            ' the cursor on the offending row.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(LastBlankNo - 1).Cells(0)
            ' Re-enables the form and the save button so the user can correct the row and save
            ' again.
            Me.Enabled = True
            cmdSave.Enabled = True
            KpGridW1.Focus()
            Exit Sub
        Else
            Call InsertGridChanges()
            YesNoClick = 1
        End If

        ' YesNoClick is left at 1 when the form closes after a successful save.
        YesNoClick = 1

        Call Me.Close()

    End Sub

    Private Sub AdjustJobWorkGridChanges()
        ' Any runtime error jumps to ErrGrid, which ends the method with no message. Rows already
        ' inserted or updated before the error remain in VchItemRef2.
        On Error GoTo ErrGrid
        Dim RsTmp1, RsTmp2, RsTmp3 As New ADODB.Recordset

        Dim SQLStr As String
        Dim i, k As Integer

        Dim ItemXtraNew As List(Of Galaxy) = Nothing

        Dim Para1, Para2, Para3, Para4, Para5 As String
        Dim ItemGrp As MasterStuctures.udtMasterItemGrp

        ' Clears this form's earlier method-2 rows before the new rows are written.
        RsTmp1 = GlobalConstant.KP_Query("Delete from  VchItemRef2 where FormID = ? and method = 2 ", 2, FormID)

        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            ' Processing stops at the first row with no item name, so rows after a gap are not
            ' written.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemName).Value = Nothing Then Exit Sub

            ' The refcode is concatenated as a number via Val, so a non-numeric cell becomes 0.
            RsTmp2 = C_EQ.RunSqlQueryExecute("select *  from  VchItemRef where refcode =  " & Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Refcode).Value), 1, 0, "")

            SQLStr = "Insert into  VchItemRef2 (FormID ,SrNo,refcode,Method) VALUES "
            ' SrNo is the 1-based grid position. Quotes in FormID are doubled so the literal stays
            ' valid.
            SQLStr = SQLStr & " (" & "'" & Replace(FormID, "'", "''") & "'," & i + 1 & "," & Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Refcode).Value) & ",2  )"

            RsTmp1 = C_EQ.RunTmpSqlQueryExecute(SQLStr, 1)

            ItemXtraNew = New List(Of Galaxy)

            ItemXtraNew.Add(New Galaxy("FormID", KP_StringValue(FormID)))
            ItemXtraNew.Add(New Galaxy("Vchcode", vchcode))
            ItemXtraNew.Add(New Galaxy("SrNo", KP_LongValue(i + 1)))
            ItemXtraNew.Add(New Galaxy("RefNo", KP_StringValue(RsTmp2("RefNo").Value)))
            ItemXtraNew.Add(New Galaxy("ItemSrNo", KP_LongValue(i)))

            ' A zero or missing refcode is written back to the cell as 0, so the RefCode pair and
            ' the UPDATE's WHERE clause both read 0.
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Refcode).Value) = 0 Or KpGridW1.Grid.Rows(i).Cells(GrdTag_Refcode).Value = Nothing Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Refcode).Value = 0
            End If

            ItemXtraNew.Add(New Galaxy("RefCode", KP_LongValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Refcode).Value)))
            ItemXtraNew.Add(New Galaxy("Method", 2))
            ItemXtraNew.Add(New Galaxy("RecType", 41))
            ItemXtraNew.Add(New Galaxy("AdjRecType", 41))
            ItemXtraNew.Add(New Galaxy("VchType", Vchtype))
            ItemXtraNew.Add(New Galaxy("PartyCode", RsTmp2("PartyCode").Value))
            ItemXtraNew.Add(New Galaxy("ItemCode", RsTmp2("ItemCode").Value))
            ItemXtraNew.Add(New Galaxy("MCCode", RsTmp2("MCCode").Value))
            ItemXtraNew.Add(New Galaxy("BinCode", RsTmp2("BinCode").Value))
            ItemXtraNew.Add(New Galaxy("RefGrp", 0))
            ItemXtraNew.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value, 0)))
            ItemXtraNew.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value, 0)))
            ItemXtraNew.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value, 0)))
            ItemXtraNew.Add(New Galaxy("Amount", KP_DoubleValue(RsTmp2("Amount").Value, 0)))

            Para1 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value
            Para2 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value
            Para3 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value
            Para4 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value
            Para5 = KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value

            ' The item name is mapped to its master code and then to its group code. That group
            ' decides which parameter configuration is loaded.
            Me.ItemGrpCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemName).Value, eMasterType.Item, 0))
            ItemGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)

            ' A group whose ParameterConfigType is 0 is loaded with group code -1 instead of its
            ' own code.
            If ItemGrp.ParameterConfigType = 0 Then ItemGrpCode = -1

            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

            txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode

            For k = 0 To ConfigParam.SrNo - 1
                If k = 0 And ConfigParam.Predefine1 = 1 Then
                    Para1 = "@#@#@#" & C_MS.MasterParaName2Code(Para1, 1, 0, ItemGrpCode)
                ElseIf k = 1 And ConfigParam.Predefine2 = 1 Then
                    Para2 = "@#@#@#" & C_MS.MasterParaName2Code(Para2, 2, 0, ItemGrpCode)
                ElseIf k = 2 And ConfigParam.Predefine3 = 1 Then
                    Para3 = "@#@#@#" & C_MS.MasterParaName2Code(Para3, 3, 0, ItemGrpCode)
                ElseIf k = 3 And ConfigParam.Predefine4 = 1 Then
                    Para4 = "@#@#@#" & C_MS.MasterParaName2Code(Para4, 4, 0, ItemGrpCode)
                ElseIf k = 4 And ConfigParam.Predefine5 = 1 Then
                    Para5 = "@#@#@#" & C_MS.MasterParaName2Code(Para5, 5, 0, ItemGrpCode)
                End If
            Next

            ItemXtraNew.Add(New Galaxy("Para1", KP_StringValue(RsTmp2("Para1").Value)))
            ItemXtraNew.Add(New Galaxy("Para2", KP_StringValue(RsTmp2("Para2").Value)))
            ItemXtraNew.Add(New Galaxy("Para3", KP_StringValue(RsTmp2("Para3").Value)))
            ItemXtraNew.Add(New Galaxy("Para4", KP_StringValue(RsTmp2("Para4").Value)))
            ItemXtraNew.Add(New Galaxy("Para5", KP_StringValue(RsTmp2("Para5").Value)))

            ItemXtraNew.Add(New Galaxy("Narration", KP_StringValue("")))

            ' Dates from the source record are formatted as dd-MMM-yyyy and wrapped in # so they
            ' go into the UPDATE as date literals.
            ItemXtraNew.Add(New Galaxy("Dated", "#" & Format(CDate(RsTmp2("Dated").Value), "dd-MMM-yyyy") & "#"))
            ItemXtraNew.Add(New Galaxy("DueDate", "#" & Format(CDate(RsTmp2("DueDate").Value), "dd-MMM-yyyy") & "#"))
            ItemXtraNew.Add(New Galaxy("MfgDate", "#" & Format(CDate(RsTmp2("MfgDate").Value), "dd-MMM-yyyy") & "#"))

            ItemXtraNew.Add(New Galaxy("V1", KP_DoubleValue(RsTmp2("V1").Value, 0)))
            ItemXtraNew.Add(New Galaxy("V2", KP_DoubleValue(RsTmp2("V2").Value, 0)))
            ItemXtraNew.Add(New Galaxy("V3", KP_DoubleValue(RsTmp2("V3").Value, 0)))
            ItemXtraNew.Add(New Galaxy("V4", KP_DoubleValue(RsTmp2("V4").Value, 0)))
            ItemXtraNew.Add(New Galaxy("V5", KP_DoubleValue(RsTmp2("V5").Value, 0)))
            ItemXtraNew.Add(New Galaxy("V6", KP_DoubleValue(RsTmp2("v6").Value, 0)))
            ItemXtraNew.Add(New Galaxy("T1", KP_StringValue(RsTmp2("T1").Value)))
            ItemXtraNew.Add(New Galaxy("T2", KP_StringValue(RsTmp2("T2").Value)))
            ItemXtraNew.Add(New Galaxy("T3", KP_StringValue(RsTmp2("T3").Value)))
            ItemXtraNew.Add(New Galaxy("T4", KP_StringValue(RsTmp2("T4").Value)))
            ItemXtraNew.Add(New Galaxy("T5", KP_StringValue(RsTmp2("T5").Value)))

            SQLStr = ""
            SQLStr = SQLStr & "UPDATE VchItemRef2 set "

            ' Each pair becomes "column = value", with a comma before every pair after the first.
            ' The value text is placed into the SQL exactly as the pair holds it.
            For j = 0 To ItemXtraNew.Count - 1
                If j > 0 Then SQLStr = SQLStr & ","

                SQLStr = SQLStr & ItemXtraNew(j).ColumnName & " = " & ItemXtraNew(j).ColumnValue
            Next

            ' The WHERE clause matches the row just inserted by FormID, SrNo, refcode and method
            ' 2, so each grid row updates only its own record.
            SQLStr = SQLStr & " where  FormID = '" & Replace(FormID, "'", "''") & "' and SrNo = " & i + 1 & " and Refcode =  " & Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Refcode).Value) & " and Method = 2 "

            Call C_EQ.RunTmpSqlQueryExecute(SQLStr, 1)
        Next
        Exit Sub
ErrGrid:

    End Sub


End Class
