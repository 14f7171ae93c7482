' Decides, from the choices made on the sale or purchase type form and from company and
' configuration flags, which tax, account and grid controls appear or are enabled, and refills the
' account-mode and transaction-type lists. AllEnableDisableSetting reads its inputs from control
' texts and global settings and writes its results straight back into control properties, so the
' controls are both its input and its shared state. It first fills empty tax account boxes with
' defaults, then runs five grid passes interleaved with the goods, service, adjust-tax,
' e-commerce, MRP, voucher-rate and inclusive-tax blocks. tmpSTPTType_Load, tmpGrdIndex and the
' GrdTag_ indexes must be set before any call that reaches Tax % Wise.
#Region "Imports"
Imports BL
Imports System.Drawing.Printing
#End Region

Partial Public Class frmSaleType2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the visible and enabled state of the tax, account and grid controls. It reads the
    ''' taxation, region, account-mode, adjust-tax, MRP, inclusive and e-commerce texts, the cess
    ''' flags and GlobalConstant.ConfInventoryVij.TagSalePurAcc. Several passes set the same controls one
    ''' after another, so the last statement reached on this call decides each control's state, and
    ''' moving a block changes the result. A control that no branch reaches keeps the state the
    ''' previous call left. Calling the method again after any input changes recomputes everything,
    ''' including the account-mode and transaction-type lists.
    ''' </summary>
    Private Sub AllEnableDisableSetting()
        ' Any load type other than the exact text SaleType takes the second branch, so a purchase
        ' type and an empty load type get the same three default codes. Only a box whose text is
        ' empty receives the name that C_MS.MasterCode2Name returns for its code. A name already
        ' typed or picked survives every later call, and the default is not reapplied when the
        ' load type changes later.
        If tmpSTPTType_Load = "SaleType" Then
            If txtTaxCGST.TextBox1.Text = "" Then txtTaxCGST.TextBox1.Text = C_MS.MasterCode2Name(1118)
            If txtTaxSGST.TextBox1.Text = "" Then txtTaxSGST.TextBox1.Text = C_MS.MasterCode2Name(1117)
            If txtTaxIGST.TextBox1.Text = "" Then txtTaxIGST.TextBox1.Text = C_MS.MasterCode2Name(1119)
        Else
            If txtTaxCGST.TextBox1.Text = "" Then txtTaxCGST.TextBox1.Text = C_MS.MasterCode2Name(1113)
            If txtTaxSGST.TextBox1.Text = "" Then txtTaxSGST.TextBox1.Text = C_MS.MasterCode2Name(1112)
            If txtTaxIGST.TextBox1.Text = "" Then txtTaxIGST.TextBox1.Text = C_MS.MasterCode2Name(1114)
        End If
        ' The grid width is set back to 1000 before each of the five grid passes, so a width
        ' changed elsewhere is undone on every call. With all thirteen named columns visible their
        ' widths add up to 100 + 5 × 70 + 100 + 6 × 150 = 1450, which is wider than the grid.
        KpGridW1.Width = 1000
        ' First grid pass. Its four cases all require Fixed Account or Tax % Wise and cross Local
        ' or Inter-State with Multi Tax Item Wise or Multi Tax Voucher Wise. Region and taxation
        ' must equal these literal texts. An empty region, any other taxation, or Specify in
        ' Voucher falls to the final Else, which hides the grid. Four later passes test the same
        ' inputs again, so what this pass leaves is only an intermediate state.
        If (((txtAccInfo.TextBox1.Text = "Fixed Account") Or (txtAccInfo.TextBox1.Text = "Tax % Wise")) And
            (txtRegion.TextBox1.Text = "Local") And
            (txtTaxation.TextBox1.Text = "Multi Tax Item Wise")) Then
            If txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" Then
                lblService.Enabled = False
                txtServiceAcc.Visible = False
            ElseIf txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                        lblService.Enabled = False
                        txtServiceAcc.Visible = False
                    Else
                        lblService.Enabled = True
                        txtServiceAcc.Visible = True
                    End If
                End If
            End If
            ' Only Tax % Wise builds the grid. Under Fixed Account this case ends without touching
            ' the grid's visibility, so the grid keeps whatever the previous call left until a
            ' later pass's Else hides it.
            If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
                ' The grid is hidden only when TagSalePurAcc is above 0; zero and negative values
                ' show it. The later configuration block hides the account-mode box for any
                ' nonzero value, so a negative TagSalePurAcc leaves the grid visible while the box
                ' that selects Tax % Wise is hidden.
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    KpGridW1.Visible = False
                Else
                    KpGridW1.Visible = True
                End If
                ' ColumnCount has to be set before any Columns(GrdTag_...) lookup. The grid gets
                ' exactly tmpGrdIndex columns, so tmpGrdIndex must be greater than every GrdTag_
                ' index, or the indexer throws ArgumentOutOfRangeException. Setting the count the
                ' grid already has adds and removes nothing, so on a repeated call the existing
                ' columns and their cell values are kept, and only names, widths, alignment and
                ' visibility are applied again.
                KpGridW1.Grid.ColumnCount = tmpGrdIndex
                Label2.Visible = True
                ' Every call names the same thirteen columns: the tax type, five rate columns, a
                ' type column and six account columns. Any column at an index that no GrdTag_
                ' field holds is left unnamed here.
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Name = "Tax Type"
                KpGridW1.Grid.Columns(GrdTag_CGST).Name = "CGST %"
                KpGridW1.Grid.Columns(GrdTag_SGST).Name = "SGST %"
                KpGridW1.Grid.Columns(GrdTag_IGST).Name = "IGST %"
                KpGridW1.Grid.Columns(GrdTag_Cess).Name = "Cess %"
                KpGridW1.Grid.Columns(GrdTag_ACess).Name = "Acess %"
                KpGridW1.Grid.Columns(GrdTag_Type).Name = "Type"
                ' The two opposite tests give the account column exactly one name: Sale Account
                ' for the SaleType load type, and Purchase Account for any other value, including
                ' an empty one.
                If tmpSTPTType_Load = "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Sale Account"
                End If
                If tmpSTPTType_Load <> "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Purchase Account"
                End If
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Name = "CGST Account"
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Name = "SGST Account"
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Name = "IGST Account"
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Name = "Cess Account"
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Name = "Acess Account"
                ' Rate columns are 70 wide, tax type and type are 100, and account columns are
                ' 150. In the Local item-wise layout with both cess flags off, the visible named
                ' columns are tax type, CGST %, SGST %, type and the sale, CGST and SGST accounts:
                ' 100 + 70 + 70 + 100 + 150 + 150 + 150 = 790. That fits inside the 1000 set for
                ' the grid, with room left for the row headers.
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Width = 100
                KpGridW1.Grid.Columns(GrdTag_CGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_SGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_IGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Cess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_ACess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Type).Width = 100
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Width = 150
                ' The grid is held at exactly 100 rows. A grid with more rows loses them from the
                ' end, one with fewer gains empty rows, and one that already has 100 is left as it
                ' is, so values typed in those rows survive a repeated call.
                KpGridW1.Grid.RowCount = 100
                KpGridW1.Grid.AllowUserToResizeColumns = True
                ' The five rate columns are right-aligned so the percentages line up on their last
                ' digit. The tax type, type and account columns are left-aligned.
                KpGridW1.Grid.Columns(GrdTag_Taxtype).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_SGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_IGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Cess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_ACess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Type).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' DoEvents handles queued window messages before the method continues, so the grid
                ' can repaint with its new columns. It also lets pending input and timer events
                ' run in the middle of this method, while the controls are only partly updated.
                System.Windows.Forms.Application.DoEvents()
                ' Row headers show 1-based positions: index 0 shows "1" and index 99 shows "100".
                ' The loop goes through every row in the collection, so it numbers all rows that
                ' exist after the row count was set.
                For Each ROW As DataGridViewRow In KpGridW1.Grid.Rows
                    ROW.HeaderCell.Value = String.Format("{0}", ROW.Index + 1) 'Number grid
                Next ROW
                ' Every column, including any beyond the named thirteen, is made not sortable. A
                ' click on a column header then cannot reorder rows away from the numbers in their
                ' row headers.
                For Col As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Columns(Col).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                ' Selected cells get a white background, so the current cell does not stand out in
                ' the selection colour. Only the background is changed; the selection text colour
                ' is left as it was.
                KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Drawing.Color.White
                System.Windows.Forms.Application.DoEvents()
                ' Local item-wise layout: the IGST rate and account columns are hidden and the
                ' CGST and SGST rate and account columns are shown. Both cess pairs are hidden
                ' first and shown only by the flag tests below, so turning a flag off takes effect
                ' on the next call.
                KpGridW1.Grid.Columns(GrdTag_IGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CGST).Visible = True
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SGST).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Cess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_ACess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = False
                ' Each cess pair is shown when either the company setting or the GST configuration
                ' enables it, and the two pairs are independent. Example: with only the company's
                ' EnableCess true, Cess % and Cess Account appear while Acess % and Acess Account
                ' stay hidden.
                If CompanyInfoIxdatix.EnableCess Or GlobalConstant.ConfGSTVij.EnableCess Then
                    KpGridW1.Grid.Columns(GrdTag_Cess).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = True
                End If
                If CompanyInfoIxdatix.EnableACess Or GlobalConstant.ConfGSTVij.EnableAddCess Then
                    KpGridW1.Grid.Columns(GrdTag_ACess).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = True
                End If
            End If
        ElseIf ((txtAccInfo.TextBox1.Text = "Fixed Account" Or txtAccInfo.TextBox1.Text = "Tax % Wise") And
            txtRegion.TextBox1.Text = "Inter-State" And
            txtTaxation.TextBox1.Text = "Multi Tax Item Wise") Then
            If txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" Then
                lblService.Enabled = False
                txtServiceAcc.Visible = False
            ElseIf txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                        lblService.Enabled = False
                        txtServiceAcc.Visible = False
                    Else
                        lblService.Enabled = True
                        txtServiceAcc.Visible = True
                    End If
                End If
            End If
            ' Second case of the first pass, Inter-State with item-wise taxation. The column setup
            ' is the same as in the Local case; only the visibility settings at the end differ.
            If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    KpGridW1.Visible = False
                Else
                    KpGridW1.Visible = True
                End If
                KpGridW1.Grid.ColumnCount = tmpGrdIndex
                Label2.Visible = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Name = "Tax Type"
                KpGridW1.Grid.Columns(GrdTag_CGST).Name = "CGST %"
                KpGridW1.Grid.Columns(GrdTag_SGST).Name = "SGST %"
                KpGridW1.Grid.Columns(GrdTag_IGST).Name = "IGST %"
                KpGridW1.Grid.Columns(GrdTag_Cess).Name = "Cess %"
                KpGridW1.Grid.Columns(GrdTag_ACess).Name = "Acess %"
                KpGridW1.Grid.Columns(GrdTag_Type).Name = "Type"
                If tmpSTPTType_Load = "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Sale Account"
                End If
                If tmpSTPTType_Load <> "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Purchase Account"
                End If
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Name = "CGST Account"
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Name = "SGST Account"
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Name = "IGST Account"
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Name = "Cess Account"
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Name = "Acess Account"
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Width = 100
                KpGridW1.Grid.Columns(GrdTag_CGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_SGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_IGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Cess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_ACess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Type).Width = 100
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Width = 150
                KpGridW1.Grid.RowCount = 100
                KpGridW1.Grid.AllowUserToResizeColumns = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_SGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_IGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Cess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_ACess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Type).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                System.Windows.Forms.Application.DoEvents()
                For Each ROW As DataGridViewRow In KpGridW1.Grid.Rows
                    ROW.HeaderCell.Value = String.Format("{0}", ROW.Index + 1) 'Number grid
                Next ROW
                For Col As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Columns(Col).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Drawing.Color.White
                System.Windows.Forms.Application.DoEvents()
                ' Inter-State item-wise layout: the IGST rate and account columns are shown and
                ' the CGST and SGST pairs hidden. The cess pairs follow the same flags as in the
                ' Local case. With both flags off the visible named columns are tax type, IGST %,
                ' type, and the sale and IGST accounts: 100 + 70 + 100 + 150 + 150 = 570.
                KpGridW1.Grid.Columns(GrdTag_IGST).Visible = True
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Visible = True
                KpGridW1.Grid.Columns(GrdTag_CGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_SGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_Cess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_ACess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = False
                If CompanyInfoIxdatix.EnableCess Or GlobalConstant.ConfGSTVij.EnableCess Then
                    KpGridW1.Grid.Columns(GrdTag_Cess).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = True
                End If
                If CompanyInfoIxdatix.EnableACess Or GlobalConstant.ConfGSTVij.EnableAddCess Then
                    KpGridW1.Grid.Columns(GrdTag_ACess).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = True
                End If
            End If
        ElseIf ((txtAccInfo.TextBox1.Text = "Fixed Account" Or txtAccInfo.TextBox1.Text = "Tax % Wise") And
            txtRegion.TextBox1.Text = "Local" And
            txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise") Then
            If txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" Then
                lblService.Enabled = False
                txtServiceAcc.Visible = False
            ElseIf txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                ' With voucher-wise taxation the service account depends on the account mode.
                ' Fixed Account hides the box and disables lblService. Tax % Wise shows them only
                ' when TagSalePurAcc is 0 or below. Example: Tax % Wise with TagSalePurAcc 1 hides
                ' them; with 0 it shows them.
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                        lblService.Enabled = False
                        txtServiceAcc.Visible = False
                    Else
                        lblService.Enabled = True
                        txtServiceAcc.Visible = True
                    End If
                End If
            End If
            ' Under Tax % Wise, voucher-wise taxation gets the same thirteen columns, widths and
            ' alignment as the item-wise cases; only the visibility set at the end of the case
            ' differs.
            If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    KpGridW1.Visible = False
                Else
                    KpGridW1.Visible = True
                End If
                KpGridW1.Grid.ColumnCount = tmpGrdIndex
                Label2.Visible = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Name = "Tax Type"
                KpGridW1.Grid.Columns(GrdTag_CGST).Name = "CGST %"
                KpGridW1.Grid.Columns(GrdTag_SGST).Name = "SGST %"
                KpGridW1.Grid.Columns(GrdTag_IGST).Name = "IGST %"
                KpGridW1.Grid.Columns(GrdTag_Cess).Name = "Cess %"
                KpGridW1.Grid.Columns(GrdTag_ACess).Name = "Acess %"
                KpGridW1.Grid.Columns(GrdTag_Type).Name = "Type"
                If tmpSTPTType_Load = "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Sale Account"
                End If
                If tmpSTPTType_Load <> "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Purchase Account"
                End If
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Name = "CGST Account"
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Name = "SGST Account"
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Name = "IGST Account"
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Name = "Cess Account"
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Name = "Acess Account"
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Width = 100
                KpGridW1.Grid.Columns(GrdTag_CGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_SGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_IGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Cess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_ACess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Type).Width = 100
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Width = 150
                KpGridW1.Grid.RowCount = 100
                KpGridW1.Grid.AllowUserToResizeColumns = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_SGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_IGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Cess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_ACess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Type).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                System.Windows.Forms.Application.DoEvents()
                For Each ROW As DataGridViewRow In KpGridW1.Grid.Rows
                    ROW.HeaderCell.Value = String.Format("{0}", ROW.Index + 1) 'Number grid
                Next ROW
                For Col As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Columns(Col).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Drawing.Color.White
                System.Windows.Forms.Application.DoEvents()
                ' Voucher-wise Local layout: the CGST and SGST rate columns are shown but their
                ' account columns stay hidden. With both cess flags on, the visible named columns
                ' are tax type, CGST %, SGST %, Cess %, Acess %, type and the sale account: 100 +
                ' 4 × 70 + 100 + 150 = 630.
                KpGridW1.Grid.Columns(GrdTag_IGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CGST).Visible = True
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_SGST).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_Cess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_ACess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = False
                ' Unlike the item-wise cases, the cess flags here show only Cess % and Acess %.
                ' Cess Account and Acess Account stay hidden even when both flags are on.
                If CompanyInfoIxdatix.EnableCess Or GlobalConstant.ConfGSTVij.EnableCess Then
                    KpGridW1.Grid.Columns(GrdTag_Cess).Visible = True
                End If
                If CompanyInfoIxdatix.EnableACess Or GlobalConstant.ConfGSTVij.EnableAddCess Then
                    KpGridW1.Grid.Columns(GrdTag_ACess).Visible = True
                End If
            End If
        ElseIf ((txtAccInfo.TextBox1.Text = "Fixed Account" Or txtAccInfo.TextBox1.Text = "Tax % Wise") And
            txtRegion.TextBox1.Text = "Inter-State" And
            txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise") Then
            ' Last case of the first pass, Inter-State with voucher-wise taxation. It applies the
            ' same service-account rule as the Local voucher-wise case.
            If txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                        lblService.Enabled = False
                        txtServiceAcc.Visible = False
                    Else
                        lblService.Enabled = True
                        txtServiceAcc.Visible = True
                    End If
                End If
            End If
            If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    KpGridW1.Visible = False
                Else
                    KpGridW1.Visible = True
                End If
                KpGridW1.Grid.ColumnCount = tmpGrdIndex
                Label2.Visible = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Name = "Tax Type"
                KpGridW1.Grid.Columns(GrdTag_CGST).Name = "CGST %"
                KpGridW1.Grid.Columns(GrdTag_SGST).Name = "SGST %"
                KpGridW1.Grid.Columns(GrdTag_IGST).Name = "IGST %"
                KpGridW1.Grid.Columns(GrdTag_Cess).Name = "Cess %"
                KpGridW1.Grid.Columns(GrdTag_ACess).Name = "Acess %"
                KpGridW1.Grid.Columns(GrdTag_Type).Name = "Type"
                If tmpSTPTType_Load = "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Sale Account"
                End If
                If tmpSTPTType_Load <> "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Purchase Account"
                End If
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Name = "CGST Account"
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Name = "SGST Account"
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Name = "IGST Account"
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Name = "Cess Account"
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Name = "Acess Account"
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Width = 100
                KpGridW1.Grid.Columns(GrdTag_CGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_SGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_IGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Cess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_ACess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Type).Width = 100
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Width = 150
                KpGridW1.Grid.RowCount = 100
                KpGridW1.Grid.AllowUserToResizeColumns = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_SGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_IGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Cess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_ACess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Type).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                System.Windows.Forms.Application.DoEvents()
                For Each ROW As DataGridViewRow In KpGridW1.Grid.Rows
                    ROW.HeaderCell.Value = String.Format("{0}", ROW.Index + 1) 'Number grid
                Next ROW
                For Col As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Columns(Col).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Drawing.Color.White
                System.Windows.Forms.Application.DoEvents()
                ' Voucher-wise Inter-State layout: among the tax pairs only the IGST rate column
                ' is shown, and its account column stays hidden. The cess flags again show only
                ' the rate columns.
                KpGridW1.Grid.Columns(GrdTag_IGST).Visible = True
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_SGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_Cess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_ACess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = False
                If CompanyInfoIxdatix.EnableCess Or GlobalConstant.ConfGSTVij.EnableCess Then
                    KpGridW1.Grid.Columns(GrdTag_Cess).Visible = True
                End If
                If CompanyInfoIxdatix.EnableACess Or GlobalConstant.ConfGSTVij.EnableAddCess Then
                    KpGridW1.Grid.Columns(GrdTag_ACess).Visible = True
                End If
            End If
        Else
            ' This Else is reached for Specify in Voucher, for a region other than Local or
            ' Inter-State, and for any taxation other than the two multi-tax modes. It hides the
            ' grid and Label2 but leaves the columns as they are, so a later switch back to Tax %
            ' Wise reconfigures them in place.
            KpGridW1.Visible = False
            Label2.Visible = False
        End If

        ' Specify in Voucher hides the goods and service account boxes and disables their labels.
        ' It disables lblGoods but does not hide it; only the configuration block for a nonzero
        ' TagSalePurAcc hides that label.
        If txtAccInfo.TextBox1.Text = "Specify in Voucher" Then
            lblGoods.Enabled = False
            txtSalesAcc.Visible = False
            txtServiceAcc.Visible = False
            lblService.Enabled = False
        Else
            ' When TagSalePurAcc is exactly 0 and the mode is not Specify in Voucher, the goods
            ' account box is shown and its label is enabled and made visible. Any nonzero value
            ' leaves them as they were, and the configuration block further down hides them in
            ' that case.
            If GlobalConstant.ConfInventoryVij.TagSalePurAcc = 0 Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    txtSalesAcc.Visible = False
                Else
                    txtSalesAcc.Visible = True
                End If
                ' lblGoods is made visible as well as enabled because the configuration block
                ' hides it, rather than only disabling it, when TagSalePurAcc is nonzero. A later
                ' call with the value back at 0 relies on this to bring the label back.
                lblGoods.Enabled = True
                lblGoods.Visible = True
            End If
            ' Voucher-wise taxation decides the service account here: Fixed Account hides it, and
            ' Tax % Wise shows it when TagSalePurAcc is 0 or below. Other taxation modes leave it
            ' alone here, and the later test for any taxation other than Multi Tax Voucher Wise
            ' hides it.
            If txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                        lblService.Enabled = False
                        txtServiceAcc.Visible = False
                    Else
                        lblService.Enabled = True
                        txtServiceAcc.Visible = True
                    End If
                End If
            End If
        End If
        If txtAccInfo.TextBox1.Text = "Specify in Voucher" Then
            lblGoods.Enabled = False
            txtSalesAcc.Visible = False
            txtServiceAcc.Visible = False
            lblService.Enabled = False
        Else
            If GlobalConstant.ConfInventoryVij.TagSalePurAcc = 0 Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    txtSalesAcc.Visible = False
                Else
                    txtSalesAcc.Visible = True
                End If
                lblGoods.Enabled = True
                lblGoods.Visible = True
            End If
            If txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                        lblService.Enabled = False
                        txtServiceAcc.Visible = False
                    Else
                        lblService.Enabled = True
                        txtServiceAcc.Visible = True
                    End If
                End If
            End If
        End If
        ' First adjust-tax pass over the tax account boxes (CGST, SGST, IGST, cess and additional
        ' cess). An adjust text of Y, or any taxation other than Multi Tax Item Wise, hides them
        ' all. Only Y and N are recognised: with item-wise taxation and an empty adjust text no
        ' case matches, and the boxes keep their previous state. A second adjust-tax pass further
        ' down decides the final state.
        If txtAdjTax.TextBox1.Text = "Y" Or txtTaxation.TextBox1.Text <> "Multi Tax Item Wise" Then
            ' Most caption and box pairs in this method are switched the same way: the label is
            ' disabled rather than hidden while its box is hidden, so an option that is off still
            ' shows a greyed caption.
            lblTaxCGST.Enabled = False
            lblTaxSGST.Enabled = False
            lblTaxIGST.Enabled = False

            txtTaxCGST.Visible = False
            txtTaxSGST.Visible = False
            txtTaxIGST.Visible = False
            Label4.Enabled = False
            txtTaxcess.Visible = False
            Label5.Enabled = False
            txtTaxAcess.Visible = False
        ElseIf ((txtAdjTax.TextBox1.Text = "N") And (txtRegion.TextBox1.Text = "Local") And (txtTaxation.TextBox1.Text = "Multi Tax Item Wise")) Then
            ' For a Local item-wise voucher without adjustment, a positive TagSalePurAcc hides all
            ' the tax account boxes. Otherwise CGST and SGST are shown and IGST is hidden. Each
            ' cess box is shown when its flag is on and is left as it was when its flag is off.
            If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                lblTaxCGST.Enabled = False
                lblTaxSGST.Enabled = False
                lblTaxIGST.Enabled = False
                txtTaxCGST.Visible = False
                txtTaxSGST.Visible = False
                txtTaxIGST.Visible = False

                Label4.Enabled = False
                txtTaxcess.Visible = False
                Label5.Enabled = False
                txtTaxAcess.Visible = False
            Else
                lblTaxCGST.Enabled = True
                lblTaxSGST.Enabled = True
                lblTaxIGST.Enabled = False

                txtTaxCGST.Visible = True
                txtTaxSGST.Visible = True
                txtTaxIGST.Visible = False
                If CompanyInfoIxdatix.EnableCess Or GlobalConstant.ConfGSTVij.EnableCess Then
                    Label4.Enabled = True
                    txtTaxcess.Visible = True
                End If
                If CompanyInfoIxdatix.EnableACess Or GlobalConstant.ConfGSTVij.EnableAddCess Then
                    Label5.Enabled = True
                    txtTaxAcess.Visible = True
                End If
            End If
        ElseIf ((txtAdjTax.TextBox1.Text = "N") And (txtRegion.TextBox1.Text = "Inter-State") And (txtTaxation.TextBox1.Text = "Multi Tax Item Wise")) Then
            ' Inter-State without adjustment shows IGST and hides the CGST and SGST boxes, without
            ' testing TagSalePurAcc and without changing lblTaxSGST. The second adjust-tax pass
            ' adds the TagSalePurAcc test. Example: with TagSalePurAcc 2, this pass shows
            ' txtTaxIGST and the second pass hides it again, which is the state the call ends
            ' with.
            lblTaxCGST.Enabled = False
            lblTaxIGST.Enabled = True

            txtTaxCGST.Visible = False
            txtTaxSGST.Visible = False
            txtTaxIGST.Visible = True
            If CompanyInfoIxdatix.EnableCess Or GlobalConstant.ConfGSTVij.EnableCess Then
                Label4.Enabled = True
                txtTaxcess.Visible = True
            End If
            If CompanyInfoIxdatix.EnableACess Or GlobalConstant.ConfGSTVij.EnableAddCess Then
                Label5.Enabled = True
                txtTaxAcess.Visible = True
            End If
        End If

        ' The e-commerce box is shown only for Y. Any other text, empty included, hides it and
        ' also clears its text, so turning the option off and on again brings back an empty box
        ' rather than the earlier value.
        If txtSaleEComm.TextBox1.Text = "Y" Then
            txtEComm.Visible = True
        Else
            txtEComm.Visible = False
            txtEComm.TextBox1.Text = ""
        End If
        ' Rebuilds the account-mode choices from the taxation. Both multi-tax modes offer three
        ' choices, including Tax % Wise. Single-tax, exempt, non-GST, reverse-charge and
        ' zero-rated taxation offer only Fixed Account and Specify in Voucher. A taxation text
        ' that is not listed, an empty one for example, leaves the list as it was.
        If txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Or txtTaxation.TextBox1.Text = "Multi Tax Item Wise" Then
            ' The current mode is saved before Items.Clear, which also drops the list's selection,
            ' and is assigned back to the list's Text afterwards. ListBox then selects the item
            ' whose text matches, so the mode the user had stays highlighted in the rebuilt list.
            tmpModifyListName = txtAccInfo.TextBox1.Text
            txtAccInfo.ListBox1.Items.Clear()
            txtAccInfo.ListBox1.Items.Add("Fixed Account")
            txtAccInfo.ListBox1.Items.Add("Specify in Voucher")
            txtAccInfo.ListBox1.Items.Add("Tax % Wise")
            txtAccInfo.ListBox1.Text = tmpModifyListName
        ElseIf txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" Then
            tmpModifyListName = txtAccInfo.TextBox1.Text
            txtAccInfo.ListBox1.Items.Clear()
            txtAccInfo.ListBox1.Items.Add("Fixed Account")
            txtAccInfo.ListBox1.Items.Add("Specify in Voucher")
            ' Tax % Wise is not offered for single-tax vouchers, so a box holding it is switched
            ' to Fixed Account. Every later test in this call reads the box text, so from here on
            ' the method follows the Fixed Account rules.
            If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
                txtAccInfo.TextBox1.Text = "Fixed Account"
            End If
            txtAccInfo.ListBox1.Text = tmpModifyListName
        ElseIf txtTaxation.TextBox1.Text = "Exempt" Then
            tmpModifyListName = txtAccInfo.TextBox1.Text
            txtAccInfo.ListBox1.Items.Clear()
            txtAccInfo.ListBox1.Items.Add("Fixed Account")
            txtAccInfo.ListBox1.Items.Add("Specify in Voucher")
            If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
                txtAccInfo.TextBox1.Text = "Fixed Account"
            End If
            ' Exempt, like Zero Rated, also hides the voucher-level CGST, SGST, IGST, cess and
            ' additional cess boxes and disables their labels. The other two-choice modes change
            ' only the list and the Tax % Wise switch.
            txtCGST.Visible = False
            txtSGST.Visible = False
            txtIGST.Visible = False
            txtCess.Visible = False
            txtADDCess.Visible = False
            lblCGST.Enabled = False
            lblSGST.Enabled = False
            lblIGST.Enabled = False
            lblCess.Enabled = False
            lblAddCess.Enabled = False

            txtAccInfo.ListBox1.Text = tmpModifyListName

        ElseIf txtTaxation.TextBox1.Text = "Non-GST" Then

            ' Non-GST, and Reverse Charge after it, get the same two-choice list and the same
            ' switch from Tax % Wise to Fixed Account, and change no rate box here.
            tmpModifyListName = txtAccInfo.TextBox1.Text
            txtAccInfo.ListBox1.Items.Clear()
            txtAccInfo.ListBox1.Items.Add("Fixed Account")
            txtAccInfo.ListBox1.Items.Add("Specify in Voucher")
            If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
                txtAccInfo.TextBox1.Text = "Fixed Account"
            End If
            txtAccInfo.ListBox1.Text = tmpModifyListName

        ElseIf txtTaxation.TextBox1.Text = "Reverse Charge" Then

            tmpModifyListName = txtAccInfo.TextBox1.Text
            txtAccInfo.ListBox1.Items.Clear()
            txtAccInfo.ListBox1.Items.Add("Fixed Account")
            txtAccInfo.ListBox1.Items.Add("Specify in Voucher")
            If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
                txtAccInfo.TextBox1.Text = "Fixed Account"
            End If
            txtAccInfo.ListBox1.Text = tmpModifyListName

        ElseIf txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" Then

            tmpModifyListName = txtAccInfo.TextBox1.Text
            txtAccInfo.ListBox1.Items.Clear()
            txtAccInfo.ListBox1.Items.Add("Fixed Account")
            txtAccInfo.ListBox1.Items.Add("Specify in Voucher")
            If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
                txtAccInfo.TextBox1.Text = "Fixed Account"
            End If
            txtAccInfo.ListBox1.Text = tmpModifyListName

        ElseIf txtTaxation.TextBox1.Text = "Zero Rated" Then
            tmpModifyListName = txtAccInfo.TextBox1.Text
            txtAccInfo.ListBox1.Items.Clear()
            txtAccInfo.ListBox1.Items.Add("Fixed Account")
            txtAccInfo.ListBox1.Items.Add("Specify in Voucher")
            If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
                txtAccInfo.TextBox1.Text = "Fixed Account"
            End If

            txtCGST.Visible = False
            txtSGST.Visible = False
            txtIGST.Visible = False
            txtCess.Visible = False
            txtADDCess.Visible = False
            lblCGST.Enabled = False
            lblSGST.Enabled = False
            lblIGST.Enabled = False
            lblCess.Enabled = False
            lblAddCess.Enabled = False

            txtAccInfo.ListBox1.Text = tmpModifyListName

        End If
        If txtAccInfo.TextBox1.Text = "Specify in Voucher" Then
            lblGoods.Enabled = False
            txtSalesAcc.Visible = False
            txtServiceAcc.Visible = False
            lblService.Enabled = False

        Else
            If GlobalConstant.ConfInventoryVij.TagSalePurAcc = 0 Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    txtSalesAcc.Visible = False
                Else
                    txtSalesAcc.Visible = True
                End If
                lblGoods.Enabled = True
                lblGoods.Visible = True
            End If
            If txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                        lblService.Enabled = False
                        txtServiceAcc.Visible = False
                    Else
                        If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                            lblService.Enabled = False
                            txtServiceAcc.Visible = False
                        Else
                            lblService.Enabled = True
                            txtServiceAcc.Visible = True
                        End If
                    End If
                End If
            End If
        End If
        ' Any taxation other than Multi Tax Voucher Wise hides the service box and disables its
        ' label here, overriding the earlier blocks. Every later step that shows the service
        ' account again sits inside a voucher-wise case, so for these taxation modes the service
        ' account ends the call hidden.
        If txtTaxation.TextBox1.Text <> "Multi Tax Voucher Wise" Then
            lblService.Enabled = False
            txtServiceAcc.Visible = False

        End If
        If txtTaxation.TextBox1.Text <> "Multi Tax Voucher Wise" Then
            lblService.Enabled = False
            txtServiceAcc.Visible = False
        End If


        ' The MRP mode box follows only the calculate-MRP text: Y shows it and enables its label,
        ' and any other text hides it. The test does not look at whether txtCalMRP itself is
        ' visible; the taxation block below decides that.
        If txtCalMRP.TextBox1.Text = "Y" Then
            txtMRPMode.Visible = True
            lblTaxMRPMode.Enabled = True
        Else
            ' Hiding the MRP mode box leaves its text in place, unlike the e-commerce box, whose
            ' text is cleared when it is hidden.
            txtMRPMode.Visible = False
            lblTaxMRPMode.Enabled = False
        End If

        ConfInv = LoadConfigInventry(1)
        ' Any nonzero TagSalePurAcc, negative values included, hides the account-mode box and the
        ' goods and service account controls. A positive value keeps them hidden to the end of the
        ' call. Every later step that shows the goods box needs the value to be exactly 0, every
        ' later step that shows the service box needs it to be 0 or below, and the account-mode
        ' box is not shown again anywhere in this method.
        If GlobalConstant.ConfInventoryVij.TagSalePurAcc <> 0 Then

            lblAccInfo.Enabled = False
            txtAccInfo.Visible = False
            txtSalesAcc.Visible = False
            lblGoods.Visible = False
            lblGoods.Enabled = False
            lblService.Enabled = False
            lblService.Enabled = False
            txtServiceAcc.Visible = False
        End If
        'IGST 
        If txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
            ' Voucher-wise taxation hides the adjust-tax choice (Label17 and txtAdjTax) along with
            ' every voucher-level rate box and its label.
            Label17.Enabled = False
            ' The adjust-tax box is hidden, but its text keeps its value. The adjust-tax passes
            ' still read that text, and because the taxation is not item-wise they hide the tax
            ' account boxes whatever it says.
            txtAdjTax.Visible = False
            lblIGST.Enabled = False
            txtIGST.Visible = False
            lblSGST.Enabled = False
            lblCGST.Enabled = False
            txtSGST.Visible = False
            txtCGST.Visible = False
            lblCess.Enabled = False
            txtCess.Visible = False
            lblAddCess.Enabled = False
            txtADDCess.Visible = False
        ElseIf txtTaxation.TextBox1.Text = "Multi Tax Item Wise" Then
            ' Item-wise taxation shows the adjust-tax choice unless TagSalePurAcc is above 0. It
            ' always shows the calculate-MRP choice, whatever the configuration value.
            If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                Label17.Enabled = False
                txtAdjTax.Visible = False
            Else
                Label17.Enabled = True
                txtAdjTax.Visible = True
            End If

            Label18.Enabled = True
            txtCalMRP.Visible = True

            If txtRegion.TextBox1.Text = "Local" Then
                lblIGST.Enabled = False
                txtIGST.Visible = False
                lblSGST.Enabled = True
                lblCGST.Enabled = True
                txtSGST.Visible = True
                txtCGST.Visible = True
                If CompanyInfoIxdatix.EnableCess Or GlobalConstant.ConfGSTVij.EnableCess Then
                    lblCess.Enabled = True
                    txtCess.Visible = True
                End If
                If CompanyInfoIxdatix.EnableACess Or GlobalConstant.ConfGSTVij.EnableAddCess Then
                    lblAddCess.Enabled = True
                    txtADDCess.Visible = True
                End If
            Else
                lblIGST.Enabled = True
                txtIGST.Visible = True
                lblSGST.Enabled = False
                lblCGST.Enabled = False
                txtSGST.Visible = False
                txtCGST.Visible = False
                lblCess.Enabled = False
                txtCess.Visible = False
                lblAddCess.Enabled = False
                txtADDCess.Visible = False
            End If
        Else
            ' Every other taxation, including Single Tax Voucher Wise and an empty text, hides the
            ' calculate-MRP and adjust-tax choices and all the tax account boxes, and disables
            ' their labels.
            Label18.Enabled = False
            txtCalMRP.Visible = False
            Label17.Enabled = False
            txtAdjTax.Visible = False

            lblTaxIGST.Enabled = False
            txtTaxIGST.Visible = False
            lblTaxSGST.Enabled = False
            lblTaxCGST.Enabled = False
            txtTaxCGST.Visible = False
            txtTaxSGST.Visible = False
            lblTaxSGST.Enabled = False
            Label4.Enabled = False
            txtTaxcess.Visible = False
            Label5.Enabled = False
            txtTaxAcess.Visible = False
        End If

        ' Unconditional reset of the voucher-level rate boxes and labels. After it, only the
        ' Single Tax Voucher Wise test below can show any of them, so every other taxation ends
        ' the call with all five hidden.
        lblIGST.Enabled = False
        txtIGST.Visible = False
        lblSGST.Enabled = False
        lblCGST.Enabled = False
        txtSGST.Visible = False
        txtCGST.Visible = False
        lblCess.Enabled = False
        txtCess.Visible = False
        lblAddCess.Enabled = False
        txtADDCess.Visible = False

        ' Single Tax Voucher Wise takes its rates at voucher level. Local shows CGST and SGST, and
        ' any region that is not exactly Local, empty or Inter-State, shows IGST. A cess box
        ' appears only when its flag is on; otherwise it stays hidden from the reset above.
        ' Example: Inter-State with only the GST configuration's EnableAddCess true shows IGST and
        ' additional cess, and leaves CGST, SGST and cess hidden.
        If txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" And txtRegion.TextBox1.Text = "Local" Then
            lblIGST.Enabled = False
            txtIGST.Visible = False
            lblSGST.Enabled = True
            lblCGST.Enabled = True
            txtSGST.Visible = True
            txtCGST.Visible = True
            If CompanyInfoIxdatix.EnableCess Or GlobalConstant.ConfGSTVij.EnableCess Then
                lblCess.Enabled = True
                txtCess.Visible = True
            End If
            If CompanyInfoIxdatix.EnableACess Or GlobalConstant.ConfGSTVij.EnableAddCess Then
                lblAddCess.Enabled = True
                txtADDCess.Visible = True
            End If
        ElseIf txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" And txtRegion.TextBox1.Text <> "Local" Then
            lblIGST.Enabled = True
            txtIGST.Visible = True
            lblSGST.Enabled = False
            lblCGST.Enabled = False
            txtSGST.Visible = False
            txtCGST.Visible = False
            If CompanyInfoIxdatix.EnableCess Or GlobalConstant.ConfGSTVij.EnableCess Then
                lblCess.Enabled = True
                txtCess.Visible = True
            End If
            If CompanyInfoIxdatix.EnableACess Or GlobalConstant.ConfGSTVij.EnableAddCess Then
                lblAddCess.Enabled = True
                txtADDCess.Visible = True
            End If
        End If

        ' The transaction-type list is cleared and refilled on every call. When the company
        ' GSTType is exactly VAT it holds only Others, whatever the region or load type.
        If CompanyInfoIxdatix.GSTType = "VAT" Then
            txtTypeTrans.ListBox1.Items.Clear()
            txtTypeTrans.ListBox1.Items.Add("Others")
            ' SelectedIndex is reset to 0 on every call, so the list highlights the first item (the
            ' box keeps the type it shows). Setting it after Clear changes the index from -1, so
            ' SelectedIndexChanged handlers on the list run.
            txtTypeTrans.ListBox1.SelectedIndex = 0
        Else
            ' Outside VAT, a Local region gets three types: Stock Transfer, Others and Deemed
            ' Export.
            If txtRegion.TextBox1.Text = "Local" Then
                txtTypeTrans.ListBox1.Items.Clear()
                txtTypeTrans.ListBox1.Items.Add("Stock Transfer")
                txtTypeTrans.ListBox1.Items.Add("Others")
                txtTypeTrans.ListBox1.Items.Add("Deemed Export")
                ' Stock Transfer is item 0, so the list highlights it on every call outside VAT; the
                ' box keeps the type it shows.
                txtTypeTrans.ListBox1.SelectedIndex = 0
            Else
                ' Any region other than exactly Local, empty included, gets five types. The third
                ' entry depends on the load type: Export (Normal) for SaleType and Import (Normal)
                ' for any other value. Stock Transfer stays at index 0, so it is the item
                ' highlighted below.
                txtTypeTrans.ListBox1.Items.Clear()
                txtTypeTrans.ListBox1.Items.Add("Stock Transfer")
                txtTypeTrans.ListBox1.Items.Add("Others")
                If tmpSTPTType_Load = "SaleType" Then
                    txtTypeTrans.ListBox1.Items.Add("Export (Normal)")
                Else
                    txtTypeTrans.ListBox1.Items.Add("Import (Normal)")
                End If
                txtTypeTrans.ListBox1.Items.Add("Deemed Export")
                txtTypeTrans.ListBox1.Items.Add("Sez Unit")
                txtTypeTrans.ListBox1.SelectedIndex = 0
            End If
        End If

        ' Zero Rated rebuilds the account-mode list again with the same two choices, but without
        ' saving and reassigning the current mode. The list therefore ends with no selected item,
        ' while the box keeps its text, already moved off Tax % Wise above.
        If txtTaxation.TextBox1.Text = "Zero Rated" Then

            txtAccInfo.ListBox1.Items.Clear()
            txtAccInfo.ListBox1.Items.Add("Fixed Account")
            txtAccInfo.ListBox1.Items.Add("Specify in Voucher")

            txtCGST.Visible = False
            txtSGST.Visible = False
            txtIGST.Visible = False
            txtCess.Visible = False
            txtADDCess.Visible = False
            lblCGST.Enabled = False
            lblSGST.Enabled = False
            lblIGST.Enabled = False
            lblCess.Enabled = False
            lblAddCess.Enabled = False
        End If

        ' Second grid pass, which handles only the two item-wise cases. Any voucher-wise taxation
        ' falls to its Else and hides the grid the first pass may have shown; the third pass then
        ' shows it again. For item-wise Tax % Wise the layouts repeat the first pass.
        KpGridW1.Width = 1000
        If (((txtAccInfo.TextBox1.Text = "Fixed Account") Or (txtAccInfo.TextBox1.Text = "Tax % Wise")) And
            (txtRegion.TextBox1.Text = "Local") And
            (txtTaxation.TextBox1.Text = "Multi Tax Item Wise")) Then
            If txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" Then
                lblService.Enabled = False
                txtServiceAcc.Visible = False
            ElseIf txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                        lblService.Enabled = False
                        txtServiceAcc.Visible = False
                    Else
                        If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                            lblService.Enabled = False
                            txtServiceAcc.Visible = False
                        Else
                            lblService.Enabled = True
                            txtServiceAcc.Visible = True
                        End If
                    End If
                End If
            End If
            If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    KpGridW1.Visible = False
                Else
                    KpGridW1.Visible = True
                End If
                KpGridW1.Grid.ColumnCount = tmpGrdIndex
                Label2.Visible = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Name = "Tax Type"
                KpGridW1.Grid.Columns(GrdTag_CGST).Name = "CGST %"
                KpGridW1.Grid.Columns(GrdTag_SGST).Name = "SGST %"
                KpGridW1.Grid.Columns(GrdTag_IGST).Name = "IGST %"
                KpGridW1.Grid.Columns(GrdTag_Cess).Name = "Cess %"
                KpGridW1.Grid.Columns(GrdTag_ACess).Name = "Acess %"
                KpGridW1.Grid.Columns(GrdTag_Type).Name = "Type"
                If tmpSTPTType_Load = "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Sale Account"
                End If
                If tmpSTPTType_Load <> "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Purchase Account"
                End If
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Name = "CGST Account"
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Name = "SGST Account"
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Name = "IGST Account"
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Name = "Cess Account"
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Name = "Acess Account"
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Width = 100
                KpGridW1.Grid.Columns(GrdTag_CGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_SGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_IGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Cess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_ACess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Type).Width = 100
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Width = 150
                KpGridW1.Grid.RowCount = 100
                KpGridW1.Grid.AllowUserToResizeColumns = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_SGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_IGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Cess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_ACess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Type).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                System.Windows.Forms.Application.DoEvents()
                For Each ROW As DataGridViewRow In KpGridW1.Grid.Rows
                    ROW.HeaderCell.Value = String.Format("{0}", ROW.Index + 1) 'Number grid
                Next ROW
                For Col As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Columns(Col).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Drawing.Color.White
                System.Windows.Forms.Application.DoEvents()
                KpGridW1.Grid.Columns(GrdTag_IGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CGST).Visible = True
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SGST).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Cess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_ACess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = False
                If CompanyInfoIxdatix.EnableCess Or GlobalConstant.ConfGSTVij.EnableCess Then
                    KpGridW1.Grid.Columns(GrdTag_Cess).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = True
                End If
                If CompanyInfoIxdatix.EnableACess Or GlobalConstant.ConfGSTVij.EnableAddCess Then
                    KpGridW1.Grid.Columns(GrdTag_ACess).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = True
                End If
            End If
        ElseIf ((txtAccInfo.TextBox1.Text = "Fixed Account" Or txtAccInfo.TextBox1.Text = "Tax % Wise") And
            txtRegion.TextBox1.Text = "Inter-State" And
            txtTaxation.TextBox1.Text = "Multi Tax Item Wise") Then
            If txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" Then
                lblService.Enabled = False
                txtServiceAcc.Visible = False
            ElseIf txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                        lblService.Enabled = False
                        txtServiceAcc.Visible = False
                    Else
                        If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                            lblService.Enabled = False
                            txtServiceAcc.Visible = False
                        Else
                            lblService.Enabled = True
                            txtServiceAcc.Visible = True
                        End If
                    End If
                End If
            End If
            If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    KpGridW1.Visible = False
                Else
                    KpGridW1.Visible = True
                End If
                KpGridW1.Grid.ColumnCount = tmpGrdIndex
                Label2.Visible = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Name = "Tax Type"
                KpGridW1.Grid.Columns(GrdTag_CGST).Name = "CGST %"
                KpGridW1.Grid.Columns(GrdTag_SGST).Name = "SGST %"
                KpGridW1.Grid.Columns(GrdTag_IGST).Name = "IGST %"
                KpGridW1.Grid.Columns(GrdTag_Cess).Name = "Cess %"
                KpGridW1.Grid.Columns(GrdTag_ACess).Name = "Acess %"
                KpGridW1.Grid.Columns(GrdTag_Type).Name = "Type"
                If tmpSTPTType_Load = "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Sale Account"
                End If
                If tmpSTPTType_Load <> "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Purchase Account"
                End If
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Name = "CGST Account"
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Name = "SGST Account"
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Name = "IGST Account"
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Name = "Cess Account"
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Name = "Acess Account"
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Width = 100
                KpGridW1.Grid.Columns(GrdTag_CGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_SGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_IGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Cess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_ACess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Type).Width = 100
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Width = 150
                KpGridW1.Grid.RowCount = 100
                KpGridW1.Grid.AllowUserToResizeColumns = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_SGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_IGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Cess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_ACess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Type).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                System.Windows.Forms.Application.DoEvents()
                For Each ROW As DataGridViewRow In KpGridW1.Grid.Rows
                    ROW.HeaderCell.Value = String.Format("{0}", ROW.Index + 1) 'Number grid
                Next ROW
                For Col As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Columns(Col).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Drawing.Color.White
                System.Windows.Forms.Application.DoEvents()
                KpGridW1.Grid.Columns(GrdTag_IGST).Visible = True
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Visible = True
                KpGridW1.Grid.Columns(GrdTag_CGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_SGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_Cess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_ACess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = False
                If CompanyInfoIxdatix.EnableCess Or GlobalConstant.ConfGSTVij.EnableCess Then
                    KpGridW1.Grid.Columns(GrdTag_Cess).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = True
                End If
                If CompanyInfoIxdatix.EnableACess Or GlobalConstant.ConfGSTVij.EnableAddCess Then
                    KpGridW1.Grid.Columns(GrdTag_ACess).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = True
                End If

            End If
        Else
            ' Besides hiding the grid and Label2, this Else brings the goods account back when
            ' TagSalePurAcc is exactly 0, even for Specify in Voucher. The account-mode check at
            ' the end of the method reverses that.
            KpGridW1.Visible = False
            If GlobalConstant.ConfInventoryVij.TagSalePurAcc = 0 Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    txtSalesAcc.Visible = False
                Else
                    txtSalesAcc.Visible = True
                End If
                lblGoods.Enabled = True
                lblGoods.Visible = True
            End If
            Label2.Visible = False
        End If

        ' Third grid pass, for voucher-wise taxation only. Its Else hides the grid in every
        ' item-wise case, undoing the first two passes, so the fourth pass has to show it again.
        If ((txtAccInfo.TextBox1.Text = "Fixed Account" Or txtAccInfo.TextBox1.Text = "Tax % Wise") And
            txtRegion.TextBox1.Text = "Local" And
            txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise") Then

            If txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" Then
                lblService.Enabled = False
                txtServiceAcc.Visible = False
            ElseIf txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    ' This runs after the configuration block that hides the service box for any
                    ' nonzero TagSalePurAcc. So a negative TagSalePurAcc with Tax % Wise shows the
                    ' service box and label again here, while the account-mode box stays hidden.
                    If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                        lblService.Enabled = False
                        txtServiceAcc.Visible = False
                    Else
                        lblService.Enabled = True
                        txtServiceAcc.Visible = True
                    End If
                End If
            End If

            If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    KpGridW1.Visible = False
                Else
                    KpGridW1.Visible = True
                End If
                KpGridW1.Grid.ColumnCount = tmpGrdIndex
                Label2.Visible = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Name = "Tax Type"
                KpGridW1.Grid.Columns(GrdTag_CGST).Name = "CGST %"
                KpGridW1.Grid.Columns(GrdTag_SGST).Name = "SGST %"
                KpGridW1.Grid.Columns(GrdTag_IGST).Name = "IGST %"
                KpGridW1.Grid.Columns(GrdTag_Cess).Name = "Cess %"
                KpGridW1.Grid.Columns(GrdTag_ACess).Name = "Acess %"
                KpGridW1.Grid.Columns(GrdTag_Type).Name = "Type"
                If tmpSTPTType_Load = "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Sale Account"
                End If
                If tmpSTPTType_Load <> "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Purchase Account"
                End If
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Name = "CGST Account"
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Name = "SGST Account"
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Name = "IGST Account"
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Name = "Cess Account"
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Name = "Acess Account"
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Width = 100
                KpGridW1.Grid.Columns(GrdTag_CGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_SGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_IGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Cess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_ACess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Type).Width = 100
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Width = 150
                KpGridW1.Grid.RowCount = 100
                KpGridW1.Grid.AllowUserToResizeColumns = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_SGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_IGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Cess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_ACess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Type).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                System.Windows.Forms.Application.DoEvents()
                For Each ROW As DataGridViewRow In KpGridW1.Grid.Rows
                    ROW.HeaderCell.Value = String.Format("{0}", ROW.Index + 1) 'Number grid
                Next ROW
                For Col As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Columns(Col).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Drawing.Color.White
                System.Windows.Forms.Application.DoEvents()
                ' All ten rate and account columns are hidden here, leaving only tax type, type
                ' and the sale or purchase account, 100 + 100 + 150 = 350 wide. This is not the
                ' final layout: the fourth pass hides the grid and the fifth shows the
                ' voucher-wise rate columns again.
                KpGridW1.Grid.Columns(GrdTag_IGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_SGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_Cess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_ACess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = False

            End If
        ElseIf ((txtAccInfo.TextBox1.Text = "Fixed Account" Or txtAccInfo.TextBox1.Text = "Tax % Wise") And
            txtRegion.TextBox1.Text = "Inter-State" And
            txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise") Then
            If txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" Then
                lblService.Enabled = False
                txtServiceAcc.Visible = False
            ElseIf txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                        lblService.Enabled = False
                        txtServiceAcc.Visible = False
                    Else
                        lblService.Enabled = True
                        txtServiceAcc.Visible = True
                    End If
                End If
            End If
            ' The Inter-State voucher-wise case of this pass builds the same column set as the
            ' Local case, with every tax column hidden; the region makes no difference in this
            ' pass.
            If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    KpGridW1.Visible = False
                Else
                    KpGridW1.Visible = True
                End If
                KpGridW1.Grid.ColumnCount = tmpGrdIndex
                Label2.Visible = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Name = "Tax Type"
                KpGridW1.Grid.Columns(GrdTag_CGST).Name = "CGST %"
                KpGridW1.Grid.Columns(GrdTag_SGST).Name = "SGST %"
                KpGridW1.Grid.Columns(GrdTag_IGST).Name = "IGST %"
                KpGridW1.Grid.Columns(GrdTag_Cess).Name = "Cess %"
                KpGridW1.Grid.Columns(GrdTag_ACess).Name = "Acess %"
                KpGridW1.Grid.Columns(GrdTag_Type).Name = "Type"
                If tmpSTPTType_Load = "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Sale Account"
                End If
                If tmpSTPTType_Load <> "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Purchase Account"
                End If
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Name = "CGST Account"
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Name = "SGST Account"
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Name = "IGST Account"
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Name = "Cess Account"
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Name = "Acess Account"
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Width = 100
                KpGridW1.Grid.Columns(GrdTag_CGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_SGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_IGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Cess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_ACess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Type).Width = 100
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Width = 150
                KpGridW1.Grid.RowCount = 100
                KpGridW1.Grid.AllowUserToResizeColumns = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_SGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_IGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Cess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_ACess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Type).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                System.Windows.Forms.Application.DoEvents()
                For Each ROW As DataGridViewRow In KpGridW1.Grid.Rows
                    ROW.HeaderCell.Value = String.Format("{0}", ROW.Index + 1) 'Number grid
                Next ROW
                For Col As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Columns(Col).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Drawing.Color.White
                System.Windows.Forms.Application.DoEvents()
                KpGridW1.Grid.Columns(GrdTag_IGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_SGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_Cess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_ACess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = False

            End If
        Else
            ' Reached by every item-wise setup, so an item-wise grid stays hidden from here until
            ' the fourth pass shows it. It is also reached for Specify in Voucher and for every
            ' taxation other than the two multi-tax modes.
            KpGridW1.Visible = False
            If GlobalConstant.ConfInventoryVij.TagSalePurAcc = 0 Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    txtSalesAcc.Visible = False
                Else
                    txtSalesAcc.Visible = True
                End If
                lblGoods.Enabled = True
                lblGoods.Visible = True
            End If
            Label2.Visible = False
        End If

        ' Item-wise taxation shows the calculate-tax-on, tax-inclusive and hide-item-rate choices,
        ' and other taxation hides all three. For item-wise taxation the last block of the method
        ' narrows this by the inclusive text, so what is set here for txtCalTaxOn and
        ' txtHideItmRate is final only for other taxation.
        If txtTaxation.TextBox1.Text = "Multi Tax Item Wise" Then

            'Adjcust TotalTax
            txtCalTaxOn.Visible = True
            lblCalTaxOn.Enabled = True
            txtTaxIncusive.Visible = True
            lblTaxInclusive.Enabled = True
            lblHideItmRate.Enabled = True
            txtHideItmRate.Visible = True
        Else
            'Adjcust TotalTax
            txtCalTaxOn.Visible = False
            ' Hiding the inclusive choice does not clear its text. The inclusive test at the end
            ' of the method runs only for item-wise taxation, so a leftover N has no effect under
            ' other taxation.
            lblCalTaxOn.Enabled = False
            txtTaxIncusive.Visible = False
            lblTaxInclusive.Enabled = False
            lblHideItmRate.Enabled = False
            txtHideItmRate.Visible = False
        End If


        ' Fourth grid pass, item-wise only, with the same tests and layouts as the second pass.
        ' For item-wise Tax % Wise it shows the grid the third pass hid; for voucher-wise taxation
        ' its Else hides the grid again.
        KpGridW1.Width = 1000
        If (((txtAccInfo.TextBox1.Text = "Fixed Account") Or (txtAccInfo.TextBox1.Text = "Tax % Wise")) And
            (txtRegion.TextBox1.Text = "Local") And
            (txtTaxation.TextBox1.Text = "Multi Tax Item Wise")) Then
            If txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" Then
                lblService.Enabled = False
                txtServiceAcc.Visible = False
            ElseIf txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                        lblService.Enabled = False
                        txtServiceAcc.Visible = False
                    Else
                        lblService.Enabled = True
                        txtServiceAcc.Visible = True
                    End If
                End If
            End If
            If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    KpGridW1.Visible = False
                Else
                    KpGridW1.Visible = True
                End If
                KpGridW1.Grid.ColumnCount = tmpGrdIndex
                Label2.Visible = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Name = "Tax Type"
                KpGridW1.Grid.Columns(GrdTag_CGST).Name = "CGST %"
                KpGridW1.Grid.Columns(GrdTag_SGST).Name = "SGST %"
                KpGridW1.Grid.Columns(GrdTag_IGST).Name = "IGST %"
                KpGridW1.Grid.Columns(GrdTag_Cess).Name = "Cess %"
                KpGridW1.Grid.Columns(GrdTag_ACess).Name = "Acess %"
                KpGridW1.Grid.Columns(GrdTag_Type).Name = "Type"
                If tmpSTPTType_Load = "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Sale Account"
                End If
                If tmpSTPTType_Load <> "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Purchase Account"
                End If
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Name = "CGST Account"
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Name = "SGST Account"
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Name = "IGST Account"
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Name = "Cess Account"
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Name = "Acess Account"
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Width = 100
                KpGridW1.Grid.Columns(GrdTag_CGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_SGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_IGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Cess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_ACess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Type).Width = 100
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Width = 150
                KpGridW1.Grid.RowCount = 100
                KpGridW1.Grid.AllowUserToResizeColumns = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_SGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_IGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Cess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_ACess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Type).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                System.Windows.Forms.Application.DoEvents()
                For Each ROW As DataGridViewRow In KpGridW1.Grid.Rows
                    ROW.HeaderCell.Value = String.Format("{0}", ROW.Index + 1) 'Number grid
                Next ROW
                For Col As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Columns(Col).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Drawing.Color.White
                System.Windows.Forms.Application.DoEvents()
                ' Same Local item-wise column set as before. With both cess flags on, the visible
                ' named columns total 100 + 4 × 70 + 100 + 5 × 150 = 1230, which is wider than the
                ' 1000 set for the grid.
                KpGridW1.Grid.Columns(GrdTag_IGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CGST).Visible = True
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SGST).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Cess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_ACess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = False
                If CompanyInfoIxdatix.EnableCess Or GlobalConstant.ConfGSTVij.EnableCess Then
                    KpGridW1.Grid.Columns(GrdTag_Cess).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = True
                End If
                If CompanyInfoIxdatix.EnableACess Or GlobalConstant.ConfGSTVij.EnableAddCess Then
                    KpGridW1.Grid.Columns(GrdTag_ACess).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = True
                End If
            End If
        ElseIf ((txtAccInfo.TextBox1.Text = "Fixed Account" Or txtAccInfo.TextBox1.Text = "Tax % Wise") And
            txtRegion.TextBox1.Text = "Inter-State" And
            txtTaxation.TextBox1.Text = "Multi Tax Item Wise") Then
            If txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" Then
                lblService.Enabled = False
                txtServiceAcc.Visible = False
            ElseIf txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                        lblService.Enabled = False
                        txtServiceAcc.Visible = False
                    Else
                        lblService.Enabled = True
                        txtServiceAcc.Visible = True
                    End If
                End If
            End If
            If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    KpGridW1.Visible = False
                Else
                    KpGridW1.Visible = True
                End If
                KpGridW1.Grid.ColumnCount = tmpGrdIndex
                Label2.Visible = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Name = "Tax Type"
                KpGridW1.Grid.Columns(GrdTag_CGST).Name = "CGST %"
                KpGridW1.Grid.Columns(GrdTag_SGST).Name = "SGST %"
                KpGridW1.Grid.Columns(GrdTag_IGST).Name = "IGST %"
                KpGridW1.Grid.Columns(GrdTag_Cess).Name = "Cess %"
                KpGridW1.Grid.Columns(GrdTag_ACess).Name = "Acess %"
                KpGridW1.Grid.Columns(GrdTag_Type).Name = "Type"
                If tmpSTPTType_Load = "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Sale Account"
                End If
                If tmpSTPTType_Load <> "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Purchase Account"
                End If
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Name = "CGST Account"
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Name = "SGST Account"
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Name = "IGST Account"
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Name = "Cess Account"
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Name = "Acess Account"
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Width = 100
                KpGridW1.Grid.Columns(GrdTag_CGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_SGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_IGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Cess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_ACess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Type).Width = 100
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Width = 150
                KpGridW1.Grid.RowCount = 100
                KpGridW1.Grid.AllowUserToResizeColumns = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_SGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_IGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Cess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_ACess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Type).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                System.Windows.Forms.Application.DoEvents()
                For Each ROW As DataGridViewRow In KpGridW1.Grid.Rows
                    ROW.HeaderCell.Value = String.Format("{0}", ROW.Index + 1) 'Number grid
                Next ROW
                For Col As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Columns(Col).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Drawing.Color.White
                System.Windows.Forms.Application.DoEvents()
                ' Inter-State item-wise columns again. With both cess flags on, the visible named
                ' columns are tax type, IGST %, Cess %, Acess %, type and four accounts: 100 + 3 ×
                ' 70 + 100 + 4 × 150 = 1010, just over the grid's width.
                KpGridW1.Grid.Columns(GrdTag_IGST).Visible = True
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Visible = True
                KpGridW1.Grid.Columns(GrdTag_CGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_SGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_Cess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_ACess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = False
                If CompanyInfoIxdatix.EnableCess Or GlobalConstant.ConfGSTVij.EnableCess Then
                    KpGridW1.Grid.Columns(GrdTag_Cess).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = True
                End If
                If CompanyInfoIxdatix.EnableACess Or GlobalConstant.ConfGSTVij.EnableAddCess Then
                    KpGridW1.Grid.Columns(GrdTag_ACess).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = True
                End If
            End If
        Else

            ' Hides the grid in every voucher-wise case, including the one the third pass just
            ' rebuilt. Only the fifth pass below can still show it for voucher-wise taxation.
            KpGridW1.Visible = False
            If GlobalConstant.ConfInventoryVij.TagSalePurAcc = 0 Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    txtSalesAcc.Visible = False
                Else
                    txtSalesAcc.Visible = True
                End If
                lblGoods.Enabled = True
                lblGoods.Visible = True
            End If
            Label2.Visible = False
        End If


        ' Specify in Voucher hides the goods account again after the Else branches of the grid
        ' passes showed it. Unlike the earlier account-mode checks, this one leaves the service
        ' account alone.
        If txtAccInfo.TextBox1.Text = "Specify in Voucher" Then
            lblGoods.Enabled = False
            txtSalesAcc.Visible = False
        Else
            If GlobalConstant.ConfInventoryVij.TagSalePurAcc = 0 Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    txtSalesAcc.Visible = False
                Else
                    txtSalesAcc.Visible = True
                End If
                lblGoods.Enabled = True
                lblGoods.Visible = True
            End If
        End If
        ' Second adjust-tax pass; the tax account boxes end the call in the state it leaves. It
        ' matches the first pass, except that the Inter-State case also hides IGST and the cess
        ' boxes when TagSalePurAcc is above 0, and disables lblTaxSGST in both outcomes.
        If txtAdjTax.TextBox1.Text = "Y" Or txtTaxation.TextBox1.Text <> "Multi Tax Item Wise" Then
            lblTaxCGST.Enabled = False
            lblTaxSGST.Enabled = False
            lblTaxIGST.Enabled = False
            txtTaxCGST.Visible = False
            txtTaxSGST.Visible = False
            txtTaxIGST.Visible = False
            Label4.Enabled = False
            txtTaxcess.Visible = False
            Label5.Enabled = False
            txtTaxAcess.Visible = False
        ElseIf ((txtAdjTax.TextBox1.Text = "N") And (txtRegion.TextBox1.Text = "Local") And (txtTaxation.TextBox1.Text = "Multi Tax Item Wise")) Then
            ' Example with TagSalePurAcc 0, EnableCess on and additional cess off in both
            ' settings: the CGST, SGST and cess boxes are shown and IGST is hidden. The additional
            ' cess box and Label5 are not touched by either adjust-tax pass in this case, so they
            ' keep the state they had before the call.
            If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                lblTaxCGST.Enabled = False
                lblTaxSGST.Enabled = False
                lblTaxIGST.Enabled = False
                txtTaxCGST.Visible = False
                txtTaxSGST.Visible = False
                txtTaxIGST.Visible = False
                Label4.Enabled = False
                txtTaxcess.Visible = False
                Label5.Enabled = False
                txtTaxAcess.Visible = False
            Else
                lblTaxCGST.Enabled = True
                lblTaxSGST.Enabled = True
                lblTaxIGST.Enabled = False
                txtTaxCGST.Visible = True
                txtTaxSGST.Visible = True
                txtTaxIGST.Visible = False
                If CompanyInfoIxdatix.EnableCess Or GlobalConstant.ConfGSTVij.EnableCess Then
                    Label4.Enabled = True
                    txtTaxcess.Visible = True
                End If
                If CompanyInfoIxdatix.EnableACess Or GlobalConstant.ConfGSTVij.EnableAddCess Then
                    Label5.Enabled = True
                    txtTaxAcess.Visible = True
                End If
            End If
        ElseIf ((txtAdjTax.TextBox1.Text = "N") And (txtRegion.TextBox1.Text = "Inter-State") And (txtTaxation.TextBox1.Text = "Multi Tax Item Wise")) Then
            ' Inter-State without adjustment always hides the CGST and SGST boxes. IGST, and each
            ' cess box by its flag, are shown only when TagSalePurAcc is 0 or below; a positive
            ' value hides all three.
            lblTaxCGST.Enabled = False
            txtTaxCGST.Visible = False
            txtTaxSGST.Visible = False
            If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                lblTaxIGST.Enabled = False
                txtTaxIGST.Visible = False
                Label4.Enabled = False
                txtTaxcess.Visible = False
                Label5.Enabled = False
                txtTaxAcess.Visible = False
            Else
                lblTaxIGST.Enabled = True
                txtTaxIGST.Visible = True
                If CompanyInfoIxdatix.EnableCess Or GlobalConstant.ConfGSTVij.EnableCess Then
                    Label4.Enabled = True
                    txtTaxcess.Visible = True
                End If
                If CompanyInfoIxdatix.EnableACess Or GlobalConstant.ConfGSTVij.EnableAddCess Then
                    Label5.Enabled = True
                    txtTaxAcess.Visible = True
                End If
            End If
            lblTaxSGST.Enabled = False
        End If
        ' Fifth and last grid pass, again with all four cases. Whatever it leaves for the grid,
        ' Label2 and the columns is the final state of the call; only the goods account can still
        ' change after it.
        KpGridW1.Width = 1000
        If (((txtAccInfo.TextBox1.Text = "Fixed Account") Or (txtAccInfo.TextBox1.Text = "Tax % Wise")) And
            (txtRegion.TextBox1.Text = "Local") And
            (txtTaxation.TextBox1.Text = "Multi Tax Item Wise")) Then
            If txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" Then
                lblService.Enabled = False
                txtServiceAcc.Visible = False
            ElseIf txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                        lblService.Enabled = False
                        txtServiceAcc.Visible = False
                    Else
                        lblService.Enabled = True
                        txtServiceAcc.Visible = True
                    End If
                End If
            End If
            ' Item-wise Tax % Wise ends with this Local layout. Example: Local, item-wise, Tax %
            ' Wise, TagSalePurAcc 0, cess flags off. The first and second passes show the grid,
            ' the third hides it, the fourth shows it, and this pass leaves it visible with the
            ' CGST and SGST pairs.
            If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    KpGridW1.Visible = False
                Else
                    KpGridW1.Visible = True
                End If
                KpGridW1.Grid.ColumnCount = tmpGrdIndex
                Label2.Visible = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Name = "Tax Type"
                KpGridW1.Grid.Columns(GrdTag_CGST).Name = "CGST %"
                KpGridW1.Grid.Columns(GrdTag_SGST).Name = "SGST %"
                KpGridW1.Grid.Columns(GrdTag_IGST).Name = "IGST %"
                KpGridW1.Grid.Columns(GrdTag_Cess).Name = "Cess %"
                KpGridW1.Grid.Columns(GrdTag_ACess).Name = "Acess %"
                KpGridW1.Grid.Columns(GrdTag_Type).Name = "Type"
                If tmpSTPTType_Load = "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Sale Account"
                End If
                If tmpSTPTType_Load <> "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Purchase Account"
                End If
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Name = "CGST Account"
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Name = "SGST Account"
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Name = "IGST Account"
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Name = "Cess Account"
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Name = "Acess Account"
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Width = 100
                KpGridW1.Grid.Columns(GrdTag_CGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_SGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_IGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Cess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_ACess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Type).Width = 100
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Width = 150
                KpGridW1.Grid.RowCount = 100
                KpGridW1.Grid.AllowUserToResizeColumns = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_SGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_IGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Cess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_ACess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Type).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                System.Windows.Forms.Application.DoEvents()
                For Each ROW As DataGridViewRow In KpGridW1.Grid.Rows
                    ROW.HeaderCell.Value = String.Format("{0}", ROW.Index + 1) 'Number grid
                Next ROW
                For Col As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Columns(Col).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Drawing.Color.White
                System.Windows.Forms.Application.DoEvents()
                KpGridW1.Grid.Columns(GrdTag_IGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CGST).Visible = True
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SGST).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Cess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_ACess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = False
                If CompanyInfoIxdatix.EnableCess Or GlobalConstant.ConfGSTVij.EnableCess Then
                    KpGridW1.Grid.Columns(GrdTag_Cess).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = True
                End If
                If CompanyInfoIxdatix.EnableACess Or GlobalConstant.ConfGSTVij.EnableAddCess Then
                    KpGridW1.Grid.Columns(GrdTag_ACess).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = True
                End If
            End If
        ElseIf ((txtAccInfo.TextBox1.Text = "Fixed Account" Or txtAccInfo.TextBox1.Text = "Tax % Wise") And
            txtRegion.TextBox1.Text = "Inter-State" And
            txtTaxation.TextBox1.Text = "Multi Tax Item Wise") Then
            If txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" Then
                lblService.Enabled = False
                txtServiceAcc.Visible = False
            ElseIf txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                        lblService.Enabled = False
                        txtServiceAcc.Visible = False
                    Else
                        lblService.Enabled = True
                        txtServiceAcc.Visible = True
                    End If
                End If
            End If
            ' Final Inter-State item-wise layout: the IGST pair, plus each cess pair whose flag is
            ' on.
            If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    KpGridW1.Visible = False
                Else
                    KpGridW1.Visible = True
                End If
                KpGridW1.Grid.ColumnCount = tmpGrdIndex
                Label2.Visible = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Name = "Tax Type"
                KpGridW1.Grid.Columns(GrdTag_CGST).Name = "CGST %"
                KpGridW1.Grid.Columns(GrdTag_SGST).Name = "SGST %"
                KpGridW1.Grid.Columns(GrdTag_IGST).Name = "IGST %"
                KpGridW1.Grid.Columns(GrdTag_Cess).Name = "Cess %"
                KpGridW1.Grid.Columns(GrdTag_ACess).Name = "Acess %"
                KpGridW1.Grid.Columns(GrdTag_Type).Name = "Type"
                If tmpSTPTType_Load = "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Sale Account"
                End If
                If tmpSTPTType_Load <> "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Purchase Account"
                End If
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Name = "CGST Account"
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Name = "SGST Account"
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Name = "IGST Account"
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Name = "Cess Account"
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Name = "Acess Account"
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Width = 100
                KpGridW1.Grid.Columns(GrdTag_CGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_SGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_IGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Cess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_ACess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Type).Width = 100
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Width = 150
                KpGridW1.Grid.RowCount = 100
                KpGridW1.Grid.AllowUserToResizeColumns = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_SGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_IGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Cess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_ACess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Type).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                System.Windows.Forms.Application.DoEvents()
                For Each ROW As DataGridViewRow In KpGridW1.Grid.Rows
                    ROW.HeaderCell.Value = String.Format("{0}", ROW.Index + 1) 'Number grid
                Next ROW
                For Col As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Columns(Col).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Drawing.Color.White
                System.Windows.Forms.Application.DoEvents()
                KpGridW1.Grid.Columns(GrdTag_IGST).Visible = True
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Visible = True
                KpGridW1.Grid.Columns(GrdTag_CGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_SGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_Cess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_ACess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = False
                If CompanyInfoIxdatix.EnableCess Or GlobalConstant.ConfGSTVij.EnableCess Then
                    KpGridW1.Grid.Columns(GrdTag_Cess).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = True
                End If
                If CompanyInfoIxdatix.EnableACess Or GlobalConstant.ConfGSTVij.EnableAddCess Then
                    KpGridW1.Grid.Columns(GrdTag_ACess).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = True
                End If
            End If
        ElseIf ((txtAccInfo.TextBox1.Text = "Fixed Account" Or txtAccInfo.TextBox1.Text = "Tax % Wise") And
            txtRegion.TextBox1.Text = "Local" And
            txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise") Then
            If txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" Then
                lblService.Enabled = False
                txtServiceAcc.Visible = False
            ElseIf txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                        lblService.Enabled = False
                        txtServiceAcc.Visible = False
                    Else
                        lblService.Enabled = True
                        txtServiceAcc.Visible = True
                    End If
                End If
            End If
            ' For voucher-wise Tax % Wise this pass leaves the grid visible. The third pass showed
            ' it with every tax column hidden, the fourth hid it, and here the Local case shows
            ' the CGST and SGST rate columns while keeping their account columns hidden.
            If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    KpGridW1.Visible = False
                Else
                    KpGridW1.Visible = True
                End If
                KpGridW1.Grid.ColumnCount = tmpGrdIndex
                Label2.Visible = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Name = "Tax Type"
                KpGridW1.Grid.Columns(GrdTag_CGST).Name = "CGST %"
                KpGridW1.Grid.Columns(GrdTag_SGST).Name = "SGST %"
                KpGridW1.Grid.Columns(GrdTag_IGST).Name = "IGST %"
                KpGridW1.Grid.Columns(GrdTag_Cess).Name = "Cess %"
                KpGridW1.Grid.Columns(GrdTag_ACess).Name = "Acess %"
                KpGridW1.Grid.Columns(GrdTag_Type).Name = "Type"
                If tmpSTPTType_Load = "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Sale Account"
                End If
                If tmpSTPTType_Load <> "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Purchase Account"
                End If
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Name = "CGST Account"
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Name = "SGST Account"
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Name = "IGST Account"
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Name = "Cess Account"
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Name = "Acess Account"
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Width = 100
                KpGridW1.Grid.Columns(GrdTag_CGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_SGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_IGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Cess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_ACess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Type).Width = 100
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Width = 150
                KpGridW1.Grid.RowCount = 100
                KpGridW1.Grid.AllowUserToResizeColumns = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_SGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_IGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Cess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_ACess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Type).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                System.Windows.Forms.Application.DoEvents()
                For Each ROW As DataGridViewRow In KpGridW1.Grid.Rows
                    ROW.HeaderCell.Value = String.Format("{0}", ROW.Index + 1) 'Number grid
                Next ROW
                For Col As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Columns(Col).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Drawing.Color.White
                System.Windows.Forms.Application.DoEvents()
                KpGridW1.Grid.Columns(GrdTag_IGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CGST).Visible = True
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_SGST).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_Cess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_ACess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = False
                If CompanyInfoIxdatix.EnableCess Or GlobalConstant.ConfGSTVij.EnableCess Then
                    KpGridW1.Grid.Columns(GrdTag_Cess).Visible = True
                End If
                If CompanyInfoIxdatix.EnableACess Or GlobalConstant.ConfGSTVij.EnableAddCess Then
                    KpGridW1.Grid.Columns(GrdTag_ACess).Visible = True
                End If
            End If
        ElseIf ((txtAccInfo.TextBox1.Text = "Fixed Account" Or txtAccInfo.TextBox1.Text = "Tax % Wise") And
            txtRegion.TextBox1.Text = "Inter-State" And
            txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise") Then
            If txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" Then
                lblService.Enabled = False
                txtServiceAcc.Visible = False
            ElseIf txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                        lblService.Enabled = False
                        txtServiceAcc.Visible = False
                    Else
                        lblService.Enabled = True
                        txtServiceAcc.Visible = True
                    End If
                End If
            End If
            ' Final Inter-State voucher-wise layout: the IGST rate column plus the cess rate
            ' columns by flag, with every tax account column hidden.
            If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    KpGridW1.Visible = False
                Else
                    KpGridW1.Visible = True
                End If
                KpGridW1.Grid.ColumnCount = tmpGrdIndex
                Label2.Visible = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Name = "Tax Type"
                KpGridW1.Grid.Columns(GrdTag_CGST).Name = "CGST %"
                KpGridW1.Grid.Columns(GrdTag_SGST).Name = "SGST %"
                KpGridW1.Grid.Columns(GrdTag_IGST).Name = "IGST %"
                KpGridW1.Grid.Columns(GrdTag_Cess).Name = "Cess %"
                KpGridW1.Grid.Columns(GrdTag_ACess).Name = "Acess %"
                KpGridW1.Grid.Columns(GrdTag_Type).Name = "Type"
                If tmpSTPTType_Load = "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Sale Account"
                End If
                If tmpSTPTType_Load <> "SaleType" Then
                    KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Purchase Account"
                End If
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Name = "CGST Account"
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Name = "SGST Account"
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Name = "IGST Account"
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Name = "Cess Account"
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Name = "Acess Account"
                KpGridW1.Grid.Columns(GrdTag_Taxtype).Width = 100
                KpGridW1.Grid.Columns(GrdTag_CGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_SGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_IGST).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Cess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_ACess).Width = 70
                KpGridW1.Grid.Columns(GrdTag_Type).Width = 100
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Width = 150
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Width = 150
                KpGridW1.Grid.RowCount = 100
                KpGridW1.Grid.AllowUserToResizeColumns = True
                KpGridW1.Grid.Columns(GrdTag_Taxtype).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_SGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_IGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Cess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_ACess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                KpGridW1.Grid.Columns(GrdTag_Type).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SaleAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_CessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                System.Windows.Forms.Application.DoEvents()
                For Each ROW As DataGridViewRow In KpGridW1.Grid.Rows
                    ROW.HeaderCell.Value = String.Format("{0}", ROW.Index + 1) 'Number grid
                Next ROW
                For Col As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Columns(Col).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Drawing.Color.White
                System.Windows.Forms.Application.DoEvents()
                KpGridW1.Grid.Columns(GrdTag_IGST).Visible = True
                KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_SGST).Visible = False
                KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_Cess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_ACess).Visible = False
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = False
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = False
                If CompanyInfoIxdatix.EnableCess Or GlobalConstant.ConfGSTVij.EnableCess Then
                    KpGridW1.Grid.Columns(GrdTag_Cess).Visible = True
                End If
                If CompanyInfoIxdatix.EnableACess Or GlobalConstant.ConfGSTVij.EnableAddCess Then
                    KpGridW1.Grid.Columns(GrdTag_ACess).Visible = True
                End If
            End If
        Else
            ' Last hiding of the grid, for Specify in Voucher, for a region other than Local or
            ' Inter-State, and for any taxation other than the two multi-tax modes. Fixed Account
            ' takes one of the cases above and keeps the grid as the earlier passes left it, which
            ' for both multi-tax modes is hidden.
            KpGridW1.Visible = False
            If GlobalConstant.ConfInventoryVij.TagSalePurAcc = 0 Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    txtSalesAcc.Visible = False
                Else
                    txtSalesAcc.Visible = True
                End If
                lblGoods.Enabled = True
                lblGoods.Visible = True
            End If
            Label2.Visible = False
        End If
        ' This must come after the fifth pass, whose Else shows the goods account whenever
        ' TagSalePurAcc is 0, whatever the mode. Running it last makes Specify in Voucher end the
        ' call with the goods account hidden and its label disabled.
        If txtAccInfo.TextBox1.Text = "Specify in Voucher" Then
            lblGoods.Enabled = False
            txtSalesAcc.Visible = False
        Else
            If GlobalConstant.ConfInventoryVij.TagSalePurAcc = 0 Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    txtSalesAcc.Visible = False
                Else
                    txtSalesAcc.Visible = True
                End If
                lblGoods.Enabled = True
                lblGoods.Visible = True
            End If
        End If

        ' For item-wise taxation the inclusive text chooses between two options. N shows
        ' calculate-tax-on with Label28 and hides hide-item-rate; any other text, empty included,
        ' does the opposite. Other taxation skips this block, so Label28 keeps the visibility it
        ' had before the call.
        If txtTaxation.TextBox1.Text = "Multi Tax Item Wise" Then
            If txtTaxIncusive.TextBox1.Text = "N" Then
                lblCalTaxOn.Enabled = True
                txtCalTaxOn.Visible = True
                Label28.Visible = True
                lblHideItmRate.Enabled = False
                txtHideItmRate.Visible = False
            Else
                lblCalTaxOn.Enabled = False
                txtCalTaxOn.Visible = False
                Label28.Visible = False
                lblHideItmRate.Enabled = True
                txtHideItmRate.Visible = True
            End If
        End If
        ' A final DoEvents processes pending paint messages so the new layout is drawn before
        ' control returns to the caller. Pending input events can also run at this point.
        Application.DoEvents()
    End Sub
End Class
