''' <summary>
''' A modal form that turns four reverse-charge tax amounts into paired journal lines and opens the
''' journal voucher screen for them. The caller sets IgstAmt, CgstAmt, SgstAmt, CessAmt and
''' MonthName1 before showing the form, because Load uses MonthName1 to fix a locked month-end date.
''' On load, eight ledger fields are filled with account names from master codes. Button2 clears the
''' RCMVchPost table and writes a debit/credit pair for each positive amount. It then checks
''' GSTSummary for a voucher already on that date, asks the user to confirm if one exists, and
''' passes the series and any existing voucher code to FrmAccountingVch.
''' </summary>
Public Class frmRCMPayableVch
    ''' <summary>
    ''' Drag state for moving the form by its title label: the flag is set only between MouseDown
    ''' and MouseUp, and the two offsets hold the cursor's distance from the form's top-left corner.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    ''' <summary>
    ''' Amounts supplied by the caller; only values above zero produce lines, and each is rounded to
    ''' two decimals when written.
    ''' </summary>
    Public IgstAmt As Double
    Public CgstAmt As Double
    Public SgstAmt As Double
    Public CessAmt As Double
    ''' <summary>
    ''' Compared with MonthName(month, False), so it must be the full month name in the same form
    ''' that function returns; if no match is found, the date field stays empty.
    ''' </summary>
    Public MonthName1 As String
    Private Sub lblTitle_MouseDown(sender As Object, e As MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Example: with the cursor at X=500 and Left=300, mousex is 200, so moving the cursor to
        ' 650 puts Left at 450 and the grab point stays under the cursor.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(sender As Object, e As MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(sender As Object, e As MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub
    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles Label4.Click
        Me.Close()
    End Sub
    Private Sub frmRCMPayableVch_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub frmRCMPayableVch_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The payable and input-available fields show account names, and Button2 turns these names
        ' back into codes with MasterName2Code, so any name typed here decides which account gets
        ' posted.
        txtIGSTPayableRCM.TextBox1.Text = C_MS.MasterCode2Name(1124)
        txtCGSTPayableRCM.TextBox1.Text = C_MS.MasterCode2Name(1123)
        txtSGSTPayableRCM.TextBox1.Text = C_MS.MasterCode2Name(1122)
        txtCessPayableRCM.TextBox1.Text = C_MS.MasterCode2Name(1125)

        txtIGSTInputAvailRCM.TextBox1.Text = C_MS.MasterCode2Name(1128)
        txtCGSTInputAvailRCM.TextBox1.Text = C_MS.MasterCode2Name(1127)
        txtSGSTInputAvailRCM.TextBox1.Text = C_MS.MasterCode2Name(1126)
        txtCessInputAvailRCM.TextBox1.Text = C_MS.MasterCode2Name(1129)

        txtNarr1.TextBox1.Text = ""
        txtNarr2.TextBox1.Text = ""

        txtDate.TextDateBefore = CompanyInfoIxdatix.BooksFrom
        txtDate.TextLoadDateFormat = GlobalConstant.ConfDefaultInfoVij.DateFormat

        Dim myDT, tmpDT As Date
        Dim myStr As String

        myDT = CompanyInfoIxdatix.BooksFrom
        myStr = ""

        ' Scans the twelve months that start at BooksFrom's month. Example: if BooksFrom is 1
        ' April and MonthName1 is "June", the match is at i=2, tmpDT is BooksFrom plus three
        ' months (1 July), and one day earlier gives 30-06 of that year.
        For i As Integer = 0 To 11

            If MonthName1 = MonthName(DateAdd(DateInterval.Month, i, myDT).Month, False) Then

                tmpDT = (DateAdd(DateInterval.Month, i + 1, myDT))
                ' The result is the month end only when BooksFrom falls on the 1st; otherwise it
                ' is the day before the same day-of-month.
                myStr = Format((tmpDT).AddDays(-1), "dd-MM-yyyy")
                Exit For

            End If

        Next

        txtDate.TextBox1.Text = myStr
        ' The date is locked, so the posting date always comes from MonthName1 and never from user
        ' input.
        txtDate.TextLocked = TextELocked.LockTrue
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Close()
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' i holds the next SrNo and rises once per written line, so after all blocks a value above
        ' 1 means at least one line was written.
        Dim i As Integer = 1
        Dim q As String
        ' The work table is emptied first so lines from an earlier run never mix with this
        ' voucher.
        q = "delete from RCMVchPost"
        C_EQ.RunTmpSqlQueryExecute(q, 1)

        ' Each tax block writes a pair: a drcr 1 line debiting the input-available account and a
        ' drcr 2 line crediting the payable account for the same rounded amount. Example: IGST 0,
        ' CGST 90 and SGST 90 give SrNo 1 and 2 for CGST, then 3 and 4 for SGST, leaving i at 5.
        If IgstAmt > 0 Then

            q = "Insert Into RCMVchPost (VchDate,SeriesCode,drcr,SrNo,AccountCode,DrAmt,CrAmt,Narr1,Narr2)"
            q += " values ( "
            ' The date text is placed between # delimiters exactly as Load formatted it.
            q += "#" & txtDate.TextBox1.Text & "#"
            q += "," & C_MS.MasterName2Code(txtSeries.TextBox1.Text, 21, 16) & ""
            q += ",1"
            q += "," & i & ""
            q += "," & C_MS.MasterName2Code(txtIGSTInputAvailRCM.TextBox1.Text, 2, 0) & ""
            q += "," & Math.Round(IgstAmt, 2) & ""
            q += "," & Math.Round(0, 2) & ""
            ' Single quotes in the narration are doubled so an apostrophe does not end the SQL
            ' string literal.
            q += ",'" & Replace(txtNarr1.TextBox1.Text, "'", "''") & "'"
            q += ",'" & Replace(txtNarr2.TextBox1.Text, "'", "''") & "'"
            q += ")"

            C_EQ.RunTmpSqlQueryExecute(q, 1)
            i = i + 1
            q = "Insert Into RCMVchPost (VchDate,SeriesCode,drcr,SrNo,AccountCode,DrAmt,CrAmt,Narr1,Narr2)"
            q += " values ( "
            q += "#" & txtDate.TextBox1.Text & "#"
            q += "," & C_MS.MasterName2Code(txtSeries.TextBox1.Text, 21, 16) & ""
            q += ",2"
            q += "," & i & ""
            q += "," & C_MS.MasterName2Code(txtIGSTPayableRCM.TextBox1.Text, 2, 0) & ""
            q += "," & Math.Round(0, 2) & ""
            q += "," & Math.Round(IgstAmt, 2) & ""
            q += ",'" & Replace(txtNarr1.TextBox1.Text, "'", "''") & "'"
            q += ",'" & Replace(txtNarr2.TextBox1.Text, "'", "''") & "'"
            q += ")"

            C_EQ.RunTmpSqlQueryExecute(q, 1)
            i = i + 1

        End If

        If CgstAmt > 0 Then

            q = "Insert Into RCMVchPost (VchDate,SeriesCode,drcr,SrNo,AccountCode,DrAmt,CrAmt,Narr1,Narr2)"
            q += " values ( "
            q += "#" & txtDate.TextBox1.Text & "#"
            q += "," & C_MS.MasterName2Code(txtSeries.TextBox1.Text, 21, 16) & ""
            q += ",1"
            q += "," & i & ""
            q += "," & C_MS.MasterName2Code(txtCGSTInputAvailRCM.TextBox1.Text, 2, 0) & ""
            q += "," & Math.Round(CgstAmt, 2) & ""
            q += "," & Math.Round(0, 2) & ""
            q += ",'" & Replace(txtNarr1.TextBox1.Text, "'", "''") & "'"
            q += ",'" & Replace(txtNarr2.TextBox1.Text, "'", "''") & "'"
            q += ")"

            C_EQ.RunTmpSqlQueryExecute(q, 1)
            i = i + 1
            q = "Insert Into RCMVchPost (VchDate,SeriesCode,drcr,SrNo,AccountCode,DrAmt,CrAmt,Narr1,Narr2)"
            q += " values ( "
            q += "#" & txtDate.TextBox1.Text & "#"
            q += "," & C_MS.MasterName2Code(txtSeries.TextBox1.Text, 21, 16) & ""
            q += ",2"
            q += "," & i & ""
            q += "," & C_MS.MasterName2Code(txtCGSTPayableRCM.TextBox1.Text, 2, 0) & ""
            q += "," & Math.Round(0, 2) & ""
            q += "," & Math.Round(CgstAmt, 2) & ""
            q += ",'" & Replace(txtNarr1.TextBox1.Text, "'", "''") & "'"
            q += ",'" & Replace(txtNarr2.TextBox1.Text, "'", "''") & "'"
            q += ")"

            C_EQ.RunTmpSqlQueryExecute(q, 1)
            i = i + 1

        End If

        If SgstAmt > 0 Then

            q = "Insert Into RCMVchPost (VchDate,SeriesCode,drcr,SrNo,AccountCode,DrAmt,CrAmt,Narr1,Narr2)"
            q += " values ( "
            q += "#" & txtDate.TextBox1.Text & "#"
            q += "," & C_MS.MasterName2Code(txtSeries.TextBox1.Text, 21, 16) & ""
            q += ",1"
            q += "," & i & ""
            q += "," & C_MS.MasterName2Code(txtSGSTInputAvailRCM.TextBox1.Text, 2, 0) & ""
            q += "," & Math.Round(SgstAmt, 2) & ""
            q += "," & Math.Round(0, 2) & ""
            q += ",'" & Replace(txtNarr1.TextBox1.Text, "'", "''") & "'"
            q += ",'" & Replace(txtNarr2.TextBox1.Text, "'", "''") & "'"
            q += ")"

            C_EQ.RunTmpSqlQueryExecute(q, 1)
            i = i + 1
            q = "Insert Into RCMVchPost (VchDate,SeriesCode,drcr,SrNo,AccountCode,DrAmt,CrAmt,Narr1,Narr2)"
            q += " values ( "
            q += "#" & txtDate.TextBox1.Text & "#"
            q += "," & C_MS.MasterName2Code(txtSeries.TextBox1.Text, 21, 16) & ""
            q += ",2"
            q += "," & i & ""
            q += "," & C_MS.MasterName2Code(txtSGSTPayableRCM.TextBox1.Text, 2, 0) & ""
            q += "," & Math.Round(0, 2) & ""
            q += "," & Math.Round(SgstAmt, 2) & ""
            q += ",'" & Replace(txtNarr1.TextBox1.Text, "'", "''") & "'"
            q += ",'" & Replace(txtNarr2.TextBox1.Text, "'", "''") & "'"
            q += ")"

            C_EQ.RunTmpSqlQueryExecute(q, 1)
            i = i + 1

        End If

        ' Cess follows the same pair pattern, and i continues from whatever the earlier blocks
        ' left.
        If CessAmt > 0 Then

            q = "Insert Into RCMVchPost (VchDate,SeriesCode,drcr,SrNo,AccountCode,DrAmt,CrAmt,Narr1,Narr2)"
            q += " values ( "
            q += "#" & txtDate.TextBox1.Text & "#"
            q += "," & C_MS.MasterName2Code(txtSeries.TextBox1.Text, 21, 16) & ""
            q += ",1"
            q += "," & i & ""
            q += "," & C_MS.MasterName2Code(txtCessInputAvailRCM.TextBox1.Text, 2, 0) & ""
            q += "," & Math.Round(CessAmt, 2) & ""
            q += "," & Math.Round(0, 2) & ""
            q += ",'" & Replace(txtNarr1.TextBox1.Text, "'", "''") & "'"
            q += ",'" & Replace(txtNarr2.TextBox1.Text, "'", "''") & "'"
            q += ")"

            C_EQ.RunTmpSqlQueryExecute(q, 1)
            i = i + 1
            q = "Insert Into RCMVchPost (VchDate,SeriesCode,drcr,SrNo,AccountCode,DrAmt,CrAmt,Narr1,Narr2)"
            q += " values ( "
            q += "#" & txtDate.TextBox1.Text & "#"
            q += "," & C_MS.MasterName2Code(txtSeries.TextBox1.Text, 21, 16) & ""
            q += ",2"
            q += "," & i & ""
            q += "," & C_MS.MasterName2Code(txtCessPayableRCM.TextBox1.Text, 2, 0) & ""
            q += "," & Math.Round(0, 2) & ""
            q += "," & Math.Round(CessAmt, 2) & ""
            q += ",'" & Replace(txtNarr1.TextBox1.Text, "'", "''") & "'"
            q += ",'" & Replace(txtNarr2.TextBox1.Text, "'", "''") & "'"
            q += ")"

            C_EQ.RunTmpSqlQueryExecute(q, 1)
            i = i + 1

        End If

        Dim rs As ADODB.Recordset
        ' Looks for a voucher already recorded with rectype 61 and vchtype 16 on the same date;
        ' vchtype 16 is also the voucher type passed to the voucher screen below.
        q = "select top 1 vchcode from GSTSummary where rectype=61 and vchtype=16 and dated=" & GlobalVariables.KP_DateQry(txtDate.TextBox1.Text, 0)
        rs = New ADODB.Recordset
        rs = C_EQ.RunSqlQueryReturn(q, 1)

        Dim tmpModVchCode As Long = 0

        ' Only the first row's vchcode is used; tmpModVchCode stays 0 when nothing is found.
        If rs.RecordCount > 0 Then

            tmpModVchCode = rs.Fields("vchcode").Value

        End If


        If tmpModVchCode > 0 Then

            ' YesNoClick is reset to 0 before the dialog, so a result of 0 or 27 counts as
            ' declining. Leaving at that point keeps the lines already written to RCMVchPost.
            CompInfo.YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.Question
            frmMsgYesNo.lblTitle.Text = "Warning ?"
            frmMsgYesNo.lblMsg.Text = "RCM Voucher Already Post. Do You Want To Continue?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                Exit Sub
            Else
                ' Reset to 0 again so the next dialog that reads this shared flag starts clean.
                CompInfo.YesNoClick = 0
            End If

        End If

            ' The voucher screen opens when no voucher exists for the date or the user chose to
            ' continue, and at least one line was written.
            If i > 1 Then
                FrmAccountingVch.KpBackScreen1.lblTitleSeries.Text = "Series Name : " + txtSeries.TextBox1.Text
                FrmAccountingVch.tmpSeriesName = txtSeries.TextBox1.Text
                FrmAccountingVch.KpBackScreen1.lblTitle.Text = "Add Journal Voucher"
                ' The series code is stored both in the shared SelectVchSeriesCode and on the
                ' voucher form, and both come from the same series name lookup as the inserted
                ' lines.
                SelectVchSeriesCode = C_MS.MasterName2Code(txtSeries.TextBox1.Text, 21, 16)
                FrmAccountingVch.tmpSeriescode = SelectVchSeriesCode
                FrmAccountingVch.Vchtype = 16
                ' 0 when no voucher was found; otherwise the existing voucher opens for modifying.
                FrmAccountingVch.ModVchCode = tmpModVchCode
                FrmAccountingVch.TempFromRCMReport = True
                FrmAccountingVch.ShowDialog()
                ' Disposing the default instance after the modal dialog closes means the next
                ' reference to FrmAccountingVch creates a new form instead of reusing this one's
                ' state.
                FrmAccountingVch.Dispose()

            End If

    End Sub

End Class
