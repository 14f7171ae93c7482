' Fills this form's serial-number grid with generated item serial numbers, and keeps a preview
' image and the TmpCheckItemSerialNumer table in step with the grid. AutoGeneratenumber builds a
' fixed text from a loaded structure definition, then fills rows starting at the first empty row
' at or after the current one. Each row gets that text plus a padded running number, and the
' number is advanced through GenerateContinousNumber. Every written serial goes to
' InsertCheckGridChanges before the rest of the row is filled, and a True result ends the run. The
' grid handlers show an image named after the first cell, and shift GridSN values in the check
' table when a grid row is deleted.
Imports ADODB
Imports System.Text.RegularExpressions

Partial Public Class frmConfigSerialNoDetails
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds serial numbers for the rows the loop reaches and writes them into KpGridW1, using
    ''' Me.StartingNumber as the running counter. YesNoClick ends as 1 when the loop finishes and as
    ''' 0 when a duplicate stops it.
    ''' </summary>
    Private Sub AutoGeneratenumber(ByRef StractureCode As Long, ByRef StartingNumber As String)
        Dim Dy As Integer
        Dim Mon As Integer
        Dim Yr As Integer
        Dim AutoNumber As String
        Dim IsAutoNumPrefixSuffix As Boolean
        Dim AutoNumberLength As Integer
        Dim AutoNumberPadChr As String
        Dim udtStractureDefinition As udtItemSrNumberStracture

        Dim H As Integer
        Dim i As Integer
        Dim ItemSrCompString As String

        ItemSrCompString = ""
        ' The "dd", "MM" and "yy" strings are stored as Integers, so leading zeros are lost: day
        ' "05" becomes 5. Padding has to restore them: width 2, pad "0" and Right alignment give
        ' "05", while Left alignment gives "50".
        Dy = Format(Me.Dated, "dd")
        Mon = Format(Me.Dated, "MM")
        Yr = Format(Me.Dated, "yy")
        AutoNumber = ""
        IsAutoNumPrefixSuffix = False
        AutoNumberLength = 0
        AutoNumberPadChr = ""
        udtStractureDefinition = LoadMasterSrNumberStrature(StractureCode)
        ' Only slots below the array's upper bound are read, and the first slot with an empty
        ' Component ends the scan. Each component is appended in slot order. Left alignment pads
        ' on the right and Right alignment pads on the left, up to ChrWidth with PadChr.
        For i = 0 To UBound(udtStractureDefinition.gridSetting) - 1


            If udtStractureDefinition.gridSetting(i).Component = vbNullString Then


                Exit For

            ElseIf udtStractureDefinition.gridSetting(i).Component = "ITEM_ALIAS" And udtStractureDefinition.gridSetting(i).Alignment = "Left" Then
                ItemSrCompString = ItemSrCompString & Me.ItemAlias.PadRight(udtStractureDefinition.gridSetting(i).ChrWidth, CChar(udtStractureDefinition.gridSetting(i).PadChr))
            ElseIf udtStractureDefinition.gridSetting(i).Component = "ITEM_ALIAS" And udtStractureDefinition.gridSetting(i).Alignment = "Right" Then
                ItemSrCompString = ItemSrCompString & Me.ItemAlias.PadLeft(udtStractureDefinition.gridSetting(i).ChrWidth, CChar(udtStractureDefinition.gridSetting(i).PadChr))
            End If


            If udtStractureDefinition.gridSetting(i).Component = "MC_ALIAS" And udtStractureDefinition.gridSetting(i).Alignment = "Left" Then
                ItemSrCompString = ItemSrCompString & C_MS.MasterCode2Alias(Me.MCCode).PadRight(udtStractureDefinition.gridSetting(i).ChrWidth, CChar(udtStractureDefinition.gridSetting(i).PadChr))
            ElseIf udtStractureDefinition.gridSetting(i).Component = "MC_ALIAS" And udtStractureDefinition.gridSetting(i).Alignment = "Right" Then
                ItemSrCompString = ItemSrCompString & C_MS.MasterCode2Alias(Me.MCCode).PadLeft(udtStractureDefinition.gridSetting(i).ChrWidth, CChar(udtStractureDefinition.gridSetting(i).PadChr))
            End If

            If udtStractureDefinition.gridSetting(i).Component = "PARTY_ALIAS" And udtStractureDefinition.gridSetting(i).Alignment = "Left" Then
                ItemSrCompString = ItemSrCompString & C_MS.MasterCode2Alias(Me.PartyCode).PadRight(udtStractureDefinition.gridSetting(i).ChrWidth, CChar(udtStractureDefinition.gridSetting(i).PadChr))
            ElseIf udtStractureDefinition.gridSetting(i).Component = "PARTY_ALIAS" And udtStractureDefinition.gridSetting(i).Alignment = "Right" Then
                ItemSrCompString = ItemSrCompString & C_MS.MasterCode2Alias(Me.PartyCode).PadLeft(udtStractureDefinition.gridSetting(i).ChrWidth, CChar(udtStractureDefinition.gridSetting(i).PadChr))
            End If


            If udtStractureDefinition.gridSetting(i).Component = "DAY" And udtStractureDefinition.gridSetting(i).Alignment = "Left" Then
                ItemSrCompString = ItemSrCompString & Dy.ToString.PadRight(udtStractureDefinition.gridSetting(i).ChrWidth, CChar(udtStractureDefinition.gridSetting(i).PadChr))
            ElseIf udtStractureDefinition.gridSetting(i).Component = "DAY" And udtStractureDefinition.gridSetting(i).Alignment = "Right" Then
                ItemSrCompString = ItemSrCompString & Dy.ToString.PadLeft(udtStractureDefinition.gridSetting(i).ChrWidth, CChar(udtStractureDefinition.gridSetting(i).PadChr))
            End If


            If udtStractureDefinition.gridSetting(i).Component = "MONTH" And udtStractureDefinition.gridSetting(i).Alignment = "Left" Then
                ItemSrCompString = ItemSrCompString & Mon.ToString.PadRight(udtStractureDefinition.gridSetting(i).ChrWidth, CChar(udtStractureDefinition.gridSetting(i).PadChr))
            ElseIf udtStractureDefinition.gridSetting(i).Component = "MONTH" And udtStractureDefinition.gridSetting(i).Alignment = "Right" Then
                ItemSrCompString = ItemSrCompString & Mon.ToString.PadLeft(udtStractureDefinition.gridSetting(i).ChrWidth, CChar(udtStractureDefinition.gridSetting(i).PadChr))
            End If


            If udtStractureDefinition.gridSetting(i).Component = "YEAR" And udtStractureDefinition.gridSetting(i).Alignment = "Left" Then
                ItemSrCompString = ItemSrCompString & Yr.ToString.PadRight(udtStractureDefinition.gridSetting(i).ChrWidth, CChar(udtStractureDefinition.gridSetting(i).PadChr))
            ElseIf udtStractureDefinition.gridSetting(i).Component = "YEAR" And udtStractureDefinition.gridSetting(i).Alignment = "Right" Then
                ItemSrCompString = ItemSrCompString & Yr.ToString.PadLeft(udtStractureDefinition.gridSetting(i).ChrWidth, CChar(udtStractureDefinition.gridSetting(i).PadChr))
            End If

            If udtStractureDefinition.gridSetting(i).Component = "IGRP_ALIAS" And udtStractureDefinition.gridSetting(i).Alignment = "Left" Then
                ItemSrCompString = ItemSrCompString & C_MS.MasterCode2Alias(Me.ItemGrpCode).PadRight(udtStractureDefinition.gridSetting(i).ChrWidth, CChar(udtStractureDefinition.gridSetting(i).PadChr))
            ElseIf udtStractureDefinition.gridSetting(i).Component = "IGRP_ALIAS" And udtStractureDefinition.gridSetting(i).Alignment = "Right" Then
                ItemSrCompString = ItemSrCompString & C_MS.MasterCode2Alias(Me.ItemGrpCode).PadLeft(udtStractureDefinition.gridSetting(i).ChrWidth, CChar(udtStractureDefinition.gridSetting(i).PadChr))
            End If
            ' AUTO_NUM adds no text here. It only records the number's width, pad character and
            ' side. The number is always appended after the whole composed text, wherever AUTO_NUM
            ' sits in the structure.
            If udtStractureDefinition.gridSetting(i).Component = "AUTO_NUM" And udtStractureDefinition.gridSetting(i).Alignment = "Left" Then
                IsAutoNumPrefixSuffix = True
                AutoNumberLength = udtStractureDefinition.gridSetting(i).ChrWidth
                AutoNumberPadChr = udtStractureDefinition.gridSetting(i).PadChr
            ElseIf udtStractureDefinition.gridSetting(i).Component = "AUTO_NUM" And udtStractureDefinition.gridSetting(i).Alignment = "Right" Then
                IsAutoNumPrefixSuffix = False
                AutoNumberLength = udtStractureDefinition.gridSetting(i).ChrWidth
                AutoNumberPadChr = udtStractureDefinition.gridSetting(i).PadChr
            End If
        Next

        H = 0
        H = 0
        ' Filling starts from the grid's current row.
        H = KpGridW1.Grid.CurrentCell.RowIndex


        ' Moves H past rows whose first cell already holds a value. It stops at the first empty
        ' one, or after at most NoOfSerialNumber - H steps.
        For i = H To CInt(Me.NoOfSerialNumber - 1)

            If KpGridW1.Grid.Rows(H).Cells(0).Value = Nothing Then
                Exit For
            End If
            H += 1
        Next

        ' Fills rows from H up to NoOfSerialNumber - 1, stopping early at the grid's last row.
        ' Rows filled before a duplicate is found keep their values.
        For H = H To CInt(Me.NoOfSerialNumber - 1)
            If KpGridW1.Grid.RowCount - 1 < H Then
                Exit For
            End If
            If IsAutoNumPrefixSuffix = False Then


                ' Right alignment puts the pad before the number. With text "AB", StartingNumber
                ' "1", width 4 and pad "0", the row gets "AB0001". Trim strips spaces at either
                ' end, which matters when PadChr is a space.
                KpGridW1.Grid.Rows(H).Cells(GrdTag_SerialNum).Value = Trim(ItemSrCompString & Me.StartingNumber.PadLeft(AutoNumberLength, CChar(AutoNumberPadChr)))


                ' A True result is reported as an already existing serial. It shows the bare
                ' StartingNumber and the 1-based row. A MsgBoxString of "0" gives a message with
                ' no item name; any other value is read as a master code and shown as that item's
                ' name.
                If InsertCheckGridChanges(H, KpGridW1.Grid.Rows(H).Cells(GrdTag_SerialNum).Value) = True Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    If MsgBoxString = "0" Then
                        frmMsgOk.lblMsg.Text = "Item - Serial Number '(" & Me.StartingNumber & ")' at Row No. " & H + 1 & " already exists."
                    Else
                        frmMsgOk.lblMsg.Text = "Item - Serial Number '(" & Me.StartingNumber & ")' at Row No. " & H + 1 & " already exists in (Item : " & C_MS.MasterCode2Name(CLng(MsgBoxString)) & ")."
                    End If
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    frmConfigSerialManual.Dispose()

                    ' Clears the whole check table before focus returns to the offending row, then
                    ' leaves with YesNoClick still 0.
                    C_EQ.RunSqlQueryExecute("Delete from  TmpCheckItemSerialNumer ", 1, 0, "")
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(H).Cells(0)
                    Exit Sub
                End If
            Else

                ' Left alignment puts the pad after the number, so "5" at width 3 with pad "0"
                ' becomes "500".
                KpGridW1.Grid.Rows(H).Cells(GrdTag_SerialNum).Value = Trim(ItemSrCompString & Me.StartingNumber.PadRight(AutoNumberLength, CChar(AutoNumberPadChr)))


                If InsertCheckGridChanges(H, KpGridW1.Grid.Rows(H).Cells(GrdTag_SerialNum).Value) = True Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    If MsgBoxString = "0" Then
                        frmMsgOk.lblMsg.Text = "Item - Serial Number '(" & Me.StartingNumber & ")' at Row No. " & H + 1 & " already exists."
                    Else
                        frmMsgOk.lblMsg.Text = "Item - Serial Number '(" & Me.StartingNumber & ")' at Row No. " & H + 1 & " already exists in (Item : " & C_MS.MasterCode2Name(CLng(MsgBoxString)) & ")."
                    End If
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    frmConfigSerialManual.Dispose()

                    C_EQ.RunSqlQueryExecute("Delete from  TmpCheckItemSerialNumer ", 1, 0, "")
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(H).Cells(0)
                    Exit Sub
                End If
            End If

            ' The remaining cells get the same form-level values on every row. Only the serial
            ' number differs from row to row.
            KpGridW1.Grid.Rows(H).Cells(GrdTag_SerialDate).Value = Format(Me.Dated, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(H).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(Me.ItmAlt, 2)
            KpGridW1.Grid.Rows(H).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(Me.ItmSub, 2)
            KpGridW1.Grid.Rows(H).Cells(GrdTag_MRP).Value = KPCurrencyFormat(Me.MRP, 2)
            KpGridW1.Grid.Rows(H).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(Me.SalePrice1, 2)
            KpGridW1.Grid.Rows(H).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(Me.SalePrice2, 2)
            KpGridW1.Grid.Rows(H).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(Me.SalePrice3, 2)
            ' AutoSrNo keeps the bare running number without the composed text.
            KpGridW1.Grid.Rows(H).Cells(GrdTag_AutoSrNo).Value = Me.StartingNumber
            KpGridW1.Grid.Rows(H).Cells(GrdTag_Supplier).Value = C_MS.MasterCode2Name(Me.SupplierCode)
            KpGridW1.Grid.Rows(H).Cells(GrdTag_Amount).Value = Me.ItemOpnAmount
            ' Advances the counter for the next row, for example "0001" to "2", which the next row
            ' pads back to "0002". If the counter has no digits the result is "", and later rows
            ' get only text and padding.
            Me.StartingNumber = GenerateContinousNumber(Me.StartingNumber)
        Next H
        ' This line runs only when no duplicate was found.
        YesNoClick = 1
    End Sub
    ''' <summary>
    ''' Adds 1 to the last run of digits in InputString and keeps every other character in place:
    ''' "A1B" becomes "A2B" and "12A34" becomes "12A35". Leading zeros in that run are dropped
    ''' ("A007" becomes "A8"). The function returns "" when nothing could be incremented.
    ''' </summary>
    Private Function GenerateContinousNumber(ByRef InputString As Object) As String
        Dim StrPrefix As String, StrNumber As String
        Dim arrNonDigits() As String
        Dim newNumber As String
        Dim arrNumbers() As String
        Dim temp As String

        Dim Index As Integer

        temp = ""
        newNumber = ""
        StrPrefix = ""

        ' The two splits interleave: "A1B" gives numbers ["", "1", ""] and non-digits ["A", "B"].
        ' Their lengths and empty ends show whether the input starts and ends with a digit, which
        ' selects one of the four branches below.
        arrNumbers = Regex.Split(InputString, "\D+")
        arrNonDigits = Regex.Split(InputString, "\d+")

        temp = newNumber
        ' Input that starts with a digit and ends with a non-digit, for example "123ABC". The last
        ' element of arrNumbers is empty, so the last digit run sits at UBound - 1, and each
        ' non-digit part is written before its number: "" & "124", then "ABC" & "" gives "124ABC".
        If UBound(arrNumbers) = UBound(arrNonDigits) And arrNumbers(UBound(arrNumbers)) = "" Then
            For Index = 0 To UBound(arrNumbers)

                StrPrefix = arrNonDigits(Index)


                If Index = UBound(arrNumbers) - 1 Then
                    StrNumber = CDbl(arrNumbers(Index)) + 1
                ElseIf Index < UBound(arrNumbers) - 1 Then
                    StrNumber = arrNumbers(Index)
                End If

                newNumber = newNumber & StrPrefix & StrNumber

                ' Both parts are reset on every pass because the conditions above do not always
                ' assign StrNumber. Without the reset, an empty slot would repeat the previous
                ' pass's number.
                StrPrefix = ""
                StrNumber = ""
            Next Index
            temp = newNumber

        ElseIf UBound(arrNumbers) = UBound(arrNonDigits) And arrNonDigits(UBound(arrNonDigits)) = "" Then

            For Index = 0 To UBound(arrNumbers)

                StrPrefix = arrNonDigits(Index)

                If arrNumbers(Index) <> "" And UBound(arrNumbers) = Index Then
                    StrNumber = CDbl(arrNumbers(Index)) + 1
                ElseIf arrNumbers(Index) <> "" Then
                    StrNumber = arrNumbers(Index)
                End If

                newNumber = newNumber & StrNumber & StrPrefix

                StrPrefix = ""
                StrNumber = ""
            Next Index
            temp = newNumber
        ElseIf UBound(arrNumbers) > UBound(arrNonDigits) And arrNumbers(UBound(arrNumbers)) = "" Then

            For Index = 0 To UBound(arrNumbers)

                If arrNumbers(Index) <> "" And Index = UBound(arrNumbers) - 1 Then
                    StrNumber = CDbl(arrNumbers(Index)) + 1
                ElseIf arrNumbers(Index) <> "" Then
                    StrNumber = arrNumbers(Index)
                End If

                If Index > UBound(arrNonDigits) Then
                Else
                    StrPrefix = arrNonDigits(Index)
                End If


                newNumber = newNumber & StrNumber & StrPrefix

                StrPrefix = ""
                StrNumber = ""
            Next Index
            temp = newNumber
        ElseIf UBound(arrNumbers) < UBound(arrNonDigits) And arrNonDigits(UBound(arrNonDigits)) = "" Then

            For Index = 0 To UBound(arrNumbers)

                If arrNumbers(Index) <> "" And Index = UBound(arrNumbers) Then
                    StrNumber = CDbl(arrNumbers(Index)) + 1
                ElseIf arrNumbers(Index) <> "" Then
                    StrNumber = arrNumbers(Index)
                End If

                StrPrefix = arrNonDigits(Index)

                newNumber = newNumber & StrPrefix & StrNumber

                StrPrefix = ""
                StrNumber = ""
            Next Index
            temp = newNumber
        End If

        ' An output equal to the input means no digits were found, and that is reported as "".
        If temp = InputString Then
            temp = ""
        End If

        Return temp
    End Function
    ''' <summary>
    ''' When images are kept, shows the file named after the current row's first cell with ".jpg" in
    ''' MaintainImagePath. An empty cell, or any failure to load the file, shows the built-in
    ''' Itm_Image.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(sender As Object, e As EventArgs) Handles KpGridW1.Grid_CellGotFocus

        If ConfInventoryVij.udtInvSerialNoDet.MaintainImage = True Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                Me.ItemImage.Image = My.Resources.Itm_Image
            Else
                Try

                    Me.ItemImage.Image = Image.FromFile(ConfInventoryVij.udtInvSerialNoDet.MaintainImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value & ".jpg")

                Catch ex As Exception
                    Me.ItemImage.Image = My.Resources.Itm_Image
                End Try
            End If

        End If

    End Sub
    Private Sub KpGridW1_Load(sender As Object, e As EventArgs) Handles KpGridW1.Load

    End Sub
    ''' <summary>
    ''' Same image lookup as the cell-focus handler, run on a mouse click in the grid.
    ''' </summary>
    Private Sub KpGridW1_MouseClick(sender As Object, e As MouseEventArgs) Handles KpGridW1.MouseClick

        If ConfInventoryVij.udtInvSerialNoDet.MaintainImage = True Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                Me.ItemImage.Image = My.Resources.Itm_Image
            Else
                Try

                    Me.ItemImage.Image = Image.FromFile(ConfInventoryVij.udtInvSerialNoDet.MaintainImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value & ".jpg")

                Catch ex As Exception
                    Me.ItemImage.Image = My.Resources.Itm_Image
                End Try
            End If

        End If

    End Sub
    ''' <summary>
    ''' Keeps GridSN equal to grid row indexes after a row is removed. Deleting row 3 removes GridSN
    ''' 3, then 4 becomes 3 and 5 becomes 4. The delete must come before the shift, or the next row
    ''' would be moved into the deleted index and removed too.
    ''' </summary>
    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object) Handles KpGridW1.Row_DeleteRow
        Dim ADORs As New Recordset
        ADORs = C_EQ.RunTmpSqlQueryExecute("delete from  TmpCheckItemSerialNumer  where GridSN = " & Me.KpGridW1.Grid.CurrentRow.Index, 1)
        ADORs = C_EQ.RunTmpSqlQueryReturn("UPDATE TmpCheckItemSerialNumer SET  GridSN = GridSN -1 where GridSN > " & Me.KpGridW1.Grid.CurrentRow.Index, 1)

        ' Repeats the same delete-then-shift through the RunSqlQuery helpers, so both query paths
        ' see the same numbering.
        ADORs = C_EQ.RunSqlQueryExecute("delete from  TmpCheckItemSerialNumer  where GridSN = " & Me.KpGridW1.Grid.CurrentRow.Index, 1, 0, "")
        ADORs = C_EQ.RunSqlQueryReturn("UPDATE TmpCheckItemSerialNumer SET  GridSN = GridSN -1 where GridSN > " & Me.KpGridW1.Grid.CurrentRow.Index, 1)

    End Sub

End Class
