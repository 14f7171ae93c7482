' Handles the item form's quit prompt, the unit and conversion fields, and the loading of
' opening-stock bin details. Leaving a unit field decides whether stock is maintained for the
' item. Leaving the conversion type or factor recomputes opening alternate stock from stock
' quantity and factor. BlankGrid empties the alias and W1 grids and the MasterBinItem table.
' GetBinDetails reads that table back for one grid row and passes each bin entry to the
' serial-number, batch, parameter and MRP methods, all writing into the record passed by
' reference. Shared values such as YesNoClick, ModMasterCode and the GlobalConstant settings tie
' these handlers to the message forms and the rest of the item screen.
Partial Public Class frmItem
    Inherits System.Windows.Forms.Form

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' Master_F3 and Master_AltM are cleared before the prompt, so they stay cleared even if
        ' the user then chooses not to quit.
        Me.Enabled = True
        GlobalConstant.Master_F3 = ""

        GlobalConstant.Master_AltM = ""

        '' Start - Prompt if the user wants to quit
        YesNoClick = 0
        ' YesNoClick was reset to 0 just above, so the quit goes ahead only if the dialog sets it
        ' to a nonzero value; closing the box any other way keeps the form open.
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        ' Disposing the default instance means the next use of frmMsgYesNo gets a fresh form.
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Then
            Exit Sub
        End If
        ' ModMasterCode2 takes the current item code only after the user confirms;
        ' bValidateTextBox is then held False for the Close call alone and set back to True
        ' afterwards.
        ModMasterCode2 = ModMasterCode
        '' End - Prompt if the user wants to quit

        bValidateTextBox = False : Me.Close() : bValidateTextBox = True
    End Sub

    Private Sub txtConType_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConType.Leave
        ' An empty factor defaults to 1 and an empty stock quantity to 0 before the arithmetic, so
        ' the multiply or divide below never works on an empty string.
        If Len(txtConFact.TextBox1.Text) = 0 Then Me.txtConFact.TextBox1.Text = KPCurrencyFormat(1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        If Len(txtStkQty.TextBox1.Text) = 0 Then Me.txtStkQty.TextBox1.Text = KPCurrencyFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)

        ' Index 0 multiplies and any other index divides. Stock 10 with factor 12 gives 120 for
        ' index 0 and 10/12 = 0.8333 otherwise, and the result is passed on with ItemPriceDecimal
        ' as the decimals.
        If txtConType.ListBox1.SelectedIndex = 0 Then
            Me.txtOpAltStk.TextBox1.Text = KPCurrencyFormat(Me.txtStkQty.TextBox1.Text * Me.txtConFact.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        Else
            Me.txtOpAltStk.TextBox1.Text = KPCurrencyFormat(Me.txtStkQty.TextBox1.Text / Me.txtConFact.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If
    End Sub

    Private Sub txtSubConType_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubConType.Leave

    End Sub
    Private Sub txtUnit_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnit.Leave

        ' Compares the code that MasterName2Code returns for the unit with the UNIT_COMMON_NOS
        ' default.
        If C_MS.MasterName2Code(txtUnit.TextBox1.Text, ConstMasters.Unit, 0) = enmDefaultMaster.UNIT_COMMON_NOS Then
            ' With a blank item name nothing changes on a match, so the maintain-stock flag keeps
            ' whatever it last held.
            If Len(Trim(txtName.TextBox1.Text)) > 0 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Warning"
                frmMsgOk.lblMsg.Text = "Stock of this item will not reflect in stock report and don't allow user to enter any stock in opening balance. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Me.txtMaintainStk.TextBox1.Text = "N"
                Me.txtMaintainStk.Enabled = False
                Me.txtAltUnit.TextListLocked = TextListLocked.LockTrue
                Me.txtSubUnit.TextListLocked = TextListLocked.LockTrue
            End If
        Else
            Me.txtMaintainStk.TextBox1.Text = "Y"
            Me.txtMaintainStk.Enabled = True
            ' Alternate and sub units are unlocked only while the main unit list is itself
            ' unlocked, so a locked main unit keeps them locked.
            If Me.txtUnit.TextListLocked = TextListLocked.LockFalse Then
                Me.txtAltUnit.TextListLocked = TextListLocked.LockFalse
                Me.txtSubUnit.TextListLocked = TextListLocked.LockFalse
            End If
        End If
    End Sub

    Private Sub txtAltUnit_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltUnit.GotFocus

    End Sub
    Private Sub txtAltUnit_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltUnit.Leave
        ' Applies the same UNIT_COMMON_NOS check to the alternate unit, without the name test or
        ' warning. Whichever unit field is left last sets the maintain-stock flag.
        If C_MS.MasterName2Code(txtAltUnit.TextBox1.Text, ConstMasters.Unit, 0) = enmDefaultMaster.UNIT_COMMON_NOS Then
            Me.txtMaintainStk.TextBox1.Text = "N"
            Me.txtMaintainStk.Enabled = False
        Else
            Me.txtMaintainStk.TextBox1.Text = "Y"
            Me.txtMaintainStk.Enabled = True
        End If
    End Sub
    Private Sub txtSubUnit_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubUnit.Leave
        ' Applies the same rule to the sub unit.
        If C_MS.MasterName2Code(txtSubUnit.TextBox1.Text, ConstMasters.Unit, 0) = enmDefaultMaster.UNIT_COMMON_NOS Then
            Me.txtMaintainStk.TextBox1.Text = "N"
            Me.txtMaintainStk.Enabled = False
        Else
            Me.txtMaintainStk.TextBox1.Text = "Y"
            Me.txtMaintainStk.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Runs the same recompute as txtConType_Leave, so leaving either the type or the factor keeps
    ''' opening alternate stock in step. A change to one handler must be copied to the other.
    ''' </summary>
    Private Sub txtConFact_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConFact.Leave
        If Len(txtConFact.TextBox1.Text) = 0 Then Me.txtConFact.TextBox1.Text = KPCurrencyFormat(1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        If Len(txtStkQty.TextBox1.Text) = 0 Then Me.txtStkQty.TextBox1.Text = KPCurrencyFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)

        If txtConType.ListBox1.SelectedIndex = 0 Then
            Me.txtOpAltStk.TextBox1.Text = KPCurrencyFormat(Me.txtStkQty.TextBox1.Text * Me.txtConFact.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        Else
            Me.txtOpAltStk.TextBox1.Text = KPCurrencyFormat(Me.txtStkQty.TextBox1.Text / Me.txtConFact.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If

    End Sub
    Private Sub txtSubConFact_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubConFact.Leave

    End Sub
    'For Sale Rate Applicable On
    Private Sub txtSaleAppOn_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSaleAppOn.GotFocus

    End Sub
    'For Sale Rate Applicable On
    Private Sub txtSaleAppOn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSaleAppOn.Load

    End Sub

    Private Sub txtPurAppOn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPurAppOn.Load

    End Sub

    Private Sub txtSubAppOn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub BlankGrid()
        Dim i As Integer
        Dim J As Integer
        ' Clears rows from the top and stops at the first row whose first cell is empty. Filled
        ' rows must therefore be contiguous; rows after a gap are left as they are.
        For i = 0 To Me.KpGridMultiAlias.Grid.RowCount - 1

            If Len(Me.KpGridMultiAlias.Grid.Item(0, i).Value) = 0 Then Exit For
            For J = 0 To Me.KpGridMultiAlias.Grid.ColumnCount - 1

                Me.KpGridMultiAlias.Grid.Item(J, i).Value = Nothing

            Next
        Next
        ' Applies the same top-down clearing to KpGridW1.
        For i = 0 To Me.KpGridW1.Grid.RowCount - 1

            If Len(Me.KpGridW1.Grid.Item(0, i).Value) = 0 Then Exit For
            For J = 0 To Me.KpGridW1.Grid.ColumnCount - 1

                Me.KpGridW1.Grid.Item(J, i).Value = Nothing

            Next
        Next
        Dim oDbRs As New ADODB.Recordset
        Dim strsql As String
        ' Has no filter, so bin details for every grid row are dropped along with the grids.
        strsql = "delete  FROM MasterBinItem  "
        oDbRs = C_EQ.RunTmpSqlQueryExecute(strsql, 1)
    End Sub
    Private Sub GetBinDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As GALRAZO.MasterConfig.udtMasterOpnItem)
        Dim Count As Integer
        Dim oDbRs As New ADODB.Recordset
        Dim strsql As String

        ' MCSrNo is one-based, so grid row 0 reads the bins stored with MCSrNo 1, in SrNo order.
        strsql = "SELECT *  FROM MasterBinItem  where MCSrNo = " & GridRowIndex + 1 & " order by SrNo "

        oDbRs = C_EQ.RunTmpSqlQueryExecute(strsql, 1)

        Count = 0
        Do Until oDbRs.EOF

            ' Writes into slot Count before growing the array, so udtItemBinRef must already have
            ' a slot 0 when this method is called.
            With OpnItmInfo.udtItemBinRef(Count)

                .SrNo = oDbRs.Fields("SrNo").Value
                .MCSrNo = oDbRs.Fields("MCSrNo").Value
                .MCCode = oDbRs.Fields("MasterCode1").Value
                .Bin = oDbRs.Fields("MasterCode2").Value
                ' Quantities and amounts are passed with 2 decimals, not the configured decimal
                ' settings. Amount and NetAmt both come from column v4.
                .MainQty = KPCurrencyFormat(oDbRs.Fields("v1").Value, 2)
                .AltQty = KPCurrencyFormat(oDbRs.Fields("v2").Value, 2)
                .SubQty = KPCurrencyFormat(oDbRs.Fields("v3").Value, 2)
                .Amount = KPCurrencyFormat(oDbRs.Fields("v4").Value, 2)
                .NetAmt = KPCurrencyFormat(oDbRs.Fields("v4").Value, 2)
                ' Count, the bin's position in this list, is passed as the grid index and the bin
                ' code as the key, so each detail method fills the entry just built.
                GetSerialNumberDetails(Count, OpnItmInfo.udtItemBinRef(Count), .Bin)
                GetBatchNumberDetails(Count, OpnItmInfo.udtItemBinRef(Count), .Bin)
                GetParameterDetails(Count, OpnItmInfo.udtItemBinRef(Count), .Bin)
                GetMRPWiseDetails(Count, OpnItmInfo.udtItemBinRef(Count), .Bin)
                Count = Count + 1
            End With
            ' Growing the array after every record leaves one empty trailing slot: two bins fill
            ' indices 0 and 1 and leave 2 empty.
            ReDim Preserve OpnItmInfo.udtItemBinRef(Count)
            oDbRs.MoveNext()
        Loop
        oDbRs.Close()
    End Sub
    Private Sub GetSerialNumberDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As GALRAZO.MasterConfig.udtMasterOpnItemMCBin, ByRef BinCode As Long)
        Dim Count As Integer
        Dim oDbRs As New ADODB.Recordset
        Dim strsql As String

        ' Serial numbers are selected by BinCode alone, in GridSN order.
        strsql = "SELECT *  FROM ItemSerialNumer  where   BinCode = " & BinCode & " order by GridSN "
        oDbRs = C_EQ.RunTmpSqlQueryExecute(strsql, 1)

        Count = 0
        ' ReDim Preserve to index 0 makes sure slot 0 exists before the loop writes to it. An
        ' array that was longer is cut back to that single slot.
        ReDim Preserve OpnItmInfo.udtItemSRNoRef(Count)

        Do Until oDbRs.EOF
            With OpnItmInfo.udtItemSRNoRef(Count)

                ' Voucher code, type and number are left blank. VchItemSN is the bin position plus
                ' 1, and ItemCode comes from the shared ModMasterCode.
                .VchCode = 0
                .VchType = 0
                .VchNo = ""
                .VchItemSN = GridRowIndex + 1
                .Dated = oDbRs.Fields("Dated").Value
                .ItemCode = ModMasterCode
                .MCCode = oDbRs.Fields("MCCode").Value
                .BINCode = oDbRs.Fields("BINCode").Value
                ' GridSN is renumbered 1, 2, 3 in read order rather than copied from the stored
                ' column.
                .GridSN = Count + 1
                .AutoSrNo = oDbRs.Fields("AutoSrNo").Value
                ' MonthVal and WarrantyMonth are set to fixed values here, not read from the row.
                .MonthVal = 4
                .WarrantyMonth = 0
                .SerialNum = oDbRs.Fields("SerialNo").Value
                .AltUnit = oDbRs.Fields("AltQty").Value
                .SubUnit = oDbRs.Fields("SubQty").Value
                .MRP = oDbRs.Fields("MRP").Value
                ' Only the three sale prices go through KPCurrencyFormat with 2 decimals. MRP and
                ' the main, alternate and sub prices are taken as stored.
                .SalePrice1 = KPCurrencyFormat(oDbRs.Fields("SalePrice1").Value, 2)
                .SalePrice2 = KPCurrencyFormat(oDbRs.Fields("SalePrice2").Value, 2)
                .SalePrice3 = KPCurrencyFormat(oDbRs.Fields("SalePrice3").Value, 2)
                .Desc1 = oDbRs.Fields("Des1").Value
                .Desc2 = oDbRs.Fields("Des2").Value
                .Desc3 = oDbRs.Fields("Des3").Value
                .Desc4 = oDbRs.Fields("Des4").Value
                .Desc5 = oDbRs.Fields("Des5").Value
                .Desc6 = oDbRs.Fields("Des6").Value
                .Desc7 = oDbRs.Fields("Des7").Value
                .Desc8 = oDbRs.Fields("Des8").Value
                .Desc9 = oDbRs.Fields("Des9").Value
                .Desc10 = oDbRs.Fields("Des10").Value
                .Desc11 = oDbRs.Fields("Des11").Value
                .Desc12 = oDbRs.Fields("Des12").Value
                .Desc13 = oDbRs.Fields("Des13").Value
                .Desc14 = oDbRs.Fields("Des14").Value
                .Desc15 = oDbRs.Fields("Des15").Value
                .Desc16 = oDbRs.Fields("Des16").Value
                .Desc17 = oDbRs.Fields("Des17").Value
                .Desc18 = oDbRs.Fields("Des18").Value
                .Desc19 = oDbRs.Fields("Des19").Value
                .Desc20 = oDbRs.Fields("Des20").Value
                .MainAmount = oDbRs.Fields("v1").Value
                .MainAfterDiscount = oDbRs.Fields("v2").Value
                .MainRsCosting = oDbRs.Fields("v3").Value
                .Supplier = oDbRs.Fields("Supplier").Value

                .v1 = oDbRs.Fields("V1").Value
                .v2 = oDbRs.Fields("V2").Value
                .v3 = oDbRs.Fields("V3").Value
                .v4 = oDbRs.Fields("V4").Value
                .v5 = oDbRs.Fields("V5").Value
                .MainPrice = oDbRs.Fields("MainPrice").Value
                .AltPrice = oDbRs.Fields("AltPrice").Value
                .SubPrice = oDbRs.Fields("SubPrice").Value
                Count = Count + 1
            End With
            ' As in GetBinDetails, the array ends one slot longer than the number of serials read,
            ' so a bin with no serials leaves only the empty slot 0.
            ReDim Preserve OpnItmInfo.udtItemSRNoRef(Count)
            oDbRs.MoveNext()
        Loop
        oDbRs.Close()
    End Sub
End Class
