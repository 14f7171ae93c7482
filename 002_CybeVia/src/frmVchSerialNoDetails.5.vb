' Builds a serial-number entry grid for one item when the form loads, then sizes the grid,
' buttons, labels and the form itself around the columns left visible. Which columns show depends
' on the serial-number settings in GlobalConstant.ConfInventoryVij.udtInvSerialNoDet and on how
' the item's main, alternate and sub units compare. Columns must be created, named and shown or
' hidden before the width sum runs, because the layout only counts visible columns. Shared
' quantity and price defaults are then set from master values, and LoadGridModify fills the rows
' for MCSrno. A request for more than 30000 rows ends in an error dialog and the form closing; the
' quit button and the close label simply close the form.
Partial Public Class frmVchSerialNoDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here: the 31 columns must exist before any GrdTag_ index is used, visibility
    ''' must be final before widths are summed, and the shared defaults are set before
    ''' LoadGridModify runs.
    ''' </summary>
    Private Sub frmConfigSerialNoDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Cnt As Integer
        Dim tmpMiscData3 As MasterStuctures.udtConfigMisc3
        Dim ColWidthTotals As Long
        Dim n As Integer
        Dim AryTxt() As String
        Dim Indx As Integer
        Dim iRow As DataGridViewRow
        txtDateB.TextDateBefore = Dated
        txtDateB.TextDateEnd = Dated

        ' The warranty label and text box show only when TrackWarrantyMonth is True, but
        ' WarrantyMonth is written into the text box in both branches, so the hidden box still
        ' holds the value.
        If TrackWarrantyMonth = True Then
            lblWarranty.Visible = True
            txtWarrantyMonth.Visible = True

            txtWarrantyMonth.TextBox1.Text = WarrantyMonth
            lblWarMonth.Visible = True
        Else
            lblWarranty.Visible = False
            txtWarrantyMonth.Visible = False

            txtWarrantyMonth.TextBox1.Text = WarrantyMonth
            lblWarMonth.Visible = False
        End If

        ' Creating 31 columns gives indexes 0 to 30, so every GrdTag_ constant used below must
        ' fall in that range or the Columns lookup throws ArgumentOutOfRangeException. Some of
        ' these names are overwritten later: the three sale price columns and any configured
        ' description columns.
        KpGridW1.Grid.ColumnCount = 31
        KpGridW1.Grid.Columns(GrdTag_SerialNum).Name = "Serial Number"
        KpGridW1.Grid.Columns(GrdTag_SerialDate).Name = "Date Receive"
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Maint Unit"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Alt Unit"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Sub Unit"
        KpGridW1.Grid.Columns(GrdTag_MRP).Name = "MRP"
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = "Sale Price 1"
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = "Sale Price 2"
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = "Sale Price 3"

        KpGridW1.Grid.Columns(GrdTag_Desc1).Name = "Description 1"
        KpGridW1.Grid.Columns(GrdTag_Desc2).Name = "Description 2"
        KpGridW1.Grid.Columns(GrdTag_Desc3).Name = "Description 3"
        KpGridW1.Grid.Columns(GrdTag_Desc4).Name = "Description 4"
        KpGridW1.Grid.Columns(GrdTag_Desc5).Name = "Description 5"
        KpGridW1.Grid.Columns(GrdTag_Desc6).Name = "Description 6"
        KpGridW1.Grid.Columns(GrdTag_Desc7).Name = "Description 7"
        KpGridW1.Grid.Columns(GrdTag_Desc8).Name = "Description 8"
        KpGridW1.Grid.Columns(GrdTag_Desc9).Name = "Description 9"
        KpGridW1.Grid.Columns(GrdTag_Desc10).Name = "Description 10"

        KpGridW1.Grid.Columns(GrdTag_Desc11).Name = "Description 11"
        KpGridW1.Grid.Columns(GrdTag_Desc12).Name = "Description 12"
        KpGridW1.Grid.Columns(GrdTag_Desc13).Name = "Description 13"
        KpGridW1.Grid.Columns(GrdTag_Desc14).Name = "Description 14"
        KpGridW1.Grid.Columns(GrdTag_Desc15).Name = "Description 15"
        KpGridW1.Grid.Columns(GrdTag_Desc16).Name = "Description 16"
        KpGridW1.Grid.Columns(GrdTag_Desc17).Name = "Description 17"
        KpGridW1.Grid.Columns(GrdTag_Desc18).Name = "Description 18"
        KpGridW1.Grid.Columns(GrdTag_Desc19).Name = "Description 19"
        KpGridW1.Grid.Columns(GrdTag_Desc20).Name = "Description 20"
        KpGridW1.Grid.Columns(GrdTag_Supplier).Name = "Supplier Name"


        ' Widths are in pixels. GrdTag_MainQty and GrdTag_AutoSrno keep the default width; both
        ' are hidden below, so they never enter the width total.
        KpGridW1.Grid.Columns(GrdTag_SerialNum).Width = 240
        KpGridW1.Grid.Columns(GrdTag_SerialDate).Width = 100
        KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_MRP).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = 100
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
        KpGridW1.Grid.Columns(GrdTag_Supplier).Width = 200

        ' Quantity and price columns are right-aligned and text columns left-aligned. The date and
        ' main-quantity columns keep the default alignment.
        KpGridW1.Grid.Columns(GrdTag_SerialNum).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Desc1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        KpGridW1.Grid.Columns(GrdTag_Desc11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc20).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Supplier).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' The grid gets one row per requested serial number, up to 30000. For example, 250 gives
        ' 250 rows, while 45000 gives only 100 rows, and the limit check further down then closes
        ' the form. ItemOpnValue must not be negative, since RowCount rejects negative values.
        If ItemOpnValue <= 30000 Then
            KpGridW1.Grid.RowCount = ItemOpnValue
        Else
            KpGridW1.Grid.RowCount = 100
        End If

        ' NoOfSerialNumber keeps the requested count even when the grid was capped at 100 rows.
        NoOfSerialNumber = ItemOpnValue
        ' Everything optional starts hidden, and the settings checks that follow switch columns
        ' back on.
        KpGridW1.Grid.Columns(GrdTag_AutoSrno).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False
        ' NumberofPriceFld reveals that many sale price columns. For example, 2 shows Sale Price 1
        ' and 2. Any value other than 1, 2 or 3 leaves all three hidden, even when
        ' MaintainSalePrice is True.
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainSalePrice = True Then
            If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 1 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 2 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 3 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True
            End If
        Else
            KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False
        End If

        ' Each extra quantity column appears only when its unit differs from the unit above it. If
        ' the main and alternate units match but the sub unit differs, only the Sub Unit column
        ' appears.
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainAltSubQty = True Then
            If MainUnit <> AltUnit Then
                KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
            Else
                KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
            End If
            If AltUnit <> SubUnit Then
                KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
            Else
                KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
            End If
        Else
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
        End If

        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainMRP = True Then
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = False
        End If

        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainNameofSupplier = True Then
            KpGridW1.Grid.Columns(GrdTag_Supplier).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_Supplier).Visible = False
        End If

        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.DateSrnoReceive = True Then
            KpGridW1.Grid.Columns(GrdTag_SerialDate).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_SerialDate).Visible = False
        End If

        ' All twenty description columns are hidden first, so only the configured count is shown
        ' again by the loop below.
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

        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainDescription = True Then
            ' GrdTag_Desc1 + Cnt depends on the description columns having consecutive indexes, so
            ' DescriptionNumber is expected to be 0 to 20. For example, 3 runs Cnt 0, 1 and 2,
            ' which shows Description 1 to 3 under their configured captions; 0 runs no pass at
            ' all.
            For Cnt = 0 To (GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.DescriptionNumber - 1)
                KpGridW1.Grid.Columns(GrdTag_Desc1 + Cnt).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Desc1 + Cnt).Name = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(Cnt).Caption
                ' Each tmpDesSetting entry packs DesType, MaintainDatabase and DecimalPlaces into
                ' one string joined by "@@@@@". Code that reads the entry has to split on that
                ' same separator and expect this order.
                tmpDesSetting(Cnt) = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(Cnt).DesType & "@@@@@" & _
                    GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(Cnt).MaintainDatabase & "@@@@@" & _
                    GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(Cnt).DecimalPlaces
            Next
        End If
        ' Row headers count from 1, so row index 0 shows "1". This runs after RowCount is set, so
        ' it only numbers the rows that exist at this point.
        For Each iRow In KpGridW1.Grid.Rows
            iRow.HeaderCell.Value = String.Format("{0}", iRow.Index + 1)
        Next

        ' Sorting is turned off for every column, so rows stay in entry order and match their
        ' header numbers.
        For Cnt = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(Cnt).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' Only visible column widths are added up. For example, with Serial Number 240, Date
        ' Receive 100 and MRP 100 visible, the total is 440. The grid then becomes 520 wide and
        ' the form 590.
        ColWidthTotals = 0
        For n = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(n).Visible = True Then
                ColWidthTotals = ColWidthTotals + KpGridW1.Grid.Columns(n).Width
            End If
        Next


        KpGridW1.Width = ColWidthTotals + 80

        ' The grid is capped at 755 pixels, which makes the form at most 825. Wider column sets
        ' have to scroll inside the grid.
        If KpGridW1.Width > 755 Then KpGridW1.Width = 755

        ' Both buttons are placed relative to the grid's right edge. With a 520-wide grid, Quit
        ' sits at 458 and Save at 385.
        cmdQuit.Left = KpGridW1.Width - 62
        cmdSave.Left = KpGridW1.Width - 135

        lblItem.Width = KpGridW1.Width + 50
        lblOpnStk.Width = KpGridW1.Width + 50
        lblTitle.Width = KpGridW1.Width
        lblBottom.Width = KpGridW1.Width
        Me.Width = KpGridW1.Width + 70
        ' The close label is right-aligned to the form, so it must come after the form width is
        ' set.
        lblClose.Left = Me.Width - lblClose.Width

        ' The alternate and sub quantities, all three sale prices and the MRP start from the
        ' master values. All three sale prices take the same tmpMasterSalePrice.
        ItmAlt = tmpMasterAltQty
        ItmSub = tmpMasterSubQty
        SalePrice1 = tmpMasterSalePrice
        SalePrice2 = tmpMasterSalePrice
        SalePrice3 = tmpMasterSalePrice
        MRP = tmpMasterMrp
        ' LoadGridModify runs only after the columns, their visibility and the defaults are all in
        ' place.
        LoadGridModify(MCSrno)
        ' The check runs after the grid has been built and loaded. YesNoClick is reset to 0, and
        ' frmMsgOk is shown modally with this form as owner, then disposed. DoEvents lets pending
        ' window messages run after the dialog image is set.
        If ItemOpnValue > 30000 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = " Limit for item serial number rows in a single window is greater than 30000 not Allowed."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' Close does not leave the Load handler, so the statements below still run before the
            ' form shuts.
            Me.Close()
        End If

        tmpMiscData3 = LoadConfigMiscInfo3(7)
        ' These configured names replace the "Sale Price 1" to "Sale Price 3" names assigned
        ' earlier.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName1
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName2
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName3
    End Sub

    ''' <summary>
    ''' The quit button only closes the form, without saving anything itself.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The close label acts as a second close button in the form's top-right corner, because its
    ''' position is tied to the form width during load.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub
End Class
