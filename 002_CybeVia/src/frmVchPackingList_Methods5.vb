' Runs a packing-list voucher screen. On load it gives the form a unique FormID, resets it for a
' new voucher, builds the grid and, when ModVchCode is above zero, fills the header and grid from
' the stored voucher. New-voucher setup picks how the voucher number is obtained from the series'
' numbering type and deletes every temporary-table row tagged with this FormID, so the form's
' working data starts empty. Saving reads the grid back into vchData, asks for a pack status,
' writes the voucher and stamps that status on the tran1 row whose code is held in PenVchcode.
' Grid cell events show the current item's stock balance and hide or raise the pickers that float
' over the grid.
Imports CybeVia.GlobalConstant
Imports CybeVia.Module1
Imports CybeVia.MasterStuctures
Imports System.Drawing.Printing
Imports CybeVia.InventryModify_DLL
Imports GALRAZO
Partial Public Class frmVchPackingList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the form to a blank voucher. The Load handler calls it before gridcon, and
    ''' cmdSave_Click calls it again after a new voucher is saved. FormID must already be set,
    ''' because every delete below is scoped to it.
    ''' </summary>
    Private Sub newVchSetting()
        ' ReDim without Preserve reallocates OFld_Vch with 21 elements (0 to 20) and discards
        ' whatever it held before.
        ReDim OFld_Vch(20)
        ' The date control's lower bound becomes the books-start date before the last voucher date
        ' is put into the box.
        Me.txtDateNepali.TextDateBefore = CompanyInfoIxdatix.BooksFrom
        Me.txtDateNepali.TextLoadDateFormat = CInt(ConfDefaultInfoVij.DateFormat)
        ' This prefill can be replaced further down, depending on the series' VchDateSetting.
        Me.txtDateNepali.TextBox1.Text = C_MS.GetLastVchDate(tmpSeriescode, CompanyInfoIxdatix.BooksFrom)

        ' VchSer holds the series configuration. Only its VchDateSetting is read in this method.
        VchSer = C_Config.LoadVoucherSeriesConfig(tmpSeriescode, "")

        Dim vchNumberSet As New MasterService.udtVchSetting

        ' The numbering mode is applied only to a new voucher. In modify mode the number is shown
        ' as stored by LoadModify_InvData.
        If ModVchCode = 0 Then
            ' Numbering type 0 generates the number from the series, the date control's
            ' TextDateBefore in dd.MM.yyyy form and the books-start year, and locks the box
            ' against editing.
            If C_MS.GetVchNo_Type(GlobalConstant.SelectVchSeriesCode) = 0 And ModVchCode = 0 Then
                Me.txtVchNo.Enabled = False

                Me.txtVchNo.Visible = True : Me.lblVchno.Visible = True

                vchNumberSet = C_MS.GetVchNumber(GlobalConstant.SelectVchSeriesCode, CStr(Me.txtDateNepali.TextDateBefore.ToString("dd.MM.yyyy")), Me.txtVchNo.TextBox1.Text, CompanyInfoIxdatix.BooksFrom_Roman)

                Me.txtVchNo.TextBox1.Text = vchNumberSet.VchNo
                Me.vchData.AutoVchNo = vchNumberSet.AutoVchNo

            ElseIf C_MS.GetVchNo_Type(GlobalConstant.SelectVchSeriesCode) = 1 Then
                ' Type 1 leaves the number for the user to type.
                Me.txtVchNo.Enabled = True
                Me.txtVchNo.Visible = True : Me.lblVchno.Visible = True
            ElseIf C_MS.GetVchNo_Type(GlobalConstant.SelectVchSeriesCode) = 2 Then
                ' Type 2 hides the number box and its label. Any other value leaves both controls
                ' as they were.
                Me.txtVchNo.Visible = False : Me.lblVchno.Visible = False
            End If
        End If

        ' A VchDateSetting of 0 reuses the series' last voucher date. Any other value puts today's
        ' date in the box as two-digit day, two-digit month and four-digit year, separated by
        ' dashes.
        If VchSer.VchDateSetting = 0 Then
            Me.txtDateNepali.TextBox1.Text = C_MS.GetLastVchDate(tmpSeriescode, CompanyInfoIxdatix.BooksFrom)
        Else
            Me.txtDateNepali.TextBox1.Text = Format(Now, "dd-MM-yyyy")
        End If


        ' ClearForNew_InventryVch receives the current vchData and returns the cleared record that
        ' replaces it.
        Dim vchData1 As New InventryVoucherUDT
        vchData = vchData1.ClearForNew_InventryVch(vchData)
        ' The lines' slots (0 to 999, as the voucher's load gives them), which a line's description box fills.
        ReDim vchData.GridInfo(1000 - 1)
        ' Every delete matches on FormID, so rows that other open voucher forms keep in these
        ' shared temporary tables are left alone. The next save then sees only lines entered after
        ' this reset.
        C_EQ.RunTmpSqlQueryExecute("delete from ExportBilling where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from tran2 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from tran2pack where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from LabourCharges where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from TrackFinishGoods where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from VchTransport where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from vchgatepassref where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from JobCard where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from AddFldInfo where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from GSTSummary where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from AdvanceGSTSummary where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from VchAccountCheck where  FormID = '" & FormID & "' ", 1)

        ' Serial number, bin, open-reference, parameter, MRP and bundle working rows are cleared
        ' the same way.
        C_EQ.RunTmpSqlQueryExecute("delete from VchItemSerialNumer where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from vchOpenRefSetting where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from FGParameterDetails where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from VchItemMRPWiseDetails where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from MasterBundle where  FormID = '" & FormID & "' ", 1)

        ' These statements clear batch, parameter, tax, cost-centre and reference working rows for
        ' the same FormID.
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchBatchDetails where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  BSunInfo where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  GSTSummary where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  TDS where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  TCS where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  TranCostCenter where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchBatchDetails where  FormID = '" & FormID & "' ", 1)

        C_EQ.RunTmpSqlQueryExecute("Delete from  MatIssRecRef where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchMatIssRecRef where  FormID = '" & FormID & "' ", 1)

        C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef2 where  FormID = '" & FormID & "' ", 1)

        C_EQ.RunTmpSqlQueryExecute("Delete from  MasterBundle where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  BundleUID where  FormID = '" & FormID & "' ", 1)

        ' Job-detail and physical-stock tracking rows go last. None of these deletes depends on
        ' the order of the others.
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchJobDetails where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchJobDetails where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  PhysicalStkTrack where  FormID = '" & FormID & "' ", 1)

        ' Each of the 1000 tmpUdtVchInfo entries gets a fresh ItemDesc array of 21 slots (0 to
        ' 20). This discards earlier descriptions and gives LoadModify_InvData slots 0 to 19 to
        ' write into.
        Dim i As Integer
        For i = 0 To 999
            ReDim tmpUdtVchInfo(i).ItemDesc(20)
        Next
    End Sub
    ''' <summary>
    ''' Reopens the stored voucher ModVchCode. The header goes into vchData and the form's controls,
    ''' and the lines go into the grid rows and tmpUdtVchInfo. The Load handler runs it after
    ''' newVchSetting and gridcon, so the grid rows exist and the ItemDesc arrays are already sized.
    ''' </summary>
    Private Sub LoadModify_InvData()
        ' Shows the extra shortcut labels in modify mode. lbl_Short22, 25 and 26 carry the Print,
        ' Delete and Cancel captions set in the Load handler.
        KpBackScreen1.lbl_Short7.Visible = True
        KpBackScreen1.lbl_Short22.Visible = True
        KpBackScreen1.lbl_Short23.Visible = True
        KpBackScreen1.lbl_Short24.Visible = True
        KpBackScreen1.lbl_Short25.Visible = True
        KpBackScreen1.lbl_Short26.Visible = True

        ' The stored header comes back as a whole record that replaces vchData. AutoVchNo and the
        ' series name are then copied into form-level state and the title.
        vchData = LoadModify_InvVch_DLL(ModVchCode, FormID)

        AutoVchNo = vchData.AutoVchNo

        KpBackScreen1.lblTitleSeries.Text = "Series Name : " & vchData.SeriesName
        tmpSeriesName = vchData.SeriesName
        KpBackScreen1.lblTitle.Text = "Modify Packing List"

        ' PenVchcode keeps the code of the voucher this list packs. The save writes it back as
        ' ExternalVchCode and updates that voucher's PackStatus.
        Me.PenVchcode = vchData.ExternalVchCode

        ' GridInfo must be filled here, before the loop below reads it line by line.
        LoadModify_InvVch_GridInfo_DLL(ModVchCode, InventryVchtype, vchData.GridInfo, FormID)
        LoadModify_InvVch_GridInfo_Pack(ModVchCode, InventryVchtype, Nothing, FormID)
        ' Each type code maps to one caption. Codes 13 to 15 and codes above 24 have no caption
        ' and leave the box unchanged, and both 4 and 17 show "Against Job Work".
        If vchData.Type = 0 Then Me.txtType2.TextBox1.Text = "Direct"
        If vchData.Type = 1 Then Me.txtType2.TextBox1.Text = "Against Challan"
        If vchData.Type = 2 Then Me.txtType2.TextBox1.Text = "Against Indent"
        If vchData.Type = 3 Then Me.txtType2.TextBox1.Text = "Against Job Order"
        If vchData.Type = 4 Then Me.txtType2.TextBox1.Text = "Against Job Work"
        If vchData.Type = 5 Then Me.txtType2.TextBox1.Text = "Against Open Order"
        If vchData.Type = 6 Then Me.txtType2.TextBox1.Text = "Against Open Quote"
        If vchData.Type = 7 Then Me.txtType2.TextBox1.Text = "Against Order"
        If vchData.Type = 8 Then Me.txtType2.TextBox1.Text = "Against Production Order"
        If vchData.Type = 9 Then Me.txtType2.TextBox1.Text = "Against Quote"
        If vchData.Type = 10 Then Me.txtType2.TextBox1.Text = "Against Requisition"
        If vchData.Type = 11 Then Me.txtType2.TextBox1.Text = "Against RGP In"
        If vchData.Type = 12 Then Me.txtType2.TextBox1.Text = "Against RGP Out"
        If vchData.Type = 16 Then Me.txtType2.TextBox1.Text = "Against Work Order"
        If vchData.Type = 17 Then Me.txtType2.TextBox1.Text = "Against Job Work"
        If vchData.Type = 18 Then Me.txtType2.TextBox1.Text = "Stock Transfer"
        If vchData.Type = 19 Then Me.txtType2.TextBox1.Text = "Process Transfer"
        If vchData.Type = 20 Then Me.txtType2.TextBox1.Text = "Against Stock Transfer"
        If vchData.Type = 21 Then Me.txtType2.TextBox1.Text = "Against Process Transfer"
        If vchData.Type = 22 Then Me.txtType2.TextBox1.Text = "Consumption"
        If vchData.Type = 23 Then Me.txtType2.TextBox1.Text = "Against Open Work Order"
        If vchData.Type = 24 Then Me.txtType2.TextBox1.Text = "Against Sales"

        ' The same mapping is applied to the list box, so its selection agrees with the text
        ' shown.
        If vchData.Type = 0 Then Me.txtType2.ListBox1.Text = "Direct"
        If vchData.Type = 1 Then Me.txtType2.ListBox1.Text = "Against Challan"
        If vchData.Type = 2 Then Me.txtType2.ListBox1.Text = "Against Indent"
        If vchData.Type = 3 Then Me.txtType2.ListBox1.Text = "Against Job Order"
        If vchData.Type = 4 Then Me.txtType2.ListBox1.Text = "Against Job Work"
        If vchData.Type = 5 Then Me.txtType2.ListBox1.Text = "Against Open Order"
        If vchData.Type = 6 Then Me.txtType2.ListBox1.Text = "Against Open Quote"
        If vchData.Type = 7 Then Me.txtType2.ListBox1.Text = "Against Order"
        If vchData.Type = 8 Then Me.txtType2.ListBox1.Text = "Against Production Order"
        If vchData.Type = 9 Then Me.txtType2.ListBox1.Text = "Against Quote"
        If vchData.Type = 10 Then Me.txtType2.ListBox1.Text = "Against Requisition"
        If vchData.Type = 11 Then Me.txtType2.ListBox1.Text = "Against RGP In"
        If vchData.Type = 12 Then Me.txtType2.ListBox1.Text = "Against RGP Out"
        If vchData.Type = 16 Then Me.txtType2.ListBox1.Text = "Against Work Order"
        If vchData.Type = 17 Then Me.txtType2.ListBox1.Text = "Against Job Work"
        If vchData.Type = 18 Then Me.txtType2.ListBox1.Text = "Stock Transfer"
        If vchData.Type = 19 Then Me.txtType2.ListBox1.Text = "Process Transfer"
        If vchData.Type = 20 Then Me.txtType2.ListBox1.Text = "Against Stock Transfer"
        If vchData.Type = 21 Then Me.txtType2.ListBox1.Text = "Against Process Transfer"
        If vchData.Type = 22 Then Me.txtType2.ListBox1.Text = "Consumption"
        If vchData.Type = 23 Then Me.txtType2.ListBox1.Text = "Against Open Work Order"
        If vchData.Type = 24 Then Me.txtType2.ListBox1.Text = "Against Sales"

        ' The mode box is set from MatIssRecType after conversion with CInt. Codes outside 0 to 19
        ' leave it as it was.
        Select Case CInt(vchData.MatIssRecType)
            Case 0 : Me.txtMode.TextBox1.Text = "Fixed Mode"
            Case 1 : Me.txtMode.TextBox1.Text = "Challan Reversal"
            Case 2 : Me.txtMode.TextBox1.Text = "Issued after Job Work"
            Case 3 : Me.txtMode.TextBox1.Text = "Issued for Job Work"
            Case 4 : Me.txtMode.TextBox1.Text = "Job Order"
            Case 5 : Me.txtMode.TextBox1.Text = "NRGP - Non Returnable Goods"
            Case 6 : Me.txtMode.TextBox1.Text = "Open Mode"
            Case 7 : Me.txtMode.TextBox1.Text = "Open Order"
            Case 8 : Me.txtMode.TextBox1.Text = "Purchase Challan"
            Case 9 : Me.txtMode.TextBox1.Text = "Purchase Return Challan"
            Case 10 : Me.txtMode.TextBox1.Text = "Received after Job Work"
            Case 11 : Me.txtMode.TextBox1.Text = "Received for Job Work"
            Case 12 : Me.txtMode.TextBox1.Text = "RGP - Returnable Goods"
            Case 13 : Me.txtMode.TextBox1.Text = "Sales Challan"
            Case 14 : Me.txtMode.TextBox1.Text = "Sales Return Challan"
            Case 15 : Me.txtMode.TextBox1.Text = "In-House Requisitions"
            Case 16 : Me.txtMode.TextBox1.Text = "Production Order"
            Case 17 : Me.txtMode.TextBox1.Text = "Purchase Requisitions"
            Case 18 : Me.txtMode.TextBox1.Text = "Job Issue"
            Case 19 : Me.txtMode.TextBox1.Text = "Consumption"
        End Select

        Me.txtDateNepali.TextDateBefore = vchData.VchDate
        ' cmdSave_Click left-pads the number to 20 characters with spaces, so a number saved by
        ' this form comes back with those leading spaces.
        Me.txtVchNo.TextBox1.Text = vchData.Vchno
        Me.txtNarration1.TextBox1.Text = vchData.Narr1
        Me.txtNarration2.TextBox1.Text = vchData.Narr2

        ' The party name goes into the text box, the control's text fields and its list box, so
        ' all of them agree. The save turns the text box name back into a code from master group
        ' 2.
        Me.txtParty.TextBox1.Text = vchData.PartyName
        Me.txtParty.TextControl = vchData.PartyName
        Me.txtParty.TextListBefore = vchData.PartyName
        Me.txtParty.LBI.ListBox1.Text = vchData.PartyName
        ' The material centre is shown by name. Save and the stock lookup convert it back with
        ' master group 11.
        Me.txtMatCent.TextBox1.Text = vchData.MatCentName

        Dim i As Integer

        ' The loop stops at the first line whose ItemCode is 0, so it loads at most 1000 lines and
        ' never reads past a blank line. Row i of the grid must already exist, which gridcon is
        ' run beforehand to provide.
        For i = 0 To 999
            If vchData.GridInfo(i).ItemCode = 0 Then Exit For

            ' Desc1 to Desc20 are copied into ItemDesc slots 0 to 19. Slot 20 is left as
            ' newVchSetting made it.
            tmpUdtVchInfo(i).ItemDesc(0).DesciptionValue = vchData.GridInfo(i).Desc1
            tmpUdtVchInfo(i).ItemDesc(1).DesciptionValue = vchData.GridInfo(i).Desc2
            tmpUdtVchInfo(i).ItemDesc(2).DesciptionValue = vchData.GridInfo(i).Desc3
            tmpUdtVchInfo(i).ItemDesc(3).DesciptionValue = vchData.GridInfo(i).Desc4
            tmpUdtVchInfo(i).ItemDesc(4).DesciptionValue = vchData.GridInfo(i).Desc5
            tmpUdtVchInfo(i).ItemDesc(5).DesciptionValue = vchData.GridInfo(i).Desc6
            tmpUdtVchInfo(i).ItemDesc(6).DesciptionValue = vchData.GridInfo(i).Desc7
            tmpUdtVchInfo(i).ItemDesc(7).DesciptionValue = vchData.GridInfo(i).Desc8
            tmpUdtVchInfo(i).ItemDesc(8).DesciptionValue = vchData.GridInfo(i).Desc9
            tmpUdtVchInfo(i).ItemDesc(9).DesciptionValue = vchData.GridInfo(i).Desc10
            tmpUdtVchInfo(i).ItemDesc(10).DesciptionValue = vchData.GridInfo(i).Desc11
            tmpUdtVchInfo(i).ItemDesc(11).DesciptionValue = vchData.GridInfo(i).Desc12
            tmpUdtVchInfo(i).ItemDesc(12).DesciptionValue = vchData.GridInfo(i).Desc13
            tmpUdtVchInfo(i).ItemDesc(13).DesciptionValue = vchData.GridInfo(i).Desc14
            tmpUdtVchInfo(i).ItemDesc(14).DesciptionValue = vchData.GridInfo(i).Desc15
            tmpUdtVchInfo(i).ItemDesc(15).DesciptionValue = vchData.GridInfo(i).Desc16
            tmpUdtVchInfo(i).ItemDesc(16).DesciptionValue = vchData.GridInfo(i).Desc17
            tmpUdtVchInfo(i).ItemDesc(17).DesciptionValue = vchData.GridInfo(i).Desc18
            tmpUdtVchInfo(i).ItemDesc(18).DesciptionValue = vchData.GridInfo(i).Desc19
            tmpUdtVchInfo(i).ItemDesc(19).DesciptionValue = vchData.GridInfo(i).Desc20

            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemName).Value = vchData.GridInfo(i).ItemName
            ' Each quantity is formatted with the decimal count configured for its unit level:
            ' QtyDecimal for main, AltQtyDecimal for alternate and SubUnitDecimal for sub. The
            ' conversion factors use the alternate and sub settings.
            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).MainQty, ConfInventoryVij.QtyDecimal)
            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(i).MainUnitName
            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).AltQty, ConfInventoryVij.AltQtyDecimal)
            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(i).AltUnitName
            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).SubQty, ConfInventoryVij.SubUnitDecimal)
            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(i).SubUnitName
            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).ConFAU, ConfInventoryVij.AltQtyDecimal)
            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(i).ConFSU, ConfInventoryVij.SubUnitDecimal)

            ' These lines build the conversion caption from the unit names already written to the
            ' row, so they must run after the unit cells are filled. For example, with main unit
            ' Pcs and alternate unit Box, ConFTypeAU 0 shows "Box/Pcs" and 1 shows "Pcs/Box".
            ' ConFTypeSU codes 0 to 3 give Sub/Alt, Alt/Sub, Sub/Main and Main/Sub.
            If vchData.GridInfo(i).ConFTypeAU = 0 Then Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            If vchData.GridInfo(i).ConFTypeAU = 1 Then Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            If vchData.GridInfo(i).ConFTypeSU = 0 Then Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            If vchData.GridInfo(i).ConFTypeSU = 1 Then Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value
            If vchData.GridInfo(i).ConFTypeSU = 2 Then Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            If vchData.GridInfo(i).ConFTypeSU = 3 Then Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value


            ' Packing columns are kept in general-purpose line fields. The packing number is in
            ' HSNCode and the marka in ItemPriceCategory. Packed quantities are in DisAmt1, 3 and
            ' 5, and packed unit codes are in DisAmt2, DisAmt4 and Markamt1. Moving a column to
            ' another field means changing where the grid is read back for saving as well.
            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_PackingNo).Value = vchData.GridInfo(i).HSNCode
            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Marka).Value = vchData.GridInfo(i).ItemPriceCategory

            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_PackedQty).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).DisAmt1, ConfInventoryVij.QtyDecimal)
            ' Packed units are stored as master codes and shown as names through MasterCode2Name.
            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_PackedUnit).Value = C_MS.MasterCode2Name(vchData.GridInfo(i).DisAmt2)
            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_PackedAltQty).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).DisAmt3, ConfInventoryVij.AltQtyDecimal)
            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_PackedAltUnit).Value = C_MS.MasterCode2Name(vchData.GridInfo(i).DisAmt4)
            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_PackedSubQty).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).DisAmt5, ConfInventoryVij.SubUnitDecimal)
            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_PackedSubUnit).Value = C_MS.MasterCode2Name(vchData.GridInfo(i).Markamt1)
            ' Gross weight and value are always shown with 2 decimals, whatever the inventory
            ' decimal settings are.
            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_GrossWeight).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markamt2, 2)
            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Value).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(i).Markamt3, 2)

            ' Remarks are kept in the line's ItemAlias field.
            Me.KpGridW1.Grid.Rows(i).Cells(GrdTag_Remarks).Value = vchData.GridInfo(i).ItemAlias
            ' The loaded line is the form's working line (tran2), which the save reads.
            UpdateRowSetting(i, 0, 0)
        Next
    End Sub

    ''' <summary>
    ''' Closes the form without saving. Nothing entered since the last save is written.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lays the form out like the other voucher screens, starts a blank voucher (newVchSetting
    ''' also loads VchSer, which gridcon reads) and reopens ModVchCode when one is given.
    ''' </summary>
    Private Sub frmVchPackingList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' FormID is assigned before newVchSetting, whose temporary-table deletes are scoped by it.
        FormID = FormUniqueID()
        KpBackScreen1.frm = Me
        ' The form spans the full screen width, starts 22 pixels down and is 112 pixels shorter
        ' than the screen.
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.lbl_Short1.Text = "F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2 - Save"
        KpBackScreen1.lbl_Short22.Text = "Alt. P - Print"
        KpBackScreen1.lbl_Short25.Text = "Alt. D - Delete"
        KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"
        newVchSetting()
        gridcon()
        If ModVchCode > 0 Then LoadModify_InvData()
    End Sub

    ''' <summary>
    ''' Saves the lines held in the working tran2 rows with the header LoadModify_InvData reads
    ''' back, then marks the packed source voucher with the status picked in frmVchPackStatus,
    ''' which the delete key resets to 0.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The grid is read into vchData.GridInfo before the check. A blank first line stops the
        ' save with a message even when later rows hold items, which matches the loader's stop at
        ' the first empty line.
        CvsetLoadDataFromInsertGrid()
        If vchData.GridInfo(0).ItemCode = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Invalid Item Name S.No 1"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ' YesNoClick is reset first, so the save goes on only if it is nonzero once
        ' frmVchPackStatus closes. Otherwise the method returns with nothing written.
        YesNoClick = 0
        frmVchPackStatus.ShowDialog(Me)
        frmVchPackStatus.Dispose()
        If YesNoClick = 0 Then Exit Sub
        ' The button stays disabled until both the voucher write and the status update have
        ' returned.
        cmdSave.Enabled = False
        ' VchCode carries ModVchCode, which is 0 for a new voucher and the stored code when
        ' modifying.
        vchData.VchCode = ModVchCode
        vchData.VchType = InventryVchtype
        vchData.SeriesCode = tmpSeriescode
        vchData.VchDate = txtDateNepali.TextDateBefore
        ' PadLeft right-aligns the number in 20 characters. "PL12" becomes 16 spaces followed by
        ' "PL12", and text of 20 or more characters is unchanged.
        vchData.Vchno = txtVchNo.TextBox1.Text.PadLeft(20, " ")
        ' Party and material centre names are turned into master codes from groups 2 and 11.
        vchData.Party = C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0)
        vchData.MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
        vchData.Narr1 = txtNarration1.TextBox1.Text
        vchData.Narr2 = txtNarration2.TextBox1.Text
        vchData.ExternalVchCode = PenVchcode
        vchData.Type = PackTypeCode()
        vchData.UserName = CurrentUser
        ' SaveAfterVchcode receives the result of the save. Its inputs are the header filled
        ' above, the FormID-scoped working rows and the books-start year.
        SaveAfterVchcode = SaveData.SaveInvVoucher(vchData, InventryVchtype, Nothing, ModVchCode, FormID, CompanyInfoIxdatix.BooksFrom_Roman, False, False)
        ' PackingStatus is joined into the SQL as text after the voucher is saved, and it targets
        ' the source voucher in PenVchcode, not the packing list itself.
        C_EQ.RunSqlQueryExecute("UPDATE tran1 SET  PackStatus = " & frmVchPackStatus.PackingStatus & " where vchcode = " & PenVchcode, 1, 0, "")
        cmdSave.Enabled = True
        ' A modified voucher closes the form. A new one resets the form for the next entry, giving
        ' a fresh number, cleared working rows and an empty grid.
        If ModVchCode > 0 Then
            Me.Close()
        Else
            newVchSetting()
            BlankGrid()
        End If
    End Sub

    ''' <summary>
    ''' As in frmPhysicalStkTaking, leaving a cell shows the stock balance of the row's item at the
    ''' header location and date. A failed lookup leaves the label as it was.
    ''' </summary>
    Private Sub KpGridW1_RowCol_CellLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.RowCol_CellLeave
        ' Any runtime error jumps to ERR1 and the handler simply returns; for example, a grid with
        ' no current row would raise one. The label then keeps its previous text and visibility.
        On Error GoTo ERR1
        ' These lines write the header location and date into vchData as a side effect.
        ' cmdSave_Click sets both again before saving.
        vchData.MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
        vchData.VchDate = txtDateNepali.TextDateBefore
        ' The item name in the current row is converted to a code from master group 6. The balance
        ' is taken at the header location and date, and ModVchCode is passed along with them.
        lblStk.Text = C_MS.GetStk_Balance(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value, 6, 0), vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, False, 0).StkBalanceString
        lblStk.Visible = True
ERR1:
    End Sub

    Private Sub ListMasters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMasters.Load

    End Sub

    ''' <summary>
    ''' ListItemForInvVch is true only while the master list's text has focus, and is cleared once
    ''' the list validates.
    ''' </summary>
    Private Sub ListMasters_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMasters.Validated
        ListItemForInvVch = False
    End Sub

    Private Sub ListMasters_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMasters.Text_GotFocus
        ListItemForInvVch = True
        ' All three list parts are brought to the front, so they draw above the grid and other
        ' controls.
        ListMasters.BringToFront() : ListMasters.LBA.BringToFront() : ListMasters.LBI.BringToFront()
    End Sub

    ''' <summary>
    ''' Entering a grid cell hides the two floating pickers, so they never cover the grid while it
    ''' is being edited.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus

        ListPackMaterial.Visible = False
        txtNumber.Visible = False
        Me.KpGridW1.BackColor = Color.Transparent
        ' The selection colour is silver while the grid has focus and goes back to white when
        ' focus leaves it.
        Me.KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        Me.KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub txtNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.Load

    End Sub

    Private Sub txtNumber_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Text_GotFocus
        ' Focusing the number box clears EnterKey_NotValid and raises the box above the grid.
        EnterKey_NotValid = False
        txtNumber.BringToFront()
    End Sub

End Class
