' Loads, checks and stages the serial numbers for one item line of a voucher, using a grid that
' holds one row per unit. LoadGridModify fills the grid from the stored VchItemSerialNumer rows
' for this form, voucher, item and bin, then proposes the next automatic number for the first
' empty row. cmdSave_Click checks that each row has a supplier, that the quantity is fully
' allocated, and that serials are not repeated in the grid or elsewhere, before it calls
' InsertGridChanges. InsertCheckGridChanges checks one candidate serial by staging it in
' TmpCheckItemSerialNumer. YesNoClick is shared with the message dialogs to carry their answers,
' and a save sets it to vbOK before the form closes.
Imports ADODB
Partial Public Class frmVchSerialNoDetails
    Inherits System.Windows.Forms.Form

    'maintain grid sno from frmvchdetails

    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)
        ' Counts the stored records read so far. After the loop it is the index of the first grid
        ' row past the loaded ones, which the automatic-number step checks.
        Dim cntItemStarting As Integer
        Dim tmpRs As Recordset
        Dim tmpRsSrno As Recordset
        Dim tmpSerialNo As String
        ' Holds structureName from a type-1 master row. It stays 0 when no such row exists, and
        ' then no number is generated.
        Dim tmpPreFix As Long
        Dim tmpAutoStartNo As Double
        tmpRs = New Recordset
        ' Rows are matched on form, item line, voucher type, item, voucher and bin, and ordered by
        ' GridSN so that record n lands in grid row n.
        tmpSerialNo = "SELECT *  FROM VchItemSerialNumer  where  FormID = '" & FormID & "' and   VchItemSN = " & ItemGridSrno & " and vchtype = " & VchType & " and ItemCode = " & ItemCode & " and  vchcode = " & tmpVchCode & " and  bincode = " & BINCode & " order by GridSN "
        cntItemStarting = 0

        tmpRs = C_EQ.RunTmpSqlQueryExecute(tmpSerialNo, 1)
        Do While Not tmpRs.EOF
            ' Reads at most MainQty records. With MainQty = 3 and five stored rows, rows 0 to 2
            ' are filled; cntItemStarting then reaches 3, 3 < 4 holds, and the loop exits.
            If MainQty < cntItemStarting + 1 Then
                Exit Do
            End If
            ' Records beyond the grid's last row are still counted but are not written.
            If cntItemStarting <= KpGridW1.Grid.RowCount - 1 Then
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_SerialNum).Value = tmpRs.Fields("SerialNo").Value
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_SerialDate).Value = Format(tmpRs.Fields("Dated").Value, "dd-MM-yyyy")
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(CDbl(tmpRs.Fields("AltQty").Value), 2)
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(CDbl(tmpRs.Fields("SubQty").Value), 2)
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_MRP).Value = KPCurrencyFormat(CDbl(tmpRs.Fields("MRP").Value), 2)
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(CDbl(tmpRs.Fields("SalePrice1").Value), 2)
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(CDbl(tmpRs.Fields("SalePrice2").Value), 2)
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(CDbl(tmpRs.Fields("SalePrice3").Value), 2)
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_Desc1).Value = tmpRs.Fields("Des1").Value
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_Desc2).Value = tmpRs.Fields("Des2").Value
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_Desc3).Value = tmpRs.Fields("Des3").Value
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_Desc4).Value = tmpRs.Fields("Des4").Value
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_Desc5).Value = tmpRs.Fields("Des5").Value
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_Desc6).Value = tmpRs.Fields("Des6").Value
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_Desc7).Value = tmpRs.Fields("Des7").Value
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_Desc8).Value = tmpRs.Fields("Des8").Value
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_Desc9).Value = tmpRs.Fields("Des9").Value
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_Desc10).Value = tmpRs.Fields("Des10").Value
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_Desc11).Value = tmpRs.Fields("Des11").Value
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_Desc12).Value = tmpRs.Fields("Des12").Value
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_Desc13).Value = tmpRs.Fields("Des13").Value
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_Desc14).Value = tmpRs.Fields("Des14").Value
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_Desc15).Value = tmpRs.Fields("Des15").Value
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_Desc16).Value = tmpRs.Fields("Des16").Value
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_Desc17).Value = tmpRs.Fields("Des17").Value
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_Desc18).Value = tmpRs.Fields("Des18").Value
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_Desc19).Value = tmpRs.Fields("Des19").Value
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_Desc20).Value = tmpRs.Fields("Des20").Value
                ' The table stores a supplier code, and the grid shows the name resolved from it.
                KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_Supplier).Value = C_MS.MasterCode2Name(CLng(tmpRs.Fields("Supplier").Value))
                ' There is one warranty box for the whole item, so each record overwrites it and
                ' the last one loaded wins.
                txtWarrantyMonth.TextBox1.Text = Val(tmpRs.Fields("WarrantyMonth").Value)
            End If
            cntItemStarting = cntItemStarting + 1
            tmpRs.MoveNext()
        Loop
        tmpRs.Close()
        Call MasterStuctures.GetItmSrnoDetails(ItemCode, FormID)
        ''LoadData For Automatic Serial Number 
        tmpRsSrno = New Recordset
        tmpSerialNo = "SELECT *  FROM MasterSerialNumer  where  FormID = '" & FormID & "' "
        tmpAutoStartNo = 0
        tmpRsSrno = C_EQ.RunTmpSqlQueryExecute(tmpSerialNo, 1)
        ' Every master row overwrites AutomaticSerial, so the last row decides it. The prefix and
        ' start are taken only from type-1 rows and are not cleared by a later non-type-1 row.
        Do While Not tmpRsSrno.EOF
            If tmpRsSrno.Fields("ItemSerialType").Value = 1 Then
                AutomaticSerial = True
                tmpPreFix = tmpRsSrno.Fields("structureName").Value
                tmpAutoStartNo = tmpRsSrno.Fields("startingNumber").Value
            Else
                AutomaticSerial = False
            End If
            tmpRsSrno.MoveNext()
        Loop
        tmpRsSrno.Close()
        ' A number is proposed only when a row follows the loaded ones and its serial cell is
        ' still empty.
        If cntItemStarting <= KpGridW1.Grid.RowCount - 1 Then
            If Len(KpGridW1.Grid.Rows(cntItemStarting).Cells(GrdTag_SerialNum).Value) = 0 Then
                ' When the master table has any AutoSrNo, its maximum plus one replaces the
                ' configured startingNumber, even if that result is lower.
                tmpRsSrno = C_EQ.RunSqlQueryExecute("select max(AutoSrNo) as tmpAutoStart from ItemSerialNumer ", 1, 0, "")
                Do While Not tmpRsSrno.EOF
                    If Not IsDBNull(tmpRsSrno.Fields("tmpAutoStart").Value) Then
                        tmpAutoStartNo = tmpRsSrno.Fields("tmpAutoStart").Value + 1
                    End If
                    tmpRsSrno.MoveNext()
                Loop
                tmpRsSrno.Close()
                ' This raises the start above numbers already staged for this form. Master max 40
                ' gives 41, and then a staged max of 45 gives 46. A staged max of 30 leaves it at
                ' 41.
                tmpRsSrno = C_EQ.RunTmpSqlQueryExecute("select max(AutoSrNo) as tmpAutoStart from VchItemSerialNumer where  FormID = '" & FormID & "' ", 1)
                Do While Not tmpRsSrno.EOF
                    If Not IsDBNull(tmpRsSrno.Fields("tmpAutoStart").Value) Then
                        If tmpAutoStartNo <= tmpRsSrno.Fields("tmpAutoStart").Value Then
                            tmpAutoStartNo = tmpRsSrno.Fields("tmpAutoStart").Value + 1
                        End If
                    End If
                    tmpRsSrno.MoveNext()
                Loop
                tmpRsSrno.Close()
                ' No type-1 configuration means tmpPreFix is 0, and no number is generated.
                If tmpPreFix > 0 Then
                    AutoGeneratenumber(tmpPreFix, tmpAutoStartNo)
                End If
            End If
        End If
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        ' While drag is set, the form follows the cursor, offset by the stored mousex and mousey.
        If Me.drag = True Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - Me.mousey
            Me.Left = System.Windows.Forms.Cursor.Position.X - Me.mousex
        End If
    End Sub
    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        Me.drag = False
    End Sub

    Private Sub frmConfigSerialNoDetails_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    Private Sub frmConfigSerialNo1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape asks for confirmation only when the first cell holds data. With an empty grid it
        ' closes at once.
        If e.KeyCode = System.Windows.Forms.Keys.Escape And KpGridW1.Grid.Rows(0).Cells(0).Value <> Nothing Then
            ' YesNoClick is cleared first, so any value read after the dialog comes from this
            ' dialog.
            YesNoClick = Nothing
            frmMsgYesNo.MsgImg.Image = My.Resources.save
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.tmpYesNo = True
            frmMsgYesNo.lblTitle.Text = "Quit ?"
            frmMsgYesNo.MsgImg.Text = "Quit ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            ' Escape or no answer from the dialog keeps the form open.
            If YesNoClick = vbKeyEscape Or YesNoClick = vbNullString Then
                Exit Sub
            Else
                YesNoClick = Nothing
                Me.Close()
                e.Handled = True
            End If
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If

        ' The save and generate shortcuts work only while cmdSave is enabled.
        If cmdSave.Enabled = False Then
            Exit Sub
        End If

        ' Ctrl+S, Alt+S and F2 all save.
        If (e.KeyCode = System.Windows.Forms.Keys.S And e.Control) Or (e.KeyCode = System.Windows.Forms.Keys.S And e.Alt) Or (e.KeyCode = System.Windows.Forms.Keys.F2 And cmdSave.Enabled = True) Then
            cmdSave_Click(sender, e)
        End If

        ' Ctrl+G or Alt+G runs the same handler as the generate button.
        If (e.Control And e.KeyCode = System.Windows.Forms.Keys.G) Or (e.Alt And e.KeyCode = System.Windows.Forms.Keys.G) Then
            cmdGenNumber_Click(sender, e)
        End If

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim i As Integer
        Dim f As Integer
        ' Finds the first row with a blank first cell. If none is blank, the loop leaves i at
        ' RowCount.
        For i = 1 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then
                Exit For
            End If
        Next
        ' i becomes the last filled row. With RowCount 5 and rows 0 to 2 filled, i is 3 and then
        ' 2. With every row filled, i is 5 and then 4, which equals RowCount - 1 and means full
        ' allocation.
        i = i - 1
        ' Checks rows up to the first blank serial. A blank supplier is rejected only when that
        ' column is visible, and focus moves to the offending cell.
        For f = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(f).Cells(GrdTag_SerialNum).Value = Nothing Then
                Exit For
            End If
            If Len(KpGridW1.Grid.Rows(f).Cells(GrdTag_Supplier).Value) = 0 And KpGridW1.Grid.Rows(f).Cells(GrdTag_Supplier).Visible = True Then
                YesNoClick = Nothing
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                System.Windows.Forms.Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Supplier Name are not allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(f).Cells(GrdTag_Supplier)
                Exit Sub
            End If
        Next
        'For Full Qty Allocation
        If (KpGridW1.Grid.RowCount - 1 <> i) And GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.FullQtyAllocation = True Then
            YesNoClick = Nothing
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            System.Windows.Forms.Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Can't Save - serial numbers Less than the opening quantity are not allowed."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            KpGridW1.Focus()
            Exit Sub
        End If

        ' When FullQtyAllocation is off, the user may confirm a partial save. Escape or no answer
        ' aborts it.
        If (KpGridW1.Grid.RowCount - 1 <> i) And GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.FullQtyAllocation = False Then
            YesNoClick = Nothing
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            System.Windows.Forms.Application.DoEvents()
            frmMsgYesNo.lblTitle.Text = "Invalid Data !"
            frmMsgYesNo.lblMsg.Text = "Non-Matching of serial number as per opening. Do you want to save partial serial number information."
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = vbNullString Or YesNoClick = vbKeyEscape Then
                KpGridW1.Focus()
                Exit Sub
            End If
        End If

        ' The in-grid duplicate scan covers every filled row of the grid and
        ' compares column 0. The message names the later of the two rows, one-based.
        For x = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(x).Cells(0).Value = Nothing Then
                Exit For
            End If
            For y = x + 1 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(y).Cells(0).Value = Nothing Then
                    Exit For
                Else
                    ' For serials A, B, A the inner loop matches at y = 2, and the message reads
                    ' "Duplicate Serial No : 3.".
                    If KpGridW1.Grid.Rows(y).Cells(0).Value = KpGridW1.Grid.Rows(x).Cells(0).Value Then
                        YesNoClick = Nothing
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        System.Windows.Forms.Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Duplicate Serial No : " & y + 1 & "."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
            Next
        Next

        'Added 14 Dec For Duplicate serial Check
        For x = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(x).Cells(GrdTag_SerialNum).Value = Nothing Then
                Exit For
            Else
                ' Each filled serial is passed to IsSerialDuplicate with this voucher, type, item
                ' and item line. This message shows the serial text instead of a row number.
                If MasterStuctures.IsSerialDuplicate(KpGridW1.Grid.Rows(x).Cells(GrdTag_SerialNum).Value, tmpVchCode, VchType, ItemCode, ItemGridSrno) Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Duplicate Serial No : " & KpGridW1.Grid.Rows(x).Cells(GrdTag_SerialNum).Value
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If
        Next
        ' Runs only after every check has passed. vbOK then tells the caller the grid was saved.
        Call InsertGridChanges()
        YesNoClick = vbOK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Returns True when StartingNumber, meant for grid row rowIndex, would repeat a serial already
    ''' in use. MsgBoxString then holds the ItemCode of the item that owns it, or 0 when none is
    ''' found.
    ''' </summary>
    Private Function InsertCheckGridChanges(ByRef rowIndex As Integer, ByRef StartingNumber As String) As Boolean
        ' Any failure jumps to the end and is raised again to the caller.
        On Error GoTo exit_out
        Dim tmpRs As Recordset
        Dim tmprRs1 As Recordset
        Dim findRowQry As String
        Dim findRowNo As Integer
        Dim tmpRsChk As Recordset
        Dim tmpSql As String

        InsertCheckGridChanges = False
        MsgBoxString = 0
        tmpRs = New Recordset
        tmprRs1 = New Recordset

        'Added 14 Dec For Duplicate serial Check

        tmpSql = "Delete from  TmpCheckItemSerialNumer where ( ItemGrdSrno = " & ItemGridSrno & " and  GridSN = " & rowIndex + 1 & "  ) or ( SerialNo in (select SerialNo from itemSerialnumer where vchcode = " & tmpVchCode & "))"
        tmpRs = C_EQ.RunSqlQueryExecute(tmpSql, 1, 0, "")
        findRowNo = rowIndex

        ' Apostrophes are doubled so the serial stays one SQL string literal. ItemCode is staged
        ' as 0.
        tmpSql = "Insert into  TmpCheckItemSerialNumer (SerialNo,GridSN,ItemCode,ItemGrdSrno) VALUES  ( '" & Replace(StartingNumber, "'", "''") & "', " & rowIndex + 1 & ",0," & ItemGridSrno & ") "
        tmpRs = C_EQ.RunSqlQueryExecute(tmpSql, 1, 0, "")

        findRowQry = "select * from VchItemSerialNumer where  FormID = '" & FormID & "' and   VchItemSN = " & ItemGridSrno & " and  GridSN = " & rowIndex + 1 & " "
        tmprRs1 = C_EQ.RunTmpSqlQueryExecute(findRowQry, 1)
        ' Copies the serials held for the same form, item line and grid position into the staging
        ' table, where they are counted alongside the candidate. Appending "" turns a null serial
        ' into an empty string.
        Do While Not tmprRs1.EOF
            tmpSql = "Insert into  TmpCheckItemSerialNumer (SerialNo,GridSN,ItemCode,ItemGrdSrno) VALUES  ( '" & Replace(tmprRs1.Fields("SerialNo").Value & "", "'", "''") & "', " & tmprRs1.Fields("GridSN").Value & ",0," & ItemGridSrno & ") "
            tmpRs = C_EQ.RunSqlQueryExecute(tmpSql, 1, 0, "")
            tmprRs1.MoveNext()
        Loop
        tmprRs1.Close()

        ' For an existing voucher, its own stored serials are left out. Otherwise, voucher types 3
        ' and 10 are left out. Only rows with MainQty > 0 count.
        If tmpVchCode > 0 Then
            tmpRsChk = C_EQ.RunSqlQueryReturn("select  top 1 count ( SerialNo) as j ,SerialNo, (SELECT  top 1 ItemCode FROM ItemSerialNumer where SerialNo = v.SerialNo and MainQty > 0  and vchcode <> " & tmpVchCode & " ) as ICode from (SELECT  SerialNo,ItemCode FROM ItemSerialNumer where  MainQty > 0 and vchcode <> " & tmpVchCode & "   union all select SerialNo,ItemCode from  TmpCheckItemSerialNumer) as v   group by SerialNo HAVING COUNT(SerialNo) > 1", 1)
        Else
            tmpRsChk = C_EQ.RunSqlQueryReturn("select  top 1 count ( SerialNo) as j ,SerialNo, (SELECT  top 1 ItemCode FROM ItemSerialNumer where SerialNo = v.SerialNo and MainQty > 0   and vchcode <> " & tmpVchCode & " ) as ICode from (SELECT  SerialNo,ItemCode FROM ItemSerialNumer where  MainQty > 0 and vchtype not in ( " & 3 & "," & 10 & ")  union all select SerialNo,ItemCode from  TmpCheckItemSerialNumer) as v   group by SerialNo HAVING COUNT(SerialNo) > 1", 1)
        End If
        ' Any serial appearing more than once is a conflict. For example, if "X" is held by item
        ' 12 in another voucher and "X" is staged, the count is 2, the result is True and
        ' MsgBoxString is 12.
        If tmpRsChk.RecordCount > 0 Then
            InsertCheckGridChanges = True
            ' ICode is null when the repeat exists only among staged rows, and MsgBoxString then
            ' stays 0.
            If Not IsDBNull(tmpRsChk.Fields("ICode").Value) Then
                MsgBoxString = tmpRsChk.Fields("ICode").Value
            End If
        End If
        tmpRsChk.Close()
        ' Keeps the success path from running into the handler below.
        Exit Function
exit_out:
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

End Class
