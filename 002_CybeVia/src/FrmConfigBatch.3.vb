' Sets up the batch configuration form when it loads. It builds the batch grid's columns, their
' names, widths and alignments, then shows or hides columns according to
' GlobalConstant.ConfInventoryVij.udtInvBatchDet and the item's MainUnit, AltUnit and SubUnit.
' Once the column layout is fixed, it loads rows through LoadGridBatchModify, lines the total
' labels up under their columns, sizes the form around the grid and calls RecalculateGrid. Finally
' it reads MasterBatch to decide whether batch numbers are automatic, and if so hands the next
' number, taken from the highest AutoNo in BatchDetails, to AutoGeneratenumber.
Partial Public Class FrmConfigBatch
    Inherits System.Windows.Forms.Form

    Private Sub FrmConfigBatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The GrdTag_ColmIndex constant serves as the column count, so every GrdTag_ index used
        ' below must be smaller than it, or the Columns lookups fail.
        KpGridW1.Grid.ColumnCount = GrdTag_ColmIndex

        ' Both the date validation and the earliest date accepted by txtDateB come from the
        ' CompanyInfoIxdatix.FYBegin value.
        DateValidation_Date = CompanyInfoIxdatix.FYBegin
        txtDateB.TextDateBefore = CompanyInfoIxdatix.FYBegin

        ' Lets pending window messages be handled before the long grid setup that follows.
        Application.DoEvents()

        ' TB holds txtDesc as its only element. That editor is hidden until something else shows
        ' it.
        TB = New KPTextBox() {txtDesc}
        TB(0).Visible = False

        Dim udtConfigMisc3 As MasterStuctures.udtConfigMisc3

        ' These captions are assigned to each column's Name property, so later code that looks
        ' columns up by name sees these strings. The description columns are renamed again further
        ' down.
        KpGridW1.Grid.Columns(GrdTag_Name).Name = "Batch Number"
        KpGridW1.Grid.Columns(GrdTag_DateWise).Name = "Date"

        KpGridW1.Grid.Columns(GrdTag_ManufDate).Name = "Mfg. Date"
        KpGridW1.Grid.Columns(GrdTag_ExpDate).Name = "Exp. Date"
        KpGridW1.Grid.Columns(GrdTag_MRP).Name = "MRP"


        ' The sale price column names come from the batch configuration rather than fixed text.
        ' They are assigned again after LoadConfigMiscInfo3 near the end of this handler.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName2
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName3

        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty."
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Alt Qty."
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Sub Qty."
        KpGridW1.Grid.Columns(GrdTag_Narr).Name = "Narration"

        KpGridW1.Grid.Columns(GrdTag_DrugLic1).Name = "DrugLic1"
        KpGridW1.Grid.Columns(GrdTag_DrugLic2).Name = "DrugLic2"
        KpGridW1.Grid.Columns(GrdTag_ManufactureName).Name = "ManufactureName"
        KpGridW1.Grid.Columns(GrdTag_SupplierName).Name = "SupplierName"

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

        ' Narration gets the widest column at 450. Batch number, manufacturer and supplier get
        ' 200, and every other column gets 100.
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

        ' Text and date columns are left-aligned, while money and quantity columns are
        ' right-aligned so digits line up.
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
        KpGridW1.Grid.Columns(GrdTag_Amount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim da As DataGridViewRow
        ' Numbers row headers from 1, using the zero-based row index plus one. This covers only
        ' the rows that exist at this point, before LoadGridBatchModify runs.
        For Each da In KpGridW1.Grid.Rows
            da.HeaderCell.Value = String.Format("{0}", (da.Index + 1))
        Next

        ' The MRP column is shown only when MaintainMRP is set.
        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainMRP = True Then
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = False

        End If

        ' All three sale price columns start hidden and are switched back on by PriceFld. For
        ' example, PriceFld 2 shows SalePrice1 and SalePrice2. A PriceFld outside 1 to 3, or
        ' MaintainSalePrice off, leaves all three hidden.
        KpGridW1.Grid.Columns(GrdTag_DateWise).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False

        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainSalePrice = True Then
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 1 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 2 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 3 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True
            End If
        End If

        ' Manufacture date, expiry date, narration, manufacturer and supplier columns are only
        ' hidden here when their Maintain flag is off. Otherwise they keep whatever visibility
        ' they already had.
        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainManuFacturingDate = False Then
            KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = False
        End If

        ' The AutoNumber column and both drug licence columns are always hidden on this form.
        KpGridW1.Grid.Columns(GrdTag_AutoNumber).Visible = False

        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainExpDate = False Then
            KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = False
        End If

        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainNarration = False Then
            KpGridW1.Grid.Columns(GrdTag_Narr).Visible = False
        End If

        KpGridW1.Grid.Columns(GrdTag_DrugLic1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_DrugLic2).Visible = False

        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainManufactureName = False Then
            KpGridW1.Grid.Columns(GrdTag_ManufactureName).Visible = False
        End If

        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainSupplier = False Then
            KpGridW1.Grid.Columns(GrdTag_SupplierName).Visible = False
        End If

        ' The alternate quantity column and its total label appear only when the alternate unit
        ' differs from the main unit.
        If MainUnit <> AltUnit Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
            lblAltQty.Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
            lblAltQty.Visible = False
        End If

        ' The sub quantity is compared against AltUnit, not MainUnit. The column and its label are
        ' shown when SubUnit and AltUnit differ.
        If SubUnit <> AltUnit Then
            lblSubQty.Visible = True
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True

        Else
            lblSubQty.Visible = False
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
        End If

        ' All twenty description columns are hidden first, so only those the configuration enables
        ' below end up visible.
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

        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainDescription = True Then
            Dim Loopvar As Integer

            ' Relies on Desc1 to Desc20 having consecutive column indices. For example, with
            ' NoOfDescription 3, Desc1 to Desc3 are shown and named with the configured captions.
            ' With 0, the loop does not run and all twenty stay hidden.
            For Loopvar = 0 To GlobalConstant.ConfInventoryVij.udtInvBatchDet.NoOfDescription - 1
                KpGridW1.Grid.Columns(GrdTag_Desc1 + Loopvar).Visible = True

                KpGridW1.Grid.Columns(GrdTag_Desc1 + Loopvar).Name = GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(Loopvar).Caption

                ' Packs three settings for this description into one string, DesType,
                ' MaintainDatabase and DecimalPlaces, joined by the "@@@@@" separator. Any reader
                ' has to split on that same separator and keep the order.
                tmpDesSetting(Loopvar) = GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(Loopvar).DesType & "@@@@@" & GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(Loopvar).MaintainDatabase & "@@@@@" & GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(Loopvar).DecimalPlaces

            Next
        End If

        ' Called only after every column is named, sized and has its visibility set. The label
        ' positioning right after it reads the grid's CurrentRow, so a current row must exist by
        ' then.
        LoadGridBatchModify(MCSrno)

        ' GetCellDisplayRectangle returns the cell's position inside the grid. Adding
        ' KpGridW1.Left shifts it into the container's coordinates, so each total label sits
        ' directly under its column with the same width.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblAmount.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAmount.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Width


        ' GridColumnSetting runs after the first label placement and before the form is resized.
        ' The labels are placed again below so they follow any column shift.
        GridColumnSetting()


        Dim GridRowSizeTotal As Long = 0
        Dim Loopvar1 As Integer
        For Loopvar1 = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(Loopvar1).Visible = True Then
                GridRowSizeTotal = GridRowSizeTotal + KpGridW1.Grid.Columns(Loopvar1).Width
            End If
        Next

        ' The form is sized to the grid plus 70, and the heading labels to the grid plus 50 or to
        ' the grid width. cmdSave.Left is set three times and only the last value remains.
        cmdSave.Left = KpGridW1.Width - (135)
        lblItem.Width = KpGridW1.Width + 50
        lblOpnStk.Width = KpGridW1.Width + 50
        lblTitle.Width = KpGridW1.Width
        Me.Width = KpGridW1.Width + 70

        cmdSave.Left = Me.Width / 2
        lblClose.Left = Me.Width - lblClose.Width

        ' Puts the save button just left of the form's centre. For example, a 1000-wide form and
        ' an 80-wide button give 500 - 85 = 415. lblClose is pinned to the right edge.
        cmdSave.Left = (Me.Width / 2) - (cmdSave.Width + 5)
        lblClose.Left = Me.Width - lblClose.Width

        ' Second placement of the total labels, using the final column layout and form size.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblAmount.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAmount.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Width

        ' The amount total label follows the Amount column's visibility.
        If KpGridW1.Grid.Columns(GrdTag_Amount).Visible = True Then
            lblAmount.Visible = True
        Else
            lblAmount.Visible = False
        End If

        ' Called only after the layout is final, once the grid's rows and columns are in place.
        RecalculateGrid()

        Application.DoEvents()

        udtConfigMisc3 = LoadConfigMiscInfo3(7)
        ' Re-applies the sale price column names after LoadConfigMiscInfo3 has run.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName2
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName3


        Dim MyRs1 As ADODB.Recordset
        Dim AutoStart As String
        MyRs1 = New ADODB.Recordset
        Dim SqlStr As String
        SqlStr = "SELECT *  FROM MasterBatch  "
        ' StartingNumber is reset before the MasterBatch rows are read, so values from an earlier
        ' load do not carry over.
        StartingNumber = ""

        MyRs1 = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        ' Every MasterBatch row overwrites AutomaticSerial and StartingNumber, so the last row
        ' read decides the result. An ItemBatchType of 1 also takes that row's structure code and
        ' starting number.
        Do While MyRs1.EOF = False
            If MyRs1.Fields("ItemBatchType").Value = 1 Then
                AutomaticSerial = True
                structureName_Code = MyRs1.Fields("structureName").Value
                StartingNumber = MyRs1.Fields("startingNumber").Value

            Else
                AutomaticSerial = False
                StartingNumber = 0

            End If
            MyRs1.MoveNext()
        Loop

        ' The next number is the highest AutoNo plus one, checked in two places. The first query
        ' goes through RunSqlQueryExecute and the second through RunTmpSqlQueryExecute. A NULL
        ' maximum, which happens when there are no rows, leaves the current value unchanged.
        If AutomaticSerial = True Then
            AutoStart = "select max(AutoNo) as tmpAutoStart from BatchDetails"
            MyRs1 = C_EQ.RunSqlQueryExecute(AutoStart, 1, 0, "")
            Do While MyRs1.EOF = False
                If Not IsDBNull(MyRs1.Fields("tmpAutoStart").Value) Then
                    StartingNumber = MyRs1.Fields("tmpAutoStart").Value + 1
                End If
                MyRs1.MoveNext()
            Loop

            AutoStart = "select max(AutoNo) as tmpAutoStart from BatchDetails "

            MyRs1 = C_EQ.RunTmpSqlQueryExecute(AutoStart, 1)
            Do While MyRs1.EOF = False
                If Not IsDBNull(MyRs1.Fields("tmpAutoStart").Value) Then
                    ' Keeps whichever source is higher. For example, if the first maximum is 41,
                    ' StartingNumber becomes 42. A second maximum of 57 then raises it to 58,
                    ' while a second maximum of 30 leaves it at 42.
                    If StartingNumber <= MyRs1.Fields("tmpAutoStart").Value Then
                        StartingNumber = MyRs1.Fields("tmpAutoStart").Value + 1
                    End If
                End If
                MyRs1.MoveNext()
            Loop
            ' A number is generated only when automatic serials are on and a positive structure
            ' code was read from MasterBatch.
            If structureName_Code > 0 Then AutoGeneratenumber(structureName_Code, StartingNumber)
        End If


    End Sub

End Class
