' Lets the user split one voucher item line across storage bins, recording for each bin the main,
' alternate and sub-unit quantities and, for some voucher types, a target bin, and writes those
' rows to temporary bin tables keyed by FormID. The caller fills the public fields (voucher
' identity, item and line codes, units, conversion factors, line quantities) before showing the
' form. Load builds the grid, LoadGridBinModify reads rows already saved for this line, and lblStk
' shows the stock balance of the first row's bin. Enter on an empty bin cell opens a pick list,
' quantity edits go through the txtqty editor and GridCellEditCalculate derives the other units,
' and RecalculateGrid keeps the column totals in the labels under the grid. Save checks the totals
' against the line quantity, rewrites the rows through InsertGridBinChanges and sets
' CompInfo.SubFormValid; Vchtype 6 and 8 lines with GridSrNo of 1000 or more read and write under
' TargetMCCode instead of MCCode.
Partial Public Class frmVchBinInfo
    ''' <summary>
    ''' Key of this voucher session in the temporary tables; every select, delete, insert and update
    ''' in this form filters on or writes it.
    ''' </summary>
    Public FormID As String
    ''' <summary>
    ''' Staging rows for InsertGridBinChanges, indexed by grid row; 1000 slots exceed the largest
    ''' grid of 100 rows that Load creates. Only SrNo, Bin, TargetBin and the three quantities are
    ''' assigned here, and a slot keeps its earlier values between saves on the same form instance.
    ''' </summary>
    Dim udtItemBinRef(999) As InventryVoucherUDT.udtVchItemMCBin
    ''' <summary>
    ''' Title-bar drag state: set on mouse down and cleared on mouse up, while mousex and mousey
    ''' hold the cursor's offset from the form's top-left corner.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Public CheckMaintainStk As Boolean
    ''' <summary>
    ''' False makes a save write into MasterBinItem keyed by MCSrNo, True into VchBinItem keyed by
    ''' GridSrNo; loading reads VchBinItem in both cases.
    ''' </summary>
    Public VchBinType As Boolean
    Public StkGenItem As Boolean

    ''' <summary>
    ''' Passed by cmdSave_Click to InsertGridBinChanges and written as the MCSrNo of MasterBinItem
    ''' rows.
    ''' </summary>
    Public MCSrno As Integer
    ''' <summary>
    ''' Voucher grid line this form edits; for Vchtype 6 and 8 a value of 1000 or more makes
    ''' reading, saving, stock lookups and the bin picker use TargetMCCode in place of MCCode.
    ''' </summary>
    Public GridSrNo As Integer
    Public MCCode As Long
    Public TargetMCCode As Long
    ''' <summary>
    ''' Factor between main and alternate units; whether it multiplies or divides depends on
    ''' tmpAltContype, as GridCellEditCalculate shows.
    ''' </summary>
    Public tmpConFAU As Double
    Public tmpConFSU As Double
    ''' <summary>
    ''' Conversion type written as "unit/unit"; GridCellEditCalculate compares these strings with
    ''' the unit names joined by "/".
    ''' </summary>
    Public tmpAltContype As String
    Public tmpSubContype As String
    Public ItemName As String
    ''' <summary>
    ''' Line quantities: when ZeroMainQty is off the bin total must match MainQty on save, and when
    ''' it is on the three fields receive the bin totals; the Enter handlers also compare them with
    ''' the total labels.
    ''' </summary>
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double
    Public ZeroMainQty As Boolean
    Public MainAmount As Double
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String

    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double
    Public tmpItemAmount As Double

    ''' <summary>
    ''' Comma list of bin codes passed to LoadBinPendingList; BinListLoad rebuilds it, and until it
    ''' runs the list holds only this initial value.
    ''' </summary>
    Dim Collection_Reference1 As String = "-999999"


    Public Vchcode As Long
    Public Vchtype As Long
    Public VchNo As String
    Public Dated As Date
    Public ItemMasterCode As Long

    ''' <summary>
    ''' Grid column indexes; Load creates exactly five columns in this order, and the alignment code
    ''' there addresses the same columns by the literals 0 to 4.
    ''' </summary>
    Dim GrdTag_Bin As Integer = 0
    Dim GrdTag_TargetStkBin As Integer = 1
    Dim GrdTag_MainQty As Integer = 2
    Dim GrdTag_AltQty As Integer = 3
    Dim GrdTag_SubQty As Integer = 4

    Public Sub New()
        InitializeComponent()
        ' Save is wired here instead of by a Handles clause, and the key handler also calls
        ' cmdSave_Click directly.
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler KpGridW1.RowColKeyPress, AddressOf KpGridW1_RowColKeyPress
        AddHandler BinList.KeyDown, AddressOf BinList_KeyDown
        AddHandler TargetBinList.KeyDown, AddressOf TargetBinList_KeyDown
    End Sub

    ''' <summary>
    ''' Stores where inside the form the title was grabbed so the move handler keeps that point
    ''' under the cursor. Example: form Left 100 and cursor X 130 give mousex 30; moving the cursor
    ''' to X 200 then sets Left to 170.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    Private Sub frmConfigBin_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes only the innermost open picker or editor, checked in the order BinList,
        ' txtBin, TargetBinList, txtTargetBin, and closes the form only when none of them is
        ' visible.
        If e.KeyCode = Keys.Escape Then
            If BinList.Visible = True Then
                BinList.Visible = False
                Exit Sub
            End If
            If txtBin.Visible = True Then
                txtBin.Visible = False
                Exit Sub
            End If
            If TargetBinList.Visible = True Then
                TargetBinList.Visible = False
                Exit Sub
            End If
            If txtTargetBin.Visible = True Then
                txtTargetBin.Visible = False
                Exit Sub
            End If

            Me.Close()
        Else
            ' Ctrl+S, Alt+S and F2 trigger Save, but only while the Save button is enabled.
            If cmdSave.Enabled = False Then Exit Sub
            If (e.KeyCode = Keys.S And e.Control = True) = True Or (e.KeyCode = Keys.S And e.Alt = True) = True Or (e.KeyCode = Keys.F2 And cmdSave.Enabled = True) = True Then
                cmdSave_Click(sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the grid from VchBinItem rows saved earlier for this FormID and grid line, in SrNo
    ''' order and one grid row per record, turning bin codes into names and formatting v1, v2 and v3
    ''' with the configured decimals for each unit.
    ''' </summary>
    Private Sub LoadGridBinModify()
        ' Removes stored rows whose main quantity v1 is zero for the whole FormID, not only this
        ' line, so empty bin rows are not shown again.
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchBinItem  where  FormID = '" & FormID & "' and  v1 = 0", 1)

        Dim TblMasterOpnItemMCBin As ADODB.Recordset = New ADODB.Recordset
        Dim StrBinSql As String
        ' Vchtype 6 and 8 lines numbered 1000 or more are stored under TargetMCCode, so the query
        ' has to use it to find them.
        If Vchtype = 8 Or Vchtype = 6 Then
            If GridSrNo < 1000 Then
                StrBinSql = "SELECT *  FROM VchBinItem  where  FormID = '" & FormID & "' and   GridSrNo = " & GridSrNo & " and  MasterCode1 = " & MCCode & " order by SrNo "
            Else
                StrBinSql = "SELECT *  FROM VchBinItem  where  FormID = '" & FormID & "' and   GridSrNo = " & GridSrNo & " and  MasterCode1 = " & TargetMCCode & " order by SrNo "
            End If
        Else
            StrBinSql = "SELECT *  FROM VchBinItem  where  FormID = '" & FormID & "' and   GridSrNo = " & GridSrNo & " and  MasterCode1 = " & MCCode & " order by SrNo "
        End If
        Dim GridRowIndex As Integer = 0
        TblMasterOpnItemMCBin = C_EQ.RunTmpSqlQueryExecute(StrBinSql, 1)
        While Not TblMasterOpnItemMCBin.EOF

            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Bin).Value = C_MS.MasterCode2Name(TblMasterOpnItemMCBin.Fields("MasterCode2").Value)
            ' A null TargetBin leaves the target cell empty.
            If Not IsDBNull(TblMasterOpnItemMCBin.Fields("TargetBin").Value) Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TargetStkBin).Value = C_MS.MasterCode2Name(TblMasterOpnItemMCBin.Fields("TargetBin").Value)
            End If
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = (KPCurrencyFormat(TblMasterOpnItemMCBin.Fields("v1").Value, ConfInventoryVij.QtyDecimal))
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = (KPCurrencyFormat(TblMasterOpnItemMCBin.Fields("v2").Value, ConfInventoryVij.AltQtyDecimal))
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = (KPCurrencyFormat(TblMasterOpnItemMCBin.Fields("v3").Value, ConfInventoryVij.SubUnitDecimal))
            GridRowIndex = GridRowIndex + 1
            TblMasterOpnItemMCBin.MoveNext()
        End While
        TblMasterOpnItemMCBin.Close()

        ' Totals under the grid are refreshed from the rows just filled.
        RecalculateGrid()
    End Sub

    ''' <summary>
    ''' Replaces the stored bin rows of this line with the grid's rows: deletes the old set, then
    ''' inserts one row per filled grid row from the top and stamps that row's bin on the line's
    ''' detail rows. GridRowIndex is used only as MCSrNo in the MasterBinItem delete; cmdSave_Click
    ''' passes MCSrno.
    ''' </summary>
    Private Sub InsertGridBinChanges(ByVal GridRowIndex As Integer)

        ' Any runtime error jumps to the end, leaving whatever deletes or inserts had already run;
        ' cmdSave_Click then still sets SubFormValid and closes the form.
        On Error GoTo ErrPart
        Dim StrBinSql As String
        Dim TblMasterOpnItemMCBin As ADODB.Recordset = New ADODB.Recordset
        If VchBinType = False Then
            TblMasterOpnItemMCBin = C_EQ.RunTmpSqlQueryExecute("Delete from  MasterBinItem  where  FormID = '" & FormID & "' and  MCSrNo = " & GridRowIndex, 1)
        Else
            TblMasterOpnItemMCBin = C_EQ.RunTmpSqlQueryExecute("Delete from  VchBinItem  where  FormID = '" & FormID & "' and  GridSrNo = " & GridSrNo, 1)
        End If

        For I As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            ' The first row with an empty bin ends the save, so rows after a gap are neither
            ' inserted nor used to update the detail tables.
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_Bin).Value = Nothing Then Exit Sub
            ' SrNo is 1-based: grid row 0 is stored as SrNo 1.
            udtItemBinRef(I).SrNo = I + 1
            udtItemBinRef(I).Bin = C_MS.MasterName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_Bin).Value, 130)

            ' For Vchtype 6 and 8 the target bin is TargetMCCode on lines below 1000 and is not
            ' assigned on higher lines; every other type reads it from the Target Bin column by
            ' name.
            If Vchtype = 8 Or Vchtype = 6 Then
                If GridSrNo < 1000 Then
                    udtItemBinRef(I).TargetBin = TargetMCCode
                End If
            Else
                udtItemBinRef(I).TargetBin = C_MS.MasterName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_TargetStkBin).Value, 130)
            End If
            ' Quantities are taken from the grid cells and converted to Double on assignment.
            udtItemBinRef(I).MainQty = KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value
            udtItemBinRef(I).AltQty = KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value
            udtItemBinRef(I).SubQty = KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value
            ' Same table choice as the delete above; the master code written is MCCode, except on
            ' Vchtype 6 or 8 lines numbered 1000 or more, which write TargetMCCode.
            If Vchtype = 8 Or Vchtype = 6 Then
                If GridSrNo < 1000 Then
                    If VchBinType = False Then
                        ' VchNo has single quotes doubled for the SQL string literal, and the date
                        ' is written between # signs in dd-MMM-yyyy form.
                        TblMasterOpnItemMCBin = C_EQ.RunTmpSqlQueryExecute("Insert into  MasterBinItem VALUES (" & Vchcode & "," & Vchtype & ",'" & Replace(VchNo, "'", "''") & "',#" & Format(Dated, "dd-MMM-yyyy") & "# ," & ItemMasterCode & "," & MCSrno & "," & udtItemBinRef(I).SrNo & "," & MCCode & "," & udtItemBinRef(I).Bin & "," & udtItemBinRef(I).TargetBin & "," & udtItemBinRef(I).MainQty & "," & udtItemBinRef(I).AltQty & "," & udtItemBinRef(I).SubQty & "," & udtItemBinRef(I).Amount & "," & udtItemBinRef(I).Discount & "," & udtItemBinRef(I).NetAmt & ",0,0) ", 1)
                    Else
                        TblMasterOpnItemMCBin = C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "' ," & GridSrNo & "," & udtItemBinRef(I).SrNo & "," & ItemMasterCode & " ," & MCCode & "," & udtItemBinRef(I).Bin & "," & udtItemBinRef(I).TargetBin & "," & udtItemBinRef(I).MainQty & "," & udtItemBinRef(I).AltQty & "," & udtItemBinRef(I).SubQty & "," & udtItemBinRef(I).Amount & "," & udtItemBinRef(I).Discount & "," & udtItemBinRef(I).NetAmt & ",0,0) ", 1)
                    End If
                Else
                    If VchBinType = False Then
                        TblMasterOpnItemMCBin = C_EQ.RunTmpSqlQueryExecute("Insert into  MasterBinItem VALUES (" & Vchcode & "," & Vchtype & ",'" & Replace(VchNo, "'", "''") & "',#" & Format(Dated, "dd-MMM-yyyy") & "# ," & ItemMasterCode & "," & MCSrno & "," & udtItemBinRef(I).SrNo & "," & TargetMCCode & "," & udtItemBinRef(I).Bin & "," & udtItemBinRef(I).TargetBin & "," & udtItemBinRef(I).MainQty & "," & udtItemBinRef(I).AltQty & "," & udtItemBinRef(I).SubQty & "," & udtItemBinRef(I).Amount & "," & udtItemBinRef(I).Discount & "," & udtItemBinRef(I).NetAmt & ",0,0) ", 1)
                    Else
                        TblMasterOpnItemMCBin = C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "' ," & GridSrNo & "," & udtItemBinRef(I).SrNo & "," & ItemMasterCode & " ," & TargetMCCode & "," & udtItemBinRef(I).Bin & "," & udtItemBinRef(I).TargetBin & "," & udtItemBinRef(I).MainQty & "," & udtItemBinRef(I).AltQty & "," & udtItemBinRef(I).SubQty & "," & udtItemBinRef(I).Amount & "," & udtItemBinRef(I).Discount & "," & udtItemBinRef(I).NetAmt & ",0,0) ", 1)
                    End If
                End If
            Else
                If VchBinType = False Then
                    TblMasterOpnItemMCBin = C_EQ.RunTmpSqlQueryExecute("Insert into  MasterBinItem VALUES (" & Vchcode & "," & Vchtype & ",'" & Replace(VchNo, "'", "''") & "',#" & Format(Dated, "dd-MMM-yyyy") & "# ," & ItemMasterCode & "," & MCSrno & "," & udtItemBinRef(I).SrNo & "," & MCCode & "," & udtItemBinRef(I).Bin & "," & udtItemBinRef(I).TargetBin & "," & udtItemBinRef(I).MainQty & "," & udtItemBinRef(I).AltQty & "," & udtItemBinRef(I).SubQty & "," & udtItemBinRef(I).Amount & "," & udtItemBinRef(I).Discount & "," & udtItemBinRef(I).NetAmt & ",0,0) ", 1)
                Else
                    TblMasterOpnItemMCBin = C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "' ," & GridSrNo & "," & udtItemBinRef(I).SrNo & "," & ItemMasterCode & " ," & MCCode & "," & udtItemBinRef(I).Bin & "," & udtItemBinRef(I).TargetBin & "," & udtItemBinRef(I).MainQty & "," & udtItemBinRef(I).AltQty & "," & udtItemBinRef(I).SubQty & "," & udtItemBinRef(I).Amount & "," & udtItemBinRef(I).Discount & "," & udtItemBinRef(I).NetAmt & ",0,0) ", 1)
                End If
            End If

            ' Each pass overwrites BinCode on all parameter, serial-number and batch rows of the
            ' line, so after the loop they carry the last saved row's bin. Example: rows B1 then
            ' B2 leave BinCode set to B2's code; when any of those details are enabled, Load
            ' limits the grid to one row, so there is a single bin.
            Dim BinCode As Long = 0
            BinCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_Bin).Value, 130)
            C_EQ.RunTmpSqlQueryExecute("Update VchItemParameterDetails set BinCode=" & BinCode & "  where  FormID = '" & FormID & "' and  ItemSrno = " & GridSrNo & " ", 1)
            C_EQ.RunTmpSqlQueryExecute("Update VchItemSerialNumer set BinCode=" & BinCode & "  where  FormID = '" & FormID & "' and  GridSN = " & GridSrNo & " ", 1)
            C_EQ.RunTmpSqlQueryExecute("Update VchBatchDetails set BinCode=" & BinCode & "  where  FormID = '" & FormID & "' and  ItemSrno = " & GridSrNo & " ", 1)
        Next

ErrPart:
    End Sub
    Private Sub frmVchBinInfo_Leave(sender As Object, e As System.EventArgs) Handles Me.Leave


    End Sub
    ''' <summary>
    ''' Builds the grid layout from the units and voucher type, loads the saved rows, shows the
    ''' first bin's stock, then sizes the grid and form to the total column width.
    ''' </summary>
    Private Sub frmConfigBin_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        KpGridW1.Grid.ColumnCount = 5
        KpGridW1.Grid.Columns(GrdTag_Bin).Name = "Bin No."
        KpGridW1.Grid.Columns(GrdTag_TargetStkBin).Name = "Target Bin No."
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Qty. (" & MainUnit & ")"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Qty. (" & AltUnit & ")"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Qty. (" & SubUnit & ")"

        KpGridW1.Width = 635

        ' Only Vchtype 5 and 31 show the Target Bin column; for other types the bin column takes
        ' its width.
        If Vchtype = 5 Or Vchtype = 31 Then
            KpGridW1.Grid.Columns(GrdTag_Bin).Width = 225
            KpGridW1.Grid.Columns(GrdTag_TargetStkBin).Width = 225
        Else
            KpGridW1.Grid.Columns(GrdTag_Bin).Width = 450
            KpGridW1.Grid.Columns(GrdTag_TargetStkBin).Visible = False
        End If
        ' A hundred empty rows are offered, cut to one when parameter, batch, serial-number or MRP
        ' details are enabled, so such lines carry a single bin.
        KpGridW1.Grid.RowCount = 100
        If ConfInventoryVij.ParameterDetails Then
            KpGridW1.Grid.RowCount = 1
        End If
        If ConfInventoryVij.EnableBatch Then
            KpGridW1.Grid.RowCount = 1
        End If
        If ConfInventoryVij.SerialNoWiseDetails Then
            KpGridW1.Grid.RowCount = 1
        End If
        If ConfInventoryVij.MRPWiseDetails Then
            KpGridW1.Grid.RowCount = 1
        End If

        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 100
        ' Alternate and sub columns show only when their unit differs from the unit before it, and
        ' each shown column narrows the bin column, replacing the widths set above. Example:
        ' Vchtype 5 with three different units ends with Bin 250, Target 225 and 100 for each
        ' quantity.
        If MainUnit <> AltUnit Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 100
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
            KpGridW1.Grid.Columns(GrdTag_Bin).Width = 350
        Else
            ' A hidden column still counts in the width total below, so it is reduced to its
            ' minimum width.
            KpGridW1.Grid.Columns(GrdTag_AltQty).Width = KpGridW1.Grid.Columns(GrdTag_AltQty).MinimumWidth
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
            lblAltQty.Visible = False
        End If
        If AltUnit <> SubUnit Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 100
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
            KpGridW1.Grid.Columns(GrdTag_Bin).Width = 250
        Else
            KpGridW1.Grid.Columns(GrdTag_SubQty).Width = KpGridW1.Grid.Columns(GrdTag_SubQty).MinimumWidth
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
            lblSubQty.Visible = False
        End If

        KpGridW1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' The total labels are lined up under their quantity columns using the current row's cell
        ' rectangles, shifted by the grid's position on the form.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        ' Row headers show 1-based row numbers.
        For Each Row As DataGridViewRow In KpGridW1.Grid.Rows
            Row.HeaderCell.Value = [String].Format("{0}", Row.Index + 1)
        Next
        If VchBinType = False Then
            LoadGridBinModify()
        Else

            LoadGridBinModify()
        End If
        RecalculateGrid()


        System.Windows.Forms.Application.DoEvents()

        ''Show Bin Stock
        tmpSelectedBinStockOfItemCode = ItemMasterCode
        tmpSelectedBinStockDate = Dated
        tmpSelectedBinStockVchCode = Vchcode
        ' The stock balance is shown only when the first row already has a bin, and it is always
        ' that first row's bin.
        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_Bin).Value) > 0 Then
            Dim BalString As GALRAZO.MasterService.udtBinStkBalance
            If Vchtype = 8 Or Vchtype = 6 Then
                If GridSrNo < 1000 Then
                    BalString = C_MS.GetBinStk_Balance(ItemMasterCode, MCCode, C_MS.MasterName2Code(KpGridW1.Grid.Rows(0).Cells(GrdTag_Bin).Value, 130), Dated, Vchcode)
                Else
                    BalString = C_MS.GetBinStk_Balance(ItemMasterCode, TargetMCCode, C_MS.MasterName2Code(KpGridW1.Grid.Rows(0).Cells(GrdTag_Bin).Value, 130), Dated, Vchcode)

                End If
            Else
                BalString = C_MS.GetBinStk_Balance(ItemMasterCode, MCCode, C_MS.MasterName2Code(KpGridW1.Grid.Rows(0).Cells(GrdTag_Bin).Value, 130), Dated, Vchcode)

            End If
            lblStk.Visible = True
            lblStk.Text = BalString.StkBalanceString
        End If
        ' The width counts every column, hidden ones included, and adds 75 on the grid and 50 on
        ' the form. Example: 250 + 225 + 100 + 100 + 100 = 775 gives a grid of 850 and a form of
        ' 900.
        Dim AllColumnsDisplayWidth As Integer = 0
        For I As Integer = 0 To KpGridW1.Grid.ColumnCount - 1 'Total number of columns in grid
            AllColumnsDisplayWidth = AllColumnsDisplayWidth + KpGridW1.Grid.Columns(I).Width
        Next
        KpGridW1.Width = AllColumnsDisplayWidth + 75
        Me.Width = KpGridW1.Width + 50
    End Sub

    Private Sub KpGridW1_Grid_CellGotFocus(sender As Object, e As EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ' Moving to another cell closes any open editor without writing its text to the grid and
        ' clears GridValueValid.
        GridValueValid = False
        txtqty.Visible = False

        txtBin.Visible = False
        txtTargetBin.Visible = False

        ' The selected cell is silver while the grid has focus and white once it loses it.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(sender As Object, e As EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub cmdSave_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.GotFocus
        cmdSave.BackColor = Color.FromArgb(199, 209, 225)
    End Sub
    Private Sub cmdSave_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.LostFocus
        cmdSave.BackColor = Control.DefaultBackColor
    End Sub


    ''' <summary>
    ''' Key handling on a grid cell: F9 refreshes the totals, Enter on an empty Bin or Target Bin
    ''' cell opens the matching picker, Enter on the main quantity of a Vchtype 9 stock-keeping item
    ''' checks the bin's stock first, and any other Enter moves to the next visible column or row.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim BalString As GALRAZO.MasterService.udtBinStkBalance


        If e.KeyCode = Keys.F9 Then
            RecalculateGrid()
            Exit Sub
        End If


        ' Only an empty bin cell opens the picker; Enter on a filled one falls through to the
        ' plain Enter navigation further down.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Bin And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value) = 0 Then
            ' BinListLoad rebuilds Collection_Reference1 from the other rows before the list is
            ' loaded; on Vchtype 6 or 8 lines numbered 1000 or more it is skipped and the previous
            ' value is passed.
            If Vchtype = 8 Or Vchtype = 6 Then
                If GridSrNo < 1000 Then
                    BinListLoad(KpGridW1.Grid.CurrentCell.RowIndex, GrdTag_Bin)
                    LoadBinPendingList(BinList, ItemMasterCode, MCCode, Vchcode, Dated, Collection_Reference1, GridSrNo, FormID, Vchtype)
                Else
                    LoadBinPendingList(BinList, ItemMasterCode, TargetMCCode, Vchcode, Dated, Collection_Reference1, GridSrNo, FormID, Vchtype)
                End If
            Else
                BinListLoad(KpGridW1.Grid.CurrentCell.RowIndex, GrdTag_Bin)
                LoadBinPendingList(BinList, ItemMasterCode, MCCode, Vchcode, Dated, Collection_Reference1, GridSrNo, FormID, Vchtype)
            End If
            ' txtBin is laid over the current cell as a search box and the list opens just below
            ' it at the grid's width; when the list has items, the first is selected and takes
            ' focus.
            txtBin.Text = ""
            txtBin.SelectionStart = 1
            txtBin.Visible = True
            txtBin.Size = KpGridW1.Grid.CurrentCell.Size
            txtBin.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtBin.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtBin.Focus()
            BinList.Left = KpGridW1.Left
            BinList.Top = txtBin.Top + txtBin.Height + 5
            BinList.Visible = True
            BinList.Width = KpGridW1.Width
            If BinList.Items.Count > 0 And BinList.Visible = True Then
                BinList.TopItem.Selected = True
                BinList.Focus()
            End If
            Exit Sub

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TargetStkBin And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TargetStkBin).Value) = 0 Then

            ' The target picker loads bins for TargetMCCode and passes the current
            ' Collection_Reference1 without rebuilding it.
            LoadBinPendingList(TargetBinList, ItemMasterCode, TargetMCCode, Vchcode, Dated, Collection_Reference1, GridSrNo, FormID, Vchtype)
            txtTargetBin.Text = ""
            txtTargetBin.SelectionStart = 1
            txtTargetBin.Visible = True
            txtTargetBin.Size = KpGridW1.Grid.CurrentCell.Size
            txtTargetBin.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtTargetBin.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtTargetBin.Focus()
            TargetBinList.Left = KpGridW1.Left
            TargetBinList.Top = txtTargetBin.Top + txtTargetBin.Height + 5
            TargetBinList.Visible = True
            TargetBinList.Width = KpGridW1.Width
            If TargetBinList.Items.Count > 0 And TargetBinList.Visible = True Then
                TargetBinList.TopItem.Selected = True
                TargetBinList.Focus()
            End If

            Exit Sub

        ElseIf Vchtype = 9 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty And e.KeyCode = Keys.Enter And C_MS.ItemMasterMaintainStk(ItemMasterCode) = True Then

            If Vchtype = 8 Or Vchtype = 6 Then
                If GridSrNo < 1000 Then
                    BalString = C_MS.GetBinStk_Balance(ItemMasterCode, MCCode, C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value, 130), Dated, Vchcode)
                Else
                    BalString = C_MS.GetBinStk_Balance(ItemMasterCode, TargetMCCode, C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value, 130), Dated, Vchcode)
                End If

            Else
                BalString = C_MS.GetBinStk_Balance(ItemMasterCode, MCCode, C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value, 130), Dated, Vchcode)
            End If

            ' Policy 1 compares the bin balance, rounded to QtyDecimal, with the main quantity in
            ' the cell; if the balance is lower the user is asked to continue. Declining leaves
            ' YesNoClick at 0 and reopens the quantity editor over the cell with its current
            ' value, skipping the move. Example: balance 4.5 and quantity 6 raise the question.
            If ConfWarningVij.BinNegativeStock = 1 Then
                If KPQuantityFormat(BalString.StkBalance, ConfInventoryVij.QtyDecimal) < CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) And Vchtype = 9 Then
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                    frmMsgYesNo.lblMsg.Text = "Stock of Bin : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value & "  is going negative. Would you like to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Then
                        KpGridW1.Focus()
                        txtqty.TextBox1.Text = ""
                        txtqty.TextBox1.SelectionStart = 1
                        txtqty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtqty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtqty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtqty.Visible = True
                        txtqty.Focus()
                        txtqty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                        Exit Sub
                    End If
                End If
            End If

            ' Policy 2 runs the same comparison but only shows a message and stops, so the cursor
            ' stays on the quantity cell.
            If ConfWarningVij.BinNegativeStock = 2 Then
                If KPQuantityFormat(BalString.StkBalance, ConfInventoryVij.QtyDecimal) < CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) And Vchtype = 9 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Stock of Bin : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value & "  is going negative."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                End If
            End If
        End If


        If e.KeyCode = Keys.Enter Then
            Dim Cnt, ColIndex As Integer
            Dim I As Integer
            Cnt = KpGridW1.Grid.CurrentCell.ColumnIndex
            ColIndex = Cnt
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    Cnt = I
                    Exit For
                End If
            Next


            ' Enter on a bin cell refreshes the stock label, always for the first row's bin,
            ' whichever row is current.
            If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_Bin).Value) > 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Bin Then

                If Vchtype = 8 Or Vchtype = 6 Then
                    If GridSrNo < 1000 Then
                        BalString = C_MS.GetBinStk_Balance(ItemMasterCode, MCCode, C_MS.MasterName2Code(KpGridW1.Grid.Rows(0).Cells(GrdTag_Bin).Value, 130), Dated, Vchcode)
                    Else
                        BalString = C_MS.GetBinStk_Balance(ItemMasterCode, TargetMCCode, C_MS.MasterName2Code(KpGridW1.Grid.Rows(0).Cells(GrdTag_Bin).Value, 130), Dated, Vchcode)
                    End If
                Else
                    BalString = C_MS.GetBinStk_Balance(ItemMasterCode, MCCode, C_MS.MasterName2Code(KpGridW1.Grid.Rows(0).Cells(GrdTag_Bin).Value, 130), Dated, Vchcode)
                End If

                lblStk.Visible = True
                lblStk.Text = BalString.StkBalanceString
            End If
            ' With a later visible column the cursor moves there; otherwise a one-row grid sends
            ' focus to Save and a larger grid moves to column 0 of the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> Cnt And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or Cnt > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
            Else
                If KpGridW1.Grid.RowCount = 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ' Save also takes focus when that next row is empty and the total labels equal
                    ' the line quantities; VB converts the label text to a number for this
                    ' comparison, so "10.000" matches a MainQty of 10.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And lblMainQty.Text = MainQty And lblAltQty.Text = AltQty And lblSubQty.Text = SubQty Then
                        cmdSave.Focus()
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Builds Collection_Reference1 from the bin codes already chosen in the given column of the
    ''' other rows, skipping the current row and stopping at the first empty one. Example: rows 0
    ''' and 1 hold bins with codes 5 and 7 and row 2 is being edited, giving "-99999,-99999,5,7".
    ''' </summary>
    Private Sub BinListLoad(ByVal GridRowIndex As Integer, ByVal GridColm As Integer)
        Collection_Reference1 = "-99999,-99999"
        For I As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            If GridRowIndex <> I Then
                If KpGridW1.Grid.Rows(I).Cells(GridColm).Value = Nothing Then Exit For
                Collection_Reference1 = Collection_Reference1 & "," & C_MS.MasterName2Code(KpGridW1.Grid.Rows(I).Cells(GridColm).Value, 130) & ""
            End If
        Next
        RecalculateGrid()
    End Sub


    ''' <summary>
    ''' Type-ahead over BinList: each key selects the first item whose text starts with the typed
    ''' text plus the new character, ignoring case, and moves focus to the list; Enter is ignored.
    ''' Example: with "A1" in the box, pressing 2 looks for the first item beginning "A12".
    ''' </summary>
    Private Sub txtBin_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBin.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Exit Sub
        Else
            ' With the caret at the start the box is cleared first, so the first key replaces any
            ' earlier text.
            If txtBin.SelectionStart = 0 Then txtBin.Text = ""
            If e.KeyChar <> vbBack Then
                Dim LstItm As ListViewItem
                Dim DummyMat As String
                For Each LstItm In BinList.Items
                    DummyMat = Mid(UCase(LstItm.Text), 1, Len(txtBin.Text & e.KeyChar))
                    If DummyMat = UCase(txtBin.Text & e.KeyChar) Then
                        BinList.Items(LstItm.Index).Selected = True
                        BinList.Items(LstItm.Index).EnsureVisible()
                        BinList.Focus()
                        Exit Sub
                    End If
                Next
            Else
                ' On backspace, the match uses the text less its last character, as the deletion leaves it.
                Dim LstItm As ListViewItem
                Dim DummyMat As String
                For Each LstItm In BinList.Items
                    ' With empty or single-character text the compared length is 0, so the first
                    ' item in the list matches.
                    DummyMat = Mid(UCase(LstItm.Text), 1, Math.Max(Len(txtBin.Text) - 1, 0))
                    If DummyMat = UCase(Mid(txtBin.Text, 1, Math.Max(Len(txtBin.Text) - 1, 0))) Then
                        BinList.Items(LstItm.Index).Selected = True
                        BinList.Items(LstItm.Index).EnsureVisible()
                        BinList.Focus()
                        Exit Sub
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same type-ahead as txtBin_KeyPress, over TargetBinList.
    ''' </summary>
    Private Sub txtTargetBin_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTargetBin.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Exit Sub
        Else
            If txtTargetBin.SelectionStart = 0 Then txtTargetBin.Text = ""
            If e.KeyChar <> vbBack Then
                Dim LstItm As ListViewItem
                Dim DummyMat As String
                For Each LstItm In TargetBinList.Items
                    DummyMat = Mid(UCase(LstItm.Text), 1, Len(txtTargetBin.Text & e.KeyChar))
                    If DummyMat = UCase(txtTargetBin.Text & e.KeyChar) Then
                        TargetBinList.Items(LstItm.Index).Selected = True
                        TargetBinList.Items(LstItm.Index).EnsureVisible()
                        TargetBinList.Focus()
                        Exit Sub
                    End If
                Next
            Else
                Dim LstItm As ListViewItem
                Dim DummyMat As String
                For Each LstItm In TargetBinList.Items
                    DummyMat = Mid(UCase(LstItm.Text), 1, Math.Max(Len(txtTargetBin.Text) - 1, 0))
                    If DummyMat = UCase(Mid(txtTargetBin.Text, 1, Math.Max(Len(txtTargetBin.Text) - 1, 0))) Then
                        TargetBinList.Items(LstItm.Index).Selected = True
                        TargetBinList.Items(LstItm.Index).EnsureVisible()
                        TargetBinList.Focus()
                        Exit Sub
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Derives the other unit quantities of the current row after a main or alternate edit; a
    ''' sub-unit edit changes nothing else. Example: main BOX, alternate PCS, tmpAltContype
    ''' "PCS/BOX" and factor 12: a main of 2 gives an alternate of 24, while any other type string
    ''' gives 2 / 12.
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer)
        If ColNumber = GrdTag_MainQty Then


            If tmpAltContype = AltUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(tmpConFAU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.AltQtyDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFAU, ConfInventoryVij.AltQtyDecimal)
            End If

            ' The sub quantity has four forms chosen by tmpSubContype: factor times main,
            ' alternate over factor, main over factor, and, when none of the named forms matches,
            ' factor times alternate. The alternate value read here is the one just recomputed
            ' above.
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU, ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, ConfInventoryVij.SubUnitDecimal)
            End If
        End If


        ' An alternate edit leaves the main quantity unchanged and only re-derives the sub
        ' quantity, using the same four forms.
        If ColNumber = GrdTag_AltQty Then

            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU, ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, ConfInventoryVij.SubUnitDecimal)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Commits the quantity editor on Enter: writes the formatted value into the current quantity
    ''' column, derives the other units, refreshes the totals, hides the editor and moves on the way
    ''' the grid's Enter handling does.
    ''' </summary>
    Private Sub txtqty_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtqty.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim Cnt As Integer
            Dim I As Integer
            Dim BalString As GALRAZO.MasterService.udtBinStkBalance
            Cnt = KpGridW1.Grid.CurrentCell.ColumnIndex
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    Cnt = I
                    Exit For
                End If
            Next

            ' The current row's bin balance is read for the check that follows.
            If Vchtype = 8 Or Vchtype = 6 Then
                If GridSrNo < 1000 Then
                    BalString = C_MS.GetBinStk_Balance(ItemMasterCode, MCCode, C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value, 130), Dated, Vchcode)
                Else
                    BalString = C_MS.GetBinStk_Balance(ItemMasterCode, TargetMCCode, C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value, 130), Dated, Vchcode)
                End If
            Else
                BalString = C_MS.GetBinStk_Balance(ItemMasterCode, MCCode, C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value, 130), Dated, Vchcode)
            End If
            If Vchtype = 9 AndAlso Vchtype <> 9 AndAlso C_MS.ItemMasterMaintainStk(ItemMasterCode) = True AndAlso KPQuantityFormat(BalString.StkBalance, ConfInventoryVij.QtyDecimal) < CDbl(txtqty.TextBox1.Text) Then
                YesNoClick = 0
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Stock of Bin : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value & "  is going negative. Would you like to continue ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Then
                    KpGridW1.Focus()
                    txtqty.TextBox1.Text = ""
                    txtqty.TextBox1.SelectionStart = 1
                    txtqty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtqty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtqty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtqty.Visible = True
                    txtqty.Focus()
                    txtqty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                    Exit Sub
                End If
            End If

            ' Each column is formatted with its own decimals, and main and alternate edits cascade
            ' through GridCellEditCalculate.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtqty.TextBox1.Text, ConfInventoryVij.QtyDecimal)
                GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtqty.TextBox1.Text, ConfInventoryVij.AltQtyDecimal)
                GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtqty.TextBox1.Text, ConfInventoryVij.SubUnitDecimal)
            End If

            ' SuppressKeyPress keeps this Enter from reaching the editor control, and the two
            ' EnterKey flags are set before focus returns to the grid.
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            RecalculateGrid()
            txtqty.Visible = False
            KpGridW1.Focus()


            ' Same move as the grid's Enter: the next visible column, else Save on a one-row grid,
            ' else the next row, with Save taking focus when that row is empty and the totals
            ' match the line.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> Cnt And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or Cnt > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
            Else
                If KpGridW1.Grid.RowCount = 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And lblMainQty.Text = MainQty And lblAltQty.Text = AltQty And lblSubQty.Text = SubQty Then
                        cmdSave.Focus()
                    End If
                End If
            End If

            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub frmVchBinInfo_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Centres the form on the primary screen's working area once Load has fixed its width,
        ' then stretches the title strip, labels and picture to that width.
        Me.Location = New Point(((Screen.PrimaryScreen.WorkingArea.Width / 2)) - (Me.Width / 2), ((Screen.PrimaryScreen.WorkingArea.Height / 2)) - (Me.Height / 2))

        lblTitle.Width = Me.Width - 20
        lblItem.Width = Me.Width - 20
        lblOpnStk.Width = Me.Width - 20
        lblClose.Left = Me.Width - lblClose.Width
        lblp.Width = Me.Width
        PictureBox1.Width = Me.Width
    End Sub
    ' Saves the line's bin rows. While the line has no quantity yet (ZeroMainQty) the bin totals
    ' become its quantities (MainQty, AltQty, SubQty, read back by the voucher); otherwise the bins
    ' must hold the line's main quantity. SubFormValid tells the voucher the bins were saved.
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RecalculateGrid()
        Dim BinMain As Double = GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty)
        If ZeroMainQty Then
            MainQty = BinMain
            AltQty = GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty)
            SubQty = GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty)
        ElseIf Math.Round(BinMain, CInt(ConfInventoryVij.QtyDecimal)) <> Math.Round(MainQty, CInt(ConfInventoryVij.QtyDecimal)) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Bin Qty. and Item Qty. are not matching."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            KpGridW1.Focus()
            Exit Sub
        End If
        ' MCSrno is passed as the row index used for the MasterBinItem delete.
        InsertGridBinChanges(MCSrno)
        CompInfo.SubFormValid = True
        Me.Close()
    End Sub

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' The label texts set here are also compared with MainQty, AltQty and SubQty by the Enter
        ' handlers to decide when Save takes focus.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
    End Sub
End Class
