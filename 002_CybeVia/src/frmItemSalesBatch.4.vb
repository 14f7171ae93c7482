' Sets up and runs a batch-entry grid for an item sale. On load it names, sizes, aligns and shows
' or hides the grid's 43 columns from the batch settings in ConfInventoryVij.udtInvBatchDet and
' from the item's main, alt and sub units. It then loads the rows with LoadGridBatchModify,
' applies GridColumnSetting, sizes the form around the grid, recalculates, and lines the total
' labels up under their columns. A single floating text editor, txtDesc, starts hidden; on Enter
' it writes its text into the current cell and moves on to the next visible column, or wraps to
' the next row or to the Save button. Every column is reached through a GrdTag_ index, so each of
' those indexes must be below the column count set at the start of Load.
Partial Public Class frmItemSalesBatch
    Inherits System.Windows.Forms.Form


    Private Sub frmItemSalesBatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The column count has to be set before any Columns(GrdTag_...) lookup below, because
        ' every one of those indexes must fall inside the 43 columns created here.
        KpGridW1.Grid.ColumnCount = 43

        ' The list price starts as a copy of the master sale price, and this is done before any
        ' rows are loaded.
        tmpMasterListPrice = tmpMasterSalePrice

        Application.DoEvents()
        ' TB holds the form's floating editors; here that is only txtDesc, which is hidden at
        ' start.
        TB = {txtDesc}

        TB(0).Visible = False

        ' These first names act as defaults; the list price, price, sale price and description
        ' columns are renamed again further down, depending on the settings.
        KpGridW1.Grid.Columns(GrdTag_Method).Name = "Method"
        KpGridW1.Grid.Columns(GrdTag_Name).Name = "Batch Number"
        KpGridW1.Grid.Columns(GrdTag_ManufDate).Name = "Mfg. Date"
        KpGridW1.Grid.Columns(GrdTag_ExpDate).Name = "Exp. Date"
        KpGridW1.Grid.Columns(GrdTag_MRP).Name = "MRP"

        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty."
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Alt Qty."
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Sub Qty."

        KpGridW1.Grid.Columns(GrdTag_ListPrice).Name = "ListPrice"
        KpGridW1.Grid.Columns(GrdTag_Discount).Name = "Discount"
        KpGridW1.Grid.Columns(GrdTag_Markup).Name = "Markup"
        KpGridW1.Grid.Columns(GrdTag_GrdPrice).Name = "Price"
        KpGridW1.Grid.Columns(GrdTag_GrdAmount).Name = "Amount"


        ' ListPriceAppliedOn chooses the unit shown in the price headings: 0 is main, 1 is alt and
        ' 2 is sub. For example, 1 with an AltUnit of "Box" gives "List Price (Box)" and "Price
        ' (Box)". Any other value keeps the plain "ListPrice" and "Price" set above.
        If ListPriceAppliedOn = 0 Then
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Name = "List Price (" + MainUnit + ")"
            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Name = "Price (" + MainUnit + ")"
        ElseIf ListPriceAppliedOn = 1 Then
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Name = "List Price (" + AltUnit + ")"
            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Name = "Price (" + AltUnit + ")"
        ElseIf ListPriceAppliedOn = 2 Then
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Name = "List Price (" + SubUnit + ")"
            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Name = "Price (" + SubUnit + ")"
        End If

        KpGridW1.Grid.Columns(GrdTag_ManufactureName).Name = "ManufactureName"
        KpGridW1.Grid.Columns(GrdTag_SupplierName).Name = "SupplierName"
        KpGridW1.Grid.Columns(GrdTag_Narr).Name = "Narration"
        KpGridW1.Grid.Columns(GrdTag_Desc1).Name = "Desc1"
        KpGridW1.Grid.Columns(GrdTag_Desc2).Name = "Desc2"
        KpGridW1.Grid.Columns(GrdTag_Desc3).Name = "Desc3"
        KpGridW1.Grid.Columns(GrdTag_Desc4).Name = "Desc4"
        KpGridW1.Grid.Columns(GrdTag_Desc5).Name = "Desc5"
        KpGridW1.Grid.Columns(GrdTag_Desc6).Name = "Desc6"
        KpGridW1.Grid.Columns(GrdTag_Desc7).Name = "Desc7"
        KpGridW1.Grid.Columns(GrdTag_Desc8).Name = "Desc8"
        KpGridW1.Grid.Columns(GrdTag_Desc9).Name = "Desc9"
        KpGridW1.Grid.Columns(GrdTag_Desc10).Name = "Desc10"
        KpGridW1.Grid.Columns(GrdTag_Desc11).Name = "Desc11"
        KpGridW1.Grid.Columns(GrdTag_Desc12).Name = "Desc12"
        KpGridW1.Grid.Columns(GrdTag_Desc13).Name = "Desc13"
        KpGridW1.Grid.Columns(GrdTag_Desc14).Name = "Desc14"
        KpGridW1.Grid.Columns(GrdTag_Desc15).Name = "Desc15"
        KpGridW1.Grid.Columns(GrdTag_Desc16).Name = "Desc16"
        KpGridW1.Grid.Columns(GrdTag_Desc17).Name = "Desc17"
        KpGridW1.Grid.Columns(GrdTag_Desc18).Name = "Desc18"
        KpGridW1.Grid.Columns(GrdTag_Desc19).Name = "Desc19"
        KpGridW1.Grid.Columns(GrdTag_Desc20).Name = "Desc20"
        KpGridW1.Grid.Columns(GrdTag_Amount).Name = "Amount"

        ' The three sale price columns take their names from the configured batch sale price names
        ' rather than from fixed text.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = ConfInventoryVij.udtInvBatchDet.BatchSalePriceName2
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = ConfInventoryVij.udtInvBatchDet.BatchSalePriceName3

        KpGridW1.Grid.Columns(GrdTag_DateWise).Name = "Date"

        KpGridW1.Grid.Columns(GrdTag_DrugLic1).Name = "DrugLic1"
        KpGridW1.Grid.Columns(GrdTag_DrugLic2).Name = "DrugLic2"

        KpGridW1.Grid.Columns(GrdTag_Method).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Name).Width = 200
        KpGridW1.Grid.Columns(GrdTag_DateWise).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ManufDate).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ExpDate).Width = 100
        KpGridW1.Grid.Columns(GrdTag_MRP).Width = 100

        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = 100

        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Narr).Width = 450
        KpGridW1.Grid.Columns(GrdTag_DrugLic1).Width = 100
        KpGridW1.Grid.Columns(GrdTag_DrugLic2).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ManufactureName).Width = 200
        KpGridW1.Grid.Columns(GrdTag_SupplierName).Width = 200

        KpGridW1.Grid.Columns(GrdTag_Desc1).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc2).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc3).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc4).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc5).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc6).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc7).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc8).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc9).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc10).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc11).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc12).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc13).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc14).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc15).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc16).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc17).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc18).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc19).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc20).Width = 100

        KpGridW1.Grid.Columns(GrdTag_Name).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ManufDate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ExpDate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Narr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        KpGridW1.Grid.Columns(GrdTag_ListPrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Discount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Markup).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_GrdPrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_GrdAmount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Numbers the row headers from 1 (index 0 shows "1"). This runs before
        ' LoadGridBatchModify, so only rows that are already in the grid at this point get a
        ' number.
        For Each r As DataGridViewRow In KpGridW1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next

        ' GrdTag_Amount is always hidden; the amount the user sees is in the separate
        ' GrdTag_GrdAmount column.
        KpGridW1.Grid.Columns(GrdTag_Amount).Visible = False

        If ConfInventoryVij.udtInvBatchDet.MaintainMRP = True Then
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = False
        End If

        If ConfInventoryVij.udtInvBatchDet.MaintainDateWise = True Then
            KpGridW1.Grid.Columns(GrdTag_DateWise).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_DateWise).Visible = False
        End If

        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False

        ' Price starts hidden and MaintainSalePrice may show it. However, the MaintainRowWiseAmt
        ' block below sets its visibility again in both branches, so that later flag decides the
        ' final state.
        KpGridW1.Grid.Columns(GrdTag_GrdPrice).Visible = False

        If ConfInventoryVij.udtInvBatchDet.MaintainSalePrice = True Then
            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Visible = True
        End If


        ' Negative checks like this one only hide a column. When the flag is True the column keeps
        ' its default visibility.
        If Not ConfInventoryVij.udtInvBatchDet.MaintainManuFacturingDate = True Then
            KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = False
        End If

        If Not ConfInventoryVij.udtInvBatchDet.MaintainRowWiseAmt = True Then
            KpGridW1.Grid.Columns(GrdTag_GrdAmount).Visible = False
            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Visible = False
        Else
            KpGridW1.Grid.Columns(GrdTag_GrdAmount).Visible = True
            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Visible = True

        End If

        ' List price is shown if either MaintainDiscount or MaintainMarkup is on, and stays hidden
        ' only when both are off.
        KpGridW1.Grid.Columns(GrdTag_Discount).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Markup).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ListPrice).Visible = False

        If ConfInventoryVij.udtInvBatchDet.MaintainDiscount = True Then
            KpGridW1.Grid.Columns(GrdTag_Discount).Visible = True
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Visible = True
        End If

        If ConfInventoryVij.udtInvBatchDet.MaintainMarkup = True Then
            KpGridW1.Grid.Columns(GrdTag_Markup).Visible = True
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Visible = True
        End If


        If Not ConfInventoryVij.udtInvBatchDet.MaintainExpDate = True Then
            KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = False
        End If

        If Not ConfInventoryVij.udtInvBatchDet.MaintainNarration = True Then
            KpGridW1.Grid.Columns(GrdTag_Narr).Visible = False
        End If

        ' The two drug licence columns are always hidden here, whatever the settings say.
        KpGridW1.Grid.Columns(GrdTag_DrugLic1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_DrugLic2).Visible = False

        KpGridW1.Grid.Columns(GrdTag_ManufactureName).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SupplierName).Visible = False

        If ConfInventoryVij.udtInvBatchDet.MaintainManufactureName = True Then
            KpGridW1.Grid.Columns(GrdTag_ManufactureName).Visible = True
        End If

        If ConfInventoryVij.udtInvBatchDet.MaintainSupplier = True Then
            KpGridW1.Grid.Columns(GrdTag_SupplierName).Visible = True
        End If
        ' The alt quantity column and its total label are shown only when the alt unit differs
        ' from the main unit.
        If Not MainUnit = AltUnit Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
            lblAltQty.Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
            lblAltQty.Visible = False
        End If
        ' Sub quantity is compared with the alt unit, not the main unit. With main Pcs, alt Box
        ' and sub Box it is hidden; with main Pcs, alt Pcs and sub Strip it is shown.
        If Not SubUnit = AltUnit Then
            lblSubQty.Visible = True
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        Else
            lblSubQty.Visible = False
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
        End If

        ' All twenty description columns are hidden first, so that the loop below only has to
        ' reopen the configured ones.
        KpGridW1.Grid.Columns(GrdTag_Desc1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc6).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc7).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc8).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc9).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc10).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc11).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc12).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc13).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc14).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc15).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc16).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc17).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc18).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc19).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc20).Visible = False


        If ConfInventoryVij.udtInvBatchDet.MaintainDescription = True Then
            ' This relies on GrdTag_Desc1 to GrdTag_Desc20 being consecutive column indexes. With
            ' NoOfDescription 3, columns Desc1, Desc1+1 and Desc1+2 are shown and renamed to their
            ' captions, and tmpDesSetting(0..2) each get DesType, MaintainDatabase and
            ' DecimalPlaces joined by "@@@@@". With 0 the body never runs.
            For a As Integer = 0 To ConfInventoryVij.udtInvBatchDet.NoOfDescription - 1
                KpGridW1.Grid.Columns(GrdTag_Desc1 + a).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Desc1 + a).Name = ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(a).Caption
                tmpDesSetting(a) = ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(a).DesType & "@@@@@" & ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(a).MaintainDatabase & "@@@@@" & ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(a).DecimalPlaces
            Next
        End If

        Dim totCmWid As Long = 0
        Dim b As Integer
        For b = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(b).Visible = True Then
                totCmWid = totCmWid + KpGridW1.Grid.Columns(b).Width
            End If
        Next

        ' Rows are loaded only after every column's name, width and visibility is settled, and
        ' GridColumnSetting then runs on the loaded grid.
        LoadGridBatchModify(MCSrno)

        GridColumnSetting()
        ' cmdSave.Left is assigned twice; the later value, half the form width, is the one that
        ' holds. The form is made 70 wider than the grid, and lblClose sits against its right
        ' edge.
        cmdSave.Left = KpGridW1.Width - 135
        lblItem.Width = KpGridW1.Width + 50
        lblOpnStk.Width = KpGridW1.Width + 50
        lblTitle.Width = KpGridW1.Width
        Me.Width = KpGridW1.Width + 70
        cmdSave.Left = CInt(Me.Width / 2)
        lblClose.Left = Me.Width - lblClose.Width


        ' The grid is recalculated before the labels are placed, so the totals line up with the
        ' loaded rows.
        RecalculateGrid()

        ' Each total label is placed under its column using the current row's cell rectangle,
        ' shifted by the grid's own Left. This needs a current row: on an empty grid CurrentRow is
        ' Nothing and .Index throws. For a hidden column, GetCellDisplayRectangle returns an empty
        ' rectangle, so the label gets width 0 at the grid's left edge.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblAmount.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAmount.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Width


        ' lblAmount is made visible regardless of whether MaintainRowWiseAmt shows the amount
        ' column.
        lblAmount.Visible = True

        Application.DoEvents()

    End Sub


    ''' <summary>
    ''' Escape does nothing here. Enter commits the editor's text into the current cell and moves to
    ''' the next visible cell to the right; if there is none, it goes to column 0 of the next row,
    ''' or to Save on the last row.
    ''' </summary>
    Private Sub txtDesc_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.Text_KeyDown

        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            ' Suppressing the key keeps Enter from reaching the text box itself. EnterKey_NotValid
            ' is a form-level flag that is raised before focus returns to the grid.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            Dim TmpColumn, tmpArrIndx As Integer
            ' TmpColumn starts at the current column. If no visible column lies to the right, it
            ' stays equal to it and the row-wrap branch below is taken.
            TmpColumn = KpGridW1.Grid.CurrentCell.ColumnIndex

            ' Scans right for the first visible cell in the current row, and GoTo leaves the loop
            ' with tmpArrIndx on that column. If the scan finds nothing, the loop ends with
            ' tmpArrIndx equal to ColumnCount.
            For tmpArrIndx = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpArrIndx).Visible = True Then
                    TmpColumn = tmpArrIndx
                    GoTo NextCell
                End If
            Next

NextCell:
            txtDesc.Visible = False
            ' The text goes into the grid's current cell, so it must be written before focus or
            ' selection changes move CurrentCell.
            KpGridW1.Grid.CurrentCell.Value = txtDesc.TextBox1.Text
            txtDesc.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()

            ' For a DDMM date editor the text is written to the cell again after DoEvents.
            ' Otherwise the separate txtDate editor has its text cleared.
            If txtDesc.TextLoadType = TextLoadType.DateDDMMText Then
                KpGridW1.Grid.CurrentCell.Value = txtDesc.TextBox1.Text
            Else
                txtDate.TextBox1.Text = ""
            End If


            Application.DoEvents()

            ' VB ranks "=" above Not, and And above Or, so this reads (current column ≠ TmpColumn
            ' And current column ≠ 85) Or TmpColumn > 85. Example: current column 5 with next
            ' visible column 7 gives TmpColumn 7 and a move to cell 7. On the last visible column,
            ' TmpColumn equals the current column and control falls to the else branch.
            If Not KpGridW1.Grid.CurrentCell.ColumnIndex = TmpColumn And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 85 Or TmpColumn > 85 Then

                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpArrIndx)

                KpGridW1.Focus()
            Else
                ' On the last row focus moves to Save; on any other row the cursor wraps to column
                ' 0 of the next row.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Hides the editor once it loses focus. It has no Handles clause, so it runs only if it is
    ''' attached with AddHandler.
    ''' </summary>
    Private Sub txtDesc_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        txtDesc.Visible = False
    End Sub

    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ' Each time a cell gains focus, the selection colour in the grid's default style is set to
        ' silver, which applies to every cell, not just the focused one.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub


End Class
