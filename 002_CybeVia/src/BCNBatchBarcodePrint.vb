''' <summary>
''' Collects BCN or batch codes into a grid so barcode labels can be printed for many of them at
''' once. On load, the form sets up a 1000-row grid and shows only the parameter and price columns
''' the inventory configuration enables. It also fills the format list from the barcode design
''' masters. The workflow runs in a fixed order: cmdSave_Click looks up a typed code and loads its
''' details into the class-level fields and labels, then cmdTab4Down_Click copies those fields into
''' the next empty grid row and clears them. The add button is enabled only after a lookup succeeds,
''' so a row can be added once per lookup.
''' </summary>
Public Class BCNBatchBarcodePrint
    ''' <summary>
    ''' Column indexes into GridParameter.Grid, used everywhere instead of literal numbers.
    ''' Printable quantity is index 12, so it sits physically between SalePrice3 and VchCode even
    ''' though it is named last in the load code.
    ''' </summary>
    Private GrdTag_BCN_Batch As Integer = 0
    Private GrdTag_ItemName As Integer = 1
    Private GrdTag_Param1 As Integer = 2
    Private GrdTag_Param2 As Integer = 3
    Private GrdTag_Param3 As Integer = 4
    Private GrdTag_Param4 As Integer = 5
    Private GrdTag_Param5 As Integer = 6
    Private GrdTag_Qty As Integer = 7
    Private GrdTag_MRP As Integer = 8
    Private GrdTag_SalePrice1 As Integer = 9
    Private GrdTag_SalePrice2 As Integer = 10
    Private GrdTag_SalePrice3 As Integer = 11
    Private GrdTag_DefQty As Integer = 12
    Private GrdTag_VchCode As Integer = 13
    Private GrdTag_ItemSrNo As Integer = 14
    Private GrdTag_ParamSrNo As Integer = 15
    ''' <summary>
    ''' Used as the grid's ColumnCount, so it must stay one more than the highest column index (15);
    ''' adding a column means raising it.
    ''' </summary>
    Private GrdTag_P_ColumnCount As Integer = 16
    ''' <summary>
    ''' Lookup state written by cmdSave_Click and read by cmdTab4Down_Click. Both handlers reset
    ''' these to empty or zero, so a failed or consumed lookup leaves no stale values behind.
    ''' </summary>
    Dim itemcode As Int64
    ''' <summary>
    ''' Parameter codes as stored in itemparameterdetails; they are turned into display names only
    ''' when shown or written to the grid.
    ''' </summary>
    Dim para1 As String
    Dim para2 As String
    Dim para3 As String
    Dim para4 As String
    Dim para5 As String
    Dim itemName As String
    Dim BCN As String
    Dim MRP As Double
    Dim SalePrice1 As Double
    Dim SalePrice2 As Double
    Dim SalePrice3 As Double
    Dim vchcode As Double
    Dim ItemSrno As Double
    Dim ParameterSrno As Double
    ''' <summary>
    ''' Stock balance found for the looked-up code on the txtDate4 date; it becomes both the
    ''' available and the default printable quantity.
    ''' </summary>
    Dim qty As Double

    Private Sub BCNBatchBarcodePrint_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Key code 27 is Escape, so pressing Esc anywhere on the form closes it.
        If e.KeyCode = 27 Then Me.Close()
    End Sub

    Private Sub BCNBatchBarcodePrint_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Reassigned below with the result of the format-name query; the New instance here is not
        ' used.
        Dim rsFormat As New ADODB.Recordset

        KpBackScreen1.frm = Me
        ' Sizes the form from the company screen dimensions and pins it near the top-left, leaving
        ' room above and below for the main window's bars.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        KpBackScreen1.lblTitle.Text = "BCN/Batch Bulk Printing"

        ' The grid gets a fixed 1000 rows up front. Rows are treated as empty until their
        ' BCN/Batch cell holds a value, which is how the add and quantity-copy loops find the end
        ' of the data.
        GridParameter.Grid.ColumnCount = GrdTag_P_ColumnCount
        GridParameter.Grid.RowCount = 1000
        GridParameter.Width = 1088
        GridParameter.Grid.Columns(GrdTag_BCN_Batch).Name = "BCN/Batch"
        GridParameter.Grid.Columns(GrdTag_ItemName).Name = "Item Name"
        GridParameter.Grid.Columns(GrdTag_Param1).Name = "Parameter 1"
        GridParameter.Grid.Columns(GrdTag_Param2).Name = "Parameter 2"
        GridParameter.Grid.Columns(GrdTag_Param3).Name = "Parameter 3"
        GridParameter.Grid.Columns(GrdTag_Param4).Name = "Parameter 4"
        GridParameter.Grid.Columns(GrdTag_Param5).Name = "Parameter 5"
        GridParameter.Grid.Columns(GrdTag_Qty).Name = "Avail. Qty"
        GridParameter.Grid.Columns(GrdTag_MRP).Name = "MRP"
        GridParameter.Grid.Columns(GrdTag_SalePrice1).Name = "Sale Price 1"
        GridParameter.Grid.Columns(GrdTag_SalePrice2).Name = "Sale Price 2"
        GridParameter.Grid.Columns(GrdTag_SalePrice3).Name = "Sale Price 3"
        GridParameter.Grid.Columns(GrdTag_VchCode).Name = "Vchcode"
        GridParameter.Grid.Columns(GrdTag_ItemSrNo).Name = "ItemSrNo"
        GridParameter.Grid.Columns(GrdTag_ParamSrNo).Name = "ParamSrNo"
        GridParameter.Grid.Columns(GrdTag_DefQty).Name = "Printable Qty."


        GridParameter.Grid.Columns(GrdTag_BCN_Batch).Width = 100
        GridParameter.Grid.Columns(GrdTag_ItemName).Width = 150
        GridParameter.Grid.Columns(GrdTag_Param1).Width = 100
        GridParameter.Grid.Columns(GrdTag_Param2).Width = 100
        GridParameter.Grid.Columns(GrdTag_Param3).Width = 100
        GridParameter.Grid.Columns(GrdTag_Param4).Width = 100
        GridParameter.Grid.Columns(GrdTag_Param5).Width = 100
        GridParameter.Grid.Columns(GrdTag_Qty).Width = 100
        GridParameter.Grid.Columns(GrdTag_MRP).Width = 100
        GridParameter.Grid.Columns(GrdTag_SalePrice1).Width = 100
        GridParameter.Grid.Columns(GrdTag_SalePrice2).Width = 100
        GridParameter.Grid.Columns(GrdTag_SalePrice3).Width = 100
        GridParameter.Grid.Columns(GrdTag_VchCode).Width = 100
        GridParameter.Grid.Columns(GrdTag_ItemSrNo).Width = 100
        GridParameter.Grid.Columns(GrdTag_ParamSrNo).Width = 100
        GridParameter.Grid.Columns(GrdTag_DefQty).Width = 100

        GridParameter.Grid.Columns(GrdTag_BCN_Batch).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        GridParameter.Grid.Columns(GrdTag_ItemName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        GridParameter.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        GridParameter.Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        GridParameter.Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        GridParameter.Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        GridParameter.Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        GridParameter.Grid.Columns(GrdTag_Qty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridParameter.Grid.Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridParameter.Grid.Columns(GrdTag_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridParameter.Grid.Columns(GrdTag_SalePrice2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridParameter.Grid.Columns(GrdTag_SalePrice3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridParameter.Grid.Columns(GrdTag_VchCode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridParameter.Grid.Columns(GrdTag_ItemSrNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridParameter.Grid.Columns(GrdTag_ParamSrNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridParameter.Grid.Columns(GrdTag_DefQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Every parameter and price column starts hidden; the configuration checks further down
        ' re-show only the ones in use. VchCode, ItemSrNo and ParamSrNo are never shown, because
        ' they only carry keys for the print step.
        GridParameter.Grid.Columns(GrdTag_Param1).Visible = False
        GridParameter.Grid.Columns(GrdTag_Param2).Visible = False
        GridParameter.Grid.Columns(GrdTag_Param3).Visible = False
        GridParameter.Grid.Columns(GrdTag_Param4).Visible = False
        GridParameter.Grid.Columns(GrdTag_Param5).Visible = False

        GridParameter.Grid.Columns(GrdTag_MRP).Visible = False
        GridParameter.Grid.Columns(GrdTag_SalePrice1).Visible = False
        GridParameter.Grid.Columns(GrdTag_SalePrice2).Visible = False
        GridParameter.Grid.Columns(GrdTag_SalePrice3).Visible = False
        GridParameter.Grid.Columns(GrdTag_VchCode).Visible = False
        GridParameter.Grid.Columns(GrdTag_ItemSrNo).Visible = False
        GridParameter.Grid.Columns(GrdTag_ParamSrNo).Visible = False

        GridParameter.Grid.AllowUserToResizeColumns = True

        GridParameter.Grid.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.White

        ' The detail labels follow the same hide-then-reveal pattern as the grid columns.
        ' Label7/10/15/18/19 pair with parameters 1 to 5, Label6 with MRP, and Label9/14/17 with
        ' sale prices 1 to 3.
        lblP1.Visible = False
        lblP2.Visible = False
        lblP3.Visible = False
        lblP4.Visible = False
        lblP5.Visible = False
        lblMRP.Visible = False
        lblSP1.Visible = False
        lblSp2.Visible = False
        lblSp3.Visible = False

        lblBcnBatch.Text = ""
        lblItemName.Text = ""
        lblP1.Text = ""
        lblP2.Text = ""
        lblP3.Text = ""
        lblP4.Text = ""
        lblP5.Text = ""
        lblAvalQty.Text = ""
        txtPrintableQty.TextBox1.Text = GlobalConstant.KPCurrencyFormat(0, 2)
        lblMRP.Text = ""
        lblSP1.Text = ""
        lblSp2.Text = ""
        lblSp3.Text = ""

        Label9.Visible = False
        Label14.Visible = False
        Label17.Visible = False
        Label6.Visible = False
        Label7.Visible = False
        Label10.Visible = False
        Label15.Visible = False
        Label18.Visible = False
        Label19.Visible = False

        ' Sets the stock date to the last transaction report date from the books start date;
        ' cmdSave_Click later passes this date to the stock balance query.
        txtDate4.TextBox1.Text = GlobalConstant.C_MS.GetLastTransReportDate(NewGlobalConstant.CompanyInfoIxdatix.BooksFrom)

        ' Each branch reveals exactly the first N parameter columns and labels. With
        ' NumberofParameter = 3, for example, Param1 to Param3 appear and Param4 and Param5 stay
        ' hidden. A value outside 1 to 5 leaves all of them hidden.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
            GridParameter.Grid.Columns(GrdTag_Param1).Visible = True
            lblP1.Visible = True
            Label7.Visible = True
        ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
            GridParameter.Grid.Columns(GrdTag_Param1).Visible = True
            GridParameter.Grid.Columns(GrdTag_Param2).Visible = True
            lblP1.Visible = True
            lblP2.Visible = True
            Label7.Visible = True
            Label10.Visible = True
        ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
            GridParameter.Grid.Columns(GrdTag_Param1).Visible = True
            GridParameter.Grid.Columns(GrdTag_Param2).Visible = True
            GridParameter.Grid.Columns(GrdTag_Param3).Visible = True
            lblP1.Visible = True
            lblP2.Visible = True
            lblP3.Visible = True
            Label7.Visible = True
            Label10.Visible = True
            Label15.Visible = True
        ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
            GridParameter.Grid.Columns(GrdTag_Param1).Visible = True
            GridParameter.Grid.Columns(GrdTag_Param2).Visible = True
            GridParameter.Grid.Columns(GrdTag_Param3).Visible = True
            GridParameter.Grid.Columns(GrdTag_Param4).Visible = True
            lblP1.Visible = True
            lblP2.Visible = True
            lblP3.Visible = True
            lblP4.Visible = True
            Label7.Visible = True
            Label10.Visible = True
            Label15.Visible = True
            Label18.Visible = True
        ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 5 Then
            GridParameter.Grid.Columns(GrdTag_Param1).Visible = True
            GridParameter.Grid.Columns(GrdTag_Param2).Visible = True
            GridParameter.Grid.Columns(GrdTag_Param3).Visible = True
            GridParameter.Grid.Columns(GrdTag_Param4).Visible = True
            GridParameter.Grid.Columns(GrdTag_Param5).Visible = True
            lblP1.Visible = True
            lblP2.Visible = True
            lblP3.Visible = True
            lblP4.Visible = True
            lblP5.Visible = True
            Label7.Visible = True
            Label10.Visible = True
            Label15.Visible = True
            Label18.Visible = True
            Label19.Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMRP = True Then
            GridParameter.Grid.Columns(GrdTag_MRP).Visible = True
            lblMRP.Visible = True
            Label6.Visible = True
        End If
        ' Sale price columns appear only when sales prices are maintained, and then only as many
        ' as NumberofPriceFld says (1 to 3). The MRP check above is independent of this one.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                GridParameter.Grid.Columns(GrdTag_SalePrice1).Visible = True
                lblSP1.Visible = True
                Label9.Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                GridParameter.Grid.Columns(GrdTag_SalePrice1).Visible = True
                GridParameter.Grid.Columns(GrdTag_SalePrice2).Visible = True
                lblSP1.Visible = True
                lblSp2.Visible = True
                Label9.Visible = True
                Label14.Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                GridParameter.Grid.Columns(GrdTag_SalePrice1).Visible = True
                GridParameter.Grid.Columns(GrdTag_SalePrice2).Visible = True
                GridParameter.Grid.Columns(GrdTag_SalePrice3).Visible = True

                lblSP1.Visible = True
                lblSp2.Visible = True
                lblSp3.Visible = True
                Label9.Visible = True
                Label14.Visible = True
                Label17.Visible = True
            End If
        End If

        ' Numbers the row headers 1 to 1000 so the user can count how many codes have been queued.
        For Each ow As DataGridViewRow In GridParameter.Grid.Rows
            ow.HeaderCell.Value = String.Format("{0}", ow.Index + 1)
        Next
        '********* Format name 
        KpListDefault1.ListBox1.Items.Clear()
        Dim Qrylist As String
        ' Lists the names of barcode designs whose type (C1) is voucher, item master, or item plus
        ' parameter based, sorted by name. The first name is preselected so a format is chosen by
        ' default.
        Qrylist = "Select   Name   From Master1  Where  Code in (Select  FCode  from   atBarcodeDesign   Where  C1 In ('Inventory Voucher Based','Item Master Based','Item + Parameter Based'  )  )   Order By Name"
        rsFormat = GlobalConstant.C_EQ.RunSqlQueryReturn(Qrylist, 1)
        Do Until rsFormat.EOF = True
            KpListDefault1.ListBox1.Items.Add(rsFormat("Name").Value.ToString)
            rsFormat.MoveNext()
        Loop
        If KpListDefault1.ListBox1.Items.Count > 0 Then
            KpListDefault1.ListBox1.SelectedIndex = 0
            KpListDefault1.TextBox1.Text = KpListDefault1.ListBox1.Text
        End If
    End Sub

    Private Sub cmdTab4Down_Click(sender As Object, e As EventArgs) Handles cmdTab4Down.Click
        ' Needs both a format and a code before adding, the same as cmdSave_Click. The row itself
        ' takes the code from lblBcnBatch, which holds the value that was actually looked up, not
        ' the textbox, which the user may have edited since.
        If Len(Trim(KpListDefault1.TextBox1.Text)) = 0 Then Exit Sub
        If Len(Trim(txtUBCBatchNo.TextBox1.Text)) = 0 Then Exit Sub

        Dim EofNo As Integer
        ' Finds the first row whose BCN/Batch cell is empty. If rows 0 to 2 are filled, the loop
        ' exits with EofNo = 3. If every row is filled, the loop ends with EofNo equal to RowCount
        ' (1000), and the next check drops the add without any message.
        For EofNo = 0 To GridParameter.Grid.RowCount - 1
            If GridParameter.Grid.Rows.Item(EofNo).Cells(GrdTag_BCN_Batch).Value = Nothing Then Exit For
        Next
        If EofNo >= GridParameter.Grid.RowCount Then Exit Sub

        GridParameter.Grid.Rows.Item(EofNo).Cells(GrdTag_BCN_Batch).Value = lblBcnBatch.Text
        GridParameter.Grid.Rows.Item(EofNo).Cells(GrdTag_ItemName).Value = itemName
        ' Parameter codes are converted to names at this point, so the grid holds display names,
        ' while the hidden VchCode/ItemSrNo/ParamSrNo cells keep the keys of the source record.
        GridParameter.Grid.Rows.Item(EofNo).Cells(GrdTag_Param1).Value = GlobalConstant.C_MS.MasterParameterCode2Name(para1)
        GridParameter.Grid.Rows.Item(EofNo).Cells(GrdTag_Param2).Value = GlobalConstant.C_MS.MasterParameterCode2Name(para2)
        GridParameter.Grid.Rows.Item(EofNo).Cells(GrdTag_Param3).Value = GlobalConstant.C_MS.MasterParameterCode2Name(para3)
        GridParameter.Grid.Rows.Item(EofNo).Cells(GrdTag_Param4).Value = GlobalConstant.C_MS.MasterParameterCode2Name(para4)
        GridParameter.Grid.Rows.Item(EofNo).Cells(GrdTag_Param5).Value = GlobalConstant.C_MS.MasterParameterCode2Name(para5)
        GridParameter.Grid.Rows.Item(EofNo).Cells(GrdTag_Qty).Value = GlobalConstant.KPCurrencyFormat(qty, 2)
        ' The printable quantity comes from the user-edited textbox. Available quantity comes from
        ' the stock balance found by the lookup.
        GridParameter.Grid.Rows.Item(EofNo).Cells(GrdTag_DefQty).Value = GlobalConstant.KPCurrencyFormat(txtPrintableQty.TextBox1.Text, 2)
        GridParameter.Grid.Rows.Item(EofNo).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(MRP, 2)
        GridParameter.Grid.Rows.Item(EofNo).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(SalePrice1, 2)
        GridParameter.Grid.Rows.Item(EofNo).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(SalePrice2, 2)
        GridParameter.Grid.Rows.Item(EofNo).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(SalePrice3, 2)
        GridParameter.Grid.Rows.Item(EofNo).Cells(GrdTag_VchCode).Value = vchcode
        GridParameter.Grid.Rows.Item(EofNo).Cells(GrdTag_ItemSrNo).Value = ItemSrno
        GridParameter.Grid.Rows.Item(EofNo).Cells(GrdTag_ParamSrNo).Value = ParameterSrno

        ' Clears the lookup state and the detail panel and disables the add button. The same
        ' lookup therefore cannot be appended twice, and the next code must go through
        ' cmdSave_Click again.
        itemcode = 0
        para1 = ""
        para2 = ""
        para3 = ""
        para4 = ""
        para5 = ""
        itemName = ""
        MRP = 0
        SalePrice1 = 0
        SalePrice2 = 0
        SalePrice3 = 0
        vchcode = 0
        ItemSrno = 0
        ParameterSrno = 0
        qty = 0

        txtUBCBatchNo.TextBox1.Text = ""
        lblBcnBatch.Text = ""
        lblItemName.Text = ""
        lblP1.Text = ""
        lblP2.Text = ""
        lblP3.Text = ""
        lblP4.Text = ""
        lblP5.Text = ""
        lblAvalQty.Text = ""
        txtPrintableQty.TextBox1.Text = GlobalConstant.KPCurrencyFormat(0, 2)
        lblMRP.Text = ""
        lblSP1.Text = ""
        lblSp2.Text = ""
        lblSp3.Text = ""
        cmdTab4Down.Enabled = False
        txtUBCBatchNo.Focus()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Each missing input moves focus to the empty control instead of showing a message.
        If Len(Trim(KpListDefault1.TextBox1.Text)) = 0 Then
            KpListDefault1.Focus()
            Exit Sub
        End If
        If Len(Trim(txtUBCBatchNo.TextBox1.Text)) = 0 Then
            txtUBCBatchNo.Focus()
            Exit Sub
        End If
        Dim rsFormat As New ADODB.Recordset
        Dim format_qury As String
        ' Shows the type (C1) of the chosen barcode format. Label5.Tag keeps the raw value, which
        ' other code can read. Quotes in the format name are doubled so the name stays a single
        ' SQL string literal.
        Label5.Visible = True
        rsFormat = GlobalConstant.C_EQ.RunSqlQueryReturn("Select   C1   From atBarcodeDesign  Where  FCode in (Select  Code  from   Master1   Where  MasterType=1101 and Name='" & Replace(KpListDefault1.TextBox1.Text, "'", "''") & "'  )", 1)
        Label5.Tag = rsFormat("C1").Value
        Label5.Text = "Format Type : " & Label5.Tag

        Dim qurey As String = ""
        Dim rs As New ADODB.Recordset
        ' Matches the typed value against either the bcn or the batchno column, restricted to the
        ' listed voucher types. Only the record with the highest vchcode is taken, so when a code
        ' occurs in several vouchers, the latest voucher's prices and parameters win.
        qurey = "select top 1 mrp,saleprice1,saleprice2,saleprice3,para1,para2,para3,para4,para5,itemcode,vchcode,itemsrno,srno from itemparameterdetails where (bcn='" & Replace(txtUBCBatchNo.TextBox1.Text, "'", "''") & "' or batchno='" & Replace(txtUBCBatchNo.TextBox1.Text, "'", "''") & "' ) and vchtype in (0,2,4,6,8) order by vchcode desc"
        rs = GlobalConstant.C_EQ.RunSqlQueryReturn(qurey, 1)
        ' Resets the shared state before the query result is read, so a not-found result cannot
        ' leave values from the previous code for cmdTab4Down_Click to add.
        itemcode = 0
        para1 = ""
        para2 = ""
        para3 = ""
        para4 = ""
        para5 = ""
        itemName = ""
        MRP = 0
        SalePrice1 = 0
        SalePrice2 = 0
        SalePrice3 = 0
        vchcode = 0
        ItemSrno = 0
        ParameterSrno = 0
        qty = 0
        ' RecordCount > 0 is the found/not-found test; the recordset's cursor type is set inside
        ' RunSqlQueryReturn.
        If rs.RecordCount > 0 Then
            itemcode = rs.Fields("itemcode").Value
            itemName = GlobalConstant.C_MS.MasterCode2Name(rs.Fields("itemcode").Value)
            para1 = rs.Fields("para1").Value
            para2 = rs.Fields("para2").Value
            para3 = rs.Fields("para3").Value
            para4 = rs.Fields("para4").Value
            para5 = rs.Fields("para5").Value
            MRP = rs.Fields("MRP").Value
            SalePrice1 = rs.Fields("SalePrice1").Value
            SalePrice2 = rs.Fields("SalePrice2").Value
            SalePrice3 = rs.Fields("SalePrice3").Value
            vchcode = rs.Fields("vchcode").Value
            ItemSrno = rs.Fields("ItemSrno").Value
            ParameterSrno = rs.Fields("srno").Value

            Dim Stkbal As GALRAZO.MasterService.udtParameterStkBalance
            ' Stock balance for the item and its five parameter values on the txtDate4 date,
            ' formatted as dd-MM-yyyy. The typed code is passed as the batch argument; the
            ' remaining arguments are left blank or zero.
            Stkbal = GlobalConstant.C_MS.GetParameterStk_BalanceWoMCBin(itemcode, Format(CDate(txtDate4.TextBox1.Text), "dd-MM-yyyy"), para1, para2, para3, para4, para5, "", txtUBCBatchNo.TextBox1.Text, 0, "")
            qty = Stkbal.MainStkBalance
        Else
            ' Not found: keeps the add button disabled, shows the shared OK dialog with the
            ' not-found message, disposes it, and returns focus to the code box so another code
            ' can be typed.
            cmdTab4Down.Enabled = False
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid BCN "
            frmMsgOk.lblMsg.Text = "BCN Not Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtUBCBatchNo.Focus()
            Exit Sub
        End If
        ' Moves focus to the printable quantity so the user can change it before adding. It
        ' defaults to the full available stock, so 12.5 in stock gives 12.50 in both the available
        ' label and the printable box.
        txtPrintableQty.Focus()
        lblBcnBatch.Text = txtUBCBatchNo.TextBox1.Text
        lblItemName.Text = itemName
        lblP1.Text = GlobalConstant.C_MS.MasterParameterCode2Name(para1)
        lblP2.Text = GlobalConstant.C_MS.MasterParameterCode2Name(para2)
        lblP3.Text = GlobalConstant.C_MS.MasterParameterCode2Name(para3)
        lblP4.Text = GlobalConstant.C_MS.MasterParameterCode2Name(para4)
        lblP5.Text = GlobalConstant.C_MS.MasterParameterCode2Name(para5)
        lblAvalQty.Text = GlobalConstant.KPCurrencyFormat(qty, 2)
        txtPrintableQty.TextBox1.Text = GlobalConstant.KPCurrencyFormat(qty, 2)
        lblMRP.Text = GlobalConstant.KPCurrencyFormat(MRP, 2)
        lblSP1.Text = GlobalConstant.KPCurrencyFormat(SalePrice1, 2)
        lblSp2.Text = GlobalConstant.KPCurrencyFormat(SalePrice2, 2)
        lblSp3.Text = GlobalConstant.KPCurrencyFormat(SalePrice3, 2)
        ' Enabling the add button here is what permits cmdTab4Down_Click to append this lookup.
        cmdTab4Down.Enabled = True
    End Sub

    ''' <summary>
    ''' Resets the printable quantity of every queued row to its available quantity. It walks rows
    ''' from the top and stops at the first row with an empty BCN/Batch cell, so rows below a gap
    ''' are left unchanged.
    ''' </summary>
    Private Sub cmdQuit_Click(sender As Object, e As EventArgs)
        Dim EofNo As Long = 0
        For EofNo = 0 To GridParameter.Grid.RowCount - 1
            If GridParameter.Grid.Rows.Item(EofNo).Cells(GrdTag_BCN_Batch).Value = Nothing Then Exit Sub
            GridParameter.Grid.Rows.Item(EofNo).Cells(GrdTag_DefQty).Value = GridParameter.Grid.Rows.Item(EofNo).Cells(GrdTag_Qty).Value
        Next
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Both buttons send the queued grid to PrintBarcodePreview and differ only in the numeric
        ' argument passed (2 here, 1 for Button4).
        PrintBarcodePreview(2)
    End Sub
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        PrintBarcodePreview(1)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Close()
    End Sub


End Class
