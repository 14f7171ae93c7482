' Many accounts (Mastertype 2) or items (6) entered in one grid. The columns are the fields chosen
' for the type in frmSelectMultipleMaster (AccItemMultiConfig list 2, TagName the Master1 column; tags naming no column are skipped),
' after Name. MasterModifyCode 0 adds new masters, 1 loads the existing ones for editing.
Public Class frmMultipleMaster
    Inherits System.Windows.Forms.Form
    Public Mastertype As Integer
    Public MasterModifyCode As Integer
    Private Grid As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = True}
    Private WithEvents CmdSave As New Button With {.Text = "Save", .Dock = DockStyle.Bottom}
    Private WithEvents CmdQuit As New Button With {.Text = "Quit", .Dock = DockStyle.Bottom}
    Private Tags As New List(Of String)

    Public Sub New()
        StartPosition = FormStartPosition.CenterScreen : Width = 900 : Height = 560 : KeyPreview = True
        Controls.Add(Grid) : Controls.Add(CmdSave) : Controls.Add(CmdQuit)
    End Sub

    Private Sub frmMultipleMaster_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = If(MasterModifyCode = 0, "Add ", "Modify ") & If(Mastertype = 2, "Accounts", "Items")
        Grid.Columns.Add("Code", "Code") : Grid.Columns(0).Visible = False
        Grid.Columns.Add("Name", "Name") : Tags.Add("Name")
        Dim Cols As List(Of String) = MasterRowIO.ColumnNames(GlobalConstant.KP_Query("Select * From Master1 Where 1 = 0", 1))
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select fieldname, TagName From AccItemMultiConfig Where list = 2 And type = ? Order By srno", 1, Mastertype)
        Do While Not rs.EOF
            Dim Tg As String = Trim(rs.Fields("TagName").Value & "")
            If Tg <> "" AndAlso Cols.Contains(Tg, StringComparer.OrdinalIgnoreCase) AndAlso Not Tags.Contains(Tg, StringComparer.OrdinalIgnoreCase) Then Tags.Add(Tg) : Grid.Columns.Add(Tg, rs.Fields("fieldname").Value & "")
            rs.MoveNext()
        Loop
        If MasterModifyCode = 1 Then
            Grid.AllowUserToAddRows = False
            rs = GlobalConstant.KP_Query("Select * From Master1 Where mastertype = ? Order By name", 1, Mastertype)
            Do While Not rs.EOF
                Dim Cells As New List(Of Object) From {rs.Fields("code").Value}
                For Each Tg In Tags
                    Dim V As Object = rs.Fields(Tg).Value
                    If String.Equals(Tg, "ParentGrp", StringComparison.OrdinalIgnoreCase) Then V = C_MS.MasterCode2Name(Val(V & ""))
                    Cells.Add(V)
                Next
                Grid.Rows.Add(Cells.ToArray())
                rs.MoveNext()
            Loop
        End If
    End Sub

    ' A group is typed by name and stored as its code (account groups 1, item groups 5). In add mode
    ' a name that already exists for the type is skipped.
    Private Sub CmdSave_Click(sender As Object, e As EventArgs) Handles CmdSave.Click
        Grid.EndEdit()
        Dim N As Integer
        For Each R As DataGridViewRow In Grid.Rows
            If R.IsNewRow Then Continue For
            Dim Nm As String = Trim(R.Cells("Name").Value & "")
            If Nm = "" Then Continue For
            Dim Code As Long = Val(R.Cells("Code").Value & "")
            If MasterModifyCode = 0 AndAlso C_MS.MasterName2Code(Nm, Mastertype, 0) <> 0 Then Continue For
            Dim Cols As New List(Of String), Vals As New List(Of Object)
            For Each Tg In Tags
                Dim V As Object = Trim(R.Cells(Tg).Value & "")
                If String.Equals(Tg, "ParentGrp", StringComparison.OrdinalIgnoreCase) Then V = C_MS.MasterName2Code(V, If(Mastertype = 2, 1, 5), 0)
                Cols.Add("[" & Tg & "]") : Vals.Add(V)
            Next
            If Code = 0 Then
                ' A new master is made by the master save first, so it carries every value (balances, flags) the
                ' account and item masters give one; the grid's columns are then written to it.
                Code = MasterConfig.NewMasterCode()
                If Mastertype = 2 Then
                    MasterConfig.SetAccountMaster(New MasterConfig.udtMasterAcc With {.MasterCode = Code, .Name = Nm, .PrintName = Nm})
                Else
                    MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.MasterCode = Code, .Name = Nm, .PrintName = Nm}, Nothing, Nothing)
                End If
            End If
            Vals.Add(Code)
            GlobalConstant.KP_Query("Update Master1 set " & String.Join(",", Cols.Select(Function(c) c & " = ?")) & " Where code = ?", 1, Vals.ToArray())
            N += 1
        Next
        MsgBox(N & " master(s) saved.", MsgBoxStyle.Information)
        Close()
    End Sub

    Private Sub frmMultipleMaster_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
        If e.KeyCode = Keys.F2 Then CmdSave_Click(sender, e)
    End Sub

    Private Sub CmdQuit_Click(sender As Object, e As EventArgs) Handles CmdQuit.Click
        Close()
    End Sub
End Class
