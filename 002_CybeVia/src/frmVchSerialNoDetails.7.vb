' Fills rows of the serial-number grid with generated serial numbers and shows an item picture for
' the current row. AutoGeneratenumber builds a fixed prefix from the components of a stored number
' structure: aliases of the item, MC, party and item-group codes, and the day, month and year of
' Dated. For each row it then appends a running counter and asks InsertCheckGridChanges whether
' that serial already exists. It also copies the form's date, quantity, price and supplier values
' into the row, then asks GenerateContinousNumber for the next counter. The counter is passed
' ByRef, so the caller ends up holding the next value, and YesNoClick is left at 1 on success or 0
' when a duplicate stops the run. The two grid handlers load a picture named after the first cell
' of the current row.
Imports GALRAZO
Partial Public Class frmVchSerialNoDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the prefix in the order of the structure's grid rows. Left alignment pads on the
    ''' right and Right alignment pads on the left. PadLeft and PadRight never truncate, so a value
    ''' longer than ChrWidth is kept whole.
    ''' </summary>
    Private Sub AutoGeneratenumber(ByRef StractureCode As Long, ByRef StartingNumber As String)
        Dim ItemSrCompString As String = ""
        ' The date parts pass through Int32, so leading zeros are lost before padding. For
        ' example, day 5 becomes "5", and a DAY component with ChrWidth 2, pad character "0" and
        ' Right alignment turns it back into "05".
        Dim mDay As Int32 = Format(Dated, "dd")
        Dim mMonth As Int32 = Format(Dated, "MM")
        Dim mYear As Int32 = Format(Dated, "yy")
        Dim mGenChrString As String = ""
        Dim mAutoNumberAtLast As Boolean = False
        Dim mAutoNumberPadChrWidth As Int32 = 0
        Dim mAutoNumberPadChr As String = ""

        Dim Stracture As MasterStuctures.udtItemSrNumberStracture
        Stracture = MasterStuctures.LoadMasterSrNumberStrature(StractureCode)
        ' The upper bound is one less than the last array index, so the final gridSetting entry is
        ' not read. The loop also ends at the first blank Component.
        For i As Int32 = 0 To UBound(Stracture.gridSetting) - 1
            If Stracture.gridSetting(i).Component = vbNullString Then
                Exit For
            End If
            If Stracture.gridSetting(i).Component = "ITEM_ALIAS" And Stracture.gridSetting(i).Alignment = "Left" Then
                ItemSrCompString = ItemSrCompString & GlobalConstant.C_MS.MasterCode2Alias(ItemCode).PadRight(Stracture.gridSetting(i).ChrWidth, Stracture.gridSetting(i).PadChr)
            ElseIf Stracture.gridSetting(i).Component = "ITEM_ALIAS" And Stracture.gridSetting(i).Alignment = "Right" Then
                ItemSrCompString = ItemSrCompString & GlobalConstant.C_MS.MasterCode2Alias(ItemCode).PadLeft(Stracture.gridSetting(i).ChrWidth, Stracture.gridSetting(i).PadChr)
            End If

            If Stracture.gridSetting(i).Component = "MC_ALIAS" And Stracture.gridSetting(i).Alignment = "Left" Then
                ItemSrCompString = ItemSrCompString & GlobalConstant.C_MS.MasterCode2Alias(MCCode).PadRight(Stracture.gridSetting(i).ChrWidth, Stracture.gridSetting(i).PadChr)
            ElseIf Stracture.gridSetting(i).Component = "MC_ALIAS" And Stracture.gridSetting(i).Alignment = "Right" Then
                ItemSrCompString = ItemSrCompString & GlobalConstant.C_MS.MasterCode2Alias(MCCode).PadLeft(Stracture.gridSetting(i).ChrWidth, Stracture.gridSetting(i).PadChr)
            End If

            If Stracture.gridSetting(i).Component = "PARTY_ALIAS" And Stracture.gridSetting(i).Alignment = "Left" Then
                ItemSrCompString = ItemSrCompString & GlobalConstant.C_MS.MasterCode2Alias(PartyCode).PadRight(Stracture.gridSetting(i).ChrWidth, Stracture.gridSetting(i).PadChr)
            ElseIf Stracture.gridSetting(i).Component = "PARTY_ALIAS" And Stracture.gridSetting(i).Alignment = "Right" Then
                ItemSrCompString = ItemSrCompString & GlobalConstant.C_MS.MasterCode2Alias(PartyCode).PadLeft(Stracture.gridSetting(i).ChrWidth, Stracture.gridSetting(i).PadChr)
            End If

            If Stracture.gridSetting(i).Component = "DAY" And Stracture.gridSetting(i).Alignment = "Left" Then
                ItemSrCompString = ItemSrCompString & mDay.ToString.PadRight(Stracture.gridSetting(i).ChrWidth, Stracture.gridSetting(i).PadChr)
            ElseIf Stracture.gridSetting(i).Component = "DAY" And Stracture.gridSetting(i).Alignment = "Right" Then
                ItemSrCompString = ItemSrCompString & mDay.ToString.PadLeft(Stracture.gridSetting(i).ChrWidth, Stracture.gridSetting(i).PadChr)
            End If

            If Stracture.gridSetting(i).Component = "MONTH" And Stracture.gridSetting(i).Alignment = "Left" Then
                ItemSrCompString = ItemSrCompString & mMonth.ToString.PadRight(Stracture.gridSetting(i).ChrWidth, Stracture.gridSetting(i).PadChr)
            ElseIf Stracture.gridSetting(i).Component = "MONTH" And Stracture.gridSetting(i).Alignment = "Right" Then
                ItemSrCompString = ItemSrCompString & mMonth.ToString.PadLeft(Stracture.gridSetting(i).ChrWidth, Stracture.gridSetting(i).PadChr)
            End If

            If Stracture.gridSetting(i).Component = "YEAR" And Stracture.gridSetting(i).Alignment = "Left" Then
                ItemSrCompString = ItemSrCompString & mYear.ToString.PadRight(Stracture.gridSetting(i).ChrWidth, Stracture.gridSetting(i).PadChr)
            ElseIf Stracture.gridSetting(i).Component = "YEAR" And Stracture.gridSetting(i).Alignment = "Right" Then
                ItemSrCompString = ItemSrCompString & mYear.ToString.PadLeft(Stracture.gridSetting(i).ChrWidth, Stracture.gridSetting(i).PadChr)
            End If

            If Stracture.gridSetting(i).Component = "IGRP_ALIAS" And Stracture.gridSetting(i).Alignment = "Left" Then
                ItemSrCompString = ItemSrCompString & GlobalConstant.C_MS.MasterCode2Alias(ItemGrpCode).PadRight(Stracture.gridSetting(i).ChrWidth, Stracture.gridSetting(i).PadChr)
            ElseIf Stracture.gridSetting(i).Component = "IGRP_ALIAS" And Stracture.gridSetting(i).Alignment = "Right" Then
                ItemSrCompString = ItemSrCompString & GlobalConstant.C_MS.MasterCode2Alias(ItemGrpCode).PadLeft(Stracture.gridSetting(i).ChrWidth, Stracture.gridSetting(i).PadChr)
            End If

            ' AUTO_NUM only records how the counter will be padded later and ends the scan, so
            ' components listed after it never reach the prefix. Left alignment sets
            ' mAutoNumberAtLast, which selects PadRight below; Right alignment selects PadLeft.
            If Stracture.gridSetting(i).Component = "AUTO_NUM" And Stracture.gridSetting(i).Alignment = "Left" Then
                mAutoNumberAtLast = True
                mAutoNumberPadChrWidth = Stracture.gridSetting(i).ChrWidth
                mAutoNumberPadChr = Stracture.gridSetting(i).PadChr
                Exit For
            ElseIf Stracture.gridSetting(i).Component = "AUTO_NUM" And Stracture.gridSetting(i).Alignment = "Right" Then
                mAutoNumberAtLast = False
                mAutoNumberPadChrWidth = Stracture.gridSetting(i).ChrWidth
                mAutoNumberPadChr = Stracture.gridSetting(i).PadChr
                Exit For
            End If
        Next

        'Now Check the first Row-No Where Row is Blank.
        Dim mStartRow As Int32 = 0
        ' Scans from the current row for the first row whose first cell is empty. If none is
        ' found, the For variable finishes at NoOfSerialNumber and the fill loop below does not
        ' run.
        For mStartRow = Me.KpGridW1.Grid.CurrentCell.RowIndex To NoOfSerialNumber - 1
            If KpGridW1.Grid.Rows(mStartRow).Cells(0).Value = Nothing Then
                Exit For
            End If
        Next
        ' Writes every row from the first blank one up to NoOfSerialNumber - 1, without checking
        ' later rows for existing values. The RowCount test stops early when the grid holds fewer
        ' rows than NoOfSerialNumber.
        For mStartRow = mStartRow To NoOfSerialNumber - 1
            If Me.KpGridW1.Grid.RowCount - 1 < mStartRow Then Exit For
            If mAutoNumberAtLast = False Then
                ' Trim removes spaces at both ends, so space padding at either edge of the serial
                ' disappears. For example, prefix "AB", counter "7", width 3 and pad "0" give
                ' "AB007".
                Me.KpGridW1.Grid.Rows(mStartRow).Cells(GrdTag_SerialNum).Value = Trim(ItemSrCompString & StartingNumber.PadLeft(mAutoNumberPadChrWidth, mAutoNumberPadChr))
                ' True means the serial is already taken. The run stops at this row with
                ' StartingNumber still holding the rejected counter. It also clears
                ' TmpCheckItemSerialNumer and places the cursor on that row.
                If Me.InsertCheckGridChanges(mStartRow, Me.KpGridW1.Grid.Rows(mStartRow).Cells(GrdTag_SerialNum).Value) = True Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    ' MsgBoxString "0" names no other item; any other value is read as a master
                    ' code whose name is shown. The message quotes only the counter, not the full
                    ' composed serial.
                    If GlobalVariables.MsgBoxString = "0" Then
                        frmMsgOk.lblMsg.Text = "Item - Serial Number '(" & StartingNumber & ")' at Row No. " & (mStartRow + 1) & " already exists."
                    Else
                        frmMsgOk.lblMsg.Text = "Item - Serial Number '(" & StartingNumber & ")' at Row No. " & (mStartRow + 1) & " already exists in (Item : " & GlobalConstant.C_MS.MasterCode2Name(CLng(GlobalVariables.MsgBoxString)) & ")."
                    End If
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    frmConfigSerialManual.Dispose()
                    C_EQ.RunSqlQueryExecute("Delete from  TmpCheckItemSerialNumer ", 1, 0, "")
                    Me.KpGridW1.Focus()
                    Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(mStartRow).Cells(0)
                    Exit Sub
                End If
            Else
                ' Mirrors the branch above except that the counter is padded on the right. For
                ' example, "7" with width 3 and pad "0" becomes "700" after the prefix.
                Me.KpGridW1.Grid.Rows(mStartRow).Cells(GrdTag_SerialNum).Value = Trim(ItemSrCompString & StartingNumber.PadRight(mAutoNumberPadChrWidth, mAutoNumberPadChr))
                If Me.InsertCheckGridChanges(mStartRow, Me.KpGridW1.Grid.Rows(mStartRow).Cells(GrdTag_SerialNum).Value) = True Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    If GlobalVariables.MsgBoxString = "0" Then
                        frmMsgOk.lblMsg.Text = "Item - Serial Number '(" & StartingNumber & ")' at Row No. " & (mStartRow + 1) & " already exists."
                    Else
                        frmMsgOk.lblMsg.Text = "Item - Serial Number '(" & StartingNumber & ")' at Row No. " & (mStartRow + 1) & " already exists in (Item : " & GlobalConstant.C_MS.MasterCode2Name(CLng(GlobalVariables.MsgBoxString)) & ")."
                    End If
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    frmConfigSerialManual.Dispose()
                    C_EQ.RunSqlQueryExecute("Delete from  TmpCheckItemSerialNumer ", 1, 0, "")
                    Me.KpGridW1.Focus()
                    Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(mStartRow).Cells(0)
                    Exit Sub
                End If
            End If
            ' Each generated row also receives the form's date as dd-MM-yyyy, the quantities and
            ' prices formatted to two decimals, the raw counter in the AutoSrno column, and the
            ' supplier's name.
            Me.KpGridW1.Grid.Rows(mStartRow).Cells(GrdTag_SerialDate).Value = Format(Dated, "dd-MM-yyyy")
            Me.KpGridW1.Grid.Rows(mStartRow).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(ItmAlt, 2)
            Me.KpGridW1.Grid.Rows(mStartRow).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(ItmSub, 2)
            Me.KpGridW1.Grid.Rows(mStartRow).Cells(GrdTag_MRP).Value = KPCurrencyFormat(MRP, 2)
            Me.KpGridW1.Grid.Rows(mStartRow).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(SalePrice1, 2)
            Me.KpGridW1.Grid.Rows(mStartRow).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(SalePrice2, 2)
            Me.KpGridW1.Grid.Rows(mStartRow).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(SalePrice3, 2)
            Me.KpGridW1.Grid.Rows(mStartRow).Cells(GrdTag_AutoSrno).Value = StartingNumber
            Me.KpGridW1.Grid.Rows(mStartRow).Cells(GrdTag_Supplier).Value = GlobalConstant.C_MS.MasterCode2Name(SupplierCode)
            ' If the counter contains no digits, GenerateContinousNumber returns "", so the
            ' remaining rows get only the prefix.
            StartingNumber = Me.GenerateContinousNumber(StartingNumber)
        Next
        ' Reached only when no duplicate was found, including when no row was filled.
        YesNoClick = 1
    End Sub

    ''' <summary>
    ''' Adds one to the last run of digits and keeps every other character in place. Splitting on
    ''' \D+ gives the digit runs, and splitting on \d+ gives the non-digit runs. Each list has an
    ''' empty entry where the string starts or ends with the other kind. The four branches cover
    ''' which kind comes first and last, then stitch the runs back together in alternation.
    ''' </summary>
    Private Function GenerateContinousNumber(ByRef InputString) As String

        Dim mStringCarry As String = ""
        Dim mValueCarry As String = ""
        Dim ResultantString As String = ""
        Dim componentPartstring() As String = System.Text.RegularExpressions.Regex.Split(InputString, "\D+")
        Dim componentPartNumber() As String = System.Text.RegularExpressions.Regex.Split(InputString, "\d+")
        ResultantString = mStringCarry
        ' Starts with digits and ends with letters. For "12AB" the digit runs are ["12",""] and
        ' the text runs ["","AB"]. The loop emits "13" and then "AB", giving "13AB".
        If UBound(componentPartstring) = UBound(componentPartNumber) And componentPartstring(UBound(componentPartstring)) = "" Then
            For i As Int32 = 0 To UBound(componentPartstring)
                mStringCarry = componentPartNumber(i)
                If i = UBound(componentPartstring) - 1 Then
                    mValueCarry = CStr(CDbl(componentPartstring(i)) + 1)
                ElseIf i < UBound(componentPartstring) - 1 Then
                    mValueCarry = componentPartstring(i)
                End If
                ResultantString &= mStringCarry & mValueCarry
                mStringCarry = ""
                mValueCarry = ""
            Next
            ResultantString = ResultantString
        ElseIf UBound(componentPartstring) = UBound(componentPartNumber) And componentPartNumber(UBound(componentPartNumber)) = "" Then
            For i As Int32 = 0 To UBound(componentPartstring)
                mStringCarry = componentPartNumber(i)
                If componentPartstring(i) <> "" And UBound(componentPartstring) = i Then
                    mValueCarry = CStr(CDbl(componentPartstring(i)) + 1)
                ElseIf componentPartstring(i) <> "" Then
                    mValueCarry = componentPartstring(i)
                End If
                ResultantString &= mValueCarry & mStringCarry
                mStringCarry = ""
                mValueCarry = ""
            Next
            ResultantString = ResultantString
        ElseIf UBound(componentPartstring) > UBound(componentPartNumber) And componentPartstring(UBound(componentPartstring)) = "" Then

            For i As Int32 = 0 To UBound(componentPartstring)
                If componentPartstring(i) <> "" And i = UBound(componentPartstring) - 1 Then
                    mValueCarry = CStr(CDbl(componentPartstring(i)) + 1)
                ElseIf componentPartstring(i) <> "" Then
                    mValueCarry = componentPartstring(i)
                End If
                If i > UBound(componentPartNumber) Then
                Else
                    mStringCarry = componentPartNumber(i)
                End If
                ResultantString &= mValueCarry & mStringCarry
                mStringCarry = ""
                mValueCarry = ""
            Next
            ResultantString = ResultantString
        ElseIf UBound(componentPartstring) < UBound(componentPartNumber) And componentPartNumber(UBound(componentPartNumber)) = "" Then
            For i As Int32 = 0 To UBound(componentPartstring)
                If componentPartstring(i) <> "" And i = UBound(componentPartstring) Then
                    mValueCarry = CStr(CDbl(componentPartstring(i)) + 1)
                ElseIf componentPartstring(i) <> "" Then
                    mValueCarry = componentPartstring(i)
                End If
                mStringCarry = componentPartNumber(i)
                ResultantString &= mStringCarry & mValueCarry
                mStringCarry = ""
                mValueCarry = ""
            Next
            ResultantString = ResultantString
        End If
        ' A result equal to the input means nothing was incremented, for example with an empty or
        ' all-letter input, and is returned as "".
        If ResultantString = InputString Then ResultantString = ""
        Return ResultantString
    End Function

    ''' <summary>
    ''' When images are maintained, shows &lt;MaintainImagePath&gt;\&lt;first cell&gt;.jpg for the
    ''' current row. A blank cell, which includes Nothing because VB compares it equal to "", or any
    ''' load error falls back to the built-in placeholder.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainImage = True Then
            If KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                Me.ItemImage.Image = My.Resources.Itm_Image
            Else
                Try
                    Me.ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainImagePath & "\" & KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(0).Value & ".jpg")
                Catch ex As Exception
                    Me.ItemImage.Image = My.Resources.Itm_Image
                End Try
            End If
        End If
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    ''' <summary>
    ''' Runs the same picture lookup as CellGotFocus when a cell is left. It uses whichever row is
    ''' current at the moment the event is raised.
    ''' </summary>
    Private Sub KpGridW1_RowCol_CellLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.RowCol_CellLeave
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainImage = True Then
            If KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                Me.ItemImage.Image = My.Resources.Itm_Image
            Else
                Try
                    Me.ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainImagePath & "\" & Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(0).Value & ".jpg")
                Catch ex As Exception
                    Me.ItemImage.Image = My.Resources.Itm_Image
                End Try

            End If
        End If
    End Sub

End Class
