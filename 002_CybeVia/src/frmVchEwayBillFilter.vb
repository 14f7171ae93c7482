' Lets the user produce e-way bill JSON for one voucher or a list of vouchers, either written to
' files in a chosen folder or handed to FrmEway. The caller sets Vchcode or TempVchcode and
' EwayBillType before showing the form. Load reads EwayBillType to decide whether the folder
' controls appear. Button2, also reached by F2 or Alt+S, branches on it and calls GenerateJson for
' each voucher. Button1 opens frmReportLst for the same vouchers instead, and every branch that
' does work closes the form afterwards.
Imports System.IO

Public Class frmVchEwayBillFilter
    Public Vchcode As Long
    ''' <summary>
    ''' A list of voucher codes separated by "Æ", read only by the bulk modes 3 and 4.
    ''' </summary>
    Public TempVchcode As String
    ''' <summary>
    ''' Selects the mode: 1 sends one voucher to FrmEway, 2 writes one file, 3 writes a file per
    ''' listed voucher, and 4 sends each listed voucher to FrmEway.
    ''' </summary>
    Public EwayBillType As Integer
    Private vchno As String
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim FolderBrowserDialog1 As New FolderBrowserDialog

        ' If the dialog is cancelled, the text box keeps its earlier path, which is the
        ' application folder set in Load.
        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.Desktop
        If FolderBrowserDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            KpTextBox1.TextBox1.Text = FolderBrowserDialog1.SelectedPath
            Button1.Focus()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If EwayBillType = 2 Then
            Dim tmpStr As String
            Dim tmpPath As String
            tmpStr = GenerateJson(Vchcode)
            ' Removing slashes keeps vchno from adding folder levels to the name. For example,
            ' folder C:\Out and vchno A/12 give C:\Out\E_WayBill_A12.json.
            vchno = Replace(vchno, "\", "")
            vchno = Replace(vchno, "/", "")
            tmpPath = KpTextBox1.TextBox1.Text & "\E_WayBill_" & vchno & ".json"
            ' Because the old file is deleted first, the appending writer starts a new file that
            ' holds only this JSON.
            If File.Exists(tmpPath) Then
                File.Delete(tmpPath)
            End If
            Dim fileWriter As System.IO.StreamWriter
            fileWriter = New System.IO.StreamWriter(tmpPath, True)
            fileWriter.WriteLine(tmpStr)
            fileWriter.Close()
            ' Lets pending window messages run before the message box appears.
            Threading.Thread.Sleep(1)
            Application.DoEvents()
            MsgBox("Done")
            Me.Close()
        ElseIf EwayBillType = 1 Then
            Dim tmpStr As String
            tmpStr = GenerateJson(Vchcode)
            FrmEway.GenerateInBulk = False
            FrmEway.VchCode = Vchcode
            FrmEway.JSON = tmpStr
            FrmEway.ShowDialog()
            FrmEway.Dispose()
            Me.Close()
        ElseIf EwayBillType = 3 Then
            Dim tmpSplitArray() As String
            tmpSplitArray = Split(TempVchcode, "Æ")
            For i = 0 To UBound(tmpSplitArray)
                ' Entries equal to -1 are skipped and get no file.
                If tmpSplitArray(i) <> -1 Then
                    Dim tmpStr As String
                    Dim tmpPath As String
                    tmpStr = GenerateJson(tmpSplitArray(i))
                    vchno = Replace(vchno, "\", "")
                    vchno = Replace(vchno, "/", "")
                    ' The voucher code is put in front of vchno so that each listed voucher gets
                    ' its own name. For example, code 57 gives E_WayBill_57_A12.json.
                    tmpPath = KpTextBox1.TextBox1.Text & "\E_WayBill_" & tmpSplitArray(i) & "_" & vchno & ".json"
                    If File.Exists(tmpPath) Then
                        File.Delete(tmpPath)
                    End If
                    Dim fileWriter As System.IO.StreamWriter
                    fileWriter = New System.IO.StreamWriter(tmpPath, True)
                    fileWriter.WriteLine(tmpStr)
                    fileWriter.Close()
                    Threading.Thread.Sleep(1)
                    Application.DoEvents()
                End If
            Next
            MsgBox("Done")
            Me.Close()
        ElseIf EwayBillType = 4 Then
            Dim tmpSplitArray() As String
            tmpSplitArray = Split(TempVchcode, "Æ")
            For i = 0 To UBound(tmpSplitArray)
                If tmpSplitArray(i) <> -1 Then
                    Dim tmpStr As String
                    tmpStr = GenerateJson(tmpSplitArray(i))
                    ' Tells FrmEway it is part of a bulk run. Each voucher is shown modally in
                    ' turn, so the next one waits until the previous dialog closes.
                    FrmEway.GenerateInBulk = True
                    FrmEway.VchCode = tmpSplitArray(i)
                    FrmEway.JSON = tmpStr
                    FrmEway.ShowDialog()
                    FrmEway.Dispose()
                End If
            Next
            Me.Close()

        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim tmpfrmReportLst As New frmReportLst
        tmpfrmReportLst.tmpvchcode = Vchcode
        ' A bulk run (types 3 and 4) checks the vouchers of its list.
        If EwayBillType > 2 Then tmpfrmReportLst.ReportFilters.AddRange(Split(TempVchcode, "Æ"))
        ' The report is opened as the EwayBillError type, and this form closes once the report
        ' dialog is dismissed.
        tmpfrmReportLst.NewMasterType = "EwayBillError"

        tmpfrmReportLst.ShowDialog()
        tmpfrmReportLst.Dispose()
        Me.Close()
    End Sub

    Private Sub frmVchEwayBillFilter_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' Shortcut for Button2, so the keyboard runs the same mode branch as the button.
        If e.KeyCode = Keys.F2 Or (e.Alt And e.KeyCode = Keys.S) Then
            Button2_Click(sender, e)
        End If
    End Sub

    Private Sub frmVchEwayBillFilter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' Fills the screen width, leaves 112 pixels of height free and sits 22 pixels from the
        ' top.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        Me.KpListDefault1.ListBox1.Items.Add("Name")
        Me.KpListDefault1.ListBox1.Items.Add("Alias")
        Me.KpListDefault1.ListBox1.Items.Add("PrintName")
        Me.KpListDefault1.ListBox1.Text = "Name"
        Me.KpListDefault1.TextBox1.Text = "Name"
        Me.KpListDefault2.ListBox1.Items.Add("Name")
        Me.KpListDefault2.ListBox1.Items.Add("Alias")
        Me.KpListDefault2.ListBox1.Items.Add("PrintName")
        Me.KpListDefault2.ListBox1.Text = "Name"
        Me.KpListDefault2.TextBox1.Text = "Name"
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        KpTextBox1.TextBox1.Text = My.Application.Info.DirectoryPath
        ' Only modes 2 and 3 write files, so only they need the folder box and browse button.
        If EwayBillType = 2 Or EwayBillType = 3 Then
            KpTextBox1.Visible = True
            cmdSave.Visible = True
            Label3.Visible = True
        Else
            KpTextBox1.Visible = False
            cmdSave.Visible = False
            Label3.Visible = False
        End If
        KpBackScreen1.lblTitle.Text = "E-Way Bill Filter"
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs)

    End Sub
End Class
