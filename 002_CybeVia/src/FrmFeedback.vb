' A feedback form that records user feedback and bug reports in a SQL Server database named by the
' "FeedbackServer" connection string. The form opens one connection on load, keeps it in a field,
' reuses it for every query, and disposes it in FormClosed, so the other handlers assume load got
' past the open. Load fills the category and sub-category pick lists. Save validates the fields
' and inserts one numbered row into feedbackPoints inside a transaction. Pressing Enter on a
' WhatsApp number prefills the contact fields from earlier rows for that number, and Loaddata
' lists those rows in the grid, both after a save and from Button2.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.SqlClient
Public Class FrmFeedback
    Dim SqlDBConString As String
    Dim SqlDBFYConString As String
    ''' <summary>
    ''' Shared connection, opened once in the Load handler and used by every handler until the form
    ''' closes.
    ''' </summary>
    Dim SqlDBCon As SqlConnection
    ''' <summary>
    ''' Command and reader are shared across handlers, so each handler closes its reader before the
    ''' connection runs another command.
    ''' </summary>
    Dim SqlComand As SqlCommand
    Dim sqlReader As SqlDataReader
    Dim adapter As SqlDataAdapter

    ''' <summary>
    ''' Sizes and colours the form, then opens the connection. If the open fails, it shows the error
    ''' and closes the form, and Exit Sub skips the queries below.
    ''' </summary>
    Private Sub FrmFeedback_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        KpBackScreen1.lblTitle.Text = "Feedback Portal"

        SqlDBCon = New SqlConnection(Configuration.ConfigurationManager.ConnectionStrings("FeedbackServer").ConnectionString)
        Try
            SqlDBCon.Open()
        Catch ex As Exception
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = ex.Message
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.Close()
            Exit Sub
        End Try

        ' Sorts rows by cattype: 1 goes to the category list and 2 to the sub-category list. Any
        ' other value, including non-numeric text that Val turns into 0, is dropped. The ORDER BY
        ' keeps both lists alphabetical.
        SqlComand = New SqlCommand("select code,Category,cattype from feedbackCategory  order by Category", SqlDBCon)
        sqlReader = SqlComand.ExecuteReader
        txtCategory.ListBox1.Items.Clear()
        txtSubCategory.ListBox1.Items.Clear()
        While sqlReader.Read()
            If Val(sqlReader(2).ToString) = 1 Then
                txtCategory.ListBox1.Items.Add(sqlReader(1).ToString)
            ElseIf Val(sqlReader(2).ToString) = 2 Then
                txtSubCategory.ListBox1.Items.Add(sqlReader(1).ToString)
            End If
        End While
        sqlReader.Close()

        ' Sets both the list and the text box to "Feedback", so Save sees a valid type even if the
        ' user never picks one.
        txtFeedbackType.ListBox1.Items.Add("Feedback")
        txtFeedbackType.ListBox1.Items.Add("Bug")
        txtFeedbackType.ListBox1.Text = "Feedback"
        txtFeedbackType.TextBox1.Text = "Feedback"

    End Sub

    ''' <summary>
    ''' State and city are shown only for an exact, case-sensitive "India" or "U.A.E". Hidden
    ''' controls keep their text, and Save still sends it.
    ''' </summary>
    Private Sub txtCountry_Text_Change(sender As Object, e As EventArgs) Handles txtCountry.Text_Change
        If txtCountry.TextBox1.Text = "India" Or txtCountry.TextBox1.Text = "U.A.E" Then
            txtState.Visible = True
            lblState.Enabled = True
            Label6.Enabled = True
            txtCity.Visible = True
        Else
            txtState.Visible = False
            lblState.Enabled = False
            Label6.Enabled = False
            txtCity.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, so one click shows at most one warning
    ''' and focuses that field. The WhatsApp check counts trimmed characters, not digits, so any 10
    ''' characters pass.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If Len(Trim(txtWhatsappNo.TextBox1.Text)) < 10 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "Please Enter Valid Whatsapp No."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            txtWhatsappNo.Focus()
        ElseIf Len(Trim(txtOrganization.TextBox1.Text)) = 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "Organization is blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtOrganization.Focus()
        ElseIf Len(Trim(txtContactPerson.TextBox1.Text)) = 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "Contact Person is blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtContactPerson.Focus()
        ElseIf Len(Trim(txtEmail.TextBox1.Text)) = 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "Email is blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtEmail.Focus()
        ElseIf Len(Trim(txtCategory.TextBox1.Text)) = 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "Category is blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtCategory.Focus()
        ElseIf Len(Trim(txtSubCategory.TextBox1.Text)) = 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "Sub Category is blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSubCategory.Focus()
        ElseIf Len(Trim(txtFeedback.TextBox1.Text)) = 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "Feedback is blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtFeedback.Focus()
        Else
            ' Disabled so a second click cannot start another insert while this one runs. Both the
            ' error path and the success path turn it back on.
            cmdSave.Enabled = False
            Dim trans As SqlTransaction = Nothing
            Try
            trans = SqlDBCon.BeginTransaction()
            Dim slno As Integer
            slno = 1
            Dim selstr As String
            ' Reads the current highest srno under UPDLOCK and HOLDLOCK, which hold the lock until
            ' commit or rollback, so two concurrent saves cannot take the same number. On an empty
            ' table no row is read and slno stays 1. If the highest srno is 41, the new row gets
            ' 42.
            selstr = "select top 1 srno from feedbackPoints with (updlock, holdlock) order by srno desc"
            SqlComand = New SqlCommand(selstr, SqlDBCon, trans)
            sqlReader = SqlComand.ExecuteReader
            While sqlReader.Read()
                slno = Val(sqlReader(0).ToString) + 1
            End While
            sqlReader.Close()
            Dim strf As String
            strf = txtFeedback.TextBox1.Text

            ' "Bug" maps to 1, and every other text, including "Feedback", stays 2.
            Dim fbtyp As Integer = 2
            If txtFeedbackType.TextBox1.Text = "Feedback" Then
                fbtyp = 2
            End If


            If txtFeedbackType.TextBox1.Text = "Bug" Then
                fbtyp = 1
            End If
            ' The INSERT has no column list, so values must match the table's column order and
            ' count. In order: srno, category, today's date, feedback, blank, 'Pending',
            ' sub-category, blank, today's date, then the contact fields, a run of blanks,
            ' 'CybeVia', blank and the type. The Enter lookup reads the contact fields back from
            ' Remark1 onward, so these positions must stay aligned with it.
            Dim auto_StrSql As String = "insert into feedbackpoints values (" & slno & ",@category"
            auto_StrSql = auto_StrSql & ",'" & Format((Now), "yyyy-MM-dd") & "'," & "@feedback"
            auto_StrSql = auto_StrSql & ",''" & "," & "'Pending'" & ",@subcategory" & "," & "''"
            auto_StrSql = auto_StrSql & ",'" & Format((Now), "yyyy-MM-dd") & "'"
            auto_StrSql = auto_StrSql & ",@whatsappno,@organization"
            auto_StrSql = auto_StrSql & ",@contactperson"
            auto_StrSql = auto_StrSql & ",@email,@country"
            auto_StrSql = auto_StrSql & ",@state"
            auto_StrSql = auto_StrSql & ",@city"
            auto_StrSql = auto_StrSql & ",''" & "," & "''" & "," & "''" & "," & "''" & "," & "''" & "," & "''" & "," & "''" & "," & "''" & "," & "''" & "," & "''" & "," & "''" & "," & "''" & "," & "''" & "," & "''" & "," & "'CybeVia'" & "," & "''" & "," & fbtyp & " )"

            ' User-typed text goes in only as parameters. Only the computed number, the dates and
            ' the fixed literals are concatenated into the SQL.
            SqlComand = New SqlCommand(auto_StrSql, SqlDBCon, trans)
            SqlComand.Parameters.AddWithValue("@category", txtCategory.TextBox1.Text)
            SqlComand.Parameters.AddWithValue("@feedback", strf)
            SqlComand.Parameters.AddWithValue("@subcategory", txtSubCategory.TextBox1.Text)
            SqlComand.Parameters.AddWithValue("@whatsappno", txtWhatsappNo.TextBox1.Text)
            SqlComand.Parameters.AddWithValue("@organization", txtOrganization.TextBox1.Text)
            SqlComand.Parameters.AddWithValue("@contactperson", txtContactPerson.TextBox1.Text)
            SqlComand.Parameters.AddWithValue("@email", txtEmail.TextBox1.Text)
            SqlComand.Parameters.AddWithValue("@country", txtCountry.TextBox1.Text)
            SqlComand.Parameters.AddWithValue("@state", txtState.TextBox1.Text)
            SqlComand.Parameters.AddWithValue("@city", txtCity.TextBox1.Text)
            SqlComand.ExecuteNonQuery()
            trans.Commit()
            Catch ex As Exception
                ' Closes a reader left open by a mid-read failure so the shared connection can run
                ' later commands. Rollback is attempted only while the transaction still has a
                ' connection, and its own error is swallowed so the user sees the original
                ' message.
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                If trans IsNot Nothing AndAlso trans.Connection IsNot Nothing Then
                    Try
                        trans.Rollback()
                    Catch
                    End Try
                End If
                cmdSave.Enabled = True
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Warning"
                frmMsgOk.lblMsg.Text = ex.Message
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            End Try

            ' On success the contact fields are kept and only feedback, category and sub-category
            ' are cleared, so the same person can enter another item right away.
            cmdSave.Enabled = True
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.smile
            frmMsgOk.lblTitle.Text = "Saved"
            frmMsgOk.lblMsg.Text = "Feedback is sucessfully saved."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            txtWhatsappNo.Focus()
            ' Refreshes the grid with this number's entries, including the row just committed.
            Call Loaddata(txtWhatsappNo.TextBox1.Text)
            txtFeedback.TextBox1.Text = ""
            txtSubCategory.TextBox1.Text = ""
            txtCategory.TextBox1.Text = ""

        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Disposing the connection also closes it. It is checked for Nothing so the form can close
    ''' cleanly however far it got.
    ''' </summary>
    Private Sub FrmFeedback_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        If SqlDBCon IsNot Nothing Then SqlDBCon.Dispose()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Looks up history for the number typed in KpTextBox1, using the same
        ' at-least-10-characters rule as Save.
        If Len(Trim(KpTextBox1.TextBox1.Text)) < 10 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "Please Enter Valid Whatsapp No."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            KpTextBox1.Focus()
        Else
            Call Loaddata(KpTextBox1.TextBox1.Text)
        End If

    End Sub

    ''' <summary>
    ''' Fills the grid with every row whose Remark1 equals the number, oldest srno first. Widths are
    ''' set by index, so they depend on the six-column order of the SELECT: FNo, dated, Category,
    ''' SubCategory, Feedback, status. When no rows match, the table still has these columns, so the
    ''' widths apply.
    ''' </summary>
    Private Sub Loaddata(Mobileno As String)
        Dim sql As String
        sql = "select  srno as FNo,feedbackdate as dated , categoies as Category,SubCategory,Feedback,feedbackstatus as status from feedbackpoints where Remark1 = @mobileno order by srno"
        Dim adapter As SqlDataAdapter = New SqlDataAdapter(sql, SqlDBCon)
        adapter.SelectCommand.Parameters.AddWithValue("@mobileno", Mobileno)
        Dim ds As DataSet = New DataSet()
        adapter.Fill(ds)
        DataGridView1.DataSource = ds.Tables(0)
        DataGridView1.Columns(0).Width = 60
        DataGridView1.Columns(1).Width = 60
        DataGridView1.Columns(2).Width = 100
        DataGridView1.Columns(3).Width = 100
        DataGridView1.Columns(4).Width = 300
        DataGridView1.Columns(5).Width = 100
        DataGridView1.Columns.Item(0).HeaderText = "Feedback No."
    End Sub

    Private Sub txtWhatsappNo_Load(sender As Object, e As EventArgs) Handles txtWhatsappNo.Load

    End Sub

    Private Sub txtWhatsappNo_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtWhatsappNo.Text_KeyDown
        ' Entries shorter than 10 trimmed characters are ignored silently.
        If (e.KeyCode = Keys.Enter) Then
            If Len(Trim(txtWhatsappNo.TextBox1.Text)) < 10 Then
                Exit Sub
            End If
            Dim selstr As String
            selstr = "select  remark1 as mobno,Remark1alloted as org,remark2 as cpname,remark2alloted as email,remark3 as contry"
            selstr = selstr & ",remark3alloted as state,remark4 as city"
            selstr = selstr & "         from feedbackpoints where Remark1 = @mobileno"
            SqlComand = New SqlCommand(selstr, SqlDBCon)
            SqlComand.Parameters.AddWithValue("@mobileno", txtWhatsappNo.TextBox1.Text)
            sqlReader = SqlComand.ExecuteReader
            ' Each matching row overwrites the fields, so with several matches the last row read
            ' wins. The query has no ORDER BY, so which row that is depends on the database. With
            ' no match, the fields keep what the user typed.
            While sqlReader.Read()
                txtWhatsappNo.TextBox1.Text = sqlReader(0).ToString
                txtOrganization.TextBox1.Text = sqlReader(1).ToString
                txtContactPerson.TextBox1.Text = sqlReader(2).ToString
                txtEmail.TextBox1.Text = sqlReader(3).ToString
                txtCountry.TextBox1.Text = sqlReader(4).ToString
                txtState.TextBox1.Text = sqlReader(5).ToString
                txtCity.TextBox1.Text = sqlReader(6).ToString
            End While
            sqlReader.Close()

            ' Applies the same India/U.A.E visibility rule as txtCountry_Text_Change to the
            ' country just loaded.
            If txtCountry.TextBox1.Text = "India" Or txtCountry.TextBox1.Text = "U.A.E" Then
                txtState.Visible = True
                lblState.Enabled = True
                Label6.Enabled = True
                txtCity.Visible = True
            Else
                txtState.Visible = False
                lblState.Enabled = False
                Label6.Enabled = False
                txtCity.Visible = False
            End If

        End If

    End Sub

    Private Sub txtWhatsappNo_Text_Validate(sender As Object) Handles txtWhatsappNo.Text_Validate

    End Sub
End Class
