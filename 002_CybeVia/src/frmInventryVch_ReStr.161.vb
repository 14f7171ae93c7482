' Part of the voucher form that copies dispatch-planning rows for one item and party into
' VchItemRef reference rows, and shows a sale type taken from a transaction linked to those
' references. The single working method clears earlier method-2 references for the item, then
' writes each planning row in two steps: a keyed stub INSERT followed by an UPDATE that fills the
' remaining columns from a list of name/value pairs. It reads voucher data and form fields
' (vchData, ModVchCode, InventryVchtype, FormID) and overwrites the shared ConfigParam. The
' remaining event handlers are empty, except barcode validation, which hides the barcode box.
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calling it again for the same item replaces the earlier references rather than adding to
    ''' them. The ByRef parameters are only read, never reassigned.
    ''' </summary>
    Private Sub InsertRefFrom_Planning_forSaleChallan(ByRef ItemMasterCode As Long, ByRef PartyCode As Long, ByRef ItemSrno As Integer)
        ' Starts at 0 and counts the planning rows written so far. The row key used is RowIndex +
        ' 1, so the first row gets SrNo 1.
        Dim RowIndex As Integer
        Try
            Dim Sql As String
            Dim tmp_rs As New ADODB.Recordset
            Dim tmp_PlanRs As New ADODB.Recordset
            Dim tmp_rs1 As New ADODB.Recordset
            ' Ends up holding the RefCode of the last planning row read. It stays 0 when no
            ' planning rows match.
            Dim PlanningCode As Long = 0
            Dim ListCollect As List(Of NewGlobalConstant.Galaxy)

            ' Only method-2 rows for this form and this item are removed. References for other
            ' items on the same form remain.
            tmp_PlanRs = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where  FormID = '" & Me.FormID & "' and method = 2 and ItemCode =  " & ItemMasterCode & "  ", 1)

            ' An empty result skips the loop entirely and leaves VchItemRef with no method-2 rows
            ' for the item.
            tmp_rs = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("SELECT *  from DispatchPlanning where ItemCode = " & ItemMasterCode & " and  PartyCode =  " & PartyCode, 1)
            While Not tmp_rs.EOF
                'storing temp
                Sql = "Insert into  VchItemRef (FormID,SrNo,ItemCode,Method) VALUES "
                ' The stub carries only the four key values, and the UPDATE below locates it by
                ' the same FormID, SrNo, ItemCode and Method 2. Both statements must be changed
                ' together.
                Sql = Sql & " ('" & Me.FormID & "'," & RowIndex + 1 & "," & ItemMasterCode & ",2  )"
                tmp_PlanRs = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(Sql, 1)
                ListCollect = New List(Of NewGlobalConstant.Galaxy)
                With ListCollect
                    .Add(New NewGlobalConstant.Galaxy("Vchcode", ModVchCode))
                    .Add(New NewGlobalConstant.Galaxy("SrNo", KP_LongValue(RowIndex)))
                    .Add(New NewGlobalConstant.Galaxy("RefNo", KP_StringValue(tmp_rs.Fields("RefNo").Value)))
                    .Add(New NewGlobalConstant.Galaxy("ItemSrNo", ItemSrno))
                    .Add(New NewGlobalConstant.Galaxy("RefCode", KP_LongValue(tmp_rs.Fields("RefCode").Value)))
                    .Add(New NewGlobalConstant.Galaxy("Method", 2))
                    ' Read directly, without KP_LongValue, so a null RefCode raises an error that
                    ' the Catch block reports.
                    PlanningCode = tmp_rs.Fields("RefCode").Value
                    .Add(New NewGlobalConstant.Galaxy("RecType", 3))
                    .Add(New NewGlobalConstant.Galaxy("AdjRecType", 3))
                    .Add(New NewGlobalConstant.Galaxy("VchType", InventryVchtype))
                    .Add(New NewGlobalConstant.Galaxy("PartyCode", vchData.Party))
                    .Add(New NewGlobalConstant.Galaxy("ItemCode", ItemMasterCode))
                    .Add(New NewGlobalConstant.Galaxy("MCCode", vchData.MatCent))
                    .Add(New NewGlobalConstant.Galaxy("BinCode", tmp_rs.Fields("BinCode").Value))
                    .Add(New NewGlobalConstant.Galaxy("RefGrp", 0))
                    ' MainQty, AltQty and SubQty are all filled from the same planning column v3.
                    .Add(New NewGlobalConstant.Galaxy("MainQty", KP_DoubleValue(tmp_rs.Fields("v3").Value, 0)))
                    .Add(New NewGlobalConstant.Galaxy("AltQty", KP_DoubleValue(tmp_rs.Fields("v3").Value, 0)))
                    .Add(New NewGlobalConstant.Galaxy("SubQty", KP_DoubleValue(tmp_rs.Fields("v3").Value, 0)))
                    .Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(0, 0)))

                    Dim Para1 As String = tmp_rs.Fields("Para1").Value
                    Dim Para2 As String = tmp_rs.Fields("Para2").Value
                    Dim Para3 As String = tmp_rs.Fields("Para3").Value
                    Dim Para4 As String = tmp_rs.Fields("Para4").Value
                    Dim Para5 As String = tmp_rs.Fields("Para5").Value
                    Dim ItemGrp As Long = tmp_rs.Fields("ItemGrp").Value
                    Dim ItemGrpHDR As MasterStuctures.udtMasterItemGrp
                    ItemGrpHDR = MasterStuctures.LoadItemGrpMaster(ItemGrp)
                    ' Overwrites form-level state for every row, so after the loop ConfigParam
                    ' reflects the last row's item group.
                    Me.ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrp)
                    ' When the group's ParameterConfigType is 0, the code lookups below receive -1
                    ' as the group instead of the real group code.
                    If ItemGrpHDR.ParameterConfigType = 0 Then
                        ItemGrp = -1
                    End If

                    ' Only the first ConfigParam.SrNo parameters are checked. For example, with
                    ' SrNo = 3, only Para1 to Para3 can be converted, and Para4 and Para5 stay as
                    ' read.
                    For j = 0 To Me.ConfigParam.SrNo - 1
                        If j = 0 And Me.ConfigParam.Predefine1 = 1 Then
                            ' A predefined parameter's name is replaced by the "@#@#@#" prefix
                            ' followed by the code that MasterParaName2Code returns for that name
                            ' at position 1.
                            Para1 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Para1, 1, 0, ItemGrp)
                        ElseIf j = 1 And Me.ConfigParam.Predefine2 = 1 Then
                            Para2 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Para2, 2, 0, ItemGrp)
                        ElseIf j = 2 And Me.ConfigParam.Predefine3 = 1 Then
                            Para3 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Para3, 3, 0, ItemGrp)
                        ElseIf j = 3 And Me.ConfigParam.Predefine4 = 1 Then
                            Para4 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Para4, 4, 0, ItemGrp)
                        ElseIf j = 4 And Me.ConfigParam.Predefine5 = 1 Then
                            Para5 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Para5, 5, 0, ItemGrp)
                        End If
                    Next
                    .Add(New NewGlobalConstant.Galaxy("Para1", KP_StringValue(Para1)))
                    .Add(New NewGlobalConstant.Galaxy("Para2", KP_StringValue(Para2)))
                    .Add(New NewGlobalConstant.Galaxy("Para3", KP_StringValue(Para3)))
                    .Add(New NewGlobalConstant.Galaxy("Para4", KP_StringValue(Para4)))
                    .Add(New NewGlobalConstant.Galaxy("Para5", KP_StringValue(Para5)))
                    .Add(New NewGlobalConstant.Galaxy("Narration", KP_StringValue("")))

                    ' Dated, DueDate and MfgDate all take the voucher date, formatted as
                    ' dd-MMM-yyyy and wrapped in # delimiters, because the value is placed into
                    ' the SQL unchanged.
                    .Add(New NewGlobalConstant.Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                    .Add(New NewGlobalConstant.Galaxy("DueDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                    .Add(New NewGlobalConstant.Galaxy("MfgDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                    .Add(New NewGlobalConstant.Galaxy("V1", KP_DoubleValue(0, 0)))
                    .Add(New NewGlobalConstant.Galaxy("V2", KP_DoubleValue(0, 0)))
                    .Add(New NewGlobalConstant.Galaxy("V3", KP_DoubleValue(0, 0)))
                    .Add(New NewGlobalConstant.Galaxy("V4", KP_DoubleValue(0, 0)))
                    .Add(New NewGlobalConstant.Galaxy("V5", KP_DoubleValue(0, 0)))
                    .Add(New NewGlobalConstant.Galaxy("V6", KP_DoubleValue(0, 0)))
                    .Add(New NewGlobalConstant.Galaxy("T1", KP_StringValue("")))
                    .Add(New NewGlobalConstant.Galaxy("T2", KP_StringValue("")))
                    .Add(New NewGlobalConstant.Galaxy("T3", KP_StringValue("")))
                    .Add(New NewGlobalConstant.Galaxy("T4", KP_StringValue("")))
                    .Add(New NewGlobalConstant.Galaxy("T5", KP_StringValue("")))
                End With
                Sql = ""
                Sql &= "UPDATE VchItemRef set "
                ' Builds a comma-separated "column = value" list. Values are concatenated
                ' verbatim, so each ColumnValue must already be a valid SQL literal.
                For ColIndex As Integer = 0 To ListCollect.Count - 1
                    Dim GxItem As NewGlobalConstant.Galaxy = ListCollect(ColIndex)
                    If ColIndex > 0 Then Sql &= ","
                    Sql = Sql & GxItem.ColumnName & " = " & GxItem.ColumnValue
                    GxItem = Nothing
                Next
                ' Targets exactly the stub row inserted above for this RowIndex.
                Sql &= " where SrNo = " & RowIndex + 1 & " and ItemCode =  " & ItemMasterCode & " and Method = 2  and FormID = '" & Me.FormID & "'"
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(Sql, 1)
                tmp_rs.MoveNext()
                ' Incremented after each row, so the next planning row gets the next SrNo.
                RowIndex += 1
            End While
            Dim tmp_SaleRs As New ADODB.Recordset
            ' Takes v3 from tran1 for the voucher of one VchItemRef row that references the last
            ' PlanningCode. When no planning rows matched, the lookup uses 0.
            tmp_SaleRs = GlobalConstant.C_EQ.RunSqlQueryReturn("SELECT v3 from tran1 where  vchcode = (select top 1 vchcode from VchItemRef where refcode = " & PlanningCode & ") ", 1)
            ' With no matching transaction, the sale type box keeps its current text.
            If tmp_SaleRs.RecordCount > 0 Then
                Me.txtSaleType.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(tmp_SaleRs.Fields("v3").Value)
            End If
        Catch ex As Exception
            ' Failures are only shown to the user. Deletes and rows already written before the
            ' error are not undone.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Empty handler; changing the tax selection has no effect here.
    ''' </summary>
    Private Sub TaxList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TaxList.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Execute when the Itembarcode lostfocus
    ''' </summary>
    Private Sub txtItemBarcode_Text_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtItemBarcode.Text_LostFocus

    End Sub
    ''' <summary>
    ''' Execute when validate the Itembarcode
    ''' </summary>
    Private Sub txtItemBarcode_Text_Validate(sender As System.Object) Handles txtItemBarcode.Text_Validate
        ' The barcode box is hidden only on validation, because the LostFocus handler above does
        ' nothing.
        Me.txtItemBarcode.Visible = False

    End Sub
    ''' <summary>
    ''' Empty handler; keys pressed in ListMaster are not processed here.
    ''' </summary>
    Private Sub ListMaster_KeyDown(sender As Object, e As KeyEventArgs) Handles ListMaster.KeyDown

    End Sub


    ''' <summary>
    ''' Empty handler; loading ListMaster runs no code here.
    ''' </summary>
    Private Sub ListMaster_Load(sender As Object, e As EventArgs) Handles ListMaster.Load
    End Sub
End Class
