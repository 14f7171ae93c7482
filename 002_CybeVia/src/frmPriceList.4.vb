' Prepares the date-wise pricing screen when it loads. It sizes and colours the form, fills the
' price-type and price-list pickers (price-list names come from a Configuration2 row), and lays
' out five grids: item, serial number, batch, parameter and MRP. Each grid shows only the columns
' that the inventory settings in ConfInventoryVij switch on, and a tab is removed when its feature
' or its sale-price option is off. Each date box first gets RepFilterStartDate() and is then
' overwritten with the newest date stored in DateWisePriceStracture for its type. All of this runs
' in one pass in the Load handler below.
Imports System.Data.SqlClient
Imports ADODB
Partial Public Class frmPriceList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form loads. The steps depend on order: grids get their ColumnCount before
    ''' any column is indexed, default dates are written before the newest stored dates replace
    ''' them, and tabs are removed only after their grids are configured.
    ''' </summary>
    Private Sub frmPriceList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CompInfo.EnterKey_NotValid = True
        ' ConfInv2 and ConfigMisc3 are filled from the configuration loaders here but are not read
        ' again in this handler; visibility below is driven by ConfInventoryVij and ConfAcctVij.
        ConfInv2 = LoadConfigInventry(1)
        ConfigMisc3 = LoadConfigMiscInfo3(7)
        ' Gives the backdrop control a reference to this form before its panels are positioned and
        ' coloured.
        KpBackScreen1.frm = Me
        ' The form fills the full screen width and sits 22 pixels below the top. Its height is the
        ' screen height less 112, so a 1080-pixel screen gives a 968-pixel form.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        ' The top and bottom bands share one blue, while the left panel, the backdrop and the form
        ' itself share one pale tone.
        KpBackScreen1.TopGrpBox.BackColor = System.Drawing.Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = System.Drawing.Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = System.Drawing.Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = System.Drawing.Color.FromArgb(235, 235, 250)
        Me.BackColor = System.Drawing.Color.FromArgb(235, 235, 250)


        KpBackScreen1.lblTitle.Text = "Date Wise Pricing"

        ' The price-type picker offers Sales and Purchase. The text box and the list selection are
        ' both set to Sales so that they agree from the start.
        LstPriceType1.ListBox1.Items.Add("Sales")
        LstPriceType1.ListBox1.Items.Add("Purchase")
        LstPriceType1.TextBox1.Text = "Sales"
        LstPriceType1.ListBox1.SelectedIndex = 0

        ' Default is the only price-list entry unless the Configuration2 row read below supplies
        ' names. If that row exists, the list is cleared and Default is removed.
        LstPriceList1.ListBox1.Items.Add("Default")
        LstPriceList1.TextBox1.Text = "Default"
        LstPriceList1.ListBox1.SelectedIndex = 0

        ' Starts at zero, so when no configuration row comes back the name-loading loop further
        ' down is skipped and the list keeps Default.
        Dim startPriceListCount As Integer

        ' This flag controls only whether the price-list picker and its label are shown or
        ' enabled. The list is still filled from the database whatever the flag says.
        If ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList = True Then
            LstPriceList1.Visible = True
            Label3.Enabled = True
        Else
            LstPriceList1.Visible = False
            Label3.Enabled = False
        End If
        ' Reads the number of configured price lists from column v2 of the Configuration2 row
        ' selected by the fixed master code and master type.
        Dim rs As New Recordset
        Dim query5 As String
        query5 = "select v2 from Configuration2 where Mastercode = 6 and mastertype = 5"
        rs = C_EQ.RunSqlQueryReturn(query5, 1)
        If rs.RecordCount > 0 Then
            ' If several rows match, each row overwrites the count, so the last row read wins. The
            ' list is cleared on every row, which also drops the selection made earlier.
            Do While rs.EOF = False
                startPriceListCount = rs.Fields("v2").Value
                ' Clearing here means any matching row removes Default. If v2 is 0, the loop below
                ' does not run, so the list stays empty while its text box still shows Default.
                LstPriceList1.ListBox1.Items.Clear()
                rs.MoveNext()
            Loop
        End If
        ' A zero or missing count leaves the list exactly as the clearing above left it.
        If startPriceListCount > 0 Then
            ' The loop runs from 1 to count plus one. With a count of 3 it reads columns T1, T2,
            ' T3 and T4, one query each, and adds every returned value as a list entry in that
            ' order.
            For proceed As Integer = 1 To startPriceListCount + 1
                Dim rs1 As New Recordset
                Dim query51 As String
                ' The column name is built from the loop counter, so the table must have a T
                ' column for every number up to the count plus one.
                query51 = "select T" & proceed & " from Configuration2 where Mastercode = 6 and mastertype = 5"
                rs1 = C_EQ.RunSqlQueryReturn(query51, 1)
                If rs1.RecordCount > 0 Then
                    Do While rs1.EOF = False
                        ' Reads back the same computed column name that the query selected. A null
                        ' value would be added to the list as-is.
                        LstPriceList1.ListBox1.Items.Add(rs1.Fields("T" & proceed & "").Value)
                        rs1.MoveNext()
                    Loop
                End If
            Next
        End If

        ' ColumnCount must be set before any GrdTag_I_ index is used, because it creates the
        ' columns those indices point to. RowCount 0 starts the grid empty.
        GridItemWise.Grid.ColumnCount = GrdTag_I_ColumnCount
        GridItemWise.Grid.RowCount = 0
        GridItemWise.Grid.Columns(GrdTag_I_ItemName).Name = "Item Name"
        GridItemWise.Grid.Columns(GrdTag_I_MRP).Name = "MRP"
        GridItemWise.Grid.Columns(GrdTag_I_SalePrice).Name = "Sale Price"
        GridItemWise.Grid.Columns(GrdTag_I_PurchasePrice).Name = "Purchase Price"
        GridItemWise.Grid.Columns(GrdTag_I_SelfEvaluationPrice).Name = "Self Evaluation Price"
        GridItemWise.Grid.Columns(GrdTag_I_MinSalesPrice).Name = "Min. Sales Price"
        GridItemWise.Grid.Columns(GrdTag_I_CompoundDiscount).Name = "Compound Discount"
        GridItemWise.Grid.Columns(GrdTag_I_CompoundMarkup).Name = "Compound Markup"
        GridItemWise.Grid.Columns(GrdTag_I_NotionalField).Name = "Notional Field"
        GridItemWise.Grid.Columns(GrdTag_I_Commission).Name = "Compound Commission"

        ' The grid width is fixed at 1088 pixels and does not follow the form width set above.
        ' Column widths are set one by one, with the item name widest.
        GridItemWise.Width = 1088
        GridItemWise.Grid.Columns(GrdTag_I_ItemName).Width = 250
        GridItemWise.Grid.Columns(GrdTag_I_MRP).Width = 100
        GridItemWise.Grid.Columns(GrdTag_I_SalePrice).Width = 100
        GridItemWise.Grid.Columns(GrdTag_I_PurchasePrice).Width = 100
        GridItemWise.Grid.Columns(GrdTag_I_SelfEvaluationPrice).Width = 120
        GridItemWise.Grid.Columns(GrdTag_I_MinSalesPrice).Width = 100
        GridItemWise.Grid.Columns(GrdTag_I_CompoundDiscount).Width = 100
        GridItemWise.Grid.Columns(GrdTag_I_CompoundMarkup).Width = 100
        GridItemWise.Grid.Columns(GrdTag_I_NotionalField).Width = 100
        GridItemWise.Grid.Columns(GrdTag_I_Commission).Width = 100


        ' The item name is left-aligned and every price or percentage column is right-aligned, so
        ' numbers line up by their last digit.
        GridItemWise.Grid.Columns(GrdTag_I_ItemName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        GridItemWise.Grid.Columns(GrdTag_I_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridItemWise.Grid.Columns(GrdTag_I_SalePrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridItemWise.Grid.Columns(GrdTag_I_PurchasePrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridItemWise.Grid.Columns(GrdTag_I_SelfEvaluationPrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridItemWise.Grid.Columns(GrdTag_I_MinSalesPrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridItemWise.Grid.Columns(GrdTag_I_CompoundDiscount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridItemWise.Grid.Columns(GrdTag_I_CompoundMarkup).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridItemWise.Grid.Columns(GrdTag_I_NotionalField).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridItemWise.Grid.Columns(GrdTag_I_Commission).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        GridItemWise.Grid.ColumnHeadersHeight = 40
        ' Each optional column is hidden when its inventory switch is off. A column whose switch
        ' is on keeps its default visibility.
        If ConfInventoryVij.EnableItemWiseDiscount = False Then GridItemWise.Grid.Columns(GrdTag_I_CompoundDiscount).Visible = False
        If ConfInventoryVij.EnableItemWiseMarkup = False Then GridItemWise.Grid.Columns(GrdTag_I_CompoundMarkup).Visible = False
        If ConfInventoryVij.EnableNotional = False Then GridItemWise.Grid.Columns(GrdTag_I_NotionalField).Visible = False
        ' The commission column is hidden first. It is shown only when both the salesman/broker
        ' option and the separate-commission option are on; either one off keeps it hidden.
        GridItemWise.Grid.Columns(GrdTag_I_Commission).Visible = False
        If ConfAcctVij.SalesManBroker = True And ConfAcctVij.udtAccountSalesManConfigDet.SMSepComm = True Then
            GridItemWise.Grid.Columns(GrdTag_I_Commission).Visible = True
        End If
        'Serial no Wise

        GridSerialNo.Grid.ColumnCount = GrdTag_S_ColumnCount
        ' The serial-number grid is built the same way: its columns are created, then each is
        ' named, sized and aligned through the GrdTag_S_ indices.
        GridSerialNo.Grid.RowCount = 0
        GridSerialNo.Grid.Columns(GrdTag_S_ItemName).Name = "Item Name"
        GridSerialNo.Grid.Columns(GrdTag_S_SerialNo).Name = "Serial No"
        GridSerialNo.Grid.Columns(GrdTag_S_MRP).Name = "MRP"
        GridSerialNo.Grid.Columns(GrdTag_S_SalePrice1).Name = "Sale Price1"
        GridSerialNo.Grid.Columns(GrdTag_S_SalePrice2).Name = "Sale Price2"
        GridSerialNo.Grid.Columns(GrdTag_S_SalePrice3).Name = "Sale Price3"


        GridSerialNo.Width = 1088
        GridSerialNo.Grid.Columns(GrdTag_S_ItemName).Width = 250
        GridSerialNo.Grid.Columns(GrdTag_S_SerialNo).Width = 250
        GridSerialNo.Grid.Columns(GrdTag_S_MRP).Width = 150
        GridSerialNo.Grid.Columns(GrdTag_S_SalePrice1).Width = 150
        GridSerialNo.Grid.Columns(GrdTag_S_SalePrice2).Width = 150
        GridSerialNo.Grid.Columns(GrdTag_S_SalePrice3).Width = 150

        GridSerialNo.Grid.Columns(GrdTag_S_ItemName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        GridSerialNo.Grid.Columns(GrdTag_S_SerialNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        GridSerialNo.Grid.Columns(GrdTag_S_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridSerialNo.Grid.Columns(GrdTag_S_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridSerialNo.Grid.Columns(GrdTag_S_SalePrice2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridSerialNo.Grid.Columns(GrdTag_S_SalePrice3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' All price columns start hidden and are then switched on by the settings. A setting that
        ' is off, or a price count that matches no branch, therefore leaves those columns hidden.
        GridSerialNo.Grid.Columns(GrdTag_S_MRP).Visible = False
        GridSerialNo.Grid.Columns(GrdTag_S_SalePrice1).Visible = False
        GridSerialNo.Grid.Columns(GrdTag_S_SalePrice2).Visible = False
        GridSerialNo.Grid.Columns(GrdTag_S_SalePrice3).Visible = False
        ' MRP depends only on its own switch and is independent of whether sale prices are kept.
        If ConfInventoryVij.udtInvSerialNoDet.MaintainMRP = True Then GridSerialNo.Grid.Columns(GrdTag_S_MRP).Visible = True
        If ConfInventoryVij.udtInvSerialNoDet.MaintainSalePrice = True Then
            ' The price count reveals columns cumulatively. A count of 2 shows Sale Price1 and
            ' Sale Price2 but keeps Sale Price3 hidden; 0 or anything above 3 shows none.
            If ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 1 Then
                GridSerialNo.Grid.Columns(GrdTag_S_SalePrice1).Visible = True
            ElseIf ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 2 Then
                GridSerialNo.Grid.Columns(GrdTag_S_SalePrice1).Visible = True
                GridSerialNo.Grid.Columns(GrdTag_S_SalePrice2).Visible = True
            ElseIf ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 3 Then
                GridSerialNo.Grid.Columns(GrdTag_S_SalePrice1).Visible = True
                GridSerialNo.Grid.Columns(GrdTag_S_SalePrice2).Visible = True
                GridSerialNo.Grid.Columns(GrdTag_S_SalePrice3).Visible = True
            End If
        End If

        '\\Batch
        GridBatch.Grid.ColumnCount = GrdTag_B_ColumnCount
        ' The batch grid adds compound discount and markup columns beside the three sale-price
        ' columns and MRP.
        GridBatch.Grid.RowCount = 0
        GridBatch.Grid.Columns(GrdTag_B_ItemName).Name = "Item Name"
        GridBatch.Grid.Columns(GrdTag_B_BatchNo).Name = "Batch"
        GridBatch.Grid.Columns(GrdTag_B_MRP).Name = "MRP"
        GridBatch.Grid.Columns(GrdTag_B_SalePrice1).Name = "Sale Price1"
        GridBatch.Grid.Columns(GrdTag_B_SalePrice2).Name = "Sale Price2"
        GridBatch.Grid.Columns(GrdTag_B_SalePrice3).Name = "Sale Price3"
        GridBatch.Grid.Columns(GrdTag_B_CompoundDiscount).Name = "Compound Discount"
        GridBatch.Grid.Columns(GrdTag_B_CompoundMarkup).Name = "Compound Markup"

        GridBatch.Width = 1088
        GridBatch.Grid.Columns(GrdTag_B_ItemName).Width = 250
        GridBatch.Grid.Columns(GrdTag_B_BatchNo).Width = 250
        GridBatch.Grid.Columns(GrdTag_B_MRP).Width = 150
        GridBatch.Grid.Columns(GrdTag_B_SalePrice1).Width = 150

        GridBatch.Grid.Columns(GrdTag_B_SalePrice2).Width = 150
        GridBatch.Grid.Columns(GrdTag_B_SalePrice3).Width = 150
        GridBatch.Grid.Columns(GrdTag_B_CompoundDiscount).Width = 150
        GridBatch.Grid.Columns(GrdTag_B_CompoundMarkup).Width = 150

        GridBatch.Grid.Columns(GrdTag_B_ItemName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        GridBatch.Grid.Columns(GrdTag_B_BatchNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        GridBatch.Grid.Columns(GrdTag_B_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridBatch.Grid.Columns(GrdTag_B_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridBatch.Grid.Columns(GrdTag_B_SalePrice2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridBatch.Grid.Columns(GrdTag_B_SalePrice3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridBatch.Grid.Columns(GrdTag_B_CompoundDiscount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridBatch.Grid.Columns(GrdTag_B_CompoundMarkup).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' As with serial numbers, every optional batch column is hidden here and re-shown only by
        ' a matching switch.
        GridBatch.Grid.Columns(GrdTag_B_MRP).Visible = False
        GridBatch.Grid.Columns(GrdTag_B_SalePrice1).Visible = False
        GridBatch.Grid.Columns(GrdTag_B_SalePrice2).Visible = False
        GridBatch.Grid.Columns(GrdTag_B_SalePrice3).Visible = False
        GridBatch.Grid.Columns(GrdTag_B_CompoundDiscount).Visible = False
        GridBatch.Grid.Columns(GrdTag_B_CompoundMarkup).Visible = False
        If ConfInventoryVij.udtInvBatchDet.MaintainMRP = True Then GridBatch.Grid.Columns(GrdTag_B_MRP).Visible = True
        If ConfInventoryVij.udtInvBatchDet.MaintainSalePrice = True Then
            ' Batch settings store the price count in PriceFld rather than NumberofPriceFld, but
            ' the cumulative rule is the same: 3 shows Sale Price1 to Sale Price3.
            If ConfInventoryVij.udtInvBatchDet.PriceFld = 1 Then
                GridBatch.Grid.Columns(GrdTag_B_SalePrice1).Visible = True
            ElseIf ConfInventoryVij.udtInvBatchDet.PriceFld = 2 Then
                GridBatch.Grid.Columns(GrdTag_B_SalePrice1).Visible = True
                GridBatch.Grid.Columns(GrdTag_B_SalePrice2).Visible = True
            ElseIf ConfInventoryVij.udtInvBatchDet.PriceFld = 3 Then
                GridBatch.Grid.Columns(GrdTag_B_SalePrice1).Visible = True
                GridBatch.Grid.Columns(GrdTag_B_SalePrice2).Visible = True
                GridBatch.Grid.Columns(GrdTag_B_SalePrice3).Visible = True
            End If
        End If



        ' Markup and discount follow their own switches, even when batch sale prices are not kept.
        If ConfInventoryVij.udtInvBatchDet.MaintainMarkup = True Then GridBatch.Grid.Columns(GrdTag_B_CompoundMarkup).Visible = True
        If ConfInventoryVij.udtInvBatchDet.MaintainDiscount = True Then GridBatch.Grid.Columns(GrdTag_B_CompoundDiscount).Visible = True
        '\\Parameter Wise

        If ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True Then
            ' In barcode mode the user types a UBC or batch number instead of picking an item. The
            ' item picker is hidden, the empty Label10 is shown, and the apply-on and parameter
            ' entry boxes are disabled.
            Label16.Text = "Enter UBC/Batch"
            Label10.Visible = True
            Label10.Text = ""
            LstItemName4.Visible = False
            txtUBCBatchNo.Visible = True
            txtApplyOn1.Enabled = False
            txtPara5Predine1.Enabled = False
            txtPara5Predine2.Enabled = False
            txtPara5Predine3.Enabled = False
            txtPara5Predine4.Enabled = False
            txtPara5Predine5.Enabled = False
            txtPara5Open1.Enabled = False
            txtPara5Open2.Enabled = False
            txtPara5Open3.Enabled = False
            txtPara5Open4.Enabled = False
            txtPara5Open5.Enabled = False
        Else
            ' Without barcodes the item picker is used and the parameter entry boxes are enabled.
            ' The same choice is made again further down when the parameter tab is kept.
            Label16.Text = "Select Item Name"
            Label10.Visible = False
            LstItemName4.Visible = True
            txtUBCBatchNo.Visible = False
            txtApplyOn1.Enabled = True
            txtPara5Predine1.Enabled = True
            txtPara5Predine2.Enabled = True
            txtPara5Predine3.Enabled = True
            txtPara5Predine4.Enabled = True
            txtPara5Predine5.Enabled = True
            txtPara5Open1.Enabled = True
            txtPara5Open2.Enabled = True
            txtPara5Open3.Enabled = True
            txtPara5Open4.Enabled = True
            txtPara5Open5.Enabled = True
        End If

        ' The parameter grid has five parameter columns besides item name, MRP, three sale prices,
        ' discount and markup. Its name, width and alignment follow the same pattern as the other
        ' grids.
        GridParameter.Grid.ColumnCount = GrdTag_P_ColumnCount
        GridParameterRowCount = 0
        GridParameter.Grid.Columns(GrdTag_P_ItemName).Name = "Item Name"
        GridParameter.Grid.Columns(GrdTag_P_Param1).Name = "Parameter 1"
        GridParameter.Grid.Columns(GrdTag_P_Param2).Name = "Parameter 2"
        GridParameter.Grid.Columns(GrdTag_P_Param3).Name = "Parameter 3"
        GridParameter.Grid.Columns(GrdTag_P_Param4).Name = "Parameter 4"
        GridParameter.Grid.Columns(GrdTag_P_Param5).Name = "Parameter 5"
        GridParameter.Grid.Columns(GrdTag_P_MRP).Name = "MRP"
        GridParameter.Grid.Columns(GrdTag_P_SalePrice1).Name = "Sale Price1"
        GridParameter.Grid.Columns(GrdTag_P_SalePrice2).Name = "Sale Price2"
        GridParameter.Grid.Columns(GrdTag_P_SalePrice3).Name = "Sale Price3"

        GridParameter.Grid.Columns(GrdTag_P_CompoundDiscount).Name = "Compound Discount"
        GridParameter.Grid.Columns(GrdTag_P_CompoundMarkup).Name = "Compound Markup"

        GridParameterRowCount = 0
        GridParameter.Width = 1088
        GridParameter.Grid.Columns(GrdTag_P_ItemName).Width = 150
        GridParameter.Grid.Columns(GrdTag_P_Param1).Width = 100
        GridParameter.Grid.Columns(GrdTag_P_Param2).Width = 100
        GridParameter.Grid.Columns(GrdTag_P_Param3).Width = 100
        GridParameter.Grid.Columns(GrdTag_P_Param4).Width = 100
        GridParameter.Grid.Columns(GrdTag_P_Param5).Width = 100
        GridParameter.Grid.Columns(GrdTag_P_MRP).Width = 100
        GridParameter.Grid.Columns(GrdTag_P_SalePrice1).Width = 100
        GridParameter.Grid.Columns(GrdTag_P_SalePrice2).Width = 100
        GridParameter.Grid.Columns(GrdTag_P_SalePrice3).Width = 100
        GridParameter.Grid.Columns(GrdTag_P_CompoundDiscount).Width = 150
        GridParameter.Grid.Columns(GrdTag_P_CompoundMarkup).Width = 150

        GridParameter.Grid.Columns(GrdTag_P_ItemName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        GridParameter.Grid.Columns(GrdTag_P_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        GridParameter.Grid.Columns(GrdTag_P_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        GridParameter.Grid.Columns(GrdTag_P_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        GridParameter.Grid.Columns(GrdTag_P_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        GridParameter.Grid.Columns(GrdTag_P_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        GridParameter.Grid.Columns(GrdTag_P_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridParameter.Grid.Columns(GrdTag_P_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridParameter.Grid.Columns(GrdTag_P_SalePrice2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridParameter.Grid.Columns(GrdTag_P_SalePrice3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        GridParameter.Grid.Columns(GrdTag_P_CompoundDiscount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridParameter.Grid.Columns(GrdTag_P_CompoundMarkup).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Everything except the item name starts hidden, so only columns the parameter settings
        ' switch on are shown.
        GridParameter.Grid.Columns(GrdTag_P_Param1).Visible = False
        GridParameter.Grid.Columns(GrdTag_P_Param2).Visible = False
        GridParameter.Grid.Columns(GrdTag_P_Param3).Visible = False
        GridParameter.Grid.Columns(GrdTag_P_Param4).Visible = False
        GridParameter.Grid.Columns(GrdTag_P_Param5).Visible = False
        GridParameter.Grid.Columns(GrdTag_P_MRP).Visible = False
        GridParameter.Grid.Columns(GrdTag_P_SalePrice1).Visible = False
        GridParameter.Grid.Columns(GrdTag_P_SalePrice2).Visible = False
        GridParameter.Grid.Columns(GrdTag_P_SalePrice3).Visible = False
        GridParameter.Grid.Columns(GrdTag_P_CompoundDiscount).Visible = False
        GridParameter.Grid.Columns(GrdTag_P_CompoundMarkup).Visible = False

        Dim NoofParameter As Integer
        ' The parameter count shows that many parameter columns and matching lblPar5App labels.
        ' With 3, parameters 1 to 3 and their labels appear and 4 and 5 are hidden. A count
        ' outside 1 to 5 leaves the columns hidden and the labels as designed.
        NoofParameter = ConfInventoryVij.udtInvParameterDet.NumberofParameter
        If NoofParameter = 1 Then
            lblPar5App1.Visible = True
            lblPar5App2.Visible = False
            lblPar5App3.Visible = False
            lblPar5App4.Visible = False
            lblPar5App5.Visible = False
            GridParameter.Grid.Columns(GrdTag_P_Param1).Visible = True
        ElseIf NoofParameter = 2 Then
            lblPar5App1.Visible = True
            lblPar5App2.Visible = True
            lblPar5App3.Visible = False
            lblPar5App4.Visible = False
            lblPar5App5.Visible = False
            GridParameter.Grid.Columns(GrdTag_P_Param1).Visible = True
            GridParameter.Grid.Columns(GrdTag_P_Param2).Visible = True
        ElseIf NoofParameter = 3 Then
            lblPar5App1.Visible = True
            lblPar5App2.Visible = True
            lblPar5App3.Visible = True
            lblPar5App4.Visible = False
            lblPar5App5.Visible = False
            GridParameter.Grid.Columns(GrdTag_P_Param1).Visible = True
            GridParameter.Grid.Columns(GrdTag_P_Param2).Visible = True
            GridParameter.Grid.Columns(GrdTag_P_Param3).Visible = True
        ElseIf NoofParameter = 4 Then
            lblPar5App1.Visible = True
            lblPar5App2.Visible = True
            lblPar5App3.Visible = True
            lblPar5App4.Visible = True
            lblPar5App5.Visible = False
            GridParameter.Grid.Columns(GrdTag_P_Param1).Visible = True
            GridParameter.Grid.Columns(GrdTag_P_Param2).Visible = True
            GridParameter.Grid.Columns(GrdTag_P_Param3).Visible = True
            GridParameter.Grid.Columns(GrdTag_P_Param4).Visible = True
        ElseIf NoofParameter = 5 Then
            lblPar5App1.Visible = True
            lblPar5App2.Visible = True
            lblPar5App3.Visible = True
            lblPar5App4.Visible = True
            lblPar5App5.Visible = True
            GridParameter.Grid.Columns(GrdTag_P_Param1).Visible = True
            GridParameter.Grid.Columns(GrdTag_P_Param2).Visible = True
            GridParameter.Grid.Columns(GrdTag_P_Param3).Visible = True
            GridParameter.Grid.Columns(GrdTag_P_Param4).Visible = True
            GridParameter.Grid.Columns(GrdTag_P_Param5).Visible = True
        End If

        ' The MRP entry box and its label start off. They are turned on together with the grid
        ' column only when parameter MRP is kept.
        txtTab5MRP.Visible = False
        Label36.Enabled = False
        If ConfInventoryVij.udtInvParameterDet.MaintainMRP = True Then
            GridParameter.Grid.Columns(GrdTag_P_MRP).Visible = True
            txtTab5MRP.Visible = True
            Label36.Enabled = True
        End If
        If ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
            ' The price count shows that many sale-price boxes, labels and grid columns. If sale
            ' prices are not kept, the labels and boxes keep their designer visibility and only
            ' the grid columns stay hidden.
            If ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                lblMainPrice5.Visible = True
                Label5.Visible = False
                Label8.Visible = False
                txtTab5SalePrice.Visible = True
                txtTab5SalePrice2.Visible = False
                txtTab5SalePrice3.Visible = False
                GridParameter.Grid.Columns(GrdTag_P_SalePrice1).Visible = True
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                lblMainPrice5.Visible = True
                Label5.Visible = True
                Label8.Visible = False
                txtTab5SalePrice.Visible = True
                txtTab5SalePrice2.Visible = True
                txtTab5SalePrice3.Visible = False
                GridParameter.Grid.Columns(GrdTag_P_SalePrice1).Visible = True
                GridParameter.Grid.Columns(GrdTag_P_SalePrice2).Visible = True
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                lblMainPrice5.Visible = True
                Label5.Visible = True
                Label8.Visible = True
                txtTab5SalePrice.Visible = True
                txtTab5SalePrice2.Visible = True
                txtTab5SalePrice3.Visible = True
                GridParameter.Grid.Columns(GrdTag_P_SalePrice1).Visible = True
                GridParameter.Grid.Columns(GrdTag_P_SalePrice2).Visible = True
                GridParameter.Grid.Columns(GrdTag_P_SalePrice3).Visible = True
            End If
        End If

        ' Discount and markup each pair an entry box, a label and a grid column, all switched on
        ' by the same setting.
        Label38.Enabled = False
        txtTab5Discount.Visible = False
        If ConfInventoryVij.udtInvParameterDet.MaintainDiscount = True Then
            txtTab5Discount.Visible = True
            Label38.Enabled = True
            GridParameter.Grid.Columns(GrdTag_P_CompoundDiscount).Visible = True
        End If
        Label35.Enabled = False
        txtTab5Markup.Visible = False
        If ConfInventoryVij.udtInvParameterDet.MaintainMarkup = True Then
            Label35.Enabled = True
            txtTab5Markup.Visible = True
            GridParameter.Grid.Columns(GrdTag_P_CompoundMarkup).Visible = True
        End If


        ' The MRP grid always shows item name and MRP. Only the three sale-price columns depend on
        ' the configured count.
        GridMRP.Grid.ColumnCount = GrdTag_M_ColumnCount
        GridMRP.Grid.RowCount = 0
        GridMRP.Grid.Columns(GrdTag_M_ItemName).Name = "Item Name"
        GridMRP.Grid.Columns(GrdTag_M_MRP).Name = "MRP"
        GridMRP.Grid.Columns(GrdTag_M_SalePrice1).Name = "Sale Price1"
        GridMRP.Grid.Columns(GrdTag_M_SalePrice2).Name = "Sale Price2"
        GridMRP.Grid.Columns(GrdTag_M_SalePrice3).Name = "Sale Price3"
        GridMRP.Width = 1088
        GridMRP.Grid.Columns(GrdTag_M_ItemName).Width = 250
        GridMRP.Grid.Columns(GrdTag_M_MRP).Width = 150
        GridMRP.Grid.Columns(GrdTag_M_SalePrice1).Width = 150
        GridMRP.Grid.Columns(GrdTag_M_SalePrice2).Width = 150
        GridMRP.Grid.Columns(GrdTag_M_SalePrice3).Width = 150
        GridMRP.Grid.Columns(GrdTag_M_ItemName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        GridMRP.Grid.Columns(GrdTag_M_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridMRP.Grid.Columns(GrdTag_M_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridMRP.Grid.Columns(GrdTag_M_SalePrice2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridMRP.Grid.Columns(GrdTag_M_SalePrice3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridMRP.Grid.Columns(GrdTag_M_SalePrice1).Visible = False
        GridMRP.Grid.Columns(GrdTag_M_SalePrice2).Visible = False
        GridMRP.Grid.Columns(GrdTag_M_SalePrice3).Visible = False
        ' Same cumulative rule as the other grids: a count of 1 shows Sale Price1 only, and values
        ' outside 1 to 3 show no sale-price column.
        If ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 1 Then
            GridMRP.Grid.Columns(GrdTag_M_SalePrice1).Visible = True
        ElseIf ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 2 Then
            GridMRP.Grid.Columns(GrdTag_M_SalePrice1).Visible = True
            GridMRP.Grid.Columns(GrdTag_M_SalePrice2).Visible = True
        ElseIf ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 3 Then
            GridMRP.Grid.Columns(GrdTag_M_SalePrice1).Visible = True
            GridMRP.Grid.Columns(GrdTag_M_SalePrice2).Visible = True
            GridMRP.Grid.Columns(GrdTag_M_SalePrice3).Visible = True
        End If

        ' The item code and item group columns, and the parameter grid's UBC/batch column, exist
        ' within each ColumnCount but are never shown. This must come after every ColumnCount
        ' assignment so the indices exist.
        GridItemWise.Grid.Columns(GrdTag_I_ItemCode).Visible = False
        GridItemWise.Grid.Columns(GrdTag_I_ItemGrp).Visible = False
        GridSerialNo.Grid.Columns(GrdTag_S_ItemCode).Visible = False
        GridSerialNo.Grid.Columns(GrdTag_S_ItemGrp).Visible = False
        GridBatch.Grid.Columns(GrdTag_B_ItemCode).Visible = False
        GridBatch.Grid.Columns(GrdTag_B_ItemGrp).Visible = False
        GridParameter.Grid.Columns(GrdTag_P_ItemCode).Visible = False
        GridParameter.Grid.Columns(GrdTag_P_ItemGrp).Visible = False
        GridParameter.Grid.Columns(GrdTag_P_UBCBatch).Visible = False
        GridMRP.Grid.Columns(GrdTag_M_ItemCode).Visible = False
        GridMRP.Grid.Columns(GrdTag_M_ItemGrp).Visible = False

        ' The item range offers All, One or Group. Both the list selection and the text start at
        ' All.
        LstItemRange1.ListBox1.Items.Add("All")
        LstItemRange1.ListBox1.Items.Add("One")
        LstItemRange1.ListBox1.Items.Add("Group")
        LstItemRange1.ListBox1.SelectedIndex = 0
        LstItemRange1.TextBox1.Text = "All"

        ' Every date box first gets the report filter start date. The queries at the end replace
        ' it only for types that already have stored dates.
        txtDate1.TextBox1.Text = RepFilterStartDate()
        txtDate2.TextBox1.Text = RepFilterStartDate()
        txtDate3.TextBox1.Text = RepFilterStartDate()
        txtDate4.TextBox1.Text = RepFilterStartDate()
        txtDate5.TextBox1.Text = RepFilterStartDate()


        ' The price-type picker and its label are always left active, whatever tabs are removed
        ' below.
        Label22.Enabled = True
        LstPriceType1.Visible = True
        ' With parameter details off, the item picker and date for that tab are hidden and the
        ' ParameterWise page is removed from TabControl1.
        If ConfInventoryVij.ParameterDetails = False Then
            Label16.Enabled = False
            LstItemName4.Visible = False
            Label15.Enabled = False
            txtDate4.Visible = False
            GridParameter.Visible = False
            TabControl1.TabPages.Remove(ParameterWise)
        Else
            ' When parameter sale prices are kept, the barcode switch is applied again with the
            ' same outcome as earlier, and the tab's date box and grid are shown.
            If ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
                Label16.Enabled = True
                If ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True Then
                    Label16.Text = "Enter UBC/Batch"
                    Label10.Visible = True
                    Label10.Text = ""
                    LstItemName4.Visible = False
                    txtUBCBatchNo.Visible = True
                    txtApplyOn1.Enabled = False
                    txtPara5Predine1.Enabled = False
                    txtPara5Predine2.Enabled = False
                    txtPara5Predine3.Enabled = False
                    txtPara5Predine4.Enabled = False
                    txtPara5Predine5.Enabled = False
                    txtPara5Open1.Enabled = False
                    txtPara5Open2.Enabled = False
                    txtPara5Open3.Enabled = False
                    txtPara5Open4.Enabled = False
                    txtPara5Open5.Enabled = False
                Else
                    Label16.Text = "Select Item Name"
                    Label10.Visible = False
                    LstItemName4.Visible = True
                    txtUBCBatchNo.Visible = False
                    txtApplyOn1.Enabled = True
                    txtPara5Predine1.Enabled = True
                    txtPara5Predine2.Enabled = True
                    txtPara5Predine3.Enabled = True
                    txtPara5Predine4.Enabled = True
                    txtPara5Predine5.Enabled = True
                    txtPara5Open1.Enabled = True
                    txtPara5Open2.Enabled = True
                    txtPara5Open3.Enabled = True
                    txtPara5Open4.Enabled = True
                    txtPara5Open5.Enabled = True
                End If

                Label15.Enabled = True
                txtDate4.Visible = True
                GridParameter.Visible = True
            Else
                ' Parameter details without sale prices are treated like parameter details off:
                ' the tab is removed and its picker and date are hidden.
                Label16.Enabled = False
                LstItemName4.Visible = False
                Label15.Enabled = False
                txtDate4.Visible = False
                GridParameter.Visible = False
                TabControl1.TabPages.Remove(ParameterWise)
            End If
        End If
        '--------------- MRP Wise---

        If ConfInventoryVij.MRPWiseDetails = False Then
            ' With MRP details off, the MRPWise page is removed. When they are on, the page is
            ' kept only if MRP sale prices are maintained.
            Label20.Enabled = False
            LstItemName5.Visible = False
            Label19.Enabled = False
            txtDate5.Visible = False
            GridMRP.Visible = False
            TabControl1.TabPages.Remove(MRPWise)
        Else
            If ConfInventoryVij.udtInvMRPDet.MaintainSalePrice = True Then
                Label20.Enabled = True
                LstItemName5.Visible = True
                Label19.Enabled = True
                txtDate5.Visible = True
                GridMRP.Visible = True
            Else
                Label20.Enabled = False
                LstItemName5.Visible = False
                Label19.Enabled = False
                txtDate5.Visible = False
                GridMRP.Visible = False
                TabControl1.TabPages.Remove(MRPWise)
            End If
        End If


        '- Serial Wise

        If ConfInventoryVij.SerialNoWiseDetails = False Then
            ' The serial-number tab follows the same two-level rule: the feature must be on and
            ' serial sale prices must be kept, or SerialNoWise is removed.
            Label7.Enabled = False
            LstItemName2.Visible = False
            Label6.Enabled = False
            txtDate2.Visible = False
            GridSerialNo.Visible = False
            TabControl1.TabPages.Remove(SerialNoWise)
        Else
            If ConfInventoryVij.udtInvSerialNoDet.MaintainSalePrice = True Then
                Label7.Enabled = True
                LstItemName2.Visible = True
                Label6.Enabled = True
                txtDate2.Visible = True
                GridSerialNo.Visible = True
            Else
                Label7.Enabled = False
                LstItemName2.Visible = False
                Label6.Enabled = False
                txtDate2.Visible = False
                GridSerialNo.Visible = False
                TabControl1.TabPages.Remove(SerialNoWise)
            End If
        End If

        '-BAtch
        If ConfInventoryVij.EnableBatch = False Then
            ' The batch tab is removed when batches are disabled, or when they are enabled but
            ' batch sale prices are not kept.
            Label12.Enabled = False
            LstItemName3.Visible = False
            Label11.Enabled = False
            txtDate3.Visible = False
            GridBatch.Visible = False
            TabControl1.TabPages.Remove(BatchWise)
        Else
            If ConfInventoryVij.udtInvBatchDet.MaintainSalePrice = True Then
                Label12.Enabled = True
                LstItemName3.Visible = True
                Label11.Enabled = True
                txtDate3.Visible = True
                GridBatch.Visible = True
            Else
                Label12.Enabled = False
                LstItemName3.Visible = False
                Label11.Enabled = False
                txtDate3.Visible = False
                GridBatch.Visible = False
                TabControl1.TabPages.Remove(BatchWise)
            End If
        End If

        ' The queries below take the newest date stored for each price type. Type n fills
        ' txtDateN: 1 item-wise, 2 serial, 3 batch, 4 parameter and 5 MRP.
        Dim rsDate1 As New ADODB.Recordset
        Dim queryDate1 As String
        rsDate1.CursorLocation = CursorLocationEnum.adUseClient
        ' Ordering by date descending and taking the top row gives the most recent date. Only type
        ' 1 is also filtered on VchType = 0.
        queryDate1 = "select  distinct top 1 dated from DateWisePriceStracture where type=1 and VchType=0 order by dated desc  "
        rsDate1 = C_EQ.RunSqlQueryReturn(queryDate1, 0)
        ' With no stored rows the box keeps the start date set earlier. Otherwise the date is
        ' shown as two-digit day, two-digit month and four-digit year, separated by dashes.
        If rsDate1.RecordCount > 0 Then
            txtDate1.TextBox1.Text = Format(rsDate1.Fields("dated").Value, "dd-MM-yyyy")
        End If

        Dim rsDate2 As ADODB.Recordset
        Dim queryDate2 As String
        ' Serial-number prices use type 2, with no voucher-type filter. Its date box is updated
        ' even if the serial tab was removed above.
        queryDate2 = "select  distinct top 1 dated from DateWisePriceStracture where type=2 order by dated desc  "
        rsDate2 = C_EQ.RunSqlQueryReturn(queryDate2, 0)
        If rsDate2.RecordCount > 0 Then
            txtDate2.TextBox1.Text = Format(rsDate2.Fields("dated").Value, "dd-MM-yyyy")
        End If

        Dim rsDate3 As ADODB.Recordset
        Dim queryDate3 As String
        ' Batch prices use type 3, read into txtDate3 in the same day-month-year format.
        queryDate3 = "select  distinct top 1 dated from DateWisePriceStracture where type=3 order by dated desc  "
        rsDate3 = C_EQ.RunSqlQueryReturn(queryDate3, 0)
        If rsDate3.RecordCount > 0 Then
            txtDate3.TextBox1.Text = Format(rsDate3.Fields("dated").Value, "dd-MM-yyyy")
        End If

        Dim rsDate4 As ADODB.Recordset
        Dim queryDate4 As String
        ' Parameter prices use type 4. The result lands in txtDate4 even when that box was hidden
        ' because the parameter tab is off.
        queryDate4 = "select  distinct top 1 dated from DateWisePriceStracture where type=4 order by dated desc  "
        rsDate4 = C_EQ.RunSqlQueryReturn(queryDate4, 0)
        If rsDate4.RecordCount > 0 Then
            txtDate4.TextBox1.Text = Format(rsDate4.Fields("dated").Value, "dd-MM-yyyy")
        End If

        Dim rsDate5 As ADODB.Recordset
        Dim queryDate5 As String
        ' MRP prices use type 5. This is the last date read before the handler ends.
        queryDate5 = "select  distinct top 1 dated from DateWisePriceStracture where type=5 order by dated desc  "
        rsDate5 = C_EQ.RunSqlQueryReturn(queryDate5, 0)
        If rsDate5.RecordCount > 0 Then
            txtDate5.TextBox1.Text = Format(rsDate5.Fields("dated").Value, "dd-MM-yyyy")
        End If

    End Sub
End Class
