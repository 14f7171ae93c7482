' Handles keyboard and shortcut events on the work-order entry form, whose lines live in the
' KpGridW1 grid. The work-area and process pickers write their selected list text into the current
' grid row on Enter. They then move the grid's current cell to the next visible column or to
' column 0 of the next row, and hide themselves. Deleting a grid row removes that line's records
' from a set of per-line tables and shifts the serials of later lines down by one, so stored rows
' stay aligned with grid positions. A shortcut handler routes print, email, delete, cancel and
' activate commands by the caption of the control that raised it. Enter in the narration box opens
' the optional-field and transport dialogs configured for the voucher series, sharing the
' EnterKey_NotValid and WaitAsyncEnterResponse flags with the rest of the form.
Partial Public Class FrmWorkOrder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On Enter, the selected work area is written into the current row and focus moves on; any
    ''' other key does nothing here.
    ''' </summary>
    Private Sub txtGridArea_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridArea.Text_KeyDown
        '=====================================
        Dim FocusColInx As Integer
        '=====================================
        Dim fColNum As Integer
        If e.KeyCode = Keys.Enter Then

            ' FocusColInx starts as the current column, so if no visible column follows, the later
            ' check sees no movement.
            FocusColInx = KpGridW1.Grid.CurrentCell.ColumnIndex
            '=====================================
            Dim IniColIndex As Integer = FocusColInx
            '=====================================
            fColNum = 0
            ' Scans rightward from the column after the current one and stops at the first visible
            ' cell; e.g. current column 4, columns 5 and 6 hidden and 7 visible gives FocusColInx
            ' = 7.
            For fColNum = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                '---------------------------------------
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(fColNum).Visible = True Then
                    FocusColInx = fColNum 'Skip Invisible Columns
                    Exit For
                End If
            Next
            ' The list's selection becomes the text box value, and that text is what lands in the
            ' work-area cell, so the cell matches what the picker shows.
            txtGridArea.TextBox1.Text = txtGridArea.ListBox1.Text
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value = txtGridArea.TextBox1.Text

            ' And binds tighter than Or here. The move stays in the row when a visible later
            ' column was found and the current column is not 85, or whenever the target is past
            ' 85. Otherwise the current cell becomes column 0 of the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> FocusColInx And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or FocusColInx > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(FocusColInx)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            ' Messages are pumped before and after hiding the picker so the grid's focus and cell
            ' change are processed first.
            System.Windows.Forms.Application.DoEvents()
            txtGridMode.Visible = False
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub ListMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMaster.Load

    End Sub

    ''' <summary>
    ''' Focus goes to the grid and messages are pumped before the form becomes fully opaque; focus
    ''' then lands on the date box so entry starts there.
    ''' </summary>
    Private Sub FrmWorkOrder_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        KpGridW1.Focus()
        System.Windows.Forms.Application.DoEvents()
        Me.Opacity = 1 'Now Form to Full Visible
        txtDateNepali.Focus()
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    ''' <summary>
    ''' Removes the current grid row's stored detail from each per-line table and renumbers later
    ''' lines, so positions in each table again match grid positions.
    ''' </summary>
    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As System.Object) Handles KpGridW1.Row_DeleteRow
        Dim DelRecCol As New Collection
        DelRecCol.Add(KpGridW1.Grid.CurrentRow.Index)
        Dim rstTemp As ADODB.Recordset
        rstTemp = New ADODB.Recordset
        ' Single quotes are doubled so the form id can be embedded in the quoted SQL literals
        ' below.
        Dim SafeFormID As String = Replace(Me.FormID, "'", "''")

        ' These tables number lines from 1, hence Index + 1. Deleting grid row 2 removes serial 3,
        ' and the following update turns 4 into 3, 5 into 4, and so on. Serials of 1000 and above
        ' are left as they are.
        rstTemp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from  VchBinItem  where   FormID='" & SafeFormID & "' and GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1, 1)
        rstTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE VchBinItem SET  GridSrNo = GridSrNo -1 where   FormID='" & SafeFormID & "' and GridSrNo > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and GridSrNo < 1000 ", 1)

        ' VchItemSerialNumer, VchBatchDetails and VchJobDetails are matched on the serial alone,
        ' without a FormID condition.
        rstTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("delete from VchItemSerialNumer where   VchItemSN =  " & KpGridW1.Grid.CurrentRow.Index + 1, 1)
        rstTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemSerialNumer SET  VchItemSN = VchItemSN -1 where VchItemSN > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and VchItemSN < 1000 ", 1)

        'Add Fld info
        rstTemp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from  AddFldInfo  where    FormID='" & SafeFormID & "' and GridRowIndex = " & KpGridW1.Grid.CurrentRow.Index, 1)
        ' AddFldInfo counts rows from 0, so the raw Index is used: deleting grid row 2 removes
        ' GridRowIndex 2 and moves 3 down to 2.
        rstTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE AddFldInfo SET  GridRowIndex = GridRowIndex -1 where    FormID='" & SafeFormID & "' and GridRowIndex > " & KpGridW1.Grid.CurrentRow.Index & "  and GridRowIndex < 1000 ", 1)

        rstTemp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from  VchBatchDetails  where ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1, 1)
        rstTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE VchBatchDetails SET  ItemSrno = ItemSrno -1 where ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and ItemSrno < 1000 ", 1)

        rstTemp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from  VchItemParameterDetails  where     FormID='" & SafeFormID & "' and ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1, 1)
        rstTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemParameterDetails SET  ItemSrno = ItemSrno -1 where    FormID='" & SafeFormID & "' and  ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and ItemSrno < 1000 ", 1)

        rstTemp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from  VchJobDetails  where ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1, 1)
        rstTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE VchJobDetails SET  ItemSrno = ItemSrno -1 where ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and ItemSrno < 1000 ", 1)
        ' Only references with RecType 41 for this form are removed and renumbered.
        rstTemp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from  VchItemRef  where     FormID='" & SafeFormID & "' and RecType=41   and    ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1, 1)
        rstTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemRef SET     ItemSrno = ItemSrno -1 where     FormID='" & SafeFormID & "' and RecType=41 and  ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and ItemSrno < 1000 ", 1)
        '--------------------------
        rstTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(" select  *  from AddFldInfo   where    FormID='" & SafeFormID & "' and  GridRowIndex = " & KpGridW1.Grid.CurrentRow.Index & "   order by SrNo ", 1)
        '--------------------------
        Dim i As Integer
        ' After the shift, GridRowIndex = Index holds the entries of the line that followed the
        ' deleted one. They are copied in SrNo order into the in-memory additional-field slot for
        ' this index.
        i = 0
        Do While Not rstTemp.EOF
            MasterStuctures.udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(i).AddfldNumber1 = rstTemp.Fields("AddFld1").Value
            MasterStuctures.udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(i).AddfldNumber2 = rstTemp.Fields("AddFld2").Value
            MasterStuctures.udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(i).AddfldNumber3 = rstTemp.Fields("AddFld3").Value
            MasterStuctures.udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(i).CopyToResult = rstTemp.Fields("CopyToResult").Value
            i = i + 1
            rstTemp.MoveNext()
        Loop
        ' The recordset is closed before the variable is reused for the remaining statements.
        rstTemp.Close()
        ' tran2, GSTSummary and WorkorderVch also use the 0-based Index as their SrNo; GSTSummary
        ' is matched without FormID.
        rstTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("delete from tran2 where     FormID='" & SafeFormID & "' and  srno = " & KpGridW1.Grid.CurrentRow.Index, 1)
        rstTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE tran2 SET  SrNo = SrNo -1 where      FormID='" & SafeFormID & "' and  SrNo > " & KpGridW1.Grid.CurrentRow.Index & "  and SrNo < 1000 ", 1)
        rstTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("delete from GSTSummary where srno = " & KpGridW1.Grid.CurrentRow.Index, 1)
        rstTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE GSTSummary SET  SrNo = SrNo -1 where SrNo > " & KpGridW1.Grid.CurrentRow.Index & "  and SrNo < 1000 ", 1)

        rstTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("delete from WorkorderVch where    FormID='" & SafeFormID & "' and srno = " & KpGridW1.Grid.CurrentRow.Index, 1)
        rstTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE WorkorderVch SET  SrNo = SrNo -1 where  FormID='" & SafeFormID & "' and    SrNo > " & KpGridW1.Grid.CurrentRow.Index & "  and SrNo < 1000 ", 1)
        ' The grid is recoloured and EnterkeyForDllProcess cleared once the stored data has been
        ' shifted.
        ChangeGridColor()
        EnterkeyForDllProcess = False
    End Sub

    Private Sub KpBackScreen1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpBackScreen1.Click

    End Sub
    ''' <summary>
    ''' Dispatches on the caption text of the control that raised the shortcut, so a command runs
    ''' only when the caption matches one of these strings exactly.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        Dim str As String
        Dim bSeriesInfo As MasterStuctures.udtMasterVchSeries
        Dim dSeriesInfo As MasterStuctures.udtMasterVchSeries

        If sender.text = "Alt. P - Print" Then
            ' The series settings decide how many print formats exist. The loop below shows the
            ' print dialog once per format, and not at all when NoOfFormat is 0.
            bSeriesInfo = LoadVchSeries(tmpSeriescode)

            ' P_ProcessCode is reset to -1 before the ask dialog; if it comes back still -1, no
            ' choice was made and printing stops.
            FrmAskPrint.P_ProcessCode = -1
            FrmAskPrint.ShowDialog(Me)
            If FrmAskPrint.P_ProcessCode = -1 Then Exit Sub
            Dim j As Integer
            For j = 0 To bSeriesInfo.udtConfigPrintOpt.NoOfFormat - 1
                frmVchPrint.P_ProcessCode = FrmAskPrint.P_ProcessCode
                frmVchPrint.FormatNumber_Pos = j
                frmVchPrint.lblTitle.Text = "Select Voucher to Print"
                frmVchPrint.lblInvAcc.Visible = True
                frmVchPrint.PrintTypeInvAcc = 3
                frmVchPrint.VchType = InventryVchtype
                frmVchPrint.SeriesCode = C_MS.MasterSeriesName2Code(tmpSeriesName, 30)
                frmVchPrint.VchCode = ModVchCode
                frmVchPrint.ShowDialog(Me)
                frmVchPrint.Dispose()
            Next

        ElseIf sender.text = "Alt. E - Email" Then
            dSeriesInfo = LoadVchSeries(tmpSeriescode)

            FrmAskPrint.P_ProcessCode = -1
            FrmAskPrint.ShowDialog(Me)
            If FrmAskPrint.P_ProcessCode = -1 Then Exit Sub
            Dim j As Integer
            For j = 0 To dSeriesInfo.udtConfigPrintOpt.NoOfFormat - 1
                ' Same flow as printing, except SendMailOnly is set and the title asks for a
                ' voucher to email.
                frmVchPrint.SendMailOnly = True
                frmVchPrint.P_ProcessCode = FrmAskPrint.P_ProcessCode
                frmVchPrint.FormatNumber_Pos = j
                frmVchPrint.lblTitle.Text = "Select Voucher to Email"
                frmVchPrint.lblInvAcc.Visible = True
                frmVchPrint.PrintTypeInvAcc = 3
                frmVchPrint.VchType = InventryVchtype
                frmVchPrint.SeriesCode = C_MS.MasterSeriesName2Code(tmpSeriesName, 30)
                frmVchPrint.VchCode = ModVchCode
                frmVchPrint.ShowDialog(Me)
                frmVchPrint.Dispose()
            Next

        ElseIf sender.text = "Alt. D - Delete" Then
            ' A non-blank result from RistrictRefModify blocks the delete. Its text is shown as
            ' the reason, and the save and quit buttons are re-enabled.
            str = C_MS.RistrictRefModify(ModVchCode, False)
            If Len(Trim(str)) > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Can't Delete !"
                frmMsgOk.lblMsg.Text = str
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                cmdSave.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If

            ' YesNoClick is zeroed before the dialog; only a value of 1 afterwards deletes the
            ' voucher and closes the form.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Delete Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to delete this Voucher ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            If YesNoClick = 1 Then
                DeleteInvTransaction(ModVchCode, False)
                Me.Close()
            End If

        ElseIf sender.text = "Alt. X - Activate" Then
            ' Here any nonzero YesNoClick proceeds. Activation re-enables the grid and save button
            ' and changes the shortcut caption to Alt. X - Cancel, so the next press of the same
            ' shortcut takes the cancel branch.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Cancel Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to Activate this Voucher ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            If YesNoClick = 0 Then Exit Sub

            lblCancel.Visible = False
            Me.KpGridW1.Enabled = True
            cmdSave.Enabled = True
            KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"

        ElseIf sender.text = "Alt. X - Cancel" Then
            ' Cancelling is blocked by the same RistrictRefModify check as deleting.
            str = C_MS.RistrictRefModify(ModVchCode, False)
            If Len(Trim(str)) > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Can't Cancel !"
                frmMsgOk.lblMsg.Text = str
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                cmdSave.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If

            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Cancel Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to Cancel this Voucher ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            ' On confirmation, the voucher is cancelled and loadProg runs before the form closes.
            If YesNoClick = 1 Then
                CancelInvTransaction(ModVchCode)
                Call loadProg()
                Call Application.DoEvents()
                Me.Close()
            End If
        End If
    End Sub

    Private Sub txtGridProcess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGridProcess.Load

    End Sub

    ''' <summary>
    ''' Like the mode and work-area pickers: Enter copies the chosen process into the process cell,
    ''' stores the row (UpdateRowSetting keeps its process code) and moves to the next visible cell.
    ''' </summary>
    Private Sub txtGridProcess_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridProcess.Text_KeyDown
        ' Keys other than Enter leave the picker open.
        If e.KeyCode <> Keys.Enter Then Exit Sub
        ' ColIndex2 stays the current column when no later visible cell exists.
        Dim ColIndex2 As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim ColNo As Integer
        For ColNo = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColNo).Visible = True Then
                ColIndex2 = ColNo
                Exit For
            End If
        Next
        txtGridProcess.TextBox1.Text = txtGridProcess.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value = txtGridProcess.TextBox1.Text
        UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, GrdTag_ProcessName)
        ' Same movement rule as the work-area picker, with ColIndex2 as the found target.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColIndex2 And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or ColIndex2 > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColNo)
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
        End If
        KpGridW1.Focus()
        Application.DoEvents()
        ' The picker is hidden only after focus has returned to the grid.
        txtGridProcess.Visible = False
    End Sub

    Private Sub ListYesNo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListYesNo.Load

    End Sub

    ''' <summary>
    ''' On Enter in the narration box, the series' optional-field and transport dialogs run in turn;
    ''' other keys return at once.
    ''' </summary>
    Private Async Sub txtNarration2_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNarration2.Text_KeyDown
        Dim genVoucherNumber As Integer
        If e.KeyCode = Keys.Enter Then
        Else
            Exit Sub
        End If

        '------------------------------
        genVoucherNumber = -1

        ' EnterKey_NotValid is false only while the optional-field dialog is open and is set true
        ' again afterwards.
        If VchSer.OptFld > 0 Then
            EnterKey_NotValid = False
            frmVchOptFld.tmpSeriescode = tmpSeriescode
            frmVchOptFld.tmpVchtype = InventryVchtype
            frmVchOptFld.tmpVchDate = txtDateNepali.TextBox1.Text
            frmVchOptFld.ShowDialog(Me)
            EnterKey_NotValid = True

            Call Application.DoEvents()
            frmVchOptFld.Dispose()
            WaitAsyncEnterResponse = False
            Call Application.DoEvents()
            KpGridW1.Focus()
        End If
        '-----------------------Transport---------------------
        If VchSer.EnableTransport = True Then
            ' With transport enabled, the dialog fills udtTransport and each field is then copied
            ' into vchData.udtTranport. With it disabled, only udtTransport's flag is cleared and
            ' vchData is left as it was.
            EnterKey_NotValid = True
            udtTransport.EnableTransport = True
            frmTransport.tmpVchDate = Me.txtDateNepali.TextBox1.Text
            frmTransport.ShowDialog(Me)
            frmTransport.Dispose()
            vchData.udtTranport.EnableTransport = True
            vchData.udtTranport.TransportName = udtTransport.TransportName
            vchData.udtTranport.GrNo = udtTransport.GrNo
            vchData.udtTranport.Dated = udtTransport.Dated
            vchData.udtTranport.Vechile = udtTransport.Vechile
            vchData.udtTranport.Transportstation = udtTransport.Transportstation
            vchData.udtTranport.PinNo = udtTransport.PinNo
            vchData.udtTranport.EwayRequire = udtTransport.EwayRequire
            vchData.udtTranport.ModeTransport = udtTransport.ModeTransport
            vchData.udtTranport.DisInKM = udtTransport.DisInKM
            vchData.udtTranport.EWayBillNo = udtTransport.EWayBillNo
            WaitAsyncEnterResponse = False
            EnterKey_NotValid = True
            Call Application.DoEvents()
            KpGridW1.Focus()
        Else
            udtTransport.EnableTransport = False
        End If
        ' WaitAsyncEnterResponse ends false after every Enter, whichever dialogs ran.
        WaitAsyncEnterResponse = False
    End Sub

    ''' <summary>
    ''' Runs the same optional-field and transport sequence as the narration Enter handler without
    ''' needing a key event; a change to one should be mirrored in the other.
    ''' </summary>
    Private Sub EnterKey_Narration()
        '------------------New Optional Fld-----------------
        If VchSer.OptFld > 0 Then
            EnterKey_NotValid = False
            frmVchOptFld.tmpSeriescode = tmpSeriescode
            frmVchOptFld.tmpVchtype = InventryVchtype
            frmVchOptFld.tmpVchDate = txtDateNepali.TextBox1.Text
            frmVchOptFld.ShowDialog(Me)
            EnterKey_NotValid = True

            Call Application.DoEvents()
            frmVchOptFld.Dispose()
            WaitAsyncEnterResponse = False
            Call Application.DoEvents()
            KpGridW1.Focus()
        End If
        ' vchData.udtTranport is overwritten only when the series enables transport.
        If VchSer.EnableTransport = True Then
            EnterKey_NotValid = True
            udtTransport.EnableTransport = True
            frmTransport.tmpVchDate = Me.txtDateNepali.TextBox1.Text
            frmTransport.ShowDialog(Me)
            frmTransport.Dispose()
            vchData.udtTranport.EnableTransport = True
            vchData.udtTranport.TransportName = udtTransport.TransportName
            vchData.udtTranport.GrNo = udtTransport.GrNo
            vchData.udtTranport.Dated = udtTransport.Dated
            vchData.udtTranport.Vechile = udtTransport.Vechile
            vchData.udtTranport.Transportstation = udtTransport.Transportstation
            vchData.udtTranport.PinNo = udtTransport.PinNo
            vchData.udtTranport.EwayRequire = udtTransport.EwayRequire
            vchData.udtTranport.ModeTransport = udtTransport.ModeTransport
            vchData.udtTranport.DisInKM = udtTransport.DisInKM
            vchData.udtTranport.EWayBillNo = udtTransport.EWayBillNo
            WaitAsyncEnterResponse = False
            EnterKey_NotValid = True
            Call Application.DoEvents()
            KpGridW1.Focus()
        Else
            udtTransport.EnableTransport = False
        End If
        WaitAsyncEnterResponse = False
    End Sub

    Private Sub txtNarration2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNarration2.Load

    End Sub

End Class
