' Saves one reference-grid row of the work order form to the VchItemRef table, drives the
' type-ahead reference list, and derives alternate and sub quantities when a quantity cell is
' edited. UpdateRowSetting first makes sure a keyed row exists, inserting a bare one if needed. It
' then collects column/value pairs from grid cells and form state into one UPDATE that uses the
' same keys, and ends by calling RecalculateGrid. The txtRefList handlers keep RefList's selection
' in step with what is typed and hide both controls on leaving. GridCellEditCalculate works only
' on the grid's current row, using the conversion factors and type flags held in the form's tmp
' fields.
Imports ADODB

Partial Public Class frmWorkOrderRef
    Inherits System.Windows.Forms.Form

#Region "UpdateRowSetting"

    ''' <summary>
    ''' GridRowIndex is used both as the grid row to read and as the SrNo key in VchItemRef, so grid
    ''' rows and stored rows must stay aligned by index.
    ''' </summary>
    Private Sub UpdateRowSetting(ByVal GridRowIndex As Integer)
        Dim rsD As New ADODB.Recordset, tmpSrNo As Integer
        Dim pData As List(Of Galaxy) = New List(Of Galaxy)

        Dim SQLs, P1, P2, P3, P4, P5 As String, Ri0 As Integer
        ' Rows whose T3 is '1' are skipped by this lookup. Such a row does not count as existing,
        ' so a fresh row is inserted beside it.
        rsD = C_EQ.RunTmpSqlQueryReturn("Select * from VchItemRef where  FormID='" & Replace(FormID, "'", "''") & "' and   ( T3<>'1' Or T3 Is Null)  and srno = " & GridRowIndex & " and  PartyCode = " & PartyCode & " and ItemCode  = " & ItemMasterCode & "  and Method = 1  and McCode=" & MCCode & "  and v4 =" & ProcessCode & " and v5 = " & WorkingArea & " and v6 = " & ModeType & " ", 1)
        SQLs = ""

        tmpSrNo = GridRowIndex
        ' With no match, only the key columns are inserted. The UPDATE below fills every other
        ' column. The new row's T3 is left null, which the UPDATE's "T3 Is Null" condition
        ' accepts, so the update always finds it.
        If rsD.recordcount = 0 Then
            SQLs = "Insert into  VchItemRef (FormID,SrNo,ItemCode,Method,v4,v5,v6,PartyCode,MCCode) VALUES "
            SQLs = SQLs & " ('" & Replace(FormID, "'", "''") & "'," & tmpSrNo & "," & ItemMasterCode & ",1," & ProcessCode & "," & WorkingArea & "," & ModeType & ", " & PartyCode & "," & MCCode & "  )"

            rsD = C_EQ.RunTmpSqlQueryExecute(SQLs, 1)

        End If

        pData.Add(New Galaxy("Vchcode", Vchcode))
        pData.Add(New Galaxy("SrNo", KP_LongValue(tmpSrNo)))
        pData.Add(New Galaxy("RefNo", KP_StringValue(KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_RefNo).Value)))
        ' An empty ItemSrNo cell is written back to the grid as -1, so the grid and the stored row
        ' both carry -1.
        If Len(Me.KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_ItemSrno).Value) = 0 Then
            KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_ItemSrno).Value = -1
        End If
        pData.Add(New Galaxy("ItemSrNo", KP_LongValue(KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_ItemSrno).Value)))
        ' Val returns 0 for blank or non-numeric text, so anything that is not a non-zero number
        ' is normalised to 0 before it is saved.
        If Val(KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_RefCode).Value) = 0 Or KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_RefCode).Value = Nothing Then
            KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_RefCode).Value = 0
        End If
        pData.Add(New Galaxy("RefCode", KP_LongValue(KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_RefCode).Value)))


        pData.Add(New Galaxy("Method", tmpMethod))

        ' The record type is chosen by a chain of checks run in order, and the last matching check
        ' wins. Examples: Vchtype 11 with MIRecType 0 gives 6; with MIRecType 16 it gives 16;
        ' Vchtype 4 with MIRecType 5 gives 3; Vchtype 9 or 2 always ends as 1. Any other
        ' combination keeps RecTypeID.
        Dim tmpRecType As Object = RecTypeID
        If RecTypeID = 1 Or RecTypeID = 2 Or RecTypeID = 16 Or RecTypeID = 17 Then
            tmpRecType = RecTypeID
        End If
        If Vchtype = 12 Or Vchtype = 13 Then
            tmpRecType = 4
        End If
        If Vchtype = 4 And MIRecType = 0 Then
            tmpRecType = 7
        End If
        If Vchtype = 11 And MIRecType = 0 Then
            tmpRecType = 6
        End If
        If Vchtype = 11 And MIRecType = 16 Then
            tmpRecType = 16
        Else
            If Vchtype = 4 And MIRecType = 17 Then
                tmpRecType = 17
            Else
                If (Vchtype = 4 Or Vchtype = 11) And MIRecType <> 0 Then
                    tmpRecType = 3
                End If
            End If
        End If

        If Vchtype = 9 Or Vchtype = 2 Then
            tmpRecType = 1
        End If
        If Vchtype = 32 Then
            tmpRecType = 15
        End If

        If Vchtype = 31 And MIRecType = 22 Then
            tmpRecType = 10
        End If

        If Vchtype = 31 And MIRecType = 23 Then
            tmpRecType = 15
        End If

        If Vchtype = 31 And MIRecType = 24 Then
            tmpRecType = 22
        End If

        pData.Add(New Galaxy("VchType", Vchtype))
        pData.Add(New Galaxy("PartyCode", PartyCode))
        pData.Add(New Galaxy("ItemCode", ItemMasterCode))
        pData.Add(New Galaxy("RecType", tmpRecType))
        pData.Add(New Galaxy("AdjRecType", RectypeAdjustID)) ' Adjusted recType

        pData.Add(New Galaxy("MCCode", MCCode))
        pData.Add(New Galaxy("BinCode", BinCode))
        pData.Add(New Galaxy("RefGrp", 0))

        pData.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_MainQty).Value, 0)))
        pData.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_AltQty).Value, 0)))
        pData.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_SubQty).Value, 0)))
        pData.Add(New Galaxy("ParaItemSrno", KP_LongValue(KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_ParaSrno).Value)))


        ' Parameter cells are read as text. For predefined parameters they may be replaced below
        ' by a code.
        P1 = KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_Param1).Value
        P2 = KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_Param2).Value
        P3 = KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_Param3).Value
        P4 = KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_Param4).Value
        P5 = KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_Param5).Value

        ' For each of the first ConfigParam.SrNo parameter slots whose Predefine flag is 1, the
        ' shown name is swapped for its master code with a fixed marker prefix. A SrNo of 0
        ' changes nothing, and slots past the fifth match no branch.
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        For Ri0 = 0 To ConfigParam.SrNo - 1
            If Ri0 = 0 And ConfigParam.Predefine1 = 1 Then
                P1 = "@#@#@#" & C_MS.MasterParaName2Code(P1, 1, 0, ItemGrpCode)
            ElseIf Ri0 = 1 And ConfigParam.Predefine2 = 1 Then
                P2 = "@#@#@#" & C_MS.MasterParaName2Code(P2, 2, 0, ItemGrpCode)
            ElseIf Ri0 = 2 And ConfigParam.Predefine3 = 1 Then
                P3 = "@#@#@#" & C_MS.MasterParaName2Code(P3, 3, 0, ItemGrpCode)
            ElseIf Ri0 = 3 And ConfigParam.Predefine4 = 1 Then
                P4 = "@#@#@#" & C_MS.MasterParaName2Code(P4, 4, 0, ItemGrpCode)
            ElseIf Ri0 = 4 And ConfigParam.Predefine5 = 1 Then
                P5 = "@#@#@#" & C_MS.MasterParaName2Code(P5, 5, 0, ItemGrpCode)
            End If
        Next
        pData.Add(New Galaxy("Para1", KP_StringValue(P1)))
        pData.Add(New Galaxy("Para2", KP_StringValue(P2)))
        pData.Add(New Galaxy("Para3", KP_StringValue(P3)))
        pData.Add(New Galaxy("Para4", KP_StringValue(P4)))
        pData.Add(New Galaxy("Para5", KP_StringValue(P5)))

        pData.Add(New Galaxy("Narration", KP_StringValue("")))
        ' Dates are sent as #dd-MMM-yyyy# literals. DueDate and MfgDate both come from the same
        ' GrdTag_Date cell.
        pData.Add(New Galaxy("Dated", "#" & Format(Dated, "dd-MMM-yyyy") & "#"))
        pData.Add(New Galaxy("DueDate", "#" & Format(CDate(KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#"))
        pData.Add(New Galaxy("MfgDate", "#" & Format(CDate(KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#"))

        pData.Add(New Galaxy("V1", KP_DoubleValue(KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_Wastage).Value, 0)))
        ' Worker and machine names shown in the grid are stored as master codes, looked up by
        ' name.
        pData.Add(New Galaxy("V2", C_MS.MasterName2Code(KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_Worker).Value, 210, 0)))
        pData.Add(New Galaxy("V3", C_MS.MasterName2Code(KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_Machine).Value, 211, 0)))
        ' V4 to V6 are rewritten with the same values used as keys in the WHERE clause, so the row
        ' stays findable on the next save.
        pData.Add(New Galaxy("V4", ProcessCode))
        pData.Add(New Galaxy("V5", WorkingArea))
        pData.Add(New Galaxy("V6", ModeType))

        pData.Add(New Galaxy("T1", KP_StringValue(KpGridW1.Grid.Rows(tmpSrNo).Cells(GrdTag_TrackingNo).Value)))
        pData.Add(New Galaxy("T2", KP_StringValue("")))
        pData.Add(New Galaxy("T3", KP_StringValue("")))
        pData.Add(New Galaxy("T4", KP_StringValue(WastageType)))
        pData.Add(New Galaxy("T5", KP_StringValue("")))

        Dim Ri As Integer

        ' The SET list follows pData order, with each ColumnValue concatenated as is. Every value
        ' must therefore already be valid SQL literal text, which is why dates carry # and text
        ' goes through KP_StringValue.
        SQLs = ""
        SQLs = SQLs & "UPDATE VchItemRef set "
        For Ri = 0 To pData.Count - 1
            If Ri > 0 Then
                SQLs = SQLs & ","
            End If
            SQLs = SQLs & pData(Ri).ColumnName & " = " & pData(Ri).ColumnValue
        Next
        ' The WHERE clause repeats the lookup's key filter, so it updates exactly the row found or
        ' inserted above.
        SQLs = SQLs & " where    FormID='" & Replace(FormID, "'", "''") & "' and   ( T3<>'1' Or T3 Is Null)  and SrNo = " & tmpSrNo & " and  PartyCode = " & PartyCode & " and  ItemCode =  " & ItemMasterCode & " and Method = 1 and v4 =" & ProcessCode & " and v5 = " & WorkingArea & " and v6 = " & ModeType & "  and MCCode=" & MCCode
        C_EQ.RunTmpSqlQueryExecute(SQLs, 1)
        ' Totals are recomputed only after the row is stored.
        RecalculateGrid()
    End Sub


#End Region

    ''' <summary>
    ''' Leaving the lookup text box hides both it and the list, so the list never stays open without
    ''' its text box.
    ''' </summary>
    Private Sub txtRefList_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefList.LostFocus
        Me.txtRefList.Visible = False
        Me.RefList.Visible = False
    End Sub

    Private Sub txtRefList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefList.KeyPress

        ' Enter (13) is ignored here and leaves the selection as it is.
        If Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If

        ' With the caret at the start, the old text is cleared, so the next key starts a new
        ' search instead of adding to the old one.
        If txtRefList.SelectionStart = 0 Then
            Me.txtRefList.Text = ""
        End If

        ' KeyPress fires before the text box applies the key, so the typed character is appended
        ' by hand for the search. FindString returns the first item starting with that text, or
        ' -1. With no match, the key is cleared and the first item is selected, so text that
        ' matches no item cannot be typed.
        If e.KeyChar <> vbBack Then
            Me.RefList.SelectedIndex = Me.RefList.FindString(Me.txtRefList.Text & e.KeyChar)
            If Me.RefList.SelectedIndex = -1 Then
                e.KeyChar = ""
                Me.RefList.SetSelected(0, True)
            End If
        Else
            ' For Backspace, the search uses the text as it was before the deletion is applied.
            Me.RefList.SelectedIndex = Me.RefList.FindString(Me.txtRefList.Text)
        End If


    End Sub

    Private Sub txtRefList_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefList.TextChanged
    End Sub

#Region "Cell Edit calculate"
    ''' <summary>
    ''' Recomputes dependent quantities on the current row after ColNumber is edited. Results are
    ''' rounded through KPCurrencyFormat to the configured decimals. With tmpAltContype 0, AltQty =
    ''' MainQty × tmpConFAU (MainQty 10, factor 2.5 gives 25); any other value divides instead (10 /
    ''' 2.5 = 4).
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer)
        If ColNumber = GrdTag_MainQty Then
            If tmpAltContype = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(tmpConFAU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            End If
            ' SubQty rule by tmpSubContype: 0 is tmpConFSU × MainQty, 1 is AltQty / tmpConFSU, 2
            ' is MainQty / tmpConFSU, and any other value is tmpConFSU × AltQty. AltQty is written
            ' first, so rules 1 and other use the newly rounded AltQty.
            If tmpSubContype = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If

        End If

        ' Editing AltQty leaves MainQty unchanged and only recomputes SubQty. Under rules 0 and 2,
        ' SubQty depends only on MainQty, so it comes out the same.
        If ColNumber = GrdTag_AltQty Then
            If tmpSubContype = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
        End If

    End Sub
#End Region

End Class
