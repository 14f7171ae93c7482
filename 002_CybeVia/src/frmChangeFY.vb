''' <summary>
''' Lets the user switch to another financial year chosen from the CompanyInfo fiscal-year starts.
''' Load lists the year of each fybegin in ascending order and shows the current FYBegin year. Save,
''' run by the button or F2, turns the selected position into a "FY" key and reloads company info.
''' It then sets BooksFrom_Roman, shows a confirmation dialog and closes. Escape or clicking Label4
''' closes the form without saving.
''' </summary>
Public Class frmChangeFY

    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim indx As Integer
        indx = KpListDefault1.ListBox1.SelectedIndex

        ' SelectedIndex is zero-based and the list is in fybegin order, so the earliest year gives
        ' "FY1". With nothing selected the index is -1, which gives "FY0".
        LoadDetails = "FY" & indx + 1


        CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
        CompInfo.LastCheckDate = CompanyInfoIxdatix.BooksFrom
        If CompanyInfoIxdatix.NepaliCompany = True Then
            C_DB.NepaliDatabase("")
            Dim NepaliDate As New ADODB.Recordset
            ' The lookup matches the day, month and year of BooksFrom. If no row matches,
            ' BooksFrom_Roman keeps whatever value was loaded.
            NepaliDate = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
            If NepaliDate.RecordCount > 0 Then
                CompanyInfoIxdatix.BooksFrom_Roman = NepaliDate.Fields("RomanDate").Value
            End If

        ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
            ' For non-Nepali companies, the books-from date is copied unchanged.
            CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
        End If


        My.Forms.frmMsgOk.MsgImg.Image = My.Resources.smile
        My.Forms.frmMsgOk.lblTitle.Text = "Change F.Y. !"
        My.Forms.frmMsgOk.lblMsg.Text = "" & KpListDefault1.TextBox1.Text & " Change Successfully."
        My.Forms.frmMsgOk.ShowDialog()
        My.Forms.frmMsgOk.Dispose()

        Me.Close()
    End Sub

    Private Sub frmChangeFY_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmChangeFY_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim rsCompInfo As ADODB.Recordset

        KpListDefault1.ListBox1.Items.Clear()

        rsCompInfo = C_EQ.RunSqlQueryReturn("SELECT fybegin,FyNo FROM CompanyInfo order by fybegin", 0)
        While rsCompInfo.EOF = False
            KpListDefault1.ListBox1.Items.Add(Format(rsCompInfo.Fields("fybegin").Value, "yyyy"))
            rsCompInfo.MoveNext()
        End While
        KpListDefault1.ListBox1.Text = Format(CompanyInfoIxdatix.FYBegin, "yyyy")
        ' The confirmation message reads this text box, not the list selection.
        KpListDefault1.TextBox1.Text = Format(CompanyInfoIxdatix.FYBegin, "yyyy")
    End Sub
End Class
