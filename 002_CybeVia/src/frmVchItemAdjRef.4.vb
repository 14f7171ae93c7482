' Lets the user allocate an item's quantity across reference numbers in a grid, then checks and
' saves that allocation for the calling voucher. On load it builds and names the grid columns,
' shows parameter columns from the item group's configuration, hides the alternate and sub
' quantity columns when units match, sizes the form to the visible columns, and then loads rows
' and totals. Saving runs the checks in a fixed order and stops at the first failure: duplicate
' reference numbers, per-reference quantity warnings, stored reference totals, and the total main
' quantity. Only then does it write through InsertGridMCChanges. CompInfo.YesNoClick carries each
' dialog's answer and, at the end, the result for the caller: 1 after a save, 0 on Escape.
Partial Public Class frmVchItemAdjRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any failed or declined check leaves through Exit Sub with the form still open. Only a full
    ''' pass reaches the write and Close, so the checks must stay ahead of InsertGridMCChanges.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click


        '...CODE FOR DUPLICATE REFERENCE NUMBER

        For IndRowNo As Integer = KpGridW1.Grid.CurrentCell.RowIndex - 1 To 0 Step -1
            ' Compares only the current row's Ref No with the rows above it, walking upward. For
            ' example, current row 3 is checked against rows 2, 1 and 0. Rows below the current
            ' row are not compared, and on row 0 the loop body never runs.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefNo).Value = KpGridW1.Grid.Rows(IndRowNo).Cells(GrdTag_RefNo).Value Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                System.Windows.Forms.Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Duplicate Ref No"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
                KpGridW1.Focus()
                Exit Sub
            End If

            ' A positive result from CheckVal_Qty shows the text left in MsgRefInformation as a
            ' Yes/No warning. YesNoClick is zeroed first, so closing the dialog without an answer
            ' counts as a refusal and stops the save.
            If CheckVal_Qty(MsgRefInformation, RectypeID, KpGridW1.Grid.Rows(IndRowNo).Cells(GrdTag_RefCode).Value, ItemMasterCode, FormID, Vchcode) > 0 Then
                CompInfo.YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo

                System.Windows.Forms.Application.DoEvents()
                frmMsgYesNo.lblTitle.Text = "Warning !"
                frmMsgYesNo.lblMsg.Text = MsgRefInformation
                Call frmMsgYesNo.ShowDialog(Me)
                ' An answer of 1 or 27 continues with the next row above. Any other value abandons
                ' the save.
                If CompInfo.YesNoClick = 1 Or CompInfo.YesNoClick = 27 Then
                    CompInfo.YesNoClick = 0
                    frmMsgYesNo.Dispose()

                    KpGridW1.Focus()
                Else
                    Exit Sub
                End If
            End If
        Next IndRowNo

        ''End of found issue


        For IndRowNo As Integer = 0 To KpGridW1.Grid.RowCount - 1
            ' Len of an empty or Nothing cell is 0, so the scan stops at the first row without a
            ' RefCode. Rows after a blank one are never checked.
            If Len(KpGridW1.Grid.Rows(IndRowNo).Cells(GrdTag_RefCode).Value) = 0 Then Exit For
            If CheckVal_Qty(MsgRefInformation, RectypeID, KpGridW1.Grid.Rows(IndRowNo).Cells(GrdTag_RefCode).Value, ItemMasterCode, FormID, Vchcode) > 0 Then
                CompInfo.YesNoClick = 0
                ' Production records get an OK dialog instead of the Yes/No one. If it leaves
                ' YesNoClick at 1 or 27, Continue For skips the Yes/No prompt below. Other record
                ' types fall through to that prompt.
                If RectypeID = enuRecordType.Production Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Warning !"
                    frmMsgOk.lblMsg.Text = MsgRefInformation
                    Call frmMsgOk.ShowDialog(Me)
                    If CompInfo.YesNoClick = 1 Or CompInfo.YesNoClick = 27 Then
                        CompInfo.YesNoClick = 0
                        frmMsgOk.Dispose()

                        KpGridW1.Focus()

                        Continue For
                    Else
                        Exit Sub
                    End If

                End If
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                System.Windows.Forms.Application.DoEvents()
                frmMsgYesNo.lblTitle.Text = "Warning !"
                frmMsgYesNo.lblMsg.Text = MsgRefInformation
                Call frmMsgYesNo.ShowDialog(Me)
                If CompInfo.YesNoClick = 1 Or CompInfo.YesNoClick = 27 Then
                    CompInfo.YesNoClick = 0
                    frmMsgYesNo.Dispose()

                    KpGridW1.Focus()

                Else
                    Exit Sub
                End If


            End If
        Next IndRowNo

        '.....Code for the Reference Qty

        Dim RsTmpGRid As New ADODB.Recordset
        RsTmpGRid.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim tmpMainQty As Double, tmpAltQty As Double, tmpSubQty As Double
        Dim cqlcmdrp As String
        ' Totals the stored main, alternate and sub quantities for each reference of this item
        ' under method 2 and the form's FormID. Single quotes in FormID are doubled to keep the
        ' SQL literal intact. Grouping also by Para1 to Para5 gives one reference several rows
        ' when its parameters differ, and each row is checked separately.
        cqlcmdrp = "SELECT refcode ,itemcode, sum(MainQty) as MQty, sum(AltQty) as AQty, sum(SubQty) as SQty,Para1,Para2,Para3,Para4,Para5 from vchitemref where FormID = '" & Replace(FormID, "'", "''") & "' and method = 2 and itemcode = " & ItemMasterCode & "  group by refcode,itemcode,Para1,Para2,Para3,Para4,Para5 "
        RsTmpGRid = C_EQ.RunTmpSqlQueryReturn(cqlcmdrp, 1)


        Do While RsTmpGRid.EOF() = False

            tmpMainQty = RsTmpGRid.Fields.Item("MQty").Value
            tmpAltQty = RsTmpGRid.Fields.Item("AQty").Value
            tmpSubQty = RsTmpGRid.Fields.Item("SQty").Value

            ' After CheckVal_Parameter returns a positive value, warningvalue decides the outcome.
            ' A value of 2 blocks the save outright, 1 asks Yes/No, and any other value lets the
            ' row pass. Unlike the earlier loops, here 27 counts as a refusal along with 0.
            If CheckVal_Parameter(MsgRefInformation, RectypeID, Vchcode, Trim(RsTmpGRid.Fields.Item("refcode").Value), Vchtype, ItemMasterCode, warningvalue, FormID) > 0 Then
                If warningvalue = 2 Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = MsgRefInformation
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    txtReference.Visible = False
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
                    KpGridW1.Focus()
                    ' The recordset is closed on each exit path out of the loop.
                    RsTmpGRid.Close()
                    Exit Sub
                ElseIf warningvalue = 1 Then
                    CompInfo.YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                    frmMsgYesNo.lblMsg.Text = MsgRefInformation
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()

                    If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                        txtReference.Visible = False
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
                        KpGridW1.Focus()
                        RsTmpGRid.Close()
                        Exit Sub
                    End If
                End If
            End If

            Select Case RectypeID
                Case enuRecordType.SellingOrder
                Case enuRecordType.GodownTransfer
                Case enuRecordType.PurchaseOrder
                Case enuRecordType.Sales
                Case enuRecordType.DeliveryNote
                Case enuRecordType.Purchase
                Case enuRecordType.PurchaseRateRevision
                Case enuRecordType.BillOfMaterial
            End Select

            ' The excess-quantity check is skipped for Invoice, BillOfMaterial, ProcessOrder,
            ' ProcessVoucher and StockAdjustment records. Every other type checks the summed
            ' quantities of this reference against the voucher and Dated.
            If RectypeID <> enuRecordType.Invoice And RectypeID <> enuRecordType.BillOfMaterial And RectypeID <> enuRecordType.ProcessOrder And _
            RectypeID <> enuRecordType.ProcessVoucher And RectypeID <> enuRecordType.StockAdjustment Then
                If CheckVchAdjQty_Excess(MsgRefInformation, tmpMainQty, tmpAltQty, tmpSubQty, _
                                                 Vchcode, Trim(RsTmpGRid.Fields.Item("refcode").Value), Dated, FormID) Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = MsgRefInformation
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    txtReference.Visible = False
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
                    KpGridW1.Focus()
                    RsTmpGRid.Close()
                    Exit Sub
                End If
            End If


            ' Without MoveNext the Do While never reaches EOF.
            RsTmpGRid.MoveNext()
        Loop
        RsTmpGRid.Close()

        ' Both totals go through KPQuantityFormat with the configured QtyDecimal before comparing.
        ' This makes the test work on the formatted values rather than on raw Doubles, which may
        ' carry stray digits.
        If GlobalConstant.KPQuantityFormat(MainQty, ConfInventoryVij.QtyDecimal) <> GlobalConstant.KPQuantityFormat(tmpItemMainQty, ConfInventoryVij.QtyDecimal) Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Total Main Quantity is not equal to the quantity adjusted. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            ' After a failure, the selection goes back to the first cell so editing restarts from
            ' the top.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
            KpGridW1.Focus()

            Exit Sub

        End If

        ' The allocation is written only after every check above has passed; each failure leaves
        ' earlier through Exit Sub. A failed write is shown and keeps the form open.
        Try
            InsertGridMCChanges()
        Catch ex As Exception
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = ex.Message
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            KpGridW1.Focus()
            Exit Sub
        End Try


        ' Setting 1 just before Close tells the opener that the allocation was written. The Escape
        ' path in the KeyDown handler sets 0 instead.
        CompInfo.YesNoClick = 1

        Close()

    End Sub
    ''' <summary>
    ''' Escape cancels with YesNoClick 0. Alt+S and F2 run the same save routine as the button, so
    ''' every check applies to them too.
    ''' </summary>
    Private Sub FrmDelevryNoteRef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            CompInfo.YesNoClick = 0
            Close()
        ElseIf (e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2) Then
            Call cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub FrmDelevryNoteRef_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The GrdTag_ constants are column indexes, so ColumnCount must cover the largest of them
        ' before any column is addressed.
        KpGridW1.Grid.ColumnCount = GrdTag_TotalColumn

        KpGridW1.Grid.Columns(GrdTag_RefNo).Name = "Ref No."
        KpGridW1.Grid.Columns(GrdTag_Param1).Name = "Param 1"
        KpGridW1.Grid.Columns(GrdTag_Param2).Name = "Param 2"
        KpGridW1.Grid.Columns(GrdTag_Param3).Name = "Param 3"
        KpGridW1.Grid.Columns(GrdTag_Param4).Name = "Param 4"
        KpGridW1.Grid.Columns(GrdTag_Param5).Name = "Param 5"
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Alt Qty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Sub Qty"
        KpGridW1.Grid.Columns(GrdTag_Price).Name = "Price"
        KpGridW1.Grid.Columns(GrdTag_Amount).Name = "Amount"
        KpGridW1.Grid.Columns(GrdTag_Date).Name = "Due Date"
        ' Hidden helper columns are named after their constants, while visible ones get display
        ' captions.
        KpGridW1.Grid.Columns(GrdTag_ItemCode).Name = "GrdTag_ItemCode"
        KpGridW1.Grid.Columns(GrdTag_MCCode).Name = "GrdTag_MCCode"
        KpGridW1.Grid.Columns(GrdTag_BinCode).Name = "GrdTag_BinCode"
        KpGridW1.Grid.Columns(GrdTag_Srno).Name = "GrdTag_Srno"
        ' This second name for the GrdTag_Price column overrides "Price", so the column ends up
        ' named GrdTag_Price.
        KpGridW1.Grid.Columns(GrdTag_Price).Name = "GrdTag_Price"
        KpGridW1.Grid.Columns(GrdTag_RefCode).Name = "GrdTag_RefCode"
        KpGridW1.Grid.Columns(GrdTag_ItemSrno).Name = "GrdTag_ItemSrno"

        KpGridW1.Grid.Columns(GrdTag_RefNo).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param1).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5).Width = 150
        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Date).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ItemCode).Width = 100
        KpGridW1.Grid.Columns(GrdTag_MCCode).Width = 100
        KpGridW1.Grid.Columns(GrdTag_BinCode).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Srno).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Price).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Amount).Width = 100

        KpGridW1.Grid.Columns(GrdTag_RefNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Date).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' Every parameter column starts hidden. The configuration block below re-shows only as
        ' many as are configured, and the unit checks may hide the AltQty and SubQty columns
        ' again.
        KpGridW1.Grid.Columns(GrdTag_RefNo).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = True
        KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Date).Visible = True
        KpGridW1.Grid.Columns(GrdTag_ItemCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MCCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BinCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Srno).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Price).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Amount).Visible = False
        KpGridW1.Grid.Columns(GrdTag_RefCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemSrno).Visible = False
        KpGridW1.Grid.Columns(GrdTag_V1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_V2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_V3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_V4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_V5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_V6).Visible = False
        KpGridW1.Grid.Columns(GrdTag_T1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_T2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_T3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_T4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_T5).Visible = False

        txtDate.TextDateBefore = Dated

        For Each GridRow As DataGridViewRow In KpGridW1.Grid.Rows
            ' Row headers are numbered from 1, so row index 0 shows "1".
            GridRow.HeaderCell.Value = String.Format("{0}", GridRow.Index + 1)
        Next

        Dim RsxItemInfo As GALRAZO.NewMasterService.udtMasterItem = GALRAZO.NewMasterService.LoadItemInfo_Vch(ItemMasterCode, "", False, 0, 9, Date.MinValue, 0, False, 0, False, False, 201, "", "", "", 1)
        ' Parameter columns appear only when parameter details are on in the inventory
        ' configuration and also enabled for this item.
        If ConfInventoryVij.ParameterDetails = True And RsxItemInfo.ParameterDet = True Then
            Dim rxItemGroupInfo As MasterStuctures.udtMasterItemGrp
            rxItemGroupInfo = LoadItemGrpMaster(RsxItemInfo.UnderGrp)
            ' Groups set up as ParameterMaster (type 0) load the common configuration (-1)
            ' instead of their own group code.
            If rxItemGroupInfo.ParameterConfigType = 0 Then ItemGrpCode = -1
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode
            ' ConfigNoOfParaDefine always takes the configured parameter count. ItemNoOfParaDefine
            ' is set only for groups of configuration type 1.
            ConfigNoOfParaDefine = ConfigParam.SrNo
            If rxItemGroupInfo.ParameterConfigType = 1 Then ItemNoOfParaDefine = ConfigParam.SrNo
            ' Depends on Param1 to Param5 having consecutive indexes, since the column is found as
            ' GrdTag_Param1 + i. With SrNo = 2, Param1 and Param2 are shown with captions 1 and 2.
            ' The matching tmpParaSetting entries hold the max character count and the predefine
            ' value joined by "@@@@@".
            For i As Integer = 0 To ConfigParam.SrNo - 1
                KpGridW1.Grid.Columns(GrdTag_Param1 + i).Visible = True

                If i = 0 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption1
                    tmpParaSetting(i) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1
                End If

                If i = 1 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption2
                    tmpParaSetting(i) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2
                End If

                If i = 2 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption3
                    tmpParaSetting(i) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3
                End If

                If i = 3 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption4
                    tmpParaSetting(i) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4
                End If

                If i = 4 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption5
                    tmpParaSetting(i) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5
                End If

            Next
        End If

        ' When the main and alternate units are the same, the alternate column and its total label
        ' are hidden.
        If MainUnit <> AltUnit Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
            lblAltQty.Visible = False
        End If

        ' The sub unit is compared with the alternate unit, not the main unit.
        If AltUnit <> SubUnit Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
            lblSubQty.Visible = False
        End If

        Dim TotalWidth As Long = 0
        ' Only visible columns add to the width. With all units equal and no parameters, Ref No,
        ' Main Qty and Due Date give 300, making the grid 380 wide and the form 450.
        For Ind As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(Ind).Visible = True Then
                TotalWidth = TotalWidth + KpGridW1.Grid.Columns(Ind).Width
            End If
        Next Ind

        KpGridW1.Width = TotalWidth + 80
        lblTitle.Width = KpGridW1.Width
        lblItem.Width = KpGridW1.Width
        lblOpnStk.Width = KpGridW1.Width
        lblBottom.Width = KpGridW1.Width
        Me.Width = KpGridW1.Width + 70

        cmdSave.Left = Me.Width / 2
        lblClose.Left = Me.Width - lblClose.Width
        ' This line overrides the earlier cmdSave.Left, placing Save just left of centre with a
        ' 5-pixel gap. Quit sits 98 to its right. With a 450-wide form and a 90-wide Save button,
        ' Save lands at 130 and Quit at 228.
        cmdSave.Left = (Me.Width / 2) - (cmdSave.Width + 5)
        cmdQuit.Left = cmdSave.Left + 98

        lblClose.Left = Me.Width - lblClose.Width
        ' Each total label lines up with its quantity column by adding the grid's Left to that
        ' column's cell rectangle in the current row. This needs a current row at this point. A
        ' hidden column yields an empty rectangle.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        ' Rows are loaded only after the column layout is final, and the totals are recalculated
        ' from the loaded rows.
        LoadGridBinModify()
        RecalculateGrid()


    End Sub

End Class
