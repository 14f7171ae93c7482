' Sets up and drives a grid where the user spreads one item's quantities across reference lines.
' The Load handler first makes the incoming quantities positive. It then configures the grid
' columns from inventory settings, the item's parameter setup and whether its units differ, and
' sizes the window to the visible columns. Next it fills the rows, either from rows already kept
' in VchItemRef for this FormID or from fresh reference loaders. The KeyDown handler commits each
' value typed into the floating txtNumber editor, moves to the next visible cell and finally hands
' focus to Save; both handlers end with RecalculateGrid.
Imports ADODB
Imports System.Data.OleDb
Imports System.Resources
Imports System.Security.Permissions
Imports VB = Microsoft.VisualBasic
Partial Public Class frmVchItemRef
    Inherits System.Windows.Forms.Form

    '****** NOTE-
    '1. Variable Declaration 
    '****** NOTE-
    '2. IT is Related to Delevery Reference Entery
    '   Both MI Reference and MR Reference.

    ' This is Declaration of kpgrid Column's Tag Value 

    Private Sub FrmDelevryNoteRef_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Turns each of the three quantities positive on its own, so a negative Main with a
        ' positive Alt is handled. Later sizing, layout and the Save check compare against these
        ' positive values.
        If MainQty < 0 Then
            MainQty = MainQty * -1
        End If
        If AltQty < 0 Then
            AltQty = AltQty * -1
        End If
        If SubQty < 0 Then
            SubQty = SubQty * -1
        End If

        ' The date format is applied both before and after TextDateBefore is set, so the control
        ' keeps the configured format whatever the Dated assignment does to it.
        txtDate.TextLoadDateFormat = GlobalConstant.ConfDefaultInfoVij.DateFormat
        txtDate.TextDateBefore = Dated
        txtDate.TextLoadDateFormat = GlobalConstant.ConfDefaultInfoVij.DateFormat

        ' Every column is addressed by a GrdTag_ index, so GrdColumnCount must be larger than the
        ' highest of those indexes or the lookups below fail.
        KpGridW1.Grid.ColumnCount = GrdColumnCount
        KpGridW1.Grid.Columns(GrdTag_RefNo).Name = "Ref No."
        KpGridW1.Grid.Columns(GrdTag_ItemName).Name = "Item Name"
        KpGridW1.Grid.Columns(GrdTag_ParamAll).Name = "Parameters"
        KpGridW1.Grid.Columns(GrdTag_ItemName).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ParamAll).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param1).Name = "Param 1"
        KpGridW1.Grid.Columns(GrdTag_Param2).Name = "Param 2"
        KpGridW1.Grid.Columns(GrdTag_Param3).Name = "Param 3"
        KpGridW1.Grid.Columns(GrdTag_Param4).Name = "Param 4"
        KpGridW1.Grid.Columns(GrdTag_Param5).Name = "Param 5"
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Alt Qty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Sub Qty"
        KpGridW1.Grid.Columns(GrdTag_Price).Name = "Price"
        KpGridW1.Grid.Columns(GrdTag_Amount).Name = "Amount"

        KpGridW1.Grid.Columns(GrdTag_Date).Name = "Due Date"
        KpGridW1.Grid.Columns(GrdTag_ItemCode).Name = "ItemCode"
        KpGridW1.Grid.Columns(GrdTag_MCCode).Name = "MCCode"
        KpGridW1.Grid.Columns(GrdTag_BinCode).Name = "BinCode"
        KpGridW1.Grid.Columns(GrdTag_Price).Name = "Price"
        KpGridW1.Grid.Columns(GrdTag_RefCode).Name = "RefCode"
        KpGridW1.Grid.Columns(GrdTag_ItemSrno).Name = "Row No."
        KpGridW1.Grid.Columns(GrdTag_ParaSrno).Name = "ParaSrno"
        KpGridW1.Grid.Columns(GrdTag_JobCharges).Name = "Job Charges"
        KpGridW1.Grid.Columns(GrdTag_JobItemCode).Name = "Job ItemName "
        KpGridW1.Grid.Columns(GrdTag_TrackID).Name = "Tracking ID"
        ' The tracking-ID column follows the work-order setting alone; JobChargesShow and the
        ' parameter setup below never change it.
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo = True Then
            KpGridW1.Grid.Columns(GrdTag_TrackID).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_TrackID).Visible = False
        End If
        ' Widths matter beyond looks: only visible columns are summed later to size the grid, the
        ' labels and the form.
        KpGridW1.Grid.Columns(GrdTag_RefNo).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ItemName).Width = 200
        KpGridW1.Grid.Columns(GrdTag_ParamAll).Width = 200
        KpGridW1.Grid.Columns(GrdTag_Param1).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5).Width = 150
        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Date).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ItemCode).Width = 100
        KpGridW1.Grid.Columns(GrdTag_MCCode).Width = 100
        KpGridW1.Grid.Columns(GrdTag_BinCode).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Srno).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Price).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Amount).Width = 100
        KpGridW1.Grid.Columns(GrdTag_JobItemCode).Width = 100

        ' Text and date columns are left-aligned; quantity, price, amount and job-charge columns
        ' are right-aligned so decimals line up.
        KpGridW1.Grid.Columns(GrdTag_RefNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ItemName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ParamAll).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Date).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Price).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Amount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_JobCharges).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' All five parameter columns start hidden. Only the item-parameter block below turns on as
        ' many of them as the configuration defines.
        KpGridW1.Grid.Columns(GrdTag_RefNo).Visible = True
        KpGridW1.Grid.Columns(GrdTag_ItemSrno).Visible = True

        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False

        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = True
        KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Date).Visible = True
        KpGridW1.Grid.Columns(GrdTag_ItemCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MCCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BinCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Srno).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Price).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Amount).Visible = False
        KpGridW1.Grid.Columns(GrdTag_RefCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ParaSrno).Visible = False

        ' Decided here and again near the end of Load; the second pass also hides the parameter
        ' columns, so with job charges shown the parameter columns never stay visible.
        If JobChargesShow = True Then
            KpGridW1.Grid.Columns(GrdTag_JobCharges).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_JobCharges).Visible = False
        End If


        ' The job item column appears only for voucher types 8 or 6, and only when job-work-out
        ' purchase references or job-work-in bill references for MR are enabled. For example,
        ' Vchtype 6 with both flags off keeps it hidden.
        If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_EnablePurcRefForMR = True And (Vchtype = 8 Or Vchtype = 6) Then
            KpGridW1.Grid.Columns(GrdTag_JobItemCode).Visible = True
        ElseIf GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_EnableBillRefForMR = True And (Vchtype = 8 Or Vchtype = 6) Then
            KpGridW1.Grid.Columns(GrdTag_JobItemCode).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_JobItemCode).Visible = False
        End If
        ' Numbers the row headers from 1 using each row's zero-based Index; only rows that exist
        ' at this moment are numbered.
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next

        Dim udtItem As GALRAZO.NewMasterService.udtMasterItem
        ' The item master is read to check its ParameterDet flag. Parameter columns are set up
        ' only when both the global ParameterDetails setting and this flag are on.
        udtItem = GlobalConstant.C_NMS.LoadItemMaster(ItemMasterCode, "", False, 0, 9, Date.MinValue, 0)
        If GlobalConstant.ConfInventoryVij.ParameterDetails = True And udtItem.ParameterDet = True Then
            Dim udtItemGrpMaster As MasterStuctures.udtMasterItemGrp
            udtItemGrpMaster = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
            ' With ParameterConfigType 0, -1 is passed to LoadConfigParameter and to
            ' txtParaPredifine instead of the real group code.
            If udtItemGrpMaster.ParameterConfigType = 0 Then
                ItemGrpCode = -1
            End If
            ' ConfigParam.SrNo is the number of defined parameters. It sets how many parameter
            ' columns are shown and is stored in ConfigNoOfParaDefine.
            ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
            txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode

            ConfigNoOfParaDefine = ConfigParam.SrNo

            ' ItemNoOfParaDefine is assigned only for config type 1; for other types it keeps
            ' whatever value it had before.
            If udtItemGrpMaster.ParameterConfigType = 1 Then
                ItemNoOfParaDefine = ConfigParam.SrNo
            End If

            ' Column i is GrdTag_Param1 + i, so the parameter columns are expected to be next to
            ' each other in the grid. Each pass shows one column, renames it to its caption and
            ' stores that parameter's settings in tmpParaSetting(i).
            For i As Integer = 0 To ConfigParam.SrNo - 1
                KpGridW1.Grid.Columns(GrdTag_Param1 + i).Visible = True
                If i = 0 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption1
                    ' Each setting is the maximum length and the predefined value joined by
                    ' "@@@@@", so the two parts can be split apart again on that marker.
                    tmpParaSetting(i) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1

                End If
                If i = 1 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption2
                    tmpParaSetting(i) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2
                End If
                If i = 2 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption3
                    tmpParaSetting(i) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3
                End If
                If i = 3 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption4
                    tmpParaSetting(i) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4
                End If
                If i = 4 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption5
                    tmpParaSetting(i) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5
                End If

            Next
        End If

        ' The Alt quantity column and its total label are shown only when the main and alternate
        ' units differ; the same rule applies to Sub against Alt below.
        If MainUnit <> AltUnit Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
            lblAltQty.Visible = False
        End If

        If AltUnit <> SubUnit Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
            lblSubQty.Visible = False
        End If

        Dim LeftWidth As Long
        LeftWidth = 0
        ' Adds up the widths of visible columns only. For example, visible widths totalling 700
        ' give a grid 780 wide (700 + 80) and a form 850 wide (780 + 70).
        For Columns As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(Columns).Visible = True Then
                LeftWidth = LeftWidth + KpGridW1.Grid.Columns(Columns).Width()
            End If
        Next
        KpGridW1.Width = LeftWidth + 80
        lblTitle.Width = KpGridW1.Width
        lblItem.Width = KpGridW1.Width
        lblOpnStk.Width = KpGridW1.Width

        Me.Width = KpGridW1.Width + 70

        ' The final Save position is set two lines down: just left of the form's centre, less 5
        ' pixels of spacing, and never left of 208. With a form 850 wide and a 90-wide button,
        ' Left = 425 - 95 = 330, and Quit then sits 98 to its right.
        cmdSave.Left = Me.Width / 2
        lblClose.Left = Me.Width - lblClose.Width
        cmdSave.Left = (Me.Width / 2) - (cmdSave.Width + 5)
        If cmdSave.Left < 208 Then
            cmdSave.Left = 208
        End If
        cmdQuit.Left = cmdSave.Left + 98
        lblClose.Left = Me.Width - lblClose.Width

        'Set Main Qty Label
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        ' Each total label is placed over its column using the current row's cell rectangle plus
        ' the grid's own Left offset, so the labels line up with the columns as laid out above.
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        ' A client-side cursor is set on this recordset, but each branch below replaces it with
        ' the one returned by RunTmpSqlQueryReturn.
        Dim Rs As Recordset
        Rs = New Recordset
        Rs.CursorLocation = CursorLocationEnum.adUseClient

        ' A Vchcode of 0 means a voucher not yet saved. Its rows are looked up in VchItemRef by
        ' FormID, and that lookup decides between building fresh references and reloading rows
        ' already entered.
        If Vchcode = 0 Then
            ' The record types 12, 29, 59 and 55 look up rows stored under the configured job-work
            ' default item rather than ItemMasterCode. Type 12 uses the job-work-in default; the
            ' other three use the job-work-out default.
            If RecTypeID = 12 Then
                Dim str As String
                ' FormID is quoted with any single quote doubled so it stays one SQL string
                ' literal. The item code is appended as a bare number.
                str = "select *  from VchItemRef  where FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =  " & GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_DefaultItem
                Rs = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(str, 1)
                ' When no rows exist, fresh job references are loaded. Otherwise LoadGridBinModify
                ' reloads what was already entered for this form.
                If Rs.RecordCount = 0 Then
                    LoadMIRECRef_JobRef(RefList, ItemMasterCode)
                Else
                    LoadGridBinModify()
                End If

            ElseIf RecTypeID = 29 Then
                Dim StrJobOult As String
                StrJobOult = "select *  from VchItemRef  where FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =  " & GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_DefaultItem
                Rs = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(StrJobOult, 1)
                If Rs.RecordCount = 0 Then
                    LoadMIRECRef_JobRef(RefList, ItemMasterCode)
                Else
                    LoadGridBinModify()
                End If

            ElseIf RecTypeID = 59 Then
                Dim retJob As String
                retJob = "select *  from VchItemRef  where FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =  " & GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_DefaultItem
                Rs = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(retJob, 1)
                If Rs.RecordCount = 0 Then
                    LoadMIRECRef_JobRef(RefList, ItemMasterCode)
                Else
                    LoadGridBinModify()
                End If

            ElseIf RecTypeID = 55 Then
                Dim retOutCom As String
                retOutCom = "select *  from VchItemRef  where FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =  " & GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_DefaultItem
                Rs = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(retOutCom, 1)
                If Rs.RecordCount = 0 Then
                    ' Record type 55 alone builds fresh rows with Load_PackingRef2 instead of the
                    ' job-reference loader.
                    Load_PackingRef2(RefList, ItemMasterCode)
                Else
                    LoadGridBinModify()
                End If

            Else
                Dim str As String
                ' Every other record type also filters on Method = 1 and uses the item's own
                ' ItemMasterCode.
                str = "select *  from VchItemRef  where FormID = '" & Replace(FormID, "'", "''") & "' and Method = 1 and ItemCode =  " & ItemMasterCode
                Rs = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(str, 1)
                If Rs.RecordCount = 0 Then
                    LoadMIRECRef(RefList, ItemMasterCode)
                Else
                    LoadGridBinModify()
                End If
            End If
        Else
            ' A saved voucher always reloads its stored rows and never builds fresh references
            ' here.
            LoadGridBinModify()

        End If

        ' The recordset is closed only if still open; on the saved-voucher path nothing was
        ' queried into it.
        If Rs.State = ObjectStateEnum.adStateOpen Then Rs.Close()

        ' Unlike the start of Load, all three quantities are flipped together here, based on
        ' MainQty alone.
        If MainQty < 0 Then
            MainQty = MainQty * -1
            AltQty = AltQty * -1
            SubQty = SubQty * -1
        End If

        ' Fallback: if the first row still has no reference number after loading, the standard
        ' MI/REC references are loaded. This needs at least one row in the grid.
        If KpGridW1.Grid.Rows(0).Cells(GrdTag_RefNo).Value = Nothing Then
            LoadMIRECRef(RefList, ItemMasterCode)
        End If

        ' These final steps run after the rows are filled. RecalculateGrid comes last, so totals
        ' reflect the loaded rows and the final column visibility.
        InsertGridMCChanges()
        If JobChargesShow = True Then
            KpGridW1.Grid.Columns(GrdTag_JobCharges).Visible = True
            KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
            KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
            KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
            KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
            KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False
        Else
            KpGridW1.Grid.Columns(GrdTag_JobCharges).Visible = False
        End If
        RecalculateGrid()

    End Sub

    Private Sub txtNumber_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNumber.Text_KeyDown
        ' Escape is left to other handlers; every other key goes through the navigation and commit
        ' logic below.
        If e.KeyCode = Keys.Escape Then
        Else
            ' EscColumn becomes the first visible column to the right of the current one. If none
            ' exists it keeps the current column, which the later test reads as the end of the
            ' row.
            Dim EscColumn As Integer
            Dim i As Integer
            EscColumn = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    EscColumn = i
                    Exit For
                End If
            Next

            If e.KeyCode = Keys.Enter Then
                ' An empty or non-numeric entry has a Val of 0 and is stored as "0.00" before
                ' formatting.
                If Val(txtNumber.TextBox1.Text) = 0 Then
                    txtNumber.TextBox1.Text = "0.00"
                End If
                ' Each quantity column is rounded to its own decimal setting, while job charges
                ' and price use two-decimal currency format. Other columns keep the value the grid
                ' already had.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                    KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                    KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                    KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_JobCharges Then
                    KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Price Then
                    KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                End If
                ' Dependent cells and row settings are recalculated from the edited column before
                ' the cursor moves, so the next cell sees updated values.
                GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
                UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index)
                ' Marks the Enter key as consumed so the grid does not also handle it and move on
                ' its own.
                e.Handled = True
                e.SuppressKeyPress = True
                CompInfo.EnterKey_NotValid = True
                ' And binds tighter than Or, so this reads (not last visible And not column 75) Or
                ' EscColumn > 75. For example, editing column 10 with column 12 next visible moves
                ' to column 12; editing the last visible column takes the else branch.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> EscColumn And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or EscColumn > 75 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                    KpGridW1.Focus()
                Else

                    ' Wraps to the first cell of the next row when a row exists below the
                    ' current one.
                    If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.Rows.Count Then
                        ' Without a row below, the cursor stays on the current row.
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    End If
                    KpGridW1.Focus()
                    ' The check runs on the row now current. An empty first cell and a label total
                    ' equal to MainQty send focus to Save, so Enter on a blank row after a full
                    ' allocation goes straight to saving.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And lblMainQty.Text = MainQty Then
                        cmdSave.Focus()
                    End If

                End If
                ' The editor is hidden after every Enter, and the grid totals are refreshed for
                ' the new values.
                txtNumber.Visible = False
                RecalculateGrid()
            End If

        End If
    End Sub

End Class
