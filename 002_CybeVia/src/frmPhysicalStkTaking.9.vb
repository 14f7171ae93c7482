' Validates scanned serial numbers, writes grid lines to working tables, saves the voucher, and
' loads a line's serial-number and batch details for a physical stock count. Everything is keyed
' by the form's FormID. Each grid line becomes a PhysicalStkTrack row whose SrNo is the grid
' index. cmdSave_Click rebuilds vchData from those rows through CvsetLoadDataFromInsertGrid, fills
' the header from the form's controls and hands it to SaveData.SaveInvVoucher. The serial and
' batch loaders read VchItemSerialNumer and VchBatchDetails with a 1-based line number,
' InventryVchtype and a bin. ModVchCode is shared state: above zero, it names the voucher being
' modified.
Imports ADODB
Imports GALRAZO

Partial Public Class frmPhysicalStkTaking
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True and clears the whole grid row when the serial typed in txtItemBarcode is
    ''' rejected; returns False when both checks pass. The check reads the textbox, not the
    ''' BarcodeSrno argument. Unknown serials also blank the textbox. Serials that fail the stock
    ''' check keep the text so it can be corrected.
    ''' </summary>
    Private Function BarcodeSrno_Error(ByRef BarcodeSrno As String, ByRef GridRowIndex As Integer, ByRef WarrantyMonth As Integer, Optional ByRef ItemCode As Long = 0) As Boolean
        BarcodeSrno_Error = False
        Dim Rst As Recordset
        Dim StrQry As String
        Dim RowInd As Integer
        Dim GridColInd As Integer
        ' The list starts with two fixed quoted entries, so it is never empty even when this form
        ' has no serial rows yet.
        Dim Str As String = "'-99999','-22222'"
        Rst = New Recordset
        StrQry = "SELECT *  FROM VchItemSerialNumer where  FormID = '" & Replace(FormID, "'", "''") & "' "
        Rst = C_EQ.RunTmpSqlQueryExecute(StrQry, 1)
        While Not Rst.EOF
            ' Each serial on this form is appended as a quoted item with apostrophes doubled, e.g.
            ' O'K becomes ,'O''K'. The result is a comma-separated quoted list passed to the stock
            ' check below.
            Str = Str & ",'" & Replace(System.Convert.ToString(Rst.Fields("SerialNo").Value), "'", "''") & "'"
            Rst.MoveNext()
        End While

        ' The first check is existence for the item. The second runs only for known serials and
        ' passes the voucher date and the serials already used on this form.
        If C_MS.SerialNumberIsExist(ItemCode, txtItemBarcode.TextBox1.Text) = False Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Serial Number !"
            frmMsgOk.lblMsg.Text = "Serial Number not found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' Every cell of the offending row is emptied, so no partial line is left behind for
            ' UpdateRowSetting or the save.
            For GridColInd = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GridColInd).Value = ""
            Next
            txtItemBarcode.Visible = True
            txtItemBarcode.TextBox1.Text = ""
            txtItemBarcode.Focus()
            BarcodeSrno_Error = True
        ElseIf C_MS.GetBarcodeSerialNumberIfExist(ItemCode, txtItemBarcode.TextBox1.Text, vchData.VchDate, Str) = False Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Serial Number !"
            frmMsgOk.lblMsg.Text = "Serial Number : " & txtItemBarcode.TextBox1.Text & "  is going negative."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            For GridColInd = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GridColInd).Value = ""
            Next
            txtItemBarcode.Visible = True
            txtItemBarcode.Focus()
            BarcodeSrno_Error = True
        Else
            'NOP
        End If
    End Function

    Private Sub txtNumber_Text_LostFocus(sender As Object, e As EventArgs) Handles txtNumber.Text_LostFocus
        If Val(txtNumber.TextBox1.Text) = 0 Then
            ' The editor is hidden whatever was entered, because the next line hides it
            ' unconditionally; focus then returns to the grid.
            txtNumber.Visible = CBool("0.00")
        End If
        txtNumber.Visible = False
        KpGridW1.Focus()
    End Sub

    ' A grid line into its working PhysicalStkTrack row (SrNo = grid index) in the columns
    ' CvsetLoadDataFromInsertGrid reads back: unit codes, conversion types as numbers (as
    ' frmInventryVch stores them), the header location as MCCode, descriptions from vchData.
    Private Async Sub UpdateRowSetting(GridRowIndex As Integer, GridColIndex As Integer, Optional ByVal ItemTaxCat As Long = 0)
        Dim R As DataGridViewRow = KpGridW1.Grid.Rows(GridRowIndex)
        ' A row with no item name writes nothing, so an existing PhysicalStkTrack row for that
        ' index keeps its earlier values.
        If Len(R.Cells(GrdTag_Item).Value) = 0 Then Exit Sub
        ' U turns a unit name in a cell into its master code (master type 8). T reads a cell as
        ' text, with & "" giving an empty string for an empty cell.
        Dim U As Func(Of Integer, Long) = Function(c) C_MS.MasterName2Code(R.Cells(c).Value & "", 8, 0)
        ' N strips thousands separators before Val, e.g. "1,250.50" becomes 1250.5. Text that is
        ' not numeric gives 0.
        Dim N As Func(Of Integer, Double) = Function(c) Val(Replace(R.Cells(c).Value & "", ",", ""))
        Dim T As Func(Of Integer, String) = Function(c) R.Cells(c).Value & ""
        Dim Main As String = T(GrdTag_MainUnit), Alt As String = T(GrdTag_AltUnit), Subu As String = T(GrdTag_SubUnit)
        ' The sub-unit conversion type is the position of the cell text among four fixed pairings.
        ' With Main "Box", Alt "Ctn" and Sub "Pcs": "Pcs/Ctn"=0, "Ctn/Pcs"=1, "Pcs/Box"=2,
        ' "Box/Pcs"=3. Text that matches none gives -1, which Math.Max raises to 0.
        Dim TypeSU As Integer = Math.Max(0, Array.IndexOf(New String() {Subu & "/" & Alt, Alt & "/" & Subu, Subu & "/" & Main, Main & "/" & Subu}, T(GrdTag_ConFTypeSU)))
        Dim G As InventryVoucherUDT.TranInvBodyDetails = vchData.GridInfo(GridRowIndex)
        ' Inserting the key row first makes the update below always hit exactly one row per FormID
        ' and grid index, whether the line is new or re-edited.
        If GlobalConstant.KP_Query("Select SrNo From PhysicalStkTrack where FormID = ? and SrNo = " & GridRowIndex, 2, FormID).EOF Then GlobalConstant.KP_Query("Insert into PhysicalStkTrack (FormID, SrNo) Values (?, " & GridRowIndex & ")", 2, FormID)
        ' ConFTypeAU is 1 only when the cell reads Main/Alt and that text differs from Alt/Main.
        ' So "Box/Ctn" gives 1, "Ctn/Box" gives 0, and when Main and Alt are the same name the
        ' result is 0. The ? placeholders bind in order to ItemName, SerialNo, ParaBCN, Para1-5,
        ' AddFld1-3, Desc1-20 and FormID, so the argument list below must keep that order.
        GlobalConstant.KP_Query("Update PhysicalStkTrack set SeriesCode = " & tmpSeriescode & ", TranType = " & InventryVchtype & ", ItemCode = " & C_MS.MasterName2Code(T(GrdTag_Item), 6, 0) & ", ItemName = ?, MCCode = " & C_MS.MasterName2Code(txtMC.TextBox1.Text, 11, 0) & ", " &
            "MainQty = " & N(GrdTag_MainQty) & ", MainUnit = " & U(GrdTag_MainUnit) & ", AltQty = " & N(GrdTag_AltQty) & ", AltUnit = " & U(GrdTag_AltUnit) & ", SubQty = " & N(GrdTag_SubQty) & ", SubUnit = " & U(GrdTag_SubUnit) & ", " &
            "ConFAU = " & N(GrdTag_ConFAU) & ", ConFTypeAU = " & If(T(GrdTag_ConFTypeAU) <> Alt & "/" & Main And T(GrdTag_ConFTypeAU) = Main & "/" & Alt, 1, 0) & ", ConFSU = " & N(GrdTag_ConFSU) & ", ConFTypeSU = " & TypeSU & ", MRP = " & N(GrdTag_MRP) & ", SerialNo = ?, ParaBCN = ?, " &
            "Para1 = ?, Para2 = ?, Para3 = ?, Para4 = ?, Para5 = ?, AddFld1 = ?, AddFld2 = ?, AddFld3 = ?, Desc1 = ?, Desc2 = ?, Desc3 = ?, Desc4 = ?, Desc5 = ?, Desc6 = ?, Desc7 = ?, Desc8 = ?, Desc9 = ?, Desc10 = ?, " &
            "Desc11 = ?, Desc12 = ?, Desc13 = ?, Desc14 = ?, Desc15 = ?, Desc16 = ?, Desc17 = ?, Desc18 = ?, Desc19 = ?, Desc20 = ? where FormID = ? and SrNo = " & GridRowIndex, 2,
            T(GrdTag_Item), T(GrdTag_SerialNo), T(GrdTag_UBC), T(GrdTag_Para1), T(GrdTag_Para2), T(GrdTag_Para3), T(GrdTag_Para4), T(GrdTag_Para5), T(GrdTag_ItemAddFld1), T(GrdTag_ItemAddFld2), T(GrdTag_ItemAddFld3),
            G.Desc1 & "", G.Desc2 & "", G.Desc3 & "", G.Desc4 & "", G.Desc5 & "", G.Desc6 & "", G.Desc7 & "", G.Desc8 & "", G.Desc9 & "", G.Desc10 & "",
            G.Desc11 & "", G.Desc12 & "", G.Desc13 & "", G.Desc14 & "", G.Desc15 & "", G.Desc16 & "", G.Desc17 & "", G.Desc18 & "", G.Desc19 & "", G.Desc20 & "", FormID)
        ' Runs after every row write, so the label reflects the row just stored.
        UpdateFormTotalLabel()
    End Sub

    Private Async Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim Indx As Integer
        Dim Gbin As Long
        Dim OpnItmInfo As InventryVoucherUDT.udtVchItemMCBin
        Dim SerialNumberId As Integer
        Dim BatchNumberId As Integer
        Dim ColCheck As Boolean
        Dim ClientDataset1 As ADODB.Recordset
        Dim StrDocNosave As String
        ' As frmVchPackingList's save: the count lines from the working PhysicalStkTrack rows and
        ' the header from the form; a modified voucher is replaced in place and the form closes.
        CvsetLoadDataFromInsertGrid()
        If vchData.GridInfo(0).ItemCode = 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Invalid Item Name S.No 1"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ' Disabled for the length of the save so a second click cannot start a second save of the
        ' same voucher.
        cmdSave.Enabled = False
        vchData.VchCode = ModVchCode
        vchData.VchType = InventryVchtype
        vchData.SeriesCode = tmpSeriescode
        vchData.VchDate = txtDateNepali.TextDateBefore
        ' The number is right-aligned in 20 characters, e.g. "45" becomes 18 spaces then "45".
        ' Numbers of different lengths then compare in numeric order as text.
        vchData.Vchno = txtVchNo.TextBox1.Text.PadLeft(20, " ")
        vchData.MatCent = C_MS.MasterName2Code(txtMC.TextBox1.Text, 11, 0)
        vchData.Narr1 = txtNarration1.TextBox1.Text
        vchData.Narr2 = txtNarration2.TextBox1.Text
        vchData.UserName = CurrentUser
        SaveData.SaveInvVoucher(vchData, InventryVchtype, Nothing, ModVchCode, FormID, CompanyInfoIxdatix.BooksFrom_Roman, False, False)
        cmdSave.Enabled = True
        ' A positive ModVchCode means an existing voucher was modified, so the form closes. A new
        ' voucher instead resets the header and grid for the next entry.
        If ModVchCode > 0 Then
            Me.Close()
        Else
            newVchSetting()
            BlankGrid()
        End If
    End Sub

    ''' <summary>
    ''' Fills OpnItmInfo.udtItemSRNoRef from this form's serial rows for one grid line (1-based
    ''' VchItemSN), voucher type and bin, in GridSN order. OpnItmInfo.MasterCode must be set before
    ''' the call because each entry copies it as ItemCode. With no matching rows the array is left
    ''' untouched.
    ''' </summary>
    Private Sub GetSerialNumberDetails(GridRowIndex As Integer, ByRef OpnItmInfo As InventryVoucherUDT.udtVchItemMCBin, ByRef BinCode As Long)
        Dim Rst As Recordset
        Dim StrQry As String
        Dim RowCnt As Integer
        Rst = New Recordset

        StrQry = "SELECT *  FROM vchItemSerialNumer  where  FormID = '" & Replace(FormID, "'", "''") & "' and " & _
        " VchItemSN = " & GridRowIndex + 1 & " and " & _
        " vchtype = " & InventryVchtype & _
        " and BinCode = " & BinCode & _
        " order by GridSN "

        RowCnt = 0
        Rst = C_EQ.RunTmpSqlQueryExecute(StrQry, 1)
        While Not Rst.EOF
            ' The upper bound is kept one above the entry being filled. After n records the array
            ' has n+1 elements, and the last one stays at default values.
            ReDim Preserve OpnItmInfo.udtItemSRNoRef(RowCnt + 1)
            OpnItmInfo.udtItemSRNoRef(RowCnt).VchCode = ModVchCode
            ' The voucher type is fixed at 9 here, while the query filters on InventryVchtype.
            OpnItmInfo.udtItemSRNoRef(RowCnt).VchType = 9
            OpnItmInfo.udtItemSRNoRef(RowCnt).VchNo = txtVchNo.TextBox1.Text
            OpnItmInfo.udtItemSRNoRef(RowCnt).VchItemSN = GridRowIndex + 1
            OpnItmInfo.udtItemSRNoRef(RowCnt).Dated = Rst.Fields("Dated").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).ItemCode = OpnItmInfo.MasterCode
            OpnItmInfo.udtItemSRNoRef(RowCnt).MCCode = Rst.Fields("MCCode").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).BINCode = Rst.Fields("BINCode").Value
            ' Entries are renumbered 1, 2, 3… in read order rather than keeping the stored GridSN
            ' values.
            OpnItmInfo.udtItemSRNoRef(RowCnt).GridSN = RowCnt + 1
            OpnItmInfo.udtItemSRNoRef(RowCnt).AutoSrNo = Rst.Fields("AutoSrNo").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).MonthVal = Month(Rst.Fields("Dated").Value)
            OpnItmInfo.udtItemSRNoRef(RowCnt).WarrantyMonth = Rst.Fields("WarrantyMonth").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).SerialNum = Rst.Fields("SerialNo").Value
            ' The AltUnit, SubUnit and MainUnit members receive the AltQty, SubQty and MainQty
            ' columns.
            OpnItmInfo.udtItemSRNoRef(RowCnt).AltUnit = Rst.Fields("AltQty").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).SubUnit = Rst.Fields("SubQty").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).MRP = Rst.Fields("MRP").Value
            ' Sale prices pass through KPCurrencyFormat with 2 decimals, as in GetBatchDetails.
            OpnItmInfo.udtItemSRNoRef(RowCnt).SalePrice1 = KPCurrencyFormat(Rst.Fields("SalePrice1").Value, 2)
            OpnItmInfo.udtItemSRNoRef(RowCnt).SalePrice2 = KPCurrencyFormat(Rst.Fields("SalePrice2").Value, 2)
            OpnItmInfo.udtItemSRNoRef(RowCnt).SalePrice3 = KPCurrencyFormat(Rst.Fields("SalePrice3").Value, 2)
            OpnItmInfo.udtItemSRNoRef(RowCnt).Desc1 = Rst.Fields("Des1").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).Desc2 = Rst.Fields("Des2").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).Desc3 = Rst.Fields("Des3").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).Desc4 = Rst.Fields("Des4").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).Desc5 = Rst.Fields("Des5").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).Desc6 = Rst.Fields("Des6").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).Desc7 = Rst.Fields("Des7").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).Desc8 = Rst.Fields("Des8").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).Desc9 = Rst.Fields("Des9").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).Desc10 = Rst.Fields("Des10").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).Desc11 = Rst.Fields("Des11").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).Desc12 = Rst.Fields("Des12").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).Desc13 = Rst.Fields("Des13").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).Desc14 = Rst.Fields("Des14").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).Desc15 = Rst.Fields("Des15").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).Desc16 = Rst.Fields("Des16").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).Desc17 = Rst.Fields("Des17").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).Desc18 = Rst.Fields("Des18").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).Desc19 = Rst.Fields("Des19").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).Desc20 = Rst.Fields("Des20").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).MainUnit = Rst.Fields("MainQty").Value
            ' v1, v2 and v3 fill the main amount, after-discount and costing members; v2 and v3
            ' are also copied to their own members.
            OpnItmInfo.udtItemSRNoRef(RowCnt).MainAmount = Rst.Fields("v1").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).MainAfterDiscount = Rst.Fields("v2").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).MainRsCosting = Rst.Fields("v3").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).v2 = Rst.Fields("v2").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).v3 = Rst.Fields("v3").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).v4 = Rst.Fields("v4").Value
            OpnItmInfo.udtItemSRNoRef(RowCnt).v5 = Rst.Fields("v5").Value
            ' Supplier is the only column guarded against DBNull. A null supplier leaves the
            ' member at its default.
            If Not (IsDBNull(Rst.Fields("Supplier").Value)) Then OpnItmInfo.udtItemSRNoRef(RowCnt).Supplier = Rst.Fields("Supplier").Value
            RowCnt = RowCnt + 1
            Rst.MoveNext()
        End While
        Rst.Close()
    End Sub

    ''' <summary>
    ''' Batch counterpart of GetSerialNumberDetails. It reads this form's VchBatchDetails rows for
    ''' one grid line (1-based ItemSrno), voucher type and bin, in Srno order, into
    ''' OpnItmInfo.udtItemBatchRef. The same one-extra-element sizing applies, and nothing changes
    ''' when no rows match.
    ''' </summary>
    Private Sub GetBatchDetails(GridRowIndex As Integer, ByRef OpnItmInfo As InventryVoucherUDT.udtVchItemMCBin, ByRef BinCode As Long)
        Dim Rst As Recordset
        Dim StrQry As String
        Dim RowCnt As Integer

        Rst = New Recordset

        StrQry = "SELECT *  FROM VchBatchDetails  where  FormID = '" & Replace(FormID, "'", "''") & "' and " & _
        " ItemSrno = " & GridRowIndex + 1 & " and " & _
        " vchtype = " & InventryVchtype & _
        " and BinCode = " & BinCode & _
        " order by Srno "

        RowCnt = 0
        Rst = C_EQ.RunTmpSqlQueryExecute(StrQry, 1)
        While Not Rst.EOF
            ReDim Preserve OpnItmInfo.udtItemBatchRef(RowCnt + 1)
            OpnItmInfo.udtItemBatchRef(RowCnt).Vchcode = ModVchCode
            OpnItmInfo.udtItemBatchRef(RowCnt).Vchtype = InventryVchtype
            OpnItmInfo.udtItemBatchRef(RowCnt).VchNo = txtVchNo.TextBox1.Text
            OpnItmInfo.udtItemBatchRef(RowCnt).ItemSrno = GridRowIndex + 1
            OpnItmInfo.udtItemBatchRef(RowCnt).Dated = Rst.Fields("Dated").Value
            OpnItmInfo.udtItemBatchRef(RowCnt).ExpDated = Rst.Fields("ExpDated").Value
            OpnItmInfo.udtItemBatchRef(RowCnt).MfgDated = Rst.Fields("MfgDated").Value
            OpnItmInfo.udtItemBatchRef(RowCnt).Method = Rst.Fields("Method").Value
            OpnItmInfo.udtItemBatchRef(RowCnt).MasterCode1 = Rst.Fields("MasterCode1").Value
            OpnItmInfo.udtItemBatchRef(RowCnt).MasterCode2 = Rst.Fields("MasterCode2").Value
            OpnItmInfo.udtItemBatchRef(RowCnt).BinCode = Rst.Fields("BINCode").Value
            OpnItmInfo.udtItemBatchRef(RowCnt).BatchNo = Rst.Fields("BatchNo").Value
            OpnItmInfo.udtItemBatchRef(RowCnt).SupplierName = Rst.Fields("SupplierName").Value
            OpnItmInfo.udtItemBatchRef(RowCnt).ManufactureName = Rst.Fields("ManufactureName").Value
            ' Batches are renumbered from 1 in read order, independent of the stored Srno.
            OpnItmInfo.udtItemBatchRef(RowCnt).Srno = RowCnt + 1
            OpnItmInfo.udtItemBatchRef(RowCnt).MainQty = Rst.Fields("MainQty").Value
            OpnItmInfo.udtItemBatchRef(RowCnt).AltQty = Rst.Fields("AltQty").Value
            OpnItmInfo.udtItemBatchRef(RowCnt).SubQty = Rst.Fields("SubQty").Value
            OpnItmInfo.udtItemBatchRef(RowCnt).MRP = Rst.Fields("MRP").Value
            OpnItmInfo.udtItemBatchRef(RowCnt).SalePrice1 = KPCurrencyFormat(Rst.Fields("SalePrice1").Value, 2)
            OpnItmInfo.udtItemBatchRef(RowCnt).SalePrice2 = KPCurrencyFormat(Rst.Fields("SalePrice2").Value, 2)
            OpnItmInfo.udtItemBatchRef(RowCnt).SalePrice3 = KPCurrencyFormat(Rst.Fields("SalePrice3").Value, 2)

            ' Every price, discount, markup, grid amount and v1-v5 value is formatted to 2
            ' decimals by KPCurrencyFormat. Quantities and MRP are copied unformatted.
            OpnItmInfo.udtItemBatchRef(RowCnt).MainPrice = KPCurrencyFormat(Rst.Fields("MainPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(RowCnt).AltPrice = KPCurrencyFormat(Rst.Fields("AltPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(RowCnt).SubPrice = KPCurrencyFormat(Rst.Fields("SubPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(RowCnt).ListPrice = KPCurrencyFormat(Rst.Fields("ListPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(RowCnt).Discount = KPCurrencyFormat(Rst.Fields("Discount").Value, 2)
            OpnItmInfo.udtItemBatchRef(RowCnt).Markup = KPCurrencyFormat(Rst.Fields("Markup").Value, 2)
            OpnItmInfo.udtItemBatchRef(RowCnt).GrdPrice = KPCurrencyFormat(Rst.Fields("GrdPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(RowCnt).GrdAmount = KPCurrencyFormat(Rst.Fields("GrdAmount").Value, 2)
            OpnItmInfo.udtItemBatchRef(RowCnt).V1 = KPCurrencyFormat(Rst.Fields("v1").Value, 2)
            OpnItmInfo.udtItemBatchRef(RowCnt).V2 = KPCurrencyFormat(Rst.Fields("v2").Value, 2)
            OpnItmInfo.udtItemBatchRef(RowCnt).V3 = KPCurrencyFormat(Rst.Fields("v3").Value, 2)
            OpnItmInfo.udtItemBatchRef(RowCnt).V4 = KPCurrencyFormat(Rst.Fields("v4").Value, 2)
            OpnItmInfo.udtItemBatchRef(RowCnt).V5 = KPCurrencyFormat(Rst.Fields("v5").Value, 2)

            OpnItmInfo.udtItemBatchRef(RowCnt).Narration = Rst.Fields("Narration").Value
            RowCnt = RowCnt + 1
            Rst.MoveNext()
        End While
        Rst.Close()
    End Sub
End Class
