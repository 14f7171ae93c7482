' Loads a saved job card voucher into this form for editing, and handles the master shortcuts on
' its party and BOM fields. Modify reads checklist audit rows, the VchOtherInfo row, the voucher
' header and its grid through shared helpers. It then fills the text boxes, and takes the unit
' labels and layout from the item master of the item being produced. GetParameterDetails copies
' stored parameter rows for one grid row into a voucher item structure passed by reference, and
' GetMaxRefcode gives the next OpenJobCardRef code. The key handlers open the account or BOM
' master dialog and read back the chosen name from GlobalConstant.Master_F3 or Master_AltM.
#Region " Imports "
Imports System.Math
Imports GALRAZO

#End Region

Partial Public Class frmJobCardCreation
    Inherits System.Windows.Forms.Form

#Region " Item Master Variables"
#End Region



#Region "Private Subs"
    ''' <summary>
    ''' Fills OpnItmInfo.udtItmParameterRef with one entry per VchItemParameterDetails row for this
    ''' form, voucher type and grid row. GridRowIndex is zero-based while the stored ItemSrno is
    ''' one-based, so grid row 0 matches ItemSrno 1. When no rows match, the array is left as it
    ''' was.
    ''' </summary>
    Private Sub GetParameterDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As InventryVoucherUDT.udtVchItemMCBin, ByRef BinCode As Long)

        Dim k As Integer

        Dim rsParameter As ADODB.Recordset
        Dim sqlParameter As String


        rsParameter = New ADODB.Recordset

        ' FormID has its apostrophes doubled so that one inside it cannot end the SQL string
        ' literal. GridRowIndex and InventryVchtype are numbers and go in unquoted. Ordering by
        ' Srno fixes the order in which entries are numbered below.
        sqlParameter = "SELECT *  FROM VchItemParameterDetails  where  FormID = '" & Replace(FormID, "'", "''") & "' and  " & _
        " ItemSrno = " & GridRowIndex + 1 & " and  vchtype = " & InventryVchtype & " order by Srno "

        k = 0
        rsParameter = C_EQ.RunTmpSqlQueryExecute(sqlParameter, 1)
        Do While rsParameter.EOF = False


            ' ReDim Preserve keeps the entries already filled and always leaves one spare slot
            ' past the current one. For example, after three rows k ends at 2, so the array is
            ' resized to upper bound 3 and index 3 stays unfilled.
            ReDim Preserve OpnItmInfo.udtItmParameterRef(k + 1)

            ' The voucher-level fields come from the form's current state (ModVchCode, vchData,
            ' the voucher number box) and not from the stored row, so every entry is stamped with
            ' the voucher that is loaded now.
            OpnItmInfo.udtItmParameterRef(k).Vchcode = ModVchCode
            OpnItmInfo.udtItmParameterRef(k).Vchtype = InventryVchtype
            OpnItmInfo.udtItmParameterRef(k).Rectype = vchData.Rectype
            OpnItmInfo.udtItmParameterRef(k).AdjRectype = vchData.RectypeAdjustID
            OpnItmInfo.udtItmParameterRef(k).VchNo = txtVchNo.TextBox1.Text
            OpnItmInfo.udtItmParameterRef(k).ItemSrno = GridRowIndex + 1
            OpnItmInfo.udtItmParameterRef(k).Dated = rsParameter.Fields("Dated").Value
            OpnItmInfo.udtItmParameterRef(k).ItemCode = rsParameter.Fields("ItemCode").Value
            OpnItmInfo.udtItmParameterRef(k).MasterCode1 = rsParameter.Fields("MasterCode1").Value
            OpnItmInfo.udtItmParameterRef(k).MasterCode2 = rsParameter.Fields("MasterCode2").Value
            OpnItmInfo.udtItmParameterRef(k).BinCode = rsParameter.Fields("BINCode").Value
            OpnItmInfo.udtItmParameterRef(k).AutoBCN = rsParameter.Fields("AutoBCN").Value
            OpnItmInfo.udtItmParameterRef(k).MainPrice = rsParameter.Fields("MainPrice").Value
            OpnItmInfo.udtItmParameterRef(k).AltPrice = rsParameter.Fields("AltPrice").Value
            OpnItmInfo.udtItmParameterRef(k).SubPrice = rsParameter.Fields("SubPrice").Value

            ' A null TargetMC falls back to the source MasterCode1, and a null TargetBin below
            ' falls back to BINCode. A row with no stored target therefore targets its own
            ' location and bin.
            If IsDBNull(rsParameter.Fields("TargetMC").Value) = True Then
                OpnItmInfo.udtItmParameterRef(k).TargetMcCode = rsParameter.Fields("MasterCode1").Value
            Else
                OpnItmInfo.udtItmParameterRef(k).TargetMcCode = rsParameter.Fields("TargetMC").Value
            End If
            If IsDBNull(rsParameter.Fields("TargetBin").Value) = True Then
                OpnItmInfo.udtItmParameterRef(k).TargetBinCode = rsParameter.Fields("BINCode").Value
            Else
                OpnItmInfo.udtItmParameterRef(k).TargetBinCode = rsParameter.Fields("TargetBin").Value
            End If


            ' Srno is renumbered from the read position (1, 2, 3…) rather than copied from the
            ' stored Srno, so gaps in the stored numbering close up.
            OpnItmInfo.udtItmParameterRef(k).Srno = k + 1
            OpnItmInfo.udtItmParameterRef(k).MainQty = rsParameter.Fields("MainQty").Value
            OpnItmInfo.udtItmParameterRef(k).AltQty = rsParameter.Fields("AltQty").Value
            OpnItmInfo.udtItmParameterRef(k).SubQty = rsParameter.Fields("SubQty").Value
            OpnItmInfo.udtItmParameterRef(k).MRP = rsParameter.Fields("MRP").Value
            OpnItmInfo.udtItmParameterRef(k).SalePrice1 = KPCurrencyFormat(rsParameter.Fields("SalePrice1").Value, 2)
            OpnItmInfo.udtItmParameterRef(k).SalePrice2 = KPCurrencyFormat(rsParameter.Fields("SalePrice2").Value, 2)
            OpnItmInfo.udtItmParameterRef(k).SalePrice3 = KPCurrencyFormat(rsParameter.Fields("SalePrice3").Value, 2)
            OpnItmInfo.udtItmParameterRef(k).ListPrice = KPCurrencyFormat(rsParameter.Fields("ListPrice").Value, 2)
            OpnItmInfo.udtItmParameterRef(k).Discount = KPCurrencyFormat(rsParameter.Fields("Discount").Value, 2)
            OpnItmInfo.udtItmParameterRef(k).Markup = KPCurrencyFormat(rsParameter.Fields("Markup").Value, 2)
            OpnItmInfo.udtItmParameterRef(k).Para1 = rsParameter.Fields("Para1").Value
            OpnItmInfo.udtItmParameterRef(k).Para2 = rsParameter.Fields("Para2").Value
            OpnItmInfo.udtItmParameterRef(k).Para3 = rsParameter.Fields("Para3").Value
            OpnItmInfo.udtItmParameterRef(k).Para4 = rsParameter.Fields("Para4").Value
            OpnItmInfo.udtItmParameterRef(k).Para5 = rsParameter.Fields("Para5").Value
            OpnItmInfo.udtItmParameterRef(k).TrackingID = rsParameter.Fields("TrackingID").Value

            OpnItmInfo.udtItmParameterRef(k).LotNo = rsParameter.Fields("LotNo").Value
            OpnItmInfo.udtItmParameterRef(k).ManuFacDate = rsParameter.Fields("MfgDated").Value
            OpnItmInfo.udtItmParameterRef(k).ExpiryDate = rsParameter.Fields("ExpDated").Value
            OpnItmInfo.udtItmParameterRef(k).BatchNo = rsParameter.Fields("BatchNo").Value


            OpnItmInfo.udtItmParameterRef(k).V1 = rsParameter.Fields("v1").Value
            OpnItmInfo.udtItmParameterRef(k).V2 = rsParameter.Fields("v2").Value
            OpnItmInfo.udtItmParameterRef(k).V3 = rsParameter.Fields("v3").Value
            OpnItmInfo.udtItmParameterRef(k).V4 = rsParameter.Fields("v4").Value
            OpnItmInfo.udtItmParameterRef(k).V5 = rsParameter.Fields("v5").Value

            OpnItmInfo.udtItmParameterRef(k).Narration = rsParameter.Fields("Narration").Value
            ' BCN is assigned only when it has a positive length, so an empty barcode leaves the
            ' entry's existing value in place.
            If Len(rsParameter.Fields("BCN").Value) > 0 Then
                OpnItmInfo.udtItmParameterRef(k).BCN = rsParameter.Fields("BCN").Value
            End If

            OpnItmInfo.udtItmParameterRef(k).SupplierName = rsParameter.Fields("Supplier").Value
            k = k + 1
            rsParameter.MoveNext()
        Loop
        rsParameter.Close()

    End Sub

    ''' <summary>
    ''' Returns the highest RefCode in OpenJobCardRef plus one, or 1 when there is no usable
    ''' maximum; for example, a maximum of 41 gives 42. Nothing is inserted or reserved, so two
    ''' calls made before a row is saved return the same number.
    ''' </summary>
    Private Function GetMaxRefcode() As Long
        Dim SqlTmp As String
        Dim rsTmp As ADODB.Recordset


        SqlTmp = "select max(RefCode) as vcode from OpenJobCardRef "
        rsTmp = New ADODB.Recordset
        rsTmp = C_EQ.RunSqlQueryReturn(SqlTmp, 1)
        GetMaxRefcode = 1
        ' MAX over an empty table still returns one row whose value is NULL, so the IsDBNull test
        ' is the check that keeps the default of 1.
        If rsTmp.RecordCount > 0 Then
            If Not IsDBNull(rsTmp.Fields("vcode").Value) Then
                GetMaxRefcode = rsTmp.Fields("vcode").Value + 1
            End If
        End If
        rsTmp.Close()


    End Function

#End Region

#Region " Forms & Objects Event Procedure "

    ''' <summary>
    ''' Fills the whole form from voucher ModVchCode. FormID and InventryVchtype must already be
    ''' set. The steps depend on their order: vchData has to be loaded before any control is filled,
    ''' and the item master lookup uses vchData.CashReturn. The later CancelVch block has the last
    ''' word on Save and the grid.
    ''' </summary>
    Private Sub Modify()

        Dim vchOtherInfo() As InventryVoucherUDT.TranInvBodyDetails
        Dim rsTmp As ADODB.Recordset
        Dim i As Integer
        Dim vchCnt As Integer
        Dim objItemMstr As MasterStuctures.udtMasterItem
        Dim ItemCode As Long
        Dim rsTmp1 As ADODB.Recordset


        ' The audit label is shown only when both configuration flags are on. The "Added By" part
        ' uses the earliest method 1 row, and the "Modified By" part uses the single latest method
        ' 2 row. The result reads like "(Added By : user date  ;  Modified By : user date)".
        If GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster = True And GlobalConstant.ConfGeneralVij.EnableDataCheckList = True Then
            LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("
            rsTmp1 = New ADODB.Recordset
            rsTmp1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rsTmp1 = C_EQ.RunSqlQueryReturn("select username,entrydate from checklist where type=2 and method=1 and vchcode=" & ModVchCode & " order by entrydate1 asc,entrydate asc", 1)
            If rsTmp1.RecordCount > 0 Then LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By : " & rsTmp1.Fields("username").Value & "  " & rsTmp1.Fields("entrydate").Value
            rsTmp1.Close()
            ' The text is just "(" when there was no add record, which is length 1. The separator
            ' is appended only once an Added By part has made the text longer than 5 characters.
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "
            rsTmp1 = C_EQ.RunSqlQueryReturn("select top 1 username,entrydate from checklist where type=2 and method=2 and vchcode=" & ModVchCode & " order by entrydate1 desc,entrydate desc", 1)
            If rsTmp1.RecordCount > 0 Then LblCheckListDetail.Text = LblCheckListDetail.Text & " Modified By : " & rsTmp1.Fields("username").Value & "  " & rsTmp1.Fields("entrydate").Value
            rsTmp1.Close()
            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            LblCheckListDetail.Visible = False
        End If


        KpBackScreen1.lblTitle.Text = "Modify Job Card No Creation"

        Dim InvOtherInfoCnt As Integer

        ' OFld_Vch is sized 0..20 and slots 0..19 are blanked. Recordset fields 1..20 are then
        ' copied into slots 0..19, skipping field 0. If several rows match, the last row read
        ' wins.
        ReDim OFld_Vch(20)
        For InvOtherInfoCnt = 0 To 19
            OFld_Vch(InvOtherInfoCnt) = ""
        Next

        InvOtherInfoCnt = 0
        rsTmp = New ADODB.Recordset
        rsTmp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsTmp = C_EQ.RunSqlQueryReturn("SELECT *  FROM VchOtherInfo where vchcode = " & ModVchCode & " ", 1)
        Do While rsTmp.EOF = False
            For InvOtherInfoCnt = 0 To 19
                OFld_Vch(InvOtherInfoCnt) = rsTmp.Fields(InvOtherInfoCnt + 1).Value
            Next
            rsTmp.MoveNext()
        Loop
        rsTmp.Close()

        ' The header is loaded first and the grid rows second. The grid rows are then attached to
        ' vchData.GridInfo, and the loop below reads them from there.
        vchData = LoadModify_InvVch_DLL(ModVchCode, FormID)
        Call LoadModify_InvVch_GridInfo_DLL(ModVchCode, InventryVchtype, vchOtherInfo, FormID)
        vchData.GridInfo = vchOtherInfo
        Me.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & C_MS.MasterCode2Name(vchData.SeriesCode)
        tmpSeriesName = C_MS.MasterCode2Name(vchData.SeriesCode)
        TempMaxItemAlias = vchData.AutoVchNo
        txtDateNepali.TextBox1.Text = Format(vchData.VchDate, "dd-MM-yyyy")
        txtVchNo.TextBox1.Text = vchData.Vchno
        txtParty.TextBox1.Text = C_MS.MasterCode2Name(vchData.Party)
        txtBom.TextBox1.Text = C_MS.MasterCode2Name(vchData.MatCent)
        txtProcessbom.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)
        txtNarration.TextBox1.Text = vchData.Narr1
        ' TenderCash carries the job card type as 0 to 3, each shown as a caption. Any other value
        ' leaves txtType2 unchanged.
        If vchData.TenderCash = 0.0 Then
            txtType2.TextBox1.Text = "Direct"
        ElseIf vchData.TenderCash = 1.0 Then
            txtType2.TextBox1.Text = "Against Order"
        ElseIf vchData.TenderCash = 2.0 Then
            txtType2.TextBox1.Text = "Against Job Order"
        ElseIf vchData.TenderCash = 3.0 Then
            txtType2.TextBox1.Text = "Against Job Work In"
        End If
        txtItemToProduce.TextBox1.Text = C_MS.MasterCode2Name(vchData.CashReturn)

        ' The produced quantities and unit are stored in the udtSalesman fields: CommissionAmt1 to
        ' 3 hold main, alt and sub quantity, and Mode1 holds the unit.
        txtMainQty.TextBox1.Text = vchData.udtSalesman.CommissionAmt1
        txtEnableParameter.TextBox1.Text = MasterTrueFalse2YesNo(vchData.udtSalesman.SpecifySalesman1)
        txtUnit.TextBox1.Text = C_MS.MasterCode2Name(vchData.udtSalesman.Mode1)
        txtAltQty.TextBox1.Text = vchData.udtSalesman.CommissionAmt2
        txtSubQty.TextBox1.Text = vchData.udtSalesman.CommissionAmt3
        ' These captions are temporary, because the item master block below overwrites all three
        ' with the item's unit names.
        lblMainQty.Text = C_MS.MasterCode2Name(vchData.udtSalesman.Mode1)
        lblAltQty.Text = C_MS.MasterCode2Name(vchData.STPTSaleAccount)
        lblSubQty.Text = C_MS.MasterCode2Name(vchData.CashCreditOption)
        txtTrackID.TextBox1.Text = vchData.T3


        Label6.Visible = False
        KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"

        ' When T1 is "Cancelled", the header fields and Save are disabled. The CancelVch check at
        ' the end sets cmdSave and the Alt+X caption again, so its result is the one that stays.
        If vchData.T1 = "Cancelled" Then
            KpBackScreen1.lbl_Short26.Text = "Alt. X - Activate"
            Label6.Text = "Cancelled"
            Label6.Visible = True
            txtDateNepali.Enabled = False
            txtVchNo.Enabled = False
            txtParty.Enabled = False
            txtBom.Enabled = False
            txtProcessbom.Enabled = False
            cmdSave.Enabled = False
        End If

        ' Row 0 is blanked first so that a voucher with no grid items shows an empty first row.
        KpGridW1.Grid.Rows(0).Cells(GrdTag_Process).Value = ""

        ' Rows are filled until the first entry with ItemCode 0, up to 100 rows. The grid and
        ' GridInfo must have that many entries, or a zero entry before the end.
        For vchCnt = 0 To 99
            If vchData.GridInfo(vchCnt).ItemCode = 0 Then Exit For
            KpGridW1.Grid.Rows(vchCnt).Cells(GrdTag_Process).Value = C_MS.MasterCode2Name(vchData.GridInfo(vchCnt).ItemCode)
        Next vchCnt

        '*************Item Information *************
        vchData.VchDate = txtDateNepali.TextDateBefore
        ' VchDate is reset from the date box just before this, so the item master below is loaded
        ' as of the date shown. The item code is the "item to produce" stored in CashReturn.
        ItemCode = CLng(vchData.CashReturn)

        objItemMstr = MasterStuctures.LoadItemMaster(ItemCode, "", False, 0&, 9&, vchData.VchDate, 0)
        txtUnit.TextBox1.Text = C_MS.MasterCode2Name(objItemMstr.MainUnit)
        Item_Group = objItemMstr.UnderGrp

        ' The conversion captions are built from unit names. For example, with main unit "Pcs" and
        ' alt unit "Box", AltConType 0 gives "Box/Pcs" and 1 gives "Pcs/Box". subConType 0 to 3
        ' picks one of four sub-unit pairings, and any other value keeps the previous caption.
        If objItemMstr.AltConType = 0& Then Item_ConFTypeAU = objItemMstr.AltUnitName & "/" & objItemMstr.MainUnitName

        If objItemMstr.AltConType = 1& Then Item_ConFTypeAU = objItemMstr.MainUnitName & "/" & objItemMstr.AltUnitName

        If objItemMstr.subConType = 0& Then Item_ConFTypeSU = objItemMstr.SubUnitName & "/" & objItemMstr.AltUnitName

        If objItemMstr.subConType = 1& Then Item_ConFTypeSU = objItemMstr.AltUnitName & "/" & objItemMstr.SubUnitName

        If objItemMstr.subConType = 2& Then Item_ConFTypeSU = objItemMstr.SubUnitName & "/" & objItemMstr.MainUnitName

        If objItemMstr.subConType = 3& Then Item_ConFTypeSU = objItemMstr.MainUnitName & "/" & objItemMstr.SubUnitName

        Item_ConFAU = objItemMstr.AltConFact
        Item_ConFSU = objItemMstr.SubConFact
        lblMainQty.Text = objItemMstr.MainUnitName
        lblAltQty.Text = objItemMstr.AltUnitName
        ' The quantity labels and boxes are laid out left to right with 5-pixel gaps. Each Left
        ' depends on the control before it, so these lines must stay in this order.
        lblAltQty.Left = txtMainQty.Width + txtMainQty.Left + 5
        txtAltQty.Left = lblAltQty.Width + lblAltQty.Left + 5
        lblSubQty.Text = objItemMstr.SubUnitName
        lblSubQty.Left = txtAltQty.Width + txtAltQty.Left + 5
        txtSubQty.Left = lblSubQty.Width + lblSubQty.Left + 5

        ' The alt quantity is shown only when the alt unit differs from the main unit. The sub
        ' quantity is compared with the alt unit, not the main unit.
        If objItemMstr.MainUnit <> objItemMstr.AltUnit Then
            lblAltQty.Visible = True
            txtAltQty.Visible = True
        Else
            lblAltQty.Visible = False
            txtAltQty.Visible = False
        End If

        If objItemMstr.SubUnit <> objItemMstr.AltUnit Then
            lblSubQty.Visible = True
            txtSubQty.Visible = True
        Else
            lblSubQty.Visible = False
            txtSubQty.Visible = False
        End If

        ' Parameter entry needs both the global setting and the item's own flag. When either is
        ' off, the field is hidden and forced to "N".
        If GlobalConstant.ConfInventoryVij.ParameterDetails = True And objItemMstr.ParameterDet = True Then
            txtEnableParameter.Visible = True
            Label11.Enabled = True
        Else
            txtEnableParameter.Visible = False
            Label11.Enabled = False
            txtEnableParameter.TextBox1.Text = "N"
        End If


        ' This decides the final state of the grid, Save and the Alt+X caption, overriding what
        ' the T1 check set earlier.
        If vchData.CancelVch = True Then
            Me.lblCancel.Visible = True
            Me.KpGridW1.Enabled = False
            Me.cmdSave.Enabled = False
            KpBackScreen1.lbl_Short26.Text = "Alt. X - Activate"
        Else
            Me.lblCancel.Visible = False
            Me.KpGridW1.Enabled = True
            Me.cmdSave.Enabled = True
            KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"
        End If


    End Sub



    ''' <summary>
    ''' Raises the lookup control above the controls that overlap it while it has focus.
    ''' </summary>
    Private Sub txtParty_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.Text_GotFocus
        txtParty.BringToFront()

    End Sub

    ''' <summary>
    ''' F3 or Alt+C opens the account master in add mode, and Alt+M or Ctrl+M opens it to modify the
    ''' party now typed, looked up with type 2. Each is allowed only when the user's rights permit
    ''' it. After the dialog, the name it left in the global becomes the only list entry and the
    ''' text. The global is then cleared so that a later lookup does not pick it up.
    ''' </summary>
    Private Sub txtParty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParty.Text_KeyDown

        If e.KeyCode = Keys.F3 Or (e.Alt = True And e.KeyCode = Keys.C) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            frmAccount.Master_F3New = True
            ' Master_F3 is cleared before the dialog so that a value left from an earlier lookup
            ' is not taken as a newly added account. An empty value afterwards means nothing was
            ' returned.
            GlobalConstant.Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            If GlobalConstant.Master_F3 = "" Then Exit Sub

            txtParty.ListBox1.Items.Clear()
            txtParty.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtParty.ListBox1.SelectedIndex = 0
            Me.txtParty.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            CompInfo.EnterKey_GridList = True
        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Account Master - Modify"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            ' An empty Master_AltM after the dialog means no modified name came back, so the field
            ' is left as it is.
            If GlobalConstant.Master_AltM = "" Then Exit Sub

            txtParty.ListBox1.Items.Clear()
            txtParty.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtParty.ListBox1.SelectedIndex = 0
            Me.txtParty.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If

    End Sub

    Private Sub txtBom_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBom.Text_GotFocus
        txtBom.BringToFront()
    End Sub

    ''' <summary>
    ''' Follows the same add and modify pattern as the party field, but with the BOM master dialog,
    ''' the BOM rights flags and master type 15.
    ''' </summary>
    Private Sub txtBom_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBom.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.Alt = True And e.KeyCode = Keys.C) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.BOM_Add = False Then Exit Sub

            FrmBOM.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            FrmBOM.KpBackScreen1.lblTitle.Text = "BOM Master - Add"
            FrmBOM.ShowDialog(Me)
            FrmBOM.Dispose()

            ' The list and text are replaced only when the BOM dialog returned a name in
            ' Master_F3. Both globals are then cleared for the next lookup.
            If GlobalConstant.Master_F3 = "" Then Exit Sub

            txtBom.ListBox1.Items.Clear()
            txtBom.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtBom.ListBox1.SelectedIndex = 0
            Me.txtBom.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            CompInfo.EnterKey_GridList = True
        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.BOM_Modify = False Then Exit Sub

            FrmBOM.KpBackScreen1.lblTitle.Text = "BOM Master - Modify"
            FrmBOM.ModMasterCode = C_MS.MasterName2Code(txtBom.TextBox1.Text, 15, 0)
            FrmBOM.ShowDialog(Me)
            FrmBOM.Dispose()

            ' A modify that returns no name leaves txtBom unchanged. Otherwise the returned name
            ' replaces it and Master_AltM is cleared.
            If GlobalConstant.Master_AltM = "" Then Exit Sub

            txtBom.ListBox1.Items.Clear()
            txtBom.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtBom.ListBox1.SelectedIndex = 0
            Me.txtBom.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If

    End Sub

    Private Sub txtProcessbom_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcessbom.MouseLeave

    End Sub



#End Region



End Class
