' Sets up and drives the job card entry form, which creates or modifies one job card voucher in
' the chosen voucher series. The load handler reads company, series and inventory settings to
' decide which fields show, which date range applies and how the voucher number is produced; it
' then prepares the process grid and, when ModVchCode is above zero, calls Modify to load the
' existing voucher. The process list key handler writes a picked or newly added process master
' into the current grid cell. The shortcut handler matches the exact label texts set during load
' to run quit, save, list, delete, cancel, activate or print.
Imports CybeVia.MasterStuctures
Imports GALRAZO.ConfigurationInfo
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.StringManipulation
Imports GALRAZO.MasterService
Imports GALRAZO

Partial Public Class frmJobCardCreation
    Inherits System.Windows.Forms.Form

#Region "Global Variable For Grid"
#End Region

    Private Sub frmJobCardCreation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' FormID is assigned before any other setup, so everything later in the load runs with the
        ' form's ID in place.
        FormID = FormUniqueID()


        ' For the Opening series, dates may only fall before the day books begin. The same block
        ' runs again further down, and that later run decides the final date settings.
        If C_MS.MasterCode2Name(tmpSeriescode) = "Opening" Then
            txtDateNepali.TextDateBefore = DateAdd(DateInterval.Day, -1, CompanyInfoIxdatix.BooksFrom_Roman)
            txtDateNepali.TextLoadDateType = KPDateType.DateAnyYear
            txtDateNepali.TextDateStart = "15-Aug-1947"
            txtDateNepali.TextDateEnd = DateAdd(DateInterval.Day, -1, CompanyInfoIxdatix.BooksFrom_Roman)
        Else
            If CompanyInfoIxdatix.CompanyDateType = CompanyDateType_NepaliDate Then
                txtDateNepali.TextDateBefore = CompanyInfoIxdatix.BooksFrom_Roman
            Else
                txtDateNepali.TextDateBefore = CompanyInfoIxdatix.BooksFrom
            End If
        End If


        ' VchSer is loaded here because its VchDateSetting is read further down to choose the
        ' default date for series other than Opening.
        VchSer = C_Config.LoadVoucherSeriesConfig(tmpSeriescode, "")

        If ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo = False Then
            lblTrackID.Visible = False
            txtTrackID.Visible = False
        Else
            lblTrackID.Visible = True
            txtTrackID.Visible = True
        End If



        KpBackScreen1.frm = Me


        ' The form fills the full screen width at the left edge, and its height is the screen
        ' height less a fixed margin.
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22


        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0


        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)


        KpBackScreen1.lbl_Short1.Text = "F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2 - Save"
        KpBackScreen1.lbl_Short25.Text = "Alt. D - Delete"
        KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"
        KpBackScreen1.lbl_Short22.Text = "Alt. P - Print"
        KpBackScreen1.lbl_Short27.Text = "List"

        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
        KpBackScreen1.lbl_Short27.Visible = True
        KpBackScreen1.lbl_Short25.Visible = False
        KpBackScreen1.lbl_Short26.Visible = False
        ' Print, delete and cancel are only offered when ModVchCode is above zero, because each of
        ' them acts on an existing voucher code.
        If ModVchCode > 0 Then
            KpBackScreen1.lbl_Short22.Visible = True
            KpBackScreen1.lbl_Short25.Visible = True
            KpBackScreen1.lbl_Short26.Visible = True
        End If

        'JobCard  - Is Party Field
        If ConfInventoryVij.udtInvJobCardDet.TagParty = False Then
            txtParty.Visible = False
            Label2.Enabled = False
        Else
            txtParty.Visible = True
            Label2.Enabled = True
        End If

        'JobCard - Is Bom Field
        If ConfInventoryVij.udtInvJobCardDet.TagBom = False Then
            txtBom.Visible = False
            Label4.Enabled = False
        Else
            txtBom.Visible = True
            Label4.Enabled = True
        End If

        'JobCard - Is Pick Proccess
        If ConfInventoryVij.EnableManufactureFeatures = True And ConfInventoryVij.EnableProcessManagement Then
            cmdPickProcess.Visible = True
        Else
            cmdPickProcess.Visible = False
        End If

        'jobCard - Is Process Bom  
        If ConfInventoryVij.udtInvJobCardDet.TagProcessBom = True And ConfInventoryVij.EnableProcessManagement Then
            txtProcessbom.Visible = True
            Label5.Enabled = True
            cmdGetAllProcess.Visible = True
        Else
            txtProcessbom.Visible = False
            Label5.Enabled = False
            cmdGetAllProcess.Visible = False
        End If

        Me.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & C_MS.MasterCode2Name(tmpSeriescode)
        Me.KpBackScreen1.lblTitleSeries.Visible = True


        If C_MS.MasterCode2Name(tmpSeriescode) = "Opening" Then
            txtDateNepali.TextDateBefore = DateAdd(DateInterval.Day, -1, CompanyInfoIxdatix.BooksFrom_Roman)
            txtDateNepali.TextLoadDateType = KPDateType.DateAnyYear
            txtDateNepali.TextDateStart = "15-Aug-1947"
            txtDateNepali.TextDateEnd = DateAdd(DateInterval.Day, -1, CompanyInfoIxdatix.BooksFrom_Roman)
        Else
            ' Outside Opening, the date box starts at the last voucher date of this series, with
            ' BooksFrom passed as the fallback.
            txtDateNepali.TextLoadDateFormat = ConfDefaultInfoVij.DateFormat
            txtDateNepali.TextBox1.Text = C_MS.GetLastVchDate(tmpSeriescode, CompanyInfoIxdatix.BooksFrom)
            txtDateNepali.TextDateBefore = C_MS.GetLastVchDate(tmpSeriescode, CompanyInfoIxdatix.BooksFrom)
        End If

        TempMaxItemAlias = 0

        ' With auto numbering, the number is the configured starting number plus the highest
        ' autovchno already stored, wrapped in the prefix and suffix. For example, prefix "JC-",
        ' starting number 1 and a highest stored value of 5 give "JC-6". If the query returns no
        ' rows or a null maximum, the offset stays 0.
        If ConfInventoryVij.udtInvJobCardDet.JobCardType = JobCardType.AutoNoWise Then

            Dim rsTemp As ADODB.Recordset
            rsTemp = New ADODB.Recordset
            rsTemp = GlobalConstant.C_EQ.RunSqlQueryReturn("select Max(autovchno) as v from tran1 where vchtype=42", 1)

            If rsTemp.RecordCount > 0 Then
                If Not IsDBNull(rsTemp.Fields("v").Value) Then
                    TempMaxItemAlias = Val(rsTemp.Fields("v").Value)
                End If
            Else
                TempMaxItemAlias = 0
            End If


            Dim tempPre As String = ConfInventoryVij.udtInvJobCardDet.Prefix
            Dim tempVch As Double = ConfInventoryVij.udtInvJobCardDet.StartingNo + TempMaxItemAlias
            Dim tempsuffix As String = ConfInventoryVij.udtInvJobCardDet.Sufix
            Dim vchno As String = tempVch.ToString
            txtVchNo.TextBox1.Text = Trim(tempPre & vchno & tempsuffix)
            ' The box is locked because the number is generated, not typed.
            txtVchNo.TextLocked = TextLocked.LockTrue

            ' TempMaxItemAlias then moves one step past the stored maximum, with 0 becoming 1, so
            ' it holds the next auto number to use.
            If TempMaxItemAlias = 0 Then
                TempMaxItemAlias = 1
            Else
                TempMaxItemAlias = TempMaxItemAlias + 1
            End If
        Else
            txtVchNo.TextBox1.Text = ""
            txtVchNo.TextLocked = TextLocked.LockFalse
        End If

        SelectVchSeriesCode = tmpSeriescode

        ' The series' numbering type sets how the box behaves. With 0 the number is generated and
        ' the box is disabled, with 1 the user types it, and with 2 the box is hidden and emptied.
        If C_MS.GetVchNo_Type(SelectVchSeriesCode) = 0 Then

            txtVchNo.Enabled = False
            txtVchNo.Visible = True

            Dim udtVchSet As MasterService.udtVchSetting
            ' The date is passed as a dd.MM.yyyy string, and the returned AutoVchNo is kept in
            ' vchData along with the display number.
            udtVchSet = C_MS.GetVchNumber(SelectVchSeriesCode, txtDateNepali.TextDateBefore.ToString("dd.MM.yyyy"), txtVchNo.TextBox1.Text, CompanyInfoIxdatix.BooksFrom)
            txtVchNo.TextBox1.Text = udtVchSet.VchNo

            vchData.AutoVchNo = udtVchSet.AutoVchNo

        ElseIf C_MS.GetVchNo_Type(SelectVchSeriesCode) = 1 Then

            txtVchNo.Enabled = True
            txtVchNo.Visible = True
        ElseIf C_MS.GetVchNo_Type(SelectVchSeriesCode) = 2 Then

            txtVchNo.Visible = False
            txtVchNo.TextBox1.Text = ""
        End If

        If C_MS.MasterCode2Name(SelectVchSeriesCode) = "Opening" Then
            txtVchNo.Visible = True
            txtDateNepali.TextLoadDateType = KPDateType.DateAnyYear

            Dim udtVchSet As MasterService.udtVchSetting
            ' For Opening, the number is worked out against the day before books begin, to match
            ' the date range set above.
            udtVchSet = C_MS.GetVchNumber(SelectVchSeriesCode, txtDateNepali.TextDateBefore.ToString("dd.MM.yyyy"), txtVchNo.TextBox1.Text, DateAdd(DateInterval.Day, -1, CompanyInfoIxdatix.BooksFrom_Roman))
            txtVchNo.TextBox1.Text = udtVchSet.VchNo
            vchData.AutoVchNo = udtVchSet.AutoVchNo
        Else
            If VchSer.VchDateSetting = 0 Then
                txtDateNepali.TextDateBefore = C_NMS.GetLastVchDate(tmpSeriescode, CompanyInfoIxdatix.BooksFrom)
            Else
                ' Today's date is rebuilt from its year, month and day parts, which drops the time
                ' of day.
                txtDateNepali.TextDateBefore = New Date(Now.ToString("yyyy"), Now.ToString("MM"), Now.ToString("dd"))
            End If

        End If
        ' For a new voucher the box text is replaced once more by GetVchNumber, using the date
        ' chosen above and the current text. This overrides the number set earlier in the load.
        If ModVchCode = 0 Then
            Dim udtVchSet As MasterService.udtVchSetting
            udtVchSet = C_MS.GetVchNumber(SelectVchSeriesCode, txtDateNepali.TextDateBefore.ToString("dd.MM.yyyy"), txtVchNo.TextBox1.Text, CompanyInfoIxdatix.BooksFrom)
            txtVchNo.TextBox1.Text = udtVchSet.VchNo
        End If
        Label6.Visible = False
        ' Direct is always offered as a job card type, and each other type appears only when its
        ' inventory settings are enabled. The type selector and its label are shown only when
        ' there is more than one option.
        txtType2.ListBox1.Items.Clear()
        txtType2.ListBox1.Items.Add("Direct")
        If ConfInventoryVij.EnableSalePurOrder Then
            txtType2.ListBox1.Items.Add("Against Order")
        End If
        If ConfInventoryVij.EnableJobWork And ConfInventoryVij.udtInvJobworkInDet.EnableJobOrderIn And ConfInventoryVij.EnableSalePurOrder Then
            txtType2.ListBox1.Items.Add("Against Job Order")
        End If
        If ConfInventoryVij.EnableJobWork And ConfInventoryVij.udtInvJobworkInDet.EnableJobOrderIn = False And ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_TrackFinishGoods Then
            txtType2.ListBox1.Items.Add("Against Job Work In")
        End If
        txtType2.TextBox1.Text = "Direct"
        txtType2.ListBox1.Text = "Direct"
        If txtType2.ListBox1.Items.Count > 1 Then
            txtType2.Visible = True
            lblType2.Visible = True
        Else
            txtType2.Visible = False
            lblType2.Visible = False
        End If
        KpGridW1.Grid.Columns(GrdTag_Process).Name = "Process Name"

        ''_______Grid Start 
        Dim vLoopGrid As Integer = 0
        ' Sorting is turned off on every column, so rows stay in the order they were entered.
        For vLoopGrid = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(vLoopGrid).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        KpGridW1.Grid.Columns(GrdTag_Process).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' The grid is given 100 fixed rows, and each row header shows its one-based row number.
        KpGridW1.Grid.RowCount = 100
        KpGridW1.Grid.Columns(GrdTag_Process).Width = 400


        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next row

        ' The first row starts filled with a default process, so a job card always has at least
        ' one process row.
        KpGridW1.Grid.Rows(0).Cells(GrdTag_Process).Value = "Default Process"


        ' The process grid is hidden unless both process management and manufacturing features are
        ' enabled.
        If ConfInventoryVij.EnableProcessManagement = False Or ConfInventoryVij.EnableManufactureFeatures = False Then
            KpGridW1.Visible = False
        End If

        ' Modify runs last, after every control has been set up, so loaded voucher data is not
        ' overwritten by the defaults above.
        If ModVchCode > 0 Then
            Modify()
        End If

    End Sub

    Private Sub ListProcess_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListProcess.Text_KeyDown
        Dim vLoopRow As Integer
        Dim vLoopCell As Integer
        Dim tmpMasterCodeProc As Long = 0
        ' While WaitAsyncEnterResponse is set, key presses in the list are ignored.
        If WaitAsyncEnterResponse = True Then Exit Sub


        ' F3 or Alt+C opens the process master form in add mode, and only if the user may add
        ' process masters. That form hands back the new name through Master_F3, which is cleared
        ' first so that an empty value afterwards means nothing was added. A new name then becomes
        ' the only list entry and carries on to the shared code below, which writes it into the
        ' grid.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.ProcessMaster_Add = False Then Exit Sub
            FrmProcessMaster.Master_F3New = True
            Master_F3 = ""
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process Master - Add"
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ListProcess.ListBox1.Items.Clear()
            ListProcess.ListBox1.Items.Add(Master_F3)
            ListProcess.ListBox1.SelectedIndex = 0
            ListProcess.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then Exit Sub
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
            FrmProcessMaster.ModMasterCode = C_MS.MasterName2Code(ListProcess.TextBox1.Text, ConstMasters.ProcessMaster, 0)
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            ListProcess.ListBox1.Items.Clear()
            ListProcess.ListBox1.Items.Add(Master_AltM)
            ListProcess.ListBox1.SelectedIndex = 0
            ListProcess.TextBox1.Text = Master_AltM
            Master_AltM = ""
        Else

            ' Apart from the add and modify keys, only Enter selects a value. F2 and every other
            ' key leave the handler without changing the grid.
            If e.KeyCode = Keys.F2 Then
                Exit Sub
            End If


            vLoopCell = KpGridW1.Grid.CurrentCell.ColumnIndex

            If e.KeyCode = Keys.Enter Then
                ' Picking the end-of-list marker hides the list and moves focus to Save, which
                ' ends process entry.
                If ListProcess.ListBox1.Text = "<-- End of List -->" Then
                    ListProcess.Visible = False
                    cmdSave.Focus()
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

        End If
        vLoopCell = KpGridW1.Grid.CurrentCell.ColumnIndex
        vLoopRow = vLoopCell
        For vLoopCell = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1 'For All Column
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(vLoopCell).Visible = True Then
                vLoopRow = vLoopCell
                Exit For
            End If
        Next vLoopCell

        EnterKey_GridList = True
        ' SuppressKeyPress stops the grid from handling the same Enter press a second time.
        e.SuppressKeyPress = True


        ' Looking up the chosen text as a process master code and back to a name stores the
        ' master's own saved name in the cell, not the raw list text.
        ListProcess.TextBox1.Text = C_MS.MasterCode2Name(C_MS.MasterName2Code(ListProcess.ListBox1.Text, ConstMasters.ProcessMaster, 0))

        KpGridW1.Grid.CurrentCell.Value = ListProcess.TextBox1.Text
        ' After a pick, the cursor moves down to the process column of the next row, when there is one.
        If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Process)
        End If
        KpGridW1.Focus()
        WaitAsyncEnterResponse = False

    End Sub

    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        ' Each branch is chosen by the exact text of the clicked label, so these strings must
        ' match the texts set in the load handler and any text set later, such as the Activate and
        ' Cancel swap.
        If sender.text = "F1 - Help" Then

        ElseIf sender.text = "Esc. - Quit" Then
            Me.Close()
        ElseIf sender.text = "F2 - Save" Then
            cmdSave_Click(sender, e)
        ElseIf sender.text = "List" Then
            frmRepFilter.ReportID = "JobCardCreationList"
            frmRepFilter.ShowDialog(Me)
            frmRepFilter.Dispose()
        ElseIf sender.text = "Alt. D - Delete" Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Delete Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to delete this Voucher ?"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            ' A result of 0 or 27 from the yes/no dialog means the user did not confirm.
            If YesNoClick = 0 Or YesNoClick = 27 Then
                Exit Sub
            End If
            ' The job card rows are deleted before the inventory transaction for the same voucher
            ' code, and then the form closes.
            DeleteJobCard(ModVchCode)
            DeleteInvTransaction(ModVchCode, False)
            Me.Close()
        ElseIf sender.text = "Alt. X - Activate" Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Cancel Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to Activate this Voucher ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Or YesNoClick = 27 Then
                Exit Sub
            End If
            cmdSave.Enabled = True
            Label6.Visible = False
            txtDateNepali.Enabled = True
            txtVchNo.Enabled = True
            txtParty.Enabled = True
            txtBom.Enabled = True
            txtProcessbom.Enabled = True
            Label6.Text = ""
            ActivateJobCard(ModVchCode)
            txtDateNepali.Focus()
            Me.KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"
        ElseIf sender.text = "Alt. X - Cancel" Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Cancel Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to Cancel this Voucher ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Or YesNoClick = 27 Then
                Exit Sub
            End If
            ' Cancelling marks both the job card and its inventory transaction, then closes the
            ' form.
            CancelJobCard(ModVchCode)
            CancelInvTransaction(ModVchCode)
            Me.Close()

        ElseIf sender.text = "Alt. P - Print" Then
            Dim vchSeries As udtMasterVchSeries
            vchSeries = LoadVchSeries(tmpSeriescode)
            ' One print dialog opens for each print format set on the series. Loop index 0 to 4
            ' picks FormatName1 to FormatName5, and no branch sets FormatCode for an index of 5 or
            ' more.
            For LoopPrint = 0 To vchSeries.udtConfigPrintOpt.NoOfFormat - 1
                frmVchPrint.FormatNumber_Pos = LoopPrint
                frmVchPrint.lblTitle.Text = "Select Voucher to Print"
                frmVchPrint.lblInvAcc.Visible = True
                frmVchPrint.PrintTypeInvAcc = 3
                frmVchPrint.VchType = InventryVchtype
                ' The series code is looked up from tmpSeriesName, while the print options above
                ' come from tmpSeriescode.
                frmVchPrint.SeriesCode = C_MS.MasterSeriesName2Code(tmpSeriesName, InventryVchtype)
                frmVchPrint.VchCode = ModVchCode
                If LoopPrint = 0 Then
                    frmVchPrint.FormatCode = vchSeries.udtConfigPrintOpt.FormatName1
                End If
                If LoopPrint = 1 Then
                    frmVchPrint.FormatCode = vchSeries.udtConfigPrintOpt.FormatName2
                End If
                If LoopPrint = 2 Then
                    frmVchPrint.FormatCode = vchSeries.udtConfigPrintOpt.FormatName3
                End If
                If LoopPrint = 3 Then
                    frmVchPrint.FormatCode = vchSeries.udtConfigPrintOpt.FormatName4
                End If
                If LoopPrint = 4 Then
                    frmVchPrint.FormatCode = vchSeries.udtConfigPrintOpt.FormatName5
                End If
                frmVchPrint.ShowDialog(Me)
                frmVchPrint.Dispose()
            Next
        End If
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub


End Class
