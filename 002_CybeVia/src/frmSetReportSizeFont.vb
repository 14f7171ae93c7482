' Lets the user choose a font name and size for report lists, preview them, and store them as the
' Configuration2 row keyed MasterCode 12, MasterType 12. Load fills the pickers from installed
' fonts and the sizes 7 to 22, lays the shared ConfReportFontSizeVij over Verdana 10 defaults, and
' draws a one-row preview. The preview button redraws it from the current text, and Save replaces
' the stored row and reloads the shared setting before closing. Escape asks for confirmation
' through frmMsgYesNo, and Alt+S or F2 saves.
Imports System
Imports System.Data.SqlClient
Public Class frmSetReportSizeFont

    Private Sub frmItmSrNoInstallDetails_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' YesNoClick is reset first so that a 1 left over from an earlier prompt cannot close
            ' this form.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            ' ShowDialog does not dispose a form when it closes; disposing the default instance
            ' makes the next use create it afresh.
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
            End If
        End If
        ' And binds tighter than Or, so this reads as S with Alt, or F2 on its own.
        If e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmItmSrNoInstallDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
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
        KpBackScreen1.lblTitle.Text = "Configure Report List Size and Font Style"

        Dim MyFonts As Drawing.Text.InstalledFontCollection = New System.Drawing.Text.InstalledFontCollection

        For Each MyFont As FontFamily In MyFonts.Families
            txtFontname.ListBox1.Items.Add(MyFont.Name)
        Next
        For i As Integer = 7 To 22
            txtFontSize.ListBox1.Items.Add(i)
        Next
        txtFontname.TextBox1.Text = "Verdana"
        txtFontname.ListBox1.Text = "Verdana"
        txtFontSize.TextBox1.Text = 10
        txtFontSize.ListBox1.Text = 10

        ' The saved values replace the Verdana/10 defaults set just above; a company that has
        ' saved none keeps the defaults.
        If ConfReportFontSizeVij.Font <> "" Then
            txtFontname.TextBox1.Text = ConfReportFontSizeVij.Font
            txtFontname.ListBox1.Text = ConfReportFontSizeVij.Font
            txtFontSize.TextBox1.Text = ConfReportFontSizeVij.Size
            txtFontSize.ListBox1.Text = ConfReportFontSizeVij.Size
        End If
        ModifyLoadreferencelist(txtFontname.TextBox1.Text, Val(txtFontSize.TextBox1.Text))
    End Sub


    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Deleting before inserting keeps a single row for this key, however often the form is
        ' saved.
        C_EQ.RunSqlQueryExecute("delete from Configuration2 where MasterCode=12 and MasterType=12", 1, 0, "")
        ' Quotes in the font name are doubled so they stay inside the SQL literal; Val keeps only
        ' leading digits, so "12pt" is stored as 12.
        C_EQ.RunSqlQueryExecute("INSERT INTO Configuration2 ([MasterCode],[MasterType],[T1],[V1]) VALUES  (12,12,'" & Replace(txtFontname.TextBox1.Text, "'", "''") & "' ," & Val(txtFontSize.TextBox1.Text) & ") ", 1, 0, "")
        ' Reloading updates the shared setting that Load reads the next time the form opens.
        ConfReportFontSizeVij = C_Config.LoadConfigReportFontSize

        Me.Close()
    End Sub


    Public Sub ModifyLoadreferencelist(ByVal font As String, ByVal Size As Long)
        ' Columns are cleared along with items, or each redraw would append another pair of
        ' columns.
        MastList.Columns.Clear()
        MastList.Items.Clear()
        ' A size of 0, which Val gives for empty text, would make this constructor throw, so the font is then kept.
        If Size > 0 Then MastList.Font = New Font(font, Size)
        MastList.Refresh()
        MastList.Columns.Add("Font Style", 100, HorizontalAlignment.Left)
        MastList.Columns.Add("Size", 100, HorizontalAlignment.Right)
        Dim row1(13) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        row1(0) = font
        row1(1) = KPCurrencyFormat(Size, 2)
        Dim lvwItm As New ListViewItem(row1)
        MastList.Items.Add(lvwItm)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Val returns a Double that is narrowed to Long, so "10.5" previews as size 10 and empty
        ' text as 0.
        ModifyLoadreferencelist(txtFontname.TextBox1.Text, Val(txtFontSize.TextBox1.Text))
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
End Class
