' Builds e-invoice JSON for one voucher or for a list of vouchers, then either writes it to a
' chosen folder or hands it to the FrmEinvoice dialog, depending on EwayBillType. The caller sets
' Vchcode, TempVchcode and EwayBillType before the form loads, because Load reads EwayBillType to
' decide whether the folder picker is shown. Button2, F2 or Alt+S runs the generation, Button1
' opens the error report, and cmdSave picks the output folder.
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Security
Imports System.IO.Compression

Public Class frmVchEInvoiceBillFilter

    ''' <summary>
    ''' Voucher code used by the single-voucher modes 1 and 2 and passed to the error report.
    ''' </summary>
    Public Vchcode As Long
    ''' <summary>
    ''' Mode selector: 1 sends one voucher to the dialog, 2 writes one file, 3 writes one file per
    ''' listed voucher, 4 opens the dialog per listed voucher; any other value makes Button2 do
    ''' nothing.
    ''' </summary>
    Public EwayBillType As Integer
    ''' <summary>
    ''' Voucher codes joined by "Æ", read only by the bulk modes; entries equal to -1 are skipped.
    ''' </summary>
    Public TempVchcode As String

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click

        If Me.EwayBillType = 2 Then
            Dim Main_JSon As String = ""
            Main_JSon = GenerateJson(Vchcode)

            ' Slashes are removed so vchno cannot act as a directory separator inside the file
            ' name.
            Me.vchno = Replace(vchno, "\", "")
            Me.vchno = Replace(vchno, "/", "")

            Dim StrPath As String = KpTextBox1.TextBox1.Text + "\E_Invoice_" + Me.vchno + ".json"
            ' The old file is deleted first because the StreamWriter below opens in append mode
            ' and would otherwise add to the old content.
            If System.IO.File.Exists(StrPath) = True Then
                System.IO.File.Delete(StrPath)
            End If
            Dim SW As New System.IO.StreamWriter(StrPath, True)
            SW.WriteLine(Main_JSon)
            SW.Close()
            System.Threading.Thread.Sleep(1)
            System.Windows.Forms.Application.DoEvents()

            MsgBox("Done")
            Me.Close()

        ElseIf Me.EwayBillType = 1 Then

            Dim Main_JSon As String = ""
            Main_JSon = GenerateJson(Vchcode)

            ' False marks a single-voucher run for FrmEinvoice.
            FrmEinvoice.GenerateInBulk = False
            FrmEinvoice.VchCode = Vchcode
            FrmEinvoice.JSON = Main_JSon
            FrmEinvoice.ShowDialog()
            ' Disposing the default instance after each modal show means the next use of
            ' FrmEinvoice gets a fresh form.
            FrmEinvoice.Dispose()
            Me.Close()

        ElseIf Me.EwayBillType = 3 Then

            Dim Main_JSon As String = ""

            Dim SSplit() As String
            Dim SSplit2 As Integer


            ' For example, "12Æ-1Æ15" splits into three entries; the -1 is skipped and files
            ' E_Invoice_12_<vchno>.json and E_Invoice_15_<vchno>.json are written.
            SSplit = Split(TempVchcode, "Æ")


            For SSplit2 = 0 To UBound(SSplit)

                If SSplit(SSplit2) = -1 Then
                Else

                    Main_JSon = GenerateJson(SSplit(SSplit2))

                    Me.vchno = Replace(vchno, "\", "")
                    Me.vchno = Replace(vchno, "/", "")

                    ' The voucher code in the name keeps bulk files apart even when vchno is the
                    ' same.
                    Dim StrPath As String = KpTextBox1.TextBox1.Text + "\E_Invoice_" + SSplit(SSplit2) + "_" + Me.vchno + ".json"
                    If System.IO.File.Exists(StrPath) = True Then
                        System.IO.File.Delete(StrPath)
                    End If
                    Dim SW As New System.IO.StreamWriter(StrPath, True)
                    SW.WriteLine(Main_JSon)
                    SW.Close()
                    System.Threading.Thread.Sleep(1)
                    System.Windows.Forms.Application.DoEvents()

                End If

            Next

            MsgBox("Done")
            Me.Close()

        ElseIf Me.EwayBillType = 4 Then
            Dim SSplit() As String
            Dim SSplit2 As Integer
            SSplit = Split(TempVchcode, "Æ")
            For SSplit2 = 0 To UBound(SSplit)
                If SSplit(SSplit2) = -1 Then
                Else
                    Dim Main_JSon As String = ""
                    Main_JSon = GenerateJson(SSplit(SSplit2))


                    ' The dialog opens modally once per voucher, so the loop waits for each one to
                    ' close.
                    FrmEinvoice.GenerateInBulk = True
                    FrmEinvoice.VchCode = SSplit(SSplit2)
                    FrmEinvoice.JSON = Main_JSon
                    FrmEinvoice.ShowDialog()
                    FrmEinvoice.Dispose()
                End If
            Next
            Me.Close()
        Else
        End If

    End Sub

    ' Check Error lists what the e-invoice JSON of the voucher, or of each voucher of a bulk run, lacks.
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim tmpfrmReportLst As New frmReportLst
        tmpfrmReportLst.tmpvchcode = Vchcode
        ' Any mode above 2 passes every split code as a report filter, while the single modes rely
        ' on tmpvchcode alone.
        If EwayBillType > 2 Then tmpfrmReportLst.ReportFilters.AddRange(Split(TempVchcode, "Æ"))
        tmpfrmReportLst.NewMasterType = "EInvoiceError"
        tmpfrmReportLst.ShowDialog()
        tmpfrmReportLst.Dispose()
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim oFolderBrowser As New FolderBrowserDialog
        oFolderBrowser.RootFolder = Environment.SpecialFolder.Desktop
        ' The folder changes only on OK, so a cancel keeps the earlier path, which defaults to the
        ' application directory.
        If oFolderBrowser.ShowDialog(Me) = DialogResult.OK Then
            KpTextBox1.TextBox1.Text = oFolderBrowser.SelectedPath
            Button2.Focus()
        Else

        End If
    End Sub

    Private Sub frmVchEInvoiceBillFilter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' These keys run the same generation as Button2, while Escape closes without generating.
        If e.KeyCode = Keys.F2 Or (e.Alt = True And (e.KeyCode = Keys.S)) Then

            Button2_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' vchno is read into the file names after each GenerateJson call, and its slashes are stripped
    ''' there.
    ''' </summary>
    Dim vchno As String
    Private Sub frmVchEInvoiceBillFilter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        KpListDefault1.ListBox1.Items.Add("Name")
        KpListDefault1.ListBox1.Items.Add("Alias")
        KpListDefault1.ListBox1.Items.Add("PrintName")
        KpListDefault1.ListBox1.Text = "Name"
        KpListDefault1.TextBox1.Text = "Name"

        KpListDefault2.ListBox1.Items.Add("Name")
        KpListDefault2.ListBox1.Items.Add("Alias")
        KpListDefault2.ListBox1.Items.Add("PrintName")
        KpListDefault2.ListBox1.Items.Add("Description")
        KpListDefault2.ListBox1.Items.Add("Additional")
        KpListDefault2.ListBox1.Text = "Name"
        KpListDefault2.TextBox1.Text = "Name"

        KpListDefault3.ListBox1.Items.Add("Master")
        KpListDefault3.ListBox1.Items.Add("Voucher")
        KpListDefault3.ListBox1.Text = "Master"
        KpListDefault3.TextBox1.Text = "Master"

        Me.KpBackScreen1.frm = Me
        ' The form fills the screen width, starts 22 pixels down, and is 112 pixels shorter than
        ' the screen.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        Me.KpBackScreen1.Left = 0
        Me.KpBackScreen1.Top = 0

        Me.KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        Me.KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)

        Me.KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        Me.KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        KpTextBox1.TextBox1.Text = My.Application.Info.DirectoryPath

        ' The folder box, its browse button and its label appear only in the file-writing modes 2
        ' and 3.
        If Me.EwayBillType = 2 Or Me.EwayBillType = 3 Then
            Me.KpTextBox1.Visible = True
            Me.cmdSave.Visible = True
            Me.Label3.Visible = True
        Else
            Me.KpTextBox1.Visible = False
            Me.cmdSave.Visible = False
            Me.Label3.Visible = False
        End If

        Me.KpBackScreen1.lblTitle.Text = "E-Invoice Bill Filter"

    End Sub
    
End Class
