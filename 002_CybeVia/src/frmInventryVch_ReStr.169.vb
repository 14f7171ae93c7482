' Drives reference lookup on an inventory voucher form. A button builds a context menu whose
' entries depend on the voucher type and the chosen type text, and clicking an entry walks the
' voucher's Tran2 rows item by item, opening a modal reference or adjustment dialog for each. The
' Tag of the menu item is the key that links the two handlers. Between dialogs the shared
' CompInfo.YesNoClick flag decides whether the walk goes on: leaving it at zero stops the walk and
' re-enables the form and its save button. Binary comparison makes the Tag and type-text matches
' case-sensitive.
Option Compare Binary
Imports ADODB
Imports GALRAZO.InventryVoucherUDT
Imports VB = Microsoft.VisualBasic
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when a menu entry built by cmdReferences_Click is picked. First it refreshes the
    ''' voucher's record type IDs, then it branches on the entry's Tag. The reference branch opens
    ''' frmVchItemRef once per item row, and the against branch opens frmVchItemAdjRef once per item
    ''' and material centre row.
    ''' </summary>
    Private Sub ContextMenuStrip1_ItemClicked1(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        Dim _ModeTypeRecType As ModeTypeRectype.udtRectypeID
        ' The record type and adjustment IDs come from the voucher type plus the current mode and
        ' type texts. They are stored in vchData before either branch runs so that every dialog
        ' opened below receives the same pair.
        _ModeTypeRecType = ModeTypeRectype.GetVchRectypeID(Me.InventryVchtype, txtMode.TextBox1.Text, txtType2.TextBox1.Text)
        vchData.Rectype = _ModeTypeRecType.newRectypeID
        vchData.RectypeAdjustID = _ModeTypeRecType.AdjRectypeID

        ' The Tag, not the display Text, selects the branch. A Tag that matches neither Case list
        ' leaves the Select without doing anything.
        Dim xrectID As String = e.ClickedItem.Tag
        Try
            Select Case xrectID
                Case "QuotationReferences", "OrderReferences"
                    Dim rs As New Recordset
                    ' Sums each item's Tran2 rows for this form, grouped by material centre, units
                    ' and conversion factors, with free quantities added in. For example, two rows
                    ' for one item and centre with MainQty 4, FreeMU 1 and MainQty 3, FreeMU 0
                    ' give one row with MU 8. Rows are ordered by an srno taken from that item's
                    ' rows. Quotes in FormID are doubled so the value stays inside the SQL string
                    ' literal.
                    rs = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(" select * from ( select  " & _
                            "(select top 1 srno from tran2 as t2 where  t2.FormID = '" & Replace(FormID, "'", "''") & "' and t2.itemcode = tran2.itemcode  ) as tmpsrno, " & _
                            " ItemCode,MatCentCode,ItemName,MCName,MainUnit,AltUnit,SubUnit ,  " & _
                             "sum(MainQty+FreeMU) as MU , sum(AltQty+FreeAU) as AU , sum(SubQty+FreeSU) as SU  " & _
                            ",ConFAU,ConFTypeAU ,ConFSU,ConFTypeSU " & _
                             "from Tran2 where  FormID = '" & Replace(FormID, "'", "''") & "'    " & _
                            "group by ItemCode,MatCentCode,ItemName,MCName,MainUnit,AltUnit,SubUnit  ,ConFAU,ConFTypeAU ,ConFSU,ConFTypeSU  " & _
                            ") as v order by tmpsrno", 1)
                    Dim xid As String
                    Dim MR, AR, SR As Double
                    ' Each grouped row fills frmVchItemRef's public fields before the dialog is
                    ' shown, so all assignments must come before ShowDialog.
                    Do While Not rs.EOF

                        ' The flag is reset before each item so that only a nonzero value set
                        ' while the dialog is open lets the walk continue to the next row.
                        CompInfo.YesNoClick = 0
                        xid = InventryVchtype & "-" & txtMode.TextBox1.Text & "-" & txtType2.TextBox1.Text
                        frmVchItemRef.RecTypeID = vchData.Rectype
                        frmVchItemRef.RectypeAdjustID = vchData.RectypeAdjustID
                        frmVchItemRef.PartyCode = vchData.Party
                        frmVchItemRef.Vchtype = vchData.VchType
                        frmVchItemRef.ItemMasterCode = rs.Fields("ItemCode").Value
                        frmVchItemRef.ItemGrpCode = GlobalConstant.C_MS.MasterCode2ParGrpCode( _
                                                    rs.Fields("ItemCode").Value)
                        frmVchItemRef.VchNo = txtVchNo.TextBox1.Text
                        frmVchItemRef.Dated = vchData.VchDate
                        frmVchItemRef.txtDate.TextDateBefore = vchData.VchDate
                        frmVchItemRef.txtDate.TextLoadDateFormat = GlobalConstant.ConfDefaultInfoVij.DateFormat
                        frmVchItemRef.Vchcode = ModVchCode
                        ' Only the grid row under the cursor gets this default material centre,
                        ' looked up by the name in txtMatCent. With no current row nothing is set.
                        If Me.KpGridW1.Grid.CurrentRow IsNot Nothing AndAlso vchData.GridInfo(Me.KpGridW1.Grid.CurrentRow.Index).MatCentCode = 0 Then vchData.GridInfo(Me.KpGridW1.Grid.CurrentRow.Index).MatCentCode = GlobalConstant.C_MS.MasterName2Code(Me.txtMatCent.TextBox1.Text, 11, 0)
                        ' The dialog's material centre and default bin come from the voucher-level
                        ' MatCent, not from the row's MatCentCode.
                        frmVchItemRef.MCCode = vchData.MatCent
                        frmVchItemRef.BinCode = GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent)
                        frmVchItemRef.tmpMethod = 1
                        ' Later assignments override earlier ones. Voucher type 31 first matches
                        ' the order list and is then given "Indent Ref. No.", and types not listed
                        ' keep the dialog's existing title.
                        If InventryVchtype = 27 Or InventryVchtype = 26 Then frmVchItemRef.lblTitle.Text = "Quotation Ref. No."
                        If InventryVchtype = 13 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Then frmVchItemRef.lblTitle.Text = "Order Ref. No."
                        If InventryVchtype = 32 Then frmVchItemRef.lblTitle.Text = "Purchase Requisition Ref. No."
                        If InventryVchtype = 31 Then frmVchItemRef.lblTitle.Text = "Indent Ref. No."
                        frmVchItemRef.MIRecType = vchData.MatIssRecType
                        frmVchItemRef.lblItem.Text = rs.Fields("ItemName").Value & "  ( " & rs.Fields("MCName").Value & " ) "

                        ' The label shows magnitudes only. A summed MU of -5 is displayed as 5,
                        ' while the signed sums still go to MainQty, AltQty and SubQty below.
                        MR = rs.Fields("MU").Value
                        AR = rs.Fields("AU").Value
                        SR = rs.Fields("SU").Value
                        If MR < 0 Then MR = MR * (-1)
                        If AR < 0 Then AR = AR * (-1)
                        If SR < 0 Then SR = SR * (-1)
                        ' The unit label is chosen by how the three units compare. All equal shows
                        ' only the main quantity, main differing from alt with alt equal to sub
                        ' adds the alt quantity, and alt differing from sub shows all three
                        ' quantities with their unit names.
                        If rs.Fields("MainUnit").Value = rs.Fields("AltUnit").Value And _
                        rs.Fields("MainUnit").Value = rs.Fields("SubUnit").Value Then
                            frmVchItemRef.lblOpnStk.Text = "Main Qty : " & MR & " " & C_MS.MasterCode2Name( _
                                                        rs.Fields("MainUnit").Value)
                        Else
                            If rs.Fields("MainUnit").Value <> rs.Fields("AltUnit").Value And _
                            rs.Fields("AltUnit").Value = rs.Fields("SubUnit").Value Then
                                frmVchItemRef.lblOpnStk.Text = "Main Qty : " & MR & " " & C_MS.MasterCode2Name _
                                                            (rs.Fields("MainUnit").Value) & " (" & _
                                                             AR & " " & C_MS.MasterCode2Name _
                                                            (rs.Fields("AltUnit").Value) & ")"
                            Else
                                If rs.Fields("AltUnit").Value <> rs.Fields("SubUnit").Value Then
                                    frmVchItemRef.lblOpnStk.Text = "Main Qty : " & MR & " " & C_MS.MasterCode2Name _
                                                                (rs.Fields("MainUnit").Value) & " (" & _
                                                                 AR & " " & C_MS.MasterCode2Name _
                                                                (rs.Fields("AltUnit").Value) & ") (" & _
                                                                 SR & " " & C_MS.MasterCode2Name _
                                                             (rs.Fields("SubUnit").Value) & ") "
                                End If
                            End If
                        End If

                        ' These get the signed sums, not the absolute values used in the label.
                        frmVchItemRef.MainQty = rs.Fields("MU").Value
                        frmVchItemRef.AltQty = rs.Fields("AU").Value
                        frmVchItemRef.SubQty = rs.Fields("SU").Value
                        frmVchItemRef.MainUnit = C_MS.MasterCode2Name(rs.Fields("MainUnit").Value)
                        frmVchItemRef.AltUnit = C_MS.MasterCode2Name(rs.Fields("AltUnit").Value)
                        frmVchItemRef.SubUnit = C_MS.MasterCode2Name(rs.Fields("SubUnit").Value)
                        frmVchItemRef.tmpAltContype = rs.Fields("ConFTypeAU").Value
                        frmVchItemRef.tmpSubContype = rs.Fields("ConFTypeSU").Value
                        frmVchItemRef.tmpConFAU = rs.Fields("ConFAU").Value
                        frmVchItemRef.tmpConFSU = rs.Fields("ConFSU").Value
                        frmVchItemRef.RecTypeID = vchData.Rectype
                        frmVchItemRef.RectypeAdjustID = vchData.RectypeAdjustID
                        frmVchItemRef.FormID = FormID
                        frmVchItemRef.JobRefcode = vchData.JobCardCode
                        frmVchItemRef.JobCardNoTrack = vchData.JobCardNo
                        frmVchItemRef.JobProcess = vchData.JobCardProcess
                        ' Rows whose summed main quantity is exactly zero are skipped without a
                        ' dialog. A negative sum such as -5 still opens it, because this test uses
                        ' the raw value.
                        If rs.Fields("MU").Value <> 0 Then
                            frmVchItemRef.ShowDialog()
                            frmVchItemRef.Dispose()
                            ' Zero here means the dialog did not set the flag. The recordset is
                            ' closed, focus returns to the second grid, and the form and save
                            ' button are re-enabled before the handler leaves without visiting the
                            ' remaining rows.
                            If CompInfo.YesNoClick = 0 Then
                                rs.Close()
                                Me.KpGridW2.Focus()
                                Me.Enabled = True
                                Me.cmdSave.Enabled = True
                                Exit Sub
                            End If
                        End If
                        rs.MoveNext()
                    Loop
                    rs.Close()
                Case "AgainstQuotationReferences", "AgainstOrderReferences"
                    Dim r As New Recordset
                    'Get distinct items once
                    r = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("select 0 as tmpsrno,sum(m) as mu,sum(a) as au," & _
                    "sum(s) as su,ItemCode  from(select ItemCode," & _
                    "MatCentCode,ItemName,MCName,MainUnit,AltUnit,SubUnit ,   " & _
                      "sum(MainQty) as M , sum(AltQty) as A , sum(SubQty) as S  from Tran2 where " & _
                      " FormID = '" & Replace(FormID, "'", "''") & "' and srno < 999 " & _
                      " group by ItemCode,MatCentCode,ItemName,MCName,MainUnit,AltUnit,SubUnit" & _
                      ") as v group by ItemCode", 1)
                    ' The outer query yields one row per ItemCode, and only that code is read from
                    ' it. Its srno < 999 filter and its sums shape only which items are visited.
                    ' The inner query re-reads all of that item's rows.
                    While Not r.EOF
                        Dim r1 As New Recordset
                        ' For one item, sums quantities plus free quantities per material centre
                        ' and unit set, so an item held at two centres gives two rows and two
                        ' dialogs. Conversion factors are not read in this branch.
                        r1 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(" select  ItemCode,MatCentCode,ItemName,MCName," & _
                          "MainUnit,AltUnit,SubUnit , sum(MainQty+FreeMU) as MU , sum(AltQty+FreeAU) as AU , " & _
                          "sum(SubQty+FreeSU) as SU  from Tran2 where  FormID = '" & Replace(FormID, "'", "''") & "'" & _
                          " and itemcode = " & r.Fields("itemcode").Value & " " & _
                           " group by ItemCode,MatCentCode,ItemName,MCName,MainUnit,AltUnit,SubUnit  " _
                            , 1)

                        Dim MR, AR, SR As Double
                        While Not r1.EOF
                            ' The flag is cleared before each row, as in the reference branch, so
                            ' the adjustment dialog must set it for the walk to continue.
                            CompInfo.YesNoClick = 0
                            frmVchItemAdjRef.OpenVchType = 1
                            frmVchItemAdjRef.PartyCode = vchData.Party
                            frmVchItemAdjRef.Vchtype = vchData.VchType
                            frmVchItemAdjRef.ItemMasterCode = r1.Fields("ItemCode").Value
                            frmVchItemAdjRef.ItemGrpCode = GlobalConstant.C_MS.MasterCode2ParGrpCode( _
                                                           r1.Fields("ItemCode").Value)
                            frmVchItemAdjRef.VchNo = txtVchNo.TextBox1.Text
                            frmVchItemAdjRef.Dated = vchData.VchDate
                            frmVchItemAdjRef.Vchcode = ModVchCode
                            ' Unlike the reference branch, the material centre and default bin
                            ' come from this row's MatCentCode.
                            frmVchItemAdjRef.MCCode = r1.Fields("MatCentCode").Value
                            frmVchItemAdjRef.BinCode = GlobalConstant.C_MS.MasterMC2BinDefCode(r1.Fields("MatCentCode").Value)
                            frmVchItemAdjRef.tmpMethod = 1
                            ' The title is set only for the voucher types listed here and depends
                            ' on which Tag was clicked. Other types keep whatever title the dialog
                            ' already carries.
                            If InventryVchtype = 13 Or InventryVchtype = 12 Or InventryVchtype = 40 Or _
                            InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or _
                            InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or _
                            InventryVchtype = 6 Or InventryVchtype = 9 Then
                                If xrectID = "AgainstOrderReferences" Then
                                    frmVchItemAdjRef.lblTitle.Text = "Adjustment Against Orders"
                                Else
                                    frmVchItemAdjRef.lblTitle.Text = "Adjustment Against Quotations"
                                End If
                            End If


                            frmVchItemAdjRef.MIRecType = vchData.MatIssRecType
                            frmVchItemAdjRef.lblItem.Text = r1.Fields("ItemName").Value & "  ( " & r1.Fields("MCName").Value & " ) "

                            MR = r1.Fields("MU").Value
                            AR = r1.Fields("AU").Value
                            SR = r1.Fields("SU").Value
                            ' The absolute values are used only for the label text, as in the
                            ' reference branch.
                            If MR < 0 Then MR = MR * (-1)
                            If AR < 0 Then AR = AR * (-1)
                            If SR < 0 Then SR = SR * (-1)
                            If r1.Fields("MainUnit").Value = r1.Fields("AltUnit").Value And _
                            r1.Fields("MainUnit").Value = r1.Fields("SubUnit").Value Then
                                frmVchItemAdjRef.lblOpnStk.Text = "Main Qty : " & MR & " " & C_MS.MasterCode2Name( _
                                                            r1.Fields("MainUnit").Value)
                            Else
                                If r1.Fields("MainUnit").Value <> r1.Fields("AltUnit").Value And _
                                r1.Fields("AltUnit").Value = r1.Fields("SubUnit").Value Then
                                    frmVchItemAdjRef.lblOpnStk.Text = "Main Qty : " & MR & " " & C_MS.MasterCode2Name _
                                                                (r1.Fields("MainUnit").Value) & " (" & _
                                                                 AR & " " & C_MS.MasterCode2Name _
                                                                (r1.Fields("AltUnit").Value) & ")"
                                Else
                                    If r1.Fields("AltUnit").Value <> r1.Fields("SubUnit").Value Then
                                        frmVchItemAdjRef.lblOpnStk.Text = "Main Qty : " & MR & " " & C_MS.MasterCode2Name _
                                                                    (r1.Fields("MainUnit").Value) & " (" & _
                                                                     AR & " " & C_MS.MasterCode2Name _
                                                                    (r1.Fields("AltUnit").Value) & ") (" & _
                                                                     SR & " " & C_MS.MasterCode2Name _
                                                                 (r1.Fields("SubUnit").Value) & ") "
                                    End If
                                End If
                            End If

                            frmVchItemAdjRef.MainQty = r1.Fields("MU").Value
                            frmVchItemAdjRef.AltQty = r1.Fields("AU").Value
                            frmVchItemAdjRef.SubQty = r1.Fields("SU").Value
                            frmVchItemAdjRef.RectypeAdjustID = vchData.RectypeAdjustID
                            ' Both the adjustment and the record type fields receive the
                            ' adjustment ID here.
                            frmVchItemAdjRef.RectypeID = vchData.RectypeAdjustID

                            frmVchItemAdjRef.FormID = FormID
                            ' Every row opens the dialog, including rows whose summed quantity is
                            ' zero, because this branch has no nonzero check.
                            frmVchItemAdjRef.ShowDialog()
                            frmVchItemAdjRef.Dispose()
                            ' On a zero flag both the inner and the outer recordset are closed
                            ' before leaving, and the form and save button are re-enabled.
                            If CompInfo.YesNoClick = 0 Then
                                r1.Close()
                                r.Close()
                                Me.KpGridW2.Focus()
                                Me.Enabled = True
                                Me.cmdSave.Enabled = True
                                Exit Sub
                            End If
                            r1.MoveNext()
                        End While
                        r1.Close()
                        r.MoveNext()
                    End While
                    r.Close()
            End Select
        Catch ex As Exception
            ' Any exception inside either branch is shown in a message box, and the form and save
            ' button are re-enabled so the user can keep working.
            MsgBox(ex.Message)
            Me.Enabled = True
            Me.cmdSave.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds ContextMenuStrip1 for the current voucher type and shows it at the pointer. The Tag
    ''' given to each entry is the key that ContextMenuStrip1_ItemClicked1 switches on. Voucher
    ''' types outside the three groups get no menu.
    ''' </summary>
    Private Sub cmdReferences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReferences.Click
        ' Tracks the index of the entry just added, so that its Tag and Text can be set through
        ' Items(Srno).
        Dim Srno As Integer = 0
        ' Types 26 and 27 get only the quotation reference entry.
        If InventryVchtype = 26 Or InventryVchtype = 27 Then
            ContextMenuStrip1.Items.Clear()
            ContextMenuStrip1.Items.Add("QuotationReferences")
            ContextMenuStrip1.Items(Srno).Tag = "QuotationReferences"
            ContextMenuStrip1.Show(System.Windows.Forms.Control.MousePosition.X, System.Windows.Forms.Control.MousePosition.Y)
            ContextMenuStrip1.Items(Srno).Text = "Quotation References"
            Srno = Srno + 1
            ContextMenuStrip1.Show(System.Windows.Forms.Cursor.Position)
            Exit Sub
        ElseIf InventryVchtype = 12 Or InventryVchtype = 13 Then
            ContextMenuStrip1.Items.Clear()
            If Me.txtType2.TextBox1.Text = "Against Quote" Then
                ContextMenuStrip1.Items.Add("AgainstQuotationReferences")
                ContextMenuStrip1.Items(Srno).Tag = "AgainstQuotationReferences"
                ContextMenuStrip1.Items(Srno).Text = "Quotation References"
                Srno = Srno + 1
            End If
            ContextMenuStrip1.Items.Add("OrderReferences")
            ContextMenuStrip1.Items(Srno).Tag = "OrderReferences"
            ContextMenuStrip1.Items(Srno).Text = "Order References"
            Srno = Srno + 1
            ContextMenuStrip1.Show(System.Windows.Forms.Control.MousePosition.X, System.Windows.Forms.Control.MousePosition.Y)
            ContextMenuStrip1.Show(System.Windows.Forms.Cursor.Position)
            Exit Sub
        ElseIf InventryVchtype = 9 Or InventryVchtype = 2 Then
            ContextMenuStrip1.Items.Clear()
            If Me.txtType2.TextBox1.Text = "Against Quote" Then
                ContextMenuStrip1.Items.Add("AgainstQuotationReferences")
                ContextMenuStrip1.Items(Srno).Tag = "AgainstQuotationReferences"
                ContextMenuStrip1.Items(Srno).Text = "Quotation References"
                Srno = Srno + 1
            End If
            If Me.txtType2.TextBox1.Text = "Against Order" Then
                ContextMenuStrip1.Items.Add("AgainstOrderReferences")
                ContextMenuStrip1.Items(Srno).Tag = "AgainstOrderReferences"
                ContextMenuStrip1.Items(Srno).Text = "Order References"
                Srno = Srno + 1
            End If
            Srno = Srno + 1
            ContextMenuStrip1.Show(System.Windows.Forms.Control.MousePosition.X, System.Windows.Forms.Control.MousePosition.Y)
            ContextMenuStrip1.Show(System.Windows.Forms.Cursor.Position)
            Exit Sub
        End If

    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub
    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus

        GrdTag_Qty = GrdTag_Qty

    End Sub

    Private Sub lblAmt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAmt.Click

    End Sub

    Private Sub lblAmt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAmt.TextChanged

    End Sub
#If False Then ' staged item loader of another version: LoadNewItem_Grid_H1/H2 exist nowhere
    Private Sub LoadNewItem_Grid_HI()
        Dim L1 As System.Threading.Tasks.Task = System.Threading.Tasks.Task.Run(AddressOf Me.LoadNewItem_Grid_H1)
        System.Threading.Tasks.Task.WaitAll(L1)
        Dim M1 As System.Threading.Tasks.Task = System.Threading.Tasks.Task.Run(AddressOf Me.LoadNewItem_Grid_H2)
        System.Threading.Tasks.Task.WaitAll(M1)
    End Sub
#End If
End Class
