' A form that shows the fields of a registration request in a two-column list and sends them to an
' online registration service. The request data lives in the ReqData array, which tmpListView and
' both send paths read by fixed index; IpData holds the comma-separated parts of the address and
' country lookup. tmpListView runs decoding first and then reveals Button2. Button2 sends the
' request, while encoding writes an encrypted copy to a file under temPath.
Partial Public Class frmValidateWindow
    Private TempFilePath As String
    Dim temPath As String
    Dim ReqData() As String
    Dim IpData() As String
    Dim temvar As Integer

    Public Sub New()
        InitializeComponent()
        ' Button1's click is attached here at run time instead of through a Handles clause.
        AddHandler Button1.Click, AddressOf Button1_Click
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim ss As SecurityManager = New SecurityManager
        Dim IPaddress As String = ss.GetIPAddressCountry
        ' IpData takes the comma-separated pieces of the lookup result, and index 3 is read below,
        ' so the result must split into at least four parts.
        IpData = Split(IPaddress, ",")
        ' The fields are joined with "<;>" in index order 0 to 26, except that slots 16 and 17 are
        ' replaced by IpData(0) and IpData(3), so ReqData needs at least 27 entries.
        Dim RegText As String = ReqData(0) & "<;>" & ReqData(1) & "<;>" & ReqData(2) & "<;>" & ReqData(3) & "<;>" & ReqData(4) & "<;>" & _
            ReqData(5) & "<;>" & ReqData(6) & "<;>" & ReqData(7) & "<;>" & ReqData(8) & "<;>" & ReqData(9) & "<;>" & ReqData(10) & "<;>" & _
            ReqData(11) & "<;>" & ReqData(12) & "<;>" & ReqData(13) & "<;>" & ReqData(14) & "<;>" & ReqData(15) & "<;>" & IpData(0) & "<;>" & _
            IpData(3) & "<;>" & ReqData(18) & "<;>" & ReqData(19) & "<;>" & ReqData(20) & "<;>" & ReqData(21) & "<;>" & _
            ReqData(22) & "<;>" & ReqData(23) & "<;>" & ReqData(24) & "<;>" & ReqData(25) & "<;>" & ReqData(26)
        Dim st As String
        ' The service is only called when the network is reported available; otherwise the alert
        ' below is shown and the form stays open so the user can retry.
        If My.Computer.Network.IsAvailable = True Then
            st = RegisterSerialNo(RegText, "YOUR_REGISTRATION_SERVICE_KEY")
            ' Only the exact reply "Done" counts as success, and any other reply text is shown to
            ' the user as the alert message.
            If st = "Done" Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = ""
                frmMsgOk.lblMsg.Text = "Congratulation you are Registered Succesfully ! Please Find Res File On Your Reg. Email."
                frmMsgOk.ShowDialog(Me)
                Me.Close()
            Else
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Alert!"
                frmMsgOk.lblMsg.Text = st
                frmMsgOk.ShowDialog(Me)
                Me.Close()
            End If
        Else
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Alert!"
            frmMsgOk.lblMsg.Text = "Please Check Internet Connection. "
            frmMsgOk.ShowDialog(Me)
        End If

    End Sub
    Sub tmpListView()
        ' decoding runs before any ReqData entry is read for display.
        decoding()
        ListView1.Visible = True
        Button2.Visible = True
        Me.ListView1.View = View.Details
        Me.ListView1.Columns.Clear()
        Me.ListView1.Columns.Add("Fields", 240, HorizontalAlignment.Left)
        Me.ListView1.Columns.Add("Detail", 400, HorizontalAlignment.Left)

        Me.ListView1.Items.Clear()
        Dim lvi As ListViewItem = New ListViewItem(New String() {"Serial Number", Me.ReqData(0), Nothing})
        ListView1.Items.Add(lvi)

        Dim RegKeyRow(2) As String
        RegKeyRow(0) = "Registration Key"
        ' With an empty registration key the Detail cell stays Nothing and shows blank; any value
        ' is masked instead of displayed.
        If ReqData(1) = "" Then

        Else
            RegKeyRow(1) = "xxxx-xxxx-xxxx-xxxx-xxxx-xxxx"
        End If
        Dim lvi1 As ListViewItem = New ListViewItem(RegKeyRow)
        ListView1.Items.Add(lvi1)

        Dim lvi3 As ListViewItem = New ListViewItem(New String() {"Organisation", Me.ReqData(4), Nothing})
        ListView1.Items.Add(lvi3)

        Dim lvi4 As ListViewItem = New ListViewItem(New String() {"Address 1", Me.ReqData(5), Nothing})
        ListView1.Items.Add(lvi4)

        Dim lvi5 As ListViewItem = New ListViewItem(New String() {"Address 2", Me.ReqData(6), Nothing})
        ListView1.Items.Add(lvi5)

        ' The rows are not in index order, for example Country comes from index 10 and Pincode
        ' from index 7.
        Dim lvi11 As ListViewItem = New ListViewItem(New String() {"Country", Me.ReqData(10), Nothing})
        ListView1.Items.Add(lvi11)

        Dim lvi10 As ListViewItem = New ListViewItem(New String() {"State", Me.ReqData(9), Nothing})
        ListView1.Items.Add(lvi10)

        Dim lvi2 As ListViewItem = New ListViewItem(New String() {"City", Me.ReqData(8), Nothing})
        ListView1.Items.Add(lvi2)

        Dim lvi6 As ListViewItem = New ListViewItem(New String() {"Pincode", Me.ReqData(7), Nothing})
        ListView1.Items.Add(lvi6)

        Dim lvi7 As ListViewItem = New ListViewItem(New String() {"Contact Person", Me.ReqData(12), Nothing})
        ListView1.Items.Add(lvi7)

        Dim lvi8 As ListViewItem = New ListViewItem(New String() {"Mobile Number", Me.ReqData(11), Nothing})
        ListView1.Items.Add(lvi8)

        Dim lvi9 As ListViewItem = New ListViewItem(New String() {"Email ID", Me.ReqData(19), Nothing})
        ListView1.Items.Add(lvi9)

        Dim lvi12 As ListViewItem = New ListViewItem(New String() {"Registered Email ID", Me.ReqData(12), Nothing})
        ListView1.Items.Add(lvi12)

    End Sub
    Sub encoding()
        Dim RegTxt As String
        Dim RegText As String
        ' This field order differs from Button2's, uses all four IpData parts and ends with a
        ' trailing "<;>", so splitting the decrypted text yields one extra empty element.
        RegText = ReqData(0) & "<;>" & ReqData(1) & "<;>" & ReqData(16) & "<;>" & ReqData(17) & "<;>" & ReqData(6) & "<;>" & _
       ReqData(7) & "<;>" & ReqData(8) & "<;>" & ReqData(12) & "<;>" & ReqData(11) & "<;>" & ReqData(10) & "<;>" & ReqData(9) & "<;>" & _
       ReqData(14) & "<;>" & ReqData(13) & "<;>" & ReqData(3) & "<;>" & ReqData(4) & "<;>" & ReqData(5) & "<;>" & IpData(0) & "<;>" & IpData(1) & "<;>" & IpData(2) & "<;>" & _
       IpData(3) & "<;>" & ReqData(2) & "<;>"
        MsgBox(RegText)
        Dim MyCrpto As EncryptDecriptVB
        MyCrpto = New EncryptDecriptVB("")

        RegTxt = MyCrpto.EncryptData(RegText)
        Dim temb As String

        ' The file name comes from the serial number in ReqData(0), so each serial maps to one
        ' file under temPath.
        temb = temPath & "\ Dollar" & ReqData(0) & ".Dollar "
        ' An existing file is never overwritten; the method reports it and returns before writing.
        If System.IO.File.Exists(temb) = True Then
            MsgBox("The file is already exists")

            Exit Sub
        End If
        Dim sw As New IO.StreamWriter(temb)
        sw.Write(RegTxt)
        sw.Close()
    End Sub
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub
    Private Sub frmValidateWindow_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CybeVia.frmLicManagement.GenReqButton.Enabled = True
        CybeVia.frmLicManagement.ValiReqButton.Enabled = True
        KpBackScreen1.frm = Me
        ' The form fills the screen width and sits 22 pixels below the top, leaving 112 pixels of
        ' height for surrounding screen elements.
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.lblTitle.Text = " "
        KpBackScreen1.lblTitle.Text = "Validate Request File"
        KpBackScreen1.TopGrpBox.BackColor = Default_Form_TopColour
        KpBackScreen1.BottomGrp.BackColor = Default_Form_TopColour
        KpBackScreen1.LeftGrpBox.BackColor = Default_Form_BackScreen
        KpBackScreen1.BackGroundScreen.BackColor = Default_Form_BackScreen
        Me.BackColor = Default_Form_BackScreen

    End Sub

    Private Sub KpBackScreen1_Load(sender As Object, e As EventArgs) Handles KpBackScreen1.Load

    End Sub

    Private Sub txtValidateFile_Load(sender As Object, e As EventArgs) Handles txtValidateFile.Load

    End Sub

    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click

    End Sub
End Class
