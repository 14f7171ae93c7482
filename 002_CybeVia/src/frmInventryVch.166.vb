' Builds a references menu on the inventory voucher form and then opens a modal reference dialog
' for each item on the current voucher. cmdReferences_Click fills ContextMenuStrip1 with entries
' whose Tag holds the action key. ContextMenuStrip1_ItemClicked1 switches on that Tag and queries
' Tran2 rows for the current FormID. It passes each item's totals, units and voucher context to
' frmVchItemRef or frmVchItemAdjRef. The dialogs open one after another; CompInfo.YesNoClick is
' reset to 0 before each one and read after it closes to decide whether to go on to the next item
' or stop.
Imports ADODB

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when a menu entry built by cmdReferences_Click is picked, and dispatches on the entry's
    ''' Tag rather than its display text. Quotation and order references walk grouped item totals
    ''' and show frmVchItemRef per item. The "Against" entries walk per-item detail totals and show
    ''' frmVchItemAdjRef.
    ''' </summary>
    Private Sub ContextMenuStrip1_ItemClicked1(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked

        Dim item As String
        ' Record type IDs are worked out from the voucher type plus the mode and type text boxes,
        ' then stored on vchData. Both branches below copy them into the dialogs from there. These
        ' lines run before the Try, so a failure here is not caught by it.
        Dim udtRectype As ModeTypeRectype.udtRectypeID = ModeTypeRectype.GetVchRectypeID(InventryVchtype, txtMode.TextBox1.Text, txtType2.TextBox1.Text)
        vchData.Rectype = udtRectype.newRectypeID
        vchData.RectypeAdjustID = udtRectype.AdjRectypeID
        ' The Tag is the same string that cmdReferences_Click stored. The Select below compares
        ' against it, and an entry with any other Tag does nothing.
        item = CType(e.ClickedItem.Tag, String)

        Try

            Select Case item

                Case "QuotationReferences", "OrderReferences"

                    Dim Rstmp As New ADODB.Recordset
                    ' Groups this form's Tran2 rows by item, material centre, units and conversion
                    ' factors, and sums main, alt and sub quantities including free quantities.
                    ' tmpsrno takes a srno from a row with the same item, and the outer select
                    ' orders by it. FormID has single quotes doubled, so a value like O'Neil stays
                    ' a single literal.
                    Rstmp = GALRAZO.GlobalConstant.C_EQ.RunTmpSqlQueryReturn(" select * from ( select  " & _
                                                                       "(select top 1 srno from tran2 as t2 where  t2.FormID = '" & Replace(FormID, "'", "''") & "' and t2.itemcode = tran2.itemcode  ) as tmpsrno, " & _
                                                                       " ItemCode,MatCentCode,ItemName,MCName,MainUnit,AltUnit,SubUnit ,  " & _
                                                                       "sum(MainQty+FreeMU) as MU , sum(AltQty+FreeAU) as AU , sum(SubQty+FreeSU) as SU  " & _
                                                                       ",ConFAU,ConFTypeAU ,ConFSU,ConFTypeSU" & _
                                                                       " from Tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' " & _
                                                                       "   group by ItemCode,MatCentCode,ItemName,MCName,MainUnit,AltUnit,SubUnit  " & _
                                                                       ",ConFAU,ConFTypeAU ,ConFSU,ConFTypeSU" & _
                                                                       "  ) as v order by tmpsrno", 1)

                    ' One pass per grouped item. Returning from the dialog with
                    ' CompInfo.YesNoClick still 0 ends the whole handler, not just this item.
                    Do While Not Rstmp.EOF

                        ' Reset before each dialog so the check after ShowDialog only reflects
                        ' what the user did in this dialog.
                        CompInfo.YesNoClick = 0
                        Dim VchCode As String

                        VchCode = InventryVchtype & "-" & txtMode.TextBox1.Text & "-" & txtType2.TextBox1.Text

                        With frmVchItemRef
                            .RecTypeID = vchData.Rectype
                            .RectypeAdjustID = vchData.RectypeAdjustID
                            .PartyCode = vchData.Party
                            .Vchtype = vchData.VchType
                            .ItemMasterCode = Rstmp.Fields("ItemCode").Value
                            .ItemGrpCode = GALRAZO.GlobalConstant.C_MS.MasterCode2ParGrpCode(Rstmp.Fields("ItemCode").Value)
                            .VchNo = txtVchNo.TextBox1.Text

                            .Dated = vchData.VchDate

                            .txtDate.TextDateBefore = vchData.VchDate
                            .txtDate.TextLoadDateFormat = GlobalConstant.ConfDefaultInfoVij.DateFormat

                            .Vchcode = ModVchCode
                            ' If the current grid row has no material centre code yet, it is
                            ' filled from the material-centre text box. This needs a current row
                            ' in KpGridW1.
                            If vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode = 0 Then
                                vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode = GALRAZO.GlobalConstant.C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
                            End If
                            .MCCode = vchData.MatCent

                            .BinCode = GALRAZO.GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent)
                            .tmpMethod = 1
                            ' The title checks run in order, and a later match overwrites an
                            ' earlier one. For example, type 31 first gets "Order Ref. No." at the
                            ' next check and then "Indent Ref. No." at the last one. Types
                            ' matching none of these keep the dialog's existing title.
                            If InventryVchtype = 27 Or InventryVchtype = 26 Then
                                .lblTitle.Text = "Quotation Ref. No."
                            End If
                            If InventryVchtype = 13 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Then
                                .lblTitle.Text = "Order Ref. No."
                            End If
                            If InventryVchtype = 32 Then
                                .lblTitle.Text = "Purchase Requisition Ref. No."
                            End If
                            If InventryVchtype = 31 Then
                                .lblTitle.Text = "Indent Ref. No."
                            End If

                            .MIRecType = vchData.MatIssRecType

                            .lblItem.Text = Rstmp.Fields("ItemName").Value & "  ( " & Rstmp.Fields("MCName").Value & " ) "
                            ' The absolute values are used only for the label text. For example,
                            ' MU = -4 shows as "Main Qty : 4". MainQty, AltQty and SubQty below
                            ' still receive the signed recordset values.
                            Dim MU As Double = Rstmp.Fields("MU").Value
                            Dim AU As Double = Rstmp.Fields("AU").Value
                            Dim SU As Double = Rstmp.Fields("SU").Value
                            If MU < 0 Then MU *= -1
                            If AU < 0 Then AU *= -1
                            If SU < 0 Then SU *= -1

                            ' The unit label depends on which units differ. If all three units
                            ' match, only the main quantity is shown. If main differs from alt but
                            ' alt equals sub, the alt quantity is added. If alt differs from sub,
                            ' all three are shown. Together these branches cover every combination
                            ' of non-null units.
                            If Rstmp.Fields("MainUnit").Value = Rstmp.Fields("AltUnit").Value And Rstmp.Fields("MainUnit").Value = Rstmp.Fields("SubUnit").Value Then
                                .lblOpnStk.Text = "Main Qty : " & MU & " " & GALRAZO.GlobalConstant.C_MS.MasterCode2Name(Rstmp.Fields("MainUnit").Value)
                            ElseIf Rstmp.Fields("MainUnit").Value <> Rstmp.Fields("AltUnit").Value And Rstmp.Fields("AltUnit").Value = Rstmp.Fields("SubUnit").Value Then
                                .lblOpnStk.Text = "Main Qty : " & MU & " " & GALRAZO.GlobalConstant.C_MS.MasterCode2Name(Rstmp.Fields("MainUnit").Value) & " (" & AU & " " & GALRAZO.GlobalConstant.C_MS.MasterCode2Name(Rstmp.Fields("AltUnit").Value) & ")"
                            ElseIf Rstmp.Fields("AltUnit").Value <> Rstmp.Fields("SubUnit").Value Then
                                .lblOpnStk.Text = "Main Qty : " & MU & " " & GALRAZO.GlobalConstant.C_MS.MasterCode2Name(Rstmp.Fields("MainUnit").Value) & " (" & AU & " " & GALRAZO.GlobalConstant.C_MS.MasterCode2Name(Rstmp.Fields("AltUnit").Value) & ") (" & SU & " " & GALRAZO.GlobalConstant.C_MS.MasterCode2Name(Rstmp.Fields("SubUnit").Value) & ") "
                            End If

                            ' The raw sums, which can be negative, go to the dialog along with
                            ' unit names and conversion data. The dialog gets both display text
                            ' and numbers.
                            .MainQty = Rstmp.Fields("MU").Value
                            .AltQty = Rstmp.Fields("AU").Value
                            .SubQty = Rstmp.Fields("SU").Value
                            .MainUnit = GALRAZO.GlobalConstant.C_MS.MasterCode2Name(Rstmp.Fields("MainUnit").Value)
                            .AltUnit = GALRAZO.GlobalConstant.C_MS.MasterCode2Name(Rstmp.Fields("AltUnit").Value)
                            .SubUnit = GALRAZO.GlobalConstant.C_MS.MasterCode2Name(Rstmp.Fields("SubUnit").Value)
                            .tmpAltContype = Rstmp.Fields("ConFTypeAU").Value
                            .tmpSubContype = Rstmp.Fields("ConFTypeSU").Value
                            .tmpConFAU = Rstmp.Fields("ConFAU").Value
                            .tmpConFSU = Rstmp.Fields("ConFSU").Value
                            .RecTypeID = vchData.Rectype
                            .RectypeAdjustID = vchData.RectypeAdjustID
                            .FormID = FormID
                            .JobRefcode = vchData.JobCardCode
                            .JobCardNoTrack = vchData.JobCardNo
                            .JobProcess = vchData.JobCardProcess

                            ' Items whose summed main quantity is zero are skipped without a
                            ' dialog. The loop then moves to the next item without checking
                            ' YesNoClick.
                            If Rstmp.Fields("MU").Value <> 0 Then

                                .ShowDialog()
                                .Dispose()

                                ' Still 0 means the dialog closed without setting YesNoClick.
                                ' Focus returns to KpGridW2, the form and Save are re-enabled, and
                                ' no further items are offered.
                                If CompInfo.YesNoClick = 0 Then
                                    KpGridW2.Focus()
                                    Me.Enabled = True
                                    cmdSave.Enabled = True
                                    Exit Sub
                                End If

                            End If
                        End With

                        Rstmp.MoveNext()

                    Loop

                Case "AgainstQuotationReferences", "AgainstOrderReferences"

                    Dim RsItemref As New ADODB.Recordset

                    ' The inner query sums quantities without free quantities, only for rows with
                    ' srno below 999, per item, centre and units. The outer query regroups on the
                    ' same columns. This recordset mainly supplies the item codes that drive the
                    ' detail query below.
                    RsItemref = GALRAZO.GlobalConstant.C_EQ.RunTmpSqlQueryReturn("select 0 as tmpsrno,sum(m) as mu,sum(a) as au,sum(s) as su,ItemCode,MatCentCode,ItemName,MCName,MainUnit,AltUnit,SubUnit  " & _
                                                                       "from(select ItemCode,MatCentCode,ItemName,MCName,MainUnit,AltUnit,SubUnit ,   " & _
                                                                       "sum(MainQty) as M , sum(AltQty) as A , sum(SubQty) as S  " & _
                                                                       "from Tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' and srno < 999 " & _
                                                                       " group by ItemCode,MatCentCode,ItemName,MCName,MainUnit,AltUnit,SubUnit" & _
                                                                       ") as v group by ItemCode,MatCentCode,ItemName,MCName,MainUnit,AltUnit,SubUnit", 1)

                    Do While Not RsItemref.EOF
                        Dim RsItemrefdetail As New ADODB.Recordset
                        ' For the current item code, this re-reads totals that include free
                        ' quantities across all srno values of this FormID. The item code is
                        ' concatenated without quotes, so it is treated as a numeric literal.
                        RsItemrefdetail = GALRAZO.GlobalConstant.C_EQ.RunTmpSqlQueryReturn(" select  ItemCode,MatCentCode,ItemName,MCName,MainUnit,AltUnit,SubUnit , " & _
                                                                           "sum(MainQty+FreeMU) as MU , sum(AltQty+FreeAU) as AU , sum(SubQty+FreeSU) as SU  " & _
                                                                           "from Tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' and itemcode = " & RsItemref.Fields("itemcode").Value & _
                                                                           "  group by ItemCode,MatCentCode,ItemName,MCName,MainUnit,AltUnit,SubUnit  ", 1)

                        Do While Not RsItemrefdetail.EOF

                            CompInfo.YesNoClick = 0

                            ' Set before the With block, alongside the other properties, so the
                            ' dialog has it before ShowDialog.
                            frmVchItemAdjRef.OpenVchType = 1
                            With frmVchItemAdjRef

                                .PartyCode = vchData.Party
                                .Vchtype = vchData.VchType
                                .ItemMasterCode = RsItemrefdetail.Fields("ItemCode").Value
                                .ItemGrpCode = GALRAZO.GlobalConstant.C_MS.MasterCode2ParGrpCode(RsItemrefdetail.Fields("ItemCode").Value)

                                .VchNo = txtVchNo.TextBox1.Text
                                .Dated = vchData.VchDate
                                .Vchcode = ModVchCode
                                ' Unlike the first branch, the material centre and default bin
                                ' come from the Tran2 row, not from vchData.MatCent.
                                .MCCode = RsItemrefdetail.Fields("MatCentCode").Value
                                .BinCode = GALRAZO.GlobalConstant.C_MS.MasterMC2BinDefCode(RsItemrefdetail.Fields("MatCentCode").Value)
                                .tmpMethod = 1

                                ' The title is chosen only for the listed voucher types. Between
                                ' the two "Against" entries, the tag decides whether it reads
                                ' orders or quotations.
                                If InventryVchtype = 13 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 9 Then
                                    If item = "AgainstOrderReferences" Then
                                        .lblTitle.Text = "Adjustment Against Orders"
                                    Else
                                        .lblTitle.Text = "Adjustment Against Quotations"
                                    End If
                                End If
                                .MIRecType = vchData.MatIssRecType


                                .lblItem.Text = RsItemrefdetail.Fields("ItemName").Value & "  ( " & RsItemrefdetail.Fields("MCName").Value & " ) "
                                ' Same sign handling as the first branch. The label shows
                                ' magnitudes, while MainQty, AltQty and SubQty get the signed
                                ' sums.
                                Dim MU As Double = RsItemrefdetail.Fields("MU").Value
                                Dim AU As Double = RsItemrefdetail.Fields("AU").Value
                                Dim SU As Double = RsItemrefdetail.Fields("SU").Value
                                If MU < 0 Then MU *= -1
                                If AU < 0 Then AU *= -1
                                If SU < 0 Then SU *= -1

                                If RsItemrefdetail.Fields("MainUnit").Value = RsItemrefdetail.Fields("AltUnit").Value And RsItemrefdetail.Fields("MainUnit").Value = RsItemrefdetail.Fields("SubUnit").Value Then
                                    .lblOpnStk.Text = "Main Qty : " & MU & " " & GALRAZO.GlobalConstant.C_MS.MasterCode2Name(RsItemrefdetail.Fields("MainUnit").Value)
                                ElseIf RsItemrefdetail.Fields("MainUnit").Value <> RsItemrefdetail.Fields("AltUnit").Value And RsItemrefdetail.Fields("AltUnit").Value = RsItemrefdetail.Fields("SubUnit").Value Then
                                    .lblOpnStk.Text = "Main Qty : " & MU & " " & GALRAZO.GlobalConstant.C_MS.MasterCode2Name(RsItemrefdetail.Fields("MainUnit").Value) & " (" & AU & " " & GALRAZO.GlobalConstant.C_MS.MasterCode2Name(RsItemrefdetail.Fields("AltUnit").Value) & ")"
                                ElseIf RsItemrefdetail.Fields("AltUnit").Value <> RsItemrefdetail.Fields("SubUnit").Value Then
                                    .lblOpnStk.Text = "Main Qty : " & MU & " " & GALRAZO.GlobalConstant.C_MS.MasterCode2Name(RsItemrefdetail.Fields("MainUnit").Value) & " (" & AU & " " & GALRAZO.GlobalConstant.C_MS.MasterCode2Name(RsItemrefdetail.Fields("AltUnit").Value) & ") (" & SU & " " & GALRAZO.GlobalConstant.C_MS.MasterCode2Name(RsItemrefdetail.Fields("SubUnit").Value) & ") "
                                End If

                                .MainQty = RsItemrefdetail.Fields("MU").Value
                                .AltQty = RsItemrefdetail.Fields("AU").Value
                                .SubQty = RsItemrefdetail.Fields("SU").Value

                                .RectypeAdjustID = vchData.RectypeAdjustID
                                .RectypeID = vchData.RectypeAdjustID
                                .FormID = FormID

                                ' There is no zero-quantity guard here, so every detail row opens
                                ' the dialog. Each one must set CompInfo.YesNoClick for the loop
                                ' to continue.
                                .ShowDialog()
                                .Dispose()

                                If CompInfo.YesNoClick = 0 Then
                                    KpGridW2.Focus()
                                    Me.Enabled = True
                                    cmdSave.Enabled = True
                                    Exit Sub
                                End If


                            End With
                            RsItemrefdetail.MoveNext()
                        Loop

                        RsItemref.MoveNext()

                    Loop

            End Select

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds ContextMenuStrip1 for the current voucher type and shows it at the mouse position.
    ''' Only types 26/27, 12/13 and 9/2 get entries. Each entry's Tag is the key that
    ''' ContextMenuStrip1_ItemClicked1 switches on, and its Text is only the visible caption.
    ''' </summary>
    Private Sub cmdReferences_Click(sender As System.Object, e As System.EventArgs) Handles cmdReferences.Click

        ' i tracks the index of the entry just added, so Tag and Text are set on that entry. For
        ' example, on type 12 with "Against Quote", the quotation entry is index 0 and the order
        ' entry is index 1.
        Dim i As Integer = 0

        ' Quotation voucher types offer only quotation references.
        If InventryVchtype = 26 Or InventryVchtype = 27 Then
            ContextMenuStrip1.Items.Clear()
            ContextMenuStrip1.Items.Add("QuotationReferences")
            ContextMenuStrip1.Items(i).Tag = "QuotationReferences"
            ContextMenuStrip1.Show(MousePosition.X, MousePosition.Y)
            ContextMenuStrip1.Items(i).Text = "Quotation References"
            i = i + 1
            ContextMenuStrip1.Show(Cursor.Position)
        ElseIf InventryVchtype = 12 Or InventryVchtype = 13 Then
            ' Order entries are optional: the quotation entry appears only when the type text
            ' reads exactly "Against Quote". "Order References" is always added after it.
            ContextMenuStrip1.Items.Clear()
            If txtType2.TextBox1.Text = "Against Quote" Then
                ContextMenuStrip1.Items.Add("AgainstQuotationReferences")
                ContextMenuStrip1.Items(i).Tag = "AgainstQuotationReferences"
                ContextMenuStrip1.Items(i).Text = "Quotation References"
                i = i + 1
            End If

            ContextMenuStrip1.Items.Add("OrderReferences")
            ContextMenuStrip1.Items(i).Tag = "OrderReferences"
            ContextMenuStrip1.Items(i).Text = "Order References"
            i = i + 1
            ContextMenuStrip1.Show(MousePosition.X, MousePosition.Y)
            ContextMenuStrip1.Show(Cursor.Position)
        ElseIf InventryVchtype = 9 Or InventryVchtype = 2 Then
            ' Entries depend on the exact type text. "Against Quote" adds the quotation entry,
            ' "Against Order" adds the order entry, and any other text leaves the menu with no
            ' entries before it is shown.
            ContextMenuStrip1.Items.Clear()
            If txtType2.TextBox1.Text = "Against Quote" Then
                ContextMenuStrip1.Items.Add("AgainstQuotationReferences")
                ContextMenuStrip1.Items(i).Tag = "AgainstQuotationReferences"
                ContextMenuStrip1.Items(i).Text = "Quotation References"
                i = i + 1
            End If
            If txtType2.TextBox1.Text = "Against Order" Then
                ContextMenuStrip1.Items.Add("AgainstOrderReferences")
                ContextMenuStrip1.Items(i).Tag = "AgainstOrderReferences"
                ContextMenuStrip1.Items(i).Text = "Order References"
                i = i + 1
            End If

            i = i + 1
            ContextMenuStrip1.Show(MousePosition.X, MousePosition.Y)
            ContextMenuStrip1.Show(Cursor.Position)
        End If
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub

    Private Sub txtNumber_Text_Validate(ByVal sender As Object) Handles txtNumber.Text_Validate

    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(sender As Object, e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        GrdTag_Qty = GrdTag_Qty
    End Sub

    Private Sub txtNumber_Text_OnLeave(ByVal sender As Object) Handles txtNumber.Text_OnLeave

    End Sub

    Private Sub lblAmt_Click(sender As System.Object, e As System.EventArgs) Handles lblAmt.Click

    End Sub

    Private Sub lblAmt_TextChanged(sender As System.Object, e As System.EventArgs) Handles lblAmt.TextChanged

    End Sub
End Class
