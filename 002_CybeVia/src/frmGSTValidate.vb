' Looks a GSTIN up on the GST network and shows the taxpayer found. The button captioned CompMast ("Update In Master" /
' "Update In Company") sets CompInfo.YesNoClick to 1 so the caller copies the details; closing otherwise leaves it 0.
' With F4Click the number is typed here and read back from gstno.
Public Class frmGSTValidate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by the caller before showing. ShowDetails overwrites it with the trimmed box text, so
    ''' afterwards it holds the number last looked up, found or not.
    ''' </summary>
    Public gstno As String = ""
    ''' <summary>
    ''' Caption for the update button; empty gives "&amp;Update".
    ''' </summary>
    Public CompMast As String = ""
    ''' <summary>
    ''' True lets the user type a number and press Search. False shows the passed number read-only
    ''' and looks it up at load.
    ''' </summary>
    Public F4Click As Boolean

    Friend WithEvents lblGSTIN As New Label With {.Text = "GSTIN", .Location = New Point(15, 18), .AutoSize = True}
    Friend WithEvents txtGSTIN As New TextBox With {.Location = New Point(90, 15), .Width = 200, .CharacterCasing = CharacterCasing.Upper, .MaxLength = 15}
    Friend WithEvents cmdSearch As New Button With {.Text = "&Search", .Location = New Point(300, 13), .Width = 90}
    Friend WithEvents txtDetails As New TextBox With {.Location = New Point(15, 50), .Size = New Size(375, 160), .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}
    Friend WithEvents cmdUpdate As New Button With {.Location = New Point(150, 222), .Width = 130, .Enabled = False}
    Friend WithEvents cmdCancel As New Button With {.Text = "&Cancel", .Location = New Point(290, 222), .Width = 100}

    Public Sub New()
        Me.Text = "GSTIN Validation"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MaximizeBox = False : Me.MinimizeBox = False
        Me.ClientSize = New Size(405, 260)
        Me.CancelButton = cmdCancel
        Me.Controls.AddRange(New Control() {lblGSTIN, txtGSTIN, cmdSearch, txtDetails, cmdUpdate, cmdCancel})
    End Sub

    Private Sub frmGSTValidate_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Reset first, so closing by any route other than the update button leaves 0.
        CompInfo.YesNoClick = 0
        cmdUpdate.Text = If(CompMast = "", "&Update", CompMast)
        txtGSTIN.Text = gstno
        txtGSTIN.ReadOnly = Not F4Click : cmdSearch.Visible = F4Click
        ' cmdUpdate stays disabled until a lookup returns something, so in view mode Enter does
        ' nothing when the number is not found.
        Me.AcceptButton = If(F4Click, cmdSearch, cmdUpdate)
        If Not F4Click Then ShowDetails()
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSearch.Click
        ShowDetails()
        ' After a successful search, Enter moves on to updating instead of searching again.
        If cmdUpdate.Enabled Then Me.AcceptButton = cmdUpdate
    End Sub

    Private Sub ShowDetails()
        gstno = Trim(txtGSTIN.Text)
        ' A blank number skips the network call and counts as not found.
        Dim Reply As String = If(gstno = "", "", GlobalConstant.SearchGSTIN(gstno))
        ' Update is allowed only when the reply has non-blank text; an empty reply disables it
        ' again after an earlier hit.
        cmdUpdate.Enabled = Len(Trim(Reply)) > 0
        If Not cmdUpdate.Enabled Then txtDetails.Text = "GSTIN not found." : Exit Sub
        Dim json As New Chilkat_v9_5_0.ChilkatJsonObject
        json.Load(Reply)
        Dim Addr As String = ""
        ' The address parts are joined in this fixed order, skipping blanks. Example: bno "12", st
        ' "MG Road" and pncd "560001" give "12, MG Road, 560001".
        For Each f As String In New String() {"bno", "flno", "bnm", "st", "loc", "dst", "stcd", "pncd"}
            If json.StringOf("pradr.addr." & f) & "" <> "" Then Addr &= If(Addr = "", "", ", ") & json.StringOf("pradr.addr." & f)
        Next
        txtDetails.Text = "GSTIN : " & json.StringOf("gstin") & vbCrLf & "Trade Name : " & json.StringOf("tradeNam") & vbCrLf & "Address : " & Addr
    End Sub

    Private Sub cmdUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdUpdate.Click
        CompInfo.YesNoClick = 1
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        CompInfo.YesNoClick = 0
        Me.Close()
    End Sub
End Class
