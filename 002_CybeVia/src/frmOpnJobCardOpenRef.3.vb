' Fills the job-card reference grid from the stored reference rows for the current Refcode, and
' tidies the form whenever a grid cell takes focus. loadModify reads the VchItemRef rows and
' writes each one into the next grid row, turning master codes into names and formatting
' quantities and amounts. It adds unit details from each item's master record. It then looks up
' the matching job card in tran1 to fill and lock the header date and party. The focus handler
' hides the separate entry controls while the user moves around the grid.
Imports ADODB
Imports GALRAZO
Partial Public Class FrmOpnJobCardOpenRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows are written by index starting at zero and none are added here, so the grid must already
    ''' hold at least as many rows as the query returns.
    ''' </summary>
    Private Sub loadModify()
        Dim StrSQR As String
        Dim Obj As Recordset
        Dim IntLoop As Integer

        ' Refcode is concatenated without quotes, so the SQL compares refcode as a number.
        StrSQR = "select * from VchItemRef where refcode=" & Refcode & ""
        Obj = New ADODB.Recordset
        Obj = C_EQ.RunSqlQueryReturn(StrSQR, 1)
        IntLoop = 0
        ' If no rows come back, the grid and header controls are left exactly as they were.
        If Obj.RecordCount > 0 Then

            Do Until Obj.EOF
                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_MC).Value = C_MS.MasterCode2Name(Obj.Fields("MCCode").Value)
                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_Bin).Value = C_MS.MasterCode2Name(Obj.Fields("BinCode").Value)
                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_RefNo).Value = Obj.Fields("RefNo").Value
                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_JobCardNo).Value = Obj.Fields("T5").Value
                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_ItemName).Value = C_MS.MasterCode2Name(Obj.Fields("ItemCode").Value)

                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_Param1).Value = Obj.Fields("Para1").Value
                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_Param2).Value = Obj.Fields("Para2").Value
                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_Param3).Value = Obj.Fields("Para3").Value
                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_Param4).Value = Obj.Fields("Para4").Value
                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_Param5).Value = Obj.Fields("Para5").Value

                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_BCN).Value = Obj.Fields("T1").Value
                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_LotNo).Value = Obj.Fields("T2").Value
                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_TrackId).Value = Obj.Fields("T3").Value

                ' The main quantity uses QtyDecimal, while the alternate and sub quantities both
                ' use AltQtyDecimal.
                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_MQ).Value = KPCurrencyFormat(Obj.Fields("MainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_AQ).Value = KPCurrencyFormat(Obj.Fields("AltQty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_SQ).Value = KPCurrencyFormat(Obj.Fields("SubQty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)


                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_DueDate).Value = Format(Obj.Fields("DueDate").Value, "dd-MM-yyyy")

                ' The unit price is derived as Amount / MainQty. For example, Amount 250 with
                ' MainQty 4 shows 62.50. A zero or negative quantity shows 0.00, which avoids a
                ' division by zero.
                If Obj.Fields("MainQty").Value > 0 Then
                    KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_Price).Value = KPCurrencyFormat(CDbl(Obj.Fields("Amount").Value) / CDbl(Obj.Fields("MainQty").Value), 2)
                Else
                    KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_Price).Value = KPCurrencyFormat(0, 2)
                End If
                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_Amt).Value = KPCurrencyFormat(Obj.Fields("Amount").Value, 2)


                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_Process).Value = C_MS.MasterCode2Name(Obj.Fields("v4").Value)
                ' The party cell keeps the raw code rather than going through MasterCode2Name.
                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_Party).Value = Obj.Fields("PartyCode").Value
                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_RefCode).Value = Obj.Fields("Refcode").Value

                Dim UDTSPDT As NewMasterService.udtMasterItem
                ' The item master is loaded once per row to supply the group, unit names,
                ' conversion factors and the parameter flag used below.
                UDTSPDT = C_NMS.LoadItemMaster(Obj.Fields("ItemCode").Value, "", False, 0, 9, Date.MinValue, 0)
                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_ItemGrp).Value = UDTSPDT.UnderGrp

                ' AltConType 0 labels the factor as alternate per main unit and 1 as main per
                ' alternate. Any other value leaves the cell as it was.
                If UDTSPDT.AltConType = 0 Then
                    KpGridW1.Grid.Rows.Item(IntLoop).Cells(Item_ConFTypeAU).Value = UDTSPDT.AltUnitName & "/" & UDTSPDT.MainUnitName
                End If
                If UDTSPDT.AltConType = 1 Then
                    KpGridW1.Grid.Rows.Item(IntLoop).Cells(Item_ConFTypeAU).Value = UDTSPDT.MainUnitName & "/" & UDTSPDT.AltUnitName
                End If

                ' subConType 0 to 3 chooses among sub/alt, alt/sub, sub/main and main/sub labels.
                ' Other values leave the cell unchanged.
                If UDTSPDT.subConType = 0 Then
                    KpGridW1.Grid.Rows.Item(IntLoop).Cells(Item_ConFTypeSU).Value = UDTSPDT.SubUnitName & "/" & UDTSPDT.AltUnitName
                End If
                If UDTSPDT.subConType = 1 Then
                    KpGridW1.Grid.Rows.Item(IntLoop).Cells(Item_ConFTypeSU).Value = UDTSPDT.AltUnitName & "/" & UDTSPDT.SubUnitName
                End If
                If UDTSPDT.subConType = 2 Then
                    KpGridW1.Grid.Rows.Item(IntLoop).Cells(Item_ConFTypeSU).Value = UDTSPDT.SubUnitName & "/" & UDTSPDT.MainUnitName
                End If
                If UDTSPDT.subConType = 3 Then
                    KpGridW1.Grid.Rows.Item(IntLoop).Cells(Item_ConFTypeSU).Value = UDTSPDT.MainUnitName & "/" & UDTSPDT.SubUnitName
                End If

                KpGridW1.Grid.Rows.Item(IntLoop).Cells(Item_ConFAU).Value = UDTSPDT.AltConFact
                KpGridW1.Grid.Rows.Item(IntLoop).Cells(Item_ConFSU).Value = UDTSPDT.SubConFact

                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_MU).Value = UDTSPDT.MainUnitName
                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_AU).Value = UDTSPDT.AltUnitName
                KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_SU).Value = UDTSPDT.SubUnitName

                ' Parameter entry is marked "Y" only when both the global setting and the item's
                ' own flag are true.
                If GlobalConstant.ConfInventoryVij.ParameterDetails And UDTSPDT.ParameterDet Then
                    KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_EnbleParam).Value = "Y"
                Else
                    KpGridW1.Grid.Rows.Item(IntLoop).Cells(GrdTag_EnbleParam).Value = "N"
                End If

                ' These header controls are overwritten on every pass, so after the loop they hold
                ' the last record's job card and date.
                Me.txtType2.ListBox1.Text = Obj.Fields("T5").Value
                Me.txtType2.TextBox1.Text = Obj.Fields("T5").Value
                Me.txtDate1.TextBox1.Text = Format(Obj.Fields("Dated").Value, "dd-MM-yyyy")


                StrSQR = "select distinct dated,V1,(select name from master1 where code=tran1.V1) as pname "
                StrSQR = StrSQR & "  ,V5,(select name from master1 where code=tran1.v5) as Iname "
                ' Single quotes are doubled so the job card number stays inside the string
                ' literal. ltrim lets stored numbers with leading spaces still match. The lookup
                ' is restricted to voucher type 42.
                StrSQR = StrSQR & " from tran1 where ltrim(vchno)='" & Replace(Me.txtType2.TextBox1.Text, "'", "''") & "' and vchtype=42"
                Dim Obj1 As Recordset
                Obj1 = C_EQ.RunSqlQueryReturn(StrSQR, 1)
                ' The label is cleared first so a job card without an item name leaves no text
                ' from an earlier row.
                Me.Label1.Text = ""
                ' When the job card exists, its date and party replace the header values and are
                ' locked. Otherwise the user can edit both fields.
                If Obj1.RecordCount > 0 Then
                    If Not IsDBNull(Obj1.Fields("dated").Value) Then Me.txtDate1.TextBox1.Text = Format(Obj1.Fields("dated").Value, "dd-MM-yyyy")
                    If Not IsDBNull(Obj1.Fields("pname").Value) Then Me.txtParty.TextBox1.Text = Obj1.Fields("pname").Value
                    If Not IsDBNull(Obj1.Fields("Iname").Value) Then Me.Label1.Text = "Item to be Produced : " & Obj1.Fields("Iname").Value
                    Me.txtDate1.Enabled = False
                    Me.txtParty.Enabled = False
                Else
                    Me.txtDate1.Enabled = True
                    Me.txtParty.Enabled = True
                End If
                ' The grid row index and the recordset advance together, keeping row N paired with
                ' record N.
                IntLoop = IntLoop + 1
                Obj.MoveNext()
            Loop
        End If
    End Sub


    ''' <summary>
    ''' Restores the grid's colours and hides the entry controls, so that only the grid remains
    ''' active while focus moves between cells.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(sender As Object, e As EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.BackColor = Color.Transparent
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        Me.txtMC.Visible = False
        Me.txtBin.Visible = False
        Me.txtItem.Visible = False
        Me.txtProcess.Visible = False
        Me.txtDate.Visible = False
        Me.txtVchNo.Visible = False
        Me.txtMainQty.Visible = False
    End Sub

End Class
