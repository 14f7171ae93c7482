' Collects one lot record per unit of an item line on a voucher, using one grid row per unit of
' MainQty. Each row holds a lot number, MRP, up to three sale prices and remarks, plus hidden
' per-unit quantities. On load the columns are set up from the bundle configuration, then
' GetAutomaticLotUID fills defaults and generated lot numbers, and LoadGridModify overwrites rows
' from saved BundleUID records. Cells are edited in floating text boxes that a keypress places
' over the current cell and Enter commits. Saving deletes the BundleUID rows for the same item,
' voucher and bin keys, then inserts one row per grid row.
Imports ADODB

Public Class frmItemLotNoConfig
    ''' <summary>
    ''' drag, mousex and mousey let the title label move the borderless form. The offsets are taken
    ''' at mouse-down so the form keeps its position relative to the cursor.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Highest LotAutoNo handed out so far. Zero means it has not yet been read from BundleUID, so
    ''' GetAutomaticLotUID queries the table while it is zero.
    ''' </summary>
    Dim TempMaxID As Long
    ''' <summary>
    ''' Set by InsertGridChanges and read by cmdSave_Click so the form stays open when a save error
    ''' occurs.
    ''' </summary>
    Dim SaveFailed As Boolean


    Dim ConfigMisc2 As MasterStuctures.udtConfigMisc2
    Dim ConfigMisc3 As MasterStuctures.udtConfigMisc3

    Dim ItmAlt As Double
    Dim ItmSub As Double
    Dim SalePrice1 As Double
    Dim SalePrice2 As Double
    Dim SalePrice3 As Double

    ''' <summary>
    ''' The caller sets these public fields before showing the form. MainQty sets the row count, and
    ''' AltQty and SubQty are split evenly across the rows. tmpMasterSalePrice and tmpMasterMrp are
    ''' the default prices. ItemGridSrno, VchType, ItemCode, tmpVchCode and BINCode select the
    ''' BundleUID rows to load and replace.
    ''' </summary>
    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double
    Public tmpMasterSalePrice As Double
    Public tmpMasterMrp As Double
    Public ItemCode As Long
    Public MCCode As Long
    Public BINCode As Long
    Public WarrantyMonth As Integer
    Public ItemAlias As String
    Public ItemGrpCode As Long
    '-----------
    Public AltConfactorValue As Double
    Public SubConFactorValue As Double
    Public PartyCode As Long
    Public Dated As Date
    Public ItemOpnValue As Double
    Public ItemOpnAmount As Double
    Public VchMasterType As Boolean
    Public VchType As Integer
    Public tmpVchCode As Long
    Public ItemGridSrno As Integer
    Public tmpConFAU As Double
    Public tmpConFSU As Double
    Public tmpAltContype As String
    Public tmpSubContype As String
    Public MCSrno As Integer
    Public GridSrNo As Integer
    Public ItemName As String
    Public MainQty As Double 'LotQty
    Public AltQty As Double
    Public SubQty As Double
    Public MainAmount As Double
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String
    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double
    Public tmpItemAmount As Double
    'For Grid
    Private GrdTag_LotNo_Manual As Integer = 0
    Private GrdTag_LotNo As Integer = 1
    Private GrdTag_MRP As Integer = 2
    Private GrdTag_SalePrice1 As Integer = 3
    Private GrdTag_SalePrice2 As Integer = 4
    Private GrdTag_SalePrice3 As Integer = 5
    Private GrdTag_Remarks As Integer = 6
    Private GrdTag_LotAutoNo As Integer = 7
    Private GrdTag_MainQty As Integer = 8
    Private GrdTag_AltQty As Integer = 9
    Private GrdTag_SubQty As Integer = 10
    Private GrdTag_Index As Integer = 11
    ''' <summary>
    ''' Stores the cursor's offset from the form's top-left corner. MouseMove keeps that offset
    ''' while drag is True.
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

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Escape closes the form without saving, and F2 runs the same save path as the OK button.
    ''' </summary>
    Private Sub frmItemLotNoConfig_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)

        End If

    End Sub

    ''' <summary>
    ''' Column setup must finish before GetAutomaticLotUID and LoadGridModify run, because both
    ''' write cells by these column indexes.
    ''' </summary>
    Private Sub frmItemLotNoConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        TempMaxID = 0
        'Battery Feb 2013 5
        ConfigMisc2 = LoadConfigMiscInfo2(UDTConfigMisc2Type.Sun_Zalnorio_Other_2)
        ConfigMisc3 = LoadConfigMiscInfo3(UDTConfigMisc3Type.Sun_Zalnorio_Other_3)

        ' Because the count equals GrdTag_Index, every GrdTag_ constant below 11 maps to an
        ' existing column.
        KpGridW1.Grid.ColumnCount = GrdTag_Index
        KpGridW1.Grid.Columns(GrdTag_LotNo_Manual).Name = "LOT No"
        KpGridW1.Grid.Columns(GrdTag_MRP).Name = "MRP"
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = ConfInventoryVij.udtInvBundleDet.BundleSPName1
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = ConfInventoryVij.udtInvBundleDet.BundleSPName2
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = ConfInventoryVij.udtInvBundleDet.BundleSPName3
        KpGridW1.Grid.Columns(GrdTag_Remarks).Name = "Remarks"
        ' The quantity and lot-counter columns stay hidden. They carry each row's per-unit
        ' quantities and LotAutoNo through to the insert statement.
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "GrdTag_MainQty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "GrdTag_AltQty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "GrdTag_SubQty"
        KpGridW1.Grid.Columns(GrdTag_LotNo).Name = "LOT No"
        KpGridW1.Grid.Columns(GrdTag_LotAutoNo).Name = "GrdTag_LotAutoNo"

        KpGridW1.Grid.Columns(GrdTag_LotNo_Manual).Width = 100
        KpGridW1.Grid.Columns(GrdTag_LotNo).Width = 100
        KpGridW1.Grid.Columns(GrdTag_MRP).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Remarks).Width = 240

        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_LotNo).Visible = False
        KpGridW1.Grid.Columns(GrdTag_LotAutoNo).Visible = False
        ' One row per unit of the line's main quantity. Assigning the Double to the Integer
        ' property rounds it, so a MainQty of 0 gives an empty grid and nothing to save.
        KpGridW1.Grid.RowCount = MainQty
        KpGridW1.Grid.Columns(GrdTag_LotNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Remarks).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' Row headers show 1-based serial numbers, matching the Srno that InsertGridChanges writes
        ' as I + 1.
        For Each dr As DataGridViewRow In KpGridW1.Grid.Rows
            dr.HeaderCell.Value = String.Format("{0}", dr.Index + 1)
        Next
        'Grid added date  05/07/2016
        If ConfInventoryVij.udtInvBundleDet.MaintainUID Then

            If ModeBarcode_Manual = ConfInventoryVij.udtInvBundleDet.ModeOfBundle Then

                KpGridW1.Grid.Columns(GrdTag_LotNo_Manual).Visible = True
                KpGridW1.Grid.Columns(GrdTag_LotNo).Visible = False

            ElseIf ModeBarcode_Automatic = ConfInventoryVij.udtInvBundleDet.ModeOfBundle Then

                KpGridW1.Grid.Columns(GrdTag_LotNo_Manual).Visible = False
                KpGridW1.Grid.Columns(GrdTag_LotNo).Visible = True

            ElseIf ModeBarcode_Semi_Automatic = ConfInventoryVij.udtInvBundleDet.ModeOfBundle Then

                KpGridW1.Grid.Columns(GrdTag_LotNo_Manual).Visible = False
                KpGridW1.Grid.Columns(GrdTag_LotNo).Visible = True


            End If
        Else

            KpGridW1.Grid.Columns(GrdTag_LotNo_Manual).Visible = False
            KpGridW1.Grid.Columns(GrdTag_LotNo).Visible = False

        End If
        If ConfInventoryVij.udtInvBundleDet.BundleMaintainMRP = False Then

            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = False
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = False


        End If

        ' A BundlePriceFld of 1 keeps only the first sale price and 2 keeps the first two. Any
        ' other value leaves all three price columns visible.
        If ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 1 Then
            KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False
        End If
        If ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 2 Then
            KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False
        End If
        ' Every row is still empty here, so every row gets default prices, per-unit quantities
        ' and, when UIDs are kept, a new lot number. LoadGridModify then overwrites the rows that
        ' have saved records.
        GetAutomaticLotUID()

        LoadGridModify(MCSrno)

    End Sub
    ''' <summary>
    ''' Fills grid rows in Srno order from the saved BundleUID records that match this item line's
    ''' keys. The loop stops at whichever ends first, the records or the grid rows, so records
    ''' beyond the row count are ignored. Rows with no saved record keep the defaults set by
    ''' GetAutomaticLotUID.
    ''' </summary>
    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)
        Dim RsTemp As New ADODB.Recordset
        Dim Sql As String
        Dim Rowno As Integer
        'Add BinCode condition for LoadGridModify
        Sql = "SELECT *  FROM BundleUID  where  ItemSrno = " & ItemGridSrno & " and vchtype = " & VchType & " and MasterCode1 = " & ItemCode & " and  vchcode = " & tmpVchCode & " and  bincode = " & BINCode & " order by Srno "
        Rowno = 0

        RsTemp = C_EQ.RunTmpSqlQueryExecute(Sql, 1)
        Do While RsTemp.EOF = False AndAlso Rowno < KpGridW1.Grid.Rows.Count
            ' LotUID goes into both the manual and the generated lot columns. Whichever column is
            ' visible shows the saved value, and the save reads it back from there.
            KpGridW1.Grid.Rows(Rowno).Cells(GrdTag_LotNo_Manual).Value = RsTemp.Fields("LotUID").Value
            KpGridW1.Grid.Rows(Rowno).Cells(GrdTag_MRP).Value = KPCurrencyFormat(RsTemp.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(Rowno).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(RsTemp.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(Rowno).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(RsTemp.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(Rowno).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(RsTemp.Fields("SalePrice3").Value, 2)
            ' Quantities are formatted with the inventory decimal settings for each unit, and
            ' prices with 2 decimals.
            KpGridW1.Grid.Rows(Rowno).Cells(GrdTag_MainQty).Value = KPQuantityFormat(RsTemp.Fields("MainQty").Value, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(Rowno).Cells(GrdTag_AltQty).Value = KPQuantityFormat(RsTemp.Fields("AltQty").Value, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(Rowno).Cells(GrdTag_SubQty).Value = KPQuantityFormat(RsTemp.Fields("SubQty").Value, ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(Rowno).Cells(GrdTag_LotNo).Value = RsTemp.Fields("LotUID").Value
            KpGridW1.Grid.Rows(Rowno).Cells(GrdTag_LotNo_Manual).Value = RsTemp.Fields("LotUID").Value
            KpGridW1.Grid.Rows(Rowno).Cells(GrdTag_LotAutoNo).Value = RsTemp.Fields("LotAutoNo").Value
            KpGridW1.Grid.Rows(Rowno).Cells(GrdTag_Remarks).Value = RsTemp.Fields("Narration").Value

            Rowno = Rowno + 1
            RsTemp.MoveNext()
        Loop
        RsTemp.Close()

    End Sub

    ''' <summary>
    ''' Moving to another cell hides both floating editors, so text typed but not committed with
    ''' Enter is dropped. The selection colour turns silver while the grid has focus and white once
    ''' it loses focus.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(sender As Object, e As EventArgs) Handles KpGridW1.Grid_CellGotFocus
        Dim K As Integer
        Dim I As Integer
        GridValueValid = False
        txtNumber.Visible = False
        txtRemark.Visible = False
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        Application.DoEvents()
    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(sender As Object, e As EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White

    End Sub

    ''' <summary>
    ''' Tab (9) and Enter (13) are left to RowColEnter for navigation. Any other character opens the
    ''' editor for the current column, seeded with that character and with the caret after it.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If

        ' The editor is placed over the cell by adding the grid control's Left and Top to the cell
        ' rectangle. This lines up only while the editor and KpGridW1 share the same parent
        ' container.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True

        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1

            EnterKey_NotValid = True


        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1

            EnterKey_NotValid = True


        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1

            EnterKey_NotValid = True


        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Remarks Then
            txtRemark.TextBox1.SelectionStart = 1
            txtRemark.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRemark.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRemark.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtRemark.Visible = True
            txtRemark.Focus()
            txtRemark.TextBox1.Text = e.KeyChar
            txtRemark.TextBox1.SelectionStart = 1

            EnterKey_NotValid = True


        End If
        ' Only MRP, the three sale prices, Remarks and the manual lot column get an editor. The
        ' generated lot column and the hidden columns cannot be typed into.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_LotNo_Manual Then
            txtLotManual.TextBox1.SelectionStart = 1
            txtLotManual.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtLotManual.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtLotManual.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtLotManual.Visible = True
            txtLotManual.Focus()
            txtLotManual.TextBox1.Text = e.KeyChar
            txtLotManual.TextBox1.SelectionStart = 1

            EnterKey_NotValid = True


        Else

        End If
    End Sub

    ''' <summary>
    ''' F9 calls RecalculateGrid. Enter moves to the next visible column in the current row. Past
    ''' the last visible column it moves to the next row, or to the OK button on the last row.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As Object, e As KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim I As Integer
        Dim k As Integer
        Dim l As Integer
        If e.KeyCode = Keys.F9 Then
            Call RecalculateGrid()

        End If
        If e.KeyCode = Keys.Enter Then
            k = KpGridW1.Grid.CurrentCell.ColumnIndex
            l = k
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    k = I
                    Exit For
                End If

            Next I
            ' And binds tighter than Or here. With only 11 columns, k never exceeds 75, so the
            ' test reduces to whether a later visible column was found. For example, with
            ' BundlePriceFld 1, Enter on MRP (2) moves to SalePrice1 (3). Enter on Remarks (6)
            ' finds columns 7 to 10 hidden and goes to the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> k And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or k > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)

            Else
                ' On the last row, Enter goes to the OK button. Otherwise it goes to the next
                ' row's first visible column.
                If KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                    cmdSave.Focus()
                    Exit Sub
                End If
                If KpGridW1.Grid.Columns(GrdTag_LotNo_Manual).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)

                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(KpGridW1.Grid.Columns.GetFirstColumn(DataGridViewElementStates.Visible).Index)

                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Gives every row that has no SalePrice1 the master prices and per-unit quantities, and when
    ''' UIDs are kept, gives every row that has no generated lot number a new one. Rows that already
    ''' have values are left alone, so repeated calls fill only new gaps.
    ''' </summary>
    Private Sub GetAutomaticLotUID()
        Dim I As Integer
        Dim sSrNo As Integer
        Dim RsTemp As ADODB.Recordset
        Dim ReCountID As Long
        Dim sSql As String
        Dim Pval As Integer
        Dim Suffix As String
        Dim Prefix As String
        Dim PaddingChr As String
        Dim PaddingLen As Integer
        Dim PaddingVal As String

        For I = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice1).Value = Nothing Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                ' Each row stands for one main unit, so the alternate and sub quantities are
                ' divided evenly. For example, MainQty 4 with AltQty 48 gives 12 per row. The grid
                ' has rows only when MainQty rounded to at least 1, so the divisor is not zero
                ' here.
                KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value = 1
                KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value = AltQty / MainQty
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value = SubQty / MainQty
            End If
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNo).Value = Nothing Then
                ' The table-wide maximum is read only once per form while TempMaxID is zero. Later
                ' rows and later calls continue counting from TempMaxID in memory.
                If TempMaxID = 0 AndAlso ConfInventoryVij.udtInvBundleDet.MaintainUID Then
                    RsTemp = New ADODB.Recordset
                    RsTemp = C_EQ.RunSqlQueryReturn("Select Max(LotAutoNo) as v  from BundleUID ", 1)
                    If RsTemp.RecordCount > 0 Then
                        If IsDBNull(RsTemp.Fields("v").Value) = False Then
                            TempMaxID = Val(RsTemp.Fields("v").Value)
                        Else
                            TempMaxID = 0
                        End If
                    End If
                    RsTemp.Close()
                End If
                If ConfInventoryVij.udtInvBundleDet.MaintainUID Then
                    Prefix = ConfInventoryVij.udtInvBundleDet.Prefix
                    ' The numeric part is StartNo plus the counter before it is incremented, so
                    ' the number shown always equals StartNo + LotAutoNo - 1. For example, with
                    ' StartNo 100 and a stored maximum of 5, the first row gets 105 with LotAutoNo
                    ' 6 and the next gets 106 with LotAutoNo 7. With an empty table, the first row
                    ' gets 100 with LotAutoNo 1.
                    ReCountID = ConfInventoryVij.udtInvBundleDet.StartNo + TempMaxID
                    PaddingVal = ReCountID.ToString
                    Suffix = ConfInventoryVij.udtInvBundleDet.Suffix
                    PaddingChr = ""
                    PaddingLen = 0
                    ' Padding applies only for fixed-length numbers. For example, TotalLength 6
                    ' with padding character "0" turns 105 into 000105 before the prefix and
                    ' suffix are added.
                    If ConfInventoryVij.udtInvBundleDet.FixLength Then
                        PaddingChr = ConfInventoryVij.udtInvBundleDet.PaddingChr
                        PaddingLen = ConfInventoryVij.udtInvBundleDet.TotalLength
                    End If
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNo).Value = Trim(Prefix & PaddingVal.PadLeft(PaddingLen, PaddingChr) & Suffix)
                    If TempMaxID = 0 Then
                        TempMaxID = 1
                        KpGridW1.Grid.Rows(I).Cells(GrdTag_LotAutoNo).Value = 1
                    Else
                        KpGridW1.Grid.Rows(I).Cells(GrdTag_LotAutoNo).Value = TempMaxID + 1
                        TempMaxID = TempMaxID + 1
                    End If
                End If

            End If

        Next
    End Sub

    ''' <summary>
    ''' Commits a typed MRP or sale price to the current cell, recalculates, and moves on. The next
    ''' visible column is found before the editor is hidden so that navigation starts from the
    ''' edited cell.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        Dim I As Integer
        Dim k As Integer
        If e.KeyCode = Keys.Enter Then
            k = KpGridW1.Grid.CurrentCell.ColumnIndex

            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    k = I
                    Exit For
                End If

            Next I

            EnterKey_NotValid = True
            EnterKey_GridList = True
            ' Suppressing the key press stops the Enter from also reaching the grid and moving the
            ' cell a second time.
            e.SuppressKeyPress = True
            txtNumber.Visible = False
            ' When MRP is the first value entered in an empty row, that row gets the master sale
            ' prices and per-unit quantities. If the generated lot column is shown, lot numbers
            ' are also assigned, and GetAutomaticLotUID fills every row that still lacks one, not
            ' just this one.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = 1
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = AltQty / MainQty
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = SubQty / MainQty


                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNo).Visible = True Then
                        Call GetAutomaticLotUID()

                    End If

                End If

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)

            Else
            End If
            ' RecalculateGrid runs after the cell value is written, so it sees the new figure.
            Call RecalculateGrid()
            txtNumber.Visible = False
            KpGridW1.Focus()
            ' Same navigation test as in RowColEnter. When no later visible column exists, this
            ' handler always moves to column 0 of the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> k And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or k > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)

                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            Application.DoEvents()

        End If
    End Sub

    Private Sub KpGridW1_Load(sender As Object, e As EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub txtNumber_Load(sender As Object, e As EventArgs) Handles txtNumber.Load

    End Sub

    Private Sub txtLotAndRemark_Load(sender As Object, e As EventArgs) Handles txtRemark.Load
    End Sub

    Private Sub txtLotManual_Load(sender As Object, e As EventArgs) Handles txtLotManual.Load


    End Sub

    ''' <summary>
    ''' Commits a typed lot number to the current cell. If the row had no prices yet, it first fills
    ''' the master MRP and sale prices and the per-unit quantities, so a row started from the lot
    ''' column is complete for saving.
    ''' </summary>
    Private Sub txtLotManual_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLotManual.Text_KeyDown
        Dim I As Integer
        Dim k As Integer
        If e.KeyCode = Keys.Enter Then
            k = KpGridW1.Grid.CurrentCell.ColumnIndex

            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    k = I
                    Exit For
                End If

            Next I

            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            txtLotManual.Visible = False
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = 1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = AltQty / MainQty
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = SubQty / MainQty


            End If

            ' The text is stored as typed. No duplicate or format check is made on manual lot
            ' numbers here.
            KpGridW1.Grid.CurrentCell.Value = txtLotManual.TextBox1.Text
            txtLotManual.Visible = False
            KpGridW1.Focus()
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> k And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or k > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)

                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            Application.DoEvents()


        End If
    End Sub

    ''' <summary>
    ''' Commits the remark text and moves on. Remarks is the last editable column, so Enter usually
    ''' moves to the next row, or to the OK button on the last row.
    ''' </summary>
    Private Sub txtRemark_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRemark.Text_KeyDown
        Dim I As Integer
        Dim k As Integer
        If e.KeyCode = Keys.Enter Then
            k = KpGridW1.Grid.CurrentCell.ColumnIndex

            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    k = I
                    Exit For
                End If

            Next I

            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            txtRemark.Visible = False

            KpGridW1.Grid.CurrentCell.Value = txtRemark.TextBox1.Text
            txtLotManual.Visible = False
            KpGridW1.Focus()
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> k And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or k > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)

                KpGridW1.Focus()
            Else
                ' On the last row there is no next row, so focus goes to the save button.
                If KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                    cmdSave.Focus()
                    Exit Sub
                End If
                ' The next row starts at the manual lot column when it is shown. Otherwise it
                ' starts at the first visible column.
                If KpGridW1.Grid.Columns(GrdTag_LotNo_Manual).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)

                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(KpGridW1.Grid.Columns.GetFirstColumn(DataGridViewElementStates.Visible).Index)

                End If
                KpGridW1.Focus()
            End If
            Application.DoEvents()


        End If
    End Sub

    ''' <summary>
    ''' Replaces this item line's saved lot rows. All matching BundleUID rows are deleted first,
    ''' then one row is inserted per grid row, using the same keys that LoadGridModify reads by. Any
    ''' runtime error jumps to IncomingErr, which sets SaveFailed and shows the error text.
    ''' </summary>
    Private Sub InsertGridChanges()
        Dim I As Integer
        Dim RsTemp As ADODB.Recordset
        Dim Strsql As String
        SaveFailed = False
        On Error GoTo IncomingErr
        RsTemp = New ADODB.Recordset

        RsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  BundleUID where ItemSrno = " & ItemGridSrno & " and vchtype = " & VchType & " and MasterCode1 = " & ItemCode & " and  vchcode = " & tmpVchCode & " and  bincode  = " & BINCode & "", 1)

        For I = 0 To KpGridW1.Grid.Rows.Count - 1
            ' Saving stops at the first row with an empty MRP cell. Rows before it are written,
            ' rows from it onward are not, and SaveFailed stays False.
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_MRP).Value = Nothing Then
                Exit Sub
            End If
            ' Zero, blank or non-numeric prices, which Val reads as 0, are replaced by "0.00" so
            ' that CDbl in the insert statement gets a number.
            If Val(KpGridW1.Grid.Rows(I).Cells(GrdTag_MRP).Value) = 0 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_MRP).Value = "0.00"
            End If
            If Val(KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice1).Value) = 0 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice1).Value = "0.00"
            End If
            If Val(KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice2).Value) = 0 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice2).Value = "0.00"
            End If
            If Val(KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice3).Value) = 0 Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice3).Value = "0.00"
            End If
            ' When the generated lot column is hidden, the manual column's value is copied into
            ' it, so the insert always reads the lot number from GrdTag_LotNo.
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNo).Visible = False Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNo).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNo_Manual).Value
            End If
            ' The values are positional and must match the BundleUID column order. They are the
            ' voucher keys, a 0 and an empty string, the date as a #-delimited literal, the item,
            ' MC and bin codes, the item's grid serial, the row Srno as I + 1, the three
            ' quantities, MRP, the three sale prices, the remark and lot number with single quotes
            ' doubled, and LotAutoNo.
            Strsql = "Insert into  BundleUID VALUES ( " & tmpVchCode & "," & VchType & ",0,'',#" & Format(Dated, "dd-MMM-yyyy") & "#,  " & ItemCode & " ," & MCCode & "," & BINCode & "," & ItemGridSrno & " , " & I + 1 & ", " & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value) & ", " & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value) & "  , " & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value) & ", " & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_MRP).Value) & ", " & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice1).Value) & ", " & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice2).Value) & ", " & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_SalePrice3).Value) & ", '" & Replace(Convert.ToString(KpGridW1.Grid.Rows(I).Cells(GrdTag_Remarks).Value), "'", "''") & "' , '" & Replace(Convert.ToString(KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNo).Value), "'", "''") & "', " & Val(KpGridW1.Grid.Rows(I).Cells(GrdTag_LotAutoNo).Value) & "  ) "
            RsTemp = C_EQ.RunTmpSqlQueryExecute(Strsql, 1)

        Next I
        Exit Sub
IncomingErr:
        SaveFailed = True
        MsgBox(Err.Description)
    End Sub

    ''' <summary>
    ''' Returns early on a save error and leaves the form open for correction. On success it sets
    ''' YesNoClick to 1, which the calling code can read, and closes the form.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Call InsertGridChanges()
        If SaveFailed Then Exit Sub
        YesNoClick = 1

        YesNoClick = 1
        Me.Close()
    End Sub
End Class
