''' <summary>
''' Advanced printing: the voucher types with their print formats (Master1 of type 105 for inventory vouchers and
''' documents, 106 for accounting vouchers, V1 the voucher type). A new format is named under a voucher type; Enter
''' on a format opens the layout designer frmConfigInvFormat on it.
''' </summary>
Public Class frmConfigPrint
    ''' <summary>1 inventory vouchers and documents, 2 accounting vouchers; set before the form is shown.</summary>
    Public PrintingTypeInvAccount As Integer

    ''' <summary>The master type the designer saves the formats under.</summary>
    Private ReadOnly Property FormatType As Integer
        Get
            Return If(PrintingTypeInvAccount = 1, 105, 106)
        End Get
    End Property

    ''' <summary>A node per voucher type (Tag its type), its formats under it (Tag the format's code).</summary>
    Private Sub LoadFormatTV()
        FormatTV.BeginUpdate()
        FormatTV.Nodes.Clear()
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("select Code, Name, V1 from Master1 where MasterType = ? order by V1, Name", 1, FormatType)
        Do While Not Rs.EOF
            Dim VchType As String = CStr(Val(Rs.Fields("V1").Value & ""))
            If Not FormatTV.Nodes.ContainsKey(VchType) Then FormatTV.Nodes.Add(VchType, C_MS.Vchtype2LongName(VchType)).Tag = CLng(VchType)
            FormatTV.Nodes(VchType).Nodes.Add(CStr(Rs.Fields("Code").Value), Rs.Fields("Name").Value & "").Tag = CLng(Rs.Fields("Code").Value)
            Rs.MoveNext()
        Loop
        FormatTV.ExpandAll()
        FormatTV.EndUpdate()
    End Sub

    Private Sub frmConfigPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
        LoadFormatTV()
        If FormatTV.Nodes.Count > 0 Then FormatTV.SelectedNode = FormatTV.Nodes(0)
    End Sub

    ' Esc closes the screen.
    Private Sub frmConfigPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ' Enter on a format opens the designer on it; on a voucher type it goes to the new format's name.
    Private Sub FormatTV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FormatTV.KeyDown
        If e.KeyCode <> Keys.Enter Or FormatTV.SelectedNode Is Nothing Then Exit Sub
        If FormatTV.SelectedNode.Parent Is Nothing Then txtFormatName.Focus() Else cmdFormat_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Adds the named format under the selected voucher type (or the type of the selected format); a blank name or
    ''' one the type already has is refused.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        If FormatTV.SelectedNode Is Nothing Then FormatTV.Focus() : Exit Sub
        Dim VchType As Long = If(FormatTV.SelectedNode.Parent Is Nothing, FormatTV.SelectedNode, FormatTV.SelectedNode.Parent).Tag
        Dim FormatName As String = Trim(txtFormatName.TextBox1.Text)
        Dim Msg As String = ""
        If Len(FormatName) = 0 Then
            Msg = "Format Name is Blank. "
        ElseIf C_MS.MasterName2Code(FormatName.Replace("'", "''"), FormatType, VchType) > 0 Then
            Msg = "Format Name Already Exists."
        End If
        If Msg <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = Msg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtFormatName.Focus()
            Exit Sub
        End If
        Dim Code As Long = SaveAllMaster(New MasterDetails() With {.Code = 0, .Name = FormatName, .PrintName = FormatName, .V1 = VchType, .ParentGrp = 0}, FormatType, CurrentUser)
        txtFormatName.TextBox1.Text = ""
        LoadFormatTV()
        FormatTV.SelectedNode = FormatTV.Nodes(CStr(VchType)).Nodes(CStr(Code))
        FormatTV.Focus()
    End Sub

    ''' <summary>The layout designer on the selected format, with this screen's title and printing type.</summary>
    Private Sub cmdFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFormat.Click
        If FormatTV.SelectedNode Is Nothing OrElse FormatTV.SelectedNode.Parent Is Nothing Then FormatTV.Focus() : Exit Sub
        Dim frms As New frmConfigInvFormat
        frms.KpBackScreen1.lblTitle.Text = KpBackScreen1.lblTitle.Text & " - " & FormatTV.SelectedNode.Parent.Text & " : " & FormatTV.SelectedNode.Text
        frms.PrintingTypeInvAccount = PrintingTypeInvAccount
        frms.ModMasterCode = FormatTV.SelectedNode.Tag
        frms.ShowDialog(Me)
        frms.Dispose()
    End Sub
End Class
