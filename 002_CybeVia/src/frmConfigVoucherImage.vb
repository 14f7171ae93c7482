' Edits a voucher series' image count (limited on screen to 0–3) and up to three image folder
' paths. On load it copies values from the shared
' NewGlobalConstant.ConfVoucherSeries.udtConfigImageInfo structure into the boxes. The count box's
' change handler then shows only as many path rows as the count. Saving writes the values back to
' that structure and to the Master1 row whose code equals SeriesCode, then closes the form.
Imports System.Data.OleDb
Partial Public Class frmConfigVoucherImage

    ''' <summary>
    ''' Code of the Master1 row that the save updates; this form only reads it in the where clause.
    ''' </summary>
    Public SeriesCode As Long

#Region "Events"

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        ''Updating Struction variable
        NewGlobalConstant.ConfVoucherSeries.udtConfigImageInfo.VchImage = CLng(Val(txtVchImage.TextBox1.Text))
        ' All three paths are stored even when their boxes are hidden, so a count of 1 still keeps
        ' the text left in boxes 2 and 3.
        NewGlobalConstant.ConfVoucherSeries.udtConfigImageInfo.Image1 = txtImg1.TextBox1.Text
        NewGlobalConstant.ConfVoucherSeries.udtConfigImageInfo.Image2 = txtImg2.TextBox1.Text
        NewGlobalConstant.ConfVoucherSeries.udtConfigImageInfo.Image3 = txtImg3.TextBox1.Text

        ''Updating database 
        Dim mSQLQuery As String = " update  Master1 set [D2] = " & Val(txtVchImage.TextBox1.Text) & " ,[T46] = '" & Replace(txtImg1.TextBox1.Text, "'", "''") & "',[T47] = '" & Replace(txtImg2.TextBox1.Text, "'", "''") & "' ,[T48] = '" & Replace(txtImg3.TextBox1.Text, "'", "''") & "'   where [code] = " & SeriesCode & " "
        ' Single quotes in each path are doubled so that a folder name with an apostrophe stays
        ' inside its string literal. The count goes in unquoted through Val, so text such as "2x"
        ' is stored as 2 and empty text as 0.
        GlobalConstant.C_EQ.RunSqlQueryExecute(mSQLQuery, 1, 0, "")

        Me.Close()

    End Sub

    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Escape closes without saving, and F2 runs the same save as the Save button.
    ''' </summary>
    Private Sub frmConfigVoucherImage_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If

    End Sub


    Private Sub KpTextBox3_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVchImage.Text_Change

        ' Any count above 3 is clamped, so "5" becomes "3" and then shows all three rows.
        If Val(txtVchImage.TextBox1.Text) > 3 Then
            txtVchImage.TextBox1.Text = "3"
        End If

        ' These are exact string matches, so "01" or "2.0" fall to the Else branch and hide every
        ' row, even though Val reads them as numbers; so do 0 and negative values.
        If txtVchImage.TextBox1.Text = "1" Then
            Label3.Visible = True
            cmdBrowseImg1.Visible = True
            lblAccFolder.Visible = True
            txtImg1.Visible = True

            Label5.Visible = False
            cmdBrowseImg2.Visible = False
            Label6.Visible = False
            txtImg2.Visible = False

            Label7.Visible = False
            cmdBrowseImg3.Visible = False
            Label8.Visible = False
            txtImg3.Visible = False
        ElseIf txtVchImage.TextBox1.Text = "2" Then

            Label3.Visible = True
            cmdBrowseImg1.Visible = True
            lblAccFolder.Visible = True
            txtImg1.Visible = True

            Label5.Visible = True
            cmdBrowseImg2.Visible = True
            Label6.Visible = True
            txtImg2.Visible = True

            Label7.Visible = False
            cmdBrowseImg3.Visible = False
            Label8.Visible = False
            txtImg3.Visible = False
        ElseIf txtVchImage.TextBox1.Text = "3" Then
            Label3.Visible = True
            cmdBrowseImg1.Visible = True
            lblAccFolder.Visible = True
            txtImg1.Visible = True

            Label5.Visible = True
            cmdBrowseImg2.Visible = True
            Label6.Visible = True
            txtImg2.Visible = True

            Label7.Visible = True
            cmdBrowseImg3.Visible = True
            Label8.Visible = True
            txtImg3.Visible = True
        Else
            Label3.Visible = False
            cmdBrowseImg1.Visible = False
            lblAccFolder.Visible = False
            txtImg1.Visible = False

            Label5.Visible = False
            cmdBrowseImg2.Visible = False
            Label6.Visible = False
            txtImg2.Visible = False

            Label7.Visible = False
            cmdBrowseImg3.Visible = False
            Label8.Visible = False
            txtImg3.Visible = False
        End If

    End Sub


    Private Sub cmdBrowseImg1_Click(sender As Object, e As EventArgs) Handles cmdBrowseImg1.Click
        Dim fbd As New FolderBrowserDialog()
        ' The browser opens at the desktop, and cancelling leaves the path box unchanged.
        fbd.RootFolder = Environment.SpecialFolder.Desktop

        If fbd.ShowDialog(Me) = DialogResult.OK Then
            txtImg1.TextBox1.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub cmdBrowseImg2_Click(sender As Object, e As EventArgs) Handles cmdBrowseImg2.Click
        Dim fbd As New FolderBrowserDialog()
        fbd.RootFolder = Environment.SpecialFolder.Desktop

        If fbd.ShowDialog(Me) = DialogResult.OK Then
            txtImg2.TextBox1.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub cmdBrowseImg3_Click(sender As Object, e As EventArgs) Handles cmdBrowseImg3.Click

        Dim fbd As New FolderBrowserDialog()
        fbd.RootFolder = Environment.SpecialFolder.Desktop

        If fbd.ShowDialog(Me) = DialogResult.OK Then
            txtImg3.TextBox1.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub frmConfigVoucherImage_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ''Setting Struction value to Controls
        If NewGlobalConstant.ConfVoucherSeries.udtConfigImageInfo.VchImage > 0 Then
            ' Only a positive stored count is written into the box; otherwise the box keeps its
            ' designer text.
            txtVchImage.TextBox1.Text = CStr(NewGlobalConstant.ConfVoucherSeries.udtConfigImageInfo.VchImage)
        End If

        ' Paths are loaded even when the current count hides their boxes, so raising the count
        ' later shows them already filled.
        txtImg1.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtConfigImageInfo.Image1
        txtImg2.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtConfigImageInfo.Image2
        txtImg3.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtConfigImageInfo.Image3

        txtVchImage.Focus()
    End Sub

#End Region

End Class
