' Switches the working financial year, or adds a new one, when an administration tree command is
' confirmed. AdminEnterClick2 picks a branch from NodeText and uses NodeText1 only as wording in
' its dialogs. Each year branch first asks for confirmation through frmMsgYesNo, which reports the
' answer back through the shared CompInfo.YesNoClick value. On a yes, the branch stores the year
' key in LoadDetails, reloads CompanyInfoIxdatix, and resolves BooksFrom_Roman, through the
' Nepalidate table for Nepali companies. It then rebuilds the tree with LoadAdminTV and confirms
' through frmMsgOk. The add branch does nothing while AdNewFyVisible is True, and sets that flag
' after a successful add.
Imports ADODB
Imports PdfSharp.Pdf
Imports PdfSharp
Imports PdfSharp.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing
Imports GALRAZO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' NodeText is matched against the twenty year keys "FY1" through "FY20" and the key
    ''' "AddNewFy". Any other value matches no Case, so the method returns without a dialog or a
    ''' state change. NodeText1 is only inserted into dialog text, so it can be any caption. An
    ''' empty one still gives a readable prompt, "Do You Want to Change ?". Every branch blocks at
    ''' each ShowDialog call until the user closes that dialog.
    ''' </summary>
    Public Sub AdminEnterClick2(ByVal NodeText As String, ByVal NodeText1 As String)

        ' The twenty year branches differ only in the string written to LoadDetails. The prompt,
        ' reload steps and messages are identical in each. A change to the switching behaviour
        ' therefore has to be made in every branch, or the years will start to behave differently
        ' from one another.
        Select Case NodeText
            ' In each year branch, the key written to LoadDetails is the case label itself.
            ' Selecting the node whose key is "FY1" and answering yes leaves LoadDetails = "FY1".
            Case "FY1"
                ' Cleared before the dialog opens, so a value left from an earlier dialog cannot
                ' be read as this prompt's answer. The test after ShowDialog treats 0 as no answer
                ' at all.
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                ' Image, title and message are set on every prompt because the dialog is disposed
                ' after each use. With NodeText1 = "Second Year", the message reads "Do You Want
                ' to Change Second Year?".
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Change F.Y. !"
                frmMsgYesNo.lblMsg.Text = "Do You Want to Change " & NodeText1 & "?"
                ' Modal: execution stops here until the dialog closes. The answer is then read
                ' from CompInfo.YesNoClick, not from the DialogResult that ShowDialog returns.
                frmMsgYesNo.ShowDialog()
                ' Cancels when the stored value equals Keys.Escape (27) or is 0; any other value
                ' counts as confirmation. For example, closing with Escape stores 27 and the
                ' branch exits, and a dialog that never writes the value leaves 0 and also exits.
                ' Or does not short-circuit, so both comparisons are evaluated every time.
                If CompInfo.YesNoClick = Keys.Escape Or CInt(CompInfo.YesNoClick) = 0 Then
                    ' Nothing has been changed yet on this path, so LoadDetails,
                    ' CompanyInfoIxdatix, LastCheckDate and the tree all keep the current year.
                    frmMsgYesNo.Dispose()
                    Exit Sub
                Else
                    ' Disposed on the confirm path as well, before the reload starts, so the
                    ' prompt is released on both outcomes.
                    frmMsgYesNo.Dispose()
                    ' The key is stored before the reload, so any code that reads LoadDetails
                    ' during the reload sees the new year. If LoadCompanyInfoIxdatix throws,
                    ' LoadDetails already holds the new key while CompanyInfoIxdatix still holds the
                    ' previous details. If the date lookup throws, CompanyInfoIxdatix is new but
                    ' BooksFrom_Roman has not been set.
                    LoadDetails = "FY1"
                    ' Replaces the whole CompanyInfoIxdatix value with what the loader returns.
                    ' Every field read below, such as BooksFrom and NepaliCompany, therefore comes
                    ' from the newly selected year and not from the previous one.
                    CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
                    ' LastCheckDate is reset to BooksFrom exactly as loaded, before any calendar
                    ' conversion. For a Nepali company it therefore holds the unconverted value,
                    ' not BooksFrom_Roman.
                    LastCheckDate = CompanyInfoIxdatix.BooksFrom
                    ' This decides how BooksFrom_Roman is filled. Nepali companies look it up in
                    ' the Nepalidate table; all others copy BooksFrom unchanged.
                    If CompanyInfoIxdatix.NepaliCompany Then
                        ' Called with an empty string just before the Nepalidate query. The same
                        ' order is kept in every year branch.
                        C_DB.NepaliDatabase("")
                        Dim NepaliRS As ADODB.Recordset
                        NepaliRS = New ADODB.Recordset
                        ' The query text is built by joining the integer Day, Month and Year of
                        ' BooksFrom, so no quoting is involved. Example: with day 5, month 3 and
                        ' year 2079, the text becomes "SELECT * FROM Nepalidate where NepaliDay =
                        ' 5 and NepaliMonth = 3 and NepaliYear = 2079 ". That selects the row
                        ' whose three Nepali parts equal those of BooksFrom.
                        NepaliRS = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
                        ' Only a positive count assigns the converted date. With no matching row,
                        ' BooksFrom_Roman keeps whatever LoadCompanyInfoIxdatix put there. ADO reports
                        ' -1 when the cursor cannot count rows, and that case also skips the
                        ' assignment.
                        If NepaliRS.RecordCount > 0 Then
                            ' Reads RomanDate from the current row, which after the query is the
                            ' first matching row. Any further matching rows are never read.
                            CompanyInfoIxdatix.BooksFrom_Roman = NepaliRS.Fields.Item("RomanDate").Value
                        End If
                    ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
                        ' For non-Nepali companies no lookup is done, and BooksFrom is copied as
                        ' is. BooksFrom_Roman is therefore always assigned on this path, whatever
                        ' the Nepalidate table holds. Comparing the Boolean with False makes this
                        ' ElseIf behave as a plain Else.
                        CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
                    End If
                    ' Rebuilt only after CompanyInfoIxdatix, LastCheckDate and BooksFrom_Roman are all
                    ' in place, so the rebuild runs against the reloaded details.
                    LoadAdminTV()
                    ' The success dialog is shown only after LoadAdminTV returns. If the reload,
                    ' the lookup or the rebuild throws, no success message appears.
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Change F.Y. !"
                    ' The success text is NodeText1 followed by " Change Successfully."; the
                    ' leading empty string plus & keeps the result a string.
                    frmMsgOk.lblMsg.Text = "" & NodeText1 & " Change Successfully."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                End If
            ' Same sequence as FY1, with LoadDetails set to "FY2". The dialogs show NodeText1, so
            ' the user sees the node's caption, never the key itself.
            Case "FY2"
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Change F.Y. !"
                frmMsgYesNo.lblMsg.Text = "Do You Want to Change " & NodeText1 & "?"
                frmMsgYesNo.ShowDialog()
                ' CInt converts the stored answer before it is compared with 0. If YesNoClick ever
                ' held a value that cannot convert to an Integer, this line would throw instead of
                ' cancelling.
                If CompInfo.YesNoClick = Keys.Escape Or CInt(CompInfo.YesNoClick) = 0 Then
                    frmMsgYesNo.Dispose()
                    Exit Sub
                Else
                    frmMsgYesNo.Dispose()
                    ' Trace of a confirmed FY2 click: store "FY2", reload the company details, set
                    ' LastCheckDate, fill BooksFrom_Roman, rebuild the tree, then show the success
                    ' message. Each step relies on the one before, so they must stay in this
                    ' order.
                    LoadDetails = "FY2"
                    CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
                    LastCheckDate = CompanyInfoIxdatix.BooksFrom
                    If CompanyInfoIxdatix.NepaliCompany Then
                        C_DB.NepaliDatabase("")
                        Dim NepaliRS As ADODB.Recordset
                        NepaliRS = New ADODB.Recordset
                        ' The query is rebuilt from the freshly loaded BooksFrom on every switch,
                        ' so each year looks up its own start date. NepaliRS is declared inside
                        ' the If block, so each branch has its own local recordset.
                        NepaliRS = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
                        If NepaliRS.RecordCount > 0 Then
                            CompanyInfoIxdatix.BooksFrom_Roman = NepaliRS.Fields.Item("RomanDate").Value
                        End If
                    ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
                        CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
                    End If
                    ' If the Nepalidate query throws, LoadAdminTV never runs. The tree then still
                    ' reflects the previous state while CompanyInfoIxdatix already holds the new
                    ' year.
                    LoadAdminTV()
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Change F.Y. !"
                    frmMsgOk.lblMsg.Text = "" & NodeText1 & " Change Successfully."
                    ' The success dialog needs no answer, so CompInfo.YesNoClick is not reset or
                    ' read around it.
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                End If
            ' Key "FY3". The confirmation and success texts come from NodeText1, while LoadDetails
            ' receives the case label.
            Case "FY3"
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Change F.Y. !"
                ' Joining with & treats a Nothing NodeText1 as an empty string, so the prompt can
                ' always be built.
                frmMsgYesNo.lblMsg.Text = "Do You Want to Change " & NodeText1 & "?"
                frmMsgYesNo.ShowDialog()
                If CompInfo.YesNoClick = Keys.Escape Or CInt(CompInfo.YesNoClick) = 0 Then
                    frmMsgYesNo.Dispose()
                    Exit Sub
                Else
                    frmMsgYesNo.Dispose()
                    LoadDetails = "FY3"
                    ' Nothing here compares the new key with the current LoadDetails. Reselecting
                    ' the year already in use still asks for confirmation and reloads everything.
                    CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
                    LastCheckDate = CompanyInfoIxdatix.BooksFrom
                    If CompanyInfoIxdatix.NepaliCompany Then
                        C_DB.NepaliDatabase("")
                        Dim NepaliRS As ADODB.Recordset
                        NepaliRS = New ADODB.Recordset
                        ' The text is sent as one string built from date parts, and the second
                        ' argument is the fixed value 1, as in every year branch.
                        NepaliRS = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
                        If NepaliRS.RecordCount > 0 Then
                            CompanyInfoIxdatix.BooksFrom_Roman = NepaliRS.Fields.Item("RomanDate").Value
                        End If
                    ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
                        CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
                    End If
                    ' The tree is rebuilt on every confirmed switch, whether or not the Nepali
                    ' lookup found a row.
                    LoadAdminTV()
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Change F.Y. !"
                    frmMsgOk.lblMsg.Text = "" & NodeText1 & " Change Successfully."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                End If
            ' Key "FY4"; same confirm, reload and rebuild sequence as the branches above.
            Case "FY4"
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Change F.Y. !"
                frmMsgYesNo.lblMsg.Text = "Do You Want to Change " & NodeText1 & "?"
                frmMsgYesNo.ShowDialog()
                ' A prompt closed with any value other than 27 or 0 goes on to switch the year.
                If CompInfo.YesNoClick = Keys.Escape Or CInt(CompInfo.YesNoClick) = 0 Then
                    frmMsgYesNo.Dispose()
                    Exit Sub
                Else
                    frmMsgYesNo.Dispose()
                    LoadDetails = "FY4"
                    ' The loader is called with no arguments, so it depends on LoadDetails having
                    ' been set on the previous line. Swapping these two lines would load the wrong
                    ' year.
                    CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
                    LastCheckDate = CompanyInfoIxdatix.BooksFrom
                    If CompanyInfoIxdatix.NepaliCompany Then
                        C_DB.NepaliDatabase("")
                        Dim NepaliRS As ADODB.Recordset
                        NepaliRS = New ADODB.Recordset
                        NepaliRS = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
                        ' A recordset that cannot report its count gives -1 and is treated like an
                        ' empty result.
                        If NepaliRS.RecordCount > 0 Then
                            CompanyInfoIxdatix.BooksFrom_Roman = NepaliRS.Fields.Item("RomanDate").Value
                        End If
                    ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
                        CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
                    End If
                    LoadAdminTV()
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Change F.Y. !"
                    ' The success text repeats the caption, for example "Second Year Change
                    ' Successfully.", with no added punctuation.
                    frmMsgOk.lblMsg.Text = "" & NodeText1 & " Change Successfully."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                End If
            ' Key "FY5"; identical steps apart from the value written to LoadDetails.
            Case "FY5"
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Change F.Y. !"
                frmMsgYesNo.lblMsg.Text = "Do You Want to Change " & NodeText1 & "?"
                frmMsgYesNo.ShowDialog()
                If CompInfo.YesNoClick = Keys.Escape Or CInt(CompInfo.YesNoClick) = 0 Then
                    frmMsgYesNo.Dispose()
                    Exit Sub
                Else
                    frmMsgYesNo.Dispose()
                    LoadDetails = "FY5"
                    ' The loader's result replaces the previous details completely, so values set
                    ' on the old CompanyInfoIxdatix, including its BooksFrom_Roman, are not
                    ' carried over.
                    CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
                    LastCheckDate = CompanyInfoIxdatix.BooksFrom
                    If CompanyInfoIxdatix.NepaliCompany Then
                        C_DB.NepaliDatabase("")
                        Dim NepaliRS As ADODB.Recordset
                        NepaliRS = New ADODB.Recordset
                        NepaliRS = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
                        ' Only the RomanDate column is used from the selected row, even though the
                        ' query selects every column.
                        If NepaliRS.RecordCount > 0 Then
                            CompanyInfoIxdatix.BooksFrom_Roman = NepaliRS.Fields.Item("RomanDate").Value
                        End If
                    ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
                        CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
                    End If
                    LoadAdminTV()
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Change F.Y. !"
                    frmMsgOk.lblMsg.Text = "" & NodeText1 & " Change Successfully."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                End If
            ' Key "FY6"; identical steps apart from the value written to LoadDetails.
            Case "FY6"
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Change F.Y. !"
                frmMsgYesNo.lblMsg.Text = "Do You Want to Change " & NodeText1 & "?"
                frmMsgYesNo.ShowDialog()
                If CompInfo.YesNoClick = Keys.Escape Or CInt(CompInfo.YesNoClick) = 0 Then
                    frmMsgYesNo.Dispose()
                    Exit Sub
                Else
                    frmMsgYesNo.Dispose()
                    LoadDetails = "FY6"
                    CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
                    ' LastCheckDate follows BooksFrom of whichever year was last confirmed.
                    LastCheckDate = CompanyInfoIxdatix.BooksFrom
                    If CompanyInfoIxdatix.NepaliCompany Then
                        C_DB.NepaliDatabase("")
                        Dim NepaliRS As ADODB.Recordset
                        NepaliRS = New ADODB.Recordset
                        NepaliRS = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
                        If NepaliRS.RecordCount > 0 Then
                            CompanyInfoIxdatix.BooksFrom_Roman = NepaliRS.Fields.Item("RomanDate").Value
                        End If
                    ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
                        CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
                    End If
                    LoadAdminTV()
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Change F.Y. !"
                    frmMsgOk.lblMsg.Text = "" & NodeText1 & " Change Successfully."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                End If
            ' Key "FY7"; identical steps apart from the value written to LoadDetails.
            Case "FY7"
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Change F.Y. !"
                frmMsgYesNo.lblMsg.Text = "Do You Want to Change " & NodeText1 & "?"
                frmMsgYesNo.ShowDialog()
                If CompInfo.YesNoClick = Keys.Escape Or CInt(CompInfo.YesNoClick) = 0 Then
                    frmMsgYesNo.Dispose()
                    Exit Sub
                Else
                    frmMsgYesNo.Dispose()
                    LoadDetails = "FY7"
                    CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
                    ' For a non-Nepali company, LastCheckDate and BooksFrom_Roman end up with the
                    ' same value after this branch.
                    LastCheckDate = CompanyInfoIxdatix.BooksFrom
                    If CompanyInfoIxdatix.NepaliCompany Then
                        C_DB.NepaliDatabase("")
                        Dim NepaliRS As ADODB.Recordset
                        NepaliRS = New ADODB.Recordset
                        NepaliRS = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
                        If NepaliRS.RecordCount > 0 Then
                            CompanyInfoIxdatix.BooksFrom_Roman = NepaliRS.Fields.Item("RomanDate").Value
                        End If
                    ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
                        CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
                    End If
                    LoadAdminTV()
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Change F.Y. !"
                    frmMsgOk.lblMsg.Text = "" & NodeText1 & " Change Successfully."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                End If
            ' Key "FY8"; identical steps apart from the value written to LoadDetails.
            Case "FY8"
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Change F.Y. !"
                frmMsgYesNo.lblMsg.Text = "Do You Want to Change " & NodeText1 & "?"
                frmMsgYesNo.ShowDialog()
                If CompInfo.YesNoClick = Keys.Escape Or CInt(CompInfo.YesNoClick) = 0 Then
                    frmMsgYesNo.Dispose()
                    Exit Sub
                Else
                    frmMsgYesNo.Dispose()
                    LoadDetails = "FY8"
                    CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
                    LastCheckDate = CompanyInfoIxdatix.BooksFrom
                    If CompanyInfoIxdatix.NepaliCompany Then
                        ' This call and the lookup run only when the reloaded details mark the
                        ' company as Nepali. A switch never reaches them for other companies.
                        C_DB.NepaliDatabase("")
                        Dim NepaliRS As ADODB.Recordset
                        NepaliRS = New ADODB.Recordset
                        NepaliRS = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
                        If NepaliRS.RecordCount > 0 Then
                            CompanyInfoIxdatix.BooksFrom_Roman = NepaliRS.Fields.Item("RomanDate").Value
                        End If
                    ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
                        CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
                    End If
                    LoadAdminTV()
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Change F.Y. !"
                    frmMsgOk.lblMsg.Text = "" & NodeText1 & " Change Successfully."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                End If


            ' Key "FY9"; identical steps apart from the value written to LoadDetails.
            Case "FY9"
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Change F.Y. !"
                frmMsgYesNo.lblMsg.Text = "Do You Want to Change " & NodeText1 & "?"
                frmMsgYesNo.ShowDialog()
                If CompInfo.YesNoClick = Keys.Escape Or CInt(CompInfo.YesNoClick) = 0 Then
                    frmMsgYesNo.Dispose()
                    Exit Sub
                Else
                    frmMsgYesNo.Dispose()
                    LoadDetails = "FY9"
                    CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
                    LastCheckDate = CompanyInfoIxdatix.BooksFrom
                    If CompanyInfoIxdatix.NepaliCompany Then
                        C_DB.NepaliDatabase("")
                        Dim NepaliRS As ADODB.Recordset
                        NepaliRS = New ADODB.Recordset
                        ' Day, Month and Year come from the reloaded BooksFrom. A year whose start
                        ' date has no Nepalidate row keeps the BooksFrom_Roman value from the
                        ' loader.
                        NepaliRS = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
                        If NepaliRS.RecordCount > 0 Then
                            CompanyInfoIxdatix.BooksFrom_Roman = NepaliRS.Fields.Item("RomanDate").Value
                        End If
                    ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
                        CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
                    End If
                    LoadAdminTV()
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Change F.Y. !"
                    frmMsgOk.lblMsg.Text = "" & NodeText1 & " Change Successfully."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                End If
            ' Key "FY10". Keys with two digits are matched as whole strings, so "FY10" never falls
            ' into the "FY1" branch.
            Case "FY10"
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Change F.Y. !"
                frmMsgYesNo.lblMsg.Text = "Do You Want to Change " & NodeText1 & "?"
                frmMsgYesNo.ShowDialog()
                If CompInfo.YesNoClick = Keys.Escape Or CInt(CompInfo.YesNoClick) = 0 Then
                    frmMsgYesNo.Dispose()
                    Exit Sub
                Else
                    frmMsgYesNo.Dispose()
                    LoadDetails = "FY10"
                    CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
                    LastCheckDate = CompanyInfoIxdatix.BooksFrom
                    If CompanyInfoIxdatix.NepaliCompany Then
                        C_DB.NepaliDatabase("")
                        Dim NepaliRS As ADODB.Recordset
                        NepaliRS = New ADODB.Recordset
                        NepaliRS = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
                        If NepaliRS.RecordCount > 0 Then
                            CompanyInfoIxdatix.BooksFrom_Roman = NepaliRS.Fields.Item("RomanDate").Value
                        End If
                    ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
                        CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
                    End If
                    ' Rebuilt after every assignment above, so the rebuild reads this year's
                    ' completed details.
                    LoadAdminTV()
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Change F.Y. !"
                    frmMsgOk.lblMsg.Text = "" & NodeText1 & " Change Successfully."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                End If

            ' Key "FY11"; identical steps apart from the value written to LoadDetails.
            Case "FY11"
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Change F.Y. !"
                frmMsgYesNo.lblMsg.Text = "Do You Want to Change " & NodeText1 & "?"
                frmMsgYesNo.ShowDialog()
                If CompInfo.YesNoClick = Keys.Escape Or CInt(CompInfo.YesNoClick) = 0 Then
                    frmMsgYesNo.Dispose()
                    Exit Sub
                Else
                    frmMsgYesNo.Dispose()
                    LoadDetails = "FY11"
                    CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
                    LastCheckDate = CompanyInfoIxdatix.BooksFrom
                    If CompanyInfoIxdatix.NepaliCompany Then
                        C_DB.NepaliDatabase("")
                        Dim NepaliRS As ADODB.Recordset
                        NepaliRS = New ADODB.Recordset
                        NepaliRS = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
                        If NepaliRS.RecordCount > 0 Then
                            CompanyInfoIxdatix.BooksFrom_Roman = NepaliRS.Fields.Item("RomanDate").Value
                        End If
                    ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
                        CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
                    End If
                    LoadAdminTV()
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Change F.Y. !"
                    frmMsgOk.lblMsg.Text = "" & NodeText1 & " Change Successfully."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                End If

            ' Key "FY12"; identical steps apart from the value written to LoadDetails.
            Case "FY12"
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Change F.Y. !"
                frmMsgYesNo.lblMsg.Text = "Do You Want to Change " & NodeText1 & "?"
                frmMsgYesNo.ShowDialog()
                If CompInfo.YesNoClick = Keys.Escape Or CInt(CompInfo.YesNoClick) = 0 Then
                    frmMsgYesNo.Dispose()
                    Exit Sub
                Else
                    frmMsgYesNo.Dispose()
                    LoadDetails = "FY12"
                    CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
                    LastCheckDate = CompanyInfoIxdatix.BooksFrom
                    If CompanyInfoIxdatix.NepaliCompany Then
                        C_DB.NepaliDatabase("")
                        Dim NepaliRS As ADODB.Recordset
                        NepaliRS = New ADODB.Recordset
                        NepaliRS = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
                        If NepaliRS.RecordCount > 0 Then
                            CompanyInfoIxdatix.BooksFrom_Roman = NepaliRS.Fields.Item("RomanDate").Value
                        End If
                    ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
                        CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
                    End If
                    LoadAdminTV()
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Change F.Y. !"
                    frmMsgOk.lblMsg.Text = "" & NodeText1 & " Change Successfully."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                End If
            ' Key "FY13"; identical steps apart from the value written to LoadDetails.
            Case "FY13"
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Change F.Y. !"
                frmMsgYesNo.lblMsg.Text = "Do You Want to Change " & NodeText1 & "?"
                frmMsgYesNo.ShowDialog()
                If CompInfo.YesNoClick = Keys.Escape Or CInt(CompInfo.YesNoClick) = 0 Then
                    frmMsgYesNo.Dispose()
                    Exit Sub
                Else
                    frmMsgYesNo.Dispose()
                    LoadDetails = "FY13"
                    CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
                    LastCheckDate = CompanyInfoIxdatix.BooksFrom
                    If CompanyInfoIxdatix.NepaliCompany Then
                        C_DB.NepaliDatabase("")
                        Dim NepaliRS As ADODB.Recordset
                        NepaliRS = New ADODB.Recordset
                        NepaliRS = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
                        If NepaliRS.RecordCount > 0 Then
                            CompanyInfoIxdatix.BooksFrom_Roman = NepaliRS.Fields.Item("RomanDate").Value
                        End If
                    ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
                        CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
                    End If
                    LoadAdminTV()
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Change F.Y. !"
                    frmMsgOk.lblMsg.Text = "" & NodeText1 & " Change Successfully."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                End If
            ' Key "FY14"; identical steps apart from the value written to LoadDetails.
            Case "FY14"
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Change F.Y. !"
                frmMsgYesNo.lblMsg.Text = "Do You Want to Change " & NodeText1 & "?"
                frmMsgYesNo.ShowDialog()
                If CompInfo.YesNoClick = Keys.Escape Or CInt(CompInfo.YesNoClick) = 0 Then
                    frmMsgYesNo.Dispose()
                    Exit Sub
                Else
                    frmMsgYesNo.Dispose()
                    LoadDetails = "FY14"
                    CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
                    LastCheckDate = CompanyInfoIxdatix.BooksFrom
                    If CompanyInfoIxdatix.NepaliCompany Then
                        C_DB.NepaliDatabase("")
                        Dim NepaliRS As ADODB.Recordset
                        NepaliRS = New ADODB.Recordset
                        NepaliRS = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
                        If NepaliRS.RecordCount > 0 Then
                            CompanyInfoIxdatix.BooksFrom_Roman = NepaliRS.Fields.Item("RomanDate").Value
                        End If
                    ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
                        CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
                    End If
                    LoadAdminTV()
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Change F.Y. !"
                    frmMsgOk.lblMsg.Text = "" & NodeText1 & " Change Successfully."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                End If
            ' Key "FY15"; identical steps apart from the value written to LoadDetails.
            Case "FY15"
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Change F.Y. !"
                frmMsgYesNo.lblMsg.Text = "Do You Want to Change " & NodeText1 & "?"
                frmMsgYesNo.ShowDialog()
                If CompInfo.YesNoClick = Keys.Escape Or CInt(CompInfo.YesNoClick) = 0 Then
                    frmMsgYesNo.Dispose()
                    Exit Sub
                Else
                    frmMsgYesNo.Dispose()
                    LoadDetails = "FY15"
                    CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
                    LastCheckDate = CompanyInfoIxdatix.BooksFrom
                    If CompanyInfoIxdatix.NepaliCompany Then
                        C_DB.NepaliDatabase("")
                        Dim NepaliRS As ADODB.Recordset
                        NepaliRS = New ADODB.Recordset
                        NepaliRS = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
                        If NepaliRS.RecordCount > 0 Then
                            CompanyInfoIxdatix.BooksFrom_Roman = NepaliRS.Fields.Item("RomanDate").Value
                        End If
                    ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
                        CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
                    End If
                    LoadAdminTV()
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Change F.Y. !"
                    frmMsgOk.lblMsg.Text = "" & NodeText1 & " Change Successfully."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                End If

            ' Key "FY16"; identical steps apart from the value written to LoadDetails.
            Case "FY16"
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Change F.Y. !"
                frmMsgYesNo.lblMsg.Text = "Do You Want to Change " & NodeText1 & "?"
                frmMsgYesNo.ShowDialog()
                If CompInfo.YesNoClick = Keys.Escape Or CInt(CompInfo.YesNoClick) = 0 Then
                    frmMsgYesNo.Dispose()
                    Exit Sub
                Else
                    frmMsgYesNo.Dispose()
                    LoadDetails = "FY16"
                    CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
                    LastCheckDate = CompanyInfoIxdatix.BooksFrom
                    If CompanyInfoIxdatix.NepaliCompany Then
                        C_DB.NepaliDatabase("")
                        Dim NepaliRS As ADODB.Recordset
                        NepaliRS = New ADODB.Recordset
                        NepaliRS = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
                        If NepaliRS.RecordCount > 0 Then
                            CompanyInfoIxdatix.BooksFrom_Roman = NepaliRS.Fields.Item("RomanDate").Value
                        End If
                    ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
                        CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
                    End If
                    LoadAdminTV()
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Change F.Y. !"
                    frmMsgOk.lblMsg.Text = "" & NodeText1 & " Change Successfully."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                End If

            ' Key "FY17"; identical steps apart from the value written to LoadDetails.
            Case "FY17"
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Change F.Y. !"
                frmMsgYesNo.lblMsg.Text = "Do You Want to Change " & NodeText1 & "?"
                frmMsgYesNo.ShowDialog()
                If CompInfo.YesNoClick = Keys.Escape Or CInt(CompInfo.YesNoClick) = 0 Then
                    frmMsgYesNo.Dispose()
                    Exit Sub
                Else
                    frmMsgYesNo.Dispose()
                    LoadDetails = "FY17"
                    CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
                    LastCheckDate = CompanyInfoIxdatix.BooksFrom
                    If CompanyInfoIxdatix.NepaliCompany Then
                        C_DB.NepaliDatabase("")
                        Dim NepaliRS As ADODB.Recordset
                        NepaliRS = New ADODB.Recordset
                        NepaliRS = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
                        If NepaliRS.RecordCount > 0 Then
                            CompanyInfoIxdatix.BooksFrom_Roman = NepaliRS.Fields.Item("RomanDate").Value
                        End If
                    ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
                        CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
                    End If
                    LoadAdminTV()
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Change F.Y. !"
                    frmMsgOk.lblMsg.Text = "" & NodeText1 & " Change Successfully."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                End If

            ' Key "FY18"; identical steps apart from the value written to LoadDetails.
            Case "FY18"
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Change F.Y. !"
                frmMsgYesNo.lblMsg.Text = "Do You Want to Change " & NodeText1 & "?"
                frmMsgYesNo.ShowDialog()
                If CompInfo.YesNoClick = Keys.Escape Or CInt(CompInfo.YesNoClick) = 0 Then
                    frmMsgYesNo.Dispose()
                    Exit Sub
                Else
                    frmMsgYesNo.Dispose()
                    LoadDetails = "FY18"
                    CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
                    LastCheckDate = CompanyInfoIxdatix.BooksFrom
                    If CompanyInfoIxdatix.NepaliCompany Then
                        C_DB.NepaliDatabase("")
                        Dim NepaliRS As ADODB.Recordset
                        NepaliRS = New ADODB.Recordset
                        NepaliRS = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
                        If NepaliRS.RecordCount > 0 Then
                            CompanyInfoIxdatix.BooksFrom_Roman = NepaliRS.Fields.Item("RomanDate").Value
                        End If
                    ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
                        CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
                    End If
                    LoadAdminTV()
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Change F.Y. !"
                    frmMsgOk.lblMsg.Text = "" & NodeText1 & " Change Successfully."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                End If

            ' Key "FY19"; identical steps apart from the value written to LoadDetails.
            Case "FY19"
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Change F.Y. !"
                frmMsgYesNo.lblMsg.Text = "Do You Want to Change " & NodeText1 & "?"
                frmMsgYesNo.ShowDialog()
                If CompInfo.YesNoClick = Keys.Escape Or CInt(CompInfo.YesNoClick) = 0 Then
                    frmMsgYesNo.Dispose()
                    Exit Sub
                Else
                    frmMsgYesNo.Dispose()
                    LoadDetails = "FY19"
                    CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
                    LastCheckDate = CompanyInfoIxdatix.BooksFrom
                    If CompanyInfoIxdatix.NepaliCompany Then
                        C_DB.NepaliDatabase("")
                        Dim NepaliRS As ADODB.Recordset
                        NepaliRS = New ADODB.Recordset
                        NepaliRS = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
                        If NepaliRS.RecordCount > 0 Then
                            CompanyInfoIxdatix.BooksFrom_Roman = NepaliRS.Fields.Item("RomanDate").Value
                        End If
                    ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
                        CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
                    End If
                    LoadAdminTV()
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Change F.Y. !"
                    frmMsgOk.lblMsg.Text = "" & NodeText1 & " Change Successfully."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                End If

            ' Key "FY20", the highest year key handled. A node key such as "FY21" matches no Case
            ' and does nothing.
            Case "FY20"
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Change F.Y. !"
                frmMsgYesNo.lblMsg.Text = "Do You Want to Change " & NodeText1 & "?"
                frmMsgYesNo.ShowDialog()
                If CompInfo.YesNoClick = Keys.Escape Or CInt(CompInfo.YesNoClick) = 0 Then
                    frmMsgYesNo.Dispose()
                    Exit Sub
                Else
                    frmMsgYesNo.Dispose()
                    LoadDetails = "FY20"
                    ' As in every year branch, a failure inside the loader leaves LoadDetails set
                    ' to "FY20" with the earlier details still in place.
                    CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
                    LastCheckDate = CompanyInfoIxdatix.BooksFrom
                    If CompanyInfoIxdatix.NepaliCompany Then
                        C_DB.NepaliDatabase("")
                        Dim NepaliRS As ADODB.Recordset
                        NepaliRS = New ADODB.Recordset
                        NepaliRS = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
                        If NepaliRS.RecordCount > 0 Then
                            CompanyInfoIxdatix.BooksFrom_Roman = NepaliRS.Fields.Item("RomanDate").Value
                        End If
                    ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
                        CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
                    End If
                    ' Last step before the success message; the tree is rebuilt against the FY20
                    ' details just loaded.
                    LoadAdminTV()
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Change F.Y. !"
                    frmMsgOk.lblMsg.Text = "" & NodeText1 & " Change Successfully."
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                End If

                'Add New FY
            Case "AddNewFy"
                ' Guarded by AdNewFyVisible. While it is True, the branch returns at once with no
                ' prompt and no change. This method only ever sets the flag to True, after a
                ' successful add.
                If AdNewFyVisible = False Then
                    ' Cleared for the same reason as in the year branches: an earlier answer must
                    ' not confirm this prompt.
                    CompInfo.YesNoClick = 0
                    frmMsgYesNo.tmpYesNo = True
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                    frmMsgYesNo.lblTitle.Text = "Add New F.Y. !"
                    ' The message has the form NodeText1 plus ". Do You Want to Continue ?". With
                    ' NodeText1 = "Create next year", it reads "Create next year. Do You Want to
                    ' Continue ?".
                    frmMsgYesNo.lblMsg.Text = "" & NodeText1 & ". Do You Want to Continue ?"
                    frmMsgYesNo.ShowDialog()
                    ' Same cancel rule as the year branches. Escape (27) or 0 stops before
                    ' AddNewFY runs, and the flag stays False, so a later click prompts again.
                    If CompInfo.YesNoClick = Keys.Escape Or CInt(CompInfo.YesNoClick) = 0 Then
                        frmMsgYesNo.Dispose()
                        Exit Sub
                    Else
                        ' The prompt is disposed before AddNewFY runs, mirroring the year
                        ' branches.
                        frmMsgYesNo.Dispose()
                        ' The tree is rebuilt only after AddNewFY returns, so the rebuild reflects
                        ' whatever it changed. If AddNewFY throws, neither the rebuild nor the
                        ' flag update happens.
                        AddNewFY()
                        ' This branch does not touch LoadDetails or CompanyInfoIxdatix, so the
                        ' working year is unchanged after an add. Only the tree is refreshed.
                        LoadAdminTV()
                        ' Set only after both calls return. From then on, the guard above turns
                        ' every later AddNewFy click into a silent return while the flag stays
                        ' True.
                        AdNewFyVisible = True
                        frmMsgOk.MsgImg.Image = My.Resources.smile
                        frmMsgOk.lblTitle.Text = "Add New F.Y. !"
                        ' The success text is NodeText1 followed by " Created Successfully.".
                        frmMsgOk.lblMsg.Text = "" & NodeText1 & " Created Successfully."
                        frmMsgOk.ShowDialog()
                        ' Disposed after the user closes the message, as in every branch.
                        frmMsgOk.Dispose()
                    End If
                Else
                    ' Returns without any message, so a click while the flag is True has no
                    ' visible effect.
                    Exit Sub
                End If
        End Select

    End Sub

End Class
