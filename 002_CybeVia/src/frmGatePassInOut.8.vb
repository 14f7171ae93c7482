' Loads a saved gate-pass voucher into the form and steps to the next or previous voucher in the
' same series. ModGatePass first fills the item grid from tran2 and the header boxes and vchData
' from tran1. It then copies the voucher's VchTransport rows through RunTmpSqlQueryExecute, loads
' VchOtherInfo into OFld_Vch, lets VchGatePassRef replace the narrations and party document
' details, and finally finds scanned images by voucher number. The paging handlers change
' ModVchCode, reload through ModGatePass, and set whether Save is allowed. Key handlers on
' Narration 2 fill it from a picker or from a stored long narration.
Option Explicit On

Imports ADODB
Imports System.IO

Partial Public Class frmGatePassInOut
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The order of the steps matters. tran1 must set txtVchNo before the image lookup builds file
    ''' names from it, and VchGatePassRef is read after tran1 so that its narrations and party
    ''' document date and number take precedence.
    ''' </summary>
    Private Sub ModGatePass()

        ' With ModVchCode at zero or below nothing is loaded, and the form keeps whatever it
        ' already shows.
        If ModVchCode > 0 Then
            Dim VchCnt As Integer, VchNo As Integer

            Dim Prm As String, recCnt As Integer
            Dim rec As New ADODB.Recordset


            Prm = "select * from tran2 where  vchcode = " & ModVchCode & ""
            recCnt = 1
            rec = C_EQ.RunSqlQueryReturn(Prm, recCnt)
            VchCnt = 0

            VchNo = 0

            ' Row k of tran2 goes into grid row k, starting at 0. The loop never adds rows, so the
            ' grid must already hold at least as many rows as the voucher has lines. For example,
            ' three lines fill rows 0, 1 and 2.
            Do While rec.EOF = False




                KpGridW1.Grid.Rows(VchCnt).Cells(GrdTag_ItmName).Value = rec.Fields("t1").Value
                ' Quantity and amount are formatted to 2 decimals, and the unit is stored as a
                ' master code, so it is turned into a name for display.
                KpGridW1.Grid.Rows(VchCnt).Cells(GrdTag_Qty).Value = KPCurrencyFormat(rec.Fields("v1").Value, 2)
                KpGridW1.Grid.Rows(VchCnt).Cells(GrdTag_Unit).Value = C_MS.MasterCode2Name(rec.Fields("v4").Value)
                KpGridW1.Grid.Rows(VchCnt).Cells(GrdTag_Amount).Value = KPCurrencyFormat(rec.Fields("v11").Value, 2)
                VchCnt = VchCnt + 1



                rec.MoveNext()

            Loop
            ' Clears rows left over from a voucher shown earlier. If the previous voucher had 5
            ' lines and this one has 3, rows 3 up to the last row are emptied.
            For ClrRow As Integer = VchCnt To KpGridW1.Grid.Rows.Count - 1
                KpGridW1.Grid.Rows(ClrRow).Cells(GrdTag_ItmName).Value = Nothing
                KpGridW1.Grid.Rows(ClrRow).Cells(GrdTag_Qty).Value = Nothing
                KpGridW1.Grid.Rows(ClrRow).Cells(GrdTag_Unit).Value = Nothing
                KpGridW1.Grid.Rows(ClrRow).Cells(GrdTag_Amount).Value = Nothing
            Next


            ' The single-item boxes mirror grid row 0. With no tran2 lines they come out blank.
            txtDec.TextBox1.Text = KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value
            txtQty.TextBox1.Text = KpGridW1.Grid.Rows(0).Cells(GrdTag_Qty).Value
            txtUnit.TextBox1.Text = KpGridW1.Grid.Rows(0).Cells(GrdTag_Unit).Value
            txtAmt.TextBox1.Text = KpGridW1.Grid.Rows(0).Cells(GrdTag_Amount).Value

            Prm = "select * from tran1 where  vchcode = " & ModVchCode & ""
            recCnt = 1
            rec = C_EQ.RunSqlQueryReturn(Prm, recCnt)


            ' Every field is overwritten on each pass, so if several tran1 rows match, the last
            ' one read is what stays on screen and in vchData.
            Do While rec.EOF = False

                txtVchNo.TextBox1.Text = Trim(rec.Fields("VchNo").Value)
                tmpSeriescode = rec.Fields("SeriesCode").Value
                ' The boxes show names, while vchData keeps the raw master codes read from v1 and
                ' v2.
                txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(rec.Fields("v2").Value)
                txtParty.TextBox1.Text = C_MS.MasterCode2Name(rec.Fields("v1").Value)
                txtNarration1.TextBox1.Text = rec.Fields("Narration1").Value
                txtNarration2.TextBox1.Text = rec.Fields("Narration2").Value
                vchData.MatIssRecType = rec.Fields("MatIssRecType").Value
                vchData.Party = rec.Fields("v1").Value
                vchData.SeriesCode = tmpSeriescode
                vchData.MatCent = rec.Fields("v2").Value
                vchData.Vchno = Trim(rec.Fields("VchNo").Value)

                ' Only the values 0 to 4 have a label. Any other MatIssRecType leaves txtMode
                ' holding the text of the voucher shown before.
                If vchData.MatIssRecType = 0 Then
                    txtMode.TextBox1.Text = "Direct"

                End If

                If vchData.MatIssRecType = 1 Then
                    txtMode.TextBox1.Text = "Against Order"

                End If

                If vchData.MatIssRecType = 2 Then
                    txtMode.TextBox1.Text = "Sales"

                End If

                If vchData.MatIssRecType = 3 Then
                    txtMode.TextBox1.Text = "Delivery Note"

                End If

                If vchData.MatIssRecType = 4 Then
                    txtMode.TextBox1.Text = "Purchase Return"

                End If

                ' The box shows the date as day-month-year text, while TextDateBefore keeps the
                ' raw field value that vchData.VchDate is later taken from.
                txtDate.TextBox1.Text = Format(rec.Fields("Dated").Value, "dd-MM-yyyy")
                txtDate.TextDateBefore = rec.Fields("Dated").Value

                txtDocDate.TextBox1.Text = Format(rec.Fields("StkUpdateDated").Value, "dd-MM-yyyy")
                txtDocDate.TextDateBefore = rec.Fields("StkUpdateDated").Value
                txtDocNo.TextBox1.Text = rec.Fields("T1").Value

                vchData.AutoVchNo = rec.Fields("AutoVchNo").Value
                vchData.VchDate = rec.Fields("Dated").Value
                vchData.VchDualDate = rec.Fields("StkUpdateDated").Value

                rec.MoveNext()

            Loop
            ' The whole VchTransport table on the temporary side is emptied, not only this
            ' voucher's rows. After the copy it holds just the rows of ModVchCode.
            C_EQ.RunTmpSqlQueryExecute("delete from VchTransport  ", 1)
            ' The rows are read through RunSqlQueryReturn and written back through
            ' RunTmpSqlQueryExecute, using the shared CompInfo.KP_dr recordset.
            CompInfo.KP_dr = C_EQ.RunSqlQueryReturn("select * from VchTransport where vchcode = " & ModVchCode & " ", 1)
            Do While CompInfo.KP_dr.EOF = False
                Dim SqlString As String = ""
                Dim CntRow As Integer = 0
                ' A fresh list of column and value pairs is built for each transport row. Text
                ' fields pass through KP_StringValue, while codes, flags and numbers are added as
                ' read.
                Dim Trans As New List(Of NewGlobalConstant.Galaxy)
                Trans.Add(New NewGlobalConstant.Galaxy("VchCode", CompInfo.KP_dr.Fields("VchCode").Value))
                Trans.Add(New NewGlobalConstant.Galaxy("VchType", CompInfo.KP_dr.Fields("VchType").Value))
                Trans.Add(New NewGlobalConstant.Galaxy("VchNo", KP_StringValue(CompInfo.KP_dr.Fields("VchNo").Value)))
                Trans.Add(New NewGlobalConstant.Galaxy("Transport", KP_StringValue(CompInfo.KP_dr.Fields("Transport").Value)))
                Trans.Add(New NewGlobalConstant.Galaxy("TransportCode", CompInfo.KP_dr.Fields("TransportCode").Value))
                Trans.Add(New NewGlobalConstant.Galaxy("TransportID", KP_StringValue(CompInfo.KP_dr.Fields("TransportID").Value)))
                Trans.Add(New NewGlobalConstant.Galaxy("GRNo", KP_StringValue(CompInfo.KP_dr.Fields("GRNo").Value)))
                Trans.Add(New NewGlobalConstant.Galaxy("Station", KP_StringValue(CompInfo.KP_dr.Fields("Station").Value)))
                ' Dates go in as month-first # literals, and a missing date as Null. The same
                ' applies to EWayBillDate and EInvAckDate.
                Trans.Add(New NewGlobalConstant.Galaxy("Dated", KP_DateLiteral(CompInfo.KP_dr.Fields("Dated").Value)))
                Trans.Add(New NewGlobalConstant.Galaxy("Vechile", KP_StringValue(CompInfo.KP_dr.Fields("Vechile").Value)))
                Trans.Add(New NewGlobalConstant.Galaxy("PinNo", KP_StringValue(CompInfo.KP_dr.Fields("PinNo").Value)))
                Trans.Add(New NewGlobalConstant.Galaxy("EwayRequire", CompInfo.KP_dr.Fields("EwayRequire").Value))
                Trans.Add(New NewGlobalConstant.Galaxy("EwayInvRequire", CompInfo.KP_dr.Fields("EwayInvRequire").Value))
                Trans.Add(New NewGlobalConstant.Galaxy("GenEWayEInv", CompInfo.KP_dr.Fields("GenEWayEInv").Value))
                Trans.Add(New NewGlobalConstant.Galaxy("ModeTransport", KP_StringValue(CompInfo.KP_dr.Fields("ModeTransport").Value)))
                Trans.Add(New NewGlobalConstant.Galaxy("DisInKm", CompInfo.KP_dr.Fields("DisInKm").Value))
                Trans.Add(New NewGlobalConstant.Galaxy("SubWayType", CompInfo.KP_dr.Fields("SubWayType").Value))
                Trans.Add(New NewGlobalConstant.Galaxy("TransactionType", CompInfo.KP_dr.Fields("TransactionType").Value))
                Trans.Add(New NewGlobalConstant.Galaxy("DispatchReq", CompInfo.KP_dr.Fields("DispatchReq").Value))
                Trans.Add(New NewGlobalConstant.Galaxy("T1", KP_StringValue(CompInfo.KP_dr.Fields("T1").Value)))
                Trans.Add(New NewGlobalConstant.Galaxy("T2", KP_StringValue(CompInfo.KP_dr.Fields("T2").Value)))
                Trans.Add(New NewGlobalConstant.Galaxy("T3", KP_StringValue(CompInfo.KP_dr.Fields("T3").Value)))
                Trans.Add(New NewGlobalConstant.Galaxy("T4", KP_StringValue(CompInfo.KP_dr.Fields("T4").Value)))
                Trans.Add(New NewGlobalConstant.Galaxy("T5", KP_StringValue(CompInfo.KP_dr.Fields("T5").Value)))
                Trans.Add(New NewGlobalConstant.Galaxy("T6", KP_StringValue(CompInfo.KP_dr.Fields("T6").Value)))
                Trans.Add(New NewGlobalConstant.Galaxy("T7", KP_StringValue(CompInfo.KP_dr.Fields("T7").Value)))
                Trans.Add(New NewGlobalConstant.Galaxy("T8", KP_StringValue(CompInfo.KP_dr.Fields("T8").Value)))
                Trans.Add(New NewGlobalConstant.Galaxy("DispatchState", CompInfo.KP_dr.Fields("DispatchState").Value))
                Trans.Add(New NewGlobalConstant.Galaxy("EWayBillNo", KP_StringValue(CompInfo.KP_dr.Fields("EWayBillNo").Value)))
                Trans.Add(New NewGlobalConstant.Galaxy("EWayBillDate", KP_DateLiteral(CompInfo.KP_dr.Fields("EWayBillDate").Value)))
                Trans.Add(New NewGlobalConstant.Galaxy("EInvAckNo", KP_StringValue(CompInfo.KP_dr.Fields("EInvAckNo").Value)))
                Trans.Add(New NewGlobalConstant.Galaxy("EInvAckDate", KP_DateLiteral(CompInfo.KP_dr.Fields("EInvAckDate").Value)))
                Trans.Add(New NewGlobalConstant.Galaxy("EInvIRN", KP_StringValue(CompInfo.KP_dr.Fields("EInvIRN").Value)))


                SqlString = ""
                ' Column names and values are appended from the same list in the same order, so
                ' each value lines up with its column. With two pairs the result is "Insert into
                ' VchTransport (VchCode,VchType) values (x,y )".
                SqlString += "Insert into  VchTransport ("
                For CntRow = 0 To Trans.Count - 1
                    If CntRow > 0 Then
                        SqlString += ","
                    End If

                    SqlString += Trans(CntRow).ColumnName
                Next
                SqlString += ") values ("

                For CntRow = 0 To Trans.Count - 1
                    If CntRow > 0 Then
                        SqlString += ","
                    End If

                    ' ColumnValue is added as it stands, so each pair must already carry text that
                    ' is valid in the SQL statement.
                    SqlString += Trans(CntRow).ColumnValue
                Next
                SqlString += " )"

                C_EQ.RunTmpSqlQueryExecute(SqlString, 1)

                CompInfo.KP_dr.MoveNext()
            Loop


            Dim rec2 As New ADODB.Recordset
            Dim FldCnt As Integer
            rec2.CursorLocation = CursorLocationEnum.adUseClient

            rec2 = C_EQ.RunSqlQueryReturn("SELECT *  FROM VchOtherInfo where vchcode = " & ModVchCode & " ", 1)

            ' Fields 1 to 20 of each row are copied into OFld_Vch(0) to OFld_Vch(19), skipping
            ' field 0, so the table needs at least 21 columns. If several rows match, the last one
            ' wins.
            Do While rec2.EOF = False
                For FldCnt = 0 To 19
                    OFld_Vch(FldCnt) = rec2.Fields((FldCnt + 1)).Value

                Next
                rec2.MoveNext()
            Loop

            rec2 = C_EQ.RunSqlQueryReturn("SELECT *  FROM VchGatePassRef where vchcode = " & ModVchCode & " ", 1)

            Do While rec2.EOF = False

                ' These values replace the narrations, document date and document number that were
                ' just taken from tran1.
                txtNarration1.TextBox1.Text = rec2.Fields("Narration1").Value
                txtNarration2.TextBox1.Text = rec2.Fields("Narration2").Value
                txtDocDate.TextBox1.Text = Format(rec2.Fields("PartyDocDate").Value, "dd-MM-yyyy")
                txtDocDate.TextDateBefore = rec2.Fields("PartyDocDate").Value
                txtDocNo.TextBox1.Text = rec2.Fields("PartyDocNo").Value

                ' VchDate is taken again from the voucher date, and VchDualDate now holds the
                ' party document date instead of StkUpdateDated.
                vchData.VchDate = txtDate.TextDateBefore
                vchData.VchDualDate = txtDocDate.TextDateBefore

                rec2.MoveNext()
            Loop

            ' Scans are found by voucher number in the configured folders. A .jpg is preferred
            ' over a .pdf. A pdf shows a placeholder and stores its path in vchData, while a jpg
            ' sets ImageLocation. If neither file exists, the box shows its empty picture again.
            ClearVchImage(VchImage2, My.Resources.Vch2_Image)
            ' The stored pdf path is reset first, so a path from the previous voucher does not
            ' survive when no file is found.
            vchData.VchImageFileName2 = ""
            ' The file name is the configured folder, a backslash, the voucher number as shown,
            ' and the extension. For example, folder D:\Scan and voucher 15 give D:\Scan\15.jpg.
            If File.Exists(VchSer.udtConfigImageInfo.Image2 & "\" & txtVchNo.TextBox1.Text & ".jpg") Then
                ' The image is read into memory, so the file itself is not kept open.
                VchImage2.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(VchSer.udtConfigImageInfo.Image2 & "\" & txtVchNo.TextBox1.Text & ".jpg")))
                VchImage2.ImageLocation = VchSer.udtConfigImageInfo.Image2 & "\" & txtVchNo.TextBox1.Text & ".jpg"
            ElseIf File.Exists(VchSer.udtConfigImageInfo.Image2 & "\" & txtVchNo.TextBox1.Text & ".pdf") Then
                VchImage2.Image = My.Resources.pdf
                vchData.VchImageFileName2 = VchSer.udtConfigImageInfo.Image2 & "\" & txtVchNo.TextBox1.Text & ".pdf"
            End If

            ' The second image box follows the same jpg-then-pdf lookup, using the Image3 folder
            ' and its own empty picture.
            ClearVchImage(VchImage3, My.Resources.vch3_Image)
            vchData.VchImageFileName3 = ""
            If File.Exists(VchSer.udtConfigImageInfo.Image3 & "\" & txtVchNo.TextBox1.Text & ".jpg") Then
                VchImage3.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(VchSer.udtConfigImageInfo.Image3 & "\" & txtVchNo.TextBox1.Text & ".jpg")))
                VchImage3.ImageLocation = VchSer.udtConfigImageInfo.Image3 & "\" & txtVchNo.TextBox1.Text & ".jpg"
            ElseIf File.Exists(VchSer.udtConfigImageInfo.Image3 & "\" & txtVchNo.TextBox1.Text & ".pdf") Then
                VchImage3.Image = My.Resources.pdf
                vchData.VchImageFileName3 = VchSer.udtConfigImageInfo.Image3 & "\" & txtVchNo.TextBox1.Text & ".pdf"
            End If


        End If


    End Sub

    ''' <summary>
    ''' ModifyNextVch returns the next voucher code in the current series, or zero or less when
    ''' there is none. In that case ModVchCode and the form stay unchanged and a message is shown.
    ''' </summary>
    Private Sub PageDown_ModifyNextVch()

        Dim A As Long
        A = ModifyNextVch(ModVchCode, vchData.SeriesCode)
        If A > 0 Then
            ModVchCode = A
            ModGatePass()
            ' A non-empty result means other records refer to this voucher, so saving is blocked.
            ' Otherwise Save is enabled again.
            If Len(Trim((C_MS.RistrictRefModify(ModVchCode, False)))) > 0 Then
                ' The check is made again after each move, so the Save state always reflects the
                ' voucher now loaded.
                Me.cmdSave.Enabled = False
            Else
                Me.cmdSave.Enabled = True
            End If

        Else
            ' The message form is shown modally and disposed once it closes.
            With frmMsgOk
                .MsgImg.Image = My.Resources.cry
                .lblTitle.Text = "Next Voucher "
                .lblMsg.Text = "No more records found."
                .ShowDialog(Me)
                .Dispose()
            End With

        End If

    End Sub

    ''' <summary>
    ''' Mirrors PageDown_ModifyNextVch, but steps back through ModifyPrvVch and uses a "Previous
    ''' Voucher" title.
    ''' </summary>
    Private Sub PageUp_PageDown_ModifyPrvVch()
        Dim A As Long
        A = ModifyPrvVch(ModVchCode, vchData.SeriesCode)

        If A > 0 Then
            ModVchCode = A
            ModGatePass()
            If Len(Trim((C_MS.RistrictRefModify(ModVchCode, False)))) > 0 Then
                Me.cmdSave.Enabled = False
            Else
                Me.cmdSave.Enabled = True
            End If

        Else
            With frmMsgOk
                .MsgImg.Image = My.Resources.cry
                .lblTitle.Text = "Previous Voucher "
                .lblMsg.Text = "No more records found."
                .ShowDialog(Me)
                .Dispose()
            End With

        End If

    End Sub

    ''' <summary>
    ''' F4 opens the standard narration picker for master voucher type 116 in long-narration mode.
    ''' The chosen text is read from SelectedNarr after the dialog closes.
    ''' </summary>
    Private Sub txtNarration2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarration2.Text_KeyDown

        If e.KeyCode = Keys.F4 Then
            With frmF4StdNarr
                .MasterVchType = 116
                .LongNar2 = True
                .tmpVchtype = InventryVchtype
                .ShowDialog(Me)
                .Dispose()
            End With
            txtNarration2.TextBox1.Text = SelectedNarr

        End If


        ' F7 or Alt+R replaces the text with the stored long narration for InventryVchtype.
        ' Because = binds tighter than And, this tests e.Alt together with KeyCode = R.
        If e.KeyCode = Keys.F7 Or (e.Alt And e.KeyCode = Keys.R) Then
            txtNarration2.TextBox1.Text = C_MS.GetLongNarration2(CInt(InventryVchtype))
        End If

    End Sub

    Private Sub txtMode_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMode.Text_GotFocus

        ' Brings the mode box to the top when it gets focus, so it is not hidden by any control
        ' that overlaps it.
        txtMode.BringToFront()
    End Sub

    ''' <summary>
    ''' The box gets its empty picture before the old image is disposed, so it never shows a
    ''' disposed image. Clearing ImageLocation stops a path from an earlier voucher from being
    ''' reloaded.
    ''' </summary>
    Private Sub ClearVchImage(ByVal Pic As PictureBox, ByVal EmptyImage As Image)
        Dim OldImg As Image = Pic.Image
        Pic.Image = EmptyImage
        Pic.ImageLocation = ""
        If OldImg IsNot Nothing Then
            OldImg.Dispose()
        End If
    End Sub
End Class
