Partial Public Class FrmWorkOrder
    ' Rows of one process share a shade, alternating between processes; a line already adjusted
    ' (RefUsed set) shows its quantity in red, the mark the save reads back.
    Private Sub ChangeGridColor()
        Dim alt As Boolean = False, prev As String = Nothing
        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
            Dim r As DataGridViewRow = KpGridW1.Grid.Rows(i)
            If Len(r.Cells(GrdTag_Item).Value) = 0 Then Exit For
            Dim p As String = "" & r.Cells(GrdTag_ProcessName).Value
            If prev IsNot Nothing AndAlso p <> prev Then alt = Not alt
            prev = p
            Dim c As Color = If(alt, Color.FromArgb(235, 235, 250), Color.White)
            For Each cl As DataGridViewCell In r.Cells
                cl.Style.BackColor = c
            Next
            If Len("" & r.Cells(GrdTag_RefUsed).Value) > 0 Then r.Cells(GrdTag_Qty).Style.BackColor = Color.Red
        Next
    End Sub

    ' The row's parameter flag can be set only for an item that carries parameters while parameter
    ' details are on; otherwise it is cleared and locked.
    Private Sub CheckParamEnable(ByVal RowIndex As Integer)
        Dim r As DataGridViewRow = KpGridW1.Grid.Rows(RowIndex)
        Dim ic As Long = C_MS.MasterName2Code(r.Cells(GrdTag_Item).Value, ConstMasters.Item)
        Dim on_ As Boolean = ic > 0 AndAlso GlobalConstant.ConfInventoryVij.ParameterDetails AndAlso NewMasterService.LoadItemInfo_Vch(ic, r.Cells(GrdTag_Item).Value).ParameterDet
        If Not on_ Then r.Cells(GrdTag_ParamYesNo).Value = False
        r.Cells(GrdTag_ParamYesNo).ReadOnly = Not on_
    End Sub

    ' Copies the parameter lines of grid line PrevSrNo (1-based) to CurrentSrNo when the current one has none.
    Private Sub SavePrevParamDetail(ByVal PrevSrNo As Integer, ByVal CurrentSrNo As Integer)
        Dim f As String = Replace(FormID, "'", "''")
        Dim rs As ADODB.Recordset = C_EQ.RunTmpSqlQueryReturn("select count(*) from VchItemParameterDetails where FormID='" & f & "' and ItemSrno = " & CurrentSrNo, 1)
        If Val("" & rs.Fields(0).Value) > 0 Then Exit Sub
        Dim cols As String = "FormID,VchCode,vchtype,Rectype,VchNo,VchDate,Dated,ItemCode,BinCode,ItemSrno,Srno,MainQty,MainPrice,AltQty,AltPrice,SubQty,SubPrice,MRP,Narration,ListPrice,Discount,Markup,Amount,BCN,AutoBCN,LotNo,Supplier,ExpDated,MfgDated,BatchNo,TargetMC,TargetBin,TrackingID,HSNNo,ModeType,ProcessCode,WorkingArea,MasterCode1,MasterCode2,Para1,Para2,Para3,Para4,Para5,SalePrice1,SalePrice2,SalePrice3,v1,v2,v3,v4,v5"
        C_EQ.RunTmpSqlQueryExecute("insert into VchItemParameterDetails (" & cols & ") select " & Replace(cols, ",ItemSrno,", "," & CurrentSrNo & ",") & " from VchItemParameterDetails where FormID='" & f & "' and ItemSrno = " & PrevSrNo, 1)
    End Sub

    ' One parameter line for BOM line tmpRow (1-based), in the column order of frmWorkorderBomParam2's insert.
    Private Sub F4Bom_ParameterSetting(ByVal ItemCode As Long, ByVal MCCode As Long, ByVal PartyCode As Long, ByVal BinCode As Long, ByVal tmpRow As Integer,
                                       ByVal F4MainQty As Double, ByVal F4AltQty As Double, ByVal F4SubQty As Double, ByVal Para1 As String, ByVal Para2 As String, ByVal Para3 As String, ByVal Para4 As String, ByVal Para5 As String,
                                       ByVal ProcessCode As Long, ByVal WorkArea As Long, ByVal ModeType As Long, ByVal RefSrNo As Long, ByVal TrackingID As String)
        Dim f As String = Replace(FormID, "'", "''"), d As String = "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"
        C_EQ.RunTmpSqlQueryExecute("Delete from VchItemParameterDetails where FormID = '" & f & "' and ItemSrno = " & tmpRow, 1)
        C_EQ.RunTmpSqlQueryExecute("Insert into VchItemParameterDetails VALUES ('" & f & "'," & ModVchCode & "," & InventryVchtype & ",0,0,''," & d & "," & d & "," & ItemCode & "," & MCCode & "," & PartyCode & "," & BinCode & "," & tmpRow & ",1," & F4MainQty & ",0," & F4AltQty & ",0," & F4SubQty & ",0,0,0,0,0,'','" &
            Replace(Para1, "'", "''") & "','" & Replace(Para2, "'", "''") & "','" & Replace(Para3, "'", "''") & "','" & Replace(Para4, "'", "''") & "','" & Replace(Para5, "'", "''") & "',0,0,0,0,'',0,'" & Replace(TrackingID, "'", "''") & "',0,0,0,0,0,0," & d & "," & d & ",''," &
            ProcessCode & "," & WorkArea & "," & ModeType & "," & PartyCode & "," & BinCode & ",'" & Replace(TrackingID, "'", "''") & "','','')", 1)
    End Sub
End Class

Partial Public Class FrmWorkOrder
    ' The "List of Lot No." box: the lot numbers of this work order's parameter rows for the process BOM.
    Private Sub ListNotNo(ByVal BomCode As Long)
        ListBox1.Items.Clear()
        Dim Rs As ADODB.Recordset = C_EQ.RunTmpSqlQueryReturn("Select distinct LotNo From WorkOrderProcessParameter where FormID = '" & Replace(FormID, "'", "''") & "' and Mastercode = " & BomCode & " and LotNo <> '' order by LotNo", 1)
        Do Until Rs.EOF
            ListBox1.Items.Add(Rs.Fields("LotNo").Value & "")
            Rs.MoveNext()
        Loop
    End Sub

    ' Run from the background task after the modify screen is built: focus goes to the voucher grid, on the
    ' form's own thread.
    Private Sub TrialFocus1()
        If Me.IsHandleCreated Then Me.BeginInvoke(Sub() KpGridW1.Focus())
    End Sub
End Class
