' Handles the process grid and the item-to-produce field of the job card form. Deleting a grid row
' shifts the in-memory description arrays up by one. It also removes that row's records from a set
' of temporary tables keyed by FormID and renumbers the later rows, so that database serials keep
' matching grid positions. Keyboard handlers on the grid open the process master dialog, pop up
' the ListProcess picker over the current cell, or call the row deletion. Validating the item to
' produce loads its master record, fills the unit and conversion fields, and lays out the quantity
' boxes. Values pass between these handlers through shared form state (vchData, tmpUdtVchInfo,
' FormID) and through GlobalConstant for dialog results.
Imports GALRAZO.InventryVoucherUDT

Partial Public Class frmJobCardCreation
    Inherits System.Windows.Forms.Form


  Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object) Handles KpGridW1.Row_DeleteRow
    ' Any runtime error jumps to ErrHand, which ends the method at once. Statements already run
    ' stay applied, and the two flag resets at the end are not reached.
    On Error GoTo ErrHand:
    Dim j As Integer, i As Integer, rRsSet As ADODB.Recordset, tnos As Integer
        Dim clsid As System.Guid
    Dim SqlString As String
    Dim s() As String
    KpGridW1.Focus()
    ' Every step below works from this grid index. The row count and CurrentRow are read again
    ' later, so the grid is expected to stay unchanged while the deletion runs.
    tnos = KpGridW1.Grid.CurrentRow.Index
    ' Moves every later row up by one slot. For example, deleting index 1 in a four-row grid gives
    ' slot 1 the data from slot 2, slot 2 the data from slot 3, and slot 3 the data from slot 4.
    For i = tnos To KpGridW1.Grid.RowCount - 1
      For j = 0 To 19
        tmpUdtVchInfo(i).ItemDesc(j).DesciptionValue = tmpUdtVchInfo(i + 1).ItemDesc(j).DesciptionValue
      Next
      ' The 20 descriptions of the shifted row are copied one by one into the flat fields Desc1 to
      ' Desc20 of vchData.GridInfo, so both structures hold the same values.
      vchData.GridInfo(i).Desc1 = tmpUdtVchInfo(i).ItemDesc(0).DesciptionValue
      vchData.GridInfo(i).Desc2 = tmpUdtVchInfo(i).ItemDesc(1).DesciptionValue
      vchData.GridInfo(i).Desc3 = tmpUdtVchInfo(i).ItemDesc(2).DesciptionValue
      vchData.GridInfo(i).Desc4 = tmpUdtVchInfo(i).ItemDesc(3).DesciptionValue
      vchData.GridInfo(i).Desc5 = tmpUdtVchInfo(i).ItemDesc(4).DesciptionValue
      vchData.GridInfo(i).Desc6 = tmpUdtVchInfo(i).ItemDesc(5).DesciptionValue
      vchData.GridInfo(i).Desc7 = tmpUdtVchInfo(i).ItemDesc(6).DesciptionValue
      vchData.GridInfo(i).Desc8 = tmpUdtVchInfo(i).ItemDesc(7).DesciptionValue
      vchData.GridInfo(i).Desc9 = tmpUdtVchInfo(i).ItemDesc(8).DesciptionValue
      vchData.GridInfo(i).Desc10 = tmpUdtVchInfo(i).ItemDesc(9).DesciptionValue
      vchData.GridInfo(i).Desc11 = tmpUdtVchInfo(i).ItemDesc(10).DesciptionValue
      vchData.GridInfo(i).Desc12 = tmpUdtVchInfo(i).ItemDesc(11).DesciptionValue
      vchData.GridInfo(i).Desc13 = tmpUdtVchInfo(i).ItemDesc(12).DesciptionValue
      vchData.GridInfo(i).Desc14 = tmpUdtVchInfo(i).ItemDesc(13).DesciptionValue
      vchData.GridInfo(i).Desc15 = tmpUdtVchInfo(i).ItemDesc(14).DesciptionValue
      vchData.GridInfo(i).Desc16 = tmpUdtVchInfo(i).ItemDesc(15).DesciptionValue
      vchData.GridInfo(i).Desc17 = tmpUdtVchInfo(i).ItemDesc(16).DesciptionValue
      vchData.GridInfo(i).Desc18 = tmpUdtVchInfo(i).ItemDesc(17).DesciptionValue
      vchData.GridInfo(i).Desc19 = tmpUdtVchInfo(i).ItemDesc(18).DesciptionValue
      vchData.GridInfo(i).Desc20 = tmpUdtVchInfo(i).ItemDesc(19).DesciptionValue
    Next
        clsid = New System.Guid("00000535-0000-0010-8000-00AA006D2EA4")
    rRsSet = New ADODB.Recordset
    With C_EQ
      ' These tables number rows from 1, so the serial is the index plus one. Deleting grid index
      ' 2 removes serial 3, and the UPDATE after it turns serials 4 and 5 into 3 and 4. Serials of
      ' 1000 or more are never shifted.
      SqlString = "delete from  VchBinItem  where  FormID = '" & FormID & "' and GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1
      rRsSet = .RunTmpSqlQueryExecute(SqlString, 1)
      SqlString = "UPDATE VchBinItem SET  GridSrNo = GridSrNo -1 where GridSrNo > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and GridSrNo < 1000  and FormID = '" & FormID & "'"
      rRsSet = .RunTmpSqlQueryReturn(SqlString, 1)
      SqlString = "delete from  LabourCharges  where  FormID = '" & FormID & "' and ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1
      rRsSet = .RunTmpSqlQueryExecute(SqlString, 1)
      SqlString = "UPDATE LabourCharges SET  ItemSrno = ItemSrno -1 where ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and ItemSrno < 1000  and FormID = '" & FormID & "'"
      rRsSet = .RunTmpSqlQueryReturn(SqlString, 1)
      SqlString = "delete from VchBatchDetails where  FormID = '" & FormID & "' and   ItemSrno =  " & KpGridW1.Grid.CurrentRow.Index + 1
      rRsSet = .RunTmpSqlQueryReturn(SqlString, 1)
      SqlString = "UPDATE VchBatchDetails SET  ItemSrno = ItemSrno -1 where ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and ItemSrno < 1000  and FormID = '" & FormID & "'"
      rRsSet = .RunTmpSqlQueryReturn(SqlString, 1)
      SqlString = "delete from VchItemMRPWiseDetails where  FormID = '" & FormID & "' and   ItemSrno =  " & KpGridW1.Grid.CurrentRow.Index + 1
      rRsSet = .RunTmpSqlQueryReturn(SqlString, 1)
      SqlString = "UPDATE VchItemMRPWiseDetails SET  ItemSrno = ItemSrno -1 where ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and ItemSrno < 1000  and FormID = '" & FormID & "'"
      rRsSet = .RunTmpSqlQueryReturn(SqlString, 1)
      SqlString = "delete from VchItemSerialNumer where  FormID = '" & FormID & "' and   VchItemSN =  " & KpGridW1.Grid.CurrentRow.Index + 1
      rRsSet = .RunTmpSqlQueryReturn(SqlString, 1)
      SqlString = "UPDATE VchItemSerialNumer SET  VchItemSN = VchItemSN -1 where VchItemSN > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and VchItemSN < 1000  and FormID = '" & FormID & "'"
      rRsSet = .RunTmpSqlQueryReturn(SqlString, 1)
      ' AddFldInfo is keyed by the 0-based grid index itself, not index plus one. Deleting index 2
      ' removes GridRowIndex 2 and moves 3 to 2.
      SqlString = "delete from  AddFldInfo  where  FormID = '" & FormID & "' and GridRowIndex = " & KpGridW1.Grid.CurrentRow.Index
      rRsSet = .RunTmpSqlQueryExecute(SqlString, 1)
      SqlString = "UPDATE AddFldInfo SET  GridRowIndex = GridRowIndex -1 where GridRowIndex > " & KpGridW1.Grid.CurrentRow.Index & "  and GridRowIndex < 1000  and FormID = '" & FormID & "'"
      rRsSet = .RunTmpSqlQueryReturn(SqlString, 1)
      SqlString = "delete from  VchItemParameterDetails  where  FormID = '" & FormID & "' and ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1
      rRsSet = .RunTmpSqlQueryExecute(SqlString, 1)
      SqlString = "UPDATE VchItemParameterDetails SET  ItemSrno = ItemSrno -1 where ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and ItemSrno < 1000  and FormID = '" & FormID & "'"
      rRsSet = .RunTmpSqlQueryReturn(SqlString, 1)
      SqlString = "delete from  VchJobDetails  where  FormID = '" & FormID & "' and ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1
      rRsSet = .RunTmpSqlQueryExecute(SqlString, 1)
      SqlString = "UPDATE VchJobDetails SET  ItemSrno = ItemSrno -1 where ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and ItemSrno < 1000  and FormID = '" & FormID & "'"
      rRsSet = .RunTmpSqlQueryReturn(SqlString, 1)
      SqlString = "delete from  VchItemRef  where  FormID = '" & FormID & "' and ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1
      rRsSet = .RunTmpSqlQueryExecute(SqlString, 1)
      SqlString = "UPDATE VchItemRef SET  ItemSrno = ItemSrno -1 where ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and ItemSrno < 1000  and FormID = '" & FormID & "'"
      rRsSet = .RunTmpSqlQueryReturn(SqlString, 1)
      'AgAinst Job Work
      If InventryVchtype = 4 And txtType2.TextBox1.Text = "Against Job Work" Then
        SqlString = "delete from  TrackFinishGoods  where Srno = " & KpGridW1.Grid.CurrentRow.Index + 1
        rRsSet = .RunTmpSqlQueryExecute(SqlString, 1)
        SqlString = "UPDATE TrackFinishGoods SET  Srno = Srno -1 where Srno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and Srno < 1000 "
        rRsSet = .RunTmpSqlQueryReturn(SqlString, 1)
        SqlString = "delete from  TrackFinishGoods2  where Srno = " & KpGridW1.Grid.CurrentRow.Index + 1
        rRsSet = .RunTmpSqlQueryExecute(SqlString, 1)
        SqlString = "UPDATE TrackFinishGoods2 SET  Srno = Srno -1 where Srno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and Srno < 1000 "
        rRsSet = .RunTmpSqlQueryReturn(SqlString, 1)
      End If
      ' This runs after the shift above. The current index now holds the additional fields of the
      ' row that used to come next, so they are read back into memory.
      SqlString = " select  *  from AddFldInfo   where  FormID = '" & FormID & "' and GridRowIndex = " & KpGridW1.Grid.CurrentRow.Index & "   order by SrNo "
      rRsSet = .RunTmpSqlQueryReturn(SqlString, 1)
      j = 0
      ' When no rows are found, both Info arrays are cut to a single element. ReDim Preserve keeps
      ' whatever element 0 already held.
      If rRsSet.RecordCount = 0 Then
        ReDim Preserve udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(0)
        ReDim Preserve vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(0)
      End If
      While rRsSet.EOF = False
        ' Each record grows both Info arrays by one element and copies the same four fields into
        ' the form-level copy and the vchData copy, keeping the two in step.
        ReDim Preserve udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(j)
        udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(j).AddfldNumber1 = rRsSet.Fields("AddFld1").Value
        udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(j).AddfldNumber2 = rRsSet.Fields("AddFld2").Value
        udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(j).AddfldNumber3 = rRsSet.Fields("AddFld3").Value
        udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(j).CopyToResult = rRsSet.Fields("CopyToResult").Value
        ReDim Preserve vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(j)
        vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(j).AddfldNumber1 = rRsSet.Fields("AddFld1").Value
        vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(j).AddfldNumber2 = rRsSet.Fields("AddFld2").Value
        vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(j).AddfldNumber3 = rRsSet.Fields("AddFld3").Value
        vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(j).CopyToResult = rRsSet.Fields("CopyToResult").Value
        j = j + 1
        rRsSet.MoveNext()
      End While
      rRsSet.Close()
      ' tran2 and GSTSummary also use the 0-based index as srno, so they follow the same rule as
      ' AddFldInfo.
      SqlString = "delete from tran2 where  FormID = '" & FormID & "' and srno = " & KpGridW1.Grid.CurrentRow.Index
      .RunTmpSqlQueryExecute(SqlString, 1)
      SqlString = "UPDATE tran2 SET  SrNo = SrNo -1 where SrNo > " & KpGridW1.Grid.CurrentRow.Index & "  and SrNo < 1000  and FormID = '" & FormID & "'"
      .RunTmpSqlQueryExecute(SqlString, 1)
      SqlString = "delete from GSTSummary where  FormID = '" & FormID & "' and srno = " & KpGridW1.Grid.CurrentRow.Index
      .RunTmpSqlQueryExecute(SqlString, 1)
      SqlString = "UPDATE GSTSummary SET  SrNo = SrNo -1 where SrNo > " & KpGridW1.Grid.CurrentRow.Index & "  and SrNo < 1000  and FormID = '" & FormID & "'"
      .RunTmpSqlQueryExecute(SqlString, 1)
    End With
    ' On success, both Enter-processing flags are cleared so the next Enter key press on the grid
    ' starts fresh.
    WaitAsyncEnterResponse = False
    EnterkeyForDllProcess = False
    Exit Sub
ErrHand:

  End Sub
  ''' <summary>
  ''' Runs on each key press in a grid cell. The master-dialog shortcuts are checked first, then the
  ''' Enter and F9 handling.
  ''' </summary>
  Private Sub KpGridW1_RowColEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
    Dim tmpRect As System.Drawing.Rectangle

    ' F3 or Alt+C adds a process master, but only if the user holds add rights. Master_F3 is
    ' cleared before the dialog opens. An empty value afterwards therefore means nothing was
    ' saved, and the cell is left unchanged.
    If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
      If ConfUserControl.MasterDetails.ProcessMaster_Add = False Then Exit Sub
      FrmProcessMaster.Master_F3New = True
      GlobalConstant.Master_F3 = ""
      FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process Master - Add"
      FrmProcessMaster.ShowDialog(Me)
      FrmProcessMaster.Dispose()
      If GlobalConstant.Master_F3 = "" Then Exit Sub
      KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
      GlobalConstant.Master_F3 = ""
      GlobalConstant.Master_F3 = ""
      GlobalConstant.Master_AltM = ""
      ' Marks that a value has just come from the master dialog, for grid-list Enter handling
      ' elsewhere.
      CompInfo.EnterKey_GridList = True
    End If
    ' Alt+M or Ctrl+M opens the dialog in modify mode, which needs modify rights. The master code
    ' is resolved from the name shown in the cell. The saved name comes back through Master_AltM.
    If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
      If ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then Exit Sub
      FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
      FrmProcessMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.CurrentCell.Value, 206, 0)
      FrmProcessMaster.ShowDialog(Me)
      FrmProcessMaster.Dispose()
      If GlobalConstant.Master_AltM = "" Then Exit Sub
      KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_AltM
      GlobalConstant.Master_F3 = ""
      GlobalConstant.Master_AltM = ""
    End If
    ' Enter on the process column while its cell is empty opens the picker. If the cell already
    ' has text, the else branch runs and Enter moves to the next row.
    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Process And e.KeyCode = 13 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value) = 0 Then
      ListProcess.TextBox1.Text = ""
      ListProcess.TextBox1.SelectionStart = 1
      ' The cell rectangle is relative to the grid. Adding the grid's Left and Top places the
      ' picker exactly over the cell on the form.
      tmpRect = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
      ListProcess.Left = tmpRect.Left + KpGridW1.Left
      ListProcess.Top = tmpRect.Top + KpGridW1.Top
      ListProcess.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
      ListProcess.Visible = True
      ListProcess.Focus()
      ListProcess.TextBox1.Text = ""
      ListProcess.TextBox1.SelectionStart = 1
      ' Sending a space and then a backspace leaves the text empty, but the focused picker still
      ' receives key input. This is done only when the list has entries.
      If ListProcess.ListBox1.Items.Count > 0 Then
        SendKeys.Send(" ")
        SendKeys.Send("{backspace}")
      End If
    Else
      ' F9 runs the same deletion as the grid's own delete-row event.
      If e.KeyCode = Keys.F9 Then KpGridW1_Row_DeleteRow(sender)
      ' Enter moves to the first cell of the next row. On the last row the current cell stays
      ' where it is.
      If e.KeyCode = Keys.Enter AndAlso KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
    End If
  End Sub
  ''' <summary>
  ''' Opens the picker when the user starts typing in column 0. The typed character becomes the
  ''' picker's first character.
  ''' </summary>
  Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
    Dim tmpRect As System.Drawing.Rectangle
    If Asc(e.KeyChar) = 9 Then Exit Sub
    If Asc(e.KeyChar) = 9 Then Exit Sub
    ' Tab, Enter and Escape never open the picker. Enter is handled in RowColEnter instead.
    If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub
    If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
      ListProcess.TextBox1.Text = ""
      ListProcess.TextBox1.SelectionStart = 1
      tmpRect = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
      ListProcess.Left = tmpRect.Left + KpGridW1.Left
      ListProcess.Top = tmpRect.Top + KpGridW1.Top
      ListProcess.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
      ListProcess.Visible = True
      ListProcess.Focus()
      ListProcess.TextBox1.Text = e.KeyChar
      ' The caret is placed after the seeded character, so the space and backspace sent next leave
      ' only that character in the box.
      ListProcess.TextBox1.SelectionStart = 1
      SendKeys.Send(" ")
      SendKeys.Send("{backspace}")
    End If
  End Sub
  ''' <summary>
  ''' Empty handler. Loading the picker does nothing here.
  ''' </summary>
  Private Sub ListProcess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListProcess.Load

  End Sub
  ''' <summary>
  ''' Runs when the item to produce is accepted. It sets vchData.VchDate first, because the item
  ''' master is loaded as of that date.
  ''' </summary>
  Private Sub txtItemToProduce_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemToProduce.Text_Validate
    Dim tudtMasterItem As MasterStuctures.udtMasterItem
    vchData.VchDate = txtDateNepali.TextDateBefore
    tudtMasterItem = MasterStuctures.LoadItemMaster(GlobalConstant.C_MS.MasterName2Code(txtItemToProduce.ListBox1.Text, 6, 0), "", False, 0, 9, vchData.VchDate, 0)
    txtUnit.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(tudtMasterItem.MainUnit)
    Item_Group = tudtMasterItem.UnderGrp

    ' The conversion label puts the larger unit over the smaller one according to AltConType. For
    ' example, main unit Pcs and alternate unit Box with type 0 give "Box/Pcs". Types other than 0
    ' and 1 leave the label from the previously selected item.
    If tudtMasterItem.AltConType = 0 Then Item_ConFTypeAU = tudtMasterItem.AltUnitName & "/" & tudtMasterItem.MainUnitName
    If tudtMasterItem.AltConType = 1 Then Item_ConFTypeAU = tudtMasterItem.MainUnitName & "/" & tudtMasterItem.AltUnitName

    ' subConType 0 to 3 each choose a unit pair for the sub-unit label. Other values keep the old
    ' text.
    If tudtMasterItem.subConType = 0 Then Item_ConFTypeSU = tudtMasterItem.SubUnitName & "/" & tudtMasterItem.AltUnitName
    If tudtMasterItem.subConType = 1 Then Item_ConFTypeSU = tudtMasterItem.AltUnitName & "/" & tudtMasterItem.SubUnitName
    If tudtMasterItem.subConType = 2 Then Item_ConFTypeSU = tudtMasterItem.SubUnitName & "/" & tudtMasterItem.MainUnitName
    If tudtMasterItem.subConType = 3 Then Item_ConFTypeSU = tudtMasterItem.MainUnitName & "/" & tudtMasterItem.SubUnitName
    Item_ConFAU = tudtMasterItem.AltConFact
    Item_ConFSU = tudtMasterItem.SubConFact

    'Qty
    lblMainQty.Text = tudtMasterItem.MainUnitName
    lblAltQty.Text = tudtMasterItem.AltUnitName
    ' Each label sits 5 pixels right of the box before it, and each box 5 pixels right of its
    ' label. For example, txtMainQty at Left 100 with Width 80 puts lblAltQty at 185.
    lblAltQty.Left = txtMainQty.Width + txtMainQty.Left + 5
    txtAltQty.Left = lblAltQty.Width + lblAltQty.Left + 5
    lblSubQty.Text = tudtMasterItem.SubUnitName
    lblSubQty.Left = txtAltQty.Width + txtAltQty.Left + 5
    txtSubQty.Left = lblSubQty.Width + lblSubQty.Left + 5
    ' The alternate quantity is shown only when the alternate unit differs from the main unit.
    If tudtMasterItem.MainUnit <> tudtMasterItem.AltUnit Then
      lblAltQty.Visible = True
      txtAltQty.Visible = True
    Else
      lblAltQty.Visible = False
      txtAltQty.Visible = False
    End If
    ' The sub quantity is compared against the alternate unit, not the main unit.
    If tudtMasterItem.SubUnit <> tudtMasterItem.AltUnit Then
      lblSubQty.Visible = True
      txtSubQty.Visible = True
    Else
      lblSubQty.Visible = False
      txtSubQty.Visible = False
    End If
    ' Parameter entry needs both the global setting and the item's own flag. Otherwise the field
    ' is hidden and its value is forced to "N".
    If ConfInventoryVij.ParameterDetails = True And tudtMasterItem.ParameterDet = True Then
      txtEnableParameter.Visible = True
      Label11.Enabled = True
    Else
      txtEnableParameter.Visible = False
      Label11.Enabled = False
      txtEnableParameter.TextBox1.Text = "N"
    End If
  End Sub

  ''' <summary>
  ''' Empty handler. Loading txtType2 does nothing here.
  ''' </summary>
  Private Sub txtType2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtType2.Load

  End Sub
End Class
