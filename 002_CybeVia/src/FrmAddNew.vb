''' <summary>
''' Shows a single name field for adding, modifying or only viewing a master entry, depending on the
''' P_InputMode value the caller sets before showing the form. F2, or Button1 which raises the same
''' handler with a made-up F2 key event, checks that the trimmed upper-case name is not empty or
''' already taken (C_ME.CheckMasterRef), then saves it with C_ME.SaveMaster and closes. F8 deletes
''' the entry in Var_CastCode_Clicked after a Yes/No prompt. Mode 3 hides the save controls and
''' ignores both keys.
''' </summary>
Public Class FrmAddNew
    ''' <summary>
    ''' 1 means add, 3 means view-only, and any other value means modify; both Load and KeyDown
    ''' branch on it.
    ''' </summary>
    Public P_InputMode As Integer
    Public P_Name As String
    Public P_MasterType As Long
    ''' <summary>
    ''' Passed to CheckMasterRef and then overwritten with SaveMaster's return value, so the caller
    ''' can read it after the form closes.
    ''' </summary>
    Public P_R1 As Long

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close() : Me.Dispose()
    End Sub

    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close() : Me.Dispose()
    End Sub
    Private Function GetMaxCode() As Long
        ' A new master's code: the next free code above 5000 (MasterConfig.NewMasterCode).
        GetMaxCode = MasterConfig.NewMasterCode()
    End Function

    Private Sub FrmAddNew_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If P_InputMode = 3 Then Exit Sub
        If e.KeyCode = Keys.F2 Then
            ' The name is trimmed and upper-cased before every check and save; an empty name shows
            ' a message, returns focus and keeps the form open.
            If Trim(UCase(TextBox1.TextControl)) = "" Then
                MsgBox("Invalid Name ...... ", MsgBoxStyle.Information)
                TextBox1.Focus()
                e.SuppressKeyPress = True
                Exit Sub
            End If
            ' On a duplicate the form stays open. Modify mode also passes False and
            ' Var_CastCode_Clicked to the check.
            If P_InputMode = 1 Then
                If C_ME.CheckMasterRef(P_MasterType, Trim(UCase(TextBox1.TextControl)), P_R1) = True Then MsgBox("Name Already exsit ...", MsgBoxStyle.Information) : Exit Sub
            Else
                If C_ME.CheckMasterRef(P_MasterType, Trim(UCase(TextBox1.TextControl)), P_R1, False, Var_CastCode_Clicked) = True Then MsgBox("Name Already exsit ...", MsgBoxStyle.Information) : Exit Sub
            End If
            ' Both add and modify modes save through SaveMaster with the same master type.
            P_R1 = C_ME.SaveMaster(P_MasterType, Trim(UCase(TextBox1.TextControl)))
            Me.Close() : Me.Dispose()
        End If
        If e.KeyCode = Keys.F8 Then
            ' Add mode has no entry to delete; the delete targets Var_CastCode_Clicked, not P_R1.
            If P_InputMode = 1 Then Exit Sub
            If MsgBox("All Old Transaction with this Do you want to Delete ........ ", MsgBoxStyle.YesNo, "Alert") = MsgBoxResult.Yes Then
                C_ME.DeleteMaster(Var_CastCode_Clicked)
                MsgBox("Delete Successful ..... ", MsgBoxStyle.OkOnly, "info")
                Me.Close() : Me.Dispose()
            End If
            e.SuppressKeyPress = True
            Exit Sub
        End If
    End Sub

    Private Sub FrmAddNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If P_InputMode = 1 Then
            lblTitle.Text = "Add New Format"
            TextBox1.TextControl = ""
            TextBox1.Enabled = True
        Else
            lblTitle.Text = "Modify Format"
            TextBox1.TextControl = P_Name
            ' View-only reuses the modify title but hides Button1 and Label1 and locks the text.
            If P_InputMode = 3 Then
                Button1.Visible = False
                Label1.Visible = False
                TextBox1.Enabled = False
            Else
                TextBox1.Enabled = True
            End If
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim E1 As System.Windows.Forms.KeyEventArgs
        E1 = New System.Windows.Forms.KeyEventArgs(Keys.F2)
        FrmAddNew_KeyDown(Me, E1)
    End Sub
End Class
