''' <summary>
''' Lets the user split one voucher item's quantity across grid rows, each with its own MRP and up
''' to three sale prices, and stores those rows in VchItemMRPWiseDetails. The caller fills the
''' public fields (FormID, ItemGridSrno, units, conversion factors, quantities, amount and master
''' prices) before the form loads. Load builds an eight-column grid and fills it from saved rows. If
''' row 0 then has no MRP or a zero main quantity, it seeds row 0 from the caller's values. It then
''' sizes the form to the visible columns and shows the item's most recent MRP. Typing in a cell
''' opens the floating txtNumber editor over it, Enter walks right through visible cells, and F9
''' refreshes the totals. Saving deletes this item's rows and reinserts one row per filled grid row,
''' then closes the form.
''' </summary>
Public Class frmMRPConfig
    Public FormID As String
    ''' <summary>
    ''' True only between a mouse-down and mouse-up on the title label; while set, mouse moves drag
    ''' the whole form.
    ''' </summary>
    Dim drag As Boolean
    ''' <summary>
    ''' Cursor offset from the form's left and top edges, captured at mouse-down, so the form keeps
    ''' the same grip point while dragged.
    ''' </summary>
    Dim mousex As Integer
    Dim mousey As Integer
    Dim ItmAlt As Double
    Dim ItmSub As Double
    Dim SalePrice1 As Double
    Dim SalePrice2 As Double
    Dim SalePrice3 As Double
    ''' <summary>
    ''' Seed values for row 0 when nothing usable is loaded. LoadGridModify overwrites tmpMasterMrp
    ''' with each loaded row's MRP, so after loading it holds the last saved row's MRP.
    ''' </summary>
    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double
    Public tmpMasterSalePrice As Double
    Public tmpMasterMrp As Double
    ''' <summary>
    ''' Used by Load to look up the latest MRP, and written into every inserted row.
    ''' </summary>
    Public ItemCode As Long
    Public MCCode As Long
    ''' <summary>
    ''' Part of the key that InsertGridChanges deletes by, together with FormID and ItemGridSrno.
    ''' </summary>
    Public BINCode As Long
    Public WarrantyMonth As Integer
    Public ItemAlias As String
    Public ItemGrpCode As Long

    ''' <summary>
    ''' Written into a row's AltQty or SubQty cell at save time when that cell is zero.
    ''' </summary>
    Public AltConfactorValue As Double
    Public SubConFactorValue As Double

    Public PartyCode As Long
    Public Dated As Date
    Public ItemOpnValue As Double
    Public ItemOpnAmount As Double
    ''' <summary>
    ''' Read only by LoadGridModify333, which builds its query only when this is False.
    ''' </summary>
    Public VchMasterType As Boolean
    Public VchType As Integer
    Public tmpVchCode As Long
    ''' <summary>
    ''' The item's row number in the calling voucher. It is matched against ItemSrno when loading
    ''' and deleting, and written as ItemSrno on insert.
    ''' </summary>
    Public ItemGridSrno As Integer
    ''' <summary>
    ''' Conversion factors applied by GridCellEditCalculate. Whether each one multiplies or divides
    ''' is chosen by comparing tmpAltContype and tmpSubContype with "unit/unit" strings built from
    ''' the unit names.
    ''' </summary>
    Public tmpConFAU As Double
    Public tmpConFSU As Double
    Public tmpAltContype As String
    Public tmpSubContype As String
    Public MCSrno As Integer
    Public GridSrNo As Integer
    Public ItemName As String
    ''' <summary>
    ''' The caller's totals for the item. MainAmount / MainQty gives the unit rate used to reprice
    ''' an edited row. The three quantities are also compared with the total labels to decide when
    ''' to jump to Save.
    ''' </summary>
    Public MainQty As Double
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

    'Grid Header Text Begin
    Dim GrdTag_MRP As Integer = 0
    Dim GrdTag_SalePrice1 As Integer = 1
    Dim GrdTag_SalePrice2 As Integer = 2
    Dim GrdTag_SalePrice3 As Integer = 3
    Dim GrdTag_MainQty As Integer = 4
    Dim GrdTag_AltQty As Integer = 5
    Dim GrdTag_SubQty As Integer = 6
    Dim GrdTag_Amount As Integer = 7
    'Grid Header Text End

    Public Sub New()
        InitializeComponent()
        ' cmdSave's Click handler has no Handles clause, so it is attached here; the keyboard
        ' shortcuts in KeyDown call the same method.
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler txtNumber.Text_KeyDown, AddressOf txtqty_Text_KeyDown
    End Sub

    ''' <summary>
    ''' Stores the cursor's offset from the form's corner. Example: cursor X=500 with form Left=300
    ''' gives mousex=200; moving the cursor to X=520 then sets Left to 320.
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
        ' Ends dragging, so later mouse moves over the title no longer move the form.
        drag = False
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()

    End Sub


    ''' <summary>
    ''' Escape closes the form whatever state Save is in. Ctrl+S, Alt+S and F2 all run the same
    ''' save-and-close path.
    ''' </summary>
    Private Sub frmMRPConfig_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()

        ' Returns before the save shortcuts are checked, so while Save is disabled only Escape has
        ' any effect.
        If Not cmdSave.Enabled Then Exit Sub

        If (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And cmdSave.Enabled = True) Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Copies saved rows for this FormID and item row, in Srno order, into the existing grid rows
    ''' starting at row 0. It never adds rows. Every value, quantities included, is formatted to two
    ''' decimals. The Amount cell is read from column v3, which InsertGridChanges fills with the row
    ''' amount.
    ''' </summary>
    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)
        Dim SQLquery As String
        Dim rsTmp As New ADODB.Recordset

        ' Single quotes in FormID are doubled so an apostrophe stays inside the SQL string
        ' literal.
        SQLquery = "SELECT * " _
        & " FROM VchItemMRPWiseDetails " _
        & " where  FormID = '" & Replace(Me.FormID, "'", "''") & "'" _
        & " and  ItemSrno = " & GridRowIndex & ""
        SQLquery = SQLquery & "  order by srno "

        Dim I As Integer = 0
        rsTmp = C_EQ.RunTmpSqlQueryExecute(SQLquery, 1)
        With rsTmp
            While Not .EOF
                ' Stops once every grid row is filled; any further database rows are ignored.
                If KpGridW1.Grid.RowCount = I Then Exit While
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(.Fields("MainQty").Value, 2)
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(.Fields("AltQty").Value, 2)
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(.Fields("SubQty").Value, 2)

                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_MRP).Value = KPCurrencyFormat(.Fields("MRP").Value, 2)
                ' Reads the value back from the cell, so tmpMasterMrp ends up holding the
                ' formatted MRP of the last row read.
                tmpMasterMrp = KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_MRP).Value

                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(.Fields("SalePrice1").Value, 2)
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(.Fields("SalePrice2").Value, 2)
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(.Fields("SalePrice3").Value, 2)
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Amount).Value = KPCurrencyFormat(.Fields("v3").Value, 2)

                I = I + 1
                .MoveNext()
            End While
        End With
        rsTmp.Close()
    End Sub

    ''' <summary>
    ''' Order matters here. The columns must exist before LoadGridModify writes into them. The
    ''' seeding check must follow loading. The total labels are positioned twice because column
    ''' visibility and grid width change between the two passes.
    ''' </summary>
    Private Sub frmMRPConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Grid Header Name Begin
        Me.KpGridW1.Grid.ColumnCount = 8
        Me.KpGridW1.Grid.Columns(GrdTag_MRP).Name = "MRP"
        Me.KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = "Sale Price 1"
        Me.KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = "Sale Price 2"
        Me.KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = "Sale Price 3"
        ' Unit names go into the quantity column names; for example, MainUnit "Pcs" gives "Qty.
        ' (Pcs)".
        Me.KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Qty. (" & Me.MainUnit & ")"
        Me.KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Qty. (" & Me.AltUnit & ")"
        Me.KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Qty. (" & Me.SubUnit & ")"
        Me.KpGridW1.Grid.Columns(GrdTag_Amount).Name = "Value"

        'Grid Header Alignment Begin
        Me.KpGridW1.Grid.Columns(GrdTag_MRP).Width = 100
        Me.KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = 100
        Me.KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = 100
        Me.KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = 100
        Me.KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 100
        Me.KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 100
        Me.KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 100
        Me.KpGridW1.Grid.Columns(GrdTag_Amount).Width = 100

        Me.KpGridW1.Grid.Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridW1.Grid.Columns(GrdTag_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridW1.Grid.Columns(GrdTag_SalePrice2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridW1.Grid.Columns(GrdTag_SalePrice3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridW1.Grid.Columns(GrdTag_Amount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Places each total label under its column, using the current row's cell rectangle shifted
        ' by the grid's own Left.
        Me.lblMainQty.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        Me.lblMainQty.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        Me.lblAltQty.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        Me.lblAltQty.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        Me.lblSubQty.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        Me.lblSubQty.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        Me.lblAmount.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        Me.lblAmount.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Width

        For Each myRow As DataGridViewRow In KpGridW1.Grid.Rows
            ' Row headers show 1-based numbers, matching the Srno values (index + 1) written at
            ' save.
            myRow.HeaderCell.Value = String.Format("{0}", myRow.Index + 1)
        Next

        Dim J As Integer = 0
        For J = 0 To KpGridW1.Grid.ColumnCount - 1
            ' Sorting is switched off so row order stays the order saved as Srno and read back by
            ' "order by srno".
            KpGridW1.Grid.Columns(J).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' All sale price columns and Amount start hidden. Amount stays hidden, while the
        ' configured count re-shows sale prices below.
        Me.KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        Me.KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        Me.KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False

        Me.KpGridW1.Grid.Columns(GrdTag_Amount).Visible = False


        ' NoofSalePriceFld of 1, 2 or 3 shows that many sale price columns from the left; any
        ' other value leaves all three hidden.
        If GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 1 Then
            Me.KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
        ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 2 Then
            Me.KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
            Me.KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True
        ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 3 Then
            Me.KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
            Me.KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True
            Me.KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True
        End If


        ' AltQty shows only when the alt unit differs from the main unit, and SubQty only when the
        ' sub unit differs from the alt unit. Example: Main "Pcs", Alt "Pcs", Sub "Box" hides
        ' AltQty but shows SubQty.
        If Not Me.MainUnit = Me.AltUnit Then
            Me.KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        Else
            Me.KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
        End If
        If Not Me.AltUnit = Me.SubUnit Then
            Me.KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        Else
            Me.KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
        End If


        Me.LoadGridModify(Me.ItemGridSrno)

        ' Seeds row 0 when its MRP is empty or its main quantity is zero. Or evaluates both tests.
        ' All three sale prices get the same master price. Quantities here use the configured
        ' decimals for each unit, unlike loaded rows, which always use two.
        If Me.KpGridW1.Grid.Rows.Item(0).Cells(GrdTag_MRP).Value = Nothing _
        Or Val(Me.KpGridW1.Grid.Rows.Item(0).Cells(GrdTag_MainQty).Value) = 0 Then

            Me.KpGridW1.Grid.Rows.Item(0).Cells(GrdTag_MRP).Value = KPCurrencyFormat(Me.tmpMasterMrp, 2)
            Me.KpGridW1.Grid.Rows.Item(0).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(Me.tmpMasterSalePrice, 2)
            Me.KpGridW1.Grid.Rows.Item(0).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(Me.tmpMasterSalePrice, 2)
            Me.KpGridW1.Grid.Rows.Item(0).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(Me.tmpMasterSalePrice, 2)

            Me.KpGridW1.Grid.Rows.Item(0).Cells(GrdTag_MainQty).Value = KPQuantityFormat(Me.MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            Me.KpGridW1.Grid.Rows.Item(0).Cells(GrdTag_AltQty).Value = KPQuantityFormat(Me.AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            Me.KpGridW1.Grid.Rows.Item(0).Cells(GrdTag_SubQty).Value = KPQuantityFormat(Me.SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Me.KpGridW1.Grid.Rows.Item(0).Cells(GrdTag_Amount).Value = KPCurrencyFormat(Me.MainAmount, 2)

        End If

        ' Grid width is the sum of the visible columns plus 80, capped at 755; the button, labels
        ' and form are sized from it. Example: three visible 100-wide columns give 380, so Save
        ' sits at Left 245 and the form is 450 wide.
        Dim VchWidth As Long = 0
        For J = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(J).Visible = True Then
                VchWidth = VchWidth + KpGridW1.Grid.Columns(J).Width
            End If
        Next

        KpGridW1.Width = VchWidth + 80
        If KpGridW1.Width > 755 Then KpGridW1.Width = 755

        cmdSave.Left = KpGridW1.Width - 135

        lblItem.Width = KpGridW1.Width + 50
        lblOpnStk.Width = KpGridW1.Width + 50
        lblTitle.Width = KpGridW1.Width
        Me.Width = KpGridW1.Width + 70
        ' Keeps the close label flush with the form's right edge after the width change.
        lblClose.Left = Me.Width - lblClose.Width


        ' Keeps private copies of the caller's master alt/sub quantities and sale price.
        ItmAlt = Me.tmpMasterAltQty
        ItmSub = Me.tmpMasterSubQty

        SalePrice1 = Me.tmpMasterSalePrice
        SalePrice2 = Me.tmpMasterSalePrice
        SalePrice3 = Me.tmpMasterSalePrice

        ' Second positioning pass, done after visibility and width changes so the total labels
        ' line up with the columns as finally shown.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblAmount.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAmount.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Width

        ' Shows the item's most recent MRP and sale prices for reference. Rows come from
        ' itemmrpwisedetails with vchtype 0 or 2. The newest is picked by dated, then vchcode,
        ' then srno, all descending. Example with NoofSalePriceFld 2: "MRP : 50.00 , Sale Price 1
        ' : 45.00 , Sale Price 2 : 42.00".
        lblLastMRP.Text = ""
        Dim rsTemp As ADODB.Recordset
        rsTemp = New ADODB.Recordset
        rsTemp = C_EQ.RunSqlQueryReturn("select top 1 mrp,saleprice1,saleprice2,saleprice3 from itemmrpwisedetails where itemcode=" & ItemCode & " and vchtype in (0,2)  order by dated desc,vchcode  desc,srno  desc", 1)
        If rsTemp.RecordCount > 0 Then

            lblLastMRP.Text = "MRP : " & KPCurrencyFormat(rsTemp.Fields("mrp").Value, 2)
            If GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 1 Then
                lblLastMRP.Text = lblLastMRP.Text & " , Sale Price 1 : " & KPCurrencyFormat(rsTemp.Fields("saleprice1").Value, 2)
            ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 2 Then
                lblLastMRP.Text = lblLastMRP.Text & " , Sale Price 1 : " & KPCurrencyFormat(rsTemp.Fields("saleprice1").Value, 2)
                lblLastMRP.Text = lblLastMRP.Text & " , Sale Price 2 : " & KPCurrencyFormat(rsTemp.Fields("saleprice2").Value, 2)
            ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 3 Then
                lblLastMRP.Text = lblLastMRP.Text & " , Sale Price 1 : " & KPCurrencyFormat(rsTemp.Fields("saleprice1").Value, 2)
                lblLastMRP.Text = lblLastMRP.Text & " , Sale Price 2 : " & KPCurrencyFormat(rsTemp.Fields("saleprice2").Value, 2)
                lblLastMRP.Text = lblLastMRP.Text & " , Sale Price 3 : " & KPCurrencyFormat(rsTemp.Fields("saleprice3").Value, 2)
            End If

        End If
        rsTemp.Close()

        ' Totals are computed only after the grid holds loaded or seeded rows.
        Me.RecalculateGrid()

        Dim udtMiscInfoX As New udtConfigMisc3
        udtMiscInfoX = LoadConfigMiscInfo3(7)


        ' Runs last, so the configured sale price names replace the fixed "Sale Price n" names set
        ' at the start of Load.
        Me.KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName1
        Me.KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName2
        Me.KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName3


    End Sub

    ''' <summary>
    ''' Entering a cell hides any open floating editor and clears GridValueValid. DoEvents lets the
    ''' colour change repaint at once.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        GridValueValid = False
        Me.txtNumber.Visible = False
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        Application.DoEvents()
    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        ' Selection turns white when the grid loses focus, so no cell looks selected while the
        ' editor or Save has focus.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Turns a typed character into an edit. For each of the eight columns, it lays txtNumber over
    ''' the current cell (cell rectangle offset by the grid's position), focuses it and seeds it
    ''' with the typed character. Example: typing "7" on an MRP cell opens the editor showing "7"
    ''' with the caret after it.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress

        ' Tab (9) and Enter (13) are left alone here; Enter navigation is handled in RowColEnter.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
            ' This caret setting comes before the text is replaced; the one after the text
            ' assignment is what leaves the caret past the seeded character.
            Me.txtNumber.TextBox1.SelectionStart = 1
            Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            ' Set whenever the editor opens on any of the eight columns.
            EnterKey_NotValid = True
        End If

        ' Same overlay for the first sale price column.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
            Me.txtNumber.TextBox1.SelectionStart = 1
            Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        ' Same overlay for the second sale price column.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then
            Me.txtNumber.TextBox1.SelectionStart = 1
            Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        ' Same overlay for the third sale price column.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
            Me.txtNumber.TextBox1.SelectionStart = 1
            Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        ' Same overlay for the main quantity column.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
            Me.txtNumber.TextBox1.SelectionStart = 1
            Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        ' Same overlay for the alt quantity column.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
            Me.txtNumber.TextBox1.SelectionStart = 1
            Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        ' Same overlay for the sub quantity column.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
            Me.txtNumber.TextBox1.SelectionStart = 1
            Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        ' Same overlay for the hidden Amount column, reached only if the current cell is there.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Then
            Me.txtNumber.TextBox1.SelectionStart = 1
            Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

    End Sub

    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim currcol As Integer
        Dim I As Integer
        Dim j As Integer

        ' F9 refreshes the total labels and does nothing else.
        If e.KeyCode = Keys.F9 Then
            Me.RecalculateGrid()
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            currcol = Me.KpGridW1.Grid.CurrentCell.ColumnIndex

            j = currcol
            For I = Me.KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To Me.KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible Then
                    currcol = I
                    Exit For
                End If
            Next I
            ' With only eight columns both tests against 75 are constant, so this branch runs
            ' exactly when a visible column to the right was found.
            If Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> currcol And _
            Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 _
            Or currcol > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
            ElseIf KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then
                Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)


                ' Jumps to Save when the new row's MRP is empty and the totals shown equal the
                ' caller's quantities. Each label's text is compared with a number, so "10.00"
                ' matches 10. The labels change only when RecalculateGrid runs, at load or on F9.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing _
        And Me.lblMainQty.Text = Me.MainQty _
        And Me.lblAltQty.Text = Me.AltQty _
        And Me.lblSubQty.Text = Me.SubQty Then
                    cmdSave.Focus()
                End If
            End If

        End If


    End Sub

    ''' <summary>
    ''' Recomputes the current row's dependent cells after its main or alt quantity changes.
    ''' ColNumber is only read, never assigned.
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer)

        If ColNumber = GrdTag_MainQty Then
            ' Multiplies when tmpAltContype reads "Alt/Main", otherwise divides. Example: Alt
            ' "Box", Main "Pcs", tmpAltContype "Box/Pcs", factor 0.5, main 10 gives alt 5.00. With
            ' any other type, factor 12 and main 24 give alt 2.00.
            If Me.tmpAltContype = Me.AltUnit & "/" & Me.MainUnit Then
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(Me.tmpConFAU * KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
            Else
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / Me.tmpConFAU, 2)
            End If

            ' Reprices the row at the caller's unit rate. Example: MainAmount 1000 and MainQty 50
            ' give 20 per unit, so a main quantity of 10 gives 200.00.
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat((Me.MainAmount / Me.MainQty) * KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)

            ' Runs after the alt cell is rewritten, because two of the sub formulas read AltQty.
            ' The type string picks the source and direction: Sub/Main multiplies main, Alt/Sub
            ' divides alt, Main/Sub divides main, and anything else multiplies alt.
            If Me.tmpSubContype = Me.SubUnit & "/" & Me.MainUnit Then
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(Me.tmpConFSU * KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
            ElseIf Me.tmpSubContype = Me.AltUnit & "/" & Me.SubUnit Then
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / Me.tmpConFSU, 2)
            ElseIf Me.tmpSubContype = Me.MainUnit & "/" & Me.SubUnit Then
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / Me.tmpConFSU, 2)
            Else
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((Me.tmpConFSU) * KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, 2)
            End If

        End If

        ' An alt quantity edit updates only SubQty, using the same four-way choice; main quantity
        ' and amount stay as they are.
        If ColNumber = GrdTag_AltQty Then
            If Me.tmpSubContype = Me.SubUnit & "/" & Me.MainUnit Then
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(Me.tmpConFSU * KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
            ElseIf Me.tmpSubContype = Me.AltUnit & "/" & Me.SubUnit Then
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / Me.tmpConFSU, 2)
            ElseIf Me.tmpSubContype = Me.MainUnit & "/" & Me.SubUnit Then
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / Me.tmpConFSU, 2)
            Else
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((Me.tmpConFSU) * KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, 2)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills the grid like LoadGridModify but selects by FormID, ItemCode, vchcode 0 and bincode
    ''' instead of item row. It does not touch tmpMasterMrp.
    ''' </summary>
    Private Sub LoadGridModify333(ByVal GridRowIndex As Integer)
        Dim SQLquery As String
        Dim rsTmp As New ADODB.Recordset

        ' The query text is built only when VchMasterType is False; the Else branch assigns
        ' nothing.
        If Not Me.VchMasterType Then


            SQLquery = "SELECT * " _
            & " FROM VchItemMRPWiseDetails " _
            & " where  FormID = '" & Replace(Me.FormID, "'", "''") & "'" _
            & " and  ItemCode = " & Me.ItemCode & " and  vchcode = 0" _
            & " and  bincode = " & Me.BINCode & " order by Srno "

        Else

        End If

        Dim I As Integer = 0
        rsTmp = C_EQ.RunTmpSqlQueryExecute(SQLquery, 1)
        With rsTmp
            While Not .EOF
                ' Stops once every grid row is filled, as in LoadGridModify.
                If KpGridW1.Grid.RowCount = I Then Exit While
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(.Fields("MainQty").Value, 2)
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(.Fields("AltQty").Value, 2)
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(.Fields("SubQty").Value, 2)

                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_MRP).Value = KPCurrencyFormat(.Fields("MRP").Value, 2)
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(.Fields("SalePrice1").Value, 2)
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(.Fields("SalePrice2").Value, 2)
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(.Fields("SalePrice3").Value, 2)
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Amount).Value = KPCurrencyFormat(.Fields("v3").Value, 2)

                I = I + 1
                .MoveNext()
            End While
        End With
        rsTmp.Close()
    End Sub
    ''' <summary>
    ''' Closes the form after InsertGridChanges returns, whether it finished every row or stopped
    ''' early.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        InsertGridChanges()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Replaces this item's saved rows with the grid's contents: one delete, then one insert per
    ''' filled row. Any runtime error jumps to ErrLine and the method returns without reporting it.
    ''' Rows deleted or inserted before the error stay as they are.
    ''' </summary>
    Private Sub InsertGridChanges()
        Dim I As Integer
        On Error GoTo ErrLine
        Dim rsTmp As New ADODB.Recordset
        Dim SqlStr As String
        Dim tmpMainPrice As Double
        Dim tmpAltPrice As Double
        Dim tmpSubPrice As Double
        Dim tmpQuerryStr As String

        rsTmp = New ADODB.Recordset

        ' The delete key is FormID, bincode and ItemSrno, while LoadGridModify selects by FormID
        ' and ItemSrno only.
        SqlStr = "Delete from  VchItemMRPWiseDetails" _
        & " where  FormID = '" & Replace(Me.FormID, "'", "''") & "'" _
        & " and  bincode  = " & Me.BINCode _
        & " and ItemSrno = " & Me.ItemGridSrno & ""
        rsTmp = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)

        For I = 0 To KpGridW1.Grid.Rows.Count - 1

            ' The first row with an empty MRP ends the whole save, so rows after it are not
            ' written. Example: rows 0 and 1 filled and row 2 empty insert two rows with Srno 1
            ' and 2.
            If KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_MRP).Value = Nothing Then
                Exit Sub
            Else
                ' Zero or non-numeric price text (Val gives 0 for "abc") becomes "0.00", so the
                ' later CDbl calls get a number.
                If Val(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_MRP).Value) = 0 Then
                    KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_MRP).Value = "0.00"
                End If

                If Val(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SalePrice1).Value) = 0 Then
                    KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SalePrice1).Value = "0.00"
                End If

                If Val(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SalePrice2).Value) = 0 Then
                    KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SalePrice2).Value = "0.00"
                End If

                If Val(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SalePrice3).Value) = 0 Then
                    KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SalePrice3).Value = "0.00"
                End If

                ' A zero alt or sub quantity is replaced by the matching conversion factor value
                ' before the per-unit prices are computed.
                If KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_AltQty).Value = 0 Then
                    KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_AltQty).Value = Me.AltConfactorValue
                End If
                If KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SubQty).Value = 0 Then
                    KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SubQty).Value = Me.SubConFactorValue
                End If

                tmpMainPrice = 0
                tmpAltPrice = 0
                tmpSubPrice = 0

                ' Per-unit prices divide the row amount by each quantity. Example: amount 200 with
                ' main 10, alt 5 and sub 60 gives 20, 40 and about 3.33.
                tmpMainPrice = CDbl(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Amount).Value) / CDbl(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_MainQty).Value)
                tmpAltPrice = CDbl(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Amount).Value) / CDbl(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_AltQty).Value)
                tmpSubPrice = CDbl(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Amount).Value) / CDbl(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SubQty).Value)

                ' Column list for the insert; the VALUES built below must keep exactly this order.
                tmpQuerryStr = "Insert into  VchItemMRPWiseDetails" _
               & " (FormID ,Vchcode,Vchtype,Rectype,VchNo,VchDate" _
               & ",Dated,ItemCode,MasterCode1,BinCode,ItemSrno,Srno,MainQty,MainPrice" _
               & ",AltQty,AltPrice,SubQty,SubPrice,MRP,SalePrice1,SalePrice2,SalePrice3" _
               & ",V1,V2,V3,V4,V5)"

                ' Rectype is fixed at 0 and VchNo at an empty string. VchDate and Dated both get
                ' Me.Dated as a #dd-MMM-yyyy# literal. Srno is I + 1, matching the row header
                ' numbers.
                tmpQuerryStr = tmpQuerryStr & " VALUES ('" & Replace(Me.FormID, "'", "''") & "' " _
                                & "," & Me.tmpVchCode & "," & Me.VchType & "" _
                                & "" _
                                & ",0" _
                                & ",''" _
                                & ",#" & Format(Me.Dated, "dd-MMM-yyyy") & "#" _
                                & " ," & "#" & Format(Me.Dated, "dd-MMM-yyyy") & "# ," _
                                & "" & Me.ItemCode & "" _
                                & "," & Me.MCCode & "" _
                                & "," & Me.BINCode & "" _
                                & "," & Me.ItemGridSrno & "" _
                                & "," & I + 1 & "" _
                                & "," & CDbl(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_MainQty).Value) & "" _
                                & "," & tmpMainPrice & "" _
                                & "," & CDbl(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_AltQty).Value) & "" _
                                & "," & tmpAltPrice & "" _
                                & " ," & CDbl(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SubQty).Value) & "" _
                                & "," & tmpSubPrice & "" _
                                & ","
            ' After the MRP and three sale prices, V1 to V5 receive amount, 0, amount, main unit
            ' price and amount. V3 is the column LoadGridModify reads back as Amount.
            tmpQuerryStr = tmpQuerryStr _
                & "" & CDbl(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_MRP).Value) & "" _
                & ", " & CDbl(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SalePrice1).Value) & "" _
                & ", " & CDbl(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SalePrice2).Value) & "" _
                & " ," & CDbl(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SalePrice3).Value) & "" _
                                    & ", " & CDbl(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Amount).Value) & "" _
                                    & ", 0" _
                                    & ", " & CDbl(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Amount).Value) & "" _
                                    & "," & tmpMainPrice & "" _
                                    & ", " & CDbl(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Amount).Value) & "" _
                                    & ") "

                ' Each row is sent as its own statement.
                C_EQ.RunTmpSqlQueryExecute(tmpQuerryStr, 1)

            End If
        Next I
        ' Leaves before the ErrLine label, so a normal finish skips the error path.
        Exit Sub

' Error target of On Error GoTo; the method ends here silently.
ErrLine:

    End Sub

    Private Sub txtNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.Load

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub
    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' GridColumnTotal totals each column across the grid. The hidden Amount column is totalled
        ' as well. Quantities use the configured decimals for each unit, and the amount uses two.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
    End Sub
End Class
