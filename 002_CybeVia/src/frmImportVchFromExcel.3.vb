' Handles editing in a three-column mapping grid, the choice of voucher type, and the reset of
' import state shared across the form. A typed key or an Enter in grid columns 0–2 floats one
' overlay editor over the current cell: txtType for column 0, txtMaster for column 1, txtExcelFld
' for column 2. Validating the voucher type sets the form-level MasterVchType and InventryVchtype
' codes and fills the series, mode and type lists. It then loads matching series names from
' master1 into ListMaster. BlankField and BlankGrid clear the form-level field names and the grid
' rows.
Option Strict Off
Option Explicit On
Imports ADODB
Imports System.Data.OleDb
Imports System.Drawing.Font
Imports System.Drawing
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Partial Public Class frmImportVchFromExcel
    Inherits System.Windows.Forms.Form


    Private Sub txtVchType_Load(sender As Object, e As System.EventArgs) Handles txtVchType.Load

    End Sub
    ''' <summary>
    ''' Tab (9) and Enter (13) return at once, so RowColEnter handles them. Any other key in columns
    ''' 0–2 places that column's editor over the cell and starts it with the typed character. Left
    ''' is the cell left plus the grid left plus 26. Top is the cell top plus the grid top,
    ''' TabControl1.Top and 23. For example, a cell at (10, 40), a grid at (5, 30) and a tab top of
    ''' 20 give Left 41 and Top 113.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        Dim q As Rectangle
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If
        ' These three Ifs are separate, but the column index can match only one of them. A key in
        ' any other column opens no editor.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            txtType.TextBox1.Text = ""
            txtType.TextBox1.SelectionStart = 1
            ' Passing False for cutOverflow returns the whole cell rectangle even when the cell is
            ' partly scrolled out. The editor's width therefore always equals the full column
            ' width.
            q = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            txtType.Left = (q.Left + KpGridW1.Left + 26)
            txtType.Top = q.Top + KpGridW1.Top + TabControl1.Top + 23
            txtType.Width = q.Width
            txtType.Visible = True
            txtType.Focus()
            ' The pressed character becomes the editor's text so the keystroke is not lost when
            ' focus moves. SelectionStart 1 puts the caret after that one character, so further
            ' typing appends.
            txtType.TextBox1.Text = e.KeyChar
            txtType.TextBox1.SelectionStart = 1
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            txtMaster.TextBox1.Text = ""
            txtMaster.TextBox1.SelectionStart = 1
            q = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            txtMaster.Left = (q.Left + KpGridW1.Left + 26)
            txtMaster.Top = q.Top + KpGridW1.Top + TabControl1.Top + 23
            txtMaster.Width = q.Width
            txtMaster.Visible = True
            txtMaster.Focus()
            txtMaster.TextBox1.Text = e.KeyChar
            txtMaster.TextBox1.SelectionStart = 1
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
            txtExcelFld.TextBox1.Text = ""
            txtExcelFld.TextBox1.SelectionStart = 1
            q = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            txtExcelFld.Left = (q.Left + KpGridW1.Left + 26)
            txtExcelFld.Top = q.Top + KpGridW1.Top + TabControl1.Top + 23
            txtExcelFld.Width = q.Width
            txtExcelFld.Visible = True
            txtExcelFld.Focus()
            txtExcelFld.TextBox1.Text = e.KeyChar
            txtExcelFld.TextBox1.SelectionStart = 1
        End If

    End Sub
    ''' <summary>
    ''' Enter on an empty cell in columns 0–2 opens that column's editor blank instead of moving on.
    ''' Len of a Nothing cell value is 0, so a cell that was never set counts as empty. Enter on a
    ''' filled cell falls through to the cell-to-cell move at the end.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim q As Rectangle
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(0).Value) = 0 Then
            q = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            txtType.Left = (q.Left + KpGridW1.Left + 26)
            txtType.Top = q.Top + KpGridW1.Top + TabControl1.Top + 23
            txtType.Width = q.Width
            ' DoEvents runs before and after the editor is shown, so its new position and
            ' visibility are processed before Focus. SendKeys then delivers its space to the
            ' editor rather than to the grid.
            System.Windows.Forms.Application.DoEvents()
            txtType.Visible = True
            System.Windows.Forms.Application.DoEvents()
            txtType.Focus()
            txtType.TextBox1.Text = ""
            txtType.TextBox1.SelectionStart = 1
            ' A space keystroke goes to the now-focused editor, which has just been cleared, so it
            ' becomes the editor's only input.
            System.Windows.Forms.SendKeys.Send(" ")
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(1).Value) = 0 Then
            q = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            txtMaster.Left = (q.Left + KpGridW1.Left + 26)
            txtMaster.Top = q.Top + KpGridW1.Top + TabControl1.Top + 23
            txtMaster.Width = q.Width
            System.Windows.Forms.Application.DoEvents()
            txtMaster.Visible = True
            System.Windows.Forms.Application.DoEvents()
            txtMaster.Focus()
            txtMaster.TextBox1.Text = ""
            txtMaster.TextBox1.SelectionStart = 1
            System.Windows.Forms.SendKeys.Send(" ")
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(2).Value) = 0 Then
            q = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            txtExcelFld.Left = (q.Left + KpGridW1.Left + 26)
            txtExcelFld.Top = q.Top + KpGridW1.Top + TabControl1.Top + 23
            txtExcelFld.Width = q.Width
            System.Windows.Forms.Application.DoEvents()
            txtExcelFld.Visible = True
            System.Windows.Forms.Application.DoEvents()
            txtExcelFld.Focus()
            txtExcelFld.TextBox1.Text = ""
            txtExcelFld.TextBox1.SelectionStart = 1
            System.Windows.Forms.SendKeys.Send(" ")
            EnterKey_NotValid = True
        ElseIf e.KeyCode = Keys.Enter Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 2 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
            ElseIf KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
        End If
    End Sub
    Private Sub txtVchType_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles txtVchType.MouseMove

    End Sub
    ''' <summary>
    ''' Maps the voucher-type text to a numeric code: Material Received from Party gives 4, Purchase
    ''' 2, Sales 9, Open Job Card 42. Text that matches none of these leaves MasterVchType and
    ''' InventryVchtype at their previous values. Everything after this step then acts on those old
    ''' codes.
    ''' </summary>
    Private Sub txtVchType_Validated(sender As Object, e As System.EventArgs) Handles txtVchType.Validated
        Dim MyRs As ADODB.Recordset
        Dim Sql As String
        If (txtVchType.TextBox1.Text = "Material Received from Party") Then
            txtSeries.ListTextSeriesType = TextSeriesType.MaterialRecvFromParty
            MasterVchType = 4
            InventryVchtype = MasterVchType
        End If
        If (txtVchType.TextBox1.Text = "Purchase") Then
            txtSeries.ListTextSeriesType = TextSeriesType.PurchaseSeries
            MasterVchType = 2
            InventryVchtype = MasterVchType
        End If
        If (txtVchType.TextBox1.Text = "Sales") Then
            txtSeries.ListTextSeriesType = TextSeriesType.SalesSeries
            MasterVchType = 9
            InventryVchtype = MasterVchType
        End If

        If (txtVchType.TextBox1.Text = "Open Job Card") Then
            txtSeries.ListTextSeriesType = TextSeriesType.OpenJobCardSeries
            MasterVchType = 42
            InventryVchtype = MasterVchType
        End If

        ' The mode and type lists are emptied and the sale-type controls made visible before the
        ' Select Case. Each branch therefore starts from the same defaults. An InventryVchtype
        ' that matches no Case leaves both lists empty.
        txtMode.ListBox1.Items.Clear()
        txtType2.ListBox1.Items.Clear()
        txtSaleType.Visible = True
        lblSalePurType.Visible = True
        ' Each branch sets MasterVchType and the series type again from InventryVchtype. The
        ' series query below uses whichever code this leaves.
        Select Case InventryVchtype
            Case VchType.Purchase
                txtSeries.ListTextSeriesType = TextSeriesType.PurchaseSeries
                MasterVchType = 2
                txtSaleType.ListLoadType = ListLoadType.Purc_Type

                txtMode.ListBox1.Items.Clear()
                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"
            Case VchType.Sales
                txtSeries.ListTextSeriesType = TextSeriesType.SalesSeries
                MasterVchType = 9
                txtSaleType.ListLoadType = ListLoadType.Sale_Type

                txtMode.ListBox1.Items.Clear()
                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"
            Case VchType.OpenJobCard
                txtSeries.ListTextSeriesType = TextSeriesType.OpenJobCardSeries
                MasterVchType = 42
                ' A job card has no sale or purchase type, so that selector and its label are
                ' hidden.
                txtSaleType.Visible = False
                lblSalePurType.Visible = False
                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"
                txtMode.ListBox1.Items.Clear()
                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"
            ' Material receipt defaults to RGP with RGP and NRGP as choices. The configuration
            ' flags that follow add modes and change the default. The later flag wins: with both
            ' challan flags on, the default becomes Purchase Return Challan and the label reads
            ' Purchase Type.
            Case VchType.MaterialReceiveFromParty
                txtSeries.ListTextSeriesType = TextSeriesType.MaterialRecvFromParty
                MasterVchType = 4
                ' No Clear is needed before this Add because txtType2's list was emptied above the
                ' Select Case.
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"
                txtMode.Visible = True
                txtSaleType.Visible = False
                lblSalePurType.Visible = False
                txtMode.ListBox1.Items.Clear()
                txtMode.ListBox1.Items.Add("RGP - Returnable Goods")
                txtMode.ListBox1.Items.Add("NRGP - Non Returnable Goods")
                txtMode.TextBox1.Text = "RGP - Returnable Goods"
                txtMode.ListBox1.Text = "RGP - Returnable Goods"
                ' Sales Challan mode turns the sale-type selector back on and loads sale types
                ' into it.
                If GlobalConstant.ConfInventoryVij.EnableSalePurChallan Then
                    txtMode.Visible = True
                    txtSaleType.Visible = True
                    lblSalePurType.Visible = True
                    txtMode.ListBox1.Items.Add("Sales Challan")
                    txtMode.TextBox1.Text = "Sales Challan"
                    txtMode.ListBox1.Text = "Sales Challan"
                    lblSalePurType.Text = "Sale Type"
                    txtSaleType.ListLoadType = ListLoadType.Sale_Type
                End If
                ' Purchase challans add Purchase Return Challan and Challan Reversal. They switch
                ' the selector to purchase types, replacing any sale-type setup just made.
                If GlobalConstant.ConfInventoryVij.EnablePurcChallan Then
                    txtMode.Visible = True
                    txtSaleType.Visible = True
                    lblSalePurType.Visible = True
                    lblType2.Visible = True
                    If GlobalConstant.ConfInventoryVij.EnablePurcChallan = True Then
                        txtMode.ListBox1.Items.Add("Purchase Return Challan")
                    End If
                    txtMode.ListBox1.Items.Add("Challan Reversal")
                    txtMode.TextBox1.Text = "Purchase Return Challan"
                    txtMode.ListBox1.Text = "Purchase Return Challan"
                    lblSalePurType.Text = "Purchase Type"
                    txtSaleType.ListLoadType = ListLoadType.Purc_Type
                End If
                If VchType.MaterialReceiveFromParty = InventryVchtype And GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite Then
                    txtMode.ListBox1.Items.Add("Issued for Job Work")
                End If
                If VchType.MaterialReceiveFromParty = InventryVchtype And GlobalConstant.ConfInventoryVij.EnableJobWork Then
                    txtMode.ListBox1.Items.Add("Issued after Job Work")
                End If

                ' Against Open Work Order is offered only when both the global job-card setting
                ' and VchSer's EnableJobCardNo are on.
                If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If

                ' Type2 is shown only when it holds more than one entry. With only Direct there is
                ' nothing to choose, so it and its label are hidden.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If


        End Select
        ' Selects the series names stored in master1 whose mastertype is the voucher-series code
        ' and whose v3 equals MasterVchType, sorted by name. Both numbers are joined into the SQL
        ' text as plain values.
        Sql = "select name from master1 where mastertype = " & VchMasterType.VchSeries & " and v3 = " & MasterVchType & " order by name  "
        MyRs = New ADODB.Recordset
        ' The Recordset created on the line above is replaced by the one RunSqlQueryReturn
        ' returns. That returned recordset is the one read and closed below.
        MyRs = C_EQ.RunSqlQueryReturn(Sql, 1)
        ListMaster.ListBox1.Items.Clear()
        ' ListMaster is rebuilt from scratch, so it shows only series for the current voucher
        ' code. An empty result leaves it empty.
        Do While Not MyRs.EOF
            ListMaster.ListBox1.Items.Add(MyRs.Fields("name").Value)
            MyRs.MoveNext()
        Loop
        MyRs.Close()
    End Sub
    Private Sub ListMaster_Load(sender As System.Object, e As System.EventArgs) Handles ListMaster.Load

    End Sub


    ''' <summary>
    ''' Resets every form-level column-name, temporary, parameter and settlement field to an empty
    ''' string before a new mapping. This keeps values from an earlier import from carrying over.
    ''' tmpParameterSupplier_Code is numeric and goes to 0.
    ''' </summary>
    Private Sub BlankField()
        tmpPurchase_orgDateField = ""
        tmpOriginal_Purchase_GoodsDesc = ""
        tmpOrg_Purchase_BillNo = ""
        tmpDateField = ""
        ItemCode_Field = ""
        ItemMainQty_Field = ""
        ItemAltQty_Field = ""
        ItemSubQty_Field = ""
        NetAmt_Field = ""
        ListPriceMU_Field = ""
        AmtBeforeTax_Field = ""
        DisPer1_Field = ""
        DisAmt1_Field = ""
        Item_Group_Field = ""
        Item_MainUnit_Field = ""
        Item_AltUnit_Field = ""
        Item_SubUnit_Field = ""
        Item_TaxCategory_Field = ""
        Item_MC_Field = ""
        VchSeriesName_Field = ""
        SaleType_Field = ""
        ItemCode_TrackID_Field = ""
        ' ReDim without Preserve allocates a new ProcessField array with indices 0 to 30 and drops
        ' all earlier contents. ProcessField1 to ProcessField30 are separate variables and are
        ' cleared one by one below.
        ReDim ProcessField(30)
        ProcessField1 = ""
        ProcessField2 = ""
        ProcessField3 = ""
        ProcessField4 = ""
        ProcessField5 = ""
        ProcessField6 = ""
        ProcessField7 = ""
        ProcessField8 = ""
        ProcessField9 = ""
        ProcessField10 = ""
        ProcessField11 = ""
        ProcessField12 = ""
        ProcessField13 = ""
        ProcessField14 = ""
        ProcessField15 = ""
        ProcessField16 = ""
        ProcessField17 = ""
        ProcessField18 = ""
        ProcessField19 = ""
        ProcessField20 = ""
        ProcessField21 = ""
        ProcessField22 = ""
        ProcessField23 = ""
        ProcessField24 = ""
        ProcessField25 = ""
        ProcessField26 = ""
        ProcessField27 = ""
        ProcessField28 = ""
        ProcessField29 = ""
        ProcessField30 = ""
        CurrentProcessField = ""
        VchMode_Field = ""
        JobID_Field = ""
        tmpItemMainUnit = ""
        tmpItemAltUnit = ""
        tmpItemSubUnit = ""
        tmpItemGrp = ""
        tmpTaxCategory = ""
        tmpMC = ""
        tmpVoucher_SeriesValue = ""
        tmpVoucher_SaleTypeValue = ""
        tmpVoucher_JobID = ""
        tmpParameterName = ""
        tmpParameterHSN = ""
        tmpParameterTrackID = ""
        tmpParameterLotNo = ""
        tmpParameterSupplier = ""
        tmpParameterSupplier_Code = 0
        Item_Parameter1_Field = ""
        Item_Parameter2_Field = ""
        Item_Parameter3_Field = ""
        Item_Parameter4_Field = ""
        Item_Parameter5_Field = ""
        Item_Param_HSNNo_Field = ""
        Item_Param_TrackID_Field = ""
        Item_Param_LotNo_Field = ""
        Item_ParameterSupplier_Field = ""
        TaxAmt_Field = ""
        Settelment_CashAmount = ""
        Settelment_ChequeAmount = ""
        Settelment_Amount1 = ""
        Settelment_Amount2 = ""
        Settelment_Amount3 = ""
        Settelment_Amount4 = ""
        Settelment_Amount5 = ""
        Settelment_Amount6 = ""
        Settelment_Amount7 = ""
        Settelment_Amount8 = ""
        Settelment_Amount9 = ""
        Settelment_Amount10 = ""
        Settelment_Narration_Cheque = ""
        Settelment_Narration_Cash = ""
        Settelment_Narration1 = ""
        Settelment_Narration2 = ""
        Settelment_Narration3 = ""
        Settelment_Narration4 = ""
        Settelment_Narration5 = ""
        Settelment_Narration6 = ""
        Settelment_Narration7 = ""
        Settelment_Narration8 = ""
        Settelment_Narration9 = ""
        Settelment_Narration10 = ""
        Settelment_Account_Cheque = ""
        Settelment_Account_Party = ""
        Settelment_Account_Cash = ""
        Settelment_Account1 = ""
        Settelment_Account2 = ""
        Settelment_Account3 = ""
        Settelment_Account4 = ""
        Settelment_Account5 = ""
        Settelment_Account6 = ""
        Settelment_Account7 = ""
        Settelment_Account8 = ""
        Settelment_Account9 = ""
        Settelment_Account10 = ""
        UBC_No = ""
        Param_MRP = ""
        Param_SalesPrice1 = ""
        Param_SalesPrice2 = ""
        Param_SalesPrice3 = ""
        Param_Price = ""
        Param_Amount = ""
        Param_ListPrice = ""
        Param_Qty_Main = ""
        Param_Qty_Alt = ""
        Param_Qty_Sub = ""
    End Sub
    ''' <summary>
    ''' Clears cell values row by row and stops at the first row whose column 0 is empty. Mapped
    ''' rows are assumed to run without gaps from the top. Rows after a blank column-0 row keep
    ''' their values.
    ''' </summary>
    Private Sub BlankGrid()
        For I As Integer = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(I).Cells(0).Value) = 0 Then Exit For
            For J As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(I).Cells(J).Value = Nothing
            Next
        Next
        ' Row headers are renumbered from 1 for every grid row, including rows not cleared above.
        ' Row index 0 shows 1, index 4 shows 5.
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            R.HeaderCell.Value = String.Format("{0}", R.Index + 1)
        Next

    End Sub

End Class
