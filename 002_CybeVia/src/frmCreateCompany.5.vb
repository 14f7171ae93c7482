' Handles the date and tax fields on the company creation form. When the date type, date format or
' financial-year start changes, Roman2Nepal looks the date up in a local Jet database of paired
' Roman and Nepali dates. It then rewrites both the financial-year-begin and books-commencement
' fields in the chosen calendar and layout, with books commencement set from the financial-year
' begin on each pass. The VAT choice shows or hides the tax-rate controls. A button looks the
' GSTIN up and asks for confirmation in a modal form, then fills the state, four length-bounded
' address lines and the PAN from the returned JSON.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports BarcodeLib
Imports ThoughtWorks.QRCode.Codec
Imports System.Management
Imports System.IO.Compression


Partial Public Class frmCreateCompany
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the row for the financial-year start and copies the result into both date fields,
    ''' so the books-commencement date is reset to the financial-year start each time this runs. It
    ''' is called from the date type, date format and financial-year validation handlers, so
    ''' changing any of them re-renders both fields.
    ''' </summary>
    Private Sub Roman2Nepal()
        ' Any error jumps to the label at the end, which reports it, closes the reader and
        ' connection, and returns with the fields as they stood when it failed.
        On Error GoTo err_Renamed
        Dim cmd As OleDbCommand = New OleDbCommand
        Dim cn As OleDbConnection = New OleDbConnection
        Dim dbpath As String
        Dim dr As OleDbDataReader = Nothing
        Dim sqlstring As String
        sqlstring = ""
        If cn.State = ConnectionState.Open Then cn.Close()
        dbpath = My.Application.Info.DirectoryPath
        ' Opens the Jet database file NepaliDate.dds in the application folder; its Nepalidate
        ' table pairs a Roman date with a Nepali day, month and year.
        cn.ConnectionString = "Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;data source= " & My.Application.Info.DirectoryPath & "\NepaliDate.dds"

        cn.Open()
        ' A row matches either by Roman date or by the Nepali triple. OleDb binds ? placeholders
        ' by position, not by name, so the four Add calls below must stay in this order.
        cmd.CommandText = "SELECT * FROM Nepalidate where (RomanDate = ?) or (NepaliDay = ? and NepaliMonth = ? and NepaliYear = ?) "
        ' Values come from the control's current state: its Roman date and the Nepali parts left
        ' by the previous conversion further down.
        cmd.Parameters.Add("@RomanDate", OleDbType.Date).Value = txtFYBeginB2.TextDateBefore.Date
        cmd.Parameters.Add("@NepaliDay", OleDbType.Double).Value = txtFYBeginB2.NepaliDay
        cmd.Parameters.Add("@NepaliMonth", OleDbType.Double).Value = txtFYBeginB2.NepaliMonth
        cmd.Parameters.Add("@NepaliYear", OleDbType.Double).Value = txtFYBeginB2.NepaliYear
        cmd.Connection = cn
        ' With no ORDER BY, rows come in table order; each row read overwrites both fields, so the
        ' last row wins. If no row matches, the loop never runs and both fields keep their text.
        dr = cmd.ExecuteReader

        While dr.Read
            ' Rebuilding from year, month and day drops any time of day, e.g. 17-07-2023 14:30
            ' becomes 17-07-2023 00:00.
            txtFYBeginB2.TextDateBefore = New DateTime(txtFYBeginB2.TextDateBefore.Year, txtFYBeginB2.TextDateBefore.Month, txtFYBeginB2.TextDateBefore.Day)
            txtBooksCommB2.TextDateBefore = New DateTime(txtFYBeginB2.TextDateBefore.Year, txtFYBeginB2.TextDateBefore.Month, txtFYBeginB2.TextDateBefore.Day)

            ' The Roman parts of both controls come from the financial-year date, not from the
            ' row.
            txtFYBeginB2.RomanDay = txtFYBeginB2.TextDateBefore.Day
            txtFYBeginB2.RomanMonth = txtFYBeginB2.TextDateBefore.Month
            txtFYBeginB2.RomanYear = txtFYBeginB2.TextDateBefore.Year
            txtBooksCommB2.RomanDay = txtFYBeginB2.TextDateBefore.Day
            txtBooksCommB2.RomanMonth = txtFYBeginB2.TextDateBefore.Month
            txtBooksCommB2.RomanYear = txtFYBeginB2.TextDateBefore.Year
            ' Text other than the two exact captions leaves both displayed strings unchanged,
            ' though the dates and Roman parts above are already updated.
            If txtDateType.TextBox1.Text = "Nepali Date" Then
                txtFYBeginB2.TextDateStyle = KPDateStyle.Nepali
                If txtDateFormat.TextBox1.Text = "DD-MM-YYYY" Then
                    txtFYBeginB2.TextLoadDateFormat = KPDateFormat.DateDDMMYYYY
                    txtBooksCommB2.TextLoadDateFormat = KPDateFormat.DateDDMMYYYY

                    ' Parts are zero-padded: Nepali day 5, month 1, year 2080 gives 05-01-2080
                    ' here, 01-05-2080 for MM-DD-YYYY and 2080-01-05 for YYYY-MM-DD.
                    txtFYBeginB2.TextBox1.Text = dr.Item("NepaliDay").ToString.PadLeft(2, "0") & "-" & dr.Item("NepaliMonth").ToString.PadLeft(2, "0") & "-" & dr.Item("NepaliYear").ToString.PadLeft(4, "0")
                    txtBooksCommB2.TextBox1.Text = dr.Item("NepaliDay").ToString.PadLeft(2, "0") & "-" & dr.Item("NepaliMonth").ToString.PadLeft(2, "0") & "-" & dr.Item("NepaliYear").ToString.PadLeft(4, "0")

                ElseIf txtDateFormat.TextBox1.Text = "MM-DD-YYYY" Then
                    txtFYBeginB2.TextBox1.Text = dr.Item("NepaliMonth").ToString.PadLeft(2, "0") & "-" & dr.Item("NepaliDay").ToString.PadLeft(2, "0") & "-" & dr.Item("NepaliYear").ToString.PadLeft(4, "0")
                    txtBooksCommB2.TextBox1.Text = dr.Item("NepaliMonth").ToString.PadLeft(2, "0") & "-" & dr.Item("NepaliDay").ToString.PadLeft(2, "0") & "-" & dr.Item("NepaliYear").ToString.PadLeft(4, "0")

                ElseIf txtDateFormat.TextBox1.Text = "YYYY-MM-DD" Then
                    txtFYBeginB2.TextBox1.Text = dr.Item("NepaliYear").ToString.PadLeft(4, "0") & "-" & dr.Item("NepaliMonth").ToString.PadLeft(2, "0") & "-" & dr.Item("NepaliDay").ToString.PadLeft(2, "0")
                    txtBooksCommB2.TextBox1.Text = dr.Item("NepaliYear").ToString.PadLeft(4, "0") & "-" & dr.Item("NepaliMonth").ToString.PadLeft(2, "0") & "-" & dr.Item("NepaliDay").ToString.PadLeft(2, "0")
                End If
                ' The row's Nepali parts are written back as strings; txtFYBeginB2's copies are
                ' what the next call binds as query parameters.
                txtFYBeginB2.NepaliDay = dr.Item("NepaliDay").ToString
                txtFYBeginB2.NepaliMonth = dr.Item("NepaliMonth").ToString
                txtFYBeginB2.NepaliYear = dr.Item("NepaliYear").ToString

                txtBooksCommB2.NepaliDay = dr.Item("NepaliDay").ToString
                txtBooksCommB2.NepaliMonth = dr.Item("NepaliMonth").ToString
                txtBooksCommB2.NepaliYear = dr.Item("NepaliYear").ToString
            ElseIf txtDateType.TextBox1.Text = "Roman Date" Then
                ' In Roman style the row's columns are not read: the text is formatted from
                ' TextDateBefore, so a matching row only decides whether the fields are rewritten
                ' at all.
                txtFYBeginB2.TextDateStyle = KPDateStyle.Roman
                If txtDateFormat.TextBox1.Text = "DD-MM-YYYY" Then
                    ' These are .NET custom patterns, so 5 July 2023 becomes 05-07-2023; MM must
                    ' stay upper case, since mm means minutes.
                    txtFYBeginB2.TextBox1.Text = Format(txtFYBeginB2.TextDateBefore, "dd-MM-yyyy")
                ElseIf txtDateFormat.TextBox1.Text = "MM-DD-YYYY" Then
                    txtFYBeginB2.TextBox1.Text = Format(txtFYBeginB2.TextDateBefore, "MM-dd-yyyy")
                ElseIf txtDateFormat.TextBox1.Text = "YYYY-MM-DD" Then
                    txtFYBeginB2.TextBox1.Text = Format(txtFYBeginB2.TextDateBefore, "yyyy-MM-dd")
                End If
                If txtDateFormat.TextBox1.Text = "DD-MM-YYYY" Then
                    txtBooksCommB2.TextBox1.Text = Format(txtBooksCommB2.TextDateBefore, "dd-MM-yyyy")
                ElseIf txtDateFormat.TextBox1.Text = "MM-DD-YYYY" Then
                    txtBooksCommB2.TextBox1.Text = Format(txtBooksCommB2.TextDateBefore, "MM-dd-yyyy")
                ElseIf txtDateFormat.TextBox1.Text = "YYYY-MM-DD" Then
                    txtBooksCommB2.TextBox1.Text = Format(txtBooksCommB2.TextDateBefore, "yyyy-MM-dd")
                End If
            End If
        End While
        ' Reached only when no error occurred; Exit Sub keeps control out of the error block
        ' below.
        dr.Close()
        cn.Close()
        Exit Sub
err_Renamed:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
        If dr IsNot Nothing Then dr.Close()
        If cn IsNot Nothing Then cn.Close()
    End Sub

    Private Sub txtDateType_Text_LostFocus(sender As Object, e As EventArgs) Handles txtDateType.Text_LostFocus

    End Sub

    ''' <summary>
    ''' Re-renders both date fields in the newly chosen calendar.
    ''' </summary>
    Private Sub txtDateType_Text_Validate(sender As Object, e As EventArgs) Handles txtDateType.Text_Validate
        Call Roman2Nepal()
    End Sub

    Private Sub txtDateFormat_Load(sender As Object, e As EventArgs) Handles txtDateFormat.Load

    End Sub

    ''' <summary>
    ''' Sets the load format of both date controls to the chosen layout and then re-renders their
    ''' text. Text other than the three captions changes no format but still triggers the
    ''' conversion.
    ''' </summary>
    Private Sub txtDateFormat_Text_Validate(sender As Object, e As EventArgs) Handles txtDateFormat.Text_Validate
        If txtDateFormat.TextBox1.Text = "DD-MM-YYYY" Then
            txtFYBeginB2.TextLoadDateFormat = KPDateFormat.DateDDMMYYYY
            txtBooksCommB2.TextLoadDateFormat = KPDateFormat.DateDDMMYYYY
        ElseIf txtDateFormat.TextBox1.Text = "MM-DD-YYYY" Then
            txtFYBeginB2.TextLoadDateFormat = KPDateFormat.DateMMDDYYYY
            txtBooksCommB2.TextLoadDateFormat = KPDateFormat.DateMMDDYYYY
        ElseIf txtDateFormat.TextBox1.Text = "YYYY-MM-DD" Then
            txtFYBeginB2.TextLoadDateFormat = KPDateFormat.DateYYYYMMDD
            txtBooksCommB2.TextLoadDateFormat = KPDateFormat.DateYYYYMMDD
        End If
        Call Roman2Nepal()
    End Sub

    Private Sub txtGSType_Load(sender As Object, e As EventArgs) Handles txtGSType.Load

    End Sub

    ''' <summary>
    ''' Only the exact text VAT shows the two tax-rate labels and boxes and txtIRDNorm; any other
    ''' value, including empty, hides them.
    ''' </summary>
    Private Sub txtGSType_Text_Validate(sender As Object, e As EventArgs) Handles txtGSType.Text_Validate
        If txtGSType.TextBox1.Text = "VAT" Then
            Label17.Visible = True
            txtTaxRate1.Visible = True
            Label18.Visible = True
            txtTaxRate2.Visible = True
            txtIRDNorm.Visible = True
        Else
            Label17.Visible = False
            txtTaxRate1.Visible = False
            Label18.Visible = False
            txtTaxRate2.Visible = False
            txtIRDNorm.Visible = False
        End If
    End Sub

    Private Sub txtFYBeginB2_Text_Validate(sender As Object) Handles txtFYBeginB2.Text_Validate

    End Sub

    ''' <summary>
    ''' The conversion runs whatever the error string and invalid flag hold.
    ''' </summary>
    Private Sub txtFYBeginB2_Text_Valid(sender As Object, ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtFYBeginB2.Text_Valid
        Call Roman2Nepal()
    End Sub

    Private Sub txtBooksCommB2_Load(sender As Object, e As EventArgs) Handles txtBooksCommB2.Load

    End Sub

  
    Private Sub txtGSTVAT_Load(sender As Object, e As EventArgs) Handles txtGSTVAT.Load

    End Sub

    ''' <summary>
    ''' Runs after the GSTIN box validates. The 15-character check keeps Substring(2, 10) in range,
    ''' since it needs at least 12 characters, and any other length leaves the PAN untouched.
    ''' </summary>
    Private Sub txtGSTIN_Validated(sender As Object, e As EventArgs) Handles txtGSTIN.Validated
        ' A typed 15-character GSTIN gives the PAN, as the GSTIN lookups do.
        If Len(Trim(txtGSTIN.TextBox1.Text)) = 15 Then txtPan.TextBox1.Text = Trim(txtGSTIN.TextBox1.Text).Substring(2, 10)
    End Sub

    ''' <summary>
    ''' Searches the GSTIN and asks for confirmation in frmGSTValidate. On confirmation it fills the
    ''' GSTIN, state, address and PAN fields from the result; a blank result shows an error dialog
    ''' instead.
    ''' </summary>
    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        ' Any non-blank lookup result counts as a known GSTIN; the JSON below is loaded from it.
        Dim gstResult As String = GlobalConstant.SearchGSTIN(txtGSTIN.TextBox1.Text)
        If Len(Trim(gstResult)) > 0 Then


            ' Both fields are set before ShowDialog so the modal form has them while it runs.
            ' Dispose afterwards means the next reference to the default instance creates a fresh
            ' form.
            frmGSTValidate.gstno = txtGSTIN.TextBox1.Text
            frmGSTValidate.CompMast = "Update In Company"

            frmGSTValidate.ShowDialog()
            frmGSTValidate.Dispose()

            ' The dialog's answer is read from CompInfo.YesNoClick; only 1 goes on to fill the
            ' fields, and any other value leaves them as typed.
            If CompInfo.YesNoClick = 1 Then

                ' StringOf takes dotted paths, so pradr.addr.stcd reads stcd inside addr inside
                ' pradr.
                Dim json As New Chilkat_v9_5_0.ChilkatJsonObject
                json.Load(gstResult)

                ' The typed GSTIN is replaced by the one from the lookup, when it gives one, and the
                ' PAN below is cut from this value.
                If Len(Trim(json.StringOf("gstin"))) > 0 Then txtGSTIN.TextBox1.Text = json.StringOf("gstin")
                ' The state box is overwritten with the lookup's state value.
                txtState.TextBox1.Text = json.StringOf("pradr.addr.stcd")

                Dim _Add1, _Add2, _Add3, _Add4 As String
                _Add1 = ""
                _Add2 = ""
                _Add3 = ""
                _Add4 = ""
                If Len(Trim(_Add1 & json.StringOf("pradr.addr.bno"))) < 40 Then
                    _Add1 = _Add1 & json.StringOf("pradr.addr.bno")
                ElseIf Len(Trim(_Add2 & json.StringOf("pradr.addr.bno"))) < 40 Then
                    _Add2 = _Add2 & json.StringOf("pradr.addr.bno")
                ElseIf Len(Trim(_Add3 & json.StringOf("pradr.addr.bno"))) < 40 Then
                    _Add3 = _Add3 & json.StringOf("pradr.addr.bno")
                ElseIf Len(Trim(_Add4 & json.StringOf("pradr.addr.bno"))) < 40 Then
                    _Add4 = _Add4 & json.StringOf("pradr.addr.bno")
                End If

                ' The length test leaves out the two-character separator, so a 37-character line
                ' still takes a 2-character piece (37 + 2 = 39) and ends at 41 characters.
                If Len(Trim(_Add1 & json.StringOf("pradr.addr.flno"))) < 40 Then
                    ' The separator is added only when the line already has text and the piece is not
                    ' empty. The second test runs after the first, but it cannot fire once the first has
                    ' appended.
                    If Len(_Add1) > 0 AndAlso Len(json.StringOf("pradr.addr.flno")) > 0 Then _Add1 = _Add1 & ", " & json.StringOf("pradr.addr.flno")
                    If Len(_Add1) = 0 Then _Add1 = _Add1 & json.StringOf("pradr.addr.flno")
                ElseIf Len(Trim(_Add2 & json.StringOf("pradr.addr.flno"))) < 40 Then
                    If Len(_Add2) > 0 AndAlso Len(json.StringOf("pradr.addr.flno")) > 0 Then _Add2 = _Add2 & ", " & json.StringOf("pradr.addr.flno")
                    If Len(_Add2) = 0 Then _Add2 = _Add2 & json.StringOf("pradr.addr.flno")
                ElseIf Len(Trim(_Add3 & json.StringOf("pradr.addr.flno"))) < 40 Then
                    If Len(_Add3) > 0 AndAlso Len(json.StringOf("pradr.addr.flno")) > 0 Then _Add3 = _Add3 & ", " & json.StringOf("pradr.addr.flno")
                    If Len(_Add3) = 0 Then _Add3 = _Add3 & json.StringOf("pradr.addr.flno")
                ElseIf Len(Trim(_Add4 & json.StringOf("pradr.addr.flno"))) < 40 Then
                    If Len(_Add4) > 0 AndAlso Len(json.StringOf("pradr.addr.flno")) > 0 Then _Add4 = _Add4 & ", " & json.StringOf("pradr.addr.flno")
                    If Len(_Add4) = 0 Then _Add4 = _Add4 & json.StringOf("pradr.addr.flno")
                End If

                If Len(Trim(_Add1 & json.StringOf("pradr.addr.bnm"))) < 40 Then
                    If Len(_Add1) > 0 AndAlso Len(json.StringOf("pradr.addr.bnm")) > 0 Then _Add1 = _Add1 & ", " & json.StringOf("pradr.addr.bnm")
                    If Len(_Add1) = 0 Then _Add1 = _Add1 & json.StringOf("pradr.addr.bnm")
                ElseIf Len(Trim(_Add2 & json.StringOf("pradr.addr.bnm"))) < 40 Then
                    If Len(_Add2) > 0 AndAlso Len(json.StringOf("pradr.addr.bnm")) > 0 Then _Add2 = _Add2 & ", " & json.StringOf("pradr.addr.bnm")
                    If Len(_Add2) = 0 Then _Add2 = _Add2 & json.StringOf("pradr.addr.bnm")
                ElseIf Len(Trim(_Add3 & json.StringOf("pradr.addr.bnm"))) < 40 Then
                    If Len(_Add3) > 0 AndAlso Len(json.StringOf("pradr.addr.bnm")) > 0 Then _Add3 = _Add3 & ", " & json.StringOf("pradr.addr.bnm")
                    If Len(_Add3) = 0 Then _Add3 = _Add3 & json.StringOf("pradr.addr.bnm")
                ElseIf Len(Trim(_Add4 & json.StringOf("pradr.addr.bnm"))) < 40 Then
                    If Len(_Add4) > 0 AndAlso Len(json.StringOf("pradr.addr.bnm")) > 0 Then _Add4 = _Add4 & ", " & json.StringOf("pradr.addr.bnm")
                    If Len(_Add4) = 0 Then _Add4 = _Add4 & json.StringOf("pradr.addr.bnm")
                End If

                If Len(Trim(_Add1 & json.StringOf("pradr.addr.st"))) < 40 Then
                    If Len(_Add1) > 0 AndAlso Len(json.StringOf("pradr.addr.st")) > 0 Then _Add1 = _Add1 & ", " & json.StringOf("pradr.addr.st")
                    If Len(_Add1) = 0 Then _Add1 = _Add1 & json.StringOf("pradr.addr.st")
                ElseIf Len(Trim(_Add2 & json.StringOf("pradr.addr.st"))) < 40 Then
                    If Len(_Add2) > 0 AndAlso Len(json.StringOf("pradr.addr.st")) > 0 Then _Add2 = _Add2 & ", " & json.StringOf("pradr.addr.st")
                    If Len(_Add2) = 0 Then _Add2 = _Add2 & json.StringOf("pradr.addr.st")
                ElseIf Len(Trim(_Add3 & json.StringOf("pradr.addr.st"))) < 40 Then
                    If Len(_Add3) > 0 AndAlso Len(json.StringOf("pradr.addr.st")) > 0 Then _Add3 = _Add3 & ", " & json.StringOf("pradr.addr.st")
                    If Len(_Add3) = 0 Then _Add3 = _Add3 & json.StringOf("pradr.addr.st")
                ElseIf Len(Trim(_Add4 & json.StringOf("pradr.addr.st"))) < 40 Then
                    If Len(_Add4) > 0 AndAlso Len(json.StringOf("pradr.addr.st")) > 0 Then _Add4 = _Add4 & ", " & json.StringOf("pradr.addr.st")
                    If Len(_Add4) = 0 Then _Add4 = _Add4 & json.StringOf("pradr.addr.st")
                End If

                ' Locality is the last piece placed; after it, any line still blank is free for
                ' the state and pin line.
                If Len(Trim(_Add1 & json.StringOf("pradr.addr.loc"))) < 40 Then
                    If Len(_Add1) > 0 AndAlso Len(json.StringOf("pradr.addr.loc")) > 0 Then _Add1 = _Add1 & ", " & json.StringOf("pradr.addr.loc")
                    If Len(_Add1) = 0 Then _Add1 = _Add1 & json.StringOf("pradr.addr.loc")
                ElseIf Len(Trim(_Add2 & json.StringOf("pradr.addr.loc"))) < 40 Then
                    If Len(_Add2) > 0 AndAlso Len(json.StringOf("pradr.addr.loc")) > 0 Then _Add2 = _Add2 & ", " & json.StringOf("pradr.addr.loc")
                    If Len(_Add2) = 0 Then _Add2 = _Add2 & json.StringOf("pradr.addr.loc")
                ElseIf Len(Trim(_Add3 & json.StringOf("pradr.addr.loc"))) < 40 Then
                    If Len(_Add3) > 0 AndAlso Len(json.StringOf("pradr.addr.loc")) > 0 Then _Add3 = _Add3 & ", " & json.StringOf("pradr.addr.loc")
                    If Len(_Add3) = 0 Then _Add3 = _Add3 & json.StringOf("pradr.addr.loc")
                ElseIf Len(Trim(_Add4 & json.StringOf("pradr.addr.loc"))) < 40 Then
                    If Len(_Add4) > 0 AndAlso Len(json.StringOf("pradr.addr.loc")) > 0 Then _Add4 = _Add4 & ", " & json.StringOf("pradr.addr.loc")
                    If Len(_Add4) = 0 Then _Add4 = _Add4 & json.StringOf("pradr.addr.loc")
                End If

                ' State and pin code, joined as "stcd, pncd", go on the first line that is still
                ' blank after trimming. If all four lines have text, they are not added.
                If Len(Trim(_Add1)) = 0 Then
                    _Add1 = json.StringOf("pradr.addr.stcd") & ", " & json.StringOf("pradr.addr.pncd")
                ElseIf Len(Trim(_Add2)) = 0 Then
                    _Add2 = json.StringOf("pradr.addr.stcd") & ", " & json.StringOf("pradr.addr.pncd")
                ElseIf Len(Trim(_Add3)) = 0 Then
                    _Add3 = json.StringOf("pradr.addr.stcd") & ", " & json.StringOf("pradr.addr.pncd")
                ElseIf Len(Trim(_Add4)) = 0 Then
                    _Add4 = json.StringOf("pradr.addr.stcd") & ", " & json.StringOf("pradr.addr.pncd")
                End If

                ' All four boxes are overwritten, so lines left empty here clear whatever the user
                ' had typed.
                txtAdd1.TextBox1.Text = _Add1
                txtAdd2.TextBox1.Text = _Add2
                txtAdd3.TextBox1.Text = _Add3
                txtAdd4.TextBox1.Text = _Add4
                ' PAN is taken as the 10 characters after the 2-character prefix, i.e. characters
                ' 3 to 12 of the GSTIN. A GSTIN shorter than 12 characters gives a shorter or
                ' empty PAN.
                txtPan.TextBox1.Text = Mid(txtGSTIN.TextBox1.Text, 3, 10)
            End If
        Else
            ' Reached when the search returned blank or whitespace; the default message form is
            ' set up, shown modally over this form, then disposed.
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "GST Validate !!"
            frmMsgOk.lblMsg.Text = "Invalid GSTIN / UID."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        ' Focus moves to the dealer field on every path, including after a declined confirmation
        ' or an invalid GSTIN.
        txtDealer.Focus()

    End Sub


End Class
