' F4 picker of standard narrations (masters of type MasterVchType, 116) kept for the voucher type
' tmpVchtype. The caller says which text it wants (LongNar1, LongNar2, or GatePassItemDesc for the
' short narration) and reads it from SelectedNarr afterwards; Esc leaves SelectedNarr empty.
Public Class frmF4StdNarr
    Inherits Form
    Public MasterVchType As Integer = 116
    Public tmpVchtype As Integer
    Public LongNar1, LongNar2, GatePassItemDesc As Boolean
    Private ReadOnly List As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False}

    Protected Overrides Sub OnLoad(e As EventArgs)
        SelectedNarr = ""
        Text = "Standard Narrations"
        ClientSize = New Size(640, 300)
        StartPosition = FormStartPosition.CenterParent
        KeyPreview = True
        Controls.Add(List)
        List.Columns.Add("Short Narration", 200)
        List.Columns.Add(If(GatePassItemDesc, "Item Description", "Narration"), 420)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select Code From Master1 where MasterType = ? order by Name", 1, MasterVchType)
        Do While Not rs.EOF
            Dim Narr As MasterConfig.udtMasterStdNarration = C_MConfig.LoadStdNarration(rs.Fields("Code").Value)
            If Narr.Vchtype = tmpVchtype Then
                Dim Pick As String = If(GatePassItemDesc, Narr.ShrtNarrtion, If(LongNar2 And Not LongNar1, Narr.LongNarrtion2, Narr.LongNarrtion1))
                List.Items.Add(New ListViewItem({Narr.ShrtNarrtion & "", Pick & ""}))
            End If
            rs.MoveNext()
        Loop
        If List.Items.Count > 0 Then List.Items(0).Selected = True
        AddHandler List.DoubleClick, Sub() PickSelected()
        MyBase.OnLoad(e)
    End Sub

    Private Sub PickSelected()
        If List.SelectedItems.Count > 0 Then SelectedNarr = List.SelectedItems(0).SubItems(1).Text
        Close()
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then e.Handled = True : PickSelected()
        If e.KeyCode = Keys.Escape Then Close()
        MyBase.OnKeyDown(e)
    End Sub
End Class

Friend Module StdNarrPick
    ' The narration picked in frmF4StdNarr.
    Public SelectedNarr As String = ""
End Module
