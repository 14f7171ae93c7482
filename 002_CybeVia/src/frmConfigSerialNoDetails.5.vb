' Sets up the serial-number entry window for one item. On load it builds a 32-column grid and
' shows only the columns that the serial-number settings in GlobalConstant.ConfInventoryVij turn
' on. It sizes the rows from the item's opening stock and fits the form's width to the visible
' columns. It then copies the item's master defaults into shared fields and passes MCSrno to
' LoadGridModify to fill the grid. ItemOpnValue, MainUnit, AltUnit, SubUnit, MCSrno and the
' tmpMaster values must be set before the form loads, because the load handler reads them straight
' away.
Imports System.Data.Odbc
Imports System.Drawing.Image
Imports System.Drawing.SystemIcons
Imports System.Drawing.Font


Partial Public Class frmConfigSerialNoDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the whole grid layout in a fixed order: names, widths, alignment, rows, visibility,
    ''' width fitting, defaults, data load, limit check, and sale price names last.
    ''' </summary>
    Private Sub frmConfigSerialNoDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every GrdTag_ constant is used as a column index, so each must be below 32 or the
        ' lookups below throw.
        KpGridW1.Grid.ColumnCount = 32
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
        KpGridW1.Grid.Columns(GrdTag_AutoSrNo).Name = "AutoSrNo"
        KpGridW1.Grid.Columns(GrdTag_Amount).Name = "Amount"

        ' MainQty, AutoSrNo and Amount get no width here. They are hidden further down, so they
        ' never count toward the fitted form width.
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

        ' Quantity and price columns are right-aligned and text columns left-aligned. SerialDate
        ' keeps the grid's default alignment.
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

        ' Rows follow the opening stock up to 30000; above 30000 just 100 rows are
        ' made. CInt rounds half to even, so 2.5 gives 2 rows and 3.5 gives 4, and a negative
        ' stock makes the RowCount assignment throw.
        If ItemOpnValue <= 30000 Then
            KpGridW1.Grid.RowCount = CInt(ItemOpnValue)
        Else
            KpGridW1.Grid.RowCount = 100
        End If
        ' NoOfSerialNumber keeps the full opening stock even when the grid is capped at 100 rows.
        NoOfSerialNumber = ItemOpnValue

        ' These three columns stay hidden under every setting.
        KpGridW1.Grid.Columns(GrdTag_AutoSrNo).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Amount).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = False

        ' All three sale price columns start hidden and open only when MaintainSalePrice is on.
        ' NumberofPriceFld 2 shows the first two, and any value other than 1, 2 or 3 leaves all
        ' three hidden.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False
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

        ' AltQty appears only when the alternate unit differs from the main unit, and SubQty only
        ' when the sub unit differs from the alternate unit. For example, main Box, alt Box and
        ' sub Piece shows SubQty but not AltQty.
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

        ' Label17 is not a grid column. It follows the MaintainImage setting on its own.
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainImage = True Then
            Label17.Visible = True
        Else
            Label17.Visible = False
        End If

        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.DateSrnoReceive = True Then
            KpGridW1.Grid.Columns(GrdTag_SerialDate).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_SerialDate).Visible = False
        End If
        ' Every description column is hidden first, so the loop below reopens exactly the
        ' configured number and no more.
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
            ' Opens the first DescriptionNumber description columns by offset from GrdTag_Desc1,
            ' which relies on the twenty description indexes being consecutive. A count of 0 runs
            ' no passes. The count is expected to stay within 20 and within the tmpDesSetting and
            ' udtInvSerialDescriptionDet bounds. Each opened column takes its configured caption
            ' as its name.
            For p1 As Integer = 0 To (GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.DescriptionNumber - 1)
                KpGridW1.Grid.Columns(GrdTag_Desc1 + p1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Desc1 + p1).Name = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(p1).Caption
                ' Packs the description's type, database flag and decimal places into one string
                ' joined by @@@@@, so splitting on that separator gives back the three parts in
                ' this order.
                tmpDesSetting(p1) = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(p1).DesType & "@@@@@" & _
                                    GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(p1).MaintainDatabase & "@@@@@" & _
                                    GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(p1).DecimalPlaces
            Next
        End If

        'Sl. No.
        For Each r As DataGridViewRow In KpGridW1.Grid.Rows
            ' Row headers are 1-based, so row index 0 shows 1. This runs after RowCount is set, so
            ' it numbers only the rows that exist at this point.
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next

        ' Adds up the widths of the columns that ended up visible and pads by 80. For example,
        ' serial 240 + date 100 + MRP 100 + supplier 200 gives 640 + 80 = 720. Five extra
        ' description columns would push the total past 755, so it is capped there.
        Dim NewWidth As Int64 = 0
        For i As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(i).Visible = True Then
                NewWidth = NewWidth + KpGridW1.Grid.Columns(i).Width
            End If
        Next
        KpGridW1.Width = CInt(NewWidth + 80)
        If KpGridW1.Width > 755 Then
            KpGridW1.Width = 755
        End If
        ' The buttons are placed from the grid's right edge. At width 720, Quit sits at 658 and
        ' Save at 585.
        cmdQuit.Left = KpGridW1.Width - 62
        cmdSave.Left = KpGridW1.Width - 135
        lblItem.Width = KpGridW1.Width + 50
        lblOpnStk.Width = KpGridW1.Width + 50
        lblTitle.Width = KpGridW1.Width
        lblBottom.Width = KpGridW1.Width
        ' The form is 70 wider than the grid. lblClose is pinned to the form's right edge, so this
        ' must follow the Me.Width assignment.
        Me.Width = KpGridW1.Width + 70
        lblClose.Left = Me.Width - lblClose.Width

        ' These defaults are copied before LoadGridModify runs. All three sale prices start from
        ' the same master sale price.
        ItmAlt = tmpMasterAltQty
        ItmSub = tmpMasterSubQty
        SalePrice1 = tmpMasterSalePrice
        SalePrice2 = tmpMasterSalePrice
        SalePrice3 = tmpMasterSalePrice
        MRP = tmpMasterMrp

        '========== Set data in grid ==========
        LoadGridModify(MCSrno)
        ' Over the limit, the grid has already been built with 100 rows and filled by
        ' LoadGridModify before this message shows. Close is then called from inside Load.
        If ItemOpnValue > 30000 Then
            YesNoClick = 0
            My.Forms.frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            ' Lets pending window messages run before the message text is set and the dialog
            ' opens.
            System.Windows.Forms.Application.DoEvents()
            My.Forms.frmMsgOk.lblTitle.Text = "Invalid Data !"
            My.Forms.frmMsgOk.lblMsg.Text = " Limit for item serial number rows in a single window is greater than 30000 not Allowed."
            ' ShowDialog with Me as owner blocks until the message is dismissed. Disposing it
            ' afterwards means the next My.Forms.frmMsgOk access creates a fresh instance.
            My.Forms.frmMsgOk.ShowDialog(Me)
            My.Forms.frmMsgOk.Dispose()
            Me.Close()
        End If
        Dim udtConfMisc3 As udtConfigMisc3
        udtConfMisc3 = LoadConfigMiscInfo3(7)

        ' The sale price columns take their configured names last, replacing the Sale Price 1 to 3
        ' names set at the top.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName1
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName2
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName3
    End Sub

    ''' <summary>
    ''' Despite its name, this handles cmdQuit and simply closes the form, with nothing saved here.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The close label does the same as the Quit button.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

End Class
