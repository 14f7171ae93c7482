' Runs the production planning sheet's grid: stock totals, in-cell numeric entry, Enter
' navigation, quitting and voucher creation. GetMcValue totals an item's current stock over the MC
' masters chosen by ReportFilters, then deducts the stock the grid already shows. A keypress on an
' editable cell opens the floating txtNumber editor over that cell. Enter in the editor writes the
' figure back, sets the dependent cells and moves the focus as Enter in the grid does, ending at
' Save. Save turns each row's planned General quantity into one voucher through the inventory
' voucher save, sharing YesNoClick and ReportFilters with the message dialogs and the rest of the
' form.
Imports ADODB
Partial Public Class frmProductionPlanning
    Inherits System.Windows.Forms.Form

#Region "Code for Current Stock Balance"

#End Region

    ''' <summary>
    ''' Sums the item's balance at today's date over every MC master (mastertype 11) that the filter
    ''' picks, then subtracts ActualStock of grid rows for the same item. With P1 blank, the plain
    ''' balance is used and rows match on the item alone. Otherwise the parameter balance for P1 to
    ''' P5 is used, and a row must match the item and all five parameters. Example: two MCs holding
    ''' 50 and 30, with matching rows showing 20 and 10, give 80 - 30 = 50.
    ''' </summary>
    Private Function GetMcValue(ByVal itemcode As Long, ByVal MCCode As Long, ByVal P1 As String, ByVal P2 As String, ByVal P3 As String, ByVal P4 As String, ByVal P5 As String) As Double

        ' To calculate grid stock 
        Dim Rsmc As ADODB.Recordset
        Rsmc = New ADODB.Recordset
        Dim SqlStr As String
        Dim pCode As Integer

        GetMcValue = 0

        If Len(Trim(P1)) = 0 Then


            ' ReportFilters(6) chooses the MCs: ONE is the single MC named in ReportFilters(8),
            ' GROUP is those under the group in ReportFilters(7), and SELECTED is the codes in
            ' TempSelectedMC; any other value leaves every MC in.
            SqlStr = "Select code from master1 where mastertype=11 "

            If ReportFilters(6) = "ONE" Then
                SqlStr = SqlStr & "" & "  and code = " & C_MS.MasterName2Code(ReportFilters(8), 11, 0) & ""
            End If

            If ReportFilters(6) = "GROUP" Then
                ' The list built by getMCGrp is closed with -1 before the bracket.
                SqlStr = SqlStr & " and  parentgrp in ( " & getMCGrp(ReportFilters(7)) & "-1)"
            End If

            If ReportFilters(6) = "SELECTED" Then
                SqlStr = SqlStr & " and code  in (" & TempSelectedMC & ") "
            End If

            SqlStr = SqlStr & " order by name"

            GetMcValue = 0
            Rsmc = C_EQ.RunSqlQueryReturn(SqlStr, 1)

            Do While Rsmc.EOF = False

                ' getBal is not declared in this method, so each call overwrites the same value.
                ' Only MainStkBalance is read, and the date used is today's, not the sheet's.
                getBal = C_MS.GetStk_Balance(itemcode, Rsmc.Fields("code").Value, Format(Now, "dd-MM-yyyy"), 0, 0, 0, False, 0)
                GetMcValue = GetMcValue + getBal.MainStkBalance
                Rsmc.MoveNext()
            Loop


            ' The scan stops at the first row with no item code, so rows below a blank row are not
            ' subtracted.
            For pCode = 0 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(pCode).Cells(GrdTag_ItemCode).Value = Nothing Then Exit For

                If KpGridW1.Grid.Rows(pCode).Cells(GrdTag_ItemCode).Value = itemcode Then

                    GetMcValue = GetMcValue - CDbl(KpGridW1.Grid.Rows(pCode).Cells(GrdTag_ActualStock).Value)

                End If

            Next pCode
        Else

            ' Same MC selection as the branch above; a change to one filter needs the same change
            ' here.
            SqlStr = "Select code from master1 where mastertype=11 "

            If ReportFilters(6) = "ONE" Then
                SqlStr = SqlStr & "" & "  and code = " & C_MS.MasterName2Code(ReportFilters(8), 11, 0) & ""
            End If

            If ReportFilters(6) = "GROUP" Then
                SqlStr = SqlStr & " and  parentgrp in ( " & getMCGrp(ReportFilters(7)) & "-1)"
            End If

            If ReportFilters(6) = "SELECTED" Then
                SqlStr = SqlStr & " and code  in (" & TempSelectedMC & ") "
            End If

            SqlStr = SqlStr & " order by name"

            GetMcValue = 0
            Rsmc = C_EQ.RunSqlQueryReturn(SqlStr, 1)

            If Rsmc.RecordCount > 0 Then
                Do While Rsmc.EOF = False


                    ' The balance adds up over every machine, in all its bins (bin 0; stock kept
                    ' without bins has bin 0).
                    getBalParmeter = C_MS.GetParameterStk_Balance(itemcode, Rsmc.Fields("Code").Value, 0, Format(Now, "dd-MM-yyyy"), P1, P2, P3, P4, P5, "", "", 0, "")
                    GetMcValue = GetMcValue + getBalParmeter.MainStkBalance
                    Rsmc.MoveNext()
                Loop
            End If

            For pCode = 0 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(pCode).Cells(GrdTag_ItemCode).Value = Nothing Then Exit For

                ' A row of the same item but another parameter set leaves this total alone.
                If KpGridW1.Grid.Rows(pCode).Cells(GrdTag_ItemCode).Value = itemcode And _
                   KpGridW1.Grid.Rows(pCode).Cells(GrdTag_P1).Value = P1 And _
                   KpGridW1.Grid.Rows(pCode).Cells(GrdTag_P2).Value = P2 And _
                   KpGridW1.Grid.Rows(pCode).Cells(GrdTag_P3).Value = P3 And _
                   KpGridW1.Grid.Rows(pCode).Cells(GrdTag_P4).Value = P4 And _
                   KpGridW1.Grid.Rows(pCode).Cells(GrdTag_P5).Value = P5 Then

                    GetMcValue = GetMcValue - CDbl(KpGridW1.Grid.Rows(pCode).Cells(GrdTag_ActualStock).Value)

                End If

            Next pCode


        End If

    End Function


    ''' <summary>
    ''' Handles keys in the floating editor that KpGridW1_RowColKeyPress opens; Escape is passed
    ''' over here. On Enter, the figure is written to the cell and the editor is hidden. The focus
    ''' then moves as in KpGridW1_RowColEnter.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        Dim colindex As Integer
        Dim i As Integer

        If Not (e.KeyCode = Keys.Escape) Then

            colindex = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' colindex becomes the first visible column right of the current one; with none, it
            ' stays on the current column. i is where the loop stopped, and the move below uses
            ' it.
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index()).Cells(i).Visible = True Then
                    colindex = i
                    Exit For
                End If
            Next


            If e.KeyCode = Keys.Enter Then

                ' A blank or non-numeric entry reads as 0 under Val and is stored as "0.00", so
                ' the CDbl calls below get a number.
                If Val(txtNumber.TextBox1.Text) = 0 Then
                    txtNumber.TextBox1.Text = "0.00"
                End If

                If ReportId = "SaleOrderDPlann" Then

                    ' On the sale-order sheet, Booked Stock may not exceed Order_CrLevel, and the
                    ' difference becomes both Deficiency and General. Example: level 100 and entry
                    ' 40 give Booked 40, Deficiency 60 and General 60.
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BookStock Then

                        If CDbl(txtNumber.TextBox1.Text) <= CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index()).Cells(GrdTag_Order_CrLevel).Value) Then
                            KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index()).Cells(GrdTag_Defficiency).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index()).Cells(GrdTag_Order_CrLevel).Value - CDbl(txtNumber.TextBox1.Text)), 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index()).Cells(GrdTag_General).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index()).Cells(GrdTag_Order_CrLevel).Value - CDbl(txtNumber.TextBox1.Text)), 2)
                        Else
                            ' An entry above the level is refused: Booked Stock is reset to the
                            ' full level, and General and Deficiency to 0. For example, level 100
                            ' and entry 120 give 100, 0 and 0.
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                            Application.DoEvents()
                            frmMsgOk.lblTitle.Text = "Invalid Data !"
                            frmMsgOk.lblMsg.Text = "Booked Stock is Not Greater Then Stock MC."
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index()).Cells(GrdTag_Order_CrLevel).Value), 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index()).Cells(GrdTag_General).Value = KPCurrencyFormat(0, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index()).Cells(GrdTag_Defficiency).Value = KPCurrencyFormat(0, 2)

                            KpGridW1.Focus()
                        End If

                    ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_General Then
                        KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
                    End If


                Else
                    ' Other sheets write only the General column.
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_General Then
                        KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
                    End If
                End If

                ' The key is consumed so the grid does not also act on this Enter.
                e.SuppressKeyPress = True
                e.Handled = True

                EnterKey_NotValid = True
                txtNumber.Visible = False

                ' For a current column up to 75, a visible column to the right takes the focus;
                ' with none, the focus goes down a row. Example: from column 10, with 11 hidden
                ' and 12 visible, i is 12 and the focus lands there.
                If (Not (KpGridW1.Grid.CurrentCell.ColumnIndex = colindex) And Not (KpGridW1.Grid.CurrentCell.ColumnIndex = 75)) Or colindex > 75 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index()).Cells(i)
                    KpGridW1.Focus()
                Else
                    ' On the last row the focus goes to Save instead of down.
                    If KpGridW1.Grid.RowCount = KpGridW1.Grid.CurrentRow.Index() + 1 Then
                        cmdSave.Focus()
                        Exit Sub
                    Else


                        ' The next row is entered at Booked Stock when that column shows, else at
                        ' General.
                        If KpGridW1.Grid.Columns(GrdTag_BookStock).Visible = True Then
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index() + 1).Cells(GrdTag_BookStock)
                        Else
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index() + 1).Cells(GrdTag_General)
                        End If

                        ' A next row with an empty cell there ends entry and focuses Save, so
                        ' blank rows below the data are not walked through.
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index()).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing Then
                            cmdSave.Focus()
                            Exit Sub
                        Else
                            KpGridW1.Focus()
                        End If

                    End If
                End If
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Gives Enter pressed in the grid itself the same move as the editor's Enter. The focus goes
    ''' right to the next visible column, or down a row to Booked Stock or General, or to Save on
    ''' the last row or when that row's cell is empty. Other keys do nothing here.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim colindex As Integer
        Dim i As Integer
        colindex = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim lowerColIndex As Integer
        lowerColIndex = colindex

        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index()).Cells(i).Visible = True Then
                colindex = i
                Exit For
            End If
        Next
        If e.KeyCode = Keys.Enter Then

            If (Not (KpGridW1.Grid.CurrentCell.ColumnIndex = colindex) And Not (KpGridW1.Grid.CurrentCell.ColumnIndex = 75)) Or colindex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index()).Cells(i)
                KpGridW1.Grid.Focus()
            Else
                If KpGridW1.Grid.RowCount = KpGridW1.Grid.CurrentRow.Index() + 1 Then
                    cmdSave.Focus()
                    Exit Sub
                Else

                    If KpGridW1.Grid.Columns(GrdTag_BookStock).Visible = True Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index() + 1).Cells(GrdTag_BookStock)
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index() + 1).Cells(GrdTag_General)
                    End If

                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index()).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing Then
                        cmdSave.Focus()
                        Exit Sub
                    Else
                        KpGridW1.Grid.Focus()
                    End If

                End If
            End If

        End If
    End Sub

    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Esc never opens the editor; it is left to the form, whose Esc asks to quit.
        If Asc(e.KeyChar) = 27 Then Exit Sub
        ' Booked Stock opens the editor only on the sale-order sheet, and General opens it on
        ' every sheet; a key in any other cell is ignored.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BookStock And ReportId = "SaleOrderDPlann" Then
            txtNumber.TextBox1.SelectionStart = 1
            ' The editor is placed on the cell's displayed rectangle, offset by the grid's own
            ' Left and Top.
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            ' The key typed becomes the whole text and the caret goes after it, so further keys
            ' append. The SelectionStart set earlier acts on the editor's old text.
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_General Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click

        ' YesNoClick is cleared before the dialog, so the form closes only if the dialog sets it
        ' to a non-zero value.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to closing the planning sheet ?"
        frmMsgYesNo.ShowDialog()
        frmMsgYesNo.Dispose()

        If YesNoClick = 0 Then
        Else
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' F4 - Create: for each row with a planned quantity (General), one voucher of the kind ReportFilters(11) names (a
    ''' work order with the row's job card, an indent as in-house requisition, purchase requisition or production order,
    ''' or a purchase order to the row's party) in its type's Main series at the sheet's date, through the inventory
    ''' voucher save, each line opening its pending reference; the sheet is then loaded again.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Work Order and Purchase Order set their own voucher type. Production Order, Indent and
        ' Purchase Requisition stay indents and differ only by Mode. Any other text gives an
        ' indent with no mode.
        Dim VchType As Long = GlobalConstant.INDENT, Mode As String = ""
        Select Case ReportFilters(11)
            Case "Work Order" : VchType = GlobalConstant.WORK_ORDER
            Case "Production Order" : Mode = "Production Order"
            Case "Indent" : Mode = "In-House Requisitions"
            Case "Purchase Requisition" : Mode = "Purchase Requisitions"
            Case "Purchase Order" : VchType = GlobalConstant.PURCHASE_ORDER : Mode = "Fixed Mode"
        End Select
        Dim Rows As New List(Of DataGridViewRow)
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            ' Commas are removed first because Val stops at the first comma: "1,250.00" would read
            ' as 1, not 1250. Rows with no item, or with a blank or zero General, are skipped.
            If Val(R.Cells(GrdTag_ItemCode).Value & "") > 0 AndAlso Val(Replace(R.Cells(GrdTag_General).Value & "", ",", "")) > 0 Then Rows.Add(R)
        Next
        If Rows.Count = 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No row has a quantity to create."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ' The sale-order sheet keeps its date in filter 10 and other sheets in filter 6. The text
        ' must be dd-MM-yyyy, or ParseExact throws.
        Dim Dated As Date = Date.ParseExact(ReportFilters(If(ReportId = "SaleOrderDPlann", 10, 6)), "dd-MM-yyyy", Nothing)
        ' In demo mode a date from the books' start plus 30 days on is refused, as the voucher forms' date boxes refuse it.
        If GlobalConstant.Lic_Demo And Dated >= DateAdd("d", -1, DateAdd("d", 31, CompanyInfoIxdatix.BooksFrom_Roman)) Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "You are using Demo copy and can feed data for 30 days only."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ' Nothing is written unless the dialog sets YesNoClick to a non-zero value.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Create ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to create " & ReportFilters(11) & " for " & Rows.Count & " item(s) ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Then Exit Sub
        ' Save stays disabled for the run, so a second click cannot start another pass over the
        ' same rows; it is enabled again after the reload.
        cmdSave.Enabled = False
        ' The record-type IDs depend only on the voucher type and mode, so one lookup serves every
        ' row.
        Dim Rt As ModeTypeRectype.udtRectypeID = ModeTypeRectype.GetVchRectypeID(VchType, Mode, "Direct")
        ' One FormID serves the whole run. Each row's reference is inserted under it just before
        ' that row's save and deleted just after, so every voucher is saved with only its own
        ' reference row.
        Dim SaveData As New GALRAZO.InventryVoucherUDT, FormID As String = GlobalConstant.FormUniqueID()
        For n As Integer = 0 To Rows.Count - 1
            ' DoEvents lets the status label repaint between vouchers.
            lblStatus.Text = "Generating " & ReportFilters(11) & " " & n + 1 & " Out Of " & Rows.Count : lblStatus.Visible = True
            Application.DoEvents()
            Dim R As DataGridViewRow = Rows(n), Item As Long = Val(R.Cells(GrdTag_ItemCode).Value & "")
            Dim Qty As Double = Val(Replace(R.Cells(GrdTag_General).Value & "", ",", ""))
            ' V1 gives the line's main unit, and V36 gives the location used when the row has
            ' none.
            Dim Im As ADODB.Recordset = GlobalConstant.KP_Query("Select V1, V36 From Master1 Where code = ?", 1, Item)
            Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails
            Vch.VchType = VchType : Vch.Rectype = Rt.newRectypeID : Vch.RectypeAdjustID = Rt.AdjRectypeID
            ' Each row becomes its own voucher in the Main series of its type, and its number is
            ' asked for afresh after the previous row's save.
            Vch.SeriesCode = C_MS.MasterSeriesName2Code("Main", VchType) : Vch.VchDate = Dated : Vch.UserName = CurrentUser
            Dim VchSet As MasterService.udtVchSetting = C_MS.GetVchNumber(Vch.SeriesCode, Dated, "", CompanyInfoIxdatix.BooksFrom_Roman)
            Vch.Vchno = VchSet.VchNo.PadLeft(20, " ") : Vch.AutoVchNo = VchSet.AutoVchNo
            Vch.Party = Val(R.Cells(GrdTag_PartyCode).Value & "")
            ' A row of all locations (code 0) goes to the item's own location.
            Vch.MatCent = Val(R.Cells(GrdTag_MCCode).Value & "")
            If Vch.MatCent = 0 Then Vch.MatCent = Val(Im.Fields("V36").Value & "")
            If VchType = GlobalConstant.WORK_ORDER Then Vch.T1 = "Single Item"
            ' The mode's place in the voucher form's list, as its Modify reads it back (a work order's or purchase order's is 0).
            Vch.MatIssRecType = Math.Max(0, Array.IndexOf(Split(frmInventryVch.SavedModeTexts, "|"), Mode))
            ReDim Vch.GridInfo(1)
            Vch.GridInfo(0).SrNo = 1 : Vch.GridInfo(0).ItemCode = Item : Vch.GridInfo(0).MatCentCode = Vch.MatCent
            ' The quantity is in the item's main unit, and the entry unit and per-unit selection
            ' are set to that same unit.
            Vch.GridInfo(0).MainUnit = Val(Im.Fields("V1").Value & "") : Vch.GridInfo(0).MainQty = Qty
            Vch.GridInfo(0).GrdTag_Unit = Vch.GridInfo(0).MainUnit : Vch.GridInfo(0).PerUnitSelection = Vch.GridInfo(0).MainUnit
            ' A parameter sheet's row gives the line its parameters, in its own columns (which its Modify shows) and as its
            ' parameter row, as the voucher form keeps them.
            Vch.GridInfo(0).Para1 = R.Cells(GrdTag_P1).Value & "" : Vch.GridInfo(0).Para2 = R.Cells(GrdTag_P2).Value & "" : Vch.GridInfo(0).Para3 = R.Cells(GrdTag_P3).Value & "" : Vch.GridInfo(0).Para4 = R.Cells(GrdTag_P4).Value & "" : Vch.GridInfo(0).Para5 = R.Cells(GrdTag_P5).Value & ""
            ' Only a row with a first parameter gets the MC and parameter breakdown: one bin entry
            ' for the whole quantity, carrying one parameter row.
            If Vch.GridInfo(0).Para1 <> "" Then Vch.GridInfo(0).udtVchItemMCBinRef = {New InventryVoucherUDT.udtVchItemMCBin With {.MCCode = Vch.MatCent, .MainQty = Qty, .udtItmParameterRef = {New InventryVoucherUDT.udtItmParameter With {.MainQty = Qty, .Para1 = Vch.GridInfo(0).Para1, .Para2 = Vch.GridInfo(0).Para2, .Para3 = Vch.GridInfo(0).Para3, .Para4 = Vch.GridInfo(0).Para4, .Para5 = Vch.GridInfo(0).Para5}}}}
            ' The line's reference, new (method 1) of the voucher's kind (a work order's is its job card, 41), is what the
            ' pending columns read.
            GlobalConstant.KP_Query("Insert into VchItemRef (FormID, SrNo, ItemSrNo, RefNo, rectype, AdjRecType, method, refcode, ItemCode, MCCode, MainQty, DueDate, Para1, Para2, Para3, Para4, Para5) values (?, 1, 1, ?, ?, ?, 1, 0, ?, ?, ?, ?, ?, ?, ?, ?, ?)", 2,
                FormID, Trim(Vch.Vchno) & "/1", If(VchType = GlobalConstant.WORK_ORDER, 41, Rt.newRectypeID), Rt.AdjRectypeID, Item, Vch.MatCent, Qty, Dated,
                R.Cells(GrdTag_P1).Value & "", R.Cells(GrdTag_P2).Value & "", R.Cells(GrdTag_P3).Value & "", R.Cells(GrdTag_P4).Value & "", R.Cells(GrdTag_P5).Value & "")
            SaveData.SaveInvVoucher(Vch, VchType, Nothing, 0, FormID, CompanyInfoIxdatix.BooksFrom_Roman, False, False)
            GlobalConstant.KP_Query("Delete From VchItemRef where FormID = ?", 2, FormID)
        Next
        lblStatus.Visible = False
        ' firstactive is cleared before the Activated handler is called directly, and that handler
        ' loads the sheet again.
        firstactive = False
        frmProductionPlanning_Activated(Me, EventArgs.Empty)
        cmdSave.Enabled = True
    End Sub

End Class
